' The first-commit masters that rest on the grid, opened from the main window's menus.
<Collection("Server")>
Public Class MasterFormTests
    Private ReadOnly Db As New clsdbConnect("")

    <Fact>
    Public Sub Doctor_master_saves_a_new_doctor_and_refuses_a_duplicate_code_and_an_empty_name()
        Session.EnsureAdmin()
        Session.Main.DoctorToolStripMenuItem.PerformClick()
        Dim f As frmDoctor = Trader.My.MyProject.Forms.frmDoctor
        f.txtDoctorCode.Text = "DR7"
        f.txtDoctorName.Text = "Dr Seven"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal("Dr Seven", Db.GetValue("SELECT [DoctorName] FROM [tblDoctor] WHERE [DoctorCode]='DR7'"))
        Assert.Equal("", f.txtDoctorCode.Text)
        f.txtDoctorCode.Text = "DR7"
        f.txtDoctorName.Text = "Another"
        Assert.Equal({"Doctor Code already Exist"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtDoctorCode.Text = "DR8"
        f.txtDoctorName.Text = " "
        Assert.Equal({"Please Enter Doctor Name"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblDoctor] WHERE [DoctorCode] LIKE 'DR%'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Customer_master_saves_a_party_with_its_opening_balance_and_refuses_an_empty_name()
        Session.EnsureAdmin()
        Pump.Until(Function() dtLM IsNot Nothing)
        Session.Main.CustomerToolStripMenuItem.PerformClick()
        Dim f As frmParty = Trader.My.MyProject.Forms.frmParty
        Assert.Equal({"You Must Enter Name"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtCode.Text = "RAVI STORES"
        f.txtName.Text = "Ravi Stores"
        f.txtOpBalance.Text = "500"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Dim id As Integer = Db.GetID("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='RAVI STORES'")
        Assert.True(id > 101)
        Assert.Equal(500.0, Db.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) FROM [tblAccounts] WHERE [DrLID]=" & id))
        Assert.Single(dtLM.Select("[LedgerID]=" & id))
        f.Close()
    End Sub
End Class
