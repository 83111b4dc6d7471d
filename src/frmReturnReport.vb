Imports System.Data.SqlClient

''' <summary>
''' Sales and purchase returns (the stock journal vouchers of the SalesReturn and PurchaseReturn
''' families) by bill and by item, shown through frmReports.
''' </summary>
Public Class frmReturnReport
    ''' <summary>
    ''' Opens a frmReports window with the returns between the two dates, either voucher by voucher
    ''' or summed per item, depending on the node chosen in trvMain. Nothing runs unless the
    ''' ReturnReport permission check passes.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If CheckPermission("ReturnReport", 0, True) = False Then Exit Sub
        Dim FromDate As Date = dtpFrom.Value.Date
        ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
        Dim ToDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
        Dim Params As New List(Of SqlParameter)
        Params.Add(New SqlParameter("@FromDate", FromDate))
        Params.Add(New SqlParameter("@ToDate", ToDate))
        ' When "<ALL>" is chosen, every voucher type of the two return families is taken. Choosing
        ' a single type replaces this filter with an exact VchType match, which is passed as a
        ' parameter rather than written into the SQL.
        Dim sVchType As String = " AND ([tblStockJournal].[ParentVoucher]='SalesReturn' OR [tblStockJournal].[ParentVoucher]='PurchaseReturn')"
        If cboVchType.Text <> "<ALL>" Then
            sVchType = " AND [tblStockJournal].[VchType]=@VchType"
            Params.Add(New SqlParameter("@VchType", cboVchType.Text))
        End If
        ' The report heading is built from the combo text and the date pickers' displayed text, so
        ' it shows dates in the pickers' own format.
        Dim sTitle As String = "[" & cboVchType.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
        Dim sQuery As String
        Dim frm As New frmReports
        Try
            ' The Load handler selects the first node, so SelectedNode is set when Show is first
            ' pressed. A node name other than the two cases below opens no report.
            Select Case trvMain.SelectedNode.Name
                Case "BillWise"
                    ' Returns one row per uncancelled voucher, using the totals stored on the
                    ' journal itself. BETWEEN includes both ends, so vouchers on the last day up
                    ' to 23:59:59 are counted.
                    sQuery = "SELECT [VchID],[VchType],[VchDate] AS [Date],[VchNo],[ParentVoucher] AS [Return],[Party],[QtyIN] AS [Qty In],[QtyOut] AS [Qty Out],[GrossAmt] AS [Gross Amount],[Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[BillAmt] AS [Bill Amount]" & _
                             " FROM [tblStockJournal] WHERE [Cancelled]='False' AND [VchDate] BETWEEN @FromDate AND @ToDate" & sVchType & " ORDER BY [VchDate],[VchID]"
                    frm.grd.Column(1).Visible = False
                    frm.SetWindow("Return", cboVchType.Text)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.LoadWindow(sQuery, "Return Report - Bill Wise " & sTitle, "6", "", "", Params.ToArray)
                    frm.grd.Column(2).Visible = False
                Case "ItemWise"
                    ' Sums the detail lines of uncancelled vouchers per item and per return
                    ' family. An item returned on both the sales and the purchase side therefore
                    ' shows as two rows. The date and type filters are the same as in the
                    ' bill-wise query.
                    sQuery = "SELECT [tblStockJournalDetails].[ItemCode] AS [Item Code],[tblStockJournalDetails].[ItemName] AS [Item Name],[tblStockJournal].[ParentVoucher] AS [Return],SUM([tblStockJournalDetails].[QtyIN]) AS [Qty In],SUM([tblStockJournalDetails].[QtyOut]) AS [Qty Out],SUM([tblStockJournalDetails].[TaxAmt]) AS [Tax Amount],SUM([tblStockJournalDetails].[NetAmt]) AS [Net Amount]" & _
                             " FROM [tblStockJournal],[tblStockJournalDetails] WHERE [tblStockJournal].[VchID]=[tblStockJournalDetails].[VchID] AND [tblStockJournal].[Cancelled]='False' AND [tblStockJournal].[VchDate] BETWEEN @FromDate AND @ToDate" & sVchType & _
                             " GROUP BY [tblStockJournalDetails].[ItemCode],[tblStockJournalDetails].[ItemName],[tblStockJournal].[ParentVoucher] ORDER BY [tblStockJournalDetails].[ItemCode],[tblStockJournalDetails].[ItemName]"
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.LoadWindow(sQuery, "Return Report - Item Wise " & sTitle, "1,2,3", "", "", Params.ToArray)
            End Select
        Catch ex As Exception
            ' A failing query or window call ends here as a message, and no report is loaded.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmReturnReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Lists only the active voucher types of the two return families, in their VchOrder.
            FillItemData(cboVchType, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='SalesReturn' OR [ParentVoucher]='PurchaseReturn') ORDER BY [VchOrder]", False)
            ' "<ALL>" is put ahead of those types and selected, and it is the exact text
            ' btnShow_Click tests for.
            cboVchType.Items.Insert(0, "<ALL>")
            cboVchType.SelectedIndex = 0
            ' MinDate and MaxDate first: a Value outside them throws.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = LoginDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
            ' Selecting the first node here gives btnShow_Click a SelectedNode to read.
            trvMain.SelectedNode = trvMain.Nodes(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmReturnReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F5 follows the same path as the Show button, including the permission check.
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub frmReturnReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the form centred on frmMain's size, shifted by fixed offsets, whenever it is
        ' resized.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
