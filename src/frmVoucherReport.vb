Imports System.Data.SqlClient

''' <summary>
''' The vouchers of one voucher type in a period, shown through frmReports; a double-click on one
''' opens it in its voucher form in edit mode.
''' </summary>
Public Class frmVoucherReport
    ''' <summary>
    ''' The voucher list of a voucher family: id, type, date, number, party, mode and bill amount
    ''' of the saved (not cancelled) vouchers of @VchType from @FromDate to @ToDate. Empty for the
    ''' families that have no voucher table here. frmEditWindow lists the same.
    ''' </summary>
    Public Shared Function ListQuery(ByVal ParentVoucher As String) As String
        Select Case ParentVoucher
            Case "Sales", "SalesOrder", "Quotation", "DeliveryNote", "Service"
                Return "SELECT [InvId],[VchType],[InvDate] AS [Date],[InvNo],[Party],[MOP],[BillAmt] AS [Bill Amount] FROM [tblSales] WHERE [Cancelled]='False' AND [VchType]=@VchType AND [InvDate] BETWEEN @FromDate AND @ToDate ORDER BY [InvDate],[InvId]"
            Case "Purchase", "PurchaseOrder", "ReceiptNote"
                Return "SELECT [VchID],[VchType],[VchDate] AS [Date],[VchNo],[Party],[MOP],[BillAmt] AS [Bill Amount] FROM [tblPurchase] WHERE [Cancelled]='False' AND [VchType]=@VchType AND [VchDate] BETWEEN @FromDate AND @ToDate ORDER BY [VchDate],[VchID]"
            Case "SalesReturn", "PurchaseReturn", "PhysicalStock"
                Return "SELECT [VchID],[VchType],[VchDate] AS [Date],[VchNo],[Party],[MOP],[BillAmt] AS [Bill Amount] FROM [tblStockJournal] WHERE [Cancelled]='False' AND [VchType]=@VchType AND [VchDate] BETWEEN @FromDate AND @ToDate ORDER BY [VchDate],[VchID]"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The voucher types whose vouchers open in frmSales, frmPurchase or frmStockJournal, as
    ''' VTListItem.
    ''' </summary>
    Public Shared Sub FillVchTypes(ByVal cbo As ComboBox)
        Dim obj As New clsdbConnect("")
        Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VchType],[ParentVoucher] FROM [tblVchType] WHERE [Active]='True' ORDER BY [VchOrder]", False)
        cbo.Items.Clear()
        For Each dr As DataRow In dt.Rows
            If ListQuery(dr("ParentVoucher").ToString) <> "" Then cbo.Items.Add(New VTListItem(CInt(dr("VchTypeId")), dr("VchType").ToString, dr("ParentVoucher").ToString))
        Next
        If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If CheckPermission("VoucherReport", 0, True) = False Then Exit Sub
        If cboVchType.SelectedItem Is Nothing Then
            MsgBox("Please Enter Voucher Type", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim Vch As VTListItem = CType(cboVchType.SelectedItem, VTListItem)
        ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
        Dim ToDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
        Dim frm As New frmReports
        Try
            frm.grd.Column(1).Visible = False
            frm.SetWindow("Voucher", Vch.VchType)
            frm.MdiParent = frmMain
            frm.Show()
            frm.Activate()
            frm.LoadWindow(ListQuery(Vch.ParentVoucher), "Voucher Report - " & Vch.VchType & " From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", "5", "", "", _
                           New SqlParameter("@VchType", Vch.VchType), New SqlParameter("@FromDate", dtpFrom.Value.Date), New SqlParameter("@ToDate", ToDate))
            frm.grd.Column(2).Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmVoucherReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillVchTypes(cboVchType)
            ' MinDate and MaxDate first: a Value outside them throws.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = LoginDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmVoucherReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub frmVoucherReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
