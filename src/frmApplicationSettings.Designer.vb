<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApplicationSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.flpFlags = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkMultiBatchRate = New System.Windows.Forms.CheckBox()
        Me.chkLockSaleRate = New System.Windows.Forms.CheckBox()
        Me.chkLockDate = New System.Windows.Forms.CheckBox()
        Me.chkAutoRoundoff = New System.Windows.Forms.CheckBox()
        Me.chkLabelPrinting = New System.Windows.Forms.CheckBox()
        Me.chkBlockNegativeStock = New System.Windows.Forms.CheckBox()
        Me.chkPriceRangeLimit = New System.Windows.Forms.CheckBox()
        Me.chkPrintMessage = New System.Windows.Forms.CheckBox()
        Me.chkLockMixedMode = New System.Windows.Forms.CheckBox()
        Me.chkShowCRate = New System.Windows.Forms.CheckBox()
        Me.chkShowMBRNegativeStock = New System.Windows.Forms.CheckBox()
        Me.chkAgent = New System.Windows.Forms.CheckBox()
        Me.chkInvoiceDiscount = New System.Windows.Forms.CheckBox()
        Me.chkAllowZeroBill = New System.Windows.Forms.CheckBox()
        Me.chkIncludeExpense = New System.Windows.Forms.CheckBox()
        Me.chkSetFocusonItem = New System.Windows.Forms.CheckBox()
        Me.chkArea = New System.Windows.Forms.CheckBox()
        Me.chkPartySearch = New System.Windows.Forms.CheckBox()
        Me.chkHideSideMenu = New System.Windows.Forms.CheckBox()
        Me.chkMnfDiscount = New System.Windows.Forms.CheckBox()
        Me.chkSummarizeInvoice = New System.Windows.Forms.CheckBox()
        Me.chkCounter = New System.Windows.Forms.CheckBox()
        Me.chkOffer = New System.Windows.Forms.CheckBox()
        Me.chkScheme = New System.Windows.Forms.CheckBox()
        Me.chkLoyaltyCard = New System.Windows.Forms.CheckBox()
        Me.chkCreditManager = New System.Windows.Forms.CheckBox()
        Me.chkShowCess = New System.Windows.Forms.CheckBox()
        Me.chkLockCostCenter = New System.Windows.Forms.CheckBox()
        Me.chkPrintMNFBarcode = New System.Windows.Forms.CheckBox()
        Me.chkCashDesk = New System.Windows.Forms.CheckBox()
        Me.chkPriceList = New System.Windows.Forms.CheckBox()
        Me.chkFree = New System.Windows.Forms.CheckBox()
        Me.chkOrderProcessing = New System.Windows.Forms.CheckBox()
        Me.chkNoteProcessing = New System.Windows.Forms.CheckBox()
        Me.chkSalesUnitPrice = New System.Windows.Forms.CheckBox()
        Me.chkItemDiscount = New System.Windows.Forms.CheckBox()
        Me.chkEComAutoSync = New System.Windows.Forms.CheckBox()
        Me.chkPoleDisplay = New System.Windows.Forms.CheckBox()
        Me.lblPoleDisplayPort = New System.Windows.Forms.Label()
        Me.txtPoleDisplayPort = New System.Windows.Forms.TextBox()
        Me.lblFTPUrl = New System.Windows.Forms.Label()
        Me.txtFTPUrl = New System.Windows.Forms.TextBox()
        Me.lblFTPUser = New System.Windows.Forms.Label()
        Me.txtFTPUser = New System.Windows.Forms.TextBox()
        Me.lblFTPPassword = New System.Windows.Forms.Label()
        Me.txtFTPPassword = New System.Windows.Forms.TextBox()
        Me.lblLiveAppUrl = New System.Windows.Forms.Label()
        Me.txtLiveAppUrl = New System.Windows.Forms.TextBox()
        Me.chkAutoBackup = New System.Windows.Forms.CheckBox()
        Me.lblAutoBackupPath = New System.Windows.Forms.Label()
        Me.txtAutoBackupPath = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.flpFlags.SuspendLayout()
        Me.SuspendLayout()
        '
        'flpFlags
        '
        Me.flpFlags.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpFlags.Controls.Add(Me.chkMultiBatchRate)
        Me.flpFlags.Controls.Add(Me.chkLockSaleRate)
        Me.flpFlags.Controls.Add(Me.chkLockDate)
        Me.flpFlags.Controls.Add(Me.chkAutoRoundoff)
        Me.flpFlags.Controls.Add(Me.chkLabelPrinting)
        Me.flpFlags.Controls.Add(Me.chkBlockNegativeStock)
        Me.flpFlags.Controls.Add(Me.chkPriceRangeLimit)
        Me.flpFlags.Controls.Add(Me.chkPrintMessage)
        Me.flpFlags.Controls.Add(Me.chkLockMixedMode)
        Me.flpFlags.Controls.Add(Me.chkShowCRate)
        Me.flpFlags.Controls.Add(Me.chkShowMBRNegativeStock)
        Me.flpFlags.Controls.Add(Me.chkAgent)
        Me.flpFlags.Controls.Add(Me.chkInvoiceDiscount)
        Me.flpFlags.Controls.Add(Me.chkAllowZeroBill)
        Me.flpFlags.Controls.Add(Me.chkIncludeExpense)
        Me.flpFlags.Controls.Add(Me.chkSetFocusonItem)
        Me.flpFlags.Controls.Add(Me.chkArea)
        Me.flpFlags.Controls.Add(Me.chkPartySearch)
        Me.flpFlags.Controls.Add(Me.chkHideSideMenu)
        Me.flpFlags.Controls.Add(Me.chkMnfDiscount)
        Me.flpFlags.Controls.Add(Me.chkSummarizeInvoice)
        Me.flpFlags.Controls.Add(Me.chkCounter)
        Me.flpFlags.Controls.Add(Me.chkOffer)
        Me.flpFlags.Controls.Add(Me.chkScheme)
        Me.flpFlags.Controls.Add(Me.chkLoyaltyCard)
        Me.flpFlags.Controls.Add(Me.chkCreditManager)
        Me.flpFlags.Controls.Add(Me.chkShowCess)
        Me.flpFlags.Controls.Add(Me.chkLockCostCenter)
        Me.flpFlags.Controls.Add(Me.chkPrintMNFBarcode)
        Me.flpFlags.Controls.Add(Me.chkCashDesk)
        Me.flpFlags.Controls.Add(Me.chkPriceList)
        Me.flpFlags.Controls.Add(Me.chkFree)
        Me.flpFlags.Controls.Add(Me.chkOrderProcessing)
        Me.flpFlags.Controls.Add(Me.chkNoteProcessing)
        Me.flpFlags.Controls.Add(Me.chkSalesUnitPrice)
        Me.flpFlags.Controls.Add(Me.chkItemDiscount)
        Me.flpFlags.Controls.Add(Me.chkEComAutoSync)
        Me.flpFlags.Controls.Add(Me.chkPoleDisplay)
        Me.flpFlags.Location = New System.Drawing.Point(12, 12)
        Me.flpFlags.Name = "flpFlags"
        Me.flpFlags.Size = New System.Drawing.Size(630, 360)
        Me.flpFlags.TabIndex = 0
        '
        'chkMultiBatchRate
        '
        Me.chkMultiBatchRate.Name = "chkMultiBatchRate"
        Me.chkMultiBatchRate.Size = New System.Drawing.Size(200, 20)
        Me.chkMultiBatchRate.TabIndex = 0
        Me.chkMultiBatchRate.Tag = "MultiBatchRate"
        Me.chkMultiBatchRate.Text = "Multi Batch Rate"
        Me.chkMultiBatchRate.UseVisualStyleBackColor = True
        '
        'chkLockSaleRate
        '
        Me.chkLockSaleRate.Name = "chkLockSaleRate"
        Me.chkLockSaleRate.Size = New System.Drawing.Size(200, 20)
        Me.chkLockSaleRate.TabIndex = 1
        Me.chkLockSaleRate.Tag = "LockSaleRate"
        Me.chkLockSaleRate.Text = "Lock Sale Rate"
        Me.chkLockSaleRate.UseVisualStyleBackColor = True
        '
        'chkLockDate
        '
        Me.chkLockDate.Name = "chkLockDate"
        Me.chkLockDate.Size = New System.Drawing.Size(200, 20)
        Me.chkLockDate.TabIndex = 2
        Me.chkLockDate.Tag = "LockDate"
        Me.chkLockDate.Text = "Lock Date"
        Me.chkLockDate.UseVisualStyleBackColor = True
        '
        'chkAutoRoundoff
        '
        Me.chkAutoRoundoff.Name = "chkAutoRoundoff"
        Me.chkAutoRoundoff.Size = New System.Drawing.Size(200, 20)
        Me.chkAutoRoundoff.TabIndex = 3
        Me.chkAutoRoundoff.Tag = "AutoRoundoff"
        Me.chkAutoRoundoff.Text = "Auto Roundoff"
        Me.chkAutoRoundoff.UseVisualStyleBackColor = True
        '
        'chkLabelPrinting
        '
        Me.chkLabelPrinting.Name = "chkLabelPrinting"
        Me.chkLabelPrinting.Size = New System.Drawing.Size(200, 20)
        Me.chkLabelPrinting.TabIndex = 4
        Me.chkLabelPrinting.Tag = "LabelPrinting"
        Me.chkLabelPrinting.Text = "Label Printing"
        Me.chkLabelPrinting.UseVisualStyleBackColor = True
        '
        'chkBlockNegativeStock
        '
        Me.chkBlockNegativeStock.Name = "chkBlockNegativeStock"
        Me.chkBlockNegativeStock.Size = New System.Drawing.Size(200, 20)
        Me.chkBlockNegativeStock.TabIndex = 5
        Me.chkBlockNegativeStock.Tag = "BlockNegativeStock"
        Me.chkBlockNegativeStock.Text = "Block Negative Stock"
        Me.chkBlockNegativeStock.UseVisualStyleBackColor = True
        '
        'chkPriceRangeLimit
        '
        Me.chkPriceRangeLimit.Name = "chkPriceRangeLimit"
        Me.chkPriceRangeLimit.Size = New System.Drawing.Size(200, 20)
        Me.chkPriceRangeLimit.TabIndex = 6
        Me.chkPriceRangeLimit.Tag = "PriceRangeLimit"
        Me.chkPriceRangeLimit.Text = "Price Range Limit"
        Me.chkPriceRangeLimit.UseVisualStyleBackColor = True
        '
        'chkPrintMessage
        '
        Me.chkPrintMessage.Name = "chkPrintMessage"
        Me.chkPrintMessage.Size = New System.Drawing.Size(200, 20)
        Me.chkPrintMessage.TabIndex = 7
        Me.chkPrintMessage.Tag = "PrintMessage"
        Me.chkPrintMessage.Text = "Print Message"
        Me.chkPrintMessage.UseVisualStyleBackColor = True
        '
        'chkLockMixedMode
        '
        Me.chkLockMixedMode.Name = "chkLockMixedMode"
        Me.chkLockMixedMode.Size = New System.Drawing.Size(200, 20)
        Me.chkLockMixedMode.TabIndex = 8
        Me.chkLockMixedMode.Tag = "LockMixedMode"
        Me.chkLockMixedMode.Text = "Lock Mixed Mode"
        Me.chkLockMixedMode.UseVisualStyleBackColor = True
        '
        'chkShowCRate
        '
        Me.chkShowCRate.Name = "chkShowCRate"
        Me.chkShowCRate.Size = New System.Drawing.Size(200, 20)
        Me.chkShowCRate.TabIndex = 9
        Me.chkShowCRate.Tag = "ShowCRate"
        Me.chkShowCRate.Text = "Show C Rate"
        Me.chkShowCRate.UseVisualStyleBackColor = True
        '
        'chkShowMBRNegativeStock
        '
        Me.chkShowMBRNegativeStock.Name = "chkShowMBRNegativeStock"
        Me.chkShowMBRNegativeStock.Size = New System.Drawing.Size(200, 20)
        Me.chkShowMBRNegativeStock.TabIndex = 10
        Me.chkShowMBRNegativeStock.Tag = "ShowMBRNegativeStock"
        Me.chkShowMBRNegativeStock.Text = "Show MBR Negative Stock"
        Me.chkShowMBRNegativeStock.UseVisualStyleBackColor = True
        '
        'chkAgent
        '
        Me.chkAgent.Name = "chkAgent"
        Me.chkAgent.Size = New System.Drawing.Size(200, 20)
        Me.chkAgent.TabIndex = 11
        Me.chkAgent.Tag = "Agent"
        Me.chkAgent.Text = "Agent"
        Me.chkAgent.UseVisualStyleBackColor = True
        '
        'chkInvoiceDiscount
        '
        Me.chkInvoiceDiscount.Name = "chkInvoiceDiscount"
        Me.chkInvoiceDiscount.Size = New System.Drawing.Size(200, 20)
        Me.chkInvoiceDiscount.TabIndex = 12
        Me.chkInvoiceDiscount.Tag = "InvoiceDiscount"
        Me.chkInvoiceDiscount.Text = "Invoice Discount"
        Me.chkInvoiceDiscount.UseVisualStyleBackColor = True
        '
        'chkAllowZeroBill
        '
        Me.chkAllowZeroBill.Name = "chkAllowZeroBill"
        Me.chkAllowZeroBill.Size = New System.Drawing.Size(200, 20)
        Me.chkAllowZeroBill.TabIndex = 13
        Me.chkAllowZeroBill.Tag = "AllowZeroBill"
        Me.chkAllowZeroBill.Text = "Allow Zero Bill"
        Me.chkAllowZeroBill.UseVisualStyleBackColor = True
        '
        'chkIncludeExpense
        '
        Me.chkIncludeExpense.Name = "chkIncludeExpense"
        Me.chkIncludeExpense.Size = New System.Drawing.Size(200, 20)
        Me.chkIncludeExpense.TabIndex = 14
        Me.chkIncludeExpense.Tag = "IncludeExpense"
        Me.chkIncludeExpense.Text = "Include Expense"
        Me.chkIncludeExpense.UseVisualStyleBackColor = True
        '
        'chkSetFocusonItem
        '
        Me.chkSetFocusonItem.Name = "chkSetFocusonItem"
        Me.chkSetFocusonItem.Size = New System.Drawing.Size(200, 20)
        Me.chkSetFocusonItem.TabIndex = 15
        Me.chkSetFocusonItem.Tag = "SetFocusonItem"
        Me.chkSetFocusonItem.Text = "Set Focus on Item"
        Me.chkSetFocusonItem.UseVisualStyleBackColor = True
        '
        'chkArea
        '
        Me.chkArea.Name = "chkArea"
        Me.chkArea.Size = New System.Drawing.Size(200, 20)
        Me.chkArea.TabIndex = 16
        Me.chkArea.Tag = "Area"
        Me.chkArea.Text = "Area"
        Me.chkArea.UseVisualStyleBackColor = True
        '
        'chkPartySearch
        '
        Me.chkPartySearch.Name = "chkPartySearch"
        Me.chkPartySearch.Size = New System.Drawing.Size(200, 20)
        Me.chkPartySearch.TabIndex = 17
        Me.chkPartySearch.Tag = "PartySearch"
        Me.chkPartySearch.Text = "Party Search"
        Me.chkPartySearch.UseVisualStyleBackColor = True
        '
        'chkHideSideMenu
        '
        Me.chkHideSideMenu.Name = "chkHideSideMenu"
        Me.chkHideSideMenu.Size = New System.Drawing.Size(200, 20)
        Me.chkHideSideMenu.TabIndex = 18
        Me.chkHideSideMenu.Tag = "HideSideMenu"
        Me.chkHideSideMenu.Text = "Hide Side Menu"
        Me.chkHideSideMenu.UseVisualStyleBackColor = True
        '
        'chkMnfDiscount
        '
        Me.chkMnfDiscount.Name = "chkMnfDiscount"
        Me.chkMnfDiscount.Size = New System.Drawing.Size(200, 20)
        Me.chkMnfDiscount.TabIndex = 19
        Me.chkMnfDiscount.Tag = "MnfDiscount"
        Me.chkMnfDiscount.Text = "Mnf Discount"
        Me.chkMnfDiscount.UseVisualStyleBackColor = True
        '
        'chkSummarizeInvoice
        '
        Me.chkSummarizeInvoice.Name = "chkSummarizeInvoice"
        Me.chkSummarizeInvoice.Size = New System.Drawing.Size(200, 20)
        Me.chkSummarizeInvoice.TabIndex = 20
        Me.chkSummarizeInvoice.Tag = "SummarizeInvoice"
        Me.chkSummarizeInvoice.Text = "Summarize Invoice"
        Me.chkSummarizeInvoice.UseVisualStyleBackColor = True
        '
        'chkCounter
        '
        Me.chkCounter.Name = "chkCounter"
        Me.chkCounter.Size = New System.Drawing.Size(200, 20)
        Me.chkCounter.TabIndex = 21
        Me.chkCounter.Tag = "Counter"
        Me.chkCounter.Text = "Counter"
        Me.chkCounter.UseVisualStyleBackColor = True
        '
        'chkOffer
        '
        Me.chkOffer.Name = "chkOffer"
        Me.chkOffer.Size = New System.Drawing.Size(200, 20)
        Me.chkOffer.TabIndex = 22
        Me.chkOffer.Tag = "Offer"
        Me.chkOffer.Text = "Offer"
        Me.chkOffer.UseVisualStyleBackColor = True
        '
        'chkScheme
        '
        Me.chkScheme.Name = "chkScheme"
        Me.chkScheme.Size = New System.Drawing.Size(200, 20)
        Me.chkScheme.TabIndex = 23
        Me.chkScheme.Tag = "Scheme"
        Me.chkScheme.Text = "Scheme"
        Me.chkScheme.UseVisualStyleBackColor = True
        '
        'chkLoyaltyCard
        '
        Me.chkLoyaltyCard.Name = "chkLoyaltyCard"
        Me.chkLoyaltyCard.Size = New System.Drawing.Size(200, 20)
        Me.chkLoyaltyCard.TabIndex = 24
        Me.chkLoyaltyCard.Tag = "LoyaltyCard"
        Me.chkLoyaltyCard.Text = "Loyalty Card"
        Me.chkLoyaltyCard.UseVisualStyleBackColor = True
        '
        'chkCreditManager
        '
        Me.chkCreditManager.Name = "chkCreditManager"
        Me.chkCreditManager.Size = New System.Drawing.Size(200, 20)
        Me.chkCreditManager.TabIndex = 25
        Me.chkCreditManager.Tag = "CreditManager"
        Me.chkCreditManager.Text = "Credit Manager"
        Me.chkCreditManager.UseVisualStyleBackColor = True
        '
        'chkShowCess
        '
        Me.chkShowCess.Name = "chkShowCess"
        Me.chkShowCess.Size = New System.Drawing.Size(200, 20)
        Me.chkShowCess.TabIndex = 26
        Me.chkShowCess.Tag = "ShowCess"
        Me.chkShowCess.Text = "Show Cess"
        Me.chkShowCess.UseVisualStyleBackColor = True
        '
        'chkLockCostCenter
        '
        Me.chkLockCostCenter.Name = "chkLockCostCenter"
        Me.chkLockCostCenter.Size = New System.Drawing.Size(200, 20)
        Me.chkLockCostCenter.TabIndex = 27
        Me.chkLockCostCenter.Tag = "LockCostCenter"
        Me.chkLockCostCenter.Text = "Lock Cost Center"
        Me.chkLockCostCenter.UseVisualStyleBackColor = True
        '
        'chkPrintMNFBarcode
        '
        Me.chkPrintMNFBarcode.Name = "chkPrintMNFBarcode"
        Me.chkPrintMNFBarcode.Size = New System.Drawing.Size(200, 20)
        Me.chkPrintMNFBarcode.TabIndex = 28
        Me.chkPrintMNFBarcode.Tag = "PrintMNFBarcode"
        Me.chkPrintMNFBarcode.Text = "Print MNF Barcode"
        Me.chkPrintMNFBarcode.UseVisualStyleBackColor = True
        '
        'chkCashDesk
        '
        Me.chkCashDesk.Name = "chkCashDesk"
        Me.chkCashDesk.Size = New System.Drawing.Size(200, 20)
        Me.chkCashDesk.TabIndex = 29
        Me.chkCashDesk.Tag = "CashDesk"
        Me.chkCashDesk.Text = "Cash Desk"
        Me.chkCashDesk.UseVisualStyleBackColor = True
        '
        'chkPriceList
        '
        Me.chkPriceList.Name = "chkPriceList"
        Me.chkPriceList.Size = New System.Drawing.Size(200, 20)
        Me.chkPriceList.TabIndex = 30
        Me.chkPriceList.Tag = "PriceList"
        Me.chkPriceList.Text = "Price List"
        Me.chkPriceList.UseVisualStyleBackColor = True
        '
        'chkFree
        '
        Me.chkFree.Name = "chkFree"
        Me.chkFree.Size = New System.Drawing.Size(200, 20)
        Me.chkFree.TabIndex = 31
        Me.chkFree.Tag = "Free"
        Me.chkFree.Text = "Free"
        Me.chkFree.UseVisualStyleBackColor = True
        '
        'chkOrderProcessing
        '
        Me.chkOrderProcessing.Name = "chkOrderProcessing"
        Me.chkOrderProcessing.Size = New System.Drawing.Size(200, 20)
        Me.chkOrderProcessing.TabIndex = 32
        Me.chkOrderProcessing.Tag = "OrderProcessing"
        Me.chkOrderProcessing.Text = "Order Processing"
        Me.chkOrderProcessing.UseVisualStyleBackColor = True
        '
        'chkNoteProcessing
        '
        Me.chkNoteProcessing.Name = "chkNoteProcessing"
        Me.chkNoteProcessing.Size = New System.Drawing.Size(200, 20)
        Me.chkNoteProcessing.TabIndex = 33
        Me.chkNoteProcessing.Tag = "NoteProcessing"
        Me.chkNoteProcessing.Text = "Note Processing"
        Me.chkNoteProcessing.UseVisualStyleBackColor = True
        '
        'chkSalesUnitPrice
        '
        Me.chkSalesUnitPrice.Name = "chkSalesUnitPrice"
        Me.chkSalesUnitPrice.Size = New System.Drawing.Size(200, 20)
        Me.chkSalesUnitPrice.TabIndex = 34
        Me.chkSalesUnitPrice.Tag = "SalesUnitPrice"
        Me.chkSalesUnitPrice.Text = "Sales Unit Price"
        Me.chkSalesUnitPrice.UseVisualStyleBackColor = True
        '
        'chkItemDiscount
        '
        Me.chkItemDiscount.Name = "chkItemDiscount"
        Me.chkItemDiscount.Size = New System.Drawing.Size(200, 20)
        Me.chkItemDiscount.TabIndex = 35
        Me.chkItemDiscount.Tag = "ItemDiscount"
        Me.chkItemDiscount.Text = "Item Discount"
        Me.chkItemDiscount.UseVisualStyleBackColor = True
        '
        'chkEComAutoSync
        '
        Me.chkEComAutoSync.Name = "chkEComAutoSync"
        Me.chkEComAutoSync.Size = New System.Drawing.Size(200, 20)
        Me.chkEComAutoSync.TabIndex = 36
        Me.chkEComAutoSync.Tag = "EComAutoSync"
        Me.chkEComAutoSync.Text = "ECom Auto Sync"
        Me.chkEComAutoSync.UseVisualStyleBackColor = True
        '
        'chkPoleDisplay
        '
        Me.chkPoleDisplay.Name = "chkPoleDisplay"
        Me.chkPoleDisplay.Size = New System.Drawing.Size(200, 20)
        Me.chkPoleDisplay.TabIndex = 37
        Me.chkPoleDisplay.Tag = "PoleDisplay"
        Me.chkPoleDisplay.Text = "Pole Display"
        Me.chkPoleDisplay.UseVisualStyleBackColor = True
        '
        'lblPoleDisplayPort
        '
        Me.lblPoleDisplayPort.AutoSize = True
        Me.lblPoleDisplayPort.Location = New System.Drawing.Point(12, 387)
        Me.lblPoleDisplayPort.Name = "lblPoleDisplayPort"
        Me.lblPoleDisplayPort.Size = New System.Drawing.Size(100, 13)
        Me.lblPoleDisplayPort.TabIndex = 1
        Me.lblPoleDisplayPort.Text = "Pole Display Port :"
        '
        'txtPoleDisplayPort
        '
        Me.txtPoleDisplayPort.Location = New System.Drawing.Point(130, 384)
        Me.txtPoleDisplayPort.Name = "txtPoleDisplayPort"
        Me.txtPoleDisplayPort.Size = New System.Drawing.Size(300, 20)
        Me.txtPoleDisplayPort.TabIndex = 2
        '
        'lblFTPUrl
        '
        Me.lblFTPUrl.AutoSize = True
        Me.lblFTPUrl.Location = New System.Drawing.Point(12, 413)
        Me.lblFTPUrl.Name = "lblFTPUrl"
        Me.lblFTPUrl.Size = New System.Drawing.Size(100, 13)
        Me.lblFTPUrl.TabIndex = 3
        Me.lblFTPUrl.Text = "FTP Url :"
        '
        'txtFTPUrl
        '
        Me.txtFTPUrl.Location = New System.Drawing.Point(130, 410)
        Me.txtFTPUrl.Name = "txtFTPUrl"
        Me.txtFTPUrl.Size = New System.Drawing.Size(300, 20)
        Me.txtFTPUrl.TabIndex = 4
        '
        'lblFTPUser
        '
        Me.lblFTPUser.AutoSize = True
        Me.lblFTPUser.Location = New System.Drawing.Point(12, 439)
        Me.lblFTPUser.Name = "lblFTPUser"
        Me.lblFTPUser.Size = New System.Drawing.Size(100, 13)
        Me.lblFTPUser.TabIndex = 5
        Me.lblFTPUser.Text = "FTP User :"
        '
        'txtFTPUser
        '
        Me.txtFTPUser.Location = New System.Drawing.Point(130, 436)
        Me.txtFTPUser.Name = "txtFTPUser"
        Me.txtFTPUser.Size = New System.Drawing.Size(300, 20)
        Me.txtFTPUser.TabIndex = 6
        '
        'lblFTPPassword
        '
        Me.lblFTPPassword.AutoSize = True
        Me.lblFTPPassword.Location = New System.Drawing.Point(12, 465)
        Me.lblFTPPassword.Name = "lblFTPPassword"
        Me.lblFTPPassword.Size = New System.Drawing.Size(100, 13)
        Me.lblFTPPassword.TabIndex = 7
        Me.lblFTPPassword.Text = "FTP Password :"
        '
        'txtFTPPassword
        '
        Me.txtFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPassword.Location = New System.Drawing.Point(130, 462)
        Me.txtFTPPassword.Name = "txtFTPPassword"
        Me.txtFTPPassword.Size = New System.Drawing.Size(300, 20)
        Me.txtFTPPassword.TabIndex = 8
        '
        'lblLiveAppUrl
        '
        Me.lblLiveAppUrl.AutoSize = True
        Me.lblLiveAppUrl.Location = New System.Drawing.Point(12, 491)
        Me.lblLiveAppUrl.Name = "lblLiveAppUrl"
        Me.lblLiveAppUrl.Size = New System.Drawing.Size(100, 13)
        Me.lblLiveAppUrl.TabIndex = 9
        Me.lblLiveAppUrl.Text = "Live App Url :"
        '
        'txtLiveAppUrl
        '
        Me.txtLiveAppUrl.Location = New System.Drawing.Point(130, 488)
        Me.txtLiveAppUrl.Name = "txtLiveAppUrl"
        Me.txtLiveAppUrl.Size = New System.Drawing.Size(300, 20)
        Me.txtLiveAppUrl.TabIndex = 10
        '
        'chkAutoBackup
        '
        Me.chkAutoBackup.Location = New System.Drawing.Point(12, 514)
        Me.chkAutoBackup.Name = "chkAutoBackup"
        Me.chkAutoBackup.Size = New System.Drawing.Size(110, 20)
        Me.chkAutoBackup.TabIndex = 11
        Me.chkAutoBackup.Text = "Auto Backup"
        Me.chkAutoBackup.UseVisualStyleBackColor = True
        '
        'lblAutoBackupPath
        '
        Me.lblAutoBackupPath.AutoSize = True
        Me.lblAutoBackupPath.Location = New System.Drawing.Point(12, 543)
        Me.lblAutoBackupPath.Name = "lblAutoBackupPath"
        Me.lblAutoBackupPath.Size = New System.Drawing.Size(100, 13)
        Me.lblAutoBackupPath.TabIndex = 12
        Me.lblAutoBackupPath.Text = "Auto Backup Path :"
        '
        'txtAutoBackupPath
        '
        Me.txtAutoBackupPath.Location = New System.Drawing.Point(130, 540)
        Me.txtAutoBackupPath.Name = "txtAutoBackupPath"
        Me.txtAutoBackupPath.Size = New System.Drawing.Size(300, 20)
        Me.txtAutoBackupPath.TabIndex = 13
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(486, 538)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(567, 538)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ShowAlways = True
        Me.ToolTip.ToolTipTitle = "Short Key"
        '
        'frmApplicationSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(654, 574)
        Me.Controls.Add(Me.flpFlags)
        Me.Controls.Add(Me.lblPoleDisplayPort)
        Me.Controls.Add(Me.lblFTPUrl)
        Me.Controls.Add(Me.lblFTPUser)
        Me.Controls.Add(Me.lblFTPPassword)
        Me.Controls.Add(Me.lblLiveAppUrl)
        Me.Controls.Add(Me.txtPoleDisplayPort)
        Me.Controls.Add(Me.txtFTPUrl)
        Me.Controls.Add(Me.txtFTPUser)
        Me.Controls.Add(Me.txtFTPPassword)
        Me.Controls.Add(Me.txtLiveAppUrl)
        Me.Controls.Add(Me.chkAutoBackup)
        Me.Controls.Add(Me.lblAutoBackupPath)
        Me.Controls.Add(Me.txtAutoBackupPath)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmApplicationSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Application Settings"
        Me.flpFlags.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents flpFlags As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkMultiBatchRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockSaleRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRoundoff As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabelPrinting As System.Windows.Forms.CheckBox
    Friend WithEvents chkBlockNegativeStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkPriceRangeLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockMixedMode As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowCRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowMBRNegativeStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkAgent As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvoiceDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowZeroBill As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeExpense As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetFocusonItem As System.Windows.Forms.CheckBox
    Friend WithEvents chkArea As System.Windows.Forms.CheckBox
    Friend WithEvents chkPartySearch As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideSideMenu As System.Windows.Forms.CheckBox
    Friend WithEvents chkMnfDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkSummarizeInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkCounter As System.Windows.Forms.CheckBox
    Friend WithEvents chkOffer As System.Windows.Forms.CheckBox
    Friend WithEvents chkScheme As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoyaltyCard As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreditManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowCess As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockCostCenter As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintMNFBarcode As System.Windows.Forms.CheckBox
    Friend WithEvents chkCashDesk As System.Windows.Forms.CheckBox
    Friend WithEvents chkPriceList As System.Windows.Forms.CheckBox
    Friend WithEvents chkFree As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrderProcessing As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoteProcessing As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalesUnitPrice As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkEComAutoSync As System.Windows.Forms.CheckBox
    Friend WithEvents chkPoleDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents lblPoleDisplayPort As System.Windows.Forms.Label
    Friend WithEvents txtPoleDisplayPort As System.Windows.Forms.TextBox
    Friend WithEvents lblFTPUrl As System.Windows.Forms.Label
    Friend WithEvents txtFTPUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblFTPUser As System.Windows.Forms.Label
    Friend WithEvents txtFTPUser As System.Windows.Forms.TextBox
    Friend WithEvents lblFTPPassword As System.Windows.Forms.Label
    Friend WithEvents txtFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblLiveAppUrl As System.Windows.Forms.Label
    Friend WithEvents txtLiveAppUrl As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoBackup As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoBackupPath As System.Windows.Forms.Label
    Friend WithEvents txtAutoBackupPath As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
