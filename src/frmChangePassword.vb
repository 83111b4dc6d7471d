Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Settings > User > Change Password: the logged-in user's (UserID) password in tblUser.
Public Class frmChangePassword
    Inherits System.Windows.Forms.Form
    Dim obj As New clsdbConnect("")

    ''' <summary>
    ''' The checks run in order: old password, non-empty new password, then a matching confirmation.
    ''' Each failure clears or focuses the field at fault and stops.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' The stored password of the logged-in UserID is read first. A missing row is treated
            ' the same as a wrong old password.
            Dim dt As DataTable = obj.GetDataTable("SELECT [Password] FROM [tblUser] WHERE [UserId]=@UserId", False, New SqlParameter("@UserId", UserID))
            ' The typed old password must match the stored text exactly, with no trimming.
            If dt.Rows.Count = 0 OrElse dt.Rows(0)("Password").ToString <> txtOldPassword.Text Then
                MsgBox("Old Password is incorrect", MsgBoxStyle.Exclamation)
                txtOldPassword.Text = ""
                txtOldPassword.Focus()
                Exit Sub
            End If
            ' Only an empty new password is refused. The new password is stored as typed, without
            ' trimming.
            If txtNewPassword.Text = "" Then
                MsgBox("Please Enter New Password", MsgBoxStyle.Information)
                txtNewPassword.Focus()
                Exit Sub
            End If
            If txtNewPassword.Text <> txtConfirmPassword.Text Then
                MsgBox("New Password and Confirm Password do not match", MsgBoxStyle.Exclamation)
                txtConfirmPassword.Text = ""
                txtConfirmPassword.Focus()
                Exit Sub
            End If

            ' The global Password is updated only after at least one row changed, so it follows
            ' the database. If no row changed, the window stays open with no message.
            If obj.ExecuteQuery("UPDATE [tblUser] SET [Password]=@Password WHERE [UserId]=@UserId", _
                                New SqlParameter("@Password", txtNewPassword.Text), _
                                New SqlParameter("@UserId", UserID)) > 0 Then
                Password = txtNewPassword.Text
                MsgBox("Password Changed", MsgBoxStyle.Information)
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmChangePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The fields are cleared on every load, and lblUserName shows the global UserName.
        lblUserName.Text = UserName
        txtOldPassword.Text = ""
        txtNewPassword.Text = ""
        txtConfirmPassword.Text = ""
    End Sub

    Private Sub frmChangePassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the Save handler and Escape closes.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmChangePassword_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOldPassword.KeyDown, txtNewPassword.KeyDown, txtConfirmPassword.KeyDown
        SetFocus(e)
    End Sub
End Class
