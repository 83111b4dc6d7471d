''' <summary>
''' Builds stock reports from a tree of report types and opens each one in a new frmReports window.
''' The selected tree node decides which filter combo is visible. The Show button, or F5, combines
''' that node with the filter, the checked cost centers and the date range into SQL text or plain
''' parameters for frmReports. On load, a BackgroundWorker starts AccessControl, which switches back
''' to the UI thread to fill the cost-center list and the category, manufacturer, item and supplier
''' combos; F6 repeats that fill after frmMain.LoadItem. Each combo starts with an "&lt;ALL&gt;"
''' entry that btnShow_Click detects by its text before casting the selected item.
''' </summary>
Public Class frmStockReports
    ''' <summary>
    ''' Connection helper used by this form only for the child-category lookup in the category-wise
    ''' stock value report. AccessControl creates its own separate instance instead of reusing this
    ''' one.
    ''' </summary>
    Private obj As New clsdbConnect("")
    Private ds As DataSet
    Private dtItem As DataTable
    Private itemLoad As Boolean
#Region "Form Events"

    ''' <summary>
    ''' Form-level shortcuts. Escape closes the form. F5 runs the selected report exactly as the
    ''' Show button does, passing the key event args as its EventArgs. F6 reloads item data in
    ''' frmMain and then refills every list on this form.
    ''' </summary>
    Private Sub frmStockReports_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
        ' In a single-line If, every statement joined by a colon belongs to the Then part. So
        ' AccessControl runs only when F6 is pressed, and only after frmMain.LoadItem has
        ' returned.
        If e.KeyCode = Keys.F6 Then frmMain.LoadItem() : AccessControl()
    End Sub

    ''' <summary>
    ''' Starts the background fill first and then sets the defaults. AccessControl reaches the UI
    ''' thread through Invoke, so it runs once the UI thread is free to process messages, normally
    ''' after this handler finishes. It does not touch the cboStockValue and cboUnit selections made
    ''' here.
    ''' </summary>
    Private Sub frmStockReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            bw.RunWorkerAsync()
            ' Index 0 gives both combos their first entry. In btnShow_Click, cboStockValue falls
            ' back to purchase rate and cboUnit to plain quantities for any text other than the
            ' ones it checks.
            cboStockValue.SelectedIndex = 0 : cboUnit.SelectedIndex = 0
            ' Batch-level reports exist only when BarCode is on. The expiry node is added inside
            ' the same block and also needs GExpiry, so with BarCode off neither node appears,
            ' whatever GExpiry holds.
            If BarCode Then
                ' The node key "StockValueBatchCode" is the name that AfterSelect and
                ' btnShow_Click switch on. The display text can change freely, but the key must
                ' stay in step with those Select Case labels.
                trvMain.Nodes("StockValue").Nodes.Add("StockValueBatchCode", "Batch Code")
                If GExpiry Then trvMain.Nodes("StockValue").Nodes.Add("StockValueExpiry", "Batch Expiry")
            End If

            ' ExpandAll makes every report visible. Assigning SelectedNode raises AfterSelect,
            ' which sets up the filter controls for the first report under the first root before
            ' the user clicks anything.
            trvMain.ExpandAll() : trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)
            ' From defaults to the financial-year start and To to the login date. The values are
            ' assigned before MinDate and MaxDate narrow both pickers to the financial year, and
            ' any exception in this setup ends in the Catch below.
            dtpFrom.Value = FyStartDate : dtpTo.Value = LoginDate
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate
        Catch ex As Exception
            ' Setup failures are only shown as an information message. Whatever was set before the
            ' failure stays in place and the form remains open.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the form centred on frmMain whenever it is resized, shifted by fixed pixel amounts.
    ''' The divisions give Doubles that are converted to Integer for Left and Top. For example,
    ''' frmMain 1000 wide and this form 600 wide give 500 - 300 - 7 = 193.
    ''' </summary>
    Private Sub frmStockReports_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' One handler covers the key presses of the filter combos and both date pickers and hands the
    ''' key event to the shared SetFocus routine. The tree view gets the same treatment in its own
    ''' handler below.
    ''' </summary>
    Private Sub Focus1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMnf.KeyDown, cboCategory.KeyDown, cboItem.KeyDown, cboStockValue.KeyDown, dtpFrom.KeyDown, dtpTo.KeyDown
        SetFocus(e)
    End Sub

    Private Sub trvMain_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        SetFocus(e)
    End Sub
#End Region

#Region "Treeview Events"
    ''' <summary>
    ''' Shows the filter control for the chosen report and sets lblWise to name it. Before the
    ''' Select, the From date is disabled and reset to FyStartDate, and the supplier combo is
    ''' hidden. So only StockCategory, StockItem and StockMnf let the user move the start date;
    ''' every other report runs from the financial-year start. A node whose name matches no case,
    ''' such as the "StockValue" parent added to in Load, keeps the previous visibility of the
    ''' category, item and manufacturer combos.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        Dim sNodeName As String = trvMain.SelectedNode.Name
        ' Resetting the From value here means a date picked for a consolidated report is dropped
        ' as soon as another report is selected.
        dtpFrom.Enabled = False : dtpFrom.Value = FyStartDate
        cboSupplier.Visible = False
        Select Case sNodeName
            ' Consolidated reports show quantities only, so the rate combo and its label are
            ' hidden.
            Case "StockCategory"
                dtpFrom.Enabled = True
                cboCategory.Visible = True : cboItem.Visible = False : cboMnf.Visible = False
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Category :"
            Case "StockItem"
                dtpFrom.Enabled = True
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Item :"
            Case "StockMnf"
                dtpFrom.Enabled = True
                cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = True
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Manufacturer :"
            ' Value reports show cboStockValue and its label. In btnShow_Click its text ("C.Rate",
            ' "S.Rate", "MRP", or anything else meaning purchase rate) picks the rate column used
            ' to price the stock.
            Case "StockValueCategory"
                cboCategory.Visible = True : cboItem.Visible = False : cboMnf.Visible = False
                cboStockValue.Visible = True : lblStockValue.Visible = True : lblWise.Text = "Category :"
            Case "StockValueItem"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = True : lblStockValue.Visible = True : lblWise.Text = "Item :"
            Case "StockValueMnf"
                cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = True
                cboStockValue.Visible = True : lblStockValue.Visible = True : lblWise.Text = "Manufacturer :"
            ' Batch and expiry nodes exist only when Load added them. Both filter by item.
            Case "StockValueBatchCode"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = True : lblStockValue.Visible = True : lblWise.Text = "Item :"
            Case "StockValueExpiry"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = True : lblStockValue.Visible = True : lblWise.Text = "Item :"
            Case "StockValueSize"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = True : lblStockValue.Visible = True : lblWise.Text = "Item :"
            Case "StockValueSerialNo"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = True : lblStockValue.Visible = True : lblWise.Text = "Item :"
            ' The comparison reports print all four rates side by side, so no single rate is
            ' chosen and the rate combo stays hidden.
            Case "StockCostComparison"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Item :"
            Case "StockCategoryCostComparison"
                cboCategory.Visible = True : cboItem.Visible = False : cboMnf.Visible = False
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Category :"
            ' This is the only case that shows cboSupplier, and the other three filter combos are
            ' hidden. Because cboSupplier is hidden again at the top of this handler, moving to
            ' any other node removes it.
            Case "StockValueSupplier"
                cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = False
                cboSupplier.Visible = True : cboStockValue.Visible = True : lblStockValue.Visible = True : lblWise.Text = "Supplier :"
            ' The movement and negative-stock reports filter by item and hide the rate combo. Even
            ' so, the negative-stock query in btnShow_Click still reads cboStockValue's last
            ' selection.
            Case "NegativeStockItems"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Item :"
            Case "FastMovingItems"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Item :"
            Case "SlowMovingItems"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Item :"
            Case "NonMovingItems"
                cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Item :"
            ' The reorder report filters by manufacturer, which matches the MnfID filter built for
            ' it in btnShow_Click.
            Case "ReorderLevel"
                cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = True
                cboStockValue.Visible = False : lblStockValue.Visible = False : lblWise.Text = "Manufacturer :"
        End Select
    End Sub
