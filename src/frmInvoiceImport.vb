''' <summary>
''' Invoice import: a sales bill that frmSales exported as XML (bill header, lines, items and
''' ledger, in that order) is shown line by line, and Import opens a new purchase of the chosen
''' purchase voucher type from the chosen supplier with those lines, the way frmExpiryList fills a
''' purchase return. frmPurchase.ImpInvDetails takes each line; items not in the item master are
''' created when the purchase is saved.
''' </summary>
Public Class frmInvoiceImport
    Public Const ICo As Integer = 1
    Public Const INa As Integer = 2
    Public Const BCo As Integer = 3
    Public Const EXD As Integer = 4
    Public Const HSN As Integer = 5
    Public Const Qty As Integer = 6
    Public Const Free As Integer = 7
    Public Const Rat As Integer = 8
    Public Const MRP As Integer = 9
    Public Const DisPer As Integer = 10
    Public Const DisAmt As Integer = 11
    Public Const TPer As Integer = 12
    Public Const Unt As Integer = 13
    Public Const Pak As Integer = 14
    Public Const Mnf As Integer = 15

    Dim obj As New clsdbConnect("")
    ''' <summary>The seller's invoice number, which is the purchase's invoice number.</summary>
    Dim InvNo As String = ""

    Private Sub frmInvoiceImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With grd
                .Cols = 16
                .Rows = 1
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, BCo).Text = "Batch Code"
                .Cell(0, EXD).Text = "Exp.Date"
                .Cell(0, HSN).Text = "HSN Code"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, Free).Text = "Free"
                .Cell(0, Rat).Text = "Rate"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, DisAmt).Text = "Discount"
                .Cell(0, TPer).Text = "Tax(%)"
                .Cell(0, Unt).Text = "Unit"
                .Cell(0, Pak).Text = "Pack"
                .Cell(0, Mnf).Text = "Mnf"
                .Column(ICo).Width = 100
                .Column(INa).Width = 200
                .Column(BCo).Width = 100
                .Column(EXD).Width = 90
                For c As Integer = 1 To 15
                    .Column(c).Locked = True
                    If c >= Qty And c <= TPer Then .Column(c).Alignment = FlexCell.AlignmentEnum.RightCenter
                Next
            End With
            FillItemData(cboSupplier, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [Active]='True' AND ([AccountGroup]='SUPPLIER' OR [CS]='True') ORDER BY [LedgerName]", True)
            Dim dtbl As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VchType],[ParentVoucher] FROM [tblVchType] WHERE [Active]='True' AND [ParentVoucher]='Purchase'", False)
            For Each drow As DataRow In dtbl.Rows
                cboVchType.Items.Add(New VTListItem(CInt(drow("VchTypeId")), drow("VchType").ToString, drow("ParentVoucher").ToString))
            Next
            cboVchType.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the chosen XML file and lists the bill's lines. A column that is empty on every line is
    ''' not written to the file at all, so it reads as blank.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim dlg As New OpenFileDialog
            dlg.Filter = "XML files (*.XML)|*.xml"
            If dlg.ShowDialog = DialogResult.OK Then
                Dim ds As New DataSet
                Dim xmlSettings As New System.Xml.XmlReaderSettings
                xmlSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                xmlSettings.XmlResolver = Nothing
                Using xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(dlg.FileName, xmlSettings)
                    ds.ReadXml(xmlReader)
                End Using
                InvNo = ds.Tables(0).Rows(0)("InvNo").ToString
                lblInvoice.Text = "Invoice No : " & InvNo
                Dim Fields() As String = {"", "ItemCode", "ItemName", "BatchCode", "ExpDate", "HSNCode", "Qty", "Free", "Rate", "MRP", "iDiscountPer", "iDiscount", "TaxPer", "Unit", "CRatio", "Mnf"}
                grd.Rows = 1
                For Each dr As DataRow In ds.Tables(1).Rows
                    grd.Rows = grd.Rows + 1
                    For c As Integer = 1 To 15
                        If ds.Tables(1).Columns.Contains(Fields(c)) Then grd.Cell(grd.Rows - 1, c).Text = dr(Fields(c)).ToString
                    Next
                    ' The file keeps dates as XML date-times; the purchase takes them as dates.
                    If grd.Cell(grd.Rows - 1, EXD).Text <> "" Then grd.Cell(grd.Rows - 1, EXD).Text = Convert.ToDateTime(grd.Cell(grd.Rows - 1, EXD).Text).ToString("dd-MMM-yyyy")
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Dim Supplier As ValueDescriptionPair = CType(cboSupplier.SelectedItem, ValueDescriptionPair)
            Dim frm As New frmPurchase
            frm.LoadWindow(cboVchType.Text, CType(cboVchType.SelectedItem, VTListItem).ParentVoucher, False, 0)
            frm.MdiParent = My.Forms.frmMain
            frm.Show()
            frm.Activate()
            For i As Integer = 1 To grd.Rows - 1
                frm.ImpInvDetails(CInt(Supplier.Value), Supplier.Description, grd.Cell(i, ICo).Text, grd.Cell(i, INa).Text, grd.Cell(i, BCo).Text, grd.Cell(i, EXD).Text, grd.Cell(i, HSN).Text,
                                  Val(grd.Cell(i, Qty).Text), Val(grd.Cell(i, Free).Text), Val(grd.Cell(i, Rat).Text), Val(grd.Cell(i, MRP).Text), Val(grd.Cell(i, DisPer).Text), Val(grd.Cell(i, DisAmt).Text),
                                  Val(grd.Cell(i, TPer).Text), grd.Cell(i, Unt).Text, Val(grd.Cell(i, Pak).Text), grd.Cell(i, Mnf).Text)
            Next
            frm.txtInvNo.Text = InvNo
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmInvoiceImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmInvoiceImport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub
End Class
