Option Strict Off
Option Explicit On

' Help > Product Info: this machine's authentication code, the role, whether this copy is
' registered, and the server and company database in use.
Public Class frmProductInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each label is read once at load; an exception shows its message and leaves the labels after
    ''' the failing one as designed.
    ''' </summary>
    Private Sub frmProductInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblAuthCode.Text = Key.GetAuthenticationCode
            lblRole.Text = Role
            If IsRegistered Then
                lblStatus.Text = "Registered"
            Else
                lblStatus.Text = "Trial Version"
            End If
            lblServer.Text = DataSource
            ' The database caption is the fixed prefix followed by the company code, so code 01
            ' shows as TPP01.
            lblDatabase.Text = "TPP" & GCompanyCode
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmProductInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmProductInfo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres on frmMain at every resize: frmMain 1024 wide and this form 400 wide gives Left
        ' = 512 - 200 - 7 = 305; Option Strict Off lets the Double result go to Left without a
        ' cast.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
End Class
