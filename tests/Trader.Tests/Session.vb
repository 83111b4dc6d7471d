' The program's start as a user meets it: frmMain shown (its Load opens frmLogin), then the
' login window filled in and its button pressed.
Public Module Session
    Public ReadOnly Property Main As frmMain
        Get
            Return Trader.My.MyProject.Forms.frmMain
        End Get
    End Property

    ' Starts a new main window and logs in; returns the messages shown on the way.
    Public Function Login(ByVal user As String, ByVal pwd As String, Optional ByVal company As String = "DEMO") As List(Of String)
        Trader.My.MyProject.Forms.frmMain = Nothing
        Return MessageBoxes.Answer(Sub()
                                       Main.Show()
                                       Dim f As frmLogin = Trader.My.MyProject.Forms.frmLogin
                                       f.cboCompany.SelectedIndex = f.cboCompany.Items.Cast(Of mdlMain.ValueDescriptionPair).ToList().FindIndex(Function(p) p.Value = company)
                                       f.txtUserName.Text = user
                                       f.txtPassword.Text = pwd
                                       f.btnLogin.PerformClick()
                                   End Sub)
    End Function

    ' Logs in as admin to DEMO unless that session is already open.
    Public Sub EnsureAdmin()
        If UserName <> "admin" OrElse GCompanyCode <> "DEMO" OrElse Not Main.mnuMain.Enabled Then Login("admin", "admin")
    End Sub
End Module

Public Module Pump
    ' Lets the main window's timer and background loads run until the condition holds.
    Public Sub Until(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim stopAt As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub
End Module
