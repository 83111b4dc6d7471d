' Bare windows for the forms whose own issue has not landed yet: each has the members its
' callers use and nothing behind them. The issue named on each replaces it with the real form.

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
