Imports System.Data.SqlClient

''' <summary>
''' The receipts into and payments out of the bank ledgers (account group 16, the banks the vouchers
''' list) in a period: the tblAccounts rows whose own ledger is a bank, shown through frmReports.
''' </summary>
Public Class frmChequeRegister
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If CheckPermission("ChequeRegister", 0, True) = False Then Exit Sub
        ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
        Dim ToDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
        Dim Params As New List(Of SqlParameter)
        Params.Add(New SqlParameter("@FromDate", dtpFrom.Value.Date))
        Params.Add(New SqlParameter("@ToDate", ToDate))
        Dim sBank As String = ""
        If cboBank.Text <> "<ALL>" Then
            sBank = " AND [tblAccounts].[DrLID]=@BankID"
            Params.Add(New SqlParameter("@BankID", CInt(CType(cboBank.SelectedItem, ValueDescriptionPair).Value)))
        End If
        ' Each posting is a pair of rows; the row of the bank has the bank as DrLID and the other
        ' ledger as CrLID, a receipt in AmountD and a payment in AmountC.
        Dim sQuery As String = "SELECT [tblAccounts].[TrDate] AS [Date],[tblAccounts].[VchNo],[tblAccounts].[TrType] AS [Voucher],[Bank].[LedgerName] AS [Bank],[Party].[LedgerName] AS [Particulars],[tblAccounts].[AmountD] AS [Receipt],[tblAccounts].[AmountC] AS [Payment],[tblAccounts].[Narration]" & _
            " FROM [tblAccounts],[tblLedger] AS [Bank],[tblLedger] AS [Party] WHERE [Bank].[LedgerID]=[tblAccounts].[DrLID] AND [Party].[LedgerID]=[tblAccounts].[CrLID] AND [Bank].[AccountGroupID]=16" & _
            " AND [tblAccounts].[TrDate] BETWEEN @FromDate AND @ToDate" & sBank & " ORDER BY [tblAccounts].[TrDate],[tblAccounts].[AccountID]"
        Dim frm As New frmReports
        Try
            frm.MdiParent = frmMain
            frm.Show()
            frm.Activate()
            frm.LoadWindow(sQuery, "Cheque Register [" & cboBank.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", "4,5", "", "", Params.ToArray)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmChequeRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillItemData(cboBank, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=16 ORDER BY [LedgerName]", False)
            cboBank.Items.Insert(0, "<ALL>")
            cboBank.SelectedIndex = 0
            ' MinDate and MaxDate first: a Value outside them throws.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = LoginDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmChequeRegister_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub frmChequeRegister_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
