' Bare windows for the forms whose own issue has not landed yet: each has the members its
' callers use and nothing behind them. The issue named on each replaces it with the real form.

' Issue 5 (Sales bill) fills this form.
Public Class frmCashDesk
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal BillTotal As Double, ByVal EditMode As Boolean, ByVal Mode As String, ByVal Caller As frmSales, ByVal Cash As Double, ByVal CardAmount As Double, ByVal Balance As Double, ByVal UPIAmount As Double, ByVal PayMethod As String)
    End Sub
End Class

' Issue 5 (Sales bill) fills this form.
Public Class frmCreditDesk
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal Caller As frmSales, ByVal BillTotal As Double, ByVal PrevBalance As Double, ByVal QuickReceipt As Double)
    End Sub
End Class

' Issue 5 (Sales bill) fills this form.
Public Class frmShowOffer
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal Offers As DataTable, ByVal Caller As frmSales)
    End Sub
End Class

' Issue 5 (Sales bill) fills this form.
Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal Caller As Form, ByVal Scheme As String, ByVal PrinterName As String)
    End Sub
    Public Sub Print()
    End Sub
    Public Sub PrintPreview()
    End Sub
End Class

' Issue 5 (Sales bill) fills this form.
Public Class frmRollPrint
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal Caller As Form, ByVal Scheme As String, ByVal PrinterName As String)
    End Sub
    Public Sub Print()
    End Sub
    Public Sub PrintPreview()
    End Sub
End Class

' Issue 5 (Sales bill) fills this form.
Public Class frmLinePrint
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal Caller As Form)
    End Sub
    Public Sub Print()
    End Sub
End Class

' Issue 6 (Purchase) fills this form.
Public Class frmInvoiceImport
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmReports
    Inherits System.Windows.Forms.Form
    Public grd As New FlexCell.Grid
    Public Sub SetWindow(ByVal ModuleName As String, ByVal VchType As String)
    End Sub
    Public Sub LoadWindow(ByVal Query As String, ByVal Title As String, ByVal SumCols As String, ByVal Cols2 As String, ByVal Cols3 As String)
    End Sub
    Public Sub LoadStock(ByVal Query As String, ByVal Title As String, ByVal SumCols As String, ByVal Cols2 As String, ByVal Cols3 As String)
    End Sub
    Public Sub FillRowData(ByVal Kind As String, ByVal Title As String, ByVal CostCenterIds As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal SalesUnit As Boolean)
    End Sub
    Public Sub FillGroupData(ByVal GroupId As Object, ByVal Kind As String, ByVal Title As String, ByVal CostCenterIds As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal SalesUnit As Boolean)
    End Sub
    Public Sub FillExpData(ByVal Query As String, ByVal Title As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal Cols As String)
    End Sub
End Class

' Issue 8 (Reports) fills this form.
Public Class frmPurchaseReport
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmReturnReport
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmVoucherReport
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmEditWindow
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmStockHistory
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmStockMovementReport
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmLogWindow
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmGSTReport
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmGSTR1Report
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmGSTR2Report
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmChequeRegister
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmGraphicalReport
    Inherits System.Windows.Forms.Form
End Class

' Issue 8 (Reports) fills this form.
Public Class frmMigrationReport
    Inherits System.Windows.Forms.Form
End Class

' Issue 9 (Accounts) fills this form.
Public Class frmAccounts
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal VchType As String, ByVal ParentVoucher As String, ByVal EditMode As Boolean, ByVal RefId As Integer)
    End Sub
End Class

' Issue 9 (Accounts) fills this form.
Public Class frmJournal
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal VchType As String, ByVal ParentVoucher As String, ByVal EditMode As Boolean, ByVal RefId As Integer)
    End Sub
End Class

' Issue 9 (Accounts) fills this form.
Public Class frmFinanceReport
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal Kind As String)
    End Sub
End Class

' Issue 9 (Accounts) fills this form.
Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal Kind As String)
    End Sub
End Class

