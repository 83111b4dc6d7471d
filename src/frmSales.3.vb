' Sets up and runs the sales voucher form. Load applies default selections and, in client mode,
' checks the network and server first. It then reads the voucher type's settings, fills the lookup
' combos, binds voucher numbers through Bind and either starts a new entry or loads an existing
' one. Finally it caches the chosen print scheme as an XML file on disk. Closing can ask for
' confirmation before SaveWindow runs, and F2, Escape and F11 map to save, close and profit
' display.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data
Imports System.Net.Mail
Imports System.Threading

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so that Handles clauses in this class can bind to
    ''' their events.
    ''' </summary>
    Public WithEvents lblCommAmt As System.Windows.Forms.Label
    Public WithEvents txtInvDisPer As System.Windows.Forms.TextBox
    Public WithEvents txtInvDiscount As System.Windows.Forms.TextBox
    Public WithEvents lblUPIBankLedger As Label
    Public WithEvents lblCreditAmt As Label
    Public WithEvents lblAgent As Label
    Public WithEvents cboAgent As ComboBox
    Public WithEvents lblInvDiscount As Label
    Public WithEvents lblPartyDisPer As Label
    Public WithEvents txtFreightCharge As TextBox
    Public WithEvents txtParty As TextBox
    Public WithEvents lblProfit As Label
    Public WithEvents lblDoctor As Label
    Public WithEvents cboDoctor As ComboBox
    Public WithEvents lblQtyMU As Label
    Public WithEvents lblQtySU As Label
    Public WithEvents txtDoctorFee As TextBox
    Public WithEvents txtDrugsLicense As TextBox

    Private Sub frmSales_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmSales_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' When the grid holds more than two rows and the form is not editing an existing voucher,
        ' the user must confirm; answering No cancels the close and skips SaveWindow.
        If grd.Rows > 2 And EditMode = False Then
            If MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Reached by every close that is not cancelled, including one started by Escape.
        SaveWindow()
    End Sub

    Private Sub frmSales_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Save receives the key event's own sender and arguments, and Escape goes through Close,
        ' so the FormClosing prompt still applies.
        If e.KeyCode = Keys.F2 Then Save(sender, e)
        If e.KeyCode = Keys.Escape Then Close()
        If e.KeyCode = Keys.F11 Then ShowProfit()
    End Sub

    Private Sub frmSales_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Defaults are set before the voucher type settings are read.
        cboMOP.SelectedIndex = 0
        cboTaxMode.SelectedIndex = 0
        cboState.Text = GCompanyState
        cboBillType.Text = "NONE"
        ' Each list starts with a placeholder pair: the price list with value 0, the agent with
        ' "1" and the card scheme with "0".
        cboPriceList.Items.Add(New ValueDescriptionPair(0, "<NONE>"))
        cboPriceList.SelectedIndex = 0


        ' Agent
        cboAgent.Items.Add(New ValueDescriptionPair("1", "<DEFAULT>"))
        cboAgent.SelectedIndex = 0


        ' Card Scheme
        cboCardScheme.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
        cboCardScheme.SelectedIndex = 0

        ' On a network or server failure in client mode, the form is closed and disposed and Load
        ' exits. Any exception raised in this block is caught and ignored, so loading continues.
        Try
            If ServerModel.ToUpper = "CLIENT" Then
                If My.Computer.Network.IsAvailable = False Then
                    MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If
                Dim CT As New CT
                If CT.ServerTest() = False Then
                    MsgBox("Server is not Responding !!!" & vbNewLine & "1.Check your Network (Cable or Wi-Fi)" & vbNewLine & "2.Check your Server Computer is Active" & vbNewLine & "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If
            End If

        Catch ex As Exception

        End Try
        ' The database object must exist before any query below runs. The background worker and
        ' the timer start only once it does.
        obj = New clsdbConnect("") 'Initialise DB Object
        bw.RunWorkerAsync()
        timer.Start()
        ' Single quotes in VchType are doubled to keep the SQL literal intact. If several rows
        ' match, the last one's values are kept; if none match, the fields keep their earlier
        ' values.
        Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenterId],[CostCenter],[MOP],[MOPLock],[PriceList],[PLLock],[AutoRoundoff],[SalesMan],[SalesManIds] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        For Each row As DataRow In dt.Rows
            VchName = row("VoucherName").ToString
            Prefix = row("Prefix").ToString
            CostCenterId = CInt(row("CostCenterId").ToString)
            CostCenter = row("CostCenter").ToString
            VchTypeID = CInt(row("VchTypeId").ToString)
            VchMOP = row("MOP").ToString
            MOPLock = CBool(row("MOPLock").ToString)
            VchPL = row("PriceList").ToString
            PLLock = CBool(row("PLLock").ToString)
            VchAutoRoundoff = CBool(row("AutoRoundoff").ToString)
            VchSalesMan = CBool(row("SalesMan").ToString)
            VchSalesManIds = row("SalesManIds").ToString
        Next
        ' DoEvents runs between filling the cost centre list and setting its text to the voucher
        ' type's cost centre name.
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterID]", True)
        Application.DoEvents()
        cboCostCenter.Text = CostCenter
        SetWindow()
        ' The item code list is filled only when neither barcode entry nor advanced search is
        ' enabled.
        If BarCode = False Then
            If AdvancedSearch = False Then
                FillItemData(grd.ComboBox(3), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
            End If
        End If
        cboDeliveryNote.SelectedIndex = 0
        cboSalesOrder.SelectedIndex = 0
        ' Bind prepares the voucher number before NewEntry runs. An existing voucher is loaded by
        ' RefId only in edit mode.
        Bind()
        NewEntry()
        If EditMode = True Then LoadData(RefId, False)
        cboPrintScheme.SelectedIndex = 0
        PrintScheme = cboPrintScheme.Text
        ' A saved scheme replaces the default from index 0 only when it matches one of the four
        ' known names.
        Dim Scheme As String = GetSettings(VchType & "_CURRENT PRINTSCHEME")
        If Not Scheme = "" Then
            If Scheme = "STANDARD" Or Scheme = "Thermal Print" Or Scheme = "Line Print" Or Scheme = "RETAIL" Then
                PrintScheme = Scheme
                cboPrintScheme.Text = Scheme
            End If
        End If
        ' The file path uses a folder for each company code. For example, a VchType of SALES with
        ' RETAIL gives SALES_RETAIL.xml. A missing file is rebuilt by decompressing the stored
        ' bytes as UTF-8, and an existing file is never overwritten.
        If cboPrintScheme.Text = "STANDARD" Or cboPrintScheme.Text = "RETAIL" Then
            Dim dir As String = Application.StartupPath & "\Resources\" & GCompanyCode
            If Not System.IO.Directory.Exists(dir) Then System.IO.Directory.CreateDirectory(dir)
            Dim FileName As String = dir & "\" & VchType & "_" & cboPrintScheme.Text & ".xml"
            If Not System.IO.File.Exists(FileName) Then
                Dim obj As Object
                obj = GetPrintScheme(VchType, cboPrintScheme.Text)
                If Not obj Is Nothing Then
                    Dim itm() As Byte = CType(obj, Byte())
                    Dim st As String = DecompressString(New MemoryStream(itm), System.Text.Encoding.UTF8)
                    Dim oWriter As New System.IO.StreamWriter(FileName)
                    oWriter.Write(st)
                    oWriter.Close()
                End If
            End If
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim dir As String = Application.StartupPath & "\Resources\" & GCompanyCode
            If Not System.IO.Directory.Exists(dir) Then System.IO.Directory.CreateDirectory(dir)
            ' The thermal scheme uses the fixed name ThermalWSPrint in its file name instead of
            ' the combo text.
            Dim FileName As String = dir & "\" & VchType & "_" & "ThermalWSPrint" & ".xml"
            If Not System.IO.File.Exists(FileName) Then
                Dim obj As Object
                obj = GetPrintScheme(VchType, cboPrintScheme.Text)
                If Not obj Is Nothing Then
                    Dim itm() As Byte = CType(obj, Byte())
                    Dim st As String = DecompressString(New MemoryStream(itm), System.Text.Encoding.UTF8)
                    Dim oWriter As New System.IO.StreamWriter(FileName)
                    oWriter.Write(st)
                    oWriter.Close()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Bind loads this voucher type's invoices in id order and adds one extra row for the next
    ''' voucher. That row is shown in txt, with the number as Text and the id as Tag, and RowIndex
    ''' points to it. For example, with three existing invoices the new row gets index 3.
    ''' </summary>
    Public Sub Bind()
        Dim SQL As String = "SELECT [InvId],[InvNo] FROM [tblSales] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [InvId]"
        dtVoucher = obj.GetDataTable(SQL, False)
        Dim rowNew As DataRow = dtVoucher.NewRow
        rowNew.Item("InvId") = obj.GetMaxID("InvId", "tblSales")
        ' The next invoice number is the voucher prefix followed by the value from GetVchID.
        rowNew.Item("InvNo") = Prefix & obj.GetVchID("AN", "tblSales", VchType)
        dtVoucher.Rows.Add(rowNew)
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(1).ToString
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(0).ToString
        RowIndex = dtVoucher.Rows.Count - 1
    End Sub
End Class
