' Main MDI window handlers that open child forms from the side-panel buttons and menu items, build
' the Transactions menu from the voucher-type table, and run timer-driven background work.
' MenuLoad creates one menu item per voucher type and wires each one to MenuItem_Click, which
' picks the form to open from the item's parent voucher. tmMain_Tick starts two BackgroundWorkers:
' bwItem fills the shared item and ledger lists and lookup tables through LoadItem and LoadLedger
' and then sets IL, and bwEComSync runs EComSync after a set number of ticks. Some forms are
' opened as a fresh instance on every click and others through the project's default form
' instance.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Resources

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all these buttons and picks the form by the button's caption
    ''' (sender.Text), not by which control raised the event, so a caption that matches none of
    ''' these strings opens nothing. The checks are separate Ifs, not ElseIf, so every comparison
    ''' runs on each click. Most branches create a new form each time, so repeated clicks open more
    ''' windows.
    ''' </summary>
    Private Sub btnMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayment.Click, btnPurchase.Click, btnLedger.Click, btnReceipt.Click, btnItem.Click, btnSales.Click, btnCustomer.Click, btnSupplier.Click, btnAnalysis.Click, btnAccReport.Click, btnSalesReport.Click, btnDaybook.Click, btnJournal.Click, btnExpiryList.Click
        If sender.Text = "Journal" Then
            Dim f As New frmJournal
            f.MdiParent = Me
            f.LoadWindow("Journal", "Journal", False, 0)
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Receipt" Then
            Dim f As New frmAccounts
            f.MdiParent = Me
            f.LoadWindow("Receipt", "Receipt", False, 0)
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Payment" Then
            Dim f As New frmAccounts
            f.MdiParent = Me
            f.LoadWindow("Payment", "Payment", False, 0)
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Customer" Then
            Dim f As New frmParty
            f.MdiParent = Me
            ' frmParty is one form for both kinds of party, and the first argument picks the kind;
            ' the Supplier branch below passes "Supplier" to the same form.
            f.LoadWindow("Customer", False, 0, False, Nothing)
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Supplier" Then
            Dim f As New frmParty
            f.MdiParent = Me
            f.LoadWindow("Supplier", False, 0, False, Nothing)
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Sales" Then
            Dim f As New frmSales
            f.MdiParent = Me
            f.LoadWindow("Sales", "Sales", False, 0)
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Purchase" Then
            Dim f As New frmPurchase
            f.MdiParent = Me
            f.LoadWindow("Purchase", "Purchase", False, 0)

            f.Show()
            f.Activate()
        End If
        If sender.Text = "Item Master" Then
            Dim f As New frmItem
            f.MdiParent = Me
            ' Sets up the item form before Show.
            f.LoadWindow(False, 0, False, Nothing)
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Ledger Master" Then
            Dim f As New frmLedger
            f.MdiParent = Me
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Sales Report" Then
            Dim f As New frmSalesReport
            f.MdiParent = Me
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Analysis" Then
            Dim f As New frmEditWindow
            f.MdiParent = Me
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Account Report" Then
            Dim f As New frmAccountsReports
            f.MdiParent = Me
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Daybook" Then
            Dim f As New frmFinanceReport
            f.MdiParent = Me
            f.LoadWindow("Daybook")
            f.Show()
            f.Activate()
        End If
        If sender.Text = "Expiry List" Then
            ' This branch uses the default form instance instead of New, so a repeat click shows
            ' and activates the same window rather than adding another.
            frmExpiryList.MdiParent = Me
            frmExpiryList.Show()
            frmExpiryList.Activate()
        End If
    End Sub
    Private Sub VoucherReporttToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VoucherReportToolStripMenuItem.Click
        frmVoucherReport.MdiParent = Me
        frmVoucherReport.Show()
        frmVoucherReport.Activate()
    End Sub
    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles DataMigrationMenuItem.Click
        Try
            ' Launches the executable from the application's startup folder without waiting
            ' (Wait=False), so the main window stays usable while it runs; a failure to start it
            ' is shown in a message box instead of being raised.
            Shell(Application.StartupPath & "\DMPHC.exe ", AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    Private Sub ItemSearchToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ItemSearchToolStripMenuItem.Click
        frmItemSearch.MdiParent = Me
        frmItemSearch.Show()
        frmItemSearch.Activate()
    End Sub
    Private Sub CustomerSearchToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CustomerSearchToolStripMenuItem.Click
        Dim f As New frmPartySearch
        f.MdiParent = Me
        ' The same search form serves customers and suppliers; the string passed to LoadWindow
        ' selects which, as the Supplier handler below shows.
        f.LoadWindow("Customer")
        f.Show()
        f.Activate()
    End Sub
    Private Sub SupplierSearchToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SupplierSearchToolStripMenuItem.Click
        Dim f As New frmPartySearch
        f.MdiParent = Me
        f.LoadWindow("Supplier")
        f.Show()
        f.Activate()
    End Sub
    Private Sub ServiceToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs) Handles ServiceToolStripMenuItem.Click
    End Sub
    Private Sub HSNCodeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HSNCodeToolStripMenuItem.Click
        Dim f As New frmHSN
        f.MdiParent = Me
        f.Show()
        f.Activate()
    End Sub
    Private Sub GSTReportsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GSTReportsToolStripMenuItem.Click
        Dim f As New frmGSTReport
        f.MdiParent = Me
        f.Show()
        f.Activate()
    End Sub
    Private Sub ProductInfoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProductInfoToolStripMenuItem.Click
        frmProductInfo.MdiParent = Me
        frmProductInfo.Show()
        frmProductInfo.Activate()
    End Sub
    Private Sub PriceListToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs) Handles PriceListToolStripMenuItem.Click
        frmPriceList.MdiParent = Me
        frmPriceList.Show()
        frmPriceList.Activate()
    End Sub
    Private Sub BatchCodeSearchToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BatchCodeSearchToolStripMenuItem.Click
        frmBatchSearch.MdiParent = Me
        frmBatchSearch.Show()
        frmBatchSearch.Activate()
    End Sub
    Private Sub MigrationReportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MigrationReportToolStripMenuItem.Click
        frmMigrationReport.MdiParent = Me
        frmMigrationReport.Show()
        frmMigrationReport.Activate()
    End Sub
    Private Sub StockHistoryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles StockHistoryToolStripMenuItem.Click
        frmStockHistory.MdiParent = Me
        frmStockHistory.Show()
        frmStockHistory.Activate()
    End Sub
    Private Sub MessageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MessageToolStripMenuItem.Click
        frmMsg.MdiParent = Me
        frmMsg.Show()
        frmMsg.Activate()
    End Sub
    Private Sub btnStockReport_Click(sender As System.Object, e As System.EventArgs) Handles btnStockReport.Click
        frmStockReports.MdiParent = Me
        frmStockReports.Show()
        frmStockReports.Activate()
    End Sub
    Private Sub CostCenterToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CostCenterToolStripMenuItem.Click
        frmCostCenter.MdiParent = Me
        ' Prepares the cost-center window with these arguments before it is shown; frmVchType
        ' below follows the same order.
        frmCostCenter.LoadWindow(False, 0)
        frmCostCenter.Show()
        frmCostCenter.Activate()
    End Sub
    ''' <summary>
    ''' Rebuilds the Transactions drop-down from the active rows of tblVchType in VchOrder order. It
    ''' clears the menu first, so calling it again replaces the items instead of adding duplicates.
    ''' </summary>
    Public Sub MenuLoad()
        TransactionsToolStripMenuItem.DropDownItems.Clear()
        Dim mn As ToolStripMenuItem
        Dim clsDB As New clsdbConnect("")
        Dim dtGname As DataTable
        ' Other users see only voucher types whose CostCenterId is in GCostCenterIds. That value
        ' is joined straight into the IN (...) list, so it must be a comma-separated list of ids.
        Dim S = "SELECT [VoucherName],[VchType],[ParentVoucher],[ShortCut] FROM [tblVchType] WHERE [Active]='True' AND [CostCenterId] IN (" & GCostCenterIds & ") ORDER BY [VchOrder]"
        ' These three user names get every active voucher type with no cost-center filter.
        If UserName = "admin" Or UserName = "dealer" Or UserName = "trader" Then S = "SELECT [VoucherName],[VchType],[ParentVoucher],[ShortCut] FROM [tblVchType] WHERE [Active]='True' ORDER BY [VchOrder]"
        dtGname = clsDB.GetDataTable(S, False)
        For Each dr As DataRow In dtGname.Rows
            mn = New ToolStripMenuItem
            mn.Name = dr("VchType").ToString
            ' Name keeps the voucher type and Tag keeps its parent type. MenuItem_Click dispatches
            ' on Tag, so a custom voucher type opens the same form as its parent.
            mn.Tag = dr("ParentVoucher").ToString
            ' A type that is its own parent is a base type and shows its plain name. A derived
            ' type is marked with "--> " so it reads as a child of the entry above it.
            If mn.Name = mn.Tag Then
                mn.Text = dr("VoucherName").ToString
            Else
                mn.Text = "--> " & dr("VoucherName").ToString
            End If
            If dr("ShortCut").ToString <> "NONE" Then
                ' Only the first character of ShortCut is used. Its character code becomes a Keys
                ' value combined with Control, so "S" (code 83, Keys.S) gives Ctrl+S. Uppercase
                ' letters and digits map to the matching key.
                mn.ShortcutKeys = CType(Keys.Control Or Asc(dr("ShortCut")), Keys)
            End If
            AddHandler mn.Click, AddressOf MenuItem_Click
            ' The item and its click handler are created for every row, but only items the user
            ' has permission for are added to the menu.
            If CheckPermission(dr("VchType").ToString, 0, False) Then
                TransactionsToolStripMenuItem.DropDownItems.Add(mn)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens the voucher form for the clicked Transactions item. The form is chosen from the parent
    ''' type in Tag, and both the specific type (Name) and the parent type (Tag) are passed to
    ''' LoadWindow. A Tag that matches none of these groups opens nothing, and each click creates a
    ''' new form instance.
    ''' </summary>
    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mn As ToolStripMenuItem
        mn = CType(sender, ToolStripMenuItem)

        If mn.Tag = "OpeningStock" Then
            Dim f As New frmOpeningStock
            f.MdiParent = Me
            f.LoadWindow(mn.Name, mn.Tag, False, 0)
            f.Show()
            f.Activate()
        End If

        If mn.Tag = "Sales" Or mn.Tag = "SalesOrder" Or mn.Tag = "Quotation" Or mn.Tag = "DeliveryNote" Or mn.Tag = "Service" Then
            Dim f As New frmSales
            f.MdiParent = Me
            f.LoadWindow(mn.Name, mn.Tag, False, 0)
            f.Show()
            f.Activate()
        End If

        If mn.Tag = "Purchase" Or mn.Tag = "PurchaseOrder" Or mn.Tag = "ReceiptNote" Then
            Dim f As New frmPurchase
            f.MdiParent = Me
            f.LoadWindow(mn.Name, mn.Tag, False, 0)
            f.Show()
            f.Activate()
        End If

        ' Sales and purchase returns are entered in the stock journal form, not in the sales or
        ' purchase forms.
        If mn.Tag = "SalesReturn" Or mn.Tag = "PurchaseReturn" Or mn.Tag = "PhysicalStock" Then
            Dim f As New frmStockJournal
            f.MdiParent = Me
            f.LoadWindow(mn.Name, mn.Tag, False, 0)
            f.Show()
            f.Activate()
        End If

        If mn.Tag = "StockTransfer" Then
            Dim f As New frmStockTransfer
            f.MdiParent = Me
            f.LoadWindow(mn.Name, mn.Tag, False, 0)
            f.Show()
            f.Activate()
        End If

        If mn.Tag = "Receipt" Or mn.Tag = "Payment" Or mn.Tag = "CreditNote" Or mn.Tag = "DebitNote" Then
            Dim f As New frmAccounts
            f.MdiParent = Me
            f.LoadWindow(mn.Name, mn.Tag, False, 0)
            f.Show()
            f.Activate()
        End If

        If mn.Tag = "Journal" Or mn.Tag = "Contra" Or mn.Tag = "AccountsTransfer" Then
            Dim f As New frmJournal
            f.MdiParent = Me
            f.LoadWindow(mn.Name, mn.Tag, False, 0)
            f.Show()
            f.Activate()
        End If
    End Sub
    Private Sub VoucherTypeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VoucherTypeToolStripMenuItem.Click
        frmVchType.MdiParent = Me
        frmVchType.LoadWindow(False, 0)
        frmVchType.Show()
        frmVchType.Activate()
    End Sub
    ''' <summary>
    ''' Shows or hides the side panel, changes the button caption to match, and saves the new
    ''' visibility to the registry as "True" or "False".
    ''' </summary>
    Private Sub btnMenu_Click_1(sender As System.Object, e As System.EventArgs) Handles btnMenu.Click
        If plMenu.Visible = True Then
            plMenu.Visible = False
            btnMenu.Text = "Menu <<"
        Else
            plMenu.Visible = True
            btnMenu.Text = "Menu >>"
        End If
        SetRegValue("MainWindow", "SideMenu", CStr(plMenu.Visible))
    End Sub
    Private Sub StockMovementReportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles StockMovementReportToolStripMenuItem.Click
        frmStockMovementReport.MdiParent = Me
        frmStockMovementReport.Show()
        frmStockMovementReport.Activate()
    End Sub
    Private Sub CounterToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CounterToolStripMenuItem.Click
        frmCounter.MdiParent = Me
        frmCounter.Show()
        frmCounter.Activate()
    End Sub
    Private Sub GraphicalReportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GraphicalReportToolStripMenuItem.Click
        ' Exits before the report is shown when CheckPermission returns False.
        If CheckPermission("GraphicalReport", 0, True) = False Then Exit Sub
        frmGraphicalReport.MdiParent = Me
        frmGraphicalReport.Show()
        frmGraphicalReport.Activate()
    End Sub
    Private Sub ReceiptPaymentToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReceiptPaymentToolStripMenuItem.Click
        ' frmAccountsDisplay serves two reports, and the string passed to LoadWindow selects
        ' which; IncomeExpense below uses the same form.
        Dim f As New frmAccountsDisplay
        f.MdiParent = Me
        f.LoadWindow("ReceiptPayment")
        f.Show()
        f.Activate()
    End Sub

    Private Sub IncomeExpenseToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IncomeExpenseToolStripMenuItem.Click
        Dim f As New frmAccountsDisplay
        f.MdiParent = Me
        f.LoadWindow("IncomeExpense")
        f.Show()
        f.Activate()
    End Sub
    Private Sub PrintManagerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintManagerToolStripMenuItem.Click
        frmPrintManager.MdiParent = Me
        frmPrintManager.Show()
        frmPrintManager.Activate()
    End Sub
    ''' <summary>
    ''' Runs on every tick of the main timer and drives both background workers.
    ''' </summary>
    Private Sub tmMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmMain.Tick
        ' When auto sync is on, Tick counts timer ticks and the sync starts once Tick reaches
        ' GEComSyncInterval*3600. For example, an interval of 2 starts the sync on tick 7200 and
        ' then sets the count back to zero.
        If GEComAutoSync Then
            Tick += 1
            If Tick = (GEComSyncInterval * 60 * 60) Then
                bwEComSync.RunWorkerAsync()
                Tick = 0
            End If
        End If
        Try
            ' IL stays False until bwItem_DoWork has finished both loads, so every tick tries to
            ' start the loader until one run completes. RunWorkerAsync throws
            ' InvalidOperationException while the worker is still busy, and the empty Catch
            ' absorbs that on the ticks in between.
            If IL = False Then bwItem.RunWorkerAsync()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs EComSync on the worker's thread, so the UI thread keeps working during the sync.
    ''' </summary>
    Private Sub bwEComSync_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwEComSync.DoWork
        EComSync()
    End Sub
    Private Sub bwEComSync_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwEComSync.RunWorkerCompleted
        Try
            Dim str As String
            ' When the sync finished without error, e.Error is Nothing and reading Message throws;
            ' the empty Catch absorbs this.
            str = e.Error.Message
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' IL is set only after both loads return, so an exception in either one leaves IL False and
    ''' the timer tries the whole load again.
    ''' </summary>
    Private Sub bwItem_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwItem.DoWork
        LoadItem()
        LoadLedger()
        IL = True
    End Sub
    ''' <summary>
    ''' Fills dtIM with every item, including inactive ones, so the name auto-complete list offers
    ''' all item names. lstIM gets ID/code pairs only for items whose Active value reads "True".
    ''' </summary>
    Public Sub LoadItem()
        dtIM = SQL.GetDataTable("SELECT [ItemID],[ItemCode],[ItemName],[Active] FROM [tblItemMaster]")
        ' A new auto-complete collection is made each time, while lstIM is cleared and refilled in
        ' place, so the object holders of lstIM keep seeing the updated contents.
        ascIM = New AutoCompleteStringCollection()
        lstIM.Clear()
        For Each dr As DataRow In dtIM.Rows
            ascIM.Add(dr("ItemName"))
            If dr("Active").ToString = "True" Then
                lstIM.Add(New KeyValuePair(Of String, String)(dr("ItemID").ToString, dr("ItemCode").ToString))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads only active ledgers and sorts them into customer and supplier lists of ID/name pairs.
    ''' A ledger with CS set to "True" goes into both lists whatever its account group is.
    ''' Auto-complete is built from AliasName, not LedgerName.
    ''' </summary>
    Public Sub LoadLedger()
        dtLM = SQL.GetDataTable("SELECT [LedgerID],[LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[CS] FROM [tblLedger] WHERE [Active]='True'")
        ascLM = New AutoCompleteStringCollection()
        lstCUST.Clear()
        lstSUPP.Clear()
        For Each dr As DataRow In dtLM.Rows
            If dr("AccountGroup").ToString = "CUSTOMER" Or dr("CS").ToString = "True" Then
                lstCUST.Add(New KeyValuePair(Of String, String)(dr("LedgerID").ToString, dr("LedgerName").ToString))
            End If
            ascLM.Add(dr("AliasName"))
            If dr("AccountGroup").ToString = "SUPPLIER" Or dr("CS").ToString = "True" Then
                lstSUPP.Add(New KeyValuePair(Of String, String)(dr("LedgerID").ToString, dr("LedgerName").ToString))
            End If
        Next
    End Sub
    Private Sub bwItem_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwItem.RunWorkerCompleted

    End Sub
    Private Sub CounterManagerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CounterManagerToolStripMenuItem.Click
        ' Like most menu handlers here, this one uses the default form instance, so repeated
        ' clicks bring the same window forward rather than opening a new one.
        frmCounterManger.MdiParent = Me
        frmCounterManger.Show()
        frmCounterManger.Activate()
    End Sub
    Private Sub LabelPrintToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LabelPrintToolStripMenuItem.Click
        frmLabelPrint.MdiParent = Me
        frmLabelPrint.Show()
        frmLabelPrint.Activate()
    End Sub
    Private Sub QueryAnalyserToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles QueryAnalyserToolStripMenuItem.Click
        frmControlPanel.MdiParent = Me
        frmControlPanel.Show()
        frmControlPanel.Activate()
    End Sub
    Private Sub UnitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        frmUnit.MdiParent = Me
        frmUnit.Show()
        frmUnit.Activate()
    End Sub
    Private Sub MBRManagerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MBRManagerToolStripMenuItem.Click
        frmMBR.MdiParent = Me
        frmMBR.Show()
        frmMBR.Activate()
    End Sub
End Class
