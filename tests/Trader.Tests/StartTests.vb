' The start: main window, login, licence, menus.
<Collection("Server")>
Public Class StartTests

    <Fact>
    Public Sub Login_sets_the_globals_and_flags_and_fills_the_Transactions_menu()
        GCompanyCode = "DEMO"
        ' The cash desk flag is read at login, so it is set before and reset after. GCashDesk
        ' keeps the value read at login.
        SetSettings("CashDesk", "True")
        Assert.Empty(Session.Login("admin", "admin"))
        SetSettings("CashDesk", "False")
        Assert.Equal(1, UserID)
        Assert.Equal("ADMIN", UserGroup)
        Assert.Equal("DEMO", GCompanyCode)
        Assert.Equal(#4/1/2026#, FyStartDate)
        Assert.True(GCashDesk)
        Assert.Equal("0.00", FixCFormat)
        Assert.True(Session.Main.mnuMain.Enabled)
        Dim items As List(Of String) = Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Name).ToList()
        ' The Transactions menu gets one item for each active voucher type.
        Assert.Equal(New clsdbConnect("").GetCount("SELECT COUNT(*) FROM [tblVchType] WHERE [Active]='True'"), items.Count)
        Assert.Contains("Sales", items)
        Assert.True(Session.Main.lblTrial.Visible)
    End Sub

    <Fact>
    Public Sub A_wrong_password_gets_a_message_and_leaves_the_menu_disabled()
        Assert.Equal({"Invalid User Name or Password"}, Session.Login("admin", "wrong"))
        Assert.False(Session.Main.mnuMain.Enabled)
        ' The login window stays open after the refusal so the user can try again.
        Assert.True(Trader.My.MyProject.Forms.frmLogin.Visible)
    End Sub

    <Fact>
    Public Sub A_key_entered_through_Register_is_refused_at_the_next_start_and_the_trial_stays()
        Session.EnsureAdmin()
        Session.Main.RegisterToolStripMenuItem.PerformClick()
        Dim f As frmRegister = Trader.My.MyProject.Forms.frmRegister
        f.txtPKey.Text = "TPP-0001"
        f.txtSKey.Text = "S-0001"
        f.txtAC.Text = "A-0001"
        ' The register button shows exactly one message, whatever its text.
        Assert.Single(MessageBoxes.Answer(Sub() f.btnRegister.PerformClick()))
        ' The key is stored in the setup database against this machine's authentication code.
        Assert.True(New clsdbConnect("TPPSETUP").isExist("SELECT * FROM [tblRegister] WHERE [AuthCode]='" & Key.GetAuthenticationCode() & "' AND [PKey]='TPP-0001'"))
        Assert.Empty(Session.Login("admin", "admin"))
        ' At the next start the stored key does not register the program, so the trial label still
        ' shows.
        Assert.False(IsRegistered)
        Assert.True(Session.Main.lblTrial.Visible)
    End Sub

    <Fact>
    Public Sub A_group_without_View_on_a_voucher_type_does_not_see_it_in_the_menu()
        GCompanyCode = "DEMO"
        Dim db As New clsdbConnect("")
        db.ExecuteQuery("INSERT INTO [tblUserGroup]([UserGroupId],[UserGroup]) VALUES(5,'COUNTER')")
        db.ExecuteQuery("INSERT INTO [tblUser]([UserId],[UserName],[Password],[DisplayName],[UserGroupId],[Active]) VALUES(50,'clerk','clerk','CLERK',5,'True')")
        ' The group has View on Sales and is refused it on Purchase.
        db.ExecuteQuery("INSERT INTO [tblUserPermissions]([UserGroupId],[Permission],[VIEW]) VALUES(5,'Sales','True')")
        db.ExecuteQuery("INSERT INTO [tblUserPermissions]([UserGroupId],[Permission],[VIEW]) VALUES(5,'Purchase','False')")
        Assert.Empty(Session.Login("clerk", "clerk"))
        Dim items As List(Of String) = Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Name).ToList()
        ' The menu shows only Sales, so types without a View permission are left out as well.
        Assert.Equal({"Sales"}, items)
    End Sub

    <Fact>
    Public Sub Change_Password_refuses_a_wrong_old_password_and_changes_it_with_the_right_one()
        Assert.Empty(Session.Login("trader", "trader"))
        Session.Main.ChangePasswordToolStripMenuItem1.PerformClick()
        Dim f As frmChangePassword = Trader.My.MyProject.Forms.frmChangePassword
        f.txtOldPassword.Text = "wrong"
        f.txtNewPassword.Text = "n3w"
        f.txtConfirmPassword.Text = "n3w"
        Assert.Equal({"Old Password is incorrect"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtOldPassword.Text = "trader"
        Assert.Equal({"Password Changed"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Empty(Session.Login("trader", "n3w"))
        ' Restores the old password so later logins as trader still work.
        Call New clsdbConnect("").ExecuteQuery("UPDATE [tblUser] SET [Password]='trader' WHERE [UserName]='trader'")
    End Sub

    <Fact>
    Public Sub Company_creates_its_database_from_the_template_and_is_listed_at_the_next_login()
        Session.EnsureAdmin()
        Session.Main.CreateCompanyToolStripMenuItem.PerformClick()
        Dim f As frmCompany = Trader.My.MyProject.Forms.frmCompany
        f.txtCompanyCode.Text = "NEWCO"
        f.txtCompanyName.Text = "NEW COMPANY"
        f.cboState.SelectedIndex = 1
        Assert.Equal({"Company Created"}, MessageBoxes.Answer(Sub() f.btnCreate.PerformClick()))
        f.txtCompanyCode.Text = "NEWCO"
        f.txtCompanyName.Text = "AGAIN"
        ' A second company with the same code is refused.
        Assert.Equal({"Company Code already used try another one"}, MessageBoxes.Answer(Sub() f.btnCreate.PerformClick()))
        Assert.Empty(Session.Login("admin", "admin", "NEWCO"))
        Assert.Equal("NEW COMPANY", GCompanyName)
        ' The new company's ledgers come from the template backup.
        Assert.Equal(48, New clsdbConnect("").GetCount("SELECT COUNT(*) FROM [tblLedger]"))
        ' Logs back in to DEMO for the tests that follow.
        Session.Login("admin", "admin")
    End Sub
End Class
