''' <summary>
''' Builds and opens order reports for sales orders or purchase orders over a date range that stays
''' within the financial year. On load, a BackgroundWorker calls AccessControl, which marshals
''' itself back to the UI thread to fill the party, salesman, category, manufacturer, cost center,
''' order type and item lists. The name of the selected tree node picks the report kind. AfterSelect
''' uses it to show the matching filter box, and btnShow_Click reads the same name to build a SQL
''' query for a new frmReports shown as an MDI child of frmMain. F5 reruns btnShow_Click and Escape
''' closes the form.
''' </summary>
Public Class frmOrderReport
    ''' <summary>
    ''' Every case reads the order type's value: "SalesOrder" queries tblSales and its details, and
    ''' any other value queries tblPurchase. Cost center and voucher type filters are added in every
    ''' case. Any exception raised while building the query or loading the report is shown by the
    ''' Catch, and the report form is then not shown.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' If CheckPermission returns False the handler exits before anything is built.
        If CheckPermission("OrderReport", 0, True) = False Then
            Exit Sub
        End If
        Dim strQuery As String
        Dim strTitle As String
        Dim strPkCondn As String
        Dim strCondn As String
        Dim strVchCondn As String
        ' Only the calendar date of each picker is kept. The end is pushed to 23:59:59 so BETWEEN
        ' covers the whole last day: a To date of day D becomes D 23:59:59, while From stays at
        ' D's midnight.
        Dim dtpStartDate As Date = dtpFrom.Value.Date
        Dim dtpEndDate As Date = dtpTo.Value.Date
        dtpEndDate = dtpEndDate.AddHours(23)
        dtpEndDate = dtpEndDate.AddMinutes(59)
        dtpEndDate = dtpEndDate.AddSeconds(59)
        ' The report form is created up front and configured by the chosen case, but it is shown
        ' only after the Select Case completes without an exception.
        Dim frm As New frmReports

        Try
            ' These node names must match those in trvMain_AfterSelect, which shows the filter box
            ' each case reads.
            Select Case trvMain.SelectedNode.Name
                Case "PartyWise"
                    ' The check is by displayed text, so "<ALL>" (inserted at index 0 in
                    ' AccessControl) drops the LedgerID filter entirely.
                    If cboParty.Text = "<ALL>" Then
                        strCondn = ""
                        strTitle = "Order Report - Party Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' Otherwise the selected ValueDescriptionPair's Value is appended unquoted
                        ' as the LedgerID, so it has to be numeric text.
                        strCondn = " AND LedgerID=" & CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                        strTitle = "Order Report - Party Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If

                    If CType(cboOrderType.SelectedItem, ValueDescriptionPair).Value = "SalesOrder" Then
                        strPkCondn = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        ' The combo's display text is the voucher type name. Single quotes are
                        ' doubled so the name stays inside the SQL string literal; a type named
                        ' A'B becomes 'A''B'.
                        strVchCondn = " AND [VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        ' Dates are concatenated in quotes using Date's default string form for
                        ' the current culture. Only non-cancelled invoices are listed, newest date
                        ' and number first.
                        strQuery = "SELECT [InvId],[InvDate],[InvNo],[MOP],[Party],[GrossAmt],[iDiscount],[Taxable],[TaxAmt],[NetAmt],[SalesMan],[Discount],[OtherExpense],[RoundOff],[BillAmt] AS [Bill Amount]  FROM  [tblSales]" & _
                                   " WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & dtpStartDate & "' AND '" & dtpEndDate & "' " & strCondn & strVchCondn & strPkCondn & " ORDER BY  [InvDate] DESC,[InvNo] DESC"
                    Else
                        ' The purchase query applies the same party, voucher type and cost center
                        ' filters against tblPurchase columns; it has no Cancelled condition and
                        ' no ORDER BY.
                        strPkCondn = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        strQuery = "SELECT [VchId],[VchDate],[VchNo],[MOP],[Party],[TaxType] as [Tax Type],[TaxAmt] as [Tax Amount],[OtherExpense] as [Other Expense],[Discount],[Amount],[RoundOff],[BillAmt] as [Bill Amount]" & _
                                       " FROM  [tblPurchase]" & _
                                       " WHERE [VchDate] BETWEEN '" & dtpStartDate & "' AND '" & dtpEndDate & "'" & strVchCondn & strCondn & strPkCondn
                    End If
                    ' The party and salesman cases hide grid column 1 and call SetWindow before
                    ' handing the query to LoadWindow; the Item, Category and Mnf cases make
                    ' neither call.
                    frm.grd.Column(1).Visible = False
                    frm.SetWindow("Order", cboOrderType.Text)
                    frm.LoadWindow(strQuery, strTitle, "5", "", "")
                Case "SalesMan"
                    ' Same rule as the party case: the "<ALL>" text drops the SalesManID filter.
                    If cboSalesMan.Text = "<ALL>" Then
                        strCondn = ""
                        strTitle = "Order Report - SalesMan Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondn = " and SalesManID=" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value
                        strTitle = "Order Report - SalesMan Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If

                    If CType(cboOrderType.SelectedItem, ValueDescriptionPair).Value = "SalesOrder" Then
                        strPkCondn = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        strQuery = "SELECT [InvId],[InvDate],[InvNo],[MOP],[Party],[GrossAmt],[iDiscount],[Taxable],[TaxAmt],[NetAmt],[SalesMan],[Discount],[OtherExpense],[RoundOff],[BillAmt] AS [Bill Amount] " & _
                                   " FROM [tblSales] WHERE [Cancelled]='False' AND InvDate between '" & dtpStartDate & "' and '" & dtpEndDate & "' " & strCondn & strVchCondn & strPkCondn & " ORDER BY  [InvDate] DESC,[InvNo] DESC"
                    Else
                        strPkCondn = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        strQuery = "SELECT [VchId],[VchDate],[VchNo],[MOP],[Party],[TaxType] as [Tax Type],[TaxAmt] as [Tax Amount],[OtherExpense] as [Other Expense],[Discount],[Amount],[RoundOff],[BillAmt] as [Bill Amount]" & _
                                       " FROM  [tblPurchase]" & _
                                       " WHERE [VchDate] BETWEEN '" & dtpStartDate & "' AND '" & dtpEndDate & "'" & strVchCondn & strCondn & strPkCondn
                    End If
                    frm.grd.Column(1).Visible = False
                    frm.SetWindow("Order", cboOrderType.Text)
                    frm.LoadWindow(strQuery, strTitle, "5", "", "")
                Case "Item"
                    ' Only an empty text is rejected here; the filter itself is taken from
                    ' SelectedItem, not from the text.
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    ' The item's display text goes into the title unchanged.
                    strTitle = "Order Report - Item [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"

                    If CType(cboOrderType.SelectedItem, ValueDescriptionPair).Value = "SalesOrder" Then
                        strPkCondn = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [tblSales].[VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        ' cboItem is bound to a Dictionary through a BindingSource, so its items
                        ' are KeyValuePair(Of String, String) and Key is the ItemID. Choosing
                        ' "<ALL>" gives Key "0", which is used as an ItemId like any other key.
                        strCondn = " AND [tblSalesDetails].[ItemId]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                        ' Detail rows are grouped per invoice number and date, giving one row per
                        ' order. Amount is SUM(Qty) times AVG(Rate), so two lines of 2 at 10 and 4
                        ' at 20 give Qty 6, Rate 15 and Amount 90.
                        strQuery = "SELECT [tblSales].[InvNo],[tblSales].[InvDate],sum([tblSalesDetails].[Qty]) as Qty,AVG([tblSalesDetails].[Rate]) as Rate,(sum([tblSalesDetails].[Qty]) * avg([tblSalesDetails].[Rate])) as Amount" & _
                                   " FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSales].[InvDate] between '" & dtpStartDate & "' and '" & dtpEndDate & "' " & strCondn & strVchCondn & strPkCondn & " group by [tblSales].[InvNo],[tblSales].[InvDate] ORDER BY  [tblSales].[InvDate] DESC,[tblSales].[InvNo] DESC"
                    Else
                        strPkCondn = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [tblPurchase].[VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        ' The purchase side takes its rate from PRate, adds Party to the grouping,
                        ' and appends the item filter inline instead of through strCondn.
                        strQuery = "SELECT [tblPurchase].[VchNo],[tblPurchase].[VchDate],[tblPurchase].[Party],sum([tblPurchaseDetails].[Qty]) as Qty,avg([tblPurchaseDetails].[Prate]) as Rate,(sum([tblPurchaseDetails].[Qty]) * avg([tblPurchaseDetails].[PRate]))as Amount" & _
                                   " FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchId]=[tblPurchaseDetails].[VchId] AND [tblPurchase].[VchDate] BETWEEN '" & dtpStartDate & "' AND '" & dtpEndDate & "'" & strVchCondn & strPkCondn & " AND [tblPurchaseDetails].[ItemID]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key & " group by [tblPurchase].[VchDate],[tblPurchase].[VchNo],[tblPurchase].[Party]"
                    End If
                    ' LoadWindow receives "" as its third argument here, "1" for the category and
                    ' manufacturer reports, and "5" for the party and salesman reports.
                    frm.LoadWindow(strQuery, strTitle, "", "", "")
                Case "Category"
                    If cboCategory.Text = "" Then
                        MsgBox("Please enter Category", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    ' Dates in this title come from ToShortDateString rather than the picker text
                    ' used by the other titles.
                    strTitle = "Order Report - Category [" & cboCategory.Text & "] From [" & dtpFrom.Value.Date.ToShortDateString & "] To [" & dtpTo.Value.Date.ToShortDateString & "]"
                    If CType(cboOrderType.SelectedItem, ValueDescriptionPair).Value = "SalesOrder" Then
                        strPkCondn = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [tblSales].[VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        ' Details are joined to the item master and then to categories, filtered
                        ' to one CategoryID. The result is a single row for that category,
                        ' totalled over the range with the same SUM times AVG amount.
                        strQuery = "SELECT [tblCategories].[Category],sum([tblSalesDetails].[Qty]) as Qty,avg([tblSalesDetails].[Rate]) as Rate,(sum([tblSalesDetails].[Qty]) * avg([tblSalesDetails].[Rate])) as Amount" & _
                                       " FROM [tblSales],[tblSalesDetails],[tblItemMaster],[tblCategories] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSalesDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].CategoryId=tblCategories.CategoryId and [tblSales].[InvDate] between '" & dtpStartDate & "' and '" & dtpEndDate & "' and  [tblCategories].[CategoryID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value & strVchCondn & strPkCondn & " group by tblCategories.Category"
                    Else
                        strPkCondn = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [tblPurchase].[VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        strQuery = "SELECT [tblCategories].[Category],sum([tblPurchaseDetails].[Qty]) as Qty,avg([tblPurchaseDetails].[PRate]) as Rate,(sum([tblPurchaseDetails].[Qty]) * avg([tblPurchaseDetails].[PRate])) as Amount" & _
                                   " FROM [tblPurchase],[tblPurchaseDetails],[tblItemMaster],[tblCategories] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] and [tblPurchaseDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].CategoryId=tblCategories.CategoryId and [tblPurchase].[VchDate] BETWEEN '" & dtpStartDate & "' AND '" & dtpEndDate & "'" & strVchCondn & strPkCondn & " AND [tblCategories].[CategoryID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value & " group by tblCategories.Category"
                    End If

                    frm.LoadWindow(strQuery, strTitle, "1", "", "")
                Case "Mnf"
                    If cboMnf.Text = "" Then
                        MsgBox("Please enter Manufacturer", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    strTitle = "Order Report - Manufacturer [" & cboMnf.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"

                    If CType(cboOrderType.SelectedItem, ValueDescriptionPair).Value = "SalesOrder" Then
                        strPkCondn = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [tblSales].[VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        ' Same pattern as the category report, going through the item's MnfId to
                        ' tblMnf and filtering on one MnfID.
                        strQuery = "SELECT [tblMnf].[Mnf] as Manufacturer,sum([tblSalesDetails].[Qty]) as Qty,avg([tblSalesDetails].[Rate]) as Rate,(sum([tblSalesDetails].[Qty]) * avg([tblSalesDetails].[Rate])) as Amount" & _
                                       " FROM [tblSales],[tblSalesDetails],[tblItemMaster],[tblMnf] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSalesDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].MnfId=tblMnf.MnfId and [tblSales].[InvDate] between '" & dtpStartDate & "' and '" & dtpEndDate & "' and  [tblMnf].[MnfID]=" & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value & strVchCondn & strPkCondn & " group by tblMnf.Mnf"
                    Else
                        strPkCondn = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        strVchCondn = " AND [tblPurchase].[VchType]='" & cboOrderType.Text.Replace("'", "''") & "' "
                        strQuery = "SELECT [tblMnf].[Mnf] as Manufacturer,sum([tblPurchaseDetails].[Qty]) as Qty,avg([tblPurchaseDetails].[PRate]) as Rate,(sum([tblPurchaseDetails].[Qty]) * avg([tblPurchaseDetails].[PRate])) as Amount" & _
                                   " FROM [tblPurchase],[tblPurchaseDetails],[tblItemMaster],[tblMnf] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] and [tblPurchaseDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].MnfId=tblMnf.MnfId and [tblPurchase].[VchDate] BETWEEN '" & dtpStartDate & "' AND '" & dtpEndDate & "'" & strVchCondn & strPkCondn & " AND [tblMnf].[MnfID]=" & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value & " group by tblMnf.Mnf"
                    End If

                    frm.LoadWindow(strQuery, strTitle, "1", "", "")
            End Select
            ' Reached only when no exception occurred; the report opens inside frmMain and takes
            ' focus.
            frm.MdiParent = frmMain
            frm.Show()
            frm.Activate()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    Private Sub frmSalesReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' F5 calls btnShow_Click directly, passing the key event args as its EventArgs, so the
        ' permission check and input validation run just as for a click.
        If e.KeyCode = Keys.F5 Then
            btnShow_Click(sender, e)
        End If
    End Sub
    Private Sub frmOrderReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Starts the list loading. Because AccessControl marshals onto this UI thread with Invoke,
        ' the lists fill only once the thread is free to process that call, so the combos may
        ' still be empty while the rest of Load runs.
        bw.RunWorkerAsync()
        ' The tax type choices are fixed, with "<ALL>" selected first; AfterSelect shows this box
        ' only for the party and salesman reports.
        cboTaxType.Items.Add("<ALL>")
        cboTaxType.Items.Add("GST")
        cboTaxType.Items.Add("<NONE>")
        cboTaxType.SelectedIndex = 0

        trvMain.ExpandAll()
        ' MinDate is set before Value, so LoginDate must not fall before FyStartDate or the
        ' assignment throws. MaxDate then bounds the picker to the financial year.
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = LoginDate
        dtpFrom.MaxDate = FyEndDate

        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate

        ' Selecting the first node raises AfterSelect, so the visible filter boxes match the
        ' initial report kind.
        trvMain.SelectedNode = trvMain.Nodes(0)
    End Sub
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        ' For each named case, exactly one of the five filter combos ends up visible along with
        ' the shared label. A node whose name matches no case leaves the previous layout
        ' unchanged.
        Select Case trvMain.SelectedNode.Name
            Case "PartyWise"
                lblTaxType.Visible = True
                cboTaxType.Visible = True
                cboParty.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Party :"
                Exit Sub
            Case "SalesMan"
                lblTaxType.Visible = True
                cboTaxType.Visible = True
                cboParty.Visible = False
                cboSalesMan.Visible = True
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "SalesMan :"
                Exit Sub
            Case "Item"
                lblTaxType.Visible = False
                cboTaxType.Visible = False
                cboParty.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                Exit Sub
            Case "Category"
                lblTaxType.Visible = False
                cboTaxType.Visible = False
                cboParty.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = True
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Category :"
                Exit Sub
            Case "Mnf"
                lblTaxType.Visible = False
                cboTaxType.Visible = False
                cboParty.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = True
                lblWise.Visible = True
                lblWise.Text = "Manufacturer :"
                Exit Sub
        End Select
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmSalesReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form over frmMain with fixed offsets. With frmMain at 1000×700 and this form
        ' at 400×300, Left = 500 − 200 − 7 = 293 and Top = 350 − 150 − 42 = 158; non-integer
        ' results are converted when assigned.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        ' Each input's KeyDown hands the event to the shared SetFocus routine.
        SetFocus(e)
    End Sub
    Private Sub cboCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboParty.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboItem.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboMnf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMnf.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboMOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetFocus(e)
    End Sub
    Private Sub cboSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboTaxMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboTaxType.KeyDown
        SetFocus(e)
    End Sub

    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFrom.KeyDown
        SetFocus(e)
    End Sub
    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTo.KeyDown
        SetFocus(e)
    End Sub
    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboVchType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboOrderType.KeyDown
        SetFocus(e)
    End Sub
    Private Sub AccessControl()
        ' Called from bw_DoWork on a worker thread, where InvokeRequired is true. Invoke reruns
        ' this method on the UI thread and blocks until it finishes, so the Else branch touches
        ' the controls from the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            ' Parties include both customers and suppliers, so the same list covers sales and
            ' purchase orders.
            FillItemData(cboParty, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [AccountGroup]='SUPPLIER'", True)
            cboParty.Items.Insert(0, "<ALL>")
            ' Mono's Items.Insert leaves the selection at index 0, now "<ALL>", while the box still
            ' shows the first party; .NET moves the selection to index 1 with the party, as here.
            If cboParty.SelectedIndex = 0 Then cboParty.SelectedIndex = 1

            ' The salesman list gets the same "<ALL>" entry at index 0 that btnShow_Click tests
            ' for by text.
            FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", True)
            cboSalesMan.Items.Insert(0, "<ALL>")
            If cboSalesMan.SelectedIndex = 0 Then cboSalesMan.SelectedIndex = 1

            ' The category, manufacturer and cost center lists get no "<ALL>" entry, so those
            ' filters always use one chosen value.
            FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories]", True)

            FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", True)

            FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)

            ' Only active voucher types whose parent is SalesOrder or PurchaseOrder are offered.
            ' btnShow_Click compares the selected Value with "SalesOrder" and uses the displayed
            ' text as the VchType filter.
            FillItemData(cboOrderType, "SELECT [ParentVoucher],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='SalesOrder' OR [ParentVoucher]='PurchaseOrder')", True)
            ' The item list is built from dtIM rather than a query: a "0" key for "<ALL>", then
            ' each row's ItemID and ItemName. A repeated ItemID makes Dictionary.Add throw; that
            ' exception travels back through Invoke to DoWork and ends up in e.Error.
            Dim VList As New Dictionary(Of String, String)
            VList.Add("0", "<ALL>")
            For Each drv As DataRow In dtIM.Rows
                VList.Add(drv.Item("ItemID"), drv.Item("ItemName"))
            Next
            ' Binding through a BindingSource exposes each entry as a KeyValuePair, shown by Value
            ' and keyed by Key. Index 0 selects "<ALL>".
            cboItem.DataSource = New BindingSource(VList, Nothing)
            cboItem.DisplayMember = "Value"
            cboItem.ValueMember = "Key"
            cboItem.SelectedIndex = 0

        End If

    End Sub
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        ' The background work is only the marshalled call; an exception from it is caught by the
        ' BackgroundWorker and passed to RunWorkerCompleted.
        AccessControl()
    End Sub

    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            ' On success e.Error is Nothing, so reading Message throws and the empty Catch
            ' swallows it. A message box therefore appears only when loading the lists failed.
            Dim str As String = e.Error.Message
            MsgBox(str, MsgBoxStyle.Information)
        Catch ex As Exception
        End Try
    End Sub
End Class
