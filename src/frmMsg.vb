Option Strict Off
Option Explicit On

' Utilities > Message: the message printed at the foot of every bill while Print Message is on
' (Settings > Applicaton), kept in tblSettings under "Message".
Public Class frmMsg
    Inherits System.Windows.Forms.Form

    Private Sub frmMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The box shows the stored message; a failing read only shows its error.
            txtMessage.Text = GetSettings("Message")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' The text is stored trimmed, so leading and trailing spaces and blank lines are
            ' dropped. The confirmation appears only after SetSettings returns without an
            ' exception.
            SetSettings("Message", txtMessage.Text.Trim)
            MsgBox("Message Saved", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmMsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 goes through PerformClick, so it runs the same Click handler as the button.
        If e.KeyCode = Keys.F2 Then btnSave.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmMsg_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The window is centred on frmMain, offset 7 pixels left and 42 up.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
End Class
