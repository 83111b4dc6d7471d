' The masters of the Masters menu, each opened from its menu item: a new row saved, the row picked
' from the window's list, changed and saved again, and an empty name refused.
<Collection("Server")>
Public Class MastersTests
    ''' <summary>
    ''' Used to seed rows and check what each master saved.
    ''' </summary>
    Private ReadOnly Db As New clsdbConnect("")

    ' Picks the list's row of that name, as a click on it does.
    Private Shared Sub Pick(ByVal lst As ListBox, ByVal name As String)
        ' FindStringExact gives -1 when no item matches, so a missing name fails here rather than
        ' in a later step.
        lst.SelectedIndex = lst.FindStringExact(name)
        Assert.NotEqual(-1, lst.SelectedIndex)
    End Sub

    ' Saves the window's entry and asserts that no message was shown.
    Private Shared Sub Save(ByVal btnSave As Button)
        ' MessageBoxes.Answer returns the messages shown during the click, so any validation or
        ' error message fails the test.
        Assert.Empty(MessageBoxes.Answer(Sub() btnSave.PerformClick()))
    End Sub

    ' Logs in with a feature flag of Settings > Applicaton on, as its menu items need it.
    Private Shared Sub LoginWith(ByVal flag As String, ByVal value As String)
        ' The setting is written before the login so that the new session reads its value.
        SetSettings(flag, value)
        ' An empty result means the login raised no message.
        Assert.Empty(Session.Login("admin", "admin"))
    End Sub

    ' Runs a job that opens a window of type T modally, closing that window when it shows.
    Private Shared Sub Dismiss(Of T As Form)(ByVal job As Action)
        ' A modal ShowDialog runs its own message loop in which Windows Forms timer ticks still
        ' fire. The 50 ms timer can therefore close the dialog while job is blocked in it.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As T In Application.OpenForms.OfType(Of T)().ToList()
                                    ' Setting DialogResult on a visible modal form closes it and
                                    ' returns Cancel from ShowDialog.
                                    If f.Visible Then f.DialogResult = DialogResult.Cancel
                                Next
                            End Sub
        tm.Start()
        Try
            job()
        Finally
            ' Disposing stops the timer even when job throws, so it cannot close a later test's
            ' windows of type T.
            tm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Category_saves_a_sub_category_under_its_parent_edits_it_and_refuses_an_empty_name()
        Session.EnsureAdmin()
        Session.Main.CategoryToolStripMenuItem.PerformClick()
        Dim f As frmCategory = Trader.My.MyProject.Forms.frmCategory
        ' With nothing entered, the save is refused on the category name.
        Assert.Equal({"Please Enter Category"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtCategory.Text = "MEDICINES"
        Save(f.btnSave)
        f.txtCategory.Text = "TABLETS"
        ' The second category is put under the first through the parent combo.
        f.cboParent.SelectedIndex = f.cboParent.FindStringExact("MEDICINES")
        Save(f.btnSave)
        ' Picking loads the row into the form, and its parent shows in the combo.
        Pick(f.lstCategory, "TABLETS")
        Assert.Equal("MEDICINES", f.cboParent.Text)
        ' Renaming while a row is picked updates that row: no TABLETS row remains, as checked
        ' below.
        f.txtCategory.Text = "TABLET"
        Save(f.btnSave)
        Dim row As DataRow = Db.GetDataTable("SELECT [ParentID],[Parent],[lvl] FROM [tblCategories] WHERE [Category]='TABLET'", False).Rows(0)
        Assert.Equal(Db.GetID("SELECT [CategoryID] FROM [tblCategories] WHERE [Category]='MEDICINES'"), CInt(row("ParentID")))
        Assert.Equal("MEDICINES", row("Parent"))
        ' A category directly under a top-level one is stored at level 1, with both the parent's
        ' id and name copied into its row.
        Assert.Equal(1, CInt(row("lvl")))
        Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblCategories] WHERE [Category]='TABLETS'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Manufacturer_saves_edits_and_refuses_an_empty_name_and_a_name_taken()
        Session.EnsureAdmin()
        Session.Main.ManufacturerToolStripMenuItem.PerformClick()
        Dim f As frmManufacturer = Trader.My.MyProject.Forms.frmManufacturer
        f.txtMnf.Text = "CIPLA"
        f.txtDescription.Text = "Mumbai"
        Save(f.btnSave)
        Pick(f.lstMnf, "CIPLA")
        ' Picking reloads the saved description.
        Assert.Equal("Mumbai", f.txtDescription.Text)
        f.txtMnf.Text = "CIPLA LTD"
        Save(f.btnSave)
        Assert.Equal("Mumbai", Db.GetValue("SELECT [Description] FROM [tblMnf] WHERE [Mnf]='CIPLA LTD'"))
        ' The name box was cleared by the previous save, so saving at once is refused as empty.
        Assert.Equal({"Please Enter Manufacturer"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtMnf.Text = "CIPLA LTD"
        ' With no row picked, a name already in the table is refused.
        Assert.Equal({"Manufacturer already Exist"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' One row over the whole flow shows the rename updated rather than added.
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblMnf] WHERE [Mnf] LIKE 'CIPLA%'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Unit_saves_edits_and_refuses_an_empty_name()
        Session.EnsureAdmin()
        Session.Main.UnitToolStripMenuItem.PerformClick()
        Dim f As frmUnit = Trader.My.MyProject.Forms.frmUnit
        f.txtUnit.Text = "STRIP"
        Save(f.btnSave)
        Pick(f.lstUnit, "STRIP")
        f.txtUnit.Text = "STRIPS"
        Save(f.btnSave)
        Assert.Equal({"Please Enter Unit"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' The count, limited to rows with a UnitID above 0, shows the rename left a single row.
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblUnit] WHERE [Unit] LIKE 'STRIP%' AND [UnitID]>0"))
        Assert.Equal("STRIPS", Db.GetValue("SELECT [Unit] FROM [tblUnit] WHERE [Unit] LIKE 'STRIP%'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Agent_saves_edits_and_refuses_an_empty_name()
        ' The Agent menu item needs the Agent flag, so the test logs in with it on and turns it
        ' off again at the end.
        LoginWith("Agent", "True")
        Session.Main.AgentToolStripMenuItem.PerformClick()
        Dim f As frmAgent = Trader.My.MyProject.Forms.frmAgent
        f.txtAgent.Text = "MOHAN"
        Save(f.btnSave)
        Pick(f.lstAgent, "MOHAN")
        f.txtAgent.Text = "MOHAN DAS"
        Save(f.btnSave)
        Assert.Equal({"Please Enter Agent"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' Agents are stored by AgentCode and saved active; the rename leaves one row.
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblAgent] WHERE [AgentCode] LIKE 'MOHAN%' AND [Active]='True'"))
        Assert.Equal("MOHAN DAS", Db.GetValue("SELECT [AgentCode] FROM [tblAgent] WHERE [AgentCode] LIKE 'MOHAN%'"))
        LoginWith("Agent", "False")
    End Sub

    <Fact>
    Public Sub Sales_man_saves_a_sales_man_edits_it_and_refuses_an_empty_name()
        Session.EnsureAdmin()
        Session.Main.SalesmanToolStripMenuItem.PerformClick()
        Dim f As frmSalesMan = Trader.My.MyProject.Forms.frmSalesMan
        f.txtSalesMan.Text = "RAJU"
        Save(f.btnSave)
        Pick(f.lstSalesMan, "RAJU")
        f.txtSalesMan.Text = "RAJU K"
        Save(f.btnSave)
        Assert.Equal({"Please Enter Sales Man"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblEmployeeMaster] WHERE [EmpCode] LIKE 'RAJU%'"))
        ' The sales man form writes to the employee master with the designation SALES MAN, though
        ' none was entered.
        Assert.Equal("SALES MAN", Db.GetValue("SELECT [Designation] FROM [tblEmployeeMaster] WHERE [EmpCode]='RAJU K'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Employee_saves_an_employee_with_a_designation_edits_it_and_refuses_an_empty_name()
        Session.EnsureAdmin()
        Session.Main.EmployeeToolStripMenuItem.PerformClick()
        Dim f As frmEmployee = Trader.My.MyProject.Forms.frmEmployee
        f.txtEmployee.Text = "SURESH"
        ' The designation is typed as free text into the combo.
        f.cboDesignation.Text = "DRIVER"
        Save(f.btnSave)
        Pick(f.lstEmployee, "SURESH")
        Assert.Equal("DRIVER", f.cboDesignation.Text)
        ' Changing only the designation of the picked employee updates the same row, so the count
        ' stays at 1.
        f.cboDesignation.Text = "SALES MAN"
        Save(f.btnSave)
        Assert.Equal({"Please Enter Employee"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal("SALES MAN", Db.GetValue("SELECT [Designation] FROM [tblEmployeeMaster] WHERE [EmpCode]='SURESH'"))
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblEmployeeMaster] WHERE [EmpCode]='SURESH'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Cost_center_saves_edits_and_refuses_an_empty_name()
        Session.EnsureAdmin()
        Session.Main.CostCenterToolStripMenuItem.PerformClick()
        Dim f As frmCostCenter = Trader.My.MyProject.Forms.frmCostCenter
        f.txtCostCenter.Text = "BRANCH"
        Save(f.btnSave)
        Pick(f.lstCostCenter, "BRANCH")
        f.txtCostCenter.Text = "BRANCH 2"
        Save(f.btnSave)
        Assert.Equal({"Please Enter Cost Center"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' The cost center is saved active, and the rename leaves one row.
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblCostCenter] WHERE [CostCenter] LIKE 'BRANCH%' AND [Active]='True'"))
        Assert.Equal("BRANCH 2", Db.GetValue("SELECT [CostCenter] FROM [tblCostCenter] WHERE [CostCenter] LIKE 'BRANCH%'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Counter_saves_a_closed_counter_edits_it_and_refuses_an_empty_name()
        Session.EnsureAdmin()
        Session.Main.CounterToolStripMenuItem.PerformClick()
        Dim f As frmCounter = Trader.My.MyProject.Forms.frmCounter
        f.txtCounter.Text = "COUNTER 2"
        Save(f.btnSave)
        Pick(f.lstCounter, "COUNTER 2")
        f.txtCounter.Text = "COUNTER B"
        Save(f.btnSave)
        Assert.Equal({"Please Enter Counter"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' A new counter is saved with Status 2, the value the counter manager shows as Closed. The
        ' rename kept that status and left no row under the old name.
        Assert.Equal("2", Db.GetValue("SELECT [Status] FROM [tblCounter] WHERE [Counter]='COUNTER B'"))
        Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblCounter] WHERE [Counter]='COUNTER 2'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub HSN_saves_a_code_with_its_rate_slabs_edits_it_and_refuses_an_empty_code()
        Session.EnsureAdmin()
        Session.Main.HSNCodeToolStripMenuItem.PerformClick()
        Dim f As frmHSN = Application.OpenForms.OfType(Of frmHSN)().Last()
        f.txtHSNCode.Text = "6109"
        f.txtGSTPer.Text = "5"
        ' Two rate slabs: 0 to 1000 at 5 and 1000.01 to 99999 at 12.
        f.dgv.Rows.Add("0", "1000", "5")
        f.dgv.Rows.Add("1000.01", "99999", "12")
        Save(f.btnSave)
        Pick(f.lstHSN, "6109")
        ' Picking reloads both slabs; the grid's new-entry row is left out of the count.
        Assert.Equal(2, f.dgv.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        f.txtGSTPer.Text = "12"
        Save(f.btnSave)
        Assert.Equal({"Please Enter HSN Code"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Dim id As Integer = Db.GetID("SELECT [HSNId] FROM [tblHSN] WHERE [HSNCode]='6109'")
        ' CGST is stored as half the GST percent: 12 / 2 = 6.
        Assert.Equal(6.0, Db.GetAmount("SELECT [CGSTPer] FROM [tblHSN] WHERE [HSNId]=" & id))
        ' Each slab likewise stores half its rate as SGST: the upper slab's 12 gives 6.
        Assert.Equal(6.0, Db.GetAmount("SELECT [SGST] FROM [tblHSNDetails] WHERE [HSNId]=" & id & " AND [From]>1000"))
        ' Saving again still leaves exactly two slab rows.
        Assert.Equal(2, Db.GetCount("SELECT COUNT(*) FROM [tblHSNDetails] WHERE [HSNId]=" & id))
        f.Close()
    End Sub

    <Fact>
    Public Sub Loyalty_card_saves_a_scheme_edits_it_and_refuses_an_empty_name_and_no_sales_value()
        Session.EnsureAdmin()
        Session.Main.LoyaltyCardToolStripMenuItem.PerformClick()
        Dim f As frmLoyaltyCard = Trader.My.MyProject.Forms.frmLoyaltyCard
        ' The scheme name is checked first, and then the sales value.
        Assert.Equal({"Please Enter Card Scheme"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtCardScheme.Text = "GOLD"
        Assert.Equal({"Please Enter Sales Value"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtSalesValue.Text = "100"
        f.txtTargetPoint.Text = "50"
        f.txtDiscount.Text = "25"
        Save(f.btnSave)
        Pick(f.lstCardScheme, "GOLD")
        ' Picking shows Points as the reward type, which was saved though no type was chosen.
        Assert.Equal("Points", f.cboRewardType.Text)
        f.cboRewardType.Text = "Spending"
        Save(f.btnSave)
        Dim row As DataRow = Db.GetDataTable("SELECT [RewardType],[SalesValue],[TargetPoint],[Discount],[Active] FROM [tblLoyaltyCard] WHERE [CardScheme]='GOLD'", False).Rows(0)
        Assert.Equal("Spending", row("RewardType"))
        Assert.Equal(100.0, CDbl(row("SalesValue")))
        Assert.Equal(50, CInt(row("TargetPoint")))
        ' The scheme is saved active, with the typed sales value and target point.
        Assert.True(CBool(row("Active")))
        f.Close()
    End Sub

    <Fact>
    Public Sub A_voucher_type_saved_under_Sales_is_in_the_menu_at_the_next_login_and_opens_a_sales_bill_of_its_own()
        Session.EnsureAdmin()
        Session.Main.VoucherTypeToolStripMenuItem.PerformClick()
        Dim f As frmVchType = Trader.My.MyProject.Forms.frmVchType
        Assert.Equal({"Please Enter Voucher Name"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtVoucherName.Text = "Sales B2B"
        f.txtVchType.Text = "SalesB2B"
        ' The parent voucher Sales is what places this type under the sales bill.
        f.cboParentVoucher.SelectedIndex = f.cboParentVoucher.FindStringExact("Sales")
        f.txtPrefix.Text = "B"
        f.cboMOP.Text = "Credit"
        ' The credit mode of payment is locked, which the bill enforces below.
        f.chkMOPLock.Checked = True
        Save(f.btnSave)
        Pick(f.lstVchType, "Sales B2B")
        f.txtPrefix.Text = "BB"
        Save(f.btnSave)
        ' Changing the prefix on the picked row updated it, leaving one row with BB.
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblVchType] WHERE [VchType]='SalesB2B' AND [ParentVoucher]='Sales' AND [Prefix]='BB'"))
        ' A new login rebuilds the Transactions menu, which now holds an item keyed by VchType
        ' with the voucher name after an arrow.
        Assert.Empty(Session.Login("admin", "admin"))
        Dim mn As ToolStripItem = Session.Main.TransactionsToolStripMenuItem.DropDownItems("SalesB2B")
        Assert.Equal("--> Sales B2B", mn.Text)
        mn.PerformClick()
        ' The bill opens as an MDI child; the last one is the newest.
        Dim s As frmSales = Session.Main.MdiChildren.OfType(Of frmSales)().Last()
        Assert.Equal("SalesB2B", s.VchType)
        Assert.Equal("Sales", s.ParentVoucher)
        ' The invoice number begins with the type's prefix. The locked mode of payment is set to
        ' Credit, and its combo is disabled.
        Assert.StartsWith("BB", s.txtInvNo.Text)
        Assert.Equal("Credit", s.cboMOP.Text)
        Assert.False(s.cboMOP.Enabled)
        s.Close()
    End Sub

    <Fact>
    Public Sub A_same_item_offer_saved_and_edited_gives_its_free_qty_to_a_sales_bill_line()
        ' The item is seeded before the login so that the offer form lists it.
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[Active]) VALUES(9001,'SOAP1','OFFER SOAP','True')")
        LoginWith("Offer", "True")
        Session.Main.ItemOfferToolStripMenuItem.PerformClick()
        Dim f As frmOffer = Trader.My.MyProject.Forms.frmOffer
        Assert.Equal({"Please Select Item"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.cboItem.SelectedIndex = f.cboItem.FindStringExact("OFFER SOAP")
        f.txtQty.Text = "2"
        f.txtFree.Text = "1"
        Save(f.btnSave)
        ' List entries join the item name and the offer type with " - ".
        Pick(f.lstOffer, "OFFER SOAP - Same Item")
        f.txtFree.Text = "2"
        Save(f.btnSave)
        f.Close()
        Session.Main.TransactionsToolStripMenuItem.DropDownItems("Sales").PerformClick()
        Dim s As frmSales = Session.Main.MdiChildren.OfType(Of frmSales)().Last()
        s.grd.Rows = 3
        s.grd.Cell(1, frmSales.IId).Text = "9001"
        s.grd.Cell(1, frmSales.Qty).Text = "2"
        ' Offer shows frmShowOffer modally; Dismiss cancels it, and the edited free quantity of 2
        ' still lands in the line's Free cell.
        Dismiss(Of frmShowOffer)(Sub() s.Offer())
        Assert.Equal("2", s.grd.Cell(1, frmSales.Free).Text)
        ' Closing the unsaved bill asks a question, which is answered Yes.
        MessageBoxes.Answer(Sub() s.Close(), DialogResult.Yes)
        LoginWith("Offer", "False")
    End Sub

    <Fact>
    Public Sub An_other_item_offer_keeps_its_free_items_as_the_sales_bill_reads_them()
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[Active]) VALUES(9002,'OIL1','OFFER OIL','True')")
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[Active]) VALUES(9003,'CUP1','FREE CUP','True')")
        ' The free item has a batch, so the offer form can fill its batch code when the item is
        ' picked.
        Db.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchCode],[ItemID]) VALUES(9003,'CUPB1',9003)")
        LoginWith("Offer", "True")
        Session.Main.ItemOfferToolStripMenuItem.PerformClick()
        Dim f As frmOffer = Trader.My.MyProject.Forms.frmOffer
        f.cboOfferType.Text = "Other Item"
        f.cboItem.SelectedIndex = f.cboItem.FindStringExact("OFFER OIL")
        ' An Other Item offer needs at least one free item added to its list.
        Assert.Equal({"Please Add Free Item"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.cboOfferItem.SelectedIndex = f.cboOfferItem.FindStringExact("FREE CUP")
        Assert.Equal("CUPB1", f.cboBatchCode.Text)
        f.txtOfferFree.Text = "1"
        ' Add puts the free line into dgv, and the save writes it out.
        f.btnAdd.PerformClick()
        Save(f.btnSave)
        Pick(f.lstOffer, "OFFER OIL - Other Item")
        ' Picking the saved offer reloads its single free line.
        Assert.Equal(1, f.dgv.Rows.Count)
        f.Close()
        ' Filters for active Other Item offers whose date range covers LoginDate and whose
        ' applicable item is 9002, reading each free item's id, batch and quantity.
        Dim dt As DataTable = Db.GetDataTable("SELECT [tblItemOfferDetails].[OfferItemId],[tblItemOfferDetails].[BatchCode],[tblItemOfferDetails].[Free] FROM [tblItemOffer],[tblItemOfferDetails] WHERE [tblItemOffer].[VchId]=[tblItemOfferDetails].[VchId] AND [tblItemOffer].[Active]='True' AND [tblItemOffer].[OfferType]='Other Item' AND [tblItemOffer].[OfferStartDate]<='" & LoginDate & "' AND [tblItemOffer].[OfferEndDate]>='" & LoginDate & "' AND [tblItemOffer].[AppItemId]=9002", False)
        Assert.Equal(9003, CInt(dt.Rows(0)("OfferItemId")))
        Assert.Equal("CUPB1", dt.Rows(0)("BatchCode"))
        LoginWith("Offer", "False")
    End Sub
End Class
