Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Journal, Contra and Accounts Transfer: lines of ledgers with a debit or a credit amount, saved
''' only when the debits equal the credits. A contra moves money between cash and bank ledgers
''' only. tblAccounts holds pairs, so the lines are matched in order: each debit line is set
''' against the credit lines until its amount is used up.
''' </summary>
Public Class frmJournal
    ''' <summary>
    ''' Grid column numbers; column 0 is the row header. Amounts are read with Val, so a blank cell
    ''' counts as 0.
    ''' </summary>
    Public Const LId As Integer = 1
    Public Const LName As Integer = 2
    Public Const Dr As Integer = 3
    Public Const Cr As Integer = 4
    ''' <summary>
    ''' Database helper for every query on this form.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Voucher type name: the key for numbering, permissions, the tblJournal lookup and the TrType
    ''' of the account rows.
    ''' </summary>
    Dim VchType As String
    ''' <summary>
    ''' The kind of voucher; "Contra" narrows the ledger list in Load.
    ''' </summary>
    Dim ParentVoucher As String
    ''' <summary>
    ''' True while a saved voucher is shown. LoadData sets it and NewEntry clears it, so Save
    ''' chooses between replacing that voucher and inserting a new one.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' VchId of the shown voucher, 0 for a new one; btnPrev borrows it as a search bound.
    ''' </summary>
    Dim RefId As Integer
    Dim VchTypeID As Integer
    ''' <summary>
    ''' Stays 1 only when no tblVchType row matches VchType; a null column reads as 0.
    ''' </summary>
    Dim CostCenterId As Integer = 1

    ''' <summary>
    ''' Must run before Show, because Load reads all four values.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    ''' <summary>
    ''' The type row is read first so the caption, VchTypeID and CostCenterId are set before
    ''' NewEntry numbers the voucher. Then the grid is built, its ledger combo is filled, and the
    ''' form is reset.
    ''' </summary>
    Private Sub frmJournal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If several rows share this VchType, the last one read wins.
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[CostCenterId] FROM [tblVchType] WHERE [VchType]=@VchType", False, New SqlParameter("@VchType", VchType))
            For Each row As DataRow In dt.Rows
                VchTypeID = CInt(row("VchTypeId"))
                Me.Text = row("VoucherName").ToString
                CostCenterId = CInt(Val(row("CostCenterId").ToString))
            Next
            SetWindow()
            If ParentVoucher = "Contra" Then
                ' For Contra, the ledger combo holds only ledgers in the account groups named in
                ' the query; every other type lists all active ledgers.
                FillItemData(grd.ComboBox(LName), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [Active]='True' AND [AccountGroupID] IN (2,16) ORDER BY [LedgerName]", False)
            Else
                FillItemData(grd.ComboBox(LName), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [Active]='True' ORDER BY [LedgerName]", False)
            End If
            NewEntry()
            If EditMode Then LoadData(RefId)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The LedgerID column is hidden and follows the name through grd_CellChange. Debit and credit
    ''' take decimal input with two places.
    ''' </summary>
    Sub SetWindow()
        With grd
            .Cols = 5
            .Cell(0, LId).Text = "LedgerID"
            .Cell(0, LName).Text = "Particulars"
            .Cell(0, Dr).Text = "Debit"
            .Cell(0, Cr).Text = "Credit"
            .Column(LId).Visible = False
            .Column(LName).Width = 300
            .Column(LName).CellType = FlexCell.CellTypeEnum.ComboBox
            .ComboBox(LName).AutoComplete = True
            For c As Integer = Dr To Cr
                .Column(c).Width = 100
                .Column(c).Mask = FlexCell.MaskEnum.Decimal1
                .Column(c).DecimalLength = 2
                .Column(c).Alignment = FlexCell.AlignmentEnum.RightCenter
            Next
        End With
    End Sub

    ''' <summary>
    ''' Setting Rows to 1 and then 2 drops every line and leaves one empty row. The last grid row is
    ''' always this empty entry row, which is why totals, checks and saves stop at Rows - 2.
    ''' </summary>
    Public Sub NewEntry()
        grd.Rows = 1
        grd.Rows = 2
        txtNarration.Text = ""
        lblDebit.Text = Val("0").ToString(FixCFormat)
        lblCredit.Text = Val("0").ToString(FixCFormat)
        EditMode = False
        RefId = 0
        ' The number shown is taken from GetVchID for this VchType; Save asks for a new one again
        ' when inserting, so this value is only a preview.
        txtVchNo.Text = obj.GetVchID("[VchNo]", "[tblJournal]", VchType).ToString
        dtpDate.Value = LoginDate
        grd.Cell(1, LName).SetFocus()
    End Sub

    ''' <summary>
    ''' Shows saved voucher VchId: the header first, then the detail lines in SlNo order. EditMode
    ''' and RefId are set only after everything has loaded without error.
    ''' </summary>
    Sub LoadData(ByVal VchId As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchNo],[VchDate],[Narration] FROM [tblJournal] WHERE [VchId]=@VchId", False, New SqlParameter("@VchId", VchId))
            For Each row As DataRow In dt.Rows
                txtVchNo.Text = row("VchNo").ToString
                dtpDate.Value = CDate(row("VchDate")).Date
                txtNarration.Text = row("Narration").ToString
            Next
            dt = obj.GetDataTable("SELECT [LedgerID],[Ledger],[Debit],[Credit] FROM [tblJournalDetails] WHERE [VchId]=@VchId ORDER BY [SlNo]", False, New SqlParameter("@VchId", VchId))
            grd.Rows = 1
            ' One row for the header, one per line and the empty entry row; for example, 3 saved
            ' lines give 5 rows.
            grd.Rows = dt.Rows.Count + 2
            For i As Integer = 0 To dt.Rows.Count - 1
                grd.Cell(i + 1, LName).Text = dt.Rows(i)("Ledger").ToString
                grd.Cell(i + 1, LId).Text = dt.Rows(i)("LedgerID").ToString
                ' A zero side is left blank, so each line shows only the amount it carries.
                If Val(dt.Rows(i)("Debit").ToString) <> 0 Then grd.Cell(i + 1, Dr).Text = Val(dt.Rows(i)("Debit")).ToString(FixCFormat)
                If Val(dt.Rows(i)("Credit").ToString) <> 0 Then grd.Cell(i + 1, Cr).Text = Val(dt.Rows(i)("Credit")).ToString(FixCFormat)
            Next
            Summation()
            EditMode = True
            RefId = VchId
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds rows 1 to Rows - 2 into the two labels; Save later reads these labels back with Val for
    ''' its balance check and header totals.
    ''' </summary>
    Sub Summation()
        Dim TotDr As Double = 0
        Dim TotCr As Double = 0
        For i As Integer = 1 To grd.Rows - 2
            TotDr = TotDr + Val(grd.Cell(i, Dr).Text)
            TotCr = TotCr + Val(grd.Cell(i, Cr).Text)
        Next
        lblDebit.Text = TotDr.ToString(FixCFormat)
        lblCredit.Text = TotCr.ToString(FixCFormat)
    End Sub

    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        If e.Col = LName Then
            ' The hidden id follows the name picked or typed; a name not in the list leaves it blank.
            grd.Cell(e.Row, LId).Text = ""
            For Each vd As ValueDescriptionPair In grd.ComboBox(LName).Items
                ' Case-insensitive match on the ledger name; the first match wins.
                If UCase(vd.Description) = UCase(grd.Cell(e.Row, LName).Text) Then
                    grd.Cell(e.Row, LId).Text = vd.Value.ToString
                    Exit For
                End If
            Next
            ' Naming a ledger on the last row adds a new empty row, keeping one blank row at the
            ' end.
            If e.Row = grd.Rows - 1 And grd.Cell(e.Row, LName).Text <> "" Then grd.Rows += 1
        End If
        ' Totals are recomputed after every amount edit.
        If e.Col = Dr Or e.Col = Cr Then Summation()
    End Sub

    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.F8 Then
            ' The header row and the trailing empty row cannot be deleted; any other active row
            ' can.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then grd.Row(grd.ActiveCell.Row).Delete()
            Summation()
        End If
    End Sub

    ''' <summary>
    ''' Checks run in this order: permission, at least one line, a ledger id and a positive amount
    ''' on every line, then balance. Each failure shows a message and saves nothing.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If EditMode = True Then
            If CheckPermission(VchType, AccessLevel.Alter, True) = False Then Exit Sub
        Else
            If CheckPermission(VchType, AccessLevel.Create, True) = False Then Exit Sub
        End If
        ' Fewer than three rows means only the header and the empty entry row.
        If grd.Rows < 3 Then
            MsgBox("Please Enter Ledgers to Save", MsgBoxStyle.Information)
            Exit Sub
        End If
        For i As Integer = 1 To grd.Rows - 2
            If Val(grd.Cell(i, LId).Text) = 0 Then
                MsgBox("Select Ledgers Properly", MsgBoxStyle.Information)
                Exit Sub
            End If
            If Val(grd.Cell(i, Dr).Text) <= 0 And Val(grd.Cell(i, Cr).Text) <= 0 Then
                MsgBox("Please Enter Amount", MsgBoxStyle.Information)
                Exit Sub
            End If
        Next
        Summation()
        ' Rounding the difference lets sums such as 0.1 + 0.2 against 0.3 count as equal despite
        ' floating-point error.
        If Math.Round(Val(lblDebit.Text) - Val(lblCredit.Text), 2) <> 0 Then
            MsgBox("Debit and Credit are not equal", MsgBoxStyle.Information)
            Exit Sub
        End If

        Try
            ' The picked date with the current clock time of day added.
            Dim TrDate As Date = dtpDate.Value.Date.AddHours(Now.Hour).AddMinutes(Now.Minute).AddSeconds(Now.Second)
            ' An edit keeps its VchId and the number shown; a new voucher gets fresh ids here,
            ' just before the transaction starts.
            Dim VchId As Integer = RefId
            Dim VchNo As Integer = CInt(Val(txtVchNo.Text))
            If EditMode = False Then
                VchId = obj.GetMaxID("[VchId]", "[tblJournal]")
                VchNo = obj.GetVchID("[VchNo]", "[tblJournal]", VchType)
            End If
            ' First AccountID, passed to VoucherPair with each pair.
            Dim AccID As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")

            ' Everything from deleting the old voucher to the last pair runs in one transaction.
            ' Any error rolls it back and is rethrown to the outer Catch, which shows the message
            ' and leaves the form unchanged.
            Trans = cn.BeginTransaction
            Try
                If EditMode = True Then
                    ' An edit is a delete and reinsert under the same VchId; account rows are
                    ' matched on TrType as well as VchId.
                    obj.ExecuteQuery("DELETE FROM [tblJournal] WHERE [VchId]=@VchId", New SqlParameter("@VchId", VchId))
                    obj.ExecuteQuery("DELETE FROM [tblJournalDetails] WHERE [VchId]=@VchId", New SqlParameter("@VchId", VchId))
                    obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]=@TrType AND [VchId]=@VchId", New SqlParameter("@TrType", VchType), New SqlParameter("@VchId", VchId))
                End If
                obj.ExecuteQuery("INSERT INTO [tblJournal] ([VchId],[VchNo],[VchDate],[VchTypeID],[VchType],[ParentVoucher],[Debit],[Credit],[Narration],[CostCenterId],[UserId]) VALUES (@VchId,@VchNo,@VchDate,@VchTypeID,@VchType,@ParentVoucher,@Debit,@Credit,@Narration,@CostCenterId,@UserId)", _
                    New SqlParameter("@VchId", VchId), New SqlParameter("@VchNo", VchNo), New SqlParameter("@VchDate", TrDate), New SqlParameter("@VchTypeID", VchTypeID), _
                    New SqlParameter("@VchType", VchType), New SqlParameter("@ParentVoucher", ParentVoucher), New SqlParameter("@Debit", Val(lblDebit.Text)), New SqlParameter("@Credit", Val(lblCredit.Text)), _
                    New SqlParameter("@Narration", txtNarration.Text), New SqlParameter("@CostCenterId", CostCenterId), New SqlParameter("@UserId", UserID))
                ' SlNo is the grid row number, the order LoadData reads the lines back in.
                For i As Integer = 1 To grd.Rows - 2
                    obj.ExecuteQuery("INSERT INTO [tblJournalDetails] ([VchId],[SlNo],[LedgerID],[Ledger],[Debit],[Credit]) VALUES (@VchId,@SlNo,@LedgerID,@Ledger,@Debit,@Credit)", _
                        New SqlParameter("@VchId", VchId), New SqlParameter("@SlNo", i), New SqlParameter("@LedgerID", CInt(Val(grd.Cell(i, LId).Text))), New SqlParameter("@Ledger", grd.Cell(i, LName).Text), _
                        New SqlParameter("@Debit", Val(grd.Cell(i, Dr).Text)), New SqlParameter("@Credit", Val(grd.Cell(i, Cr).Text)))
                Next

                ' d walks the debit lines and c the credit lines; each pair takes the smaller of
                ' what is left on both. Dr 100 + Dr 50 against Cr 150 gives pairs of 100 and 50.
                Dim d As Integer = NextLine(0, Dr)
                Dim c As Integer = NextLine(0, Cr)
                Dim LeftDr As Double = 0
                Dim LeftCr As Double = 0
                If d > 0 Then LeftDr = Math.Round(Val(grd.Cell(d, Dr).Text), 2)
                If c > 0 Then LeftCr = Math.Round(Val(grd.Cell(c, Cr).Text), 2)
                ' The loop stops when either walk runs out of lines; the balance check above means
                ' both sides total the same amount.
                Do While d > 0 And c > 0
                    Dim Amount As Double = Math.Round(Math.Min(LeftDr, LeftCr), 2)
                    ' A line of 0.004 passes NextLine but rounds to 0.00, so Amount is 0; no pair
                    ' is written and that line is simply passed over.
                    If Amount > 0 Then frmAccounts.VoucherPair(obj, VchId, VchNo, VchTypeID, VchType, ParentVoucher, TrDate, txtNarration.Text, CostCenterId, CInt(Val(grd.Cell(d, LId).Text)), grd.Cell(d, LName).Text, CInt(Val(grd.Cell(c, LId).Text)), grd.Cell(c, LName).Text, Amount, AccID)
                    LeftDr = Math.Round(LeftDr - Amount, 2)
                    LeftCr = Math.Round(LeftCr - Amount, 2)
                    ' Either side, or both, moves to its next line once used up; 100 against 100
                    ' advances both in one pass.
                    If LeftDr <= 0 Then
                        d = NextLine(d, Dr)
                        If d > 0 Then LeftDr = Math.Round(Val(grd.Cell(d, Dr).Text), 2)
                    End If
                    If LeftCr <= 0 Then
                        c = NextLine(c, Cr)
                        If c > 0 Then LeftCr = Math.Round(Val(grd.Cell(c, Cr).Text), 2)
                    End If
                Loop
                Trans.Commit()
            Catch ex As Exception
                Trans.Rollback()
                Throw
            End Try

            ' Logging happens after the commit, outside the transaction. NewEntry then clears the
            ' form, after an edit as well as after a new voucher.
            If EditMode = True Then
                obj.Log("EDIT", VchType & " VchNo : " & VchNo & ",Date :" & dtpDate.Text & " Amount : " & lblDebit.Text)
            Else
                obj.Log("CREATE", VchType & " VchNo : " & VchNo & ",Date :" & dtpDate.Text & " Amount : " & lblDebit.Text)
            End If
            NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>The first line after row Row with an amount in column Col, 0 when there is none.</summary>
    Private Function NextLine(ByVal Row As Integer, ByVal Col As Integer) As Integer
        ' Stops at Rows - 2 so the empty entry row is never paired.
        For i As Integer = Row + 1 To grd.Rows - 2
            If Val(grd.Cell(i, Col).Text) > 0 Then Return i
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Runs a MIN or MAX query with VchType and RefId as its bounds. It returns 0 when no voucher
    ''' lies on that side, because the aggregate then yields one null row.
    ''' </summary>
    Private Function NextVchId(ByVal Query As String) As Integer
        Dim dt As DataTable = obj.GetDataTable(Query, False, New SqlParameter("@VchType", VchType), New SqlParameter("@VchId", RefId))
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' From a new voucher the previous one is the last saved of this type.
        If EditMode = False Then RefId = Integer.MaxValue
        ' With RefId at Integer.MaxValue every voucher of this type lies below it, so MAX returns
        ' the last one saved.
        Dim id As Integer = NextVchId("SELECT MAX([VchId]) FROM [tblJournal] WHERE [VchType]=@VchType AND [VchId]<@VchId")
        If id <> 0 Then
            LoadData(id)
        ElseIf EditMode = False Then
            ' Nothing found: RefId goes back to 0 so the new entry stays new.
            RefId = 0
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Next works only from a shown voucher.
        If EditMode = False Then Exit Sub
        Dim id As Integer = NextVchId("SELECT MIN([VchId]) FROM [tblJournal] WHERE [VchType]=@VchType AND [VchId]>@VchId")
        ' Past the last saved voucher comes a new one.
        If id <> 0 Then LoadData(id) Else NewEntry()
    End Sub

    Private Sub txtVchNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Numbers repeat across types, so both VchType and VchNo are matched; an unknown
            ' number does nothing.
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchId] FROM [tblJournal] WHERE [VchType]=@VchType AND [VchNo]=@VchNo", False, New SqlParameter("@VchType", VchType), New SqlParameter("@VchNo", CInt(Val(txtVchNo.Text))))
            If dt.Rows.Count > 0 Then LoadData(CInt(dt.Rows(0)(0)))
        End If
    End Sub

    Private Sub frmJournal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same save path as the button.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmJournal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Recomputed on every resize so the window stays centred on frmMain's outer size, shifted
        ' by fixed offsets.
        Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7)
        Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42)
    End Sub
End Class
