Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusUserName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusProduct = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusUrl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusServerName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusType = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateCompanyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApplicatonSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OfferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemOfferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoyaltyCardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CounterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphicalReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TTMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VTMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CounterManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MigrationReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangePasswordToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MastersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManufacturerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LedgerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HSNCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CostCenterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesmanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PriceListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmployeeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DoctorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpeningStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPettySales = New System.Windows.Forms.ToolStripMenuItem()
        Me.POSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuotationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PurchaseOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeliveryReceiptToolStripSep = New System.Windows.Forms.ToolStripSeparator()
        Me.StockTransferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeliveryNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceiptNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecieptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JournalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreditDebitToolStripSep = New System.Windows.Forms.ToolStripSeparator()
        Me.CreditNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebitNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhysicalStockRegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesRepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountsReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturnReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockMovementReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GSTReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.GSTR1ReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GSTR2ReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaybookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrialBalanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceiptPaymentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncomeExpenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfitLossToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceSheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.EndOfYearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpiryListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupplierSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatchCodeSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChequeRegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvoiceImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseAllFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataMigrationMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarcodeManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarcodePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MBRManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QueryAnalyserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelPrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebAPIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EWayBillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnyDeskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTrial = New System.Windows.Forms.Label()
        Me.plMenu = New System.Windows.Forms.Panel()
        Me.btnExpiryList = New System.Windows.Forms.Button()
        Me.btnCloseAll = New System.Windows.Forms.Button()
        Me.btnCalculator = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnAnalysis = New System.Windows.Forms.Button()
        Me.btnAccReport = New System.Windows.Forms.Button()
        Me.btnSalesReport = New System.Windows.Forms.Button()
        Me.btnSupplier = New System.Windows.Forms.Button()
        Me.btnCustomer = New System.Windows.Forms.Button()
        Me.btnPayment = New System.Windows.Forms.Button()
        Me.btnPurchase = New System.Windows.Forms.Button()
        Me.btnLedger = New System.Windows.Forms.Button()
        Me.btnReceipt = New System.Windows.Forms.Button()
        Me.btnItem = New System.Windows.Forms.Button()
        Me.btnSales = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.btnStockReport = New System.Windows.Forms.Button()
        Me.btnDaybook = New System.Windows.Forms.Button()
        Me.btnMenu = New System.Windows.Forms.Button()
        Me.tmMain = New System.Windows.Forms.Timer(Me.components)
        Me.bwEComSync = New System.ComponentModel.BackgroundWorker()
        Me.bwItem = New System.ComponentModel.BackgroundWorker()
        Me.SoftwareUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.plMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusUserName, Me.ToolStripStatusProduct, Me.ToolStripStatusUrl, Me.ToolStripStatusServerName, Me.ToolStripStatusType})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 687)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.ShowItemToolTips = True
        Me.StatusStrip.Size = New System.Drawing.Size(1016, 22)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusUserName
        '
        Me.ToolStripStatusUserName.AutoSize = False
        Me.ToolStripStatusUserName.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusUserName.BorderStyle = System.Windows.Forms.Border3DStyle.Bump
        Me.ToolStripStatusUserName.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusUserName.Name = "ToolStripStatusUserName"
        Me.ToolStripStatusUserName.Size = New System.Drawing.Size(150, 17)
        '
        'ToolStripStatusProduct
        '
        Me.ToolStripStatusProduct.AutoSize = False
        Me.ToolStripStatusProduct.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusProduct.BorderStyle = System.Windows.Forms.Border3DStyle.Bump
        Me.ToolStripStatusProduct.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusProduct.Name = "ToolStripStatusProduct"
        Me.ToolStripStatusProduct.Size = New System.Drawing.Size(170, 17)
        Me.ToolStripStatusProduct.Text = "PREMIUM"
        '
        'ToolStripStatusUrl
        '
        Me.ToolStripStatusUrl.ActiveLinkColor = System.Drawing.Color.DarkOrange
        Me.ToolStripStatusUrl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusUrl.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusUrl.IsLink = True
        Me.ToolStripStatusUrl.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.ToolStripStatusUrl.LinkColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripStatusUrl.Name = "ToolStripStatusUrl"
        Me.ToolStripStatusUrl.Size = New System.Drawing.Size(361, 17)
        Me.ToolStripStatusUrl.Spring = True
        '
        'ToolStripStatusServerName
        '
        Me.ToolStripStatusServerName.AutoSize = False
        Me.ToolStripStatusServerName.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusServerName.BorderStyle = System.Windows.Forms.Border3DStyle.Bump
        Me.ToolStripStatusServerName.Name = "ToolStripStatusServerName"
        Me.ToolStripStatusServerName.Size = New System.Drawing.Size(200, 17)
        '
        'ToolStripStatusType
        '
        Me.ToolStripStatusType.AutoSize = False
        Me.ToolStripStatusType.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusType.BorderStyle = System.Windows.Forms.Border3DStyle.Bump
        Me.ToolStripStatusType.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusType.Name = "ToolStripStatusType"
        Me.ToolStripStatusType.Size = New System.Drawing.Size(120, 17)
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.MastersToolStripMenuItem, Me.TransactionsToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.AccountsToolStripMenuItem, Me.AnalysisToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1016, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateCompanyToolStripMenuItem, Me.ApplicatonSettingsToolStripMenuItem, Me.OfferToolStripMenuItem, Me.ToolStripMenuItem1, Me.RegisterToolStripMenuItem, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'CreateCompanyToolStripMenuItem
        '
        Me.CreateCompanyToolStripMenuItem.Name = "CreateCompanyToolStripMenuItem"
        Me.CreateCompanyToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.CreateCompanyToolStripMenuItem.Text = "Company"
        '
        'ApplicatonSettingsToolStripMenuItem
        '
        Me.ApplicatonSettingsToolStripMenuItem.Name = "ApplicatonSettingsToolStripMenuItem"
        Me.ApplicatonSettingsToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.ApplicatonSettingsToolStripMenuItem.Text = "Applicaton"
        '
        'OfferToolStripMenuItem
        '
        Me.OfferToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ItemOfferToolStripMenuItem, Me.SchemeToolStripMenuItem})
        Me.OfferToolStripMenuItem.Name = "OfferToolStripMenuItem"
        Me.OfferToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.OfferToolStripMenuItem.Text = "Offers"
        '
        'ItemOfferToolStripMenuItem
        '
        Me.ItemOfferToolStripMenuItem.Name = "ItemOfferToolStripMenuItem"
        Me.ItemOfferToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.ItemOfferToolStripMenuItem.Text = "Item Offer"
        '
        'LoyaltyCardToolStripMenuItem
        '
        Me.LoyaltyCardToolStripMenuItem.Name = "LoyaltyCardToolStripMenuItem"
        Me.LoyaltyCardToolStripMenuItem.Text = "Loyalty Card"
        '
        'CounterToolStripMenuItem
        '
        Me.CounterToolStripMenuItem.Name = "CounterToolStripMenuItem"
        Me.CounterToolStripMenuItem.Text = "Counter"
        '
        'GraphicalReportToolStripMenuItem
        '
        Me.GraphicalReportToolStripMenuItem.Name = "GraphicalReportToolStripMenuItem"
        Me.GraphicalReportToolStripMenuItem.Text = "Graphical Report"
        '
        'TTMToolStripMenuItem
        '
        Me.TTMToolStripMenuItem.Name = "TTMToolStripMenuItem"
        Me.TTMToolStripMenuItem.Text = "Transaction Transfer (TTM)"
        '
        'VTMToolStripMenuItem
        '
        Me.VTMToolStripMenuItem.Name = "VTMToolStripMenuItem"
        Me.VTMToolStripMenuItem.Text = "Voucher Transfer (VTM)"
        '
        'CounterManagerToolStripMenuItem
        '
        Me.CounterManagerToolStripMenuItem.Name = "CounterManagerToolStripMenuItem"
        Me.CounterManagerToolStripMenuItem.Text = "Counter Manager"
        '
        'MigrationReportToolStripMenuItem
        '
        Me.MigrationReportToolStripMenuItem.Name = "MigrationReportToolStripMenuItem"
        Me.MigrationReportToolStripMenuItem.Text = "Migration Report"
        '
        'SchemeToolStripMenuItem
        '
        Me.SchemeToolStripMenuItem.Name = "SchemeToolStripMenuItem"
        Me.SchemeToolStripMenuItem.Text = "Scheme"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserGroupToolStripMenuItem, Me.UserToolStripMenuItem, Me.ChangePasswordToolStripMenuItem1, Me.ToolStripSeparator7, Me.LogToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripMenuItem1.Text = "User"
        '
        'UserGroupToolStripMenuItem
        '
        Me.UserGroupToolStripMenuItem.Name = "UserGroupToolStripMenuItem"
        Me.UserGroupToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.UserGroupToolStripMenuItem.Text = "User Group"
        '
        'UserToolStripMenuItem
        '
        Me.UserToolStripMenuItem.Name = "UserToolStripMenuItem"
        Me.UserToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.UserToolStripMenuItem.Text = "User"
        '
        'ChangePasswordToolStripMenuItem1
        '
        Me.ChangePasswordToolStripMenuItem1.Name = "ChangePasswordToolStripMenuItem1"
        Me.ChangePasswordToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
        Me.ChangePasswordToolStripMenuItem1.Text = "Change Password"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(165, 6)
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.LogToolStripMenuItem.Text = "Logoff"
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(129, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'MastersToolStripMenuItem
        '
        Me.MastersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CategoryToolStripMenuItem, Me.ItemMasterToolStripMenuItem, Me.ManufacturerToolStripMenuItem, Me.AccountGroupToolStripMenuItem, Me.LedgerToolStripMenuItem, Me.CustomerToolStripMenuItem, Me.SupplierToolStripMenuItem, Me.HSNCodeToolStripMenuItem, Me.VoucherTypeToolStripMenuItem, Me.CostCenterToolStripMenuItem, Me.SalesmanToolStripMenuItem, Me.PriceListToolStripMenuItem, Me.UnitToolStripMenuItem, Me.EmployeeToolStripMenuItem, Me.AgentToolStripMenuItem, Me.AreaToolStripMenuItem, Me.DoctorToolStripMenuItem, Me.LoyaltyCardToolStripMenuItem, Me.CounterToolStripMenuItem})
        Me.MastersToolStripMenuItem.Name = "MastersToolStripMenuItem"
        Me.MastersToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.MastersToolStripMenuItem.Text = "Masters"
        '
        'CategoryToolStripMenuItem
        '
        Me.CategoryToolStripMenuItem.Name = "CategoryToolStripMenuItem"
        Me.CategoryToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.CategoryToolStripMenuItem.Text = "Category"
        '
        'ItemMasterToolStripMenuItem
        '
        Me.ItemMasterToolStripMenuItem.Name = "ItemMasterToolStripMenuItem"
        Me.ItemMasterToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ItemMasterToolStripMenuItem.Text = "Item Master"
        '
        'ManufacturerToolStripMenuItem
        '
        Me.ManufacturerToolStripMenuItem.Name = "ManufacturerToolStripMenuItem"
        Me.ManufacturerToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ManufacturerToolStripMenuItem.Text = "Manufacturer"
        '
        'AccountGroupToolStripMenuItem
        '
        Me.AccountGroupToolStripMenuItem.Name = "AccountGroupToolStripMenuItem"
        Me.AccountGroupToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.AccountGroupToolStripMenuItem.Text = "Account Group"
        '
        'LedgerToolStripMenuItem
        '
        Me.LedgerToolStripMenuItem.Name = "LedgerToolStripMenuItem"
        Me.LedgerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LedgerToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.LedgerToolStripMenuItem.Text = "Ledger"
        '
        'CustomerToolStripMenuItem
        '
        Me.CustomerToolStripMenuItem.Name = "CustomerToolStripMenuItem"
        Me.CustomerToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.CustomerToolStripMenuItem.Text = "Customer"
        '
        'SupplierToolStripMenuItem
        '
        Me.SupplierToolStripMenuItem.Name = "SupplierToolStripMenuItem"
        Me.SupplierToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SupplierToolStripMenuItem.Text = "Supplier"
        '
        'HSNCodeToolStripMenuItem
        '
        Me.HSNCodeToolStripMenuItem.Name = "HSNCodeToolStripMenuItem"
        Me.HSNCodeToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.HSNCodeToolStripMenuItem.Text = "HSN Code"
        '
        'VoucherTypeToolStripMenuItem
        '
        Me.VoucherTypeToolStripMenuItem.Name = "VoucherTypeToolStripMenuItem"
        Me.VoucherTypeToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.VoucherTypeToolStripMenuItem.Text = "Voucher Type"
        '
        'CostCenterToolStripMenuItem
        '
        Me.CostCenterToolStripMenuItem.Name = "CostCenterToolStripMenuItem"
        Me.CostCenterToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.CostCenterToolStripMenuItem.Text = "Cost Center"
        '
        'SalesmanToolStripMenuItem
        '
        Me.SalesmanToolStripMenuItem.Name = "SalesmanToolStripMenuItem"
        Me.SalesmanToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SalesmanToolStripMenuItem.Text = "Salesman"
        '
        'PriceListToolStripMenuItem
        '
        Me.PriceListToolStripMenuItem.Name = "PriceListToolStripMenuItem"
        Me.PriceListToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.PriceListToolStripMenuItem.Text = "Price List"
        '
        'UnitToolStripMenuItem
        '
        Me.UnitToolStripMenuItem.Name = "UnitToolStripMenuItem"
        Me.UnitToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.UnitToolStripMenuItem.Text = "Unit"
        '
        'EmployeeToolStripMenuItem
        '
        Me.EmployeeToolStripMenuItem.Name = "EmployeeToolStripMenuItem"
        Me.EmployeeToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EmployeeToolStripMenuItem.Text = "Employee"
        '
        'AgentToolStripMenuItem
        '
        Me.AgentToolStripMenuItem.Name = "AgentToolStripMenuItem"
        Me.AgentToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.AgentToolStripMenuItem.Text = "Agent"
        '
        'AreaToolStripMenuItem
        '
        Me.AreaToolStripMenuItem.Name = "AreaToolStripMenuItem"
        Me.AreaToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.AreaToolStripMenuItem.Text = "Area"
        Me.AreaToolStripMenuItem.Visible = False
        '
        'DoctorToolStripMenuItem
        '
        Me.DoctorToolStripMenuItem.Name = "DoctorToolStripMenuItem"
        Me.DoctorToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.DoctorToolStripMenuItem.Text = "Doctor"
        '
        'TransactionsToolStripMenuItem
        '
        Me.TransactionsToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.TransactionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpeningStockToolStripMenuItem, Me.SalesOrderToolStripMenuItem, Me.SalesToolStripMenuItem, Me.ToolStripMenuPettySales, Me.POSToolStripMenuItem, Me.QuotationToolStripMenuItem, Me.SalesReturnToolStripMenuItem, Me.ToolStripSeparator2, Me.PurchaseOrderToolStripMenuItem, Me.PurchaseToolStripMenuItem, Me.PurchaseReturnToolStripMenuItem, Me.DeliveryReceiptToolStripSep, Me.StockTransferToolStripMenuItem, Me.DeliveryNoteToolStripMenuItem, Me.ReceiptNoteToolStripMenuItem, Me.ToolStripSeparator1, Me.RecieptToolStripMenuItem, Me.PaymentToolStripMenuItem, Me.JournalToolStripMenuItem, Me.ContraToolStripMenuItem, Me.CreditDebitToolStripSep, Me.CreditNoteToolStripMenuItem, Me.DebitNoteToolStripMenuItem, Me.PhysicalStockRegisterToolStripMenuItem, Me.ProductionToolStripMenuItem, Me.ServiceToolStripMenuItem})
        Me.TransactionsToolStripMenuItem.Name = "TransactionsToolStripMenuItem"
        Me.TransactionsToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.TransactionsToolStripMenuItem.Text = "Transactions"
        '
        'OpeningStockToolStripMenuItem
        '
        Me.OpeningStockToolStripMenuItem.Name = "OpeningStockToolStripMenuItem"
        Me.OpeningStockToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpeningStockToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.OpeningStockToolStripMenuItem.Text = "Opening Stock"
        '
        'SalesOrderToolStripMenuItem
        '
        Me.SalesOrderToolStripMenuItem.Name = "SalesOrderToolStripMenuItem"
        Me.SalesOrderToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.SalesOrderToolStripMenuItem.Text = "Sales Order"
        '
        'SalesToolStripMenuItem
        '
        Me.SalesToolStripMenuItem.Name = "SalesToolStripMenuItem"
        Me.SalesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SalesToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.SalesToolStripMenuItem.Text = "Sales"
        '
        'ToolStripMenuPettySales
        '
        Me.ToolStripMenuPettySales.Name = "ToolStripMenuPettySales"
        Me.ToolStripMenuPettySales.Size = New System.Drawing.Size(233, 22)
        Me.ToolStripMenuPettySales.Text = "Petty Sales"
        '
        'POSToolStripMenuItem
        '
        Me.POSToolStripMenuItem.Name = "POSToolStripMenuItem"
        Me.POSToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.POSToolStripMenuItem.Text = "POS"
        '
        'QuotationToolStripMenuItem
        '
        Me.QuotationToolStripMenuItem.Name = "QuotationToolStripMenuItem"
        Me.QuotationToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.QuotationToolStripMenuItem.Text = "Quotation"
        '
        'SalesReturnToolStripMenuItem
        '
        Me.SalesReturnToolStripMenuItem.Name = "SalesReturnToolStripMenuItem"
        Me.SalesReturnToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SalesReturnToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.SalesReturnToolStripMenuItem.Text = "Sales Return"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(230, 6)
        '
        'PurchaseOrderToolStripMenuItem
        '
        Me.PurchaseOrderToolStripMenuItem.Name = "PurchaseOrderToolStripMenuItem"
        Me.PurchaseOrderToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.PurchaseOrderToolStripMenuItem.Text = "Purchase Order"
        '
        'PurchaseToolStripMenuItem
        '
        Me.PurchaseToolStripMenuItem.Name = "PurchaseToolStripMenuItem"
        Me.PurchaseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PurchaseToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.PurchaseToolStripMenuItem.Text = "Purchase"
        '
        'PurchaseReturnToolStripMenuItem
        '
        Me.PurchaseReturnToolStripMenuItem.Name = "PurchaseReturnToolStripMenuItem"
        Me.PurchaseReturnToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PurchaseReturnToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.PurchaseReturnToolStripMenuItem.Text = "Purchase Return"
        '
        'DeliveryReceiptToolStripSep
        '
        Me.DeliveryReceiptToolStripSep.Name = "DeliveryReceiptToolStripSep"
        Me.DeliveryReceiptToolStripSep.Size = New System.Drawing.Size(230, 6)
        '
        'StockTransferToolStripMenuItem
        '
        Me.StockTransferToolStripMenuItem.Name = "StockTransferToolStripMenuItem"
        Me.StockTransferToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.StockTransferToolStripMenuItem.Text = "Stock Transfer"
        '
        'DeliveryNoteToolStripMenuItem
        '
        Me.DeliveryNoteToolStripMenuItem.Name = "DeliveryNoteToolStripMenuItem"
        Me.DeliveryNoteToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.DeliveryNoteToolStripMenuItem.Text = "Delivery Note"
        '
        'ReceiptNoteToolStripMenuItem
        '
        Me.ReceiptNoteToolStripMenuItem.Name = "ReceiptNoteToolStripMenuItem"
        Me.ReceiptNoteToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ReceiptNoteToolStripMenuItem.Text = "Receipt Note"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(230, 6)
        '
        'RecieptToolStripMenuItem
        '
        Me.RecieptToolStripMenuItem.Name = "RecieptToolStripMenuItem"
        Me.RecieptToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RecieptToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.RecieptToolStripMenuItem.Text = "Receipt"
        '
        'PaymentToolStripMenuItem
        '
        Me.PaymentToolStripMenuItem.Name = "PaymentToolStripMenuItem"
        Me.PaymentToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.PaymentToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.PaymentToolStripMenuItem.Text = "Payment"
        '
        'JournalToolStripMenuItem
        '
        Me.JournalToolStripMenuItem.Name = "JournalToolStripMenuItem"
        Me.JournalToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.JournalToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.JournalToolStripMenuItem.Text = "Journal"
        '
        'ContraToolStripMenuItem
        '
        Me.ContraToolStripMenuItem.Name = "ContraToolStripMenuItem"
        Me.ContraToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ContraToolStripMenuItem.Text = "Contra"
        '
        'CreditDebitToolStripSep
        '
        Me.CreditDebitToolStripSep.Name = "CreditDebitToolStripSep"
        Me.CreditDebitToolStripSep.Size = New System.Drawing.Size(230, 6)
        '
        'CreditNoteToolStripMenuItem
        '
        Me.CreditNoteToolStripMenuItem.Name = "CreditNoteToolStripMenuItem"
        Me.CreditNoteToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.CreditNoteToolStripMenuItem.Text = "Credit Note"
        Me.CreditNoteToolStripMenuItem.Visible = False
        '
        'DebitNoteToolStripMenuItem
        '
        Me.DebitNoteToolStripMenuItem.Name = "DebitNoteToolStripMenuItem"
        Me.DebitNoteToolStripMenuItem.ShowShortcutKeys = False
        Me.DebitNoteToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.DebitNoteToolStripMenuItem.Text = "Debit Note"
        Me.DebitNoteToolStripMenuItem.Visible = False
        '
        'PhysicalStockRegisterToolStripMenuItem
        '
        Me.PhysicalStockRegisterToolStripMenuItem.Name = "PhysicalStockRegisterToolStripMenuItem"
        Me.PhysicalStockRegisterToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.PhysicalStockRegisterToolStripMenuItem.Text = "Physical Stock Register "
        '
        'ProductionToolStripMenuItem
        '
        Me.ProductionToolStripMenuItem.Name = "ProductionToolStripMenuItem"
        Me.ProductionToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ProductionToolStripMenuItem.Text = "Production"
        '
        'ServiceToolStripMenuItem
        '
        Me.ServiceToolStripMenuItem.Name = "ServiceToolStripMenuItem"
        Me.ServiceToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ServiceToolStripMenuItem.Text = "Service Receipt"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesRepToolStripMenuItem, Me.StockReportsToolStripMenuItem, Me.PurchaseReportsToolStripMenuItem, Me.AccountsReportsToolStripMenuItem, Me.OrderReportsToolStripMenuItem, Me.ReturnReportsToolStripMenuItem, Me.VoucherReportToolStripMenuItem, Me.StockMovementReportToolStripMenuItem, Me.GSTReportsToolStripMenuItem, Me.ToolStripSeparator8, Me.GSTR1ReturnToolStripMenuItem, Me.GSTR2ReturnToolStripMenuItem, Me.GraphicalReportToolStripMenuItem})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'SalesRepToolStripMenuItem
        '
        Me.SalesRepToolStripMenuItem.Name = "SalesRepToolStripMenuItem"
        Me.SalesRepToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.SalesRepToolStripMenuItem.Text = "Sales Reports"
        '
        'StockReportsToolStripMenuItem
        '
        Me.StockReportsToolStripMenuItem.Name = "StockReportsToolStripMenuItem"
        Me.StockReportsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.StockReportsToolStripMenuItem.Text = "Stock Reports"
        '
        'PurchaseReportsToolStripMenuItem
        '
        Me.PurchaseReportsToolStripMenuItem.Name = "PurchaseReportsToolStripMenuItem"
        Me.PurchaseReportsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.PurchaseReportsToolStripMenuItem.Text = "Purchase Reports"
        '
        'AccountsReportsToolStripMenuItem
        '
        Me.AccountsReportsToolStripMenuItem.Name = "AccountsReportsToolStripMenuItem"
        Me.AccountsReportsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AccountsReportsToolStripMenuItem.Text = "Accounts Reports"
        '
        'OrderReportsToolStripMenuItem
        '
        Me.OrderReportsToolStripMenuItem.Name = "OrderReportsToolStripMenuItem"
        Me.OrderReportsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.OrderReportsToolStripMenuItem.Text = "Order Reports"
        '
        'ReturnReportsToolStripMenuItem
        '
        Me.ReturnReportsToolStripMenuItem.Name = "ReturnReportsToolStripMenuItem"
        Me.ReturnReportsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ReturnReportsToolStripMenuItem.Text = "Return Reports"
        '
        'VoucherReportToolStripMenuItem
        '
        Me.VoucherReportToolStripMenuItem.Name = "VoucherReportToolStripMenuItem"
        Me.VoucherReportToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.VoucherReportToolStripMenuItem.Text = "Voucher Report"
        '
        'StockMovementReportToolStripMenuItem
        '
        Me.StockMovementReportToolStripMenuItem.Name = "StockMovementReportToolStripMenuItem"
        Me.StockMovementReportToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.StockMovementReportToolStripMenuItem.Text = "Stock Movement Report"
        Me.StockMovementReportToolStripMenuItem.Visible = False
        '
        'GSTReportsToolStripMenuItem
        '
        Me.GSTReportsToolStripMenuItem.Name = "GSTReportsToolStripMenuItem"
        Me.GSTReportsToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.GSTReportsToolStripMenuItem.Text = "GST Reports"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(199, 6)
        '
        'GSTR1ReturnToolStripMenuItem
        '
        Me.GSTR1ReturnToolStripMenuItem.Name = "GSTR1ReturnToolStripMenuItem"
        Me.GSTR1ReturnToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.GSTR1ReturnToolStripMenuItem.Text = "GSTR1 Return"
        '
        'GSTR2ReturnToolStripMenuItem
        '
        Me.GSTR2ReturnToolStripMenuItem.Name = "GSTR2ReturnToolStripMenuItem"
        Me.GSTR2ReturnToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.GSTR2ReturnToolStripMenuItem.Text = "GSTR2 Return"
        '
        'AccountsToolStripMenuItem
        '
        Me.AccountsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DaybookToolStripMenuItem, Me.TrialBalanceToolStripMenuItem, Me.ReceiptPaymentToolStripMenuItem, Me.IncomeExpenseToolStripMenuItem, Me.ProfitLossToolStripMenuItem, Me.BalanceSheetToolStripMenuItem, Me.ToolStripSeparator4, Me.EndOfYearToolStripMenuItem})
        Me.AccountsToolStripMenuItem.Name = "AccountsToolStripMenuItem"
        Me.AccountsToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.AccountsToolStripMenuItem.Text = "Accounts"
        '
        'DaybookToolStripMenuItem
        '
        Me.DaybookToolStripMenuItem.Name = "DaybookToolStripMenuItem"
        Me.DaybookToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.DaybookToolStripMenuItem.Text = "Daybook"
        '
        'TrialBalanceToolStripMenuItem
        '
        Me.TrialBalanceToolStripMenuItem.Name = "TrialBalanceToolStripMenuItem"
        Me.TrialBalanceToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TrialBalanceToolStripMenuItem.Text = "Trial Balance"
        '
        'ReceiptPaymentToolStripMenuItem
        '
        Me.ReceiptPaymentToolStripMenuItem.Name = "ReceiptPaymentToolStripMenuItem"
        Me.ReceiptPaymentToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ReceiptPaymentToolStripMenuItem.Text = "Receipt && Payment Account"
        '
        'IncomeExpenseToolStripMenuItem
        '
        Me.IncomeExpenseToolStripMenuItem.Name = "IncomeExpenseToolStripMenuItem"
        Me.IncomeExpenseToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.IncomeExpenseToolStripMenuItem.Text = "Income && Expenditure Account"
        '
        'ProfitLossToolStripMenuItem
        '
        Me.ProfitLossToolStripMenuItem.Name = "ProfitLossToolStripMenuItem"
        Me.ProfitLossToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ProfitLossToolStripMenuItem.Text = "Profit && Loss Account"
        '
        'BalanceSheetToolStripMenuItem
        '
        Me.BalanceSheetToolStripMenuItem.Name = "BalanceSheetToolStripMenuItem"
        Me.BalanceSheetToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.BalanceSheetToolStripMenuItem.Text = "Balance Sheet"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(238, 6)
        '
        'EndOfYearToolStripMenuItem
        '
        Me.EndOfYearToolStripMenuItem.Name = "EndOfYearToolStripMenuItem"
        Me.EndOfYearToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.EndOfYearToolStripMenuItem.Text = "End of Year"
        '
        'AnalysisToolStripMenuItem
        '
        Me.AnalysisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditWindowToolStripMenuItem, Me.StockHistoryToolStripMenuItem, Me.LogWindowToolStripMenuItem, Me.ExpiryListToolStripMenuItem, Me.ItemSearchToolStripMenuItem, Me.CustomerSearchToolStripMenuItem, Me.SupplierSearchToolStripMenuItem, Me.BatchCodeSearchToolStripMenuItem, Me.ChequeRegisterToolStripMenuItem, Me.InvoiceImportToolStripMenuItem, Me.ToolStripSeparator9, Me.CloseAllFormsToolStripMenuItem, Me.TestToolStripMenuItem})
        Me.AnalysisToolStripMenuItem.Name = "AnalysisToolStripMenuItem"
        Me.AnalysisToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.AnalysisToolStripMenuItem.Text = "Windows"
        '
        'EditWindowToolStripMenuItem
        '
        Me.EditWindowToolStripMenuItem.Name = "EditWindowToolStripMenuItem"
        Me.EditWindowToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.EditWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.EditWindowToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.EditWindowToolStripMenuItem.Text = "Analysis Window"
        '
        'StockHistoryToolStripMenuItem
        '
        Me.StockHistoryToolStripMenuItem.Name = "StockHistoryToolStripMenuItem"
        Me.StockHistoryToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.StockHistoryToolStripMenuItem.Text = "Stock History"
        '
        'LogWindowToolStripMenuItem
        '
        Me.LogWindowToolStripMenuItem.Name = "LogWindowToolStripMenuItem"
        Me.LogWindowToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.LogWindowToolStripMenuItem.Text = "Log Window"
        '
        'ExpiryListToolStripMenuItem
        '
        Me.ExpiryListToolStripMenuItem.Name = "ExpiryListToolStripMenuItem"
        Me.ExpiryListToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ExpiryListToolStripMenuItem.Text = "Expiry List"
        '
        'ItemSearchToolStripMenuItem
        '
        Me.ItemSearchToolStripMenuItem.Name = "ItemSearchToolStripMenuItem"
        Me.ItemSearchToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ItemSearchToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ItemSearchToolStripMenuItem.Text = "Item Search"
        '
        'CustomerSearchToolStripMenuItem
        '
        Me.CustomerSearchToolStripMenuItem.Name = "CustomerSearchToolStripMenuItem"
        Me.CustomerSearchToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.CustomerSearchToolStripMenuItem.Text = "Customer Search"
        '
        'SupplierSearchToolStripMenuItem
        '
        Me.SupplierSearchToolStripMenuItem.Name = "SupplierSearchToolStripMenuItem"
        Me.SupplierSearchToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.SupplierSearchToolStripMenuItem.Text = "Supplier Search"
        '
        'BatchCodeSearchToolStripMenuItem
        '
        Me.BatchCodeSearchToolStripMenuItem.Name = "BatchCodeSearchToolStripMenuItem"
        Me.BatchCodeSearchToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.BatchCodeSearchToolStripMenuItem.Text = "Batch Code Search"
        '
        'ChequeRegisterToolStripMenuItem
        '
        Me.ChequeRegisterToolStripMenuItem.Name = "ChequeRegisterToolStripMenuItem"
        Me.ChequeRegisterToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ChequeRegisterToolStripMenuItem.Text = "Cheque Register"
        '
        'InvoiceImportToolStripMenuItem
        '
        Me.InvoiceImportToolStripMenuItem.Name = "InvoiceImportToolStripMenuItem"
        Me.InvoiceImportToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.InvoiceImportToolStripMenuItem.Text = "Invoice Import "
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(201, 6)
        '
        'CloseAllFormsToolStripMenuItem
        '
        Me.CloseAllFormsToolStripMenuItem.Name = "CloseAllFormsToolStripMenuItem"
        Me.CloseAllFormsToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.CloseAllFormsToolStripMenuItem.Text = "Close All Forms"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.TestToolStripMenuItem.Text = "test"
        Me.TestToolStripMenuItem.Visible = False
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackupToolStripMenuItem, Me.DataMigrationMenuItem, Me.BarcodeManagerToolStripMenuItem, Me.BarcodePrintToolStripMenuItem, Me.MBRManagerToolStripMenuItem, Me.PrintManagerToolStripMenuItem, Me.QueryAnalyserToolStripMenuItem, Me.LabelPrintToolStripMenuItem, Me.WebAPIToolStripMenuItem, Me.EWayBillToolStripMenuItem, Me.MessageToolStripMenuItem, Me.ToolStripSeparator5, Me.CalculatorToolStripMenuItem, Me.TTMToolStripMenuItem, Me.VTMToolStripMenuItem, Me.CounterManagerToolStripMenuItem, Me.MigrationReportToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.ToolsToolStripMenuItem.Text = "Utilities"
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        Me.BackupToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BackupToolStripMenuItem.Text = "Backup && Restore"
        '
        'DataMigrationMenuItem
        '
        Me.DataMigrationMenuItem.Name = "DataMigrationMenuItem"
        Me.DataMigrationMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DataMigrationMenuItem.Text = "Data Migration"
        '
        'BarcodeManagerToolStripMenuItem
        '
        Me.BarcodeManagerToolStripMenuItem.Name = "BarcodeManagerToolStripMenuItem"
        Me.BarcodeManagerToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BarcodeManagerToolStripMenuItem.Text = "Barcode Manager"
        '
        'BarcodePrintToolStripMenuItem
        '
        Me.BarcodePrintToolStripMenuItem.Name = "BarcodePrintToolStripMenuItem"
        Me.BarcodePrintToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BarcodePrintToolStripMenuItem.Text = "Barcode Print"
        '
        'MBRManagerToolStripMenuItem
        '
        Me.MBRManagerToolStripMenuItem.Name = "MBRManagerToolStripMenuItem"
        Me.MBRManagerToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.MBRManagerToolStripMenuItem.Text = "MBR Manager"
        '
        'PrintManagerToolStripMenuItem
        '
        Me.PrintManagerToolStripMenuItem.Name = "PrintManagerToolStripMenuItem"
        Me.PrintManagerToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PrintManagerToolStripMenuItem.Text = "Print Manager"
        '
        'QueryAnalyserToolStripMenuItem
        '
        Me.QueryAnalyserToolStripMenuItem.Name = "QueryAnalyserToolStripMenuItem"
        Me.QueryAnalyserToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.QueryAnalyserToolStripMenuItem.Text = "Query Analyser"
        Me.QueryAnalyserToolStripMenuItem.Visible = False
        '
        'LabelPrintToolStripMenuItem
        '
        Me.LabelPrintToolStripMenuItem.Name = "LabelPrintToolStripMenuItem"
        Me.LabelPrintToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.LabelPrintToolStripMenuItem.Text = "Label Print"
        '
        'WebAPIToolStripMenuItem
        '
        Me.WebAPIToolStripMenuItem.Name = "WebAPIToolStripMenuItem"
        Me.WebAPIToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.WebAPIToolStripMenuItem.Text = "Live App API"
        '
        'EWayBillToolStripMenuItem
        '
        Me.EWayBillToolStripMenuItem.Name = "EWayBillToolStripMenuItem"
        Me.EWayBillToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.EWayBillToolStripMenuItem.Text = "E - Way Bill"
        '
        'MessageToolStripMenuItem
        '
        Me.MessageToolStripMenuItem.Name = "MessageToolStripMenuItem"
        Me.MessageToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.MessageToolStripMenuItem.Text = "Message"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(165, 6)
        '
        'CalculatorToolStripMenuItem
        '
        Me.CalculatorToolStripMenuItem.Name = "CalculatorToolStripMenuItem"
        Me.CalculatorToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.CalculatorToolStripMenuItem.Text = "Calculator"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SoftwareUpdateToolStripMenuItem, Me.AnyDeskToolStripMenuItem, Me.ProductInfoToolStripMenuItem, Me.ToolStripSeparator6, Me.AboutUsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AnyDeskToolStripMenuItem
        '
        Me.AnyDeskToolStripMenuItem.Name = "AnyDeskToolStripMenuItem"
        Me.AnyDeskToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AnyDeskToolStripMenuItem.Text = "AnyDesk"
        '
        'ProductInfoToolStripMenuItem
        '
        Me.ProductInfoToolStripMenuItem.Name = "ProductInfoToolStripMenuItem"
        Me.ProductInfoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ProductInfoToolStripMenuItem.Text = "Product Info"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(177, 6)
        '
        'AboutUsToolStripMenuItem
        '
        Me.AboutUsToolStripMenuItem.Name = "AboutUsToolStripMenuItem"
        Me.AboutUsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AboutUsToolStripMenuItem.Text = "About Us"
        '
        'lblTrial
        '
        Me.lblTrial.AutoSize = True
        Me.lblTrial.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblTrial.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTrial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTrial.Location = New System.Drawing.Point(665, 5)
        Me.lblTrial.Name = "lblTrial"
        Me.lblTrial.Size = New System.Drawing.Size(69, 15)
        Me.lblTrial.TabIndex = 3
        Me.lblTrial.Text = "Trial Version"
        '
        'plMenu
        '
        Me.plMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(134, Byte), Integer))
        Me.plMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plMenu.Controls.Add(Me.btnExpiryList)
        Me.plMenu.Controls.Add(Me.btnCloseAll)
        Me.plMenu.Controls.Add(Me.btnCalculator)
        Me.plMenu.Controls.Add(Me.Label15)
        Me.plMenu.Controls.Add(Me.Label2)
        Me.plMenu.Controls.Add(Me.btnAnalysis)
        Me.plMenu.Controls.Add(Me.btnAccReport)
        Me.plMenu.Controls.Add(Me.btnSalesReport)
        Me.plMenu.Controls.Add(Me.btnSupplier)
        Me.plMenu.Controls.Add(Me.btnCustomer)
        Me.plMenu.Controls.Add(Me.btnPayment)
        Me.plMenu.Controls.Add(Me.btnPurchase)
        Me.plMenu.Controls.Add(Me.btnLedger)
        Me.plMenu.Controls.Add(Me.btnReceipt)
        Me.plMenu.Controls.Add(Me.btnItem)
        Me.plMenu.Controls.Add(Me.btnSales)
        Me.plMenu.Controls.Add(Me.btnJournal)
        Me.plMenu.Controls.Add(Me.btnStockReport)
        Me.plMenu.Controls.Add(Me.btnDaybook)
        Me.plMenu.Enabled = False
        Me.plMenu.Location = New System.Drawing.Point(902, 24)
        Me.plMenu.Name = "plMenu"
        Me.plMenu.Size = New System.Drawing.Size(113, 662)
        Me.plMenu.TabIndex = 1
        '
        'btnExpiryList
        '
        Me.btnExpiryList.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnExpiryList.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExpiryList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExpiryList.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExpiryList.ForeColor = System.Drawing.Color.Black
        Me.btnExpiryList.Location = New System.Drawing.Point(1, 325)
        Me.btnExpiryList.Name = "btnExpiryList"
        Me.btnExpiryList.Size = New System.Drawing.Size(108, 30)
        Me.btnExpiryList.TabIndex = 28
        Me.btnExpiryList.Text = "Expiry List"
        Me.btnExpiryList.UseVisualStyleBackColor = False
        '
        'btnCloseAll
        '
        Me.btnCloseAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnCloseAll.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCloseAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCloseAll.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCloseAll.ForeColor = System.Drawing.Color.Black
        Me.btnCloseAll.Location = New System.Drawing.Point(1, 511)
        Me.btnCloseAll.Name = "btnCloseAll"
        Me.btnCloseAll.Size = New System.Drawing.Size(108, 30)
        Me.btnCloseAll.TabIndex = 12
        Me.btnCloseAll.Text = "Close All"
        Me.btnCloseAll.UseVisualStyleBackColor = False
        '
        'btnCalculator
        '
        Me.btnCalculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnCalculator.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCalculator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalculator.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCalculator.ForeColor = System.Drawing.Color.Black
        Me.btnCalculator.Location = New System.Drawing.Point(1, 480)
        Me.btnCalculator.Name = "btnCalculator"
        Me.btnCalculator.Size = New System.Drawing.Size(108, 30)
        Me.btnCalculator.TabIndex = 12
        Me.btnCalculator.Text = "Calculator"
        Me.btnCalculator.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(109, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(4, 487)
        Me.Label15.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 493)
        Me.Label2.TabIndex = 5
        '
        'btnAnalysis
        '
        Me.btnAnalysis.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnAnalysis.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAnalysis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnalysis.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAnalysis.ForeColor = System.Drawing.Color.Black
        Me.btnAnalysis.Location = New System.Drawing.Point(1, 46)
        Me.btnAnalysis.Name = "btnAnalysis"
        Me.btnAnalysis.Size = New System.Drawing.Size(108, 30)
        Me.btnAnalysis.TabIndex = 8
        Me.btnAnalysis.Text = "Analysis"
        Me.btnAnalysis.UseVisualStyleBackColor = False
        '
        'btnAccReport
        '
        Me.btnAccReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnAccReport.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAccReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccReport.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAccReport.ForeColor = System.Drawing.Color.Black
        Me.btnAccReport.Location = New System.Drawing.Point(1, 418)
        Me.btnAccReport.Name = "btnAccReport"
        Me.btnAccReport.Size = New System.Drawing.Size(108, 30)
        Me.btnAccReport.TabIndex = 10
        Me.btnAccReport.Text = "Account Report"
        Me.btnAccReport.UseVisualStyleBackColor = False
        '
        'btnSalesReport
        '
        Me.btnSalesReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnSalesReport.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSalesReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalesReport.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSalesReport.ForeColor = System.Drawing.Color.Black
        Me.btnSalesReport.Location = New System.Drawing.Point(1, 356)
        Me.btnSalesReport.Name = "btnSalesReport"
        Me.btnSalesReport.Size = New System.Drawing.Size(108, 30)
        Me.btnSalesReport.TabIndex = 9
        Me.btnSalesReport.Text = "Sales Report"
        Me.btnSalesReport.UseVisualStyleBackColor = False
        '
        'btnSupplier
        '
        Me.btnSupplier.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnSupplier.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSupplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSupplier.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSupplier.ForeColor = System.Drawing.Color.Black
        Me.btnSupplier.Location = New System.Drawing.Point(1, 232)
        Me.btnSupplier.Name = "btnSupplier"
        Me.btnSupplier.Size = New System.Drawing.Size(108, 30)
        Me.btnSupplier.TabIndex = 5
        Me.btnSupplier.Text = "Supplier"
        Me.btnSupplier.UseVisualStyleBackColor = False
        '
        'btnCustomer
        '
        Me.btnCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnCustomer.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCustomer.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCustomer.ForeColor = System.Drawing.Color.Black
        Me.btnCustomer.Location = New System.Drawing.Point(1, 139)
        Me.btnCustomer.Name = "btnCustomer"
        Me.btnCustomer.Size = New System.Drawing.Size(108, 30)
        Me.btnCustomer.TabIndex = 2
        Me.btnCustomer.Text = "Customer"
        Me.btnCustomer.UseVisualStyleBackColor = False
        '
        'btnPayment
        '
        Me.btnPayment.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnPayment.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPayment.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnPayment.ForeColor = System.Drawing.Color.Black
        Me.btnPayment.Location = New System.Drawing.Point(1, 201)
        Me.btnPayment.Name = "btnPayment"
        Me.btnPayment.Size = New System.Drawing.Size(108, 30)
        Me.btnPayment.TabIndex = 4
        Me.btnPayment.Text = "Payment"
        Me.btnPayment.UseVisualStyleBackColor = False
        '
        'btnPurchase
        '
        Me.btnPurchase.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnPurchase.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPurchase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPurchase.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnPurchase.ForeColor = System.Drawing.Color.Black
        Me.btnPurchase.Location = New System.Drawing.Point(1, 170)
        Me.btnPurchase.Name = "btnPurchase"
        Me.btnPurchase.Size = New System.Drawing.Size(108, 30)
        Me.btnPurchase.TabIndex = 3
        Me.btnPurchase.Text = "Purchase"
        Me.btnPurchase.UseVisualStyleBackColor = False
        '
        'btnLedger
        '
        Me.btnLedger.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnLedger.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLedger.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnLedger.ForeColor = System.Drawing.Color.Black
        Me.btnLedger.Location = New System.Drawing.Point(1, 263)
        Me.btnLedger.Name = "btnLedger"
        Me.btnLedger.Size = New System.Drawing.Size(108, 30)
        Me.btnLedger.TabIndex = 7
        Me.btnLedger.Text = "Ledger Master"
        Me.btnLedger.UseVisualStyleBackColor = False
        '
        'btnReceipt
        '
        Me.btnReceipt.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnReceipt.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnReceipt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReceipt.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnReceipt.ForeColor = System.Drawing.Color.Black
        Me.btnReceipt.Location = New System.Drawing.Point(1, 108)
        Me.btnReceipt.Name = "btnReceipt"
        Me.btnReceipt.Size = New System.Drawing.Size(108, 30)
        Me.btnReceipt.TabIndex = 1
        Me.btnReceipt.Text = "Receipt"
        Me.btnReceipt.UseVisualStyleBackColor = False
        '
        'btnItem
        '
        Me.btnItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnItem.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnItem.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnItem.ForeColor = System.Drawing.Color.Black
        Me.btnItem.Location = New System.Drawing.Point(1, 77)
        Me.btnItem.Name = "btnItem"
        Me.btnItem.Size = New System.Drawing.Size(108, 30)
        Me.btnItem.TabIndex = 6
        Me.btnItem.Text = "Item Master"
        Me.btnItem.UseVisualStyleBackColor = False
        '
        'btnSales
        '
        Me.btnSales.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnSales.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSales.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSales.ForeColor = System.Drawing.Color.Black
        Me.btnSales.Location = New System.Drawing.Point(1, 15)
        Me.btnSales.Name = "btnSales"
        Me.btnSales.Size = New System.Drawing.Size(108, 30)
        Me.btnSales.TabIndex = 0
        Me.btnSales.Text = "Sales"
        Me.btnSales.UseVisualStyleBackColor = False
        '
        'btnJournal
        '
        Me.btnJournal.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnJournal.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnJournal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnJournal.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnJournal.ForeColor = System.Drawing.Color.Black
        Me.btnJournal.Location = New System.Drawing.Point(1, 294)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(108, 30)
        Me.btnJournal.TabIndex = 26
        Me.btnJournal.Text = "Journal"
        Me.btnJournal.UseVisualStyleBackColor = False
        '
        'btnStockReport
        '
        Me.btnStockReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnStockReport.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStockReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStockReport.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnStockReport.ForeColor = System.Drawing.Color.Black
        Me.btnStockReport.Location = New System.Drawing.Point(1, 387)
        Me.btnStockReport.Name = "btnStockReport"
        Me.btnStockReport.Size = New System.Drawing.Size(108, 30)
        Me.btnStockReport.TabIndex = 27
        Me.btnStockReport.Text = "Stock Report"
        Me.btnStockReport.UseVisualStyleBackColor = False
        '
        'btnDaybook
        '
        Me.btnDaybook.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnDaybook.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDaybook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDaybook.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDaybook.ForeColor = System.Drawing.Color.Black
        Me.btnDaybook.Location = New System.Drawing.Point(1, 449)
        Me.btnDaybook.Name = "btnDaybook"
        Me.btnDaybook.Size = New System.Drawing.Size(108, 30)
        Me.btnDaybook.TabIndex = 11
        Me.btnDaybook.Text = "Daybook"
        Me.btnDaybook.UseVisualStyleBackColor = False
        '
        'btnMenu
        '
        Me.btnMenu.BackColor = System.Drawing.Color.White
        Me.btnMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMenu.Location = New System.Drawing.Point(905, 0)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(106, 24)
        Me.btnMenu.TabIndex = 7
        Me.btnMenu.Text = "Menu >>"
        Me.btnMenu.UseVisualStyleBackColor = False
        '
        'tmMain
        '
        Me.tmMain.Interval = 1000
        '
        'SoftwareUpdateToolStripMenuItem
        '
        Me.SoftwareUpdateToolStripMenuItem.Name = "SoftwareUpdateToolStripMenuItem"
        Me.SoftwareUpdateToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SoftwareUpdateToolStripMenuItem.Text = "Software Update"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1016, 709)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.lblTrial)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.plMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TRADING SOFTWARE STANDARAD - 2018"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.plMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LoyaltyCardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CounterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphicalReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TTMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VTMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CounterManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MigrationReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
