Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Receipt &amp; Payment Account and Income &amp; Expenditure Account for the chosen days, from
''' the tblAccounts rows (a row belongs to its DrLID ledger).
''' Receipt &amp; Payment: the cash and bank ledgers (groups 2 Cash in Hand, 16 Bank Accounts):
''' their opening balance and what they received on the left, what they paid and their closing
''' balance on the right, each receipt or payment under the ledger it came from or went to.
''' Income &amp; Expenditure: the period's movement of the Income and Expenses ledgers, the excess
''' of income closing the left side and a deficit the right.
''' </summary>
Public Class frmAccountsDisplay
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Set by LoadWindow before loading; ShowReport treats any value other than "ReceiptPayment" as
    ''' the Income &amp; Expenditure layout.
    ''' </summary>
    Dim Report As String
    ''' <summary>
    ''' Spliced into the SQL text as a subquery. It has no Active filter, so inactive cash and bank
    ''' ledgers are still counted.
    ''' </summary>
    Const CashBank As String = "SELECT [LedgerID] FROM [tblLedger] WHERE [AccountGroupID] IN (2,16)"

    Public Sub LoadWindow(ByVal _Report As String)
        Report = _Report
        If Report = "ReceiptPayment" Then Me.Text = "Receipt & Payment Account"
        If Report = "IncomeExpense" Then Me.Text = "Income & Expenditure Account"
    End Sub

    Private Sub frmAccountsDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The report opens for the span from the financial year start to the login date and is
        ' shown at once.
        dtpFrom.Value = FyStartDate
        dtpTo.Value = LoginDate
        ShowReport()
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ShowReport()
    End Sub

    Sub ShowReport()
        Try
            Dim FromDate As Date = dtpFrom.Value.Date
            ' The day after the last chosen day, used with "<", so rows saved with a time of day
            ' on the last day are included; e.g. To = 31st covers TrDate before midnight at the
            ' start of the 1st.
            Dim ToDate As Date = dtpTo.Value.Date.AddDays(1)
            Dim LeftSide As New List(Of KeyValuePair(Of String, Double))
            Dim RightSide As New List(Of KeyValuePair(Of String, Double))
            Dim dt As DataTable
            If Report = "ReceiptPayment" Then
                ' Opening balances are what came before the first day, with the year's opening rows.
                dt = CashBankBalances("[tblAccounts].[TrDate]<@FromDate OR [tblAccounts].[TrType]='OpeningBalance'", FromDate, ToDate)
                For Each row As DataRow In dt.Rows
                    LeftSide.Add(New KeyValuePair(Of String, Double)("Opening Balance : " & row("LedgerName").ToString, Math.Round(Val(row("Balance").ToString), 2)))
                Next
                ' Each row on a cash or bank ledger counts its AmountD as a receipt and its
                ' AmountC as a payment, grouped under the other ledger's name (CrLID). A ledger
                ' that dealt with both cash and bank therefore shows as one line. Opening rows are
                ' left out because they are already in the opening balances.
                dt = obj.GetDataTable("SELECT [tblLedger].[LedgerName],SUM(ISNULL([tblAccounts].[AmountD],0)) AS [Receipt],SUM(ISNULL([tblAccounts].[AmountC],0)) AS [Payment] " & _
                    "FROM [tblAccounts] LEFT JOIN [tblLedger] ON [tblLedger].[LedgerID]=[tblAccounts].[CrLID] " & _
                    "WHERE [tblAccounts].[DrLID] IN (" & CashBank & ") AND [tblAccounts].[TrDate]>=@FromDate AND [tblAccounts].[TrDate]<@ToDate AND [tblAccounts].[TrType]<>'OpeningBalance' " & _
                    "GROUP BY [tblLedger].[LedgerName] ORDER BY [tblLedger].[LedgerName]", False, New SqlParameter("@FromDate", FromDate), New SqlParameter("@ToDate", ToDate))
                For Each row As DataRow In dt.Rows
                    ' Amounts that round to zero are dropped, so a ledger may appear on one side
                    ' only.
                    If Math.Round(Val(row("Receipt").ToString), 2) <> 0 Then LeftSide.Add(New KeyValuePair(Of String, Double)(row("LedgerName").ToString, Math.Round(Val(row("Receipt").ToString), 2)))
                    If Math.Round(Val(row("Payment").ToString), 2) <> 0 Then RightSide.Add(New KeyValuePair(Of String, Double)(row("LedgerName").ToString, Math.Round(Val(row("Payment").ToString), 2)))
                Next
                ' The closing balance covers every row before ToDate, opening rows included.
                ' Ledgers with no rows at all do not appear on either side.
                dt = CashBankBalances("[tblAccounts].[TrDate]<@ToDate", FromDate, ToDate)
                For Each row As DataRow In dt.Rows
                    RightSide.Add(New KeyValuePair(Of String, Double)("Closing Balance : " & row("LedgerName").ToString, Math.Round(Val(row("Balance").ToString), 2)))
                Next
                frmFinanceReport.SetColumns(grd, "Receipts", "Amount", "Payments", "Amount")
            Else
                ' The balance of each income or expense ledger is its debits minus its credits
                ' within the span, so income normally comes out negative and expenses positive.
                dt = obj.GetDataTable("SELECT [tblLedger].[LedgerName],SUM(ISNULL([tblAccounts].[AmountD],0))-SUM(ISNULL([tblAccounts].[AmountC],0)) AS [Balance] " & _
                    "FROM [tblAccounts] INNER JOIN [tblLedger] ON [tblLedger].[LedgerID]=[tblAccounts].[DrLID] INNER JOIN [tblAccountGroup] ON [tblAccountGroup].[AccountGroupID]=[tblLedger].[AccountGroupID] " & _
                    "WHERE [tblAccountGroup].[Nature] IN ('Income','Expenses') AND [tblAccounts].[TrDate]>=@FromDate AND [tblAccounts].[TrDate]<@ToDate " & _
                    "GROUP BY [tblLedger].[LedgerName] ORDER BY [tblLedger].[LedgerName]", False, New SqlParameter("@FromDate", FromDate), New SqlParameter("@ToDate", ToDate))
                Dim Excess As Double = 0
                For Each row As DataRow In dt.Rows
                    Dim Bal As Double = Math.Round(Val(row("Balance").ToString), 2)
                    ' Excess is minus the sum of all balances. E.g. Sales -1000 and Rent 300 give
                    ' Excess 700, shown on the Expenditure side so that the sides total 1000 each.
                    Excess = Excess - Bal
                    If Bal > 0 Then LeftSide.Add(New KeyValuePair(Of String, Double)(row("LedgerName").ToString, Bal))
                    If Bal < 0 Then RightSide.Add(New KeyValuePair(Of String, Double)(row("LedgerName").ToString, -Bal))
                Next
                Excess = Math.Round(Excess, 2)
                ' An exact zero is shown as an excess of income with amount 0.
                If Excess >= 0 Then
                    LeftSide.Add(New KeyValuePair(Of String, Double)("Excess of Income over Expenditure", Excess))
                Else
                    RightSide.Add(New KeyValuePair(Of String, Double)("Excess of Expenditure over Income", -Excess))
                End If
                frmFinanceReport.SetColumns(grd, "Expenditure", "Amount", "Income", "Amount")
            End If
            ' The totals show the left and the right side.
            frmFinanceReport.FillSides(grd, lblDebit, lblCredit, LeftSide, RightSide)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>The balance of each cash and bank ledger over the rows that Condition picks.</summary>
    Function CashBankBalances(ByVal Condition As String, ByVal FromDate As Date, ByVal ToDate As Date) As DataTable
        ' Condition is spliced into the SQL and may refer to @FromDate and @ToDate, so both are
        ' always passed. Balance is debits minus credits, so a positive value is a debit balance.
        Return obj.GetDataTable("SELECT [tblLedger].[LedgerName],SUM(ISNULL([tblAccounts].[AmountD],0))-SUM(ISNULL([tblAccounts].[AmountC],0)) AS [Balance] " & _
            "FROM [tblAccounts] INNER JOIN [tblLedger] ON [tblLedger].[LedgerID]=[tblAccounts].[DrLID] " & _
            "WHERE [tblAccounts].[DrLID] IN (" & CashBank & ") AND (" & Condition & ") " & _
            "GROUP BY [tblLedger].[LedgerName] ORDER BY [tblLedger].[LedgerName]", False, New SqlParameter("@FromDate", FromDate), New SqlParameter("@ToDate", ToDate))
    End Function

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            Dim SFD As New SaveFileDialog
            SFD.Filter = "Excel files (*.XLS)|*.xls"
            SFD.FileName = "Excel"
            If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Exports the grid as it currently stands, so the report must be shown first.
                grd.ExportToExcel(SFD.FileName, False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmAccountsDisplay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F5 rebuilds the report for the dates currently chosen.
        If e.KeyCode = Keys.F5 Then ShowReport()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmAccountsDisplay_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub
End Class
