Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Trial Balance, Day Book, Profit &amp; Loss Account and Balance Sheet from the tblAccounts rows
''' that every voucher posts. A row belongs to its DrLID ledger: AmountD debits it, AmountC
''' credits it. The trial balance, profit and loss and balance sheet run from the beginning of the
''' company's year to the As On date; the day book lists the rows of the chosen days. The nature
''' of a ledger's account group sends it to profit and loss (Income, Expenses) or to the balance
''' sheet (everything else), and the net profit closes both.
''' </summary>
Public Class frmFinanceReport
    Dim obj As New clsdbConnect("")
    Dim Report As String

    Public Sub LoadWindow(ByVal _Report As String)
        Report = _Report
        If Report = "TrialBalance" Then Me.Text = "Trial Balance"
        If Report = "Daybook" Then Me.Text = "Day Book"
        If Report = "ProfitLoss" Then Me.Text = "Profit & Loss Account"
        If Report = "BalanceSheet" Then Me.Text = "Balance Sheet"
    End Sub

    Private Sub frmFinanceReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpFrom.Value = LoginDate
        dtpTo.Value = LoginDate
        If Report <> "Daybook" Then
            lblFrom.Visible = False
            dtpFrom.Visible = False
            lblTo.Text = "As On :"
            lblTo.Left = lblFrom.Left
            dtpTo.Left = dtpFrom.Left
            btnShow.Left = dtpTo.Right + 10
        End If
        ShowReport()
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ShowReport()
    End Sub

    Sub ShowReport()
        Try
            ' The To day is taken whole: rows before the start of the next day.
            Dim ToDate As Date = dtpTo.Value.Date.AddDays(1)
            If Report = "Daybook" Then
                DayBook(dtpFrom.Value.Date, ToDate)
            ElseIf Report = "TrialBalance" Then
                TrialBalance(ToDate)
            Else
                Statement(ToDate)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>Each ledger's balance (debits less credits) up to ToDate, with its group and nature.</summary>
    Function Balances(ByVal ToDate As Date) As DataTable
        Return obj.GetDataTable("SELECT [tblAccounts].[DrLID] AS [LedgerID],[tblLedger].[LedgerName],[tblAccountGroup].[AccountGroup],[tblAccountGroup].[Nature]," & _
            "SUM(ISNULL([tblAccounts].[AmountD],0))-SUM(ISNULL([tblAccounts].[AmountC],0)) AS [Balance] " & _
            "FROM [tblAccounts] LEFT JOIN [tblLedger] ON [tblLedger].[LedgerID]=[tblAccounts].[DrLID] LEFT JOIN [tblAccountGroup] ON [tblAccountGroup].[AccountGroupID]=[tblLedger].[AccountGroupID] " & _
            "WHERE [tblAccounts].[TrDate]<@ToDate " & _
            "GROUP BY [tblAccounts].[DrLID],[tblLedger].[LedgerName],[tblAccountGroup].[AccountGroup],[tblAccountGroup].[Nature] " & _
            "ORDER BY [tblAccountGroup].[AccountGroup],[tblLedger].[LedgerName]", False, New SqlParameter("@ToDate", ToDate))
    End Function

    ''' <summary>Clears grd to a header row with these captions in columns 1, 2, ... (frmAccountsDisplay uses it too).</summary>
    Friend Shared Sub SetColumns(ByVal grd As FlexCell.Grid, ByVal ParamArray Captions() As String)
        grd.Rows = 1
        grd.Cols = Captions.Length + 1
        For i As Integer = 0 To Captions.Length - 1
            grd.Cell(0, i + 1).Text = Captions(i)
            grd.Column(i + 1).Locked = True
            grd.Column(i + 1).Visible = True
            grd.Column(i + 1).Alignment = FlexCell.AlignmentEnum.General
        Next
    End Sub

    Sub TrialBalance(ByVal ToDate As Date)
        SetColumns(grd, "LedgerID", "Account Group", "Ledger", "Debit", "Credit")
        grd.Column(1).Visible = False
        grd.Column(2).Width = 200
        grd.Column(3).Width = 250
        grd.Column(4).Width = 130
        grd.Column(5).Width = 130
        grd.Column(4).Alignment = FlexCell.AlignmentEnum.RightCenter
        grd.Column(5).Alignment = FlexCell.AlignmentEnum.RightCenter
        Dim TotDr As Double = 0
        Dim TotCr As Double = 0
        For Each row As DataRow In Balances(ToDate).Rows
            Dim Bal As Double = Math.Round(Val(row("Balance").ToString), 2)
            If Bal = 0 Then Continue For
            grd.Rows = grd.Rows + 1
            Dim r As Integer = grd.Rows - 1
            grd.Cell(r, 1).Text = row("LedgerID").ToString
            grd.Cell(r, 2).Text = row("AccountGroup").ToString
            grd.Cell(r, 3).Text = row("LedgerName").ToString
            If Bal > 0 Then
                grd.Cell(r, 4).Text = Bal.ToString(FixCFormat)
                TotDr = TotDr + Bal
            Else
                grd.Cell(r, 5).Text = (-Bal).ToString(FixCFormat)
                TotCr = TotCr - Bal
            End If
        Next
        grd.Rows = grd.Rows + 1
        lblDebit.Text = TotDr.ToString(FixCFormat)
        lblCredit.Text = TotCr.ToString(FixCFormat)
    End Sub

    Sub DayBook(ByVal FromDate As Date, ByVal ToDate As Date)
        SetColumns(grd, "Date", "Voucher", "No", "Ledger", "Particulars", "Debit", "Credit")
        grd.Column(1).Width = 80
        grd.Column(2).Width = 100
        grd.Column(3).Width = 50
        grd.Column(4).Width = 160
        grd.Column(5).Width = 160
        grd.Column(6).Width = 90
        grd.Column(7).Width = 90
        grd.Column(6).Alignment = FlexCell.AlignmentEnum.RightCenter
        grd.Column(7).Alignment = FlexCell.AlignmentEnum.RightCenter
        Dim dt As DataTable = obj.GetDataTable("SELECT [tblAccounts].[TrDate],[tblAccounts].[TrType],[tblAccounts].[VchNo],[L].[LedgerName],[C].[LedgerName] AS [Particulars],[tblAccounts].[AmountD],[tblAccounts].[AmountC] " & _
            "FROM [tblAccounts] LEFT JOIN [tblLedger] AS [L] ON [L].[LedgerID]=[tblAccounts].[DrLID] LEFT JOIN [tblLedger] AS [C] ON [C].[LedgerID]=[tblAccounts].[CrLID] " & _
            "WHERE [tblAccounts].[TrDate]>=@FromDate AND [tblAccounts].[TrDate]<@ToDate AND [tblAccounts].[TrType]<>'OpeningBalance' " & _
            "ORDER BY [tblAccounts].[TrDate],[tblAccounts].[AccountID]", False, New SqlParameter("@FromDate", FromDate), New SqlParameter("@ToDate", ToDate))
        Dim TotDr As Double = 0
        Dim TotCr As Double = 0
        grd.Rows = dt.Rows.Count + 2
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim row As DataRow = dt.Rows(i)
            grd.Cell(i + 1, 1).Text = CDate(row("TrDate")).ToString("dd-MM-yyyy")
            grd.Cell(i + 1, 2).Text = row("TrType").ToString
            grd.Cell(i + 1, 3).Text = row("VchNo").ToString
            grd.Cell(i + 1, 4).Text = row("LedgerName").ToString
            grd.Cell(i + 1, 5).Text = row("Particulars").ToString
            If Val(row("AmountD").ToString) <> 0 Then grd.Cell(i + 1, 6).Text = Val(row("AmountD").ToString).ToString(FixCFormat)
            If Val(row("AmountC").ToString) <> 0 Then grd.Cell(i + 1, 7).Text = Val(row("AmountC").ToString).ToString(FixCFormat)
            TotDr = TotDr + Val(row("AmountD").ToString)
            TotCr = TotCr + Val(row("AmountC").ToString)
        Next
        lblDebit.Text = TotDr.ToString(FixCFormat)
        lblCredit.Text = TotCr.ToString(FixCFormat)
    End Sub

    ''' <summary>
    ''' Profit and loss: expenses (debit balances) on the left, income (credit balances) on the
    ''' right. Balance sheet: liabilities (credit balances) on the left, assets (debit balances)
    ''' on the right. The net profit goes on the left of both, a net loss on the right, so the two
    ''' sides total the same.
    ''' </summary>
    Sub Statement(ByVal ToDate As Date)
        Dim LeftSide As New List(Of KeyValuePair(Of String, Double))
        Dim RightSide As New List(Of KeyValuePair(Of String, Double))
        Dim Profit As Double = 0
        For Each row As DataRow In Balances(ToDate).Rows
            Dim Bal As Double = Math.Round(Val(row("Balance").ToString), 2)
            Dim PL As Boolean = (row("Nature").ToString = "Income" Or row("Nature").ToString = "Expenses")
            If PL Then Profit = Profit - Bal
            If Bal = 0 Or PL <> (Report = "ProfitLoss") Then Continue For
            If Bal > 0 Then
                RightSide.Add(New KeyValuePair(Of String, Double)(row("LedgerName").ToString, Bal))
            Else
                LeftSide.Add(New KeyValuePair(Of String, Double)(row("LedgerName").ToString, -Bal))
            End If
        Next
        If Report = "ProfitLoss" Then
            ' Here the debit balances are the expenses, so the sides swap.
            Dim Swap As List(Of KeyValuePair(Of String, Double)) = LeftSide
            LeftSide = RightSide
            RightSide = Swap
        End If
        Profit = Math.Round(Profit, 2)
        If Profit >= 0 Then
            LeftSide.Add(New KeyValuePair(Of String, Double)("Net Profit", Profit))
        Else
            RightSide.Add(New KeyValuePair(Of String, Double)("Net Loss", -Profit))
        End If
        If Report = "ProfitLoss" Then
            SetColumns(grd, "Expenses", "Amount", "Income", "Amount")
        Else
            SetColumns(grd, "Liabilities", "Amount", "Assets", "Amount")
        End If
        ' For the two-sided statements the totals show the left and the right side.
        FillSides(grd, lblDebit, lblCredit, LeftSide, RightSide)
    End Sub

    ''' <summary>
    ''' Writes a two-sided statement into grd (names and amounts of the left side in columns 1-2,
    ''' of the right side in 3-4) and the two sides' totals into lblLeft and lblRight
    ''' (frmAccountsDisplay uses it too).
    ''' </summary>
    Friend Shared Sub FillSides(ByVal grd As FlexCell.Grid, ByVal lblLeft As Label, ByVal lblRight As Label, ByVal LeftSide As List(Of KeyValuePair(Of String, Double)), ByVal RightSide As List(Of KeyValuePair(Of String, Double)))
        grd.Column(1).Width = 230
        grd.Column(2).Width = 120
        grd.Column(3).Width = 230
        grd.Column(4).Width = 120
        grd.Column(2).Alignment = FlexCell.AlignmentEnum.RightCenter
        grd.Column(4).Alignment = FlexCell.AlignmentEnum.RightCenter
        grd.Rows = Math.Max(LeftSide.Count, RightSide.Count) + 2
        Dim TotLeft As Double = 0
        Dim TotRight As Double = 0
        For i As Integer = 0 To LeftSide.Count - 1
            grd.Cell(i + 1, 1).Text = LeftSide(i).Key
            grd.Cell(i + 1, 2).Text = LeftSide(i).Value.ToString(FixCFormat)
            TotLeft = TotLeft + LeftSide(i).Value
        Next
        For i As Integer = 0 To RightSide.Count - 1
            grd.Cell(i + 1, 3).Text = RightSide(i).Key
            grd.Cell(i + 1, 4).Text = RightSide(i).Value.ToString(FixCFormat)
            TotRight = TotRight + RightSide(i).Value
        Next
        lblLeft.Text = TotLeft.ToString(FixCFormat)
        lblRight.Text = TotRight.ToString(FixCFormat)
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            Dim SFD As New SaveFileDialog
            SFD.Filter = "Excel files (*.XLS)|*.xls"
            SFD.FileName = "Excel"
            If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                grd.ExportToExcel(SFD.FileName, False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmFinanceReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then ShowReport()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmFinanceReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub
End Class
