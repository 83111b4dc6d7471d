Imports System.Data.SqlClient

''' <summary>
''' Purchase reports by bill, by supplier and by item, shown through frmReports as frmSalesReport
''' shows the sales reports. "&lt;ALL&gt;" in a combo means that filter is not applied.
''' </summary>
Public Class frmPurchaseReport
    ''' <summary>
    ''' Builds one parameterised query for the node selected in trvMain and hands it to a new
    ''' frmReports. Each filter adds its SQL fragment and its SqlParameter to Params together, so
    ''' every placeholder in the query has a value. If CheckPermission returns False, nothing else
    ''' runs.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If CheckPermission("PurchaseReport", 0, True) = False Then Exit Sub
        Dim FromDate As Date = dtpFrom.Value.Date
        ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
        Dim ToDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
        Dim Params As New List(Of SqlParameter)
        Params.Add(New SqlParameter("@FromDate", FromDate))
        Params.Add(New SqlParameter("@ToDate", ToDate))
        ' With "<ALL>" the bills are limited to those whose ParentVoucher is Purchase, which takes
        ' in every purchase type. Choosing one type replaces that with an exact VchType match.
        Dim sVchType As String = " AND [tblPurchase].[ParentVoucher]='Purchase'"
        If cboVchType.Text <> "<ALL>" Then
            sVchType = " AND [tblPurchase].[VchType]=@VchType"
            Params.Add(New SqlParameter("@VchType", cboVchType.Text))
        End If
        ' The title takes the pickers' display text, so it follows their format rather than the
        ' dates sent to the query.
        Dim sTitle As String = "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
        Dim sQuery As String
        Dim frm As New frmReports
        Try
            ' The report kind is the selected node's Name; a name other than the three below opens
            ' nothing.
            Select Case trvMain.SelectedNode.Name
                Case "BillWise", "SupplierWise"
                    Dim sSupplier As String = ""
                    If cboSupplier.Text <> "<ALL>" Then
                        ' When the supplier box holds text that is neither "<ALL>" nor a selected
                        ' list entry, the user is told. The report does not run without the
                        ' filter.
                        If cboSupplier.SelectedItem Is Nothing Then
                            MsgBox("Please Enter Supplier", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                        sSupplier = " AND [tblPurchase].[LedgerID]=@LedgerID"
                        ' The selected entry is cast to ValueDescriptionPair, and its Value is
                        ' converted with CInt for the LedgerID parameter.
                        Params.Add(New SqlParameter("@LedgerID", CInt(CType(cboSupplier.SelectedItem, ValueDescriptionPair).Value)))
                    End If
                    If trvMain.SelectedNode.Name = "BillWise" Then
                        sQuery = "SELECT [VchID],[VchType],[VchDate] AS [Date],[VchNo],[MOP],[Party] AS [Supplier],[Qty],[GrossAmt] AS [Gross Amount],[iDiscount] AS [Item Discount],[Taxable],[NonTaxable] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount]" & _
                                 " FROM [tblPurchase] WHERE [Cancelled]='False' AND [VchDate] BETWEEN @FromDate AND @ToDate" & sVchType & sSupplier & " ORDER BY [VchDate],[VchID]"
                        ' Column 1 (VchID) is hidden before LoadWindow, since frmReports keeps
                        ' columns already hidden when it sets Cols. The double-click still reads
                        ' it to open the voucher.
                        frm.grd.Column(1).Visible = False
                        ' SetWindow is what lets a double-click on a row open its voucher. With
                        ' "<ALL>", frmReports takes the type from the row's column 2.
                        frm.SetWindow("Purchase", cboVchType.Text)
                        frm.MdiParent = frmMain
                        frm.Show()
                        frm.Activate()
                        ' "6" makes column 6, Supplier, the name column with the "Total" caption.
                        ' With SumCols and NoSumCols empty, frmReports totals every decimal
                        ' column.
                        frm.LoadWindow(sQuery, "Purchase Report - Bill Wise [" & cboSupplier.Text & "] " & sTitle, "6", "", "", Params.ToArray)
                        ' VchType (column 2) is hidden only after loading. Its cell text stays
                        ' readable for the double-click.
                        frm.grd.Column(2).Visible = False
                    Else
                        ' One row per supplier name: COUNT(*) gives its bills in the period,
                        ' beside the summed quantity and amounts.
                        sQuery = "SELECT [Party] AS [Supplier],COUNT(*) AS [Bills],SUM([Qty]) AS [Qty],SUM([Taxable]) AS [Taxable],SUM([TaxAmt]) AS [Tax Amount],SUM([BillAmt]) AS [Bill Amount]" & _
                                 " FROM [tblPurchase] WHERE [Cancelled]='False' AND [VchDate] BETWEEN @FromDate AND @ToDate" & sVchType & sSupplier & " GROUP BY [Party] ORDER BY [Party]"
                        frm.MdiParent = frmMain
                        frm.Show()
                        frm.Activate()
                        ' Supplier is the name column. Bills is an integer column not named in
                        ' SumCols, so it gets no total, while the decimal sums do. Without
                        ' SetWindow, a double-click here opens nothing.
                        frm.LoadWindow(sQuery, "Purchase Report - Supplier Wise [" & cboSupplier.Text & "] " & sTitle, "1", "", "", Params.ToArray)
                    End If
                Case "ItemWise"
                    Dim sItem As String = ""
                    If cboItem.Text <> "<ALL>" Then
                        If cboItem.SelectedItem Is Nothing Then
                            MsgBox("Please Enter Item", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                        ' The item filter is on the detail lines, so only that item's lines are
                        ' summed, while sVchType still filters on the bill header.
                        sItem = " AND [tblPurchaseDetails].[ItemID]=@ItemID"
                        Params.Add(New SqlParameter("@ItemID", CInt(CType(cboItem.SelectedItem, ValueDescriptionPair).Value)))
                    End If
                    ' Rate is the plain average of the line rates, as in the sales item report.
                    sQuery = "SELECT [tblPurchaseDetails].[ItemCode] AS [Item Code],[tblPurchaseDetails].[ItemName] AS [Item Name],SUM([tblPurchaseDetails].[Qty]) AS [Qty],SUM([tblPurchaseDetails].[Free]) AS [Free],AVG([tblPurchaseDetails].[PRate]) AS [Rate],SUM([tblPurchaseDetails].[GrossAmt]) AS [Gross Amount],SUM([tblPurchaseDetails].[TaxAmt]) AS [Tax Amount],SUM([tblPurchaseDetails].[NetAmt]) AS [Net Amount]" & _
                             " FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] AND [tblPurchase].[Cancelled]='False' AND [tblPurchase].[VchDate] BETWEEN @FromDate AND @ToDate" & sVchType & sItem & _
                             " GROUP BY [tblPurchaseDetails].[ItemCode],[tblPurchaseDetails].[ItemName] ORDER BY [tblPurchaseDetails].[ItemCode],[tblPurchaseDetails].[ItemName]"
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    ' "1,2" marks Item Code and Item Name as name columns, with the caption in
                    ' column 1. "5" keeps the averaged Rate out of the total row.
                    frm.LoadWindow(sQuery, "Purchase Report - Item [" & cboItem.Text & "] " & sTitle, "1,2", "", "5", Params.ToArray)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmPurchaseReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillItemData(cboVchType, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND [ParentVoucher]='Purchase' ORDER BY [VchOrder]", True)
            ' "<ALL>" is appended after the voucher types, so it is the last entry.
            cboVchType.Items.Add("<ALL>")
            FillItemData(cboSupplier, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='SUPPLIER' ORDER BY [LedgerName]", False)
            ' "<ALL>" is a plain string at index 0, not a ValueDescriptionPair. For that reason
            ' btnShow_Click tests Text before it casts SelectedItem.
            cboSupplier.Items.Insert(0, "<ALL>")
            cboSupplier.SelectedIndex = 0
            FillItemData(cboItem, "SELECT [ItemID],[ItemName] FROM [tblItemMaster] WHERE [Active]='True' ORDER BY [ItemName]", False)
            cboItem.Items.Insert(0, "<ALL>")
            cboItem.SelectedIndex = 0
            ' MinDate and MaxDate first: a Value outside them throws.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = LoginDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
            ' Selecting the first node raises AfterSelect, which shows the combo and caption for
            ' that report.
            trvMain.SelectedNode = trvMain.Nodes(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The supplier box serves the bill and supplier reports, the item box the item report; both
    ''' sit at the same place.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        ' Every node other than ItemWise shows the supplier box.
        Dim ItemWise As Boolean = trvMain.SelectedNode.Name = "ItemWise"
        cboItem.Visible = ItemWise
        cboSupplier.Visible = Not ItemWise
        If ItemWise Then lblWise.Text = "Item :" Else lblWise.Text = "Supplier :"
    End Sub

    Private Sub frmPurchaseReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F5 runs the report as the Show button does; btnShow_Click does not read the event
        ' arguments passed on.
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub frmPurchaseReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Same centring on frmMain as the other windows: half of frmMain's size less half of this
        ' form's, less the fixed offsets.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