' Issue 9 (Accounts) fills this form.
Public Class frmAccountsReports
    Inherits System.Windows.Forms.Form
End Class

' Issue 9 (Accounts) fills this form.
Public Class frmLedger
    Inherits System.Windows.Forms.Form
End Class

' Issue 9 (Accounts) fills this form.
Public Class frmAccountGroup
    Inherits System.Windows.Forms.Form
End Class

' Issue 10 (Masters) fills this form.
Public Class frmCategory
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal EditMode As Boolean, ByVal RefId As Integer, ByVal tp As Boolean, ByVal Caller As Object)
    End Sub
End Class

' Issue 10 (Masters) fills this form.
Public Class frmManufacturer
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal EditMode As Boolean, ByVal RefId As Integer, ByVal tp As Boolean, ByVal Caller As Object)
    End Sub
End Class

' Issue 10 (Masters) fills this form.
Public Class frmUnit
    Inherits System.Windows.Forms.Form
End Class

' Issue 10 (Masters) fills this form.
Public Class frmAgent
    Inherits System.Windows.Forms.Form
End Class

' Issue 10 (Masters) fills this form.
Public Class frmSalesMan
    Inherits System.Windows.Forms.Form
End Class

' Issue 10 (Masters) fills this form.
Public Class frmEmployee
    Inherits System.Windows.Forms.Form
End Class

' Issue 10 (Masters) fills this form.
Public Class frmCostCenter
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal EditMode As Boolean, ByVal RefId As Integer)
    End Sub
End Class

' Issue 10 (Masters) fills this form.
Public Class frmCounter
    Inherits System.Windows.Forms.Form
End Class

' Issue 10 (Masters) fills this form.
Public Class frmHSN
    Inherits System.Windows.Forms.Form
End Class

' Issue 10 (Masters) fills this form.
Public Class frmVchType
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal EditMode As Boolean, ByVal RefId As Integer)
    End Sub
End Class

' Issue 10 (Masters) fills this form.
Public Class frmOffer
    Inherits System.Windows.Forms.Form
End Class

' Issue 10 (Masters) fills this form.
Public Class frmLoyaltyCard
    Inherits System.Windows.Forms.Form
End Class

' Issue 11 (Year end, company transfer, opening stock and stock transfer) fills this form.
Public Class frmOpeningStock
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal VchType As String, ByVal ParentVoucher As String, ByVal EditMode As Boolean, ByVal RefId As Integer)
    End Sub
End Class

' Issue 11 (Year end, company transfer, opening stock and stock transfer) fills this form.
Public Class frmStockTransfer
    Inherits System.Windows.Forms.Form
    Public Sub LoadWindow(ByVal VchType As String, ByVal ParentVoucher As String, ByVal EditMode As Boolean, ByVal RefId As Integer)
    End Sub
End Class

' Issue 11 (Year end, company transfer, opening stock and stock transfer) fills this form.
Public Class frmVTM
    Inherits System.Windows.Forms.Form
End Class

' Issue 12 (Utilities) fills this form.
Public Class frmControlPanel
    Inherits System.Windows.Forms.Form
End Class

' Issue 12 (Utilities) fills this form.
Public Class frmPrintManager
    Inherits System.Windows.Forms.Form
End Class

' Issue 12 (Utilities) fills this form.
Public Class frmBarcodePrint
    Inherits System.Windows.Forms.Form
End Class

' Issue 12 (Utilities) fills this form.
Public Class frmLabelPrint
    Inherits System.Windows.Forms.Form
End Class

' Issue 12 (Utilities) fills this form.
Public Class frmBarcodeManager
    Inherits System.Windows.Forms.Form
End Class

' Issue 12 (Utilities) fills this form.
Public Class frmMsg
    Inherits System.Windows.Forms.Form
End Class

' Issue 12 (Utilities) fills this form.
Public Class frmWebAPI
    Inherits System.Windows.Forms.Form
End Class

' Issue 12 (Utilities) fills this form.
Public Class frmEwayBill
    Inherits System.Windows.Forms.Form
End Class
