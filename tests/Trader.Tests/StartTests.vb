' The start: main window, login, licence, menus.
<Collection("Server")>
Public Class StartTests

    <Fact>
    Public Sub Login_sets_the_globals_and_flags_and_fills_the_Transactions_menu()
        GCompanyCode = "DEMO"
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
        Assert.Equal(New clsdbConnect("").GetCount("SELECT COUNT(*) FROM [tblVchType] WHERE [Active]='True'"), items.Count)
        Assert.Contains("Sales", items)
        Assert.True(Session.Main.lblTrial.Visible)
    End Sub

    <Fact>
    Public Sub A_wrong_password_gets_a_message_and_leaves_the_menu_disabled()
        Assert.Equal({"Invalid User Name or Password"}, Session.Login("admin", "wrong"))
        Assert.False(Session.Main.mnuMain.Enabled)
        Assert.True(Trader.My.MyProject.Forms.frmLogin.Visible)
    End Sub
End Class
