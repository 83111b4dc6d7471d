Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents PriceListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BatchCodeSearchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StockHistoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MessageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnJournal As Button
    Friend WithEvents btnStockReport As Button
    Friend WithEvents StockTransferToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CostCenterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VoucherTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StockMovementReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ReceiptPaymentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IncomeExpenseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintManagerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tmMain As System.Windows.Forms.Timer
    Friend WithEvents bwEComSync As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwItem As System.ComponentModel.BackgroundWorker
    Friend WithEvents LabelPrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QueryAnalyserToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MBRManagerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents CloseAllFormsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnyDeskToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripStatusProduct As ToolStripStatusLabel
    Friend WithEvents btnCloseAll As Button
    Friend WithEvents btnCalculator As Button
    Friend WithEvents btnExpiryList As Button
    Friend WithEvents EmployeeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GSTR1ReturnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GSTR2ReturnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WebAPIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AgentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EWayBillToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChequeRegisterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BarcodePrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AreaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents btnMenu As Button
    Friend WithEvents ExpiryListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DoctorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InvoiceImportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UnitToolStripMenuItem As ToolStripMenuItem
End Class
