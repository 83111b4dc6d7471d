Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Settings > Register: the keys of this machine's authentication code go into
' TPPSETUP.tblRegister. Nothing is checked here: frmMain's Load reads the row at the next start
' and checks it through Key.Activate.
Public Class frmRegister
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text shown in txtAuthCode is what btnRegister_Click later stores as AuthCode.
    ''' </summary>
    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtAuthCode.Text = Key.GetAuthenticationCode
            txtPKey.Text = ""
            txtSKey.Text = ""
            txtAC.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The boxes are checked in the order PKey, SKey, AC, each after trimming. The first blank one
    ''' gets the focus, and nothing is written.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Try
            If txtPKey.Text.Trim = "" Then
                MsgBox("Please Enter PKey", MsgBoxStyle.Information)
                txtPKey.Focus()
                Exit Sub
            End If
            If txtSKey.Text.Trim = "" Then
                MsgBox("Please Enter SKey", MsgBoxStyle.Information)
                txtSKey.Focus()
                Exit Sub
            End If
            If txtAC.Text.Trim = "" Then
                MsgBox("Please Enter AC", MsgBoxStyle.Information)
                txtAC.Focus()
                Exit Sub
            End If

            ' One row per authentication code: an earlier row of this code is replaced.
            Dim obj As New clsdbConnect("TPPSETUP")
            ' The DELETE is matched on the untrimmed text of txtAuthCode, the same value the
            ' INSERT below stores.
            obj.ExecuteQuery("DELETE FROM [tblRegister] WHERE [AuthCode]=@AuthCode", New SqlParameter("@AuthCode", txtAuthCode.Text))
            ' The three keys are trimmed before saving. PID, PCO and SM are written as empty
            ' strings, RegDate as the local time of saving, and IsReg as 'True'.
            obj.ExecuteQuery("INSERT INTO [tblRegister]([AuthCode],[PID],[PCO],[SKey],[PKey],[AC],[SM],[RegDate],[IsReg]) VALUES(@AuthCode,@PID,@PCO,@SKey,@PKey,@AC,@SM,@RegDate,'True')", _
                             New SqlParameter("@AuthCode", txtAuthCode.Text), _
                             New SqlParameter("@PID", ""), _
                             New SqlParameter("@PCO", ""), _
                             New SqlParameter("@SKey", txtSKey.Text.Trim), _
                             New SqlParameter("@PKey", txtPKey.Text.Trim), _
                             New SqlParameter("@AC", txtAC.Text.Trim), _
                             New SqlParameter("@SM", ""), _
                             New SqlParameter("@RegDate", Now))
            ' Nothing here validates the keys; the form closes once the row is written.
            MsgBox("Registration details saved. The key is checked at the next start.", MsgBoxStyle.Information)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmRegister_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves as the button does, going through the same blank checks.
        If e.KeyCode = Keys.F2 Then
            btnRegister_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmRegister_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centred on frmMain: with frmMain 800 high and this form 300 high, Top = 400 - 150 - 42 =
        ' 208.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtKey_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPKey.KeyDown, txtSKey.KeyDown, txtAC.KeyDown
        ' All three key boxes pass their key events to the shared SetFocus.
        SetFocus(e)
    End Sub
End Class
