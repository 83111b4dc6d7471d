''' <summary>
''' Voucher Transformation Model: frmTTM within the current company. The chosen vouchers of one
''' voucher type are copied, with their stock and accounts rows, into another voucher type of the
''' same company; frmTTM already skips a copy into the same voucher type.
''' </summary>
Public Class frmVTM

    Private Sub frmVTM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' frmTTM's Load has listed the other companies; the destination is this one instead, and
        ' choosing it fills the destination voucher types from this company.
        cboDestCompany.Items.Clear()
        cboDestCompany.Items.Add(New ValueDescriptionPair(0, GCompanyCode))
        cboDestCompany.SelectedIndex = 0
        cboDestCompany.Enabled = False
    End Sub
End Class
