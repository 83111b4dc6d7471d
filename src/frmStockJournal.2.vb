' Sets up and closes the stock journal form. Load builds a database object, reads the voucher
' type's settings, fills the cost center, item and price list combos, and starts a background
' worker and a timer. It then calls Bind, NewEntry and, in edit mode, LoadData for RefID. Bind
' appends a row for the next voucher to the existing voucher list. Closing asks for confirmation
' when the grid holds more than two rows outside edit mode, then calls SaveWindow.
Option Explicit On

Imports System.Data.SqlClient


Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    Public WithEvents lblTotal As System.Windows.Forms.Label
    Public WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Public WithEvents txtRoundOff As System.Windows.Forms.TextBox
    Public WithEvents lblAmount As System.Windows.Forms.Label
    Public WithEvents txtOtherExpense As System.Windows.Forms.TextBox
    Public WithEvents txtDiscount As System.Windows.Forms.TextBox
    Public WithEvents lblTaxAmt As System.Windows.Forms.Label
    Public WithEvents lblQtyIn As System.Windows.Forms.Label
    Public WithEvents txtDiscountPer As System.Windows.Forms.TextBox
    Public WithEvents lblGrossAmt As System.Windows.Forms.Label
    Public WithEvents lblNonTaxAmt As System.Windows.Forms.Label
    Public WithEvents lblNetAmt As System.Windows.Forms.Label
    Public WithEvents lblFreeIn As System.Windows.Forms.Label
    Public WithEvents lblFreeOut As System.Windows.Forms.Label
    Public WithEvents lblQtyOut As System.Windows.Forms.Label
    Public WithEvents txtNarration As System.Windows.Forms.TextBox
    Public WithEvents lblItemDiscount As System.Windows.Forms.Label
    ''' <summary>
    ''' FlexCell grid; at load, its column 3 combo gets item codes unless barcode entry or advanced
    ''' search is on.
    ''' </summary>
    Public WithEvents grd As FlexCell.Grid
    Public WithEvents lblFree As System.Windows.Forms.Label
    Public WithEvents lblQty As System.Windows.Forms.Label
    Public WithEvents lblTaxableAmt As System.Windows.Forms.Label
    Public WithEvents txtRInvNo As System.Windows.Forms.TextBox
    Public WithEvents cboPriceList As System.Windows.Forms.ComboBox
    Public WithEvents txtInvDisPer As System.Windows.Forms.TextBox
    Public WithEvents txtInvDiscount As System.Windows.Forms.TextBox
    Public WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Public WithEvents txtParty As System.Windows.Forms.TextBox

    Private Sub frmStockJournal_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both conditions use And, so both are always evaluated. Any other case, or a Yes answer,
        ' falls through to SaveWindow.
        If grd.Rows > 2 And Not EditMode Then
            If MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                ' A No answer cancels the close and also skips SaveWindow.
                e.Cancel = True
                Exit Sub
            End If
        End If
        SaveWindow()
    End Sub

    Private Sub frmStockJournal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            ' F2 passes this form's KeyEventArgs to Save as its event arguments.
            Save(sender, e)
        End If
    End Sub

    Private Sub frmStockJournal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboMOP.SelectedIndex = 0   'PAYMENT MODE OF JOURNAL,,, CASH,BANK,CHECK,CARD...
        cboTaxType.SelectedIndex = 1   ' BOTH INCO.. TAX TYPE..
        cboState.Text = GCompanyState
        cboBillType.SelectedIndex = 0  ' BILL OF SUPPLY OR TAX INVOICE
        ' obj must exist before the queries below and before Bind, which also uses it.
        obj = New clsdbConnect("") 'Initialise DB Object
        bw.RunWorkerAsync()     ' POPULATE LEDGER
        timer.Start()
        ' Single quotes in VchType are doubled so the value cannot end the SQL string literal.
        Dim qry As String = "SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenterId],[CostCenter],[SalesMan],[SalesManIds] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'"
        Dim dt As DataTable = obj.GetDataTable(qry, False)
        ' If several rows match, the last row's values are kept; if none match, these fields keep
        ' their earlier values.
        For Each r As DataRow In dt.Rows
            VchName = r("VoucherName").ToString
            CostCenter = r("CostCenter").ToString
            VchTypeID = r("VchTypeId").ToString
            CostCenterId = r("CostCenterId").ToString
            VchSalesMan = r("SalesMan").ToString
            VchSalesManIds = r("SalesManIds").ToString
        Next
        ' OBTAIN COST CENTER
        mdlMain.FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterID]", True)
        ' The cost center name read from the voucher type is selected as the default.
        cboCostCenter.Text = CostCenter      ' SELECTING DEFAULT COST CENTER....
        SetWindow()         ' OBTAIN MAX COLUMN AND MAX ROWS
        If Not BarCode Then         ' IF NOT BAR CODE THEN FILL COMBO
            If Not AdvancedSearch Then
                FillItemData(grd.ComboBox(3), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
            End If
        End If
        If ParentVoucher = "SalesReturn" Then
            If GPriceList Then          ' PRICE LIST ALLOWED IN COMPANY
                FillItemData(cboPriceList, "SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True'", True)
            End If
        End If
        ' "<NONE>" is inserted at index 0 whether or not price lists were loaded, so the next line
        ' always has an item to select.
        cboPriceList.Items.Insert(0, "<NONE>")
        cboPriceList.SelectedIndex = 0
        Bind()
        NewEntry()
        ' In edit mode the stored record is loaded after NewEntry has prepared the form.
        If EditMode = True Then LoadData(RefID)
        cboPrintScheme.SelectedIndex = 0
        Dim GetStr As String = GetSettings(VchType & "_CURRENT PRINTSCHEME")         ' CURRENT PRINT SCHEME
        If GetStr <> "" Then
            ' Only these three saved scheme names are applied; any other stored value leaves the
            ' first scheme selected.
            If GetStr = "STANDARD" Or GetStr = "Thermal Print" Or GetStr = "Line Print" Then
                cboPrintScheme.Text = GetStr
            End If
        End If
    End Sub

    Public Sub Bind()
        Dim qry As String
        qry = "SELECT [VchID],[VchNo] FROM [tblStockJournal] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [VchID]"
        dtVoucher = obj.GetDataTable(qry, False)
        Dim NewRow As DataRow
        NewRow = dtVoucher.NewRow
        ' The new row gets the next VchID and a generated voucher number, so the last row stands
        ' for the voucher being entered.
        NewRow("VchID") = obj.GetMaxID("VchID", "tblStockJournal")
        NewRow("VchNo") = obj.GetVchID("AN", "tblStockJournal", VchType)
        dtVoucher.Rows.Add(NewRow)
        ' Column 1 is VchNo and column 0 is VchID, in the SELECT's order; the number is shown in
        ' txt and the ID is kept in its Tag.
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1)(1).ToString
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1)(0).ToString
        ' With 5 saved vouchers, the new row sits at index 5 and RowIndex becomes 5.
        RowIndex = dtVoucher.Rows.Count - 1
    End Sub

End Class
