Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

' Utilities > Print Manager: the print templates of tblPrintScheme, one per voucher type and
' scheme. A template file (the layout XML that Print Design writes) is stored compressed as
' mdlMain's CompressString makes it, the form frmSales decompresses into
' Resources\<company>\<VchType>_<scheme>.xml when it opens; the print windows follow that file.
Public Class frmPrintManager
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Database helper used by every query in this form.
    ''' </summary>
    Dim obj As New clsdbConnect("")

    Private Sub frmPrintManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only active voucher types are listed, in VchTypeId order, and the first one is
            ' preselected.
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchType] FROM [tblVchType] WHERE [Active]='True' ORDER BY [VchTypeId]", False)
            cboVchType.Items.Clear()
            For Each dr As DataRow In dt.Rows
                cboVchType.Items.Add(dr("VchType").ToString)
            Next
            If cboVchType.Items.Count > 0 Then cboVchType.SelectedIndex = 0
            ' The first scheme is the default; the grid then lists every stored template.
            cboScheme.SelectedIndex = 0
            LoadSchemes()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' The stored templates.
    Private Sub LoadSchemes()
        ' Reloaded after each save and delete, so the grid shows exactly what tblPrintScheme
        ' holds.
        dgvScheme.DataSource = obj.GetDataTable("SELECT [VchType],[Scheme] FROM [tblPrintScheme] ORDER BY [VchType],[Scheme]", False)
    End Sub

    ' The file frmSales unpacks the template into; Thermal Print has its fixed name.
    Private Function LocalFile(ByVal VchType As String, ByVal Scheme As String) As String
        ' For example, voucher type Sales with scheme Thermal Print maps to
        ' Sales_ThermalWSPrint.xml. Any other scheme keeps its own text in the file name.
        If Scheme = "Thermal Print" Then Scheme = "ThermalWSPrint"
        Return Application.StartupPath & "\Resources\" & GCompanyCode & "\" & VchType & "_" & Scheme & ".xml"
    End Function

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim OFD As New OpenFileDialog
            OFD.Filter = "Template files (*.xml)|*.xml"
            ' Cancelling the dialog leaves the chosen path as it was.
            If OFD.ShowDialog() = Windows.Forms.DialogResult.OK Then txtFile.Text = OFD.FileName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If cboVchType.Text = "" Then
                MsgBox("Please Select Voucher Type", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' The trimmed path must name an existing file.
            If txtFile.Text.Trim = "" Or Not File.Exists(txtFile.Text.Trim) Then
                MsgBox("Please Select Template File", MsgBoxStyle.Information)
                txtFile.Focus()
                Exit Sub
            End If
            ' The file is read as UTF-8 text and compressed to bytes, the form frmSales
            ' decompresses.
            Dim Template() As Byte = CompressString(File.ReadAllText(txtFile.Text.Trim, Encoding.UTF8), Encoding.UTF8)
            ' Deleting before the insert replaces any stored template for this voucher type and
            ' scheme, so each pair has one row.
            obj.ExecuteQuery("DELETE FROM [tblPrintScheme] WHERE [VchType]=@VchType AND [Scheme]=@Scheme", _
                             New SqlParameter("@VchType", cboVchType.Text), New SqlParameter("@Scheme", cboScheme.Text))
            ' A size of -1 makes the parameter varbinary(max), so large templates fit.
            Dim pTemplate As New SqlParameter("@Template", SqlDbType.VarBinary, -1)
            pTemplate.Value = Template
            obj.ExecuteQuery("INSERT INTO [tblPrintScheme]([VchType],[Scheme],[Template]) VALUES(@VchType,@Scheme,@Template)", _
                             New SqlParameter("@VchType", cboVchType.Text), New SqlParameter("@Scheme", cboScheme.Text), pTemplate)
            ' frmSales unpacks a template only where no file is, so the old copy goes.
            If File.Exists(LocalFile(cboVchType.Text, cboScheme.Text)) Then File.Delete(LocalFile(cboVchType.Text, cboScheme.Text))
            LoadSchemes()
            txtFile.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' With no row selected, nothing is deleted.
            If dgvScheme.CurrentRow Is Nothing Then Exit Sub
            Dim VchType As String = dgvScheme.CurrentRow.Cells("VchType").Value.ToString
            Dim Scheme As String = dgvScheme.CurrentRow.Cells("Scheme").Value.ToString
            ' Answering No leaves both the row and the local file in place.
            If MsgBox("Do you want to delete the template " & VchType & " - " & Scheme, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
            obj.ExecuteQuery("DELETE FROM [tblPrintScheme] WHERE [VchType]=@VchType AND [Scheme]=@Scheme", _
                             New SqlParameter("@VchType", VchType), New SqlParameter("@Scheme", Scheme))
            ' The unpacked local copy is removed along with the row.
            If File.Exists(LocalFile(VchType, Scheme)) Then File.Delete(LocalFile(VchType, Scheme))
            LoadSchemes()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmPrintManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' PerformClick runs the same checks as clicking Save.
        If e.KeyCode = Keys.F2 Then btnSave.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
