Partial Class frmSales
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSales))
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.cboMOP = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblTaxAmt = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblTaxableAmt = New System.Windows.Forms.Label()
        Me.lblNonTaxAmt = New System.Windows.Forms.Label()
        Me.lblItemDiscount = New System.Windows.Forms.Label()
        Me.lblGrossAmt = New System.Windows.Forms.Label()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.lblNarration = New System.Windows.Forms.Label()
        Me.lblSalesMan = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.txtOtherExpense = New System.Windows.Forms.TextBox()
        Me.lblOtherExpense = New System.Windows.Forms.Label()
        Me.lblFree1 = New System.Windows.Forms.Label()
        Me.lblNonTaxAmt1 = New System.Windows.Forms.Label()
        Me.lblTaxableAmt1 = New System.Windows.Forms.Label()
        Me.lblItemDiscount1 = New System.Windows.Forms.Label()
        Me.lblGrossAmt1 = New System.Windows.Forms.Label()
        Me.lblTaxAmt1 = New System.Windows.Forms.Label()
        Me.lblQty1 = New System.Windows.Forms.Label()
        Me.lblNetAmt = New System.Windows.Forms.Label()
        Me.lblNetAmt1 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.txtRoundOff = New System.Windows.Forms.TextBox()
        Me.lblRoundOff = New System.Windows.Forms.Label()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.grd = New FlexCell.Grid()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExcelToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PDFToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CancelToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ExportToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.cboPrintScheme = New System.Windows.Forms.ComboBox()
        Me.btnPrintDesign = New System.Windows.Forms.Button()
        Me.cboTaxMode = New System.Windows.Forms.ComboBox()
        Me.lblFree = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblAmount1 = New System.Windows.Forms.Label()
        Me.lblSOH = New System.Windows.Forms.Label()
        Me.lblSOH1 = New System.Windows.Forms.Label()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCGSTAmt = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSGSTAmt = New System.Windows.Forms.Label()
        Me.lblIGSTAmt = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblCessAmt = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.tabFooter = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.lblDoctor = New System.Windows.Forms.Label()
        Me.cboDoctor = New System.Windows.Forms.ComboBox()
        Me.txtInvDisPer = New System.Windows.Forms.TextBox()
        Me.txtInvDiscount = New System.Windows.Forms.TextBox()
        Me.lblQuickReceipt = New System.Windows.Forms.Label()
        Me.txtQuickReceipt = New System.Windows.Forms.TextBox()
        Me.lblInvDiscount = New System.Windows.Forms.Label()
        Me.tabDetails = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblQtyMU = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblQtySU = New System.Windows.Forms.Label()
        Me.lblProfit1 = New System.Windows.Forms.Label()
        Me.chkPartyDiscount = New System.Windows.Forms.CheckBox()
        Me.lblPartyDisPer = New System.Windows.Forms.Label()
        Me.lblCreditAmt = New System.Windows.Forms.Label()
        Me.lblUPIBankLedger = New System.Windows.Forms.Label()
        Me.lblCommAmt = New System.Windows.Forms.Label()
        Me.lblPrevBalance = New System.Windows.Forms.Label()
        Me.lblPayMethod = New System.Windows.Forms.Label()
        Me.lblUPIAmount = New System.Windows.Forms.Label()
        Me.lblCardAmount = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblCash = New System.Windows.Forms.Label()
        Me.lblBankLedger = New System.Windows.Forms.Label()
        Me.lblProfit = New System.Windows.Forms.Label()
        Me.tabNote = New System.Windows.Forms.TabPage()
        Me.txtDoctorFee = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtFreightCharge = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboTransportationMode = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDeliveryDateTime = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtVehicleNo = New System.Windows.Forms.TextBox()
        Me.txtPlaceOfSupply = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDeliveryAddress = New System.Windows.Forms.TextBox()
        Me.tabAdvanced = New System.Windows.Forms.TabPage()
        Me.cboSalesOrder = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboDeliveryNote = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.txtDrugsLicense = New System.Windows.Forms.TextBox()
        Me.lblAgent = New System.Windows.Forms.Label()
        Me.cboAgent = New System.Windows.Forms.ComboBox()
        Me.lblCardScheme = New System.Windows.Forms.Label()
        Me.txtPartyGSTIN = New System.Windows.Forms.TextBox()
        Me.chkTax = New System.Windows.Forms.CheckBox()
        Me.gbMode = New System.Windows.Forms.GroupBox()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.cboCounter = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboCardScheme = New System.Windows.Forms.ComboBox()
        Me.lblPoint = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblSupply = New System.Windows.Forms.Label()
        Me.cboBillType = New System.Windows.Forms.ComboBox()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.lblMobileNo = New System.Windows.Forms.Label()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLedgerBalance = New System.Windows.Forms.Label()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.grdMenu.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabFooter.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tabNote.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.gbMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdMenu
        '
        Me.grdMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetMenuItem})
        Me.grdMenu.Name = "grdMenu"
        Me.grdMenu.Size = New System.Drawing.Size(103, CSPer)
        '
        'ResetMenuItem
        '
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, SPer)
        Me.ResetMenuItem.Text = "Reset"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(116, 46)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, CPer)
        Me.dtpDate.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.dtpDate, "Invoice Date [Bill Date]")
        Me.dtpDate.Value = New Date(2009, CRat, SPer, 0, 0, 0, 0)
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(Unt, 46)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.ReadOnly = True
        Me.txtInvNo.Size = New System.Drawing.Size(100, CPer)
        Me.txtInvNo.TabIndex = 1
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit", "Mixed"})
        Me.cboMOP.Location = New System.Drawing.Point(223, 46)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(110, CAmt)
        Me.cboMOP.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.cboMOP, "Mode of Payment [Cash/Credit]")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(Unt, taxInc)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(QtM, Rat)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "InvNo :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(114, taxInc)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(ACP, Rat)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(223, taxInc)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(MRat, Rat)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "MOP :"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Location = New System.Drawing.Point(454, taxInc)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(57, Rat)
        Me.lblParty.TabIndex = Unt
        Me.lblParty.Text = "Customer :"
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxAmt.Location = New System.Drawing.Point(593, Rat)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(110, IAmt)
        Me.lblTaxAmt.TabIndex = groAmt
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQty
        '
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQty.Location = New System.Drawing.Point(7, Rat)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(110, IAmt)
        Me.lblQty.TabIndex = CSPer
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxableAmt.Location = New System.Drawing.Point(471, Rat)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(120, IAmt)
        Me.lblTaxableAmt.TabIndex = txbl
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNonTaxAmt
        '
        Me.lblNonTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonTaxAmt.Location = New System.Drawing.Point(350, Rat)
        Me.lblNonTaxAmt.Name = "lblNonTaxAmt"
        Me.lblNonTaxAmt.Size = New System.Drawing.Size(120, IAmt)
        Me.lblNonTaxAmt.TabIndex = CPer
        Me.lblNonTaxAmt.Text = "0.00"
        Me.lblNonTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.Location = New System.Drawing.Point(229, Rat)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(120, IAmt)
        Me.lblItemDiscount.TabIndex = SPer
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.Location = New System.Drawing.Point(229, Rat)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(120, IAmt)
        Me.lblGrossAmt.TabIndex = IPer
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.White
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal1.ForeColor = System.Drawing.Color.White
        Me.lblTotal1.Location = New System.Drawing.Point(337, 58)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(306, SUnt)
        Me.lblTotal1.TabIndex = BCT
        '
        'cboSalesMan
        '
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(7, 84)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, CAmt)
        Me.cboSalesMan.TabIndex = taxInc
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(7, 593)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(985, CPer)
        Me.txtNarration.TabIndex = ItTp
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(461, 576)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, Rat)
        Me.lblNarration.TabIndex = SUnt
        Me.lblNarration.Text = "<< Narration >>"
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(4, 68)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, Rat)
        Me.lblSalesMan.TabIndex = NetAmt
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'txtDiscount
        '
        Me.txtDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscount.Location = New System.Drawing.Point(881, 63)
        Me.txtDiscount.MaxLength = 9
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(96, CPer)
        Me.txtDiscount.TabIndex = SOH
        Me.txtDiscount.Text = "0.00"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(774, 67)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(55, Rat)
        Me.lblDiscount.TabIndex = Exp
        Me.lblDiscount.Text = "Discount :"
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherExpense.Location = New System.Drawing.Point(833, QtM)
        Me.txtOtherExpense.MaxLength = 9
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(144, CPer)
        Me.txtOtherExpense.TabIndex = HSN
        Me.txtOtherExpense.Text = "0.00"
        Me.txtOtherExpense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOtherExpense
        '
        Me.lblOtherExpense.AutoSize = True
        Me.lblOtherExpense.Location = New System.Drawing.Point(746, com)
        Me.lblOtherExpense.Name = "lblOtherExpense"
        Me.lblOtherExpense.Size = New System.Drawing.Size(83, Rat)
        Me.lblOtherExpense.TabIndex = BCT
        Me.lblOtherExpense.Text = "Other Expense :"
        '
        'lblFree1
        '
        Me.lblFree1.AutoSize = True
        Me.lblFree1.Location = New System.Drawing.Point(158, 6)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblFree1.TabIndex = DisPer
        Me.lblFree1.Text = "Free"
        '
        'lblNonTaxAmt1
        '
        Me.lblNonTaxAmt1.AutoSize = True
        Me.lblNonTaxAmt1.Location = New System.Drawing.Point(377, 7)
        Me.lblNonTaxAmt1.Name = "lblNonTaxAmt1"
        Me.lblNonTaxAmt1.Size = New System.Drawing.Size(68, Rat)
        Me.lblNonTaxAmt1.TabIndex = Ntxbl
        Me.lblNonTaxAmt1.Text = "Non Taxable"
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(509, 7)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(com, Rat)
        Me.lblTaxableAmt1.TabIndex = Amt
        Me.lblTaxableAmt1.Text = "Taxable"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.Location = New System.Drawing.Point(252, 6)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(72, Rat)
        Me.lblItemDiscount1.TabIndex = CAmt
        Me.lblItemDiscount1.Text = "Item Discount"
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.Location = New System.Drawing.Point(252, 6)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, Rat)
        Me.lblGrossAmt1.TabIndex = SAmt
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.Location = New System.Drawing.Point(617, 6)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(64, Rat)
        Me.lblTaxAmt1.TabIndex = Rat
        Me.lblTaxAmt1.Text = "Tax Amount"
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.Location = New System.Drawing.Point(Pak, 7)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(46, Rat)
        Me.lblQty1.TabIndex = IAmt
        Me.lblQty1.Text = "Quantity"
        '
        'lblNetAmt
        '
        Me.lblNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetAmt.Location = New System.Drawing.Point(704, Rat)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(120, IAmt)
        Me.lblNetAmt.TabIndex = TaxAmt
        Me.lblNetAmt.Text = "0.00"
        Me.lblNetAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNetAmt1
        '
        Me.lblNetAmt1.AutoSize = True
        Me.lblNetAmt1.Location = New System.Drawing.Point(730, 6)
        Me.lblNetAmt1.Name = "lblNetAmt1"
        Me.lblNetAmt1.Size = New System.Drawing.Size(63, Rat)
        Me.lblNetAmt1.TabIndex = CSAmt
        Me.lblNetAmt1.Text = "Net Amount"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(340, 61)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(300, Exp)
        Me.lblTotal.TabIndex = 0
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblTotal, "Bill Amount [Grand Total]")
        '
        'txtRoundOff
        '
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRoundOff.Location = New System.Drawing.Point(833, 84)
        Me.txtRoundOff.MaxLength = 9
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(144, CPer)
        Me.txtRoundOff.TabIndex = MRat
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRoundOff
        '
        Me.lblRoundOff.AutoSize = True
        Me.lblRoundOff.Location = New System.Drawing.Point(769, 88)
        Me.lblRoundOff.Name = "lblRoundOff"
        Me.lblRoundOff.Size = New System.Drawing.Size(60, Rat)
        Me.lblRoundOff.TabIndex = ACP
        Me.lblRoundOff.Text = "Round off :"
        '
        'txtDisPer
        '
        Me.txtDisPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisPer.Location = New System.Drawing.Point(833, 63)
        Me.txtDisPer.MaxLength = 5
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(47, CPer)
        Me.txtDisPer.TabIndex = TPer
        Me.txtDisPer.Text = "0.00"
        Me.txtDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 0
        Me.ToolTip.AutoPopDelay = 0
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ReshowDelay = 100
        '
        'txtParty
        '
        Me.txtParty.Location = New System.Drawing.Point(455, 46)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(386, CPer)
        Me.txtParty.TabIndex = PRat
        Me.ToolTip.SetToolTip(Me.txtParty, "NEW [F3], EDIT [F4], SEARCH [F7] PARTY")
        '
        'grd
        '
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.grd.BackColor2 = System.Drawing.Color.Transparent
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 46
        Me.grd.ContextMenuStrip = Me.grdMenu
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CAmt
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(9, 76)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(986, 361)
        Me.grd.TabIndex = groAmt
        Me.ToolTip.SetToolTip(Me.grd, "NEW [F3],EDIT [F4],DELETE [F8] ITEM")
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'cboCostCenter
        '
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(573, 48)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(120, CAmt)
        Me.cboCostCenter.TabIndex = 113
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripSeparator4, Me.ExcelToolStripButton, Me.PDFToolStripButton, Me.CancelToolStripButton, Me.ExportToolStripButton, Me.ToolStripSeparator3, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, IAmt)
        Me.ToolStrip.TabIndex = Pak
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.NewToolStripButton.Text = "New"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.ToolTipText = "Save [F2]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, IAmt)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.PrintToolStripButton.Text = "Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, IAmt)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(128, SPer)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, IAmt)
        '
        'ExcelToolStripButton
        '
        Me.ExcelToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExcelToolStripButton.Image = My.Resources.Resources.Excel
        Me.ExcelToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExcelToolStripButton.Name = "ExcelToolStripButton"
        Me.ExcelToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.ExcelToolStripButton.Text = "ExcelToolStripButton"
        Me.ExcelToolStripButton.ToolTipText = "Excel"
        '
        'PDFToolStripButton
        '
        Me.PDFToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDFToolStripButton.Image = My.Resources.Resources.PDF
        Me.PDFToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDFToolStripButton.Name = "PDFToolStripButton"
        Me.PDFToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.PDFToolStripButton.Text = "PDF"
        '
        'CancelToolStripButton
        '
        Me.CancelToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CancelToolStripButton.Image = My.Resources.Resources.Cancel
        Me.CancelToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CancelToolStripButton.Name = "CancelToolStripButton"
        Me.CancelToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.CancelToolStripButton.Text = "Cancel"
        '
        'ExportToolStripButton
        '
        Me.ExportToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExportToolStripButton.Image = CType(resources.GetObject("ExportToolStripButton.Image"), System.Drawing.Image)
        Me.ExportToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.ExportToolStripButton.Name = "ExportToolStripButton"
        Me.ExportToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.ExportToolStripButton.Text = "Export"
        Me.ExportToolStripButton.ToolTipText = "Export"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, IAmt)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(SAmt, SPer)
        Me.HelpToolStripButton.Text = "Help"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.Location = New System.Drawing.Point(101, Amt)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, Amt)
        Me.chkAutoPrint.TabIndex = 2
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(173, 16)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(64, Amt)
        Me.chkPrintPreview.TabIndex = 1
        Me.chkPrintPreview.Text = "Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPrinter)
        Me.GroupBox1.Controls.Add(Me.chkAutoPrint)
        Me.GroupBox1.Controls.Add(Me.cboPrinter)
        Me.GroupBox1.Controls.Add(Me.cboPrintScheme)
        Me.GroupBox1.Controls.Add(Me.chkPrintPreview)
        Me.GroupBox1.Controls.Add(Me.btnPrintDesign)
        Me.GroupBox1.Location = New System.Drawing.Point(txbl, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(258, 95)
        Me.GroupBox1.TabIndex = QtS
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print"
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(47, 70)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(Mnf, Rat)
        Me.lblPrinter.TabIndex = taxInc
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(98, 66)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, CAmt)
        Me.cboPrinter.TabIndex = 2
        '
        'cboPrintScheme
        '
        Me.cboPrintScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintScheme.FormattingEnabled = True
        Me.cboPrintScheme.Items.AddRange(New Object() {"Thermal Print", "STANDARD", "RETAIL", "Line Print"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(98, ItTp)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, CAmt)
        Me.cboPrintScheme.TabIndex = 1
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(PRat, ItTp)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, SAmt)
        Me.btnPrintDesign.TabIndex = 0
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'cboTaxMode
        '
        Me.cboTaxMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxMode.FormattingEnabled = True
        Me.cboTaxMode.Items.AddRange(New Object() {"<NA>", "INCL", "EXCL"})
        Me.cboTaxMode.Location = New System.Drawing.Point(Exp, IAmt)
        Me.cboTaxMode.Name = "cboTaxMode"
        Me.cboTaxMode.Size = New System.Drawing.Size(100, CAmt)
        Me.cboTaxMode.TabIndex = 9
        '
        'lblFree
        '
        Me.lblFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFree.Location = New System.Drawing.Point(118, Rat)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(110, IAmt)
        Me.lblFree.TabIndex = 16
        Me.lblFree.Text = "0.00"
        Me.lblFree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.Location = New System.Drawing.Point(350, Rat)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, IAmt)
        Me.lblAmount.TabIndex = Mnf
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Location = New System.Drawing.Point(388, 6)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(Mnf, Rat)
        Me.lblAmount1.TabIndex = bdl
        Me.lblAmount1.Text = "Amount"
        '
        'lblSOH
        '
        Me.lblSOH.BackColor = System.Drawing.Color.Black
        Me.lblSOH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH.ForeColor = System.Drawing.Color.White
        Me.lblSOH.Location = New System.Drawing.Point(826, Rat)
        Me.lblSOH.Name = "lblSOH"
        Me.lblSOH.Size = New System.Drawing.Size(150, IAmt)
        Me.lblSOH.TabIndex = 83
        Me.lblSOH.Text = "0.00"
        Me.lblSOH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSOH1
        '
        Me.lblSOH1.AutoSize = True
        Me.lblSOH1.BackColor = System.Drawing.Color.Black
        Me.lblSOH1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH1.ForeColor = System.Drawing.Color.White
        Me.lblSOH1.Location = New System.Drawing.Point(830, txbl)
        Me.lblSOH1.Name = "lblSOH1"
        Me.lblSOH1.Size = New System.Drawing.Size(QtS, groAmt)
        Me.lblSOH1.TabIndex = 84
        Me.lblSOH1.Text = "SOH :"
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(138, 2)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(60, CPer)
        Me.txt.TabIndex = 89
        Me.txt.TabStop = False
        Me.txt.Text = "               "
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(153, Ntxbl)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, Rat)
        Me.Label7.TabIndex = 90
        Me.Label7.Text = "CGST Amt"
        '
        'lblCGSTAmt
        '
        Me.lblCGSTAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCGSTAmt.Location = New System.Drawing.Point(124, CSPer)
        Me.lblCGSTAmt.Name = "lblCGSTAmt"
        Me.lblCGSTAmt.Size = New System.Drawing.Size(110, IAmt)
        Me.lblCGSTAmt.TabIndex = 91
        Me.lblCGSTAmt.Text = "0.00"
        Me.lblCGSTAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(266, Ntxbl)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, Rat)
        Me.Label8.TabIndex = 92
        Me.Label8.Text = "SGST Amt"
        '
        'lblSGSTAmt
        '
        Me.lblSGSTAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSGSTAmt.Location = New System.Drawing.Point(237, CSPer)
        Me.lblSGSTAmt.Name = "lblSGSTAmt"
        Me.lblSGSTAmt.Size = New System.Drawing.Size(110, IAmt)
        Me.lblSGSTAmt.TabIndex = 93
        Me.lblSGSTAmt.Text = "0.00"
        Me.lblSGSTAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblIGSTAmt
        '
        Me.lblIGSTAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIGSTAmt.Location = New System.Drawing.Point(Unt, CSPer)
        Me.lblIGSTAmt.Name = "lblIGSTAmt"
        Me.lblIGSTAmt.Size = New System.Drawing.Size(110, IAmt)
        Me.lblIGSTAmt.TabIndex = 94
        Me.lblIGSTAmt.Text = "0.00"
        Me.lblIGSTAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(Pak, CAmt)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, Rat)
        Me.Label10.TabIndex = 95
        Me.Label10.Text = "IGST Amt"
        '
        'lblCessAmt
        '
        Me.lblCessAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCessAmt.Location = New System.Drawing.Point(351, CSPer)
        Me.lblCessAmt.Name = "lblCessAmt"
        Me.lblCessAmt.Size = New System.Drawing.Size(110, IAmt)
        Me.lblCessAmt.TabIndex = 96
        Me.lblCessAmt.Text = "0.00"
        Me.lblCessAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(377, CPer)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, Rat)
        Me.Label11.TabIndex = 97
        Me.Label11.Text = "Cess Amt"
        '
        'cboState
        '
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboState.FormattingEnabled = True
        Me.cboState.Items.AddRange(New Object() {"Jammu and Kashmir - 1", "Himachal Pradesh - 2", "Punjab - 3", "Chandigarh - 4", "Uttarakhand - 5", "Haryana - 6", "Delhi - 7", "Rajasthan - 8", "Uttar Pradesh - 9", "Bihar - 10", "Sikkim - 11", "Arunachal Pradesh - 12", "Nagaland - 13", "Manipur - 14", "Mizoram - 15", "Tripura - 16", "Meghalaya - 17", "Assam - 18", "West Bengal - 19", "Jharkhand - 20", "Odisha - 21", "Chattisgarh - 22", "Madhya Pradesh - 23", "Gujarat - 24", "Daman and diu - 25", "Dadra and nagar haveli - 26", "Maharashtra - 27", "Andhra pradesh(before division) - 28", "Karnataka" & Global.Microsoft.VisualBasic.ChrW(9) & "- 29", "Goa - 30", "Lakshwadeep - 31", "Kerala - 32", "Tamil nadu - 33", "Puducherry - 34", "Andaman and nicobar islands - 35", "Telangana - 36", "Andhra pradesh (new) - 37"})
        Me.cboState.Location = New System.Drawing.Point(408, 2)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(100, SPer)
        Me.cboState.TabIndex = 98
        Me.cboState.Visible = False
        '
        'tabFooter
        '
        Me.tabFooter.Controls.Add(Me.tabGeneral)
        Me.tabFooter.Controls.Add(Me.tabDetails)
        Me.tabFooter.Controls.Add(Me.tabNote)
        Me.tabFooter.Controls.Add(Me.tabAdvanced)
        Me.tabFooter.Controls.Add(Me.tabSettings)
        Me.tabFooter.Location = New System.Drawing.Point(7, 437)
        Me.tabFooter.Name = "tabFooter"
        Me.tabFooter.SelectedIndex = 0
        Me.tabFooter.Size = New System.Drawing.Size(988, 136)
        Me.tabFooter.TabIndex = 101
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.lblDoctor)
        Me.tabGeneral.Controls.Add(Me.cboDoctor)
        Me.tabGeneral.Controls.Add(Me.txtInvDisPer)
        Me.tabGeneral.Controls.Add(Me.txtInvDiscount)
        Me.tabGeneral.Controls.Add(Me.lblQuickReceipt)
        Me.tabGeneral.Controls.Add(Me.txtQuickReceipt)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount1)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt1)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblQty1)
        Me.tabGeneral.Controls.Add(Me.lblFree1)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt)
        Me.tabGeneral.Controls.Add(Me.lblAmount)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblQty)
        Me.tabGeneral.Controls.Add(Me.lblFree)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt)
        Me.tabGeneral.Controls.Add(Me.lblSOH1)
        Me.tabGeneral.Controls.Add(Me.lblAmount1)
        Me.tabGeneral.Controls.Add(Me.lblSOH)
        Me.tabGeneral.Controls.Add(Me.txtDisPer)
        Me.tabGeneral.Controls.Add(Me.lblTotal)
        Me.tabGeneral.Controls.Add(Me.txtRoundOff)
        Me.tabGeneral.Controls.Add(Me.lblSalesMan)
        Me.tabGeneral.Controls.Add(Me.lblTotal1)
        Me.tabGeneral.Controls.Add(Me.lblRoundOff)
        Me.tabGeneral.Controls.Add(Me.txtDiscount)
        Me.tabGeneral.Controls.Add(Me.cboSalesMan)
        Me.tabGeneral.Controls.Add(Me.txtOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt1)
        Me.tabGeneral.Controls.Add(Me.lblInvDiscount)
        Me.tabGeneral.Controls.Add(Me.lblDiscount)
        Me.tabGeneral.Location = New System.Drawing.Point(4, SPer)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(980, 110)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'lblDoctor
        '
        Me.lblDoctor.AutoSize = True
        Me.lblDoctor.Location = New System.Drawing.Point(143, 68)
        Me.lblDoctor.Name = "lblDoctor"
        Me.lblDoctor.Size = New System.Drawing.Size(com, Rat)
        Me.lblDoctor.TabIndex = 94
        Me.lblDoctor.Text = "Doctor :"
        '
        'cboDoctor
        '
        Me.cboDoctor.FormattingEnabled = True
        Me.cboDoctor.Location = New System.Drawing.Point(144, 84)
        Me.cboDoctor.Name = "cboDoctor"
        Me.cboDoctor.Size = New System.Drawing.Size(145, CAmt)
        Me.cboDoctor.TabIndex = 93
        '
        'txtInvDisPer
        '
        Me.txtInvDisPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInvDisPer.Location = New System.Drawing.Point(144, com)
        Me.txtInvDisPer.MaxLength = 9
        Me.txtInvDisPer.Name = "txtInvDisPer"
        Me.txtInvDisPer.Size = New System.Drawing.Size(47, CPer)
        Me.txtInvDisPer.TabIndex = 91
        Me.txtInvDisPer.Text = "0.00"
        Me.txtInvDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtInvDisPer.Visible = False
        '
        'txtInvDiscount
        '
        Me.txtInvDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInvDiscount.Location = New System.Drawing.Point(193, com)
        Me.txtInvDiscount.MaxLength = 9
        Me.txtInvDiscount.Name = "txtInvDiscount"
        Me.txtInvDiscount.Size = New System.Drawing.Size(96, CPer)
        Me.txtInvDiscount.TabIndex = 90
        Me.txtInvDiscount.Text = "0.00"
        Me.txtInvDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtInvDiscount.Visible = False
        '
        'lblQuickReceipt
        '
        Me.lblQuickReceipt.AutoSize = True
        Me.lblQuickReceipt.Location = New System.Drawing.Point(663, 68)
        Me.lblQuickReceipt.Name = "lblQuickReceipt"
        Me.lblQuickReceipt.Size = New System.Drawing.Size(81, Rat)
        Me.lblQuickReceipt.TabIndex = 87
        Me.lblQuickReceipt.Text = "Quick Receipt :"
        Me.lblQuickReceipt.Visible = False
        '
        'txtQuickReceipt
        '
        Me.txtQuickReceipt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuickReceipt.Location = New System.Drawing.Point(666, 84)
        Me.txtQuickReceipt.MaxLength = 9
        Me.txtQuickReceipt.Name = "txtQuickReceipt"
        Me.txtQuickReceipt.Size = New System.Drawing.Size(100, CPer)
        Me.txtQuickReceipt.TabIndex = 86
        Me.txtQuickReceipt.Text = "0.00"
        Me.txtQuickReceipt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtQuickReceipt.Visible = False
        '
        'lblInvDiscount
        '
        Me.lblInvDiscount.AutoSize = True
        Me.lblInvDiscount.Location = New System.Drawing.Point(48, 48)
        Me.lblInvDiscount.Name = "lblInvDiscount"
        Me.lblInvDiscount.Size = New System.Drawing.Size(93, Rat)
        Me.lblInvDiscount.TabIndex = 92
        Me.lblInvDiscount.Text = "Invoice Discount :"
        Me.lblInvDiscount.Visible = False
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.Label20)
        Me.tabDetails.Controls.Add(Me.lblQtyMU)
        Me.tabDetails.Controls.Add(Me.Label13)
        Me.tabDetails.Controls.Add(Me.lblQtySU)
        Me.tabDetails.Controls.Add(Me.lblProfit1)
        Me.tabDetails.Controls.Add(Me.chkPartyDiscount)
        Me.tabDetails.Controls.Add(Me.lblPartyDisPer)
        Me.tabDetails.Controls.Add(Me.lblCreditAmt)
        Me.tabDetails.Controls.Add(Me.lblUPIBankLedger)
        Me.tabDetails.Controls.Add(Me.lblCommAmt)
        Me.tabDetails.Controls.Add(Me.lblPrevBalance)
        Me.tabDetails.Controls.Add(Me.lblPayMethod)
        Me.tabDetails.Controls.Add(Me.lblUPIAmount)
        Me.tabDetails.Controls.Add(Me.lblCardAmount)
        Me.tabDetails.Controls.Add(Me.lblBalance)
        Me.tabDetails.Controls.Add(Me.lblCash)
        Me.tabDetails.Controls.Add(Me.lblBankLedger)
        Me.tabDetails.Controls.Add(Me.Label11)
        Me.tabDetails.Controls.Add(Me.Label10)
        Me.tabDetails.Controls.Add(Me.Label8)
        Me.tabDetails.Controls.Add(Me.Label7)
        Me.tabDetails.Controls.Add(Me.lblCessAmt)
        Me.tabDetails.Controls.Add(Me.lblCGSTAmt)
        Me.tabDetails.Controls.Add(Me.lblSGSTAmt)
        Me.tabDetails.Controls.Add(Me.lblIGSTAmt)
        Me.tabDetails.Controls.Add(Me.lblProfit)
        Me.tabDetails.Location = New System.Drawing.Point(4, SPer)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetails.Size = New System.Drawing.Size(980, 110)
        Me.tabDetails.TabIndex = 1
        Me.tabDetails.Text = "Details"
        Me.tabDetails.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(732, Ntxbl)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(Mnf, Rat)
        Me.Label20.TabIndex = 124
        Me.Label20.Text = "Qty.MU"
        Me.Label20.Visible = False
        '
        'lblQtyMU
        '
        Me.lblQtyMU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtyMU.Location = New System.Drawing.Point(700, CSPer)
        Me.lblQtyMU.Name = "lblQtyMU"
        Me.lblQtyMU.Size = New System.Drawing.Size(110, IAmt)
        Me.lblQtyMU.TabIndex = 123
        Me.lblQtyMU.Text = "0.00"
        Me.lblQtyMU.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblQtyMU.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(622, Ntxbl)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(QtS, Rat)
        Me.Label13.TabIndex = 122
        Me.Label13.Text = "Qty.SU"
        Me.Label13.Visible = False
        '
        'lblQtySU
        '
        Me.lblQtySU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtySU.Location = New System.Drawing.Point(587, CSPer)
        Me.lblQtySU.Name = "lblQtySU"
        Me.lblQtySU.Size = New System.Drawing.Size(110, IAmt)
        Me.lblQtySU.TabIndex = 121
        Me.lblQtySU.Text = "0.00"
        Me.lblQtySU.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblQtySU.Visible = False
        '
        'lblProfit1
        '
        Me.lblProfit1.AutoSize = True
        Me.lblProfit1.Location = New System.Drawing.Point(507, Ntxbl)
        Me.lblProfit1.Name = "lblProfit1"
        Me.lblProfit1.Size = New System.Drawing.Size(BCT, Rat)
        Me.lblProfit1.TabIndex = 120
        Me.lblProfit1.Text = "Profit"
        Me.lblProfit1.Visible = False
        '
        'chkPartyDiscount
        '
        Me.chkPartyDiscount.AutoSize = True
        Me.chkPartyDiscount.Location = New System.Drawing.Point(571, 73)
        Me.chkPartyDiscount.Name = "chkPartyDiscount"
        Me.chkPartyDiscount.Size = New System.Drawing.Size(DisPer, groAmt)
        Me.chkPartyDiscount.TabIndex = 118
        Me.chkPartyDiscount.UseVisualStyleBackColor = True
        Me.chkPartyDiscount.Visible = False
        '
        'lblPartyDisPer
        '
        Me.lblPartyDisPer.AutoSize = True
        Me.lblPartyDisPer.Location = New System.Drawing.Point(532, 73)
        Me.lblPartyDisPer.Name = "lblPartyDisPer"
        Me.lblPartyDisPer.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblPartyDisPer.TabIndex = 117
        Me.lblPartyDisPer.Tag = "4"
        Me.lblPartyDisPer.Text = "0.00"
        Me.lblPartyDisPer.Visible = False
        '
        'lblCreditAmt
        '
        Me.lblCreditAmt.AutoSize = True
        Me.lblCreditAmt.Location = New System.Drawing.Point(494, 73)
        Me.lblCreditAmt.Name = "lblCreditAmt"
        Me.lblCreditAmt.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblCreditAmt.TabIndex = 116
        Me.lblCreditAmt.Tag = "4"
        Me.lblCreditAmt.Text = "0.00"
        Me.lblCreditAmt.Visible = False
        '
        'lblUPIBankLedger
        '
        Me.lblUPIBankLedger.AutoSize = True
        Me.lblUPIBankLedger.Location = New System.Drawing.Point(443, 73)
        Me.lblUPIBankLedger.Name = "lblUPIBankLedger"
        Me.lblUPIBankLedger.Size = New System.Drawing.Size(ACP, Rat)
        Me.lblUPIBankLedger.TabIndex = 115
        Me.lblUPIBankLedger.Tag = "4"
        Me.lblUPIBankLedger.Text = "BANK"
        Me.lblUPIBankLedger.Visible = False
        '
        'lblCommAmt
        '
        Me.lblCommAmt.AutoSize = True
        Me.lblCommAmt.Location = New System.Drawing.Point(397, 73)
        Me.lblCommAmt.Name = "lblCommAmt"
        Me.lblCommAmt.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblCommAmt.TabIndex = 114
        Me.lblCommAmt.Text = "0.00"
        Me.lblCommAmt.Visible = False
        '
        'lblPrevBalance
        '
        Me.lblPrevBalance.AutoSize = True
        Me.lblPrevBalance.Location = New System.Drawing.Point(326, 73)
        Me.lblPrevBalance.Name = "lblPrevBalance"
        Me.lblPrevBalance.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblPrevBalance.TabIndex = 113
        Me.lblPrevBalance.Text = "0.00"
        Me.lblPrevBalance.Visible = False
        '
        'lblPayMethod
        '
        Me.lblPayMethod.AutoSize = True
        Me.lblPayMethod.Location = New System.Drawing.Point(237, 73)
        Me.lblPayMethod.Name = "lblPayMethod"
        Me.lblPayMethod.Size = New System.Drawing.Size(BCT, Rat)
        Me.lblPayMethod.TabIndex = 112
        Me.lblPayMethod.Text = "Cash"
        Me.lblPayMethod.Visible = False
        '
        'lblUPIAmount
        '
        Me.lblUPIAmount.AutoSize = True
        Me.lblUPIAmount.Location = New System.Drawing.Point(191, 73)
        Me.lblUPIAmount.Name = "lblUPIAmount"
        Me.lblUPIAmount.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblUPIAmount.TabIndex = 111
        Me.lblUPIAmount.Text = "0.00"
        Me.lblUPIAmount.Visible = False
        '
        'lblCardAmount
        '
        Me.lblCardAmount.AutoSize = True
        Me.lblCardAmount.Location = New System.Drawing.Point(81, 73)
        Me.lblCardAmount.Name = "lblCardAmount"
        Me.lblCardAmount.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblCardAmount.TabIndex = 108
        Me.lblCardAmount.Text = "0.00"
        Me.lblCardAmount.Visible = False
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(138, 73)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblBalance.TabIndex = 107
        Me.lblBalance.Text = "0.00"
        Me.lblBalance.Visible = False
        '
        'lblCash
        '
        Me.lblCash.AutoSize = True
        Me.lblCash.Location = New System.Drawing.Point(Ntxbl, 73)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Size = New System.Drawing.Size(TaxAmt, Rat)
        Me.lblCash.TabIndex = 106
        Me.lblCash.Text = "0.00"
        Me.lblCash.Visible = False
        '
        'lblBankLedger
        '
        Me.lblBankLedger.AutoSize = True
        Me.lblBankLedger.Location = New System.Drawing.Point(278, 73)
        Me.lblBankLedger.Name = "lblBankLedger"
        Me.lblBankLedger.Size = New System.Drawing.Size(ACP, Rat)
        Me.lblBankLedger.TabIndex = 98
        Me.lblBankLedger.Tag = "4"
        Me.lblBankLedger.Text = "BANK"
        Me.lblBankLedger.Visible = False
        '
        'lblProfit
        '
        Me.lblProfit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProfit.Location = New System.Drawing.Point(464, CSPer)
        Me.lblProfit.Name = "lblProfit"
        Me.lblProfit.Size = New System.Drawing.Size(120, IAmt)
        Me.lblProfit.TabIndex = 119
        Me.lblProfit.Text = "0.00"
        Me.lblProfit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblProfit.Visible = False
        '
        'tabNote
        '
        Me.tabNote.Controls.Add(Me.txtDoctorFee)
        Me.tabNote.Controls.Add(Me.Label19)
        Me.tabNote.Controls.Add(Me.txtFreightCharge)
        Me.tabNote.Controls.Add(Me.Label18)
        Me.tabNote.Controls.Add(Me.cboTransportationMode)
        Me.tabNote.Controls.Add(Me.Label9)
        Me.tabNote.Controls.Add(Me.Label14)
        Me.tabNote.Controls.Add(Me.txtDeliveryDateTime)
        Me.tabNote.Controls.Add(Me.Label17)
        Me.tabNote.Controls.Add(Me.Label16)
        Me.tabNote.Controls.Add(Me.txtVehicleNo)
        Me.tabNote.Controls.Add(Me.txtPlaceOfSupply)
        Me.tabNote.Controls.Add(Me.Label15)
        Me.tabNote.Controls.Add(Me.txtDeliveryAddress)
        Me.tabNote.Location = New System.Drawing.Point(4, SPer)
        Me.tabNote.Name = "tabNote"
        Me.tabNote.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNote.Size = New System.Drawing.Size(980, 110)
        Me.tabNote.TabIndex = 4
        Me.tabNote.Text = "Note"
        Me.tabNote.UseVisualStyleBackColor = True
        '
        'txtDoctorFee
        '
        Me.txtDoctorFee.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDoctorFee.Location = New System.Drawing.Point(644, 75)
        Me.txtDoctorFee.MaxLength = 9
        Me.txtDoctorFee.Name = "txtDoctorFee"
        Me.txtDoctorFee.Size = New System.Drawing.Size(100, CPer)
        Me.txtDoctorFee.TabIndex = 115
        Me.txtDoctorFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(642, 59)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, Rat)
        Me.Label19.TabIndex = 116
        Me.Label19.Text = "Doctor Fee :"
        '
        'txtFreightCharge
        '
        Me.txtFreightCharge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFreightCharge.Location = New System.Drawing.Point(644, taxInc)
        Me.txtFreightCharge.MaxLength = 9
        Me.txtFreightCharge.Name = "txtFreightCharge"
        Me.txtFreightCharge.Size = New System.Drawing.Size(100, CPer)
        Me.txtFreightCharge.TabIndex = 94
        Me.txtFreightCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(642, groAmt)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(82, Rat)
        Me.Label18.TabIndex = 95
        Me.Label18.Text = "Freight Charge :"
        '
        'cboTransportationMode
        '
        Me.cboTransportationMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTransportationMode.FormattingEnabled = True
        Me.cboTransportationMode.Items.AddRange(New Object() {"Road", "Rail", "Air", "Ship"})
        Me.cboTransportationMode.Location = New System.Drawing.Point(485, 75)
        Me.cboTransportationMode.Name = "cboTransportationMode"
        Me.cboTransportationMode.Size = New System.Drawing.Size(150, CAmt)
        Me.cboTransportationMode.TabIndex = 67
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(482, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(111, Rat)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "Transportation Mode :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(482, groAmt)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, Rat)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "Delivery Date && Time :"
        '
        'txtDeliveryDateTime
        '
        Me.txtDeliveryDateTime.Location = New System.Drawing.Point(485, taxInc)
        Me.txtDeliveryDateTime.MaxLength = 50
        Me.txtDeliveryDateTime.Name = "txtDeliveryDateTime"
        Me.txtDeliveryDateTime.Size = New System.Drawing.Size(150, CPer)
        Me.txtDeliveryDateTime.TabIndex = 63
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(275, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, Rat)
        Me.Label17.TabIndex = 62
        Me.Label17.Text = "Vehicle No :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(273, groAmt)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, Rat)
        Me.Label16.TabIndex = 61
        Me.Label16.Text = "Place Of Supply :"
        '
        'txtVehicleNo
        '
        Me.txtVehicleNo.Location = New System.Drawing.Point(276, 75)
        Me.txtVehicleNo.MaxLength = CPer
        Me.txtVehicleNo.Name = "txtVehicleNo"
        Me.txtVehicleNo.Size = New System.Drawing.Size(200, CPer)
        Me.txtVehicleNo.TabIndex = 60
        '
        'txtPlaceOfSupply
        '
        Me.txtPlaceOfSupply.Location = New System.Drawing.Point(276, taxInc)
        Me.txtPlaceOfSupply.MaxLength = 50
        Me.txtPlaceOfSupply.Name = "txtPlaceOfSupply"
        Me.txtPlaceOfSupply.Size = New System.Drawing.Size(200, CPer)
        Me.txtPlaceOfSupply.TabIndex = 59
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(DisPer, groAmt)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(92, Rat)
        Me.Label15.TabIndex = 58
        Me.Label15.Text = "Delivery Address :"
        '
        'txtDeliveryAddress
        '
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(16, taxInc)
        Me.txtDeliveryAddress.MaxLength = 200
        Me.txtDeliveryAddress.Multiline = True
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(250, 65)
        Me.txtDeliveryAddress.TabIndex = 57
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.cboSalesOrder)
        Me.tabAdvanced.Controls.Add(Me.Label12)
        Me.tabAdvanced.Controls.Add(Me.cboDeliveryNote)
        Me.tabAdvanced.Controls.Add(Me.Label5)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, SPer)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(980, 110)
        Me.tabAdvanced.TabIndex = 3
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'cboSalesOrder
        '
        Me.cboSalesOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesOrder.Enabled = False
        Me.cboSalesOrder.FormattingEnabled = True
        Me.cboSalesOrder.Items.AddRange(New Object() {"<NONE>"})
        Me.cboSalesOrder.Location = New System.Drawing.Point(106, IPer)
        Me.cboSalesOrder.Name = "cboSalesOrder"
        Me.cboSalesOrder.Size = New System.Drawing.Size(200, CAmt)
        Me.cboSalesOrder.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(TPer, TaxAmt)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, Rat)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Sales Order :"
        '
        'cboDeliveryNote
        '
        Me.cboDeliveryNote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeliveryNote.Enabled = False
        Me.cboDeliveryNote.FormattingEnabled = True
        Me.cboDeliveryNote.Items.AddRange(New Object() {"<NONE>"})
        Me.cboDeliveryNote.Location = New System.Drawing.Point(106, 61)
        Me.cboDeliveryNote.Name = "cboDeliveryNote"
        Me.cboDeliveryNote.Size = New System.Drawing.Size(200, CAmt)
        Me.cboDeliveryNote.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(IAmt, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, Rat)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Delivery Note :"
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.txtDrugsLicense)
        Me.tabSettings.Controls.Add(Me.lblAgent)
        Me.tabSettings.Controls.Add(Me.cboAgent)
        Me.tabSettings.Controls.Add(Me.lblCardScheme)
        Me.tabSettings.Controls.Add(Me.txtPartyGSTIN)
        Me.tabSettings.Controls.Add(Me.chkTax)
        Me.tabSettings.Controls.Add(Me.gbMode)
        Me.tabSettings.Controls.Add(Me.lblCounter)
        Me.tabSettings.Controls.Add(Me.cboCounter)
        Me.tabSettings.Controls.Add(Me.Label6)
        Me.tabSettings.Controls.Add(Me.cboCardScheme)
        Me.tabSettings.Controls.Add(Me.cboCostCenter)
        Me.tabSettings.Controls.Add(Me.lblPoint)
        Me.tabSettings.Controls.Add(Me.txtAddress)
        Me.tabSettings.Controls.Add(Me.lblSupply)
        Me.tabSettings.Controls.Add(Me.GroupBox1)
        Me.tabSettings.Location = New System.Drawing.Point(4, SPer)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(980, 110)
        Me.tabSettings.TabIndex = 2
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'txtDrugsLicense
        '
        Me.txtDrugsLicense.Location = New System.Drawing.Point(774, 80)
        Me.txtDrugsLicense.Name = "txtDrugsLicense"
        Me.txtDrugsLicense.Size = New System.Drawing.Size(200, CPer)
        Me.txtDrugsLicense.TabIndex = 122
        Me.txtDrugsLicense.Visible = False
        '
        'lblAgent
        '
        Me.lblAgent.AutoSize = True
        Me.lblAgent.Location = New System.Drawing.Point(290, 84)
        Me.lblAgent.Name = "lblAgent"
        Me.lblAgent.Size = New System.Drawing.Size(QtS, Rat)
        Me.lblAgent.TabIndex = 121
        Me.lblAgent.Text = "Agent :"
        '
        'cboAgent
        '
        Me.cboAgent.FormattingEnabled = True
        Me.cboAgent.Location = New System.Drawing.Point(335, 80)
        Me.cboAgent.Name = "cboAgent"
        Me.cboAgent.Size = New System.Drawing.Size(131, CAmt)
        Me.cboAgent.TabIndex = 120
        '
        'lblCardScheme
        '
        Me.lblCardScheme.AutoSize = True
        Me.lblCardScheme.Location = New System.Drawing.Point(492, IAmt)
        Me.lblCardScheme.Name = "lblCardScheme"
        Me.lblCardScheme.Size = New System.Drawing.Size(77, Rat)
        Me.lblCardScheme.TabIndex = 119
        Me.lblCardScheme.Text = "Card Scheme :"
        Me.lblCardScheme.Visible = False
        '
        'txtPartyGSTIN
        '
        Me.txtPartyGSTIN.Location = New System.Drawing.Point(774, 80)
        Me.txtPartyGSTIN.Name = "txtPartyGSTIN"
        Me.txtPartyGSTIN.Size = New System.Drawing.Size(200, CPer)
        Me.txtPartyGSTIN.TabIndex = 118
        Me.txtPartyGSTIN.Visible = False
        '
        'chkTax
        '
        Me.chkTax.AutoSize = True
        Me.chkTax.Checked = True
        Me.chkTax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTax.Location = New System.Drawing.Point(335, 9)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(48, Amt)
        Me.chkTax.TabIndex = 114
        Me.chkTax.Text = "GST"
        Me.chkTax.UseVisualStyleBackColor = True
        '
        'gbMode
        '
        Me.gbMode.Controls.Add(Me.cboTaxMode)
        Me.gbMode.Location = New System.Drawing.Point(321, 9)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(156, 64)
        Me.gbMode.TabIndex = 117
        Me.gbMode.TabStop = False
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Location = New System.Drawing.Point(519, 79)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(50, Rat)
        Me.lblCounter.TabIndex = 116
        Me.lblCounter.Text = "Counter :"
        '
        'cboCounter
        '
        Me.cboCounter.FormattingEnabled = True
        Me.cboCounter.Location = New System.Drawing.Point(573, 75)
        Me.cboCounter.Name = "cboCounter"
        Me.cboCounter.Size = New System.Drawing.Size(120, CAmt)
        Me.cboCounter.TabIndex = 115
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(501, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, Rat)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Cost Center :"
        '
        'cboCardScheme
        '
        Me.cboCardScheme.FormattingEnabled = True
        Me.cboCardScheme.Location = New System.Drawing.Point(573, CAmt)
        Me.cboCardScheme.Name = "cboCardScheme"
        Me.cboCardScheme.Size = New System.Drawing.Size(120, CAmt)
        Me.cboCardScheme.TabIndex = 50
        Me.cboCardScheme.Visible = False
        '
        'lblPoint
        '
        Me.lblPoint.AutoSize = True
        Me.lblPoint.Location = New System.Drawing.Point(785, Rat)
        Me.lblPoint.Name = "lblPoint"
        Me.lblPoint.Size = New System.Drawing.Size(Rat, Rat)
        Me.lblPoint.TabIndex = 49
        Me.lblPoint.Text = "0"
        Me.lblPoint.Visible = False
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(774, MRat)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(200, Pak)
        Me.txtAddress.TabIndex = 48
        Me.txtAddress.Visible = False
        '
        'lblSupply
        '
        Me.lblSupply.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSupply.Location = New System.Drawing.Point(824, 9)
        Me.lblSupply.Name = "lblSupply"
        Me.lblSupply.Size = New System.Drawing.Size(150, CPer)
        Me.lblSupply.TabIndex = 46
        Me.lblSupply.Text = "INTRASTATE"
        Me.lblSupply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSupply.Visible = False
        '
        'cboBillType
        '
        Me.cboBillType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBillType.Enabled = False
        Me.cboBillType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBillType.FormattingEnabled = True
        Me.cboBillType.Items.AddRange(New Object() {"NONE", "GSTR1 B2B", "GSTR1 B2CL", "GSTR1 B2CS"})
        Me.cboBillType.Location = New System.Drawing.Point(339, 46)
        Me.cboBillType.Name = "cboBillType"
        Me.cboBillType.Size = New System.Drawing.Size(110, CAmt)
        Me.cboBillType.TabIndex = 104
        '
        'cboPriceList
        '
        Me.cboPriceList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceList.FormattingEnabled = True
        Me.cboPriceList.Location = New System.Drawing.Point(455, 46)
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(100, CAmt)
        Me.cboPriceList.TabIndex = 105
        '
        'lblPriceList
        '
        Me.lblPriceList.AutoSize = True
        Me.lblPriceList.Location = New System.Drawing.Point(453, taxInc)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(56, Rat)
        Me.lblPriceList.TabIndex = 106
        Me.lblPriceList.Text = "Price List :"
        '
        'bw
        '
        Me.bw.WorkerReportsProgress = True
        '
        'lblMobileNo
        '
        Me.lblMobileNo.AutoSize = True
        Me.lblMobileNo.Location = New System.Drawing.Point(843, taxInc)
        Me.lblMobileNo.Name = "lblMobileNo"
        Me.lblMobileNo.Size = New System.Drawing.Size(61, Rat)
        Me.lblMobileNo.TabIndex = CRat
        Me.lblMobileNo.Text = "Mobile No :"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(844, 46)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(150, CPer)
        Me.txtMobileNo.TabIndex = Rat
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(337, taxInc)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, Rat)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "Bill Type :"
        '
        'lblLedgerBalance
        '
        Me.lblLedgerBalance.Location = New System.Drawing.Point(684, BCT)
        Me.lblLedgerBalance.Name = "lblLedgerBalance"
        Me.lblLedgerBalance.Size = New System.Drawing.Size(153, Rat)
        Me.lblLedgerBalance.TabIndex = 114
        Me.lblLedgerBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.DimGray
        Me.btnPrev.Image = My.Resources.Resources.GotoFirstRow
        Me.btnPrev.Location = New System.Drawing.Point(107, 2)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(taxInc, CPer)
        Me.btnPrev.TabIndex = 88
        Me.btnPrev.TabStop = False
        Me.btnPrev.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.ForeColor = System.Drawing.Color.DimGray
        Me.btnNext.Image = My.Resources.Resources.GotoLastRow
        Me.btnNext.Location = New System.Drawing.Point(199, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(taxInc, CPer)
        Me.btnNext.TabIndex = 87
        Me.btnNext.TabStop = False
        Me.btnNext.Text = "     "
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'frmSales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.lblLedgerBalance)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblMobileNo)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.cboBillType)
        Me.Controls.Add(Me.tabFooter)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.cboState)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.cboMOP)
        Me.Controls.Add(Me.txtInvNo)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.lblPriceList)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.cboPriceList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sales"
        Me.grdMenu.ResumeLayout(False)
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabFooter.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabDetails.ResumeLayout(False)
        Me.tabDetails.PerformLayout()
        Me.tabNote.ResumeLayout(False)
        Me.tabNote.PerformLayout()
        Me.tabAdvanced.ResumeLayout(False)
        Me.tabAdvanced.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.gbMode.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
