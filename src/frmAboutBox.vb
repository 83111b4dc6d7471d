Option Strict Off
Option Explicit On

' Help > About Us: the product name, the version and whether this copy is registered.
Public Class frmAboutBox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The status line follows only the global IsRegistered. If reading the assembly information
    ''' fails, the message box shows the error and the labels keep their designer text.
    ''' </summary>
    Private Sub frmAboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblProductName.Text = My.Application.Info.ProductName
            lblVersion.Text = "Version " & My.Application.Info.Version.ToString
            If IsRegistered Then
                lblStatus.Text = "Registered"
            Else
                lblStatus.Text = "Trial Version"
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAboutBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every resize, so the form is re-centred over frmMain's outer size whenever its own
    ''' size changes. With frmMain 1024x768 and this form 400x300: Left = 512 - 200 - 7 = 305, Top =
    ''' 384 - 150 - 42 = 192.
    ''' </summary>
    Private Sub frmAboutBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
End Class
