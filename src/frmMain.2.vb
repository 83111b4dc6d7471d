' This is the main MDI window of the application. Its menu handlers open child windows by making
' this form their MdiParent, calling LoadWindow where the child needs setup, and then calling Show
' and Activate. On load it disables the menu and checks that the server is reachable. It then
' applies a one-time schema step to the setup database and shows the login window. Next it reads
' this machine's registration row to set Role, ClientLicense and IsRegistered. It also applies
' branding files and regional formats and restores the side menu. Closing or exiting can back up
' the company database when GAutoBackup is set.
Imports System.IO
Imports System.Management
Imports Microsoft.Win32
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'File Open Menu Open And Save Button
    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Displays An OpenFileDialog So The User Can Select A File.
        Dim dlgOpen As New OpenFileDialog()
        dlgOpen.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        'Filters The Dialog To Only See txt Files.
        dlgOpen.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        'If The User Clicked OK In The Dialog, Get The File Name.
        If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strFileName As String
            strFileName = dlgOpen.FileName

        End If
    End Sub


    ''' <summary>
    ''' This handler has no Handles clause, so it runs only when attached to an event with
    ''' AddHandler.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SaveFile As New SaveFileDialog()

        'Makes The Dialog Look Like It Should.
        SaveFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFile.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        'If The User Clicked OK, Get The File Path.
        If SaveFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strPath As String
            strPath = SaveFile.FileName

        End If
    End Sub


    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Calls The Close Method And Closes The Form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' frmCategory is a default form instance, so repeated clicks reuse the same window, and
    ''' LoadWindow runs each time before Show.
    ''' </summary>
    Private Sub CategoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryToolStripMenuItem.Click
        frmCategory.MdiParent = Me
        frmCategory.LoadWindow(False, 0, False, Nothing)
        frmCategory.Show()
        frmCategory.Activate()
    End Sub


    Private Sub ItemMasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemMasterToolStripMenuItem.Click
        ' A new frmItem is created on each click, so several item windows can be open at once,
        ' unlike the default-instance forms.
        Dim frm As New frmItem
        frm.MdiParent = Me
        frm.LoadWindow(False, 0, False, Nothing)
        frm.Show()
        frm.Activate()
    End Sub

    Private Sub ManufacturerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManufacturerToolStripMenuItem.Click
        frmManufacturer.MdiParent = Me
        frmManufacturer.LoadWindow(False, 0, False, Nothing)
        frmManufacturer.Show()
        frmManufacturer.Activate()
    End Sub


    Private Sub AccountGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountGroupToolStripMenuItem.Click
        frmAccountGroup.MdiParent = Me
        frmAccountGroup.Show()
        frmAccountGroup.Activate()
    End Sub

    Private Sub LedgerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LedgerToolStripMenuItem.Click
        frmLedger.MdiParent = Me
        frmLedger.Show()
        frmLedger.Activate()
    End Sub


    Private Sub EmployeeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmSalesMan.MdiParent = Me
        frmSalesMan.Show()
        frmSalesMan.Activate()
    End Sub

    ''' <summary>
    ''' Closing through Application.Exit (the Exit menu, or a startup failure in Load) arrives as
    ''' ApplicationExitCall and skips both the prompt and the backup here.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.ApplicationExitCall Then
        Else
            ' Answering No sets Cancel, which keeps the main window and all its children open.
            If MsgBox("Are you want to Quit", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            Else
                ' Any backup or disconnect error is swallowed, so the form still closes after the
                ' user has confirmed.
                Try
                    If GAutoBackup = True Then AutoBackup()
                    ' This connection object is built with an empty name and is used only to call
                    ' CloseConnection.
                    Dim cn As New clsdbConnect("")
                    cn.CloseConnection()
                Catch ex As Exception

                End Try

            End If
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The menu and status strip start disabled, and changing mnuMain.Enabled later fires
        ' mnuMain_EnabledChanged, which applies the feature flags.
        mnuMain.Enabled = False
        Me.StatusStrip.Enabled = False
        Try
            ' The wallpaper is optional, and a missing or unreadable file leaves the default
            ' background because errors are ignored.
            Dim bgImage As String = Application.StartupPath & "\WallPaper.jpg"
            If File.Exists(bgImage) Then
                Me.BackgroundImage = Image.FromFile(bgImage)
            End If
        Catch ex As Exception

        End Try


        ' ServerModel is compared in upper case. CLIENT mode checks the network before
        ' CT.ServerTest, and any other value runs only ServerTest.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                ' Application.Exit is followed by Exit Sub, so none of the remaining startup steps
                ' run after a connection failure.
                Application.Exit()
                Exit Sub
            Else
                Dim cx As New CT()
                If cx.ServerTest = False Then
                    MsgBox("Server is not Responding !!!" & vbCrLf & "------------------------------------------" & vbCrLf & "1.Check your Network (Cable or Wi-Fi)" & vbCrLf & "2.Check your Server Computer is Active" & vbCrLf & "3.Turn off Windows Firewall.", MsgBoxStyle.Information)
                    Application.Exit()
                    Exit Sub
                End If
            End If

        Else
            Dim cx As New CT()
            If cx.ServerTest = False Then
                MsgBox("SQL Server Connection Failure !!!" & vbCrLf & "------------------------------------------" & vbCrLf & "1.Make sure SQL Server is running" & vbCrLf & "2.Check SQL Server Name is Correct or not" & vbCrLf & "3.Check whether database is initilized or not.", MsgBoxStyle.Information)
                Application.Exit()
                Exit Sub
            End If
        End If

        Try
            Dim sln As New clsServerConnect
            Dim cnt As Integer = 0
            ' A Build value of 1 marks the one-time schema step as done and jumps straight to the
            ' login window.
            cnt = sln.GetID("SELECT [Build] FROM [TPPSETUP].[dbo].[tblVersion]")
            If cnt = 1 Then
                GoTo g101
            End If
            ' When Execute returns a nonzero result for adding the ClientID column, every company
            ' row is given the same fixed ClientID value.
            If sln.Execute("ALTER TABLE [TPPSETUP].[dbo].[tblCompany] ADD [ClientID] [varchar](20) NULL", False) <> 0 Then
                sln.Execute("UPDATE [TPPSETUP].[dbo].[tblCompany] SET [ClientID]='" & "00000000000" & "'", False)
            End If


            ' Build is set to 1 only after the earlier statements. An exception before this line
            ' is swallowed and leaves Build unchanged, so the step runs again on the next start.
            sln.Execute("UPDATE [TPPSETUP].[dbo].[tblVersion] SET [Build] = 1", False)
        Catch ex As Exception

        End Try

' The login window is shown on every successful start, whether or not the schema step ran, and it
' is shown before the registration check below.
g101:   frmLogin.MdiParent = Me
        frmLogin.Show()
        frmLogin.Activate()


        Try

            Dim slr As New clsdbConnect("TPPSETUP")
            Dim mhwd As String = ""
            ' Only ONLINE with SERVER looks up registration by ClientID. Every other combination
            ' uses the code from Key.GetAuthenticationCode.
            If Role = "ONLINE" And ServerModel.ToUpper = "SERVER" Then
                mhwd = ClientID
            Else
                mhwd = Key.GetAuthenticationCode
            End If


            ' Single quotes in the lookup code are doubled so that a quote cannot end the SQL
            ' string literal early.
            Dim sq As String = "SELECT [PID],[PCO],[SKey],[PKey],[AC],[SM],[RegDate],[IsReg] FROM [tblRegister] WHERE [AuthCode]='" & mhwd.Replace("'", "''") & "'"
            Dim dt As New DataTable
            dt = slr.GetDataTable(sq, False)

            Dim rSKey As String = ""
            Dim rPKey As String = ""
            Dim rAKey As String = ""
            Dim rIsReg As Boolean = False

            ' Every matching row is scanned, but only rows whose IsReg is true contribute. A later
            ' row's non-null keys overwrite an earlier row's, and ClientLicense is only ever set
            ' to True here.
            For Each dr As DataRow In dt.Rows
                If IsDBNull(dr.Item("IsReg")) = False Then
                    If dr.Item("IsReg") = True Then
                        rIsReg = True

                        If IsDBNull(dr.Item("SM")) = False Then
                            If dr.Item("SM").ToString = "C" Then
                                ClientLicense = True
                            End If
                        End If
                        If IsDBNull(dr.Item("SKey")) = False Then
                            rSKey = dr.Item("SKey").ToString
                        End If
                        If IsDBNull(dr.Item("PKey")) = False Then
                            rPKey = dr.Item("PKey").ToString
                        End If
                        If IsDBNull(dr.Item("AC")) = False Then
                            rAKey = dr.Item("AC").ToString
                        End If
                    End If
                End If
            Next

            ' If any of the three keys is still empty (for example, when no row matched), control
            ' skips to branding. Role and IsRegistered are then left unchanged and the trial label
            ' stays visible.
            If rSKey = "" Or rPKey = "" Or rAKey = "" Then
                GoTo gq1
            End If

            ' The three checks run in order, so a PKey containing both THO and TPP ends with Role
            ' set to PREMIUM.
            If rPKey.Contains("THO") Then
                Role = "ONLINE"
            End If
            If rPKey.Contains("TPP") Then
                Role = "PREMIUM"
            End If
            If rPKey.Contains("DCH") Then
                Role = "PREMIUM"
            End If


            ' Key.Activate always runs, but its result decides registration only outside CLIENT
            ' mode.
            Dim rt1 As Boolean = Key.Activate(rPKey, rSKey, rAKey, mhwd)

            ' In CLIENT mode, registration needs both a row with IsReg true and SM equal to C. In
            ' other modes it follows rt1 alone.
            If ServerModel.ToUpper = "CLIENT" Then
                If rIsReg = True Then
                    If ClientLicense = True Then
                        IsRegistered = True
                    End If
                End If
            Else
                If rt1 = True Then
                    IsRegistered = True
                End If
            End If

            ' IsRegistered is never set back to False here, so a value set earlier is kept.
            If IsRegistered = True Then
                lblTrial.Visible = False
            End If

        Catch ex As Exception
            ' Registration errors are shown to the user, and startup then continues with branding.
            MessageBox.Show(ex.Message)
        End Try

' Each Brand.txt line is split at colons, and keys are matched case-insensitively. PNAME sets the
' window title and STATUS sets the status label. For example, PNAME:Shop gives the title Shop,
' while STATUS:a:b shows only a.
gq1:    Try
            Dim finame As String = Application.StartupPath & "\Brand.txt"
            Dim ficoname As String = Application.StartupPath & "\icon.ico"

            If System.IO.File.Exists(finame) Then
                Dim lns() As String = System.IO.File.ReadAllLines(finame)
                For Each ln As String In lns
                    ' A line with no colon has no pts(1), so it throws. The Catch then skips the
                    ' remaining lines and the icon.
                    Dim pts() As String = ln.Split(":"c)
                    If pts(0).ToString.ToUpper = "PNAME" Then
                        Me.Text = pts(1).ToString
                    End If
                    If pts(0).ToString.ToUpper = "STATUS" Then
                        Me.ToolStripStatusUrl.Text = pts(1).ToString
                    End If
                Next
            End If
            If System.IO.File.Exists(ficoname) Then
                Me.Icon = New Icon(ficoname)
            End If

            ' The status bar shows Role followed by the assembly version, for example PREMIUM
            ' 1.0.0.0.
            Me.ToolStripStatusProduct.Text = Role & " " & My.Application.Info.Version.ToString

        Catch ex As Exception

        End Try

        Try
            ' The key is opened writable under HKEY_CURRENT_USER, so these formats replace the
            ' user's regional settings for every program, not just this one. Any failure,
            ' including a missing key, is ignored.
            Using regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Control Panel\International", True)
                'format date as dd-MMM-yyyy
                regKey.SetValue("sShortDate", "dd-MMM-yyyy")
                regKey.SetValue("sLongDate", "dddd,dd,MMMM,yyyy")
                regKey.SetValue("sTimeFormat", "hh:mm:ss tt")
                regKey.SetValue("sShortTime", "hh:mm tt")
                regKey.SetValue("sLongTime", "hh:mm:ss tt")
            End Using
        Catch ex As Exception

        End Try

        ' An empty SideMenu value keeps the panel's designer visibility. Otherwise the stored text
        ' is converted with CBool.
        Dim sm As String = CStr(GetRegValue("MainWindow", "SideMenu"))

        If sm <> "" Then
            Me.plMenu.Visible = CBool(sm)
        End If

        ' The button caption mirrors the panel state: Menu >> while the panel is shown and Menu <<
        ' while it is hidden.
        If Me.plMenu.Visible = True Then
            Me.btnMenu.Text = "Menu >>"
        Else
            Me.btnMenu.Text = "Menu <<"
        End If


    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Each resize forces the window back to full screen width, 30 pixels short of full height,
        ' at the screen's top-left corner.
        Me.Size = New Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height - 30)
        Me.Location = New Point(My.Computer.Screen.Bounds.Left, My.Computer.Screen.Bounds.Top)
        ' On a 1920x1080 screen the form becomes 1920x1050, and the panel becomes 1050-24-22 =
        ' 1004 high. With a 200-pixel panel, it sits at x = 1920-200-15 = 1705 and the button's
        ' left edge at 1708.
        Me.plMenu.Size = New Size(Me.plMenu.Width, Me.Height - 24 - 22)
        Me.plMenu.Location = New Point(Me.Width - Me.plMenu.Width - 15, 24)
        Me.btnMenu.Left = Me.Width - Me.plMenu.Width - 12
    End Sub

    Private Sub CustomerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomerToolStripMenuItem.Click
        frmParty.MdiParent = Me
        ' Customer and Supplier share the single frmParty instance, and LoadWindow reconfigures it
        ' with the party type on each click.
        frmParty.LoadWindow("Customer", False, 0, False, Nothing)
        frmParty.Show()
        frmParty.Activate()
    End Sub


    Private Sub SupplierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierToolStripMenuItem.Click
        frmParty.MdiParent = Me
        frmParty.LoadWindow("Supplier", False, 0, False, Nothing)
        frmParty.Show()
        frmParty.Activate()
    End Sub

    Private Sub EditWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditWindowToolStripMenuItem.Click
        frmEditWindow.MdiParent = Me
        frmEditWindow.Show()
        frmEditWindow.Activate()
    End Sub

    Private Sub StockReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StockReportsToolStripMenuItem.Click
        frmStockReports.MdiParent = Me
        frmStockReports.Show()
        frmStockReports.Activate()
    End Sub


    Private Sub SalesRepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesRepToolStripMenuItem.Click
        frmSalesReport.MdiParent = Me
        frmSalesReport.Show()
        frmSalesReport.Activate()
    End Sub

    Private Sub PurchaseReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseReportsToolStripMenuItem.Click
        frmPurchaseReport.MdiParent = Me
        frmPurchaseReport.Show()
        frmPurchaseReport.Activate()
    End Sub

    Private Sub ApplicatonSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplicatonSettingsToolStripMenuItem.Click
        frmApplicationSettings.MdiParent = Me
        frmApplicationSettings.Show()
        frmApplicationSettings.Activate()
    End Sub

    Private Sub CreateCompanyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateCompanyToolStripMenuItem.Click
        frmCompany.MdiParent = Me
        frmCompany.Show()
        frmCompany.Activate()
    End Sub

    Private Sub TrialBalanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrialBalanceToolStripMenuItem.Click
        ' Each finance report gets its own new frmFinanceReport, and the report name passed to
        ' LoadWindow selects its content.
        Dim frmF As New frmFinanceReport
        frmF.MdiParent = Me
        frmF.LoadWindow("TrialBalance")
        frmF.Show()
        frmF.Activate()
    End Sub

    Private Sub AccountsReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountsReportsToolStripMenuItem.Click
        frmAccountsReports.MdiParent = Me
        frmAccountsReports.Show()
        frmAccountsReports.Activate()
    End Sub


    Private Sub UserGroupsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmUserGroups.MdiParent = Me
        frmUserGroups.Show()
        frmUserGroups.Activate()
    End Sub

    Private Sub NewUserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmUser.MdiParent = Me
        frmUser.Show()
        frmUser.Activate()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Backing up here and then calling Application.Exit means FormClosing sees
        ' ApplicationExitCall, so the user is not prompted and no second backup is made.
        If GAutoBackup = True Then AutoBackup()
        Application.Exit()
    End Sub

    ' Backs up the company database into GAutoBackupPath, one file per exit.
    Private Sub AutoBackup()
        ' CreateDirectory does nothing when the folder already exists, so every exit can call it.
        IO.Directory.CreateDirectory(GAutoBackupPath)
        ' The database name is TPP plus GCompanyCode, with any ] doubled inside the brackets, and
        ' the file path is passed as a parameter. A company code of 01 produces a file named
        ' TPP01_yyyyMMdd_HHmmss.BAK, so exits in different seconds never share a file.
        Call New clsServerConnect().ExecuteQuery("BACKUP DATABASE [TPP" & GCompanyCode.Replace("]", "]]") & "] TO DISK = @Path", New SqlClient.SqlParameter("@Path", GAutoBackupPath & "\TPP" & GCompanyCode & "_" & Format(Now, "yyyyMMdd_HHmmss") & ".BAK"))
    End Sub

    Private Sub BackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupToolStripMenuItem.Click
        Try

            ' bkrt.exe receives the server, the setup database, the company code, the word Backup
            ' and ClientID as space-separated arguments. With Wait set to False, this handler
            ' returns immediately.
            Shell(Application.StartupPath & "\bkrt.exe" & " " & DataSource & " " & "TPPSETUP" & " " & GCompanyCode & " " & "Backup" & " " & ClientID, AppWinStyle.NormalFocus, False, -1)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try


    End Sub


    Private Sub LogOffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Restarting the process runs frmMain_Load again, including the server check and the login
        ' window.
        Application.Restart()
    End Sub


    ''' <summary>
    ''' One handler serves both the toolbar button and the menu item, and a launch failure is shown
    ''' as a message.
    ''' </summary>
    Private Sub CalculatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculator.Click, CalculatorToolStripMenuItem.Click

        Try

            Shell("C:\WINDOWS\system32\calc.exe", AppWinStyle.NormalFocus, False, -1)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub


    Private Sub AboutUsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutUsToolStripMenuItem.Click
        frmAboutBox.MdiParent = Me
        frmAboutBox.Show()
        frmAboutBox.Activate()
    End Sub

    Private Sub UserGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserGroupToolStripMenuItem.Click
        frmUserGroups.MdiParent = Me
        frmUserGroups.Show()
        frmUserGroups.Activate()

    End Sub

    Private Sub ChangePasswordToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangePasswordToolStripMenuItem1.Click
        frmChangePassword.MdiParent = Me
        frmChangePassword.Show()
        frmChangePassword.Activate()

    End Sub

    Private Sub UserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserToolStripMenuItem.Click
        frmUser.MdiParent = Me
        frmUser.Show()
        frmUser.Activate()

    End Sub

    Private Sub LogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogToolStripMenuItem.Click
        Application.Restart()
    End Sub


    Private Sub SalesmanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanToolStripMenuItem.Click
        frmSalesMan.MdiParent = Me
        frmSalesMan.Show()
        frmSalesMan.Activate()

    End Sub

    Private Sub DaybookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaybookToolStripMenuItem.Click
        ' If CheckPermission returns False, the method exits before any report window is created.
        If CheckPermission("Daybook", 0, True) = False Then Exit Sub

        Dim frmF As New frmFinanceReport
        frmF.MdiParent = Me
        frmF.LoadWindow("Daybook")
        frmF.Show()
        frmF.Activate()

    End Sub

    Private Sub ProfitLossToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfitLossToolStripMenuItem.Click
        Dim frmF As New frmFinanceReport
        frmF.MdiParent = Me
        frmF.LoadWindow("ProfitLoss")
        frmF.Show()
        frmF.Activate()

    End Sub

    Private Sub BalanceSheetToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BalanceSheetToolStripMenuItem.Click
        Dim frmF As New frmFinanceReport
        frmF.MdiParent = Me
        frmF.LoadWindow("BalanceSheet")
        frmF.Show()
        frmF.Activate()

    End Sub

    Private Sub EndOfYearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndOfYearToolStripMenuItem.Click
        frmEOY.MdiParent = Me
        frmEOY.Show()
        frmEOY.Activate()

    End Sub

    Private Sub BarcodeManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarcodeManagerToolStripMenuItem.Click
        frmBarcodeManager.MdiParent = Me
        frmBarcodeManager.Show()
        frmBarcodeManager.Activate()

    End Sub


    ''' <summary>
    ''' The feature flags are re-applied on every Enabled change, both enabling and disabling.
    ''' QueryAnalyser is only ever made visible here, and only for the user names dealer or trader.
    ''' </summary>
    Private Sub mnuMain_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMain.EnabledChanged
        Me.PriceListToolStripMenuItem.Visible = GPriceList
        Me.ItemOfferToolStripMenuItem.Visible = GOffer
        Me.LabelPrintToolStripMenuItem.Visible = GLabelPrinting
        Me.AgentToolStripMenuItem.Visible = GAgent
        Me.AreaToolStripMenuItem.Visible = GArea
        If UserName = "dealer" Or UserName = "trader" Then
            Me.QueryAnalyserToolStripMenuItem.Visible = True
        End If
    End Sub

    Private Sub OrderReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrderReportsToolStripMenuItem.Click
        frmOrderReport.MdiParent = Me
        frmOrderReport.Show()
        frmOrderReport.Activate()

    End Sub

    Private Sub ReturnReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnReportsToolStripMenuItem.Click
        frmReturnReport.MdiParent = Me
        frmReturnReport.Show()
        frmReturnReport.Activate()

    End Sub

    Private Sub LogWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogWindowToolStripMenuItem.Click
        frmLogWindow.MdiParent = Me
        frmLogWindow.Show()
        frmLogWindow.Activate()

    End Sub

    Private Sub AreaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmArea.MdiParent = Me
        ' LoadWindow is called before Show, as in the other master windows, and the same frmArea
        ' instance is reused on each call.
        frmArea.LoadWindow(False, 0, False, Nothing)
        frmArea.Show()
        frmArea.Activate()

    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        ' The registration window is a default instance, so reopening it brings back the same
        ' window.
        frmRegister.MdiParent = Me
        frmRegister.Show()
        frmRegister.Activate()

    End Sub
End Class
