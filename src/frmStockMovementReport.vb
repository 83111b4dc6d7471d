Imports System.Data.SqlClient

''' <summary>
''' Per item that moved in the period: the stock before it, what came in and went out in it (free
''' quantities included) and the stock at its end, shown through frmReports.
''' </summary>
Public Class frmStockMovementReport
    ''' <summary>
    ''' Nothing runs unless CheckPermission returns True. The query covers every history row up to
    ''' the To date, and the two dates travel as SqlParameters with it to a new frmReports child of
    ''' frmMain. The title uses the pickers' displayed text.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If CheckPermission("StockReport", 0, True) = False Then Exit Sub
        Dim FromDate As Date = dtpFrom.Value.Date
        ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
        Dim ToDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
        ' This period test is spliced into the In, Out and HAVING parts, so all three use the same
        ' bounds.
        Dim sPeriod As String = "[tblStockHistory].[VchDate] BETWEEN @FromDate AND @ToDate"
        ' Opening sums net quantity before FromDate, In and Out sum only rows inside the period,
        ' and Closing sums every row up to ToDate, so Closing = Opening + In − Out. Example: 10 in
        ' before the period, then 5 in and 3 out inside it, gives Opening 10, In 5, Out 3 and
        ' Closing 12. HAVING keeps only items with a row in the period, so stock that did not move
        ' is left out.
        Dim sQuery As String = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name]," & _
            "SUM(CASE WHEN [tblStockHistory].[VchDate]<@FromDate THEN [tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut] ELSE 0.0 END) AS [Opening]," & _
            "SUM(CASE WHEN " & sPeriod & " THEN [tblStockHistory].[QtyIN]+[tblStockHistory].[FreeQtyIN] ELSE 0.0 END) AS [In]," & _
            "SUM(CASE WHEN " & sPeriod & " THEN [tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyOut] ELSE 0.0 END) AS [Out]," & _
            "SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS [Closing]" & _
            " FROM [tblStockHistory],[tblItemMaster] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblStockHistory].[VchDate]<=@ToDate" & _
            " GROUP BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]" & _
            " HAVING SUM(CASE WHEN " & sPeriod & " THEN 1 ELSE 0 END)>0 ORDER BY [tblItemMaster].[ItemCode]"
        Dim frm As New frmReports
        Try
            frm.MdiParent = frmMain
            frm.Show()
            frm.Activate()
            frm.LoadStock(sQuery, "Stock Movement From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", "1,2", "", "", New SqlParameter("@FromDate", FromDate), New SqlParameter("@ToDate", ToDate))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Both pickers are held to the financial year; From starts at its first day and To at the
    ''' login date.
    ''' </summary>
    Private Sub frmStockMovementReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' MinDate and MaxDate first: a Value outside them throws.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = FyStartDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmStockMovementReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F5 takes the same path as the Show button, permission check included.
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub frmStockMovementReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
