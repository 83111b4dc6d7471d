Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Ledgers that are not customers or suppliers (frmParty keeps those): cash, bank, income,
''' expense, capital and the like, each under an account group, with an opening balance posted
''' as frmParty posts one. Picking a ledger in the list edits it; New goes back to a new one.
''' </summary>
Public Class frmLedger
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' True only after a ledger has been picked from the list; it picks the Update rather than the
    ''' Save permission, skips the duplicate-name check, and makes Save update row RefId instead of
    ''' inserting.
    ''' </summary>
    Dim EditMode As Boolean
    Dim RefId As Integer

    Private Sub frmLedger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillItemData(cboAccountGroup, "SELECT [AccountGroupID],[AccountGroup] FROM [tblAccountGroup] WHERE [AccountGroup]<>'CUSTOMER' AND [AccountGroup]<>'SUPPLIER' ORDER BY [AccountGroup]", True)
        LoadList()
        ' Runs after LoadList so the window opens on a blank new ledger with the first group
        ' chosen.
        NewEntry()
    End Sub

    Sub LoadList()
        Try
            lstLedger.Items.Clear()
            ' ISNULL keeps ledgers with no group in the list; a bare <> on a NULL group is not
            ' true in SQL, so those rows would be dropped.
            Dim dt As DataTable = obj.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE ISNULL([AccountGroup],'')<>'CUSTOMER' AND ISNULL([AccountGroup],'')<>'SUPPLIER' ORDER BY [LedgerName]", False)
            For Each row As DataRow In dt.Rows
                lstLedger.Items.Add(New ValueDescriptionPair(row("LedgerID"), row("LedgerName").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        txtLedgerName.Text = ""
        txtAliasName.Text = ""
        txtOpBalance.Text = "0.00"
        rdoDr.Checked = True
        If cboAccountGroup.Items.Count > 0 Then cboAccountGroup.SelectedIndex = 0
        txtLedgerName.Focus()
    End Sub

    Private Sub lstLedger_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLedger.SelectedIndexChanged
        If lstLedger.SelectedIndex < 0 Then Exit Sub
        Try
            RefId = CInt(CType(lstLedger.SelectedItem, ValueDescriptionPair).Value)
            Dim dt As DataTable = obj.GetDataTable("SELECT [LedgerName],[AliasName],[AccountGroupID],[Type],[OpBalance] FROM [tblLedger] WHERE [LedgerID]=@ID", False, New SqlParameter("@ID", RefId))
            For Each row As DataRow In dt.Rows
                txtLedgerName.Text = row("LedgerName").ToString
                txtAliasName.Text = row("AliasName").ToString
                For i As Integer = 0 To cboAccountGroup.Items.Count - 1
                    ' Compared as strings, so the match does not depend on the numeric type of the
                    ' stored Value; a group not in the combo leaves the previous choice in place.
                    If CType(cboAccountGroup.Items(i), ValueDescriptionPair).Value.ToString = row("AccountGroupID").ToString Then cboAccountGroup.SelectedIndex = i
                Next
                txtOpBalance.Text = Val(row("OpBalance").ToString).ToString("0.00")
                ' Any Type other than exactly "Cr" is shown as Dr.
                If row("Type").ToString = "Cr" Then rdoCr.Checked = True Else rdoDr.Checked = True
            Next
            EditMode = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                ' Permission is checked before any input is validated, so a user without it gets
                ' no other message.
                If CheckPermission("Ledger", AccessTypes.Update, True) = False Then Exit Sub
            Else
                If CheckPermission("Ledger", AccessTypes.Save, True) = False Then Exit Sub
            End If
            If txtLedgerName.Text.Trim = "" Then
                MsgBox("Please Enter Ledger Name", MsgBoxStyle.Information)
                Exit Sub
            End If
            If EditMode = False Then
                ' Only a new ledger is checked for a name already in use, matched exactly on the
                ' trimmed name.
                If obj.GetDataTable("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]=@Name", False, New SqlParameter("@Name", txtLedgerName.Text.Trim)).Rows.Count > 0 Then
                    MsgBox("Ledger already Exist")
                    Exit Sub
                End If
            End If
            ' A blank alias takes the ledger name; it is trimmed when written below.
            If txtAliasName.Text.Trim = "" Then txtAliasName.Text = txtLedgerName.Text
            Dim AType As String = "Dr"
            If rdoCr.Checked = True Then AType = "Cr"
            Dim GroupID As Integer = CInt(CType(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value)

            Dim Id As Integer = RefId
            If EditMode = True Then
                ' The group is stored twice, as the combo's text and as its ID.
                obj.ExecuteQuery("UPDATE [tblLedger] SET [LedgerName]=@Name,[AliasName]=@Alias,[AccountGroup]=@Group,[AccountGroupID]=@GroupID,[Type]=@Type,[OpBalance]=@OpBalance WHERE [LedgerID]=@ID", _
                    New SqlParameter("@Name", txtLedgerName.Text.Trim), New SqlParameter("@Alias", txtAliasName.Text.Trim), New SqlParameter("@Group", cboAccountGroup.Text), New SqlParameter("@GroupID", GroupID), _
                    New SqlParameter("@Type", AType), New SqlParameter("@OpBalance", Val(txtOpBalance.Text)), New SqlParameter("@ID", Id))
                LMRowsUpdate(Id, txtLedgerName.Text.Trim, txtAliasName.Text.Trim, GroupID, cboAccountGroup.Text, False)
                ' The old opening-balance rows of this ledger are removed first so that the check
                ' below posts one fresh pair; a balance changed to zero leaves none.
                obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [VchId]=@ID", New SqlParameter("@ID", Id))
            Else
                ' The new ID is also the VchId of the opening-balance rows, which is how an edit
                ' finds them again.
                Id = obj.GetMaxID("[LedgerID]", "[tblLedger]")
                obj.ExecuteQuery("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[Active]) VALUES (@ID,@Name,@Alias,@Group,@GroupID,@Type,@OpBalance,'True')", _
                    New SqlParameter("@ID", Id), New SqlParameter("@Name", txtLedgerName.Text.Trim), New SqlParameter("@Alias", txtAliasName.Text.Trim), New SqlParameter("@Group", cboAccountGroup.Text), _
                    New SqlParameter("@GroupID", GroupID), New SqlParameter("@Type", AType), New SqlParameter("@OpBalance", Val(txtOpBalance.Text)))
                LMRowsAdd(Id, txtLedgerName.Text.Trim, txtAliasName.Text.Trim, GroupID, cboAccountGroup.Text, False)
            End If
            ' Only a positive amount is posted; zero or text that Val reads as 0 posts nothing.
            If Val(txtOpBalance.Text) > 0 Then VoucherInsert(Id)
            LoadList()
            NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The opening balance as frmParty.VoucherInsert posts it: a pair dated FyStartDate between
    ''' this ledger and ledger 1 (Opening Balance), the ledger on the side Dr/Cr says.
    ''' </summary>
    Sub VoucherInsert(ByVal ID As Integer)
        Dim LedgerD As Double = 0
        Dim LedgerC As Double = 0
        ' Exactly one side carries the amount: Cr fills LedgerC, otherwise LedgerD.
        If rdoCr.Checked Then LedgerC = Val(txtOpBalance.Text) Else LedgerD = Val(txtOpBalance.Text)
        ' The pair takes two consecutive IDs, AccountId and AccountId + 1.
        Dim AccountId As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
        Dim q As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[CrLID],[Particulars],[Particulars1],[AmountD],[AmountC],[VchId],[Set],[Particulars2],[CostCenterId],[SalesManId],[VchTypeID],[RefId]) " & _
            "VALUES (@AccountID,'','OpeningBalance','OpeningBalance',@TrDate,@DrLID,@CrLID,@Particulars,@Particulars1,@AmountD,@AmountC,@VchId,0,'Opening Balance',1,1,0,0)"
        ' The first row is ledger 1's side, with the amounts swapped; for Dr 500 it gets AmountD 0
        ' and AmountC 500, and the second row gives this ledger AmountD 500 and AmountC 0.
        obj.ExecuteQuery(q, New SqlParameter("@AccountID", AccountId), New SqlParameter("@TrDate", FyStartDate.Date), New SqlParameter("@DrLID", 1), New SqlParameter("@CrLID", ID), _
            New SqlParameter("@Particulars", "To " & txtLedgerName.Text), New SqlParameter("@Particulars1", txtLedgerName.Text), New SqlParameter("@AmountD", LedgerC), New SqlParameter("@AmountC", LedgerD), New SqlParameter("@VchId", ID))
        obj.ExecuteQuery(q, New SqlParameter("@AccountID", AccountId + 1), New SqlParameter("@TrDate", FyStartDate.Date), New SqlParameter("@DrLID", ID), New SqlParameter("@CrLID", 1), _
            New SqlParameter("@Particulars", "Opening Balance"), New SqlParameter("@Particulars1", txtLedgerName.Text), New SqlParameter("@AmountD", LedgerD), New SqlParameter("@AmountC", LedgerC), New SqlParameter("@VchId", ID))
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Clearing the selection fires SelectedIndexChanged with index -1, which returns at once,
        ' and lets the same ledger be picked again later.
        lstLedger.ClearSelected()
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmLedger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the Save handler directly, with the same permission checks.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLedgerName.KeyDown, txtAliasName.KeyDown, cboAccountGroup.KeyDown, txtOpBalance.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>An empty alias is pre-filled with the ledger name when it gets focus.</summary>
    Private Sub txtAliasName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAliasName.GotFocus
        If txtAliasName.Text = "" Then txtAliasName.Text = txtLedgerName.Text
    End Sub

    Private Sub frmLedger_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the window centred on frmMain whatever its size, less the fixed offsets.
        Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7)
        Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42)
    End Sub
End Class
