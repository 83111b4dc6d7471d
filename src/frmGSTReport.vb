Imports System.Data.SqlClient

''' <summary>
''' Both sides of GST in a period, by tax rate: the taxable value and tax of the sales invoices
''' (output) and of the purchase bills (input), and the tax left to pay, shown through frmReports.
''' </summary>
Public Class frmGSTReport
    ''' <summary>
    ''' Runs one query that sets sales and purchase detail lines side by side by tax rate, and opens
    ''' it in a new frmReports inside frmMain.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' Nothing runs when CheckPermission returns False.
        If CheckPermission("GSTReport", 0, True) = False Then Exit Sub
        ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
        Dim ToDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
        ' Each sales line becomes a row with its taxable value and tax in the sales columns and
        ' 0.0 in the purchase columns; each purchase line is the reverse. UNION ALL keeps
        ' identical lines apart, and the outer GROUP BY then adds both sides per rate. A rate
        ' found on one side only still gets a row, with zeros on the other side. Net Tax is output
        ' less input: at 18%, 900 output and 540 input give 360, and it turns negative when input
        ' is larger.
        Dim sQuery As String = "SELECT [GST(%)],SUM([Sales Taxable]) AS [Sales Taxable],SUM([Output Tax]) AS [Output Tax],SUM([Purchase Taxable]) AS [Purchase Taxable],SUM([Input Tax]) AS [Input Tax],SUM([Output Tax])-SUM([Input Tax]) AS [Net Tax] FROM (" & _
            "SELECT [tblSalesDetails].[TaxPer] AS [GST(%)],[tblSalesDetails].[Taxable] AS [Sales Taxable],[tblSalesDetails].[TaxAmt] AS [Output Tax],0.0 AS [Purchase Taxable],0.0 AS [Input Tax]" & _
            " FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvId]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' AND ([tblSales].[ParentVoucher]='Sales' OR [tblSales].[ParentVoucher]='POS' OR [tblSales].[ParentVoucher]='Service') AND [tblSales].[InvDate] BETWEEN @FromDate AND @ToDate" & _
            " UNION ALL SELECT [tblPurchaseDetails].[TaxPer],0.0,0.0,[tblPurchaseDetails].[Taxable],[tblPurchaseDetails].[TaxAmt]" & _
            " FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] AND [tblPurchase].[Cancelled]='False' AND [tblPurchase].[ParentVoucher]='Purchase' AND [tblPurchase].[VchDate] BETWEEN @FromDate AND @ToDate" & _
            ") AS [GST] GROUP BY [GST(%)] ORDER BY [GST(%)]"
        Dim frm As New frmReports
        Try
            ' This is set before Show so that the window opens inside frmMain.
            frm.MdiParent = frmMain
            frm.Show()
            frm.Activate()
            ' The rate is the only grouping column, hence "1". The To parameter is the end of its
            ' day.
            frm.LoadWindow(sQuery, "GST Report From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", "1", "", "", New SqlParameter("@FromDate", dtpFrom.Value.Date), New SqlParameter("@ToDate", ToDate))
        Catch ex As Exception
            ' An error from LoadWindow is shown after the report window has opened.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Limits both pickers to the financial year and starts them at LoginDate; this form has no
    ''' tree node to select.
    ''' </summary>
    Private Sub frmGSTReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' MinDate and MaxDate first: a Value outside them throws.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = LoginDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmGSTReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F5 repeats the Show button, permission check included.
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub frmGSTReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form on frmMain with the same 7 and 42 offsets as the other report forms.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
