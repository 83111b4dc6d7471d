Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

' Utilities > E-Way Bill: the e-way bill data of a sales bill (seller, party and GSTIN, transport,
' the items with their HSN codes and values) saved as a JSON file for the e-way bill portal.
Public Class frmEwayBill
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One database helper serves every query on this window.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' The header row of the bill last loaded by Show. Export refuses to run until it holds a row,
    ''' and writes these values even if the bill has changed since.
    ''' </summary>
    Dim dtBill As DataTable
    ''' <summary>
    ''' The bill's lines, shown in the grid. Export reads them by the column aliases given in Show's
    ''' query.
    ''' </summary>
    Dim dtItems As DataTable

    ''' <summary>
    ''' Only Sales bills that are not cancelled are offered, newest InvId first. Each item shows
    ''' number, party, date and amount, and carries InvId as its Value.
    ''' </summary>
    Private Sub frmEwayBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [InvId],[InvNo],[InvDate],[Party],[BillAmt] FROM [tblSales] WHERE [ParentVoucher]='Sales' AND [Cancelled]='False' ORDER BY [InvId] DESC", False)
            cboBill.Items.Clear()
            For Each dr As DataRow In dt.Rows
                ' Appending "" before Val turns a NULL amount into 0 instead of throwing.
                cboBill.Items.Add(New ValueDescriptionPair(dr("InvId"), dr("InvNo").ToString & " - " & dr("Party").ToString & " - " & CDate(dr("InvDate")).ToString("dd-MM-yyyy") & " - " & Val(dr("BillAmt") & "").ToString(FixCFormat)))
            Next
            ' Selecting the first bill only selects it; its data is loaded by Show.
            If cboBill.Items.Count > 0 Then cboBill.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected bill's header and lines. It fills the party labels and the editable
    ''' vehicle and mode boxes, and proposes a file name, all of which Export uses.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Try
            If cboBill.SelectedItem Is Nothing Then
                MsgBox("Please Select Bill", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim InvId As Integer = CType(cboBill.SelectedItem, ValueDescriptionPair).Value
            dtBill = obj.GetDataTable("SELECT [InvNo],[InvDate],[Party],[Address],[PartyGSTIN],[Taxable],[NonTaxable],[CGSTAmt],[SGSTAmt],[IGSTAmt],[CessAmt],[BillAmt],[VehicleNo],[TransportationMode] FROM [tblSales] WHERE [InvId]=@InvId", False, New SqlParameter("@InvId", InvId))
            ' The aliases such as [Item Name] and [CGST %] are the names Export reads, so renaming
            ' one here means renaming it there too.
            dtItems = obj.GetDataTable("SELECT [SlNo],[ItemName] AS [Item Name],[HSNCode] AS [HSN Code],[Qty],[Unit],[Taxable],[CGSTPer] AS [CGST %],[SGSTPer] AS [SGST %],[IGSTPer] AS [IGST %],[CessPer] AS [Cess %],[NetAmt] AS [Amount] FROM [tblSalesDetails] WHERE [InvID]=@InvId ORDER BY [SlNo]", False, New SqlParameter("@InvId", InvId))
            ' A bill that no longer exists has no row 0. The error is shown and the previous data
            ' stays.
            Dim dr As DataRow = dtBill.Rows(0)
            lblPartyName.Text = dr("Party").ToString
            lblGSTINNo.Text = dr("PartyGSTIN").ToString
            lblBillAmt.Text = Val(dr("BillAmt") & "").ToString(FixCFormat)
            txtVehicleNo.Text = dr("VehicleNo").ToString
            txtTransMode.Text = dr("TransportationMode").ToString
            dgvItems.DataSource = dtItems
            ' Characters not allowed in a file name become underscores. For example, InvNo "A/12"
            ' gives "EWB_A_12.json" in the program's folder.
            Dim FileName As String = "EWB_" & dr("InvNo").ToString
            For Each c As Char In Path.GetInvalidFileNameChars
                FileName = FileName.Replace(c, "_")
            Next
            txtFile.Text = Path.Combine(Application.StartupPath, FileName & ".json")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog starts from the current file name. If it is cancelled, the path is left
    ''' unchanged.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim SFD As New SaveFileDialog
            SFD.Filter = "JSON files (*.json)|*.json"
            SFD.FileName = Path.GetFileName(txtFile.Text)
            If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then txtFile.Text = SFD.FileName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' The state code of a GSTIN is its first two digits; an unregistered party has none.
    Private Function StateCode(ByVal GSTIN As String) As Integer
        ' Val reads the first two characters. A GSTIN starting "32" gives 32, one starting with
        ' letters gives 0, and a blank one gives 0.
        If GSTIN.Length < 2 Then Return 0
        Return Val(GSTIN.Substring(0, 2))
    End Function

    ''' <summary>
    ''' Needs a bill loaded by Show and a file name. It builds one JSON item per line and one bill
    ''' object, then writes them.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            If dtBill Is Nothing OrElse dtBill.Rows.Count = 0 Then
                MsgBox("Please Select Bill", MsgBoxStyle.Information)
                Exit Sub
            End If
            If txtFile.Text.Trim = "" Then
                MsgBox("Please Enter File Name", MsgBoxStyle.Information)
                txtFile.Focus()
                Exit Sub
            End If
            ' The stored header is used as read at Show; only vehicle number and transport mode
            ' come from the editable boxes.
            Dim dr As DataRow = dtBill.Rows(0)
            Dim Items As New JArray
            ' Each line of dtItems becomes one entry, in SlNo order. Appending "" before each Val
            ' makes NULL numbers come out as 0.
            For Each it As DataRow In dtItems.Rows
                Items.Add(New JObject(New JProperty("itemNo", CInt(Val(it("SlNo") & ""))), _
                                      New JProperty("productName", it("Item Name").ToString), _
                                      New JProperty("hsnCode", it("HSN Code").ToString), _
                                      New JProperty("quantity", Val(it("Qty") & "")), _
                                      New JProperty("qtyUnit", it("Unit").ToString), _
                                      New JProperty("taxableAmount", Val(it("Taxable") & "")), _
                                      New JProperty("cgstRate", Val(it("CGST %") & "")), _
                                      New JProperty("sgstRate", Val(it("SGST %") & "")), _
                                      New JProperty("igstRate", Val(it("IGST %") & "")), _
                                      New JProperty("cessRate", Val(it("Cess %") & ""))))
            Next
            ' A blank party GSTIN is written as "URP", with a state code of 0.
            Dim PartyGSTIN As String = dr("PartyGSTIN").ToString.Trim
            ' totalValue adds taxable and non-taxable amounts; for example, 1000 and 200 give
            ' 1200. The date is written as dd/MM/yyyy, and a missing company setting is written as
            ' an empty string.
            Dim Bill As New JObject(New JProperty("supplyType", "O"), _
                                    New JProperty("docType", "INV"), _
                                    New JProperty("docNo", dr("InvNo").ToString), _
                                    New JProperty("docDate", CDate(dr("InvDate")).ToString("dd/MM/yyyy")), _
                                    New JProperty("fromGstin", GCompanyGSTIN & ""), _
                                    New JProperty("fromTrdName", GCompanyName & ""), _
                                    New JProperty("fromAddr1", GCompanyAddress & ""), _
                                    New JProperty("fromStateCode", StateCode(GCompanyGSTIN & "")), _
                                    New JProperty("toGstin", IIf(PartyGSTIN = "", "URP", PartyGSTIN)), _
                                    New JProperty("toTrdName", dr("Party").ToString), _
                                    New JProperty("toAddr1", dr("Address").ToString), _
                                    New JProperty("toStateCode", StateCode(PartyGSTIN)), _
                                    New JProperty("totalValue", Val(dr("Taxable") & "") + Val(dr("NonTaxable") & "")), _
                                    New JProperty("cgstValue", Val(dr("CGSTAmt") & "")), _
                                    New JProperty("sgstValue", Val(dr("SGSTAmt") & "")), _
                                    New JProperty("igstValue", Val(dr("IGSTAmt") & "")), _
                                    New JProperty("cessValue", Val(dr("CessAmt") & "")), _
                                    New JProperty("totInvValue", Val(dr("BillAmt") & "")), _
                                    New JProperty("transMode", txtTransMode.Text.Trim), _
                                    New JProperty("vehicleNo", txtVehicleNo.Text.Trim), _
                                    New JProperty("itemList", Items))
            ' WriteAllText replaces any file already at that path. Any write error is caught and
            ' shown instead of the saved message.
            File.WriteAllText(txtFile.Text.Trim, Bill.ToString(Formatting.Indented))
            MsgBox("E-Way Bill saved as " & txtFile.Text.Trim, MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmEwayBill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the window without exporting.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
