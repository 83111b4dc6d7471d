Option Strict Off
Option Explicit On

' Utilities > Live App API: the FTP and live app settings that the e-commerce sync (EComSync) and
' the live app sync (AppSync) read, kept in tblSettings under the keys Settings > Applicaton uses,
' and a button that runs the live app sync now (it shows the error of an upload that fails).
Public Class frmWebAPI
    Inherits System.Windows.Forms.Form

    Private Sub frmWebAPI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtFTPUrl.Text = GetSettings("FTPUrl")
            txtFTPUser.Text = GetSettings("FTPUser")
            txtFTPPassword.Text = GetSettings("FTPPassword")
            txtLiveAppUrl.Text = GetSettings("LiveAppUrl")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SetSettings("FTPUrl", txtFTPUrl.Text.Trim)
            SetSettings("FTPUser", txtFTPUser.Text.Trim)
            SetSettings("FTPPassword", txtFTPPassword.Text)
            SetSettings("LiveAppUrl", txtLiveAppUrl.Text.Trim)
            GFTPUrl = txtFTPUrl.Text.Trim
            GFTPUser = txtFTPUser.Text.Trim
            GFTPPassword = txtFTPPassword.Text
            GLiveAppUrl = txtLiveAppUrl.Text.Trim
            MsgBox("Settings Saved", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSync.Click
        If GLiveAppUrl = "" Then
            MsgBox("Please Enter Live App Url", MsgBoxStyle.Information)
            txtLiveAppUrl.Focus()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        AppSync()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmWebAPI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmWebAPI_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
End Class
