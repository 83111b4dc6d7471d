Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Receipt, Payment, Credit Note and Debit Note. The header ledger (cash or bank for receipts and
''' payments; for notes any ledger, sales return or purchase return until another is picked)
''' stands against every grid line, and each line posts one pair of tblAccounts rows: a receipt
''' or credit note credits the line's ledger, a payment or debit note debits it.
''' </summary>
Public Class frmAccounts
    ''' <summary>
    ''' Grid column indexes for the hidden ledger id, the ledger name and the amount; this form
    ''' leaves column 0 unused and keeps captions in row 0, so voucher lines start at row 1.
    ''' </summary>
    Public Const LId As Integer = 1
    Public Const LName As Integer = 2
    Public Const Amt As Integer = 3
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' VchType is the key looked up in tblVchType and written as TrType on every posting;
    ''' ParentVoucher chooses between receipt, payment and note behaviour; EditMode and RefId tell
    ''' whether the screen holds a saved voucher and its VchId.
    ''' </summary>
    Dim VchType As String
    Dim ParentVoucher As String
    Dim EditMode As Boolean
    Dim RefId As Integer
    Dim VchTypeID As Integer
    ''' <summary>
    ''' Defaults to 1 and is replaced by the voucher type's own value when the form loads.
    ''' </summary>
    Dim CostCenterId As Integer = 1

    ''' <summary>
    ''' Call this before the form is shown, because the Load handler reads these fields to find the
    ''' voucher type and pick the ledger lists.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Private Sub frmAccounts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If no tblVchType row matches, VchTypeID stays 0 and the title is not set; if several
            ' match, the last one read wins. Val turns an empty or null cost centre into 0.
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[CostCenterId] FROM [tblVchType] WHERE [VchType]=@VchType", False, New SqlParameter("@VchType", VchType))
            For Each row As DataRow In dt.Rows
                VchTypeID = CInt(row("VchTypeId"))
                Me.Text = row("VoucherName").ToString
                CostCenterId = CInt(Val(row("CostCenterId").ToString))
            Next
            ' Receipts and payments offer only cash and bank ledgers, in id order; any other
            ' ParentVoucher is handled as a note and may use any active ledger.
            If ParentVoucher = "Receipt" Or ParentVoucher = "Payment" Then
                FillItemData(cboCashBank, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [Active]='True' AND [AccountGroupID] IN (2,16) ORDER BY [LedgerID]", True)
            Else
                lblCashBank.Text = "Account :"
                FillItemData(cboCashBank, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [Active]='True' ORDER BY [LedgerName]", True)
                ' Any note that is not "CreditNote" preselects the purchase return ledger;
                ' SelectLedger leaves the selection unchanged if that ledger is not in the list.
                If ParentVoucher = "CreditNote" Then SelectLedger(cboCashBank, LI.SalesReturn) Else SelectLedger(cboCashBank, LI.PurchaseReturn)
            End If
            ' SetWindow runs first because it turns the name column into a combo box, whose list
            ' is filled on the next line.
            SetWindow()
            FillItemData(grd.ComboBox(LName), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [Active]='True' ORDER BY [LedgerName]", False)
            NewEntry()
            If EditMode Then LoadData(RefId)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Sub SetWindow()
        With grd
            .Cols = 4
            .Cell(0, LId).Text = "LedgerID"
            .Cell(0, LName).Text = "Particulars"
            .Cell(0, Amt).Text = "Amount"
            .Column(LId).Visible = False
            .Column(LName).Width = 380
            .Column(LName).CellType = FlexCell.CellTypeEnum.ComboBox
            .ComboBox(LName).AutoComplete = True
            .Column(Amt).Width = 120
            .Column(Amt).Mask = FlexCell.MaskEnum.Decimal1
            .Column(Amt).DecimalLength = 2
            .Column(Amt).Alignment = FlexCell.AlignmentEnum.RightCenter
        End With
    End Sub

    ''' <summary>
    ''' Checks every item, comparing the numeric value of its Value with LedgerID, so the last match
    ''' wins; with no match the current selection stays.
    ''' </summary>
    Sub SelectLedger(ByVal cbo As ComboBox, ByVal LedgerID As Integer)
        For i As Integer = 0 To cbo.Items.Count - 1
            If Val(CType(cbo.Items(i), ValueDescriptionPair).Value) = LedgerID Then cbo.SelectedIndex = i
        Next
    End Sub

    ''' <summary>
    ''' Setting Rows to 1 and then 2 drops all lines and leaves one blank entry row. The grid always
    ''' keeps a trailing blank row that Summation, the save checks and the posting loop skip.
    ''' </summary>
    Public Sub NewEntry()
        grd.Rows = 1
        grd.Rows = 2
        txtNarration.Text = ""
        lblTotal.Text = Val("0").ToString(FixCFormat)
        EditMode = False
        RefId = 0
        ' Only a proposal for the user to see; a new voucher takes its number from GetVchID again
        ' when it is saved.
        txtVchNo.Text = obj.GetVchID("[VchNo]", "[tblAccountsVoucher]", VchType).ToString
        dtpDate.Value = LoginDate
        grd.Cell(1, LName).SetFocus()
    End Sub

    ''' <summary>
    ''' Fills the header and then the lines in SlNo order. EditMode and RefId change only after
    ''' everything has loaded, so a failure part way leaves the earlier mode in place.
    ''' </summary>
    Sub LoadData(ByVal VchId As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchNo],[VchDate],[LedgerID],[Narration] FROM [tblAccountsVoucher] WHERE [VchId]=@VchId", False, New SqlParameter("@VchId", VchId))
            For Each row As DataRow In dt.Rows
                txtVchNo.Text = row("VchNo").ToString
                dtpDate.Value = CDate(row("VchDate")).Date
                SelectLedger(cboCashBank, CInt(row("LedgerID")))
                txtNarration.Text = row("Narration").ToString
            Next
            dt = obj.GetDataTable("SELECT [LedgerID],[Ledger],[Amount] FROM [tblAccountsVoucherDetails] WHERE [VchId]=@VchId ORDER BY [SlNo]", False, New SqlParameter("@VchId", VchId))
            grd.Rows = 1
            ' Caption row plus one row per line plus the trailing blank row, e.g. 3 saved lines
            ' give 5 rows with the data in rows 1 to 3.
            grd.Rows = dt.Rows.Count + 2
            For i As Integer = 0 To dt.Rows.Count - 1
                grd.Cell(i + 1, LName).Text = dt.Rows(i)("Ledger").ToString
                grd.Cell(i + 1, LId).Text = dt.Rows(i)("LedgerID").ToString
                grd.Cell(i + 1, Amt).Text = Val(dt.Rows(i)("Amount")).ToString(FixCFormat)
            Next
            Summation()
            EditMode = True
            RefId = VchId
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Skips the caption row and the last, blank row; Val counts an empty or non-numeric cell as 0.
    ''' With 4 rows, only rows 1 and 2 are added.
    ''' </summary>
    Sub Summation()
        Dim Total As Double = 0
        For i As Integer = 1 To grd.Rows - 2
            Total = Total + Val(grd.Cell(i, Amt).Text)
        Next
        lblTotal.Text = Total.ToString(FixCFormat)
    End Sub

    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        If e.Col = LName Then
            ' The hidden id follows the name picked or typed; a name not in the list leaves it blank.
            grd.Cell(e.Row, LId).Text = ""
            For Each vd As ValueDescriptionPair In grd.ComboBox(LName).Items
                If UCase(vd.Description) = UCase(grd.Cell(e.Row, LName).Text) Then
                    grd.Cell(e.Row, LId).Text = vd.Value.ToString
                    Exit For
                End If
            Next
            ' When a ledger is entered in the trailing blank row, a new blank row is added so one
            ' empty row always stays at the end.
            If e.Row = grd.Rows - 1 And grd.Cell(e.Row, LName).Text <> "" Then grd.Rows += 1
        End If
        If e.Col = Amt Or e.Col = LName Then Summation()
    End Sub

    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.F8 Then
            ' F8 deletes the active line, but never the caption row or the trailing blank row.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then grd.Row(grd.ActiveCell.Row).Delete()
            Summation()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If EditMode = True Then
            ' Editing a saved voucher needs Alter rights for this voucher type, and a new one
            ' needs Create rights; CheckPermission decides what the user is told.
            If CheckPermission(VchType, AccessLevel.Alter, True) = False Then Exit Sub
        Else
            If CheckPermission(VchType, AccessLevel.Create, True) = False Then Exit Sub
        End If
        ' Fewer than 3 rows means only the caption row and the blank row, i.e. no lines at all.
        If grd.Rows < 3 Then
            MsgBox("Please Enter Ledgers to Save", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Each line needs a ledger id that matched the list and an amount above zero; the first
        ' line that fails stops the save with a message.
        For i As Integer = 1 To grd.Rows - 2
            If Val(grd.Cell(i, LId).Text) = 0 Then
                MsgBox("Select Ledgers Properly", MsgBoxStyle.Information)
                Exit Sub
            End If
            If Val(grd.Cell(i, Amt).Text) <= 0 Then
                MsgBox("Please Enter Amount", MsgBoxStyle.Information)
                Exit Sub
            End If
        Next
        ' Recomputed here because lblTotal is saved as the header amount.
        Summation()

        Try
            ' CType throws if no header ledger is selected; the outer Catch then shows the
            ' message.
            Dim AccLID As Integer = CInt(CType(cboCashBank.SelectedItem, ValueDescriptionPair).Value)
            ' The picked day with the current time of day, as the sales and purchase postings do.
            Dim TrDate As Date = dtpDate.Value.Date.AddHours(Now.Hour).AddMinutes(Now.Minute).AddSeconds(Now.Second)
            ' An edit keeps its VchId and the number shown in the box. A new voucher gets a fresh
            ' VchId from GetMaxID and a number from GetVchID, and anything typed in the box is
            ' ignored.
            Dim VchId As Integer = RefId
            Dim VchNo As Integer = CInt(Val(txtVchNo.Text))
            If EditMode = False Then
                VchId = obj.GetMaxID("[VchId]", "[tblAccountsVoucher]")
                VchNo = obj.GetVchID("[VchNo]", "[tblAccountsVoucher]", VchType)
            End If
            ' First AccountID for this save. VoucherPair takes it ByRef and adds 2 per line, so n
            ' lines use AccID to AccID+2n-1; e.g. AccID 100 with 3 lines uses 100 to 105.
            Dim AccID As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")

            ' The deletes and inserts form one unit: they commit together, or they roll back and
            ' the error is rethrown to the outer Catch, which shows it and skips the log and
            ' NewEntry, so the screen stays as entered.
            Trans = cn.BeginTransaction
            Try
                If EditMode = True Then
                    ' An edit is a full replacement: the old header, the lines and this type's
                    ' tblAccounts rows for the VchId are removed and written again under the same
                    ' VchId.
                    obj.ExecuteQuery("DELETE FROM [tblAccountsVoucher] WHERE [VchId]=@VchId", New SqlParameter("@VchId", VchId))
                    obj.ExecuteQuery("DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=@VchId", New SqlParameter("@VchId", VchId))
                    obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]=@TrType AND [VchId]=@VchId", New SqlParameter("@TrType", VchType), New SqlParameter("@VchId", VchId))
                End If
                obj.ExecuteQuery("INSERT INTO [tblAccountsVoucher] ([VchId],[VchNo],[VchDate],[VchTypeID],[VchType],[ParentVoucher],[LedgerID],[Ledger],[Amount],[Narration],[CostCenterId],[UserId]) VALUES (@VchId,@VchNo,@VchDate,@VchTypeID,@VchType,@ParentVoucher,@LedgerID,@Ledger,@Amount,@Narration,@CostCenterId,@UserId)", _
                    New SqlParameter("@VchId", VchId), New SqlParameter("@VchNo", VchNo), New SqlParameter("@VchDate", TrDate), New SqlParameter("@VchTypeID", VchTypeID), _
                    New SqlParameter("@VchType", VchType), New SqlParameter("@ParentVoucher", ParentVoucher), New SqlParameter("@LedgerID", AccLID), New SqlParameter("@Ledger", cboCashBank.Text), _
                    New SqlParameter("@Amount", Val(lblTotal.Text)), New SqlParameter("@Narration", txtNarration.Text), New SqlParameter("@CostCenterId", CostCenterId), New SqlParameter("@UserId", UserID))
                For i As Integer = 1 To grd.Rows - 2
                    Dim LedgerID As Integer = CInt(Val(grd.Cell(i, LId).Text))
                    Dim Amount As Double = Val(grd.Cell(i, Amt).Text)
                    obj.ExecuteQuery("INSERT INTO [tblAccountsVoucherDetails] ([VchId],[SlNo],[LedgerID],[Ledger],[Amount]) VALUES (@VchId,@SlNo,@LedgerID,@Ledger,@Amount)", _
                        New SqlParameter("@VchId", VchId), New SqlParameter("@SlNo", i), New SqlParameter("@LedgerID", LedgerID), New SqlParameter("@Ledger", grd.Cell(i, LName).Text), New SqlParameter("@Amount", Amount))
                    ' Receipts and credit notes debit the header ledger and credit the line
                    ' ledger; e.g. cash receiving 500 from ledger X gives Dr Cash 500 and Cr X
                    ' 500. Payments and debit notes swap the two ledgers.
                    If ParentVoucher = "Receipt" Or ParentVoucher = "CreditNote" Then
                        VoucherPair(obj, VchId, VchNo, VchTypeID, VchType, ParentVoucher, TrDate, txtNarration.Text, CostCenterId, AccLID, cboCashBank.Text, LedgerID, grd.Cell(i, LName).Text, Amount, AccID)
                    Else
                        VoucherPair(obj, VchId, VchNo, VchTypeID, VchType, ParentVoucher, TrDate, txtNarration.Text, CostCenterId, LedgerID, grd.Cell(i, LName).Text, AccLID, cboCashBank.Text, Amount, AccID)
                    End If
                Next
                Trans.Commit()
            Catch ex As Exception
                Trans.Rollback()
                Throw
            End Try

            ' The log entry is written only after a successful commit, and it records the date and
            ' total as the screen shows them.
            If EditMode = True Then
                obj.Log("EDIT", VchType & " VchNo : " & VchNo & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            Else
                obj.Log("CREATE", VchType & " VchNo : " & VchNo & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            End If
            ' Clears the screen for the next new voucher.
            NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one pair of a voucher: DrLID debited and CrLID credited with the same amount, each
    ''' row under its own ledger as DrLID (the shape frmSales.VoucherPair gives), and moves AccID
    ''' past both rows. frmJournal posts through it too.
    ''' </summary>
    Friend Shared Sub VoucherPair(ByVal obj As clsdbConnect, ByVal VchId As Integer, ByVal VchNo As Integer, ByVal VchTypeID As Integer, ByVal VchType As String, ByVal ParentVoucher As String, ByVal TrDate As Date, ByVal Narration As String, ByVal CostCenterId As Integer, _
                                  ByVal DrLID As Integer, ByVal DrName As String, ByVal CrLID As Integer, ByVal CrName As String, ByVal Amount As Double, ByRef AccID As Integer)
        ' @VchId is also bound to the RefId column, so both hold the voucher id. Particulars
        ' carries the voucher type and Particulars2 the parent voucher.
        Dim q As String = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[AmountC],[Narration],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES (@AccountID,@VchId,@VchNo,@VchTypeID,@TrType,@ParentVoucher,@TrDate,@DrLID,@DrCr,@CrLID,@Particulars,@Particulars1,@AmountD,@AmountC,@Narration,@CostCenterId,@VchId,@Particulars2)"
        ' k = 0 writes the debit row and k = 1 the credit row with the ledgers swapped. E.g. Dr 1,
        ' Cr 7, 500, AccID 100: row 100 has DrLID 1, CrLID 7, Dr, AmountD 500, and row 101 has
        ' DrLID 7, CrLID 1, Cr, AmountC 500. Particulars1 is the name of the row's own DrLID
        ' ledger.
        For k As Integer = 0 To 1
            obj.ExecuteQuery(q, New SqlParameter("@AccountID", AccID), New SqlParameter("@VchId", VchId), New SqlParameter("@VchNo", VchNo.ToString), New SqlParameter("@VchTypeID", VchTypeID), _
                New SqlParameter("@TrType", VchType), New SqlParameter("@ParentVoucher", ParentVoucher), New SqlParameter("@TrDate", TrDate), _
                New SqlParameter("@DrLID", IIf(k = 0, DrLID, CrLID)), New SqlParameter("@DrCr", IIf(k = 0, "Dr", "Cr")), New SqlParameter("@CrLID", IIf(k = 0, CrLID, DrLID)), _
                New SqlParameter("@Particulars", VchType), New SqlParameter("@Particulars1", IIf(k = 0, DrName, CrName)), _
                New SqlParameter("@AmountD", IIf(k = 0, Amount, 0.0)), New SqlParameter("@AmountC", IIf(k = 0, 0.0, Amount)), _
                New SqlParameter("@Narration", Narration), New SqlParameter("@CostCenterId", CostCenterId), New SqlParameter("@Particulars2", ParentVoucher))
            ' AccID is ByRef, so the caller's next pair continues from the next number.
            AccID = AccID + 1
        Next
    End Sub

    ''' <summary>
    ''' Runs a MAX or MIN query relative to RefId and returns 0 when there is no row or the
    ''' aggregate is NULL; callers treat 0 as "no neighbour".
    ''' </summary>
    Private Function NextVchId(ByVal Query As String) As Integer
        Dim dt As DataTable = obj.GetDataTable(Query, False, New SqlParameter("@VchType", VchType), New SqlParameter("@VchId", RefId))
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' From a new voucher the previous one is the last saved of this type.
        If EditMode = False Then RefId = Integer.MaxValue
        ' The nearest saved voucher of this type with a lower VchId.
        Dim id As Integer = NextVchId("SELECT MAX([VchId]) FROM [tblAccountsVoucher] WHERE [VchType]=@VchType AND [VchId]<@VchId")
        If id <> 0 Then
            LoadData(id)
        ElseIf EditMode = False Then
            RefId = 0
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Next only moves on from a saved voucher; on a new one there is nothing after it.
        If EditMode = False Then Exit Sub
        Dim id As Integer = NextVchId("SELECT MIN([VchId]) FROM [tblAccountsVoucher] WHERE [VchType]=@VchType AND [VchId]>@VchId")
        ' Past the last saved voucher comes a new one.
        If id <> 0 Then LoadData(id) Else NewEntry()
    End Sub

    Private Sub txtVchNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter loads the voucher of this type with the typed number; an unknown number does
            ' nothing, and if several match, the first row returned is used.
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchId] FROM [tblAccountsVoucher] WHERE [VchType]=@VchType AND [VchNo]=@VchNo", False, New SqlParameter("@VchType", VchType), New SqlParameter("@VchNo", CInt(Val(txtVchNo.Text))))
            If dt.Rows.Count > 0 Then LoadData(CInt(dt.Rows(0)(0)))
        End If
    End Sub

    Private Sub frmAccounts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the same handler as the Save button, with the same permission and
        ' validation checks.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAccounts_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form on frmMain's size, less fixed offsets, whenever it is resized.
        Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7)
        Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42)
    End Sub
End Class
