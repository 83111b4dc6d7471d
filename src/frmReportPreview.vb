''' <summary>
''' The pages of a report as frmReports draws them for the printer, one picture a page.
''' </summary>
Public Class frmReportPreview
    Public Sub AddPage(ByVal Page As Bitmap)
        Dim y As Integer = 10
        For Each c As Control In pnlPage.Controls
            y = Math.Max(y, c.Bottom + 10)
        Next
        Dim pic As New PictureBox
        pic.Image = Page
        pic.SizeMode = PictureBoxSizeMode.AutoSize
        pic.BorderStyle = BorderStyle.FixedSingle
        pic.Location = New Point(10, y)
        pnlPage.Controls.Add(pic)
    End Sub

    Private Sub frmReportPreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