#End Region
 
#Region "Button Events"
    ''' <summary>
    ''' Builds the report for the selected tree node and opens it in a new frmReports MDI child.
    ''' First come the permission check, the cost-center list from the checked list box, and the
    ''' date range widened to whole days. Then one Select case per node builds a filter (empty for
    ''' "&lt;ALL&gt;"), a title and usually a SQL string. These go to one of frmReports'
    ''' FillRowData, FillGroupData, LoadStock or FillExpData.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' Nothing else runs when CheckPermission returns False for the "StockReport" right.
        If Not CheckPermission("StockReport", Permission.All_Permission, True) Then Exit Sub
        Dim sTitle As String, dtpFromDate As Date, dtpToDate As Date
        ' bnUnitItem is set only by reports that hand the unit choice to frmReports as a flag. The
        ' value reports rewrite their SQL for the sales unit instead.
        Dim bnUnitItem As Boolean = False
        Dim strCostCenter As String = "", blnCostCenter As Boolean = False
        ' Collects the Value of every checked cost center into a comma list. The first id is
        ' written without a comma and each later one with a leading comma, so checked ids 1 and 3
        ' give "1,3".
        For i As Integer = 0 To clbCostCenter.Items.Count - 1
            If clbCostCenter.GetItemChecked(i) Then
                If strCostCenter = "" Then
                    strCostCenter = DirectCast(clbCostCenter.Items(i), ValueDescriptionPair).Value
                Else
                    strCostCenter = strCostCenter & "," & DirectCast(clbCostCenter.Items(i), ValueDescriptionPair).Value
                End If
                ' Records that at least one box was checked, so the guard below does not have to
                ' test the string.
                blnCostCenter = True
            End If
        Next
        ' A report over no cost centers is refused. The message and the Exit Sub both belong to
        ' the single-line If.
        If Not blnCostCenter Then MsgBox("Please choose atleast one CostCenter") : Exit Sub
        ' The leading and trailing spaces let this clause sit after any other condition. With
        ' "1,3" it becomes " AND [tblStockHistory].[CostCenterId] IN (1,3) ", and most queries
        ' append it right next to the item filter.
        Dim strFilterCostCenter As String = " AND [tblStockHistory].[CostCenterId] IN (" & strCostCenter & ") "
        ' .Date strips the time of day from both picker values. These Date values later become SQL
        ' text through string concatenation, which formats them with the current culture.
        dtpFromDate = dtpFrom.Value.Date : dtpToDate = dtpTo.Value.Date
        ' Moves the end to 23:59:59 of the chosen day so BETWEEN includes every voucher on the
        ' last day. For example, 31 March 00:00 becomes 31 March 23:59:59.
        dtpToDate = dtpToDate.AddHours(23) : dtpToDate = dtpToDate.AddMinutes(59) : dtpToDate = dtpToDate.AddSeconds(59)
        Dim strFilterItemID As String, strExec As String
        ' Each click creates a new report window. It is shown only inside a matched case, so a
        ' node name with no case here leaves it unshown.
        Dim frm As New frmReports
        ' Dispatch uses the node's Name key, not its display text. These labels must match the
        ' keys given to the tree, including the two nodes added in Load.
        Select Case trvMain.SelectedNode.Name
            Case "StockCategory"
                ' "<ALL>" is a plain string inserted at index 0 by AccessControl. It is therefore
                ' detected by Text before any DirectCast to ValueDescriptionPair, which would fail
                ' on a string.
                If cboCategory.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Consolidated Report - Category Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    ' A category's Value is its CategoryID as loaded by FillItemData. It is
                    ' concatenated directly as a number into the filter.
                    strFilterItemID = "  AND [tblItemMaster].[CategoryID]=" & DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value : sTitle = "Stock Consolidated Report - Category Wise [" & Me.cboCategory.Text & "] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                ' Each column is an uncorrelated scalar subquery over the same join and filters,
                ' so every joined row carries identical totals and DISTINCT collapses them.
                ' Balance nets inward and outward quantity including free stock: QtyIN 10, QtyOut
                ' 4, FreeQtyIn 2 and FreeQtyOut 0 give 8. Opening sums QtyIN of opening vouchers
                ' or of any voucher dated before the start.
                strExec = "SELECT DISTINCT [tblItemMaster].[Category],(Select SUM((tblStockHistory.QtyIN - tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) FROM [tblStockHistory],[tblItemMaster] WHERE [tblStockHistory].ItemID=tblItemMaster.ItemID  AND tblStockHistory.VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS Balance," & _
                    "(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock'  OR [ParentVoucher]='Opening' OR  VchDate < '" & dtpFromDate & "')" & strFilterItemID & ") AS Opening," & _
                    "(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS Sales," & _
                    "(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='Purchase' AND  VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS Purchase," & _
                    "(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Sales Return]," & _
                    "(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='PurchaseReturn' AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Purch.Return]," & _
                    "(select SUM(tblStockHistory.FreeQtyIn) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Free In]," & _
                    "(select SUM(tblStockHistory.FreeQtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Free Out]," & _
                    "(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND  VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Other In]," & _
                    "(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Other Out]" & _
                    " FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter
                ' The "Sales Unit" choice is passed to frmReports as bnUnitItem; this SQL is not
                ' rewritten for it.
                If cboUnit.Text = "Sales Unit" Then bnUnitItem = True
                ' With "<ALL>", the report goes to FillRowData keyed "Category". A single category
                ' goes to FillGroupData with the category's Value. Both receive the raw
                ' cost-center list, the widened dates and the unit flag.
                If cboCategory.Text = "<ALL>" Then
                    ' MdiParent must be set before Show so the window opens inside frmMain rather
                    ' than as a top-level form.
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.FillRowData("Category", sTitle, strCostCenter, dtpFromDate, dtpToDate, bnUnitItem)
                Else
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.FillGroupData(DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value, "Category", sTitle, strCostCenter, dtpFromDate, dtpToDate, bnUnitItem)
                End If
            Case "StockItem"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Consolidated Report - Item Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    ' cboItem is bound to a Dictionary through a BindingSource, so its items are
                    ' KeyValuePair(Of String, String). The Key holds the ItemID and the Value the
                    ' item code shown in the combo, and the Key is what filters the query.
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Consolidated Report - Item Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                If cboUnit.Text = "Sales Unit" Then bnUnitItem = True
                Dim strItem As String = ""
                ' For the sales unit, "*[tblStockHistory].[Pack]" is appended inside every SUM, so
                ' each history row is scaled by its own Pack before adding. A row with net 8 and
                ' Pack 12 contributes 96.
                If bnUnitItem Then strItem = "*[tblStockHistory].[Pack]"
                ' Same column layout as the category query, labelled by item name. With one item
                ' chosen, the item filter makes every scalar total belong to that item, and this
                ' query then goes to LoadStock below.
                strExec = "SELECT DISTINCT tblItemMaster.ItemName AS [Item Name],(SELECT SUM(([tblStockHistory].QtyIN-tblStockHistory.QtyOut+tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)" & strItem & ") AS Balance From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "'" & strFilterItemID & strFilterCostCenter & ") AS Balance," & _
                    "(SELECT SUM([tblStockHistory].[QtyIN]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR VchDate < '" & dtpFromDate & "')" & strFilterItemID & strFilterCostCenter & ") AS Opening," & _
                    "(SELECT SUM([tblStockHistory].[QtyOut]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Sales]," & _
                    "(SELECT SUM([tblStockHistory].[QtyIN]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='Purchase' AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Purchase]," & _
                    "(SELECT SUM([tblStockHistory].[QtyIN]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Sales Return]," & _
                    "(SELECT SUM([tblStockHistory].[QtyOut]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='PurchaseReturn' AND  VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Purch.Return]," & _
                    "(SELECT SUM([tblStockHistory].[FreeQtyIn]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Free In]," & _
                    "(SELECT SUM([tblStockHistory].[FreeQtyOut]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Free Out]," & _
                    "(SELECT SUM([tblStockHistory].[QtyIN]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Other In]," & _
                    "(SELECT SUM([tblStockHistory].[QtyOut]" & strItem & ") FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Other Out]" & _
                    " FROM [tblStockHistory],[tblItemMaster] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter
                ' With "<ALL>", FillRowData keyed "Item" produces the per-item rows. A single item
                ' instead runs strExec through LoadStock, together with comma-separated
                ' column-number lists that LoadStock interprets.
                If cboItem.Text = "<ALL>" Then
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.FillRowData("Item", sTitle, strCostCenter, dtpFromDate, dtpToDate, bnUnitItem)
                Else
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.LoadStock(strExec, sTitle, "1", "2,3,4,5,6,7,8,9", "")
                End If
            Case "StockMnf"
                If cboMnf.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Consolidated Report - Manufacturer Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    ' The manufacturer filter uses the MnfID held as the ValueDescriptionPair's
                    ' Value, the same pattern as the category case.
                    strFilterItemID = " AND [tblItemMaster].[MnfID]= " & DirectCast(Me.cboMnf.SelectedItem, ValueDescriptionPair).Value : sTitle = "Stock Consolidated Report - Manufacturer Wise [" & Me.cboMnf.Text & "] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                ' Unlike the category and item queries, Balance here nets QtyIN and QtyOut only.
                ' Free quantities appear only in their own columns.
                strExec = "SELECT DISTINCT [tblItemMaster].[Mnf] AS Manufacturer," & _
                    "(select SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ")AS Balance," & _
                    "(select SUM(tblStockHistory.QtyIN)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR [VchDate] < '" & dtpFromDate & "') " & strFilterItemID & strFilterCostCenter & ") AS Opening," & _
                    "(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS Sales," & _
                    "(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='Purchase' AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ")AS Purchase," & _
                    "(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ")AS [Sales Return]," & _
                    "(select SUM(tblStockHistory.QtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  [ParentVoucher]='PurchaseReturn' AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ")AS [Purch.Return]," & _
                    "(select SUM(tblStockHistory.FreeQtyIn)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ")AS [Free In]," & _
                    "(select SUM(tblStockHistory.FreeQtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ")AS [Free Out]," & _
                    "(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ")AS [Other In]," & _
                    "(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter & ") AS [Other Out]" & _
                    " From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' " & strFilterItemID & strFilterCostCenter
                If cboUnit.Text = "Sales Unit" Then bnUnitItem = True
                ' With "<ALL>", the report goes to FillRowData keyed "Mnf". A single manufacturer
                ' goes to FillGroupData with its Value, plus the same cost centers, dates and unit
                ' flag.
                If cboMnf.Text = "<ALL>" Then
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.FillRowData("Mnf", sTitle, strCostCenter, dtpFromDate, dtpToDate, bnUnitItem)
                Else
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.FillGroupData(DirectCast(Me.cboMnf.SelectedItem, ValueDescriptionPair).Value, "Mnf", sTitle, strCostCenter, dtpFromDate, dtpToDate, bnUnitItem)
                End If
            Case "StockValueCategory"
                ' The rate column defaults to the purchase rate, and any cboStockValue text other
                ' than the three checked here keeps PRate. The Ifs test mutually exclusive texts,
                ' so at most one of them replaces it.
                Dim strRate As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then strRate = "tblStockHistory.[CRate]"
                If cboStockValue.Text = "S.Rate" Then strRate = "tblStockHistory.[SRate]"
                If cboStockValue.Text = "MRP" Then strRate = "tblStockHistory.[MRP]"
                ' "<ALL>" gives one row per category and item, ordered by category and then item
                ' name.
                If cboCategory.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Category Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                    ' Qty includes free quantity, but Value multiplies only the paid net (QtyIN -
                    ' QtyOut) by the average of the chosen rate over the grouped rows. For
                    ' example, in 10, out 4, free in 2 and an average rate of 5 give Qty 8 and
                    ' Value 30.
                    strExec = "SELECT DISTINCT [tblItemMaster].[Category],[tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut] + [tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS Qty,AVG(" & strRate & ") AS [Unit Cost],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG(" & strRate & ")) AS Value " & _
                        " FROM [tblItemMaster],[tblStockHistory],[tblCategories] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] And [tblItemMaster].[CategoryID]=[tblCategories].[CategoryID] " & strFilterItemID & strFilterCostCenter & " And VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[Category],[tblItemMaster].[ItemName],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[Category],[tblItemMaster].[ItemName]"
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    ' The first column list is "1,2" here but "1" for a single category, matching
                    ' the extra Category column this query returns.
                    frm.LoadStock(strExec, sTitle, "1,2", "2,4", "")
                Else
                    ' Starts as an equality filter on the chosen category. It is replaced below by
                    ' an IN list if the category has direct children.
                    strFilterItemID = " AND [tblCategories].[CategoryID] = " & DirectCast(Me.cboCategory.SelectedItem, ValueDescriptionPair).Value
                    Dim strCategory As String
                    ' Looks up categories whose ParentID is the chosen one. Only one level of
                    ' children is included; their own children are not.
                    strCategory = "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [ParentID]=" & DirectCast(Me.cboCategory.SelectedItem, ValueDescriptionPair).Value
                    Dim dtCategory As DataTable = obj.GetDataTable(strCategory, False)
                    Dim strCatFilter As String = "", blnCategoryFilter As Boolean = False
                    ' Each child id is appended with a leading comma so the list can follow the
                    ' parent id directly. Parent 5 with children 7 and 9 gives ",7,9" and then "IN
                    ' (5,7,9)"; with no children, the equality filter stays.
                    For Each dRow As DataRow In dtCategory.Rows
                        strCatFilter = strCatFilter & "," & dRow("CategoryID").ToString
                        blnCategoryFilter = True
                    Next
                    If blnCategoryFilter Then strFilterItemID = " AND [tblCategories].[CategoryID] IN (" & DirectCast(Me.cboCategory.SelectedItem, ValueDescriptionPair).Value & strCatFilter & ")"
                    sTitle = "Stock Value Report - Category Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                    ' Same pricing as the "<ALL>" query but without the Category column, giving
                    ' one row per item name and unit.
                    strExec = "SELECT DISTINCT [tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut] + [tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS [Qty],AVG(" & strRate & ") AS [Unit Cost],(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRate & ")) AS Value " & _
                        " FROM [tblItemMaster],[tblStockHistory],[tblCategories] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] And [tblItemMaster].[CategoryID]=[tblCategories].[CategoryID] " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemName]"
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.LoadStock(strExec, sTitle, "1", "2,4", "")
                End If
            Case "StockValueItem"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Item Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    ' Same KeyValuePair cast as in the item-wise consolidated report; the Key is
                    ' the ItemID.
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Value Report - Item Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                Dim strRate As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then strRate = "[tblStockHistory].[CRate]"
                If cboStockValue.Text = "S.Rate" Then strRate = "[tblStockHistory].[SRate]"
                If cboStockValue.Text = "MRP" Then strRate = "[tblStockHistory].[MRP]"
                ' One row per item code, name and unit, priced in the purchase unit. Qty includes
                ' free stock, while Value uses only the paid net.
                strExec = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut] + [tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS [Qty],[tblItemMaster].[Unit],AVG(" & strRate & ") AS Cost,(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG(" & strRate & ")) AS Value " & _
                        " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                ' Sales-unit variant: quantities are multiplied by each row's Pack, rates are
                ' divided by it, and the unit column shows SaleUnit. For example, one row with
                ' paid in 2, Pack 12 and rate 60 gives Qty 24, Cost 5 and Value 24 * 5 = 120.
                If cboUnit.Text = "Sales Unit" Then strExec = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut])*[tblStockHistory].[Pack]) AS [Qty],[tblItemMaster].[SaleUnit] AS [Unit],AVG(" & strRate & "/[tblStockHistory].[Pack]) AS Cost,(SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])*[tblStockHistory].[Pack])* AVG(" & strRate & "/[tblStockHistory].[Pack])) AS Value " & _
                                    " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblItemMaster].[SaleUnit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                frm.LoadStock(strExec, sTitle, "1,2", "3,5", "")
            Case "StockValueMnf"
                Dim strRate As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then strRate = "[tblStockHistory].[CRate]"
                If cboStockValue.Text = "S.Rate" Then strRate = "[tblStockHistory].[SRate]"
                If cboStockValue.Text = "MRP" Then strRate = "[tblStockHistory].[MRP]"
                ' "<ALL>" lists every manufacturer's items, joining tblMnf to get the manufacturer
                ' name and grouping by manufacturer, item and unit.
                If cboMnf.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Manufacturer Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                    strExec = "SELECT DISTINCT [tblMnf].[Mnf] AS [Manufacturer],[tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS [Qty],[tblItemMaster].[Unit],AVG(" & strRate & ") AS [Unit Cost],(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRate & ")) AS Value" & _
                              " FROM tblMnf,tblItemMaster,tblStockHistory  WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND tblItemMaster.MnfID=tblMnf.MnfID " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblMnf].[Mnf],[tblItemMaster].[ItemName],[tblItemMaster].[Unit] ORDER BY [tblMnf].[Mnf],[tblItemMaster].[ItemName]"
                    ' Same Pack scaling as the item-wise sales-unit query, with the rows grouped
                    ' by SaleUnit instead of Unit.
                    If cboUnit.Text = "Sales Unit" Then strExec = "SELECT DISTINCT [tblMnf].[Mnf] AS [Manufacturer],[tblItemMaster].[ItemName] AS [Item Name],SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut])*[tblStockHistory].[Pack]) AS [Qty],[tblItemMaster].[SaleUnit] AS [Unit],AVG(" & strRate & "/[tblStockHistory].[Pack]) AS [Unit Cost],(SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])*[tblStockHistory].[Pack])* AVG(" & strRate & "/[tblStockHistory].[Pack])) AS Value" & _
                                  " FROM [tblMnf],[tblItemMaster],[tblStockHistory]  WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[MnfID]=[tblMnf].[MnfID] " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblMnf].[Mnf],[tblItemMaster].[ItemName],[tblItemMaster].[SaleUnit] ORDER BY [tblMnf].[Mnf],[tblItemMaster].[ItemName]"
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    frm.LoadStock(strExec, sTitle, "1,2", "2,4", "")
                Else
                    ' A single manufacturer is matched on tblMnf.MnfID, which the join ties to the
                    ' item's MnfID.
                    strFilterItemID = " AND [tblMnf].[MnfID] = " & DirectCast(cboMnf.SelectedItem, ValueDescriptionPair).Value
                    sTitle = "Stock Value Report - Manufacturer Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                    strExec = "SELECT DISTINCT [tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS Qty,[tblItemMaster].[Unit],AVG(" & strRate & ") AS [Unit Cost],(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRate & ")) AS Value" & _
                              " FROM tblMnf,tblItemMaster,tblStockHistory  WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND tblItemMaster.MnfID=tblMnf.MnfID " & strFilterItemID & strFilterCostCenter & " AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemName]"
                    If cboUnit.Text = "Sales Unit" Then strExec = "SELECT DISTINCT [tblItemMaster].[ItemName] AS [Item Name],SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut])*[tblStockHistory].[Pack]) AS Qty,[tblItemMaster].[SaleUnit] AS [Unit],AVG(" & strRate & "/[tblStockHistory].[Pack]) AS [Unit Cost],((SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])*[tblStockHistory].[Pack]))* AVG(" & strRate & "/[tblStockHistory].[Pack])) AS Value " & _
                       " FROM [tblMnf],[tblItemMaster],[tblStockHistory] WHERE tblStockHistory.ItemID=tblItemMaster.ItemID And tblItemMaster.MnfID=tblMnf.MnfID " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[SaleUnit] ORDER BY [tblItemMaster].[ItemName]"
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                    ' One leading column ("1") here, against "1,2" for "<ALL>", which has the
                    ' extra Manufacturer column.
                    frm.LoadStock(strExec, sTitle, "1", "2,4", "")
                End If
            Case "StockValueBatchCode"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Item Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Value Report - Item Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                Dim strRate As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then strRate = "[tblStockHistory].[CRate]"
                If cboStockValue.Text = "S.Rate" Then strRate = "[tblStockHistory].[SRate]"
                If cboStockValue.Text = "MRP" Then strRate = "[tblStockHistory].[MRP]"
                ' There is no DISTINCT, and grouping by BatchCode gives one row per item and
                ' batch. An item received in three batches shows three rows, each priced at its
                ' own average rate.
                strExec = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[BatchCode] AS [Batch Code],SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut])) AS Qty,[tblItemMaster].[Unit],AVG(" & strRate & ") AS Cost,((SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]))* AVG(" & strRate & ")) AS Value " & _
                    " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblStockHistory].[BatchCode],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                ' Sales-unit version of the batch query. Quantity is scaled by Pack and rate
                ' divided by Pack, batch by batch.
                If cboUnit.Text = "Sales Unit" Then strExec = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[BatchCode] AS [Batch Code],SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut])*[tblStockHistory].[Pack]) AS Qty,[tblItemMaster].[SaleUnit] AS [Unit],AVG(" & strRate & "/[tblStockHistory].[Pack]) AS Cost,((SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])*[tblStockHistory].[Pack]))* AVG(" & strRate & "/[tblStockHistory].[Pack])) AS Value " & _
                                    " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblStockHistory].[BatchCode],[tblItemMaster].[SaleUnit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                frm.LoadStock(strExec, sTitle, "1,2", "3,5", "")
            Case "StockValueExpiry"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Expiry Report - Item Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Value Expiry Report - Item Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                Dim strRate As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then strRate = "[tblStockHistory].[CRate]"
                If cboStockValue.Text = "S.Rate" Then strRate = "[tblStockHistory].[SRate]"
                If cboStockValue.Text = "MRP" Then strRate = "[tblStockHistory].[MRP]"
                ' Limited to items flagged Expiry 'True' that have a non-empty, non-null ExpDate,
                ' grouped by batch and expiry date. Unlike the other reports, this query has no
                ' VchDate condition, so it covers all history up to now. The pickers' values go to
                ' FillExpData separately.
                strExec = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[BatchCode] AS [Batch Code],[tblStockHistory].[ExpDate] AS [Exp.Date],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS Qty,[tblItemMaster].[Unit],AVG(" & strRate & ") AS Cost,((SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]))* AVG(" & strRate & ")) AS Value" & _
                        " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[Expiry]='True' AND [tblStockHistory].[ExpDate]<>'' AND [tblStockHistory].[ExpDate] IS NOT NULL " & strFilterItemID & strFilterCostCenter & " GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblStockHistory].[BatchCode],[tblStockHistory].[ExpDate],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                ' Sales-unit version of the expiry query, with the same Pack scaling and SaleUnit
                ' as the unit column.
                If cboUnit.Text = "Sales Unit" Then strExec = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[BatchCode] AS [Batch Code],[tblStockHistory].[ExpDate] AS [Exp.Date],SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut])*[tblStockHistory].[Pack]) AS Qty,[tblItemMaster].[SaleUnit] AS [Unit],AVG(" & strRate & "/[tblStockHistory].[Pack]) AS Cost,((SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])*[tblStockHistory].[Pack]))* AVG(" & strRate & "/[tblStockHistory].[Pack])) AS Value" & _
                        " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[Expiry]='True' AND [tblStockHistory].[ExpDate]<>'' AND [tblStockHistory].[ExpDate] IS NOT NULL " & strFilterItemID & strFilterCostCenter & " GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblStockHistory].[BatchCode],[tblStockHistory].[ExpDate],[tblItemMaster].[SaleUnit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                ' The raw picker values are passed here, not the widened dtpFromDate and
                ' dtpToDate.
                frm.FillExpData(strExec, sTitle, dtpFrom.Value, dtpTo.Value, "1,2")
            Case "StockCostComparison"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Cost & Value Comparison Report - Item Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Cost & Value Comparison Report - Item Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                ' With BarCode on, BatchCode is both selected as the third column and added to the
                ' GROUP BY, giving one row per item and batch.
                Dim strGroupBatch As String = ""
                If BarCode Then strGroupBatch = ",[tblStockHistory].[BatchCode]"
                ' With MultiBatchRate, MRP becomes a grouping column, so an item sold at two MRPs
                ' gives two rows. Otherwise the average MRP is shown. M.Value always uses
                ' AVG(MRP), which within an MRP group equals that MRP.
                Dim strMRP As String = "AVG([tblStockHistory].[MRP]) AS [MRP]"
                If MultiBatchRate Then strMRP = "[tblStockHistory].[MRP]"
                Dim strGroupMRP As String = ""
                If MultiBatchRate Then strGroupMRP = ",[tblStockHistory].[MRP]"
                ' Each rate gets an average column and a value column equal to paid net quantity
                ' times that average, while Qty includes free quantity. For example, paid in 10,
                ' out 4, a PRate average of 5 and an SRate average of 7 give P.Value 30 and
                ' S.Value 42.
                strExec = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name]" & strGroupBatch & _
                          ",SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut] + [tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS [Qty]" & _
                          ",[tblItemMaster].[Unit],AVG([tblStockHistory].[PRate]) AS [P.Rate],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG([tblStockHistory].[PRate])) AS [P.Value] ,AVG([tblStockHistory].[CRate]) AS [C.Rate],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG([tblStockHistory].[CRate])) AS [C.Value] ,AVG([tblStockHistory].[SRate]) AS [S.Rate],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG([tblStockHistory].[SRate])) AS [S.Value] ," & strMRP & ",(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG([tblStockHistory].[MRP])) AS [M.Value] " & _
                          " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterItemID & strFilterCostCenter & " AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY tblItemMaster.[ItemName],tblItemMaster.[ItemCode],[tblItemMaster].[Unit]" & strGroupBatch & strGroupMRP & " ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                ' The third list shifts by one with BarCode because the batch column sits before
                ' the rates. Counting from zero, P.Rate, C.Rate, S.Rate and MRP sit at 4, 6, 8, 10
                ' without the batch column and at 5, 7, 9, 11 with it.
                If BarCode Then frm.LoadStock(strExec, sTitle, "1,2", "3,5", "5,7,9,11") Else frm.LoadStock(strExec, sTitle, "1,2", "3,5", "4,6,8,10")
            Case "StockCategoryCostComparison"
                If cboCategory.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Cost & Value Comparison Report - Category Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    ' Only the chosen category is matched. Unlike the category-wise stock value
                    ' report, child categories are not added.
                    strFilterItemID = " AND [tblItemMaster].[CategoryID] = " & DirectCast(Me.cboCategory.SelectedItem, ValueDescriptionPair).Value : sTitle = "Stock Cost & Value Comparison Report - Category Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                Dim strGroupBatch As String = ""
                If BarCode Then strGroupBatch = ",[tblStockHistory].[BatchCode]"
                Dim strMRP As String = "AVG([tblStockHistory].[MRP]) AS [MRP]"
                If MultiBatchRate Then strMRP = "[tblStockHistory].[MRP]"
                Dim strGroupMRP As String = ""
                If MultiBatchRate Then strGroupMRP = ",[tblStockHistory].[MRP]"
                ' Identical to the item comparison query except for the category filter, so the
                ' column positions and lists passed below are the same.
                strExec = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name]" & strGroupBatch & _
                          ",SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut] + [tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS [Qty]" & _
                          ",[tblItemMaster].[Unit],AVG([tblStockHistory].[PRate]) AS [P.Rate],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG([tblStockHistory].[PRate])) AS [P.Value] ,AVG([tblStockHistory].[CRate]) AS [C.Rate],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG([tblStockHistory].[CRate])) AS [C.Value] ,AVG([tblStockHistory].[SRate]) AS [S.Rate],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG([tblStockHistory].[SRate])) AS [S.Value] ," & strMRP & ",(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG([tblStockHistory].[MRP])) AS [M.Value] " & _
                          " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterItemID & strFilterCostCenter & " AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY tblItemMaster.[ItemName],tblItemMaster.[ItemCode],[tblItemMaster].[Unit]" & strGroupBatch & strGroupMRP & " ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                If BarCode Then frm.LoadStock(strExec, sTitle, "1,2", "3,5", "5,7,9,11") Else frm.LoadStock(strExec, sTitle, "1,2", "3,5", "4,6,8,10")
            Case "StockValueSupplier"
                If cboSupplier.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Supplier Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    ' The supplier filter uses the Key of the cboSupplier pair, compared with
                    ' tblBatch.LID.
                    strFilterItemID = " AND [tblBatch].[LID] = " & DirectCast(Me.cboSupplier.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Value Report - Supplier Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                Dim strRate As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then strRate = "[tblStockHistory].[CRate]"
                If cboStockValue.Text = "S.Rate" Then strRate = "[tblStockHistory].[SRate]"
                If cboStockValue.Text = "MRP" Then strRate = "[tblStockHistory].[MRP]"
                ' Stock history is joined to tblBatch on BatchCode, so only history rows whose
                ' batch code appears in tblBatch are counted. The item code and name come from
                ' tblBatch.
                strExec = "SELECT DISTINCT [tblBatch].[ItemCode] AS [Item Code],[tblBatch].[ItemName] AS [Item Name],[tblBatch].[BatchCode] AS [Batch Code],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS Qty,AVG(" & strRate & ") AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRate & ")) AS Value " & _
                          " FROM [tblBatch],[tblStockHistory] WHERE [tblBatch].[BatchCode]=[tblStockHistory].[BatchCode] " & strFilterItemID & strFilterCostCenter & " AND [tblStockHistory].[VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblBatch].[ItemName],[tblBatch].[ItemCode],[tblBatch].[BatchCode] ORDER BY [tblBatch].[ItemCode],[tblBatch].[ItemName]"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                frm.LoadStock(strExec, sTitle, "1,2", "3,5", "")
            Case "NegativeStockItems"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Negative Stock Report - Item Wise [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Negative Stock Report - Item Wise From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                ' cboStockValue is hidden for this report, but its last selection still decides
                ' the Cost and Value rate.
                Dim strRate As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then strRate = "tblStockHistory.[CRate]"
                If cboStockValue.Text = "S.Rate" Then strRate = "tblStockHistory.[SRate]"
                If cboStockValue.Text = "MRP" Then strRate = "tblStockHistory.[MRP]"
                Dim strGroupBatchCode As String = ""
                If BarCode Then strGroupBatchCode = ",[tblStockHistory].[BatchCode]"
                ' HAVING keeps groups whose paid net (free quantity excluded) is zero or below, so
                ' items with exactly nothing left also appear. Grouping also by MRP, and by batch
                ' when BarCode is on, can split one item into several rows, each tested on its
                ' own.
                strExec = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name]" & strGroupBatchCode & ",SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS Qty,[tblItemMaster].[Unit],[tblStockHistory].[MRP],AVG(" & strRate & ") AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRate & ")) AS Value " & _
                          " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterItemID & strFilterCostCenter & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode]" & strGroupBatchCode & ",[tblItemMaster].[Unit],[tblStockHistory].[MRP]  HAVING SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)<=0 ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                ' With BarCode, the batch column is the third leading column, so the first list
                ' grows to "1,2,3"; neither call passes the other two lists.
                If BarCode Then frm.LoadStock(strExec, sTitle, "1,2,3", "", "") Else frm.LoadStock(strExec, sTitle, "1,2", "", "")
            Case "FastMovingItems"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Fast Moving Items [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Value Report - Fast Moving Items From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                ' Qty is the total QtyOut in the range, SOH is the paid net over the same range
                ' only, and Rate is the average sales rate. Rows are ordered by outward quantity,
                ' largest first.
                strExec = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblItemMaster].[Mnf] AS [Manufacturer],SUM(tblStockHistory.QtyOut) AS [Qty],AVG([tblStockHistory].[SRate]) AS [Rate],SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS SOH " & _
                          " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterCostCenter & strFilterItemID & " AND [VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblItemMaster].[Mnf] ORDER BY SUM(tblStockHistory.QtyOut) DESC"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                frm.LoadStock(strExec, sTitle, "1,2,3", "3,5", "")
            Case "SlowMovingItems"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Slow Moving Items [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Value Report - Slow Moving Items From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                ' Same columns as the fast-moving report but ordered by outward quantity
                ' ascending, so items that left least come first.
                strExec = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblItemMaster].[Mnf] AS [Manufacturer],SUM(tblStockHistory.QtyOut) AS [Qty],AVG([tblStockHistory].[SRate]) AS Rate," & _
                          "SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [SOH] FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterItemID & strFilterCostCenter & " AND VchDate BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY tblItemMaster.[ItemName],tblItemMaster.[ItemCode],[tblItemMaster].[Mnf] ORDER BY SUM(tblStockHistory.QtyOut)"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                frm.LoadStock(strExec, sTitle, "1,2,3", "3,5", "")
            Case "NonMovingItems"
                If cboItem.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Non Moving Items [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    strFilterItemID = " AND [tblItemMaster].[ItemID] = " & DirectCast(Me.cboItem.SelectedItem, KeyValuePair(Of String, String)).Key : sTitle = "Stock Value Report - Non Moving Items From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                ' Lists every item with history in the range, with its average sales rate and
                ' period net SOH, ordered by SOH descending.
                strExec = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblItemMaster].[Mnf] AS [Manufacturer],AVG([tblStockHistory].[SRate]) AS [Rate]," & _
                "SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [SOH]  FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterCostCenter & strFilterItemID & " AND [tblStockHistory].[VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblItemMaster].[Mnf] ORDER BY SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) DESC"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                frm.LoadStock(strExec, sTitle, "1,2,3", "3,5", "")
            Case "ReorderLevel"
                If cboMnf.Text = "<ALL>" Then
                    strFilterItemID = "" : sTitle = "Stock Value Report - Reorder Level [<ALL>] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                Else
                    strFilterItemID = " AND [tblItemMaster].[MnfID] = " & DirectCast(Me.cboMnf.SelectedItem, ValueDescriptionPair).Value : sTitle = "Stock Value Report - Reorder Level [" & Me.cboMnf.Text & "] From [" & Me.dtpFrom.Text & "] To [" & Me.dtpTo.Text & "]"
                End If
                ' SOH is the paid net within the range. HAVING keeps items whose ROL is strictly
                ' greater than SOH, and Req.Qty is ROL - SOH. For example, ROL 50 and SOH 20 give
                ' Req.Qty 30, while SOH 50 is left out.
                strExec = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblItemMaster].[Mnf] AS [Manufacturer],[tblItemMaster].[ROL],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [SOH],[tblItemMaster].[ROL]-SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [Req.Qty]" & _
                          " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & strFilterCostCenter & strFilterItemID & " AND [tblStockHistory].[VchDate] BETWEEN '" & dtpFromDate & "' AND '" & dtpToDate & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblItemMaster].[Mnf],[tblItemMaster].[ROL] HAVING [tblItemMaster].[ROL]>SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])"
                frm.MdiParent = frmMain
                frm.Show()
                frm.Activate()
                frm.LoadStock(strExec, sTitle, "1,2,3", "3,5", "")
        End Select

    End Sub


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Backgroundworker Events"
    ''' <summary>
    ''' Copies the Select All box's state to every cost center, whether checking or unchecking.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        For i As Integer = 0 To clbCostCenter.Items.Count - 1
            clbCostCenter.SetItemChecked(i, chkSelectAll.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. AccessControl immediately passes itself to the UI thread, so this
    ''' thread only waits for it; an exception in the invoked call comes back through Invoke and
    ''' reaches RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub

    ''' <summary>
    ''' Fills the cost-center list and the category, manufacturer, item and supplier combos. It can
    ''' be called from any thread: off the UI thread it re-invokes itself through Invoke, which
    ''' blocks until the UI-thread run finishes, and then returns.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
            Exit Sub
        End If
        ' A separate connection helper, created on each call, runs the cost-center query.
        Dim sCostCenter As New clsdbConnect("")

        ' Clearing first lets F6 call this again without duplicating the entries.
        clbCostCenter.Items.Clear()
        Dim dt As DataTable = sCostCenter.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterId]", False)
        For Each dRow As DataRow In dt.Rows
            ' UserGroupId 1 sees every active cost center, ordered by id; any other group sees
            ' only those listed in GCostCenterIds. Every added entry starts checked, so a report
            ' covers all allowed centers by default.
            If UserGroupId = 1 Then
                clbCostCenter.Items.Add(New ValueDescriptionPair(dRow.Item("CostCenterId"), dRow.Item("CostCenter").ToString), True)
            Else
                ' The ids are matched by exact string comparison. "2,5" matches ids 2 and 5, but
                ' an entry with a space such as " 5" would match nothing. The split is repeated
                ' for every row.
                Dim strCCId() As String = GCostCenterIds.Split(CType(",", Char))
                For Each strId As String In strCCId
                    If dRow.Item("CostCenterId").ToString = strId Then clbCostCenter.Items.Add(New ValueDescriptionPair(dRow.Item("CostCenterId"), dRow.Item("CostCenter").ToString), True)
                Next
            End If
        Next

        ' FillItemData loads the categories, and "<ALL>" is then inserted at index 0 and selected
        ' so the default report covers all categories. The manufacturer combo below follows the
        ' same pattern.
        FillItemData(Me.cboCategory, "SELECT [CategoryID],[Category],[Description] FROM [tblCategories]", False)
        cboCategory.Items.Insert(0, "<ALL>")
        cboCategory.SelectedIndex = 0
        FillItemData(Me.cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", False)
        cboMnf.Items.Insert(0, "<ALL>")
        cboMnf.SelectedIndex = 0

        ' A new dictionary is built on each call, and key "0" is reserved for "<ALL>".
        ' Dictionary.Add throws on a repeated key, so a dtIM row with ItemID "0" or a duplicate
        ' ItemID would stop the fill.
        Dim dictItem As New Dictionary(Of String, String)
        dictItem.Add("0", "<ALL>")

        For Each dRow As DataRow In dtIM.Rows
            ' Only rows whose Active value equals the text "True" are offered in the item combo.
            If dRow("Active") = "True" Then
                dictItem.Add(dRow("ItemID"), dRow("ItemCode"))
            End If
        Next

        ' A BindingSource over the dictionary exposes its KeyValuePair entries, which
        ' btnShow_Click casts back. DisplayMember "Value" shows the item code, and index 0 selects
        ' "<ALL>".
        cboItem.DataSource = New BindingSource(dictItem, Nothing)
        cboItem.DisplayMember = "Value"
        cboItem.ValueMember = "Key"
        cboItem.SelectedIndex = 0

        ' "<ALL>" is inserted into the shared lstSUPP only long enough to copy it. The copy feeds
        ' the binding and RemoveAt(0) restores the shared list, so repeated calls do not pile up
        ' entries and the combo keeps its "<ALL>".
        lstSUPP.Insert(0, New KeyValuePair(Of String, String)("0", "<ALL>"))
        cboSupplier.DataSource = New BindingSource(New List(Of KeyValuePair(Of String, String))(lstSUPP), Nothing)
        cboSupplier.DisplayMember = "Value"
        cboSupplier.ValueMember = "Key"
        lstSUPP.RemoveAt(0)
    End Sub

    ''' <summary>
    ''' e.Error is Nothing after a run without errors, and reading its Message then throws and is
    ''' caught. Any error from AccessControl ends here and is shown to the user.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            Dim sMsg As String = e.Error.Message
            MsgBox(sMsg, MsgBoxStyle.Information)
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
