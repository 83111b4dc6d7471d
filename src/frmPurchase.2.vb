' Sets up and drives a purchase voucher entry form. On load it reads the settings for the current
' voucher type, fills the cost centre list and, when advanced search is off, the item-code list.
' It then builds the navigation list of saved vouchers, starts a fresh entry, and loads an
' existing voucher only in edit mode. The order matters because the database object must exist
' before any query, and LoadData must run after NewEntry. Keyboard shortcuts close the form, save
' it, or toggle the profit column.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports FlexCell
Imports System.Math
Imports System.Threading

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    Public WithEvents txtOtherExpense As System.Windows.Forms.TextBox
    Public WithEvents txtDiscount As System.Windows.Forms.TextBox
    Public WithEvents txtNarration As System.Windows.Forms.TextBox
    Public WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Public WithEvents lblTaxAmt As System.Windows.Forms.Label
    Public WithEvents lblTaxableAmt As System.Windows.Forms.Label
    Public WithEvents lblQty As System.Windows.Forms.Label
    Public WithEvents cboMOP As System.Windows.Forms.ComboBox
    Public WithEvents txtInvNo As System.Windows.Forms.TextBox
    Public WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Public WithEvents txtDiscountPer As System.Windows.Forms.TextBox
    Public WithEvents lblGrossAmt As System.Windows.Forms.Label
    Public WithEvents lblNetAmt As System.Windows.Forms.Label
    Public WithEvents lblFree As System.Windows.Forms.Label
    Public WithEvents lblSOH As System.Windows.Forms.Label
    Public WithEvents txtFreightCharge As System.Windows.Forms.TextBox
    Public WithEvents cboState As System.Windows.Forms.ComboBox
    Public WithEvents cboBillType As System.Windows.Forms.ComboBox
    Public WithEvents cboTaxType As System.Windows.Forms.ComboBox
    Public WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Public WithEvents lblDiscount As System.Windows.Forms.Label
    Public WithEvents lblNarration As System.Windows.Forms.Label
    Public WithEvents lblItemDiscount As System.Windows.Forms.Label
    Public WithEvents lblNonTaxAmt As System.Windows.Forms.Label
    Public WithEvents grd As FlexCell.Grid
    Public WithEvents txtInvDisPer As System.Windows.Forms.TextBox
    Public WithEvents txtInvDiscount As System.Windows.Forms.TextBox
    Public WithEvents dtpStockDate As System.Windows.Forms.DateTimePicker
    Public WithEvents txtRefNo As System.Windows.Forms.TextBox
    Public WithEvents txtParty As System.Windows.Forms.TextBox

#Region "Form Events"
    ''' <summary>
    ''' Each key is tested on its own, so only the matching action runs; F2 passes this handler's
    ''' sender and key args straight to Save.
    ''' </summary>
    Private Sub frmPurchase_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then Save(sender, e)
        If e.KeyCode = Keys.F11 Then ShowProfit()
    End Sub
    Private Sub frmPurchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboState.Text = GCompanyState
        cboBillType.Text = "NONE"
        cboMOP.SelectedIndex = 0
        cboTaxType.SelectedIndex = 1
        cboPurchaseOrder.SelectedIndex = 0
        cboReceiptNote.SelectedIndex = 0
        ' Every GetDataTable and FillItemData call below goes through this object, so it must be
        ' assigned before them.
        obj = New clsdbConnect("") 'Initialise DB Object
        bw.RunWorkerAsync()
        timer.Start()
        Dim dt As DataTable
        Dim dr As DataRow
        ' Single quotes in VchType are doubled to keep the SQL literal intact. If several rows
        ' match, the last row's values stay; if none match, the fields keep their previous values.
        ' The CInt and CBool conversions expect non-empty column values.
        dt = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[CostCenterId],[CostCenter],[SalesMan],[SalesManIds] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        For Each dr In dt.Rows
            VoucherName = dr("VoucherName").ToString
            CostCenter = dr("CostCenter").ToString
            VchTypeID = CInt(dr("VchTypeId").ToString)
            CostCenterId = CInt(dr("CostCenterId").ToString)
            VchSalesMan = CBool(dr("SalesMan").ToString)
            VchSalesManIds = dr("SalesManIds").ToString
        Next
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterID]", True)
        ' Set after the list is filled so the text can match the cost centre named by the voucher
        ' type.
        cboCostCenter.Text = CostCenter
        SetWindow()
        If AdvancedSearch = False Then
            ' The item-code combo of grid column 2 is filled only when AdvancedSearch is False.
            FillItemData(grd.ComboBox(2), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
        End If
        Bind()
        NewEntry()
        ' Runs after NewEntry, so a loaded voucher replaces the blank entry.
        If EditMode = True Then LoadData(RefID)
        cboPrintScheme.SelectedIndex = 0
        ' The setting key joins the voucher type and a fixed suffix, e.g. "Purchase" gives
        ' "Purchase_CURRENT PRINTSCHEME". Only the three listed schemes are applied; any other
        ' value leaves index 0.
        Dim str As String = GetSettings(VchType & "_" & "CURRENT PRINTSCHEME")
        If str <> "" Then
            If str = "STANDARD" Or str = "Thermal Print" Or str = "Line Print" Then
                cboPrintScheme.Text = str
            End If
        End If
    End Sub
    ''' <summary>
    ''' Flips the visibility of the IPf grid column each time it is called.
    ''' </summary>
    Sub ShowProfit()
        If grd.Column(IPf).Visible = True Then
            grd.Column(IPf).Visible = False
        Else
            grd.Column(IPf).Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Loads saved voucher numbers in VchID order and appends one row holding the next ID and
    ''' voucher number, so the last row always stands for the new entry.
    ''' </summary>
    Sub Bind()
        Dim str As String = "SELECT [VchID],[VchNo] FROM [tblPurchase] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [VchID]"
        dtVoucher = obj.GetDataTable(str, False)
        Dim dr As DataRow
        dr = dtVoucher.NewRow
        dr("VchID") = obj.GetMaxID("VchID", "tblPurchase")
        dr("VchNo") = obj.GetVchID("AN", "tblPurchase", VchType)
        dtVoucher.Rows.Add(dr)
        ' Column 1 (VchNo) is shown, and column 0 (VchID) is kept in Tag; RowIndex then points at
        ' the appended row.
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(1).ToString
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(0).ToString
        RowIndex = dtVoucher.Rows.Count - 1
        Dim tp As New ToolTip
        tp.ToolTipTitle = "Count"
        ' In VB, & binds more loosely than -, so Count - 1 is computed first. The appended row is
        ' excluded from the total, e.g. 5 saved vouchers make 6 rows and the tooltip shows 5.
        tp.SetToolTip(txt, VchType & " Count : " & dtVoucher.Rows.Count - 1)
    End Sub
#End Region
End Class
