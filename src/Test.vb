''' <summary>
''' Fakes a placeholder hint in txt: the hint is set on load, cleared when the box gets focus, and
''' put back in gray when it is left empty; Button1 shows Key.GetHardDiskSerial in a message box.
''' </summary>
Public Class Test
    Dim obj As New clsdbConnect("")
    Dim strCostCenterIds As String = ""
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.Enter

        ' Only the exact hint text is cleared, so a typed name stays when the box is entered
        ' again.
        If txt.Text = "Please Enter Your Name" Then
            txt.Text = ""
            txt.ForeColor = SystemColors.WindowText
        End If
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.Leave
        ' Leaving the box empty brings the hint back in gray.
        If txt.Text.Length = 0 Then
            txt.Text = "Please Enter Your Name"
            txt.ForeColor = SystemColors.GrayText
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MsgBox(Key.GetHardDiskSerial)
    End Sub

    Private Sub Test_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txt.Text = "Please Enter Your Name"
    End Sub
End Class
