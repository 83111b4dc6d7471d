' The first-commit masters that rest on the grid, opened from the main window's menus.
<Collection("Server")>
Public Class MasterFormTests
    ''' <summary>
    ''' Used to seed rows and check what each form saved.
    ''' </summary>
    Private ReadOnly Db As New clsdbConnect("")

    <Fact>
    Public Sub Doctor_master_saves_a_new_doctor_and_refuses_a_duplicate_code_and_an_empty_name()
        Session.EnsureAdmin()
        Session.Main.DoctorToolStripMenuItem.PerformClick()
        ' The My.Forms default instance is the one the menu click showed, so its controls can be
        ' driven directly.
        Dim f As frmDoctor = Trader.My.MyProject.Forms.frmDoctor
        f.txtDoctorCode.Text = "DR7"
        f.txtDoctorName.Text = "Dr Seven"
        ' A successful save shows no message and clears the entry, as the empty code box checked
        ' next shows.
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal("Dr Seven", Db.GetValue("SELECT [DoctorName] FROM [tblDoctor] WHERE [DoctorCode]='DR7'"))
        Assert.Equal("", f.txtDoctorCode.Text)
        f.txtDoctorCode.Text = "DR7"
        f.txtDoctorName.Text = "Another"
        ' The existing code is refused even with a different name.
        Assert.Equal({"Doctor Code already Exist"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtDoctorCode.Text = "DR8"
        ' A single space counts as an empty name.
        f.txtDoctorName.Text = " "
        Assert.Equal({"Please Enter Doctor Name"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' Only the first save wrote a row; neither refused attempt added one.
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblDoctor] WHERE [DoctorCode] LIKE 'DR%'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Customer_master_saves_a_party_with_its_opening_balance_and_refuses_an_empty_name()
        Session.EnsureAdmin()
        ' Waits until the shared ledger table dtLM is loaded, because the save is checked against
        ' it below.
        Pump.Until(Function() dtLM IsNot Nothing)
        Session.Main.CustomerToolStripMenuItem.PerformClick()
        Dim f As frmParty = Trader.My.MyProject.Forms.frmParty
        ' With nothing entered, the save is refused on the name.
        Assert.Equal({"You Must Enter Name"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtCode.Text = "RAVI STORES"
        f.txtName.Text = "Ravi Stores"
        f.txtOpBalance.Text = "500"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Dim id As Integer = Db.GetID("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='RAVI STORES'")
        ' A new party's ledger id must lie above 101.
        Assert.True(id > 101)
        ' The opening balance of 500 is posted as a debit on the party's ledger: summed debits
        ' less credits for its DrLID give 500.
        Assert.Equal(500.0, Db.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) FROM [tblAccounts] WHERE [DrLID]=" & id))
        ' The save also adds exactly one row for the new ledger to the in-memory dtLM.
        Assert.Single(dtLM.Select("[LedgerID]=" & id))
        f.Close()
    End Sub

    <Fact>
    Public Sub Customer_opening_balance_grid_shows_the_cost_center_picked_from_its_combo()
        Session.EnsureAdmin()
        Session.Main.CustomerToolStripMenuItem.PerformClick()
        Dim f As frmParty = Trader.My.MyProject.Forms.frmParty
        ' Expanding shows the opening balance grid, whose cost center column carries the combo
        ' taken next.
        f.btnExpand.PerformClick()
        Dim g As FlexCell.Grid = f.grd, cb As FlexCell.ComboBox = g.ComboBox(frmParty.CC)
        ' The grid's mouse handlers and CellRect are non-public instance members, so they are
        ' reached by reflection.
        Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' raise invokes the non-public method of that name whose single parameter matches arg's
        ' runtime type, as the real event would.
        Dim raise As Action(Of Object, String, Object) = Sub(o, name, arg) o.GetType().GetMethod(name, Hidden, Nothing, {arg.GetType()}, Nothing).Invoke(o, {arg})
        ' Row 1's cost center cell bounds serve both for the click point and for the pixel scan
        ' below.
        Dim rc As Drawing.Rectangle = g.GetType().GetMethod("CellRect", Hidden).Invoke(g, {1, frmParty.CC})
        ' A click on the Cost Center cell of row 1 drops its list; the user picks MAIN from it.
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, rc.X + 10, rc.Y + 5, 0)
        ' Down and up together make the click on which the grid drops its combo list.
        raise(g, "OnMouseDown", click) : raise(g, "OnMouseUp", click)
        Pump.Until(Function() cb.DroppedDown, 5)
        Assert.True(cb.DroppedDown)
        cb.SelectedIndex = cb.FindStringExact("MAIN")
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so it is raised
        ' by hand, as a user's pick would.
        raise(cb, "OnSelectionChangeCommitted", EventArgs.Empty)
        cb.DroppedDown = False
        ' The commit moves the active cell on to the SM column; waiting for that lets the grid
        ' finish writing the picked value.
        Pump.Until(Function() g.ActiveCell.Col = frmParty.SM, 5)
        Assert.Equal("MAIN", g.Cell(1, frmParty.CC).Text)
        ' Besides the displayed name, the CCId column receives MAIN's id, 1.
        Assert.Equal("1", g.Cell(1, frmParty.CCId).Text)
        Assert.Equal(3, g.Rows)
        ' The cell shows it: dark text on the white cell, although frmParty's own ForeColor is White.
        Using bmp As New Drawing.Bitmap(g.Width, g.Height)
            ' Renders the grid as it is painted, so the check sees actual colours rather than cell
            ' properties.
            g.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, g.Width, g.Height))
            ' Counts pixels darker than half brightness inside the cell, inset 2 pixels on each
            ' side to skip the borders. For example, an 80 by 20 cell scans 76 by 16, or 1216
            ' pixels, and more than 10 dark ones mean text was drawn.
            Dim dark As Integer = (From x In Enumerable.Range(rc.Left + 2, rc.Width - 4) From y In Enumerable.Range(rc.Top + 2, rc.Height - 4)
                                   Where bmp.GetPixel(x, y).GetBrightness() < 0.5).Count()
            Assert.True(dark > 10, "MAIN is not drawn legibly in its cell")
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub Price_list_saves_the_rates_of_two_items_and_shows_them_again_on_reload()
        Session.EnsureAdmin()
        ' Two active items with sale rates 20 and 10 and purchase rates 15 and 8, which the last
        ' check reads back from the detail row.
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[SRate],[PRate],[Active]) VALUES(9021,'PL-A','Item A',20,15,'True'),(9022,'PL-B','Item B',10,8,'True')")
        Session.Main.PriceListToolStripMenuItem.PerformClick()
        Dim f As frmPriceList = Trader.My.MyProject.Forms.frmPriceList
        ' Range(1, Rows-2) scans rows 1 to Rows-2, skipping header row 0 and the final row. With
        ' Rows = 4 it checks rows 1 and 2.
        Dim row As Func(Of String, Integer) = Function(code) Enumerable.Range(1, f.grd.Rows - 2).First(Function(r) f.grd.Cell(r, frmPriceList.ICo).Text = code)
        f.txtPriceList.Text = "WHOLESALE"
        f.rdoFix.Checked = True
        ' Add saves the list header with FixedRate true, as rdoFix chose.
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnAdd.PerformClick()))
        Dim id As Integer = Db.GetID("SELECT [PriceListID] FROM [tblPriceList] WHERE [PriceList]='WHOLESALE' AND [FixedRate]='True'")
        f.rdoFix.Checked = True ' Add's Reset goes back to Rate (%), which disables the item panel
        f.cboPriceList.SelectedIndex = f.cboPriceList.FindStringExact("WHOLESALE")
        f.btnShow.PerformClick()
        f.grd.Cell(row("PL-A"), frmPriceList.Rat).Text = "18.5"
        f.grd.Cell(row("PL-B"), frmPriceList.Rat).Text = "9"
        Assert.Equal({"Price Updated"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.Close()
        Session.Main.PriceListToolStripMenuItem.PerformClick()
        f = Trader.My.MyProject.Forms.frmPriceList
        f.rdoFix.Checked = True
        f.cboPriceList.SelectedIndex = f.cboPriceList.FindStringExact("WHOLESALE")
        f.btnShow.PerformClick()
        ' On reload the saved rates come back formatted to two decimals.
        Assert.Equal("18.50", f.grd.Cell(row("PL-A"), frmPriceList.Rat).Text)
        Assert.Equal("9.00", f.grd.Cell(row("PL-B"), frmPriceList.Rat).Text)
        ' Saving the unchanged list a second time must still leave one detail row per item.
        Assert.Equal({"Price Updated"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal(2, Db.GetCount("SELECT COUNT(*) FROM [tblPriceListDetail] WHERE [PriceListID]=" & id))
        Assert.Equal(18.5, Db.GetAmount("SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & id & " AND [ItemId]=9021"))
        ' Besides the list rate, the detail row copies the item's name and its purchase and sale
        ' rates from the master.
        Assert.Equal("Item B", Db.GetValue("SELECT [ItemName] FROM [tblPriceListDetail] WHERE [PriceListID]=" & id & " AND [ItemId]=9022 AND [Rate]=9 AND [PRate]=8 AND [SRate]=10"))
        f.Close()
    End Sub

    <Fact>
    Public Sub MBR_manager_deactivates_the_ticked_batch_at_its_MRP_and_leaves_other_batches_and_items()
        Session.EnsureAdmin()
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[Active]) VALUES(9011,'MBR-A','Item M','True')")
        ' Batch MB77 receives 10 and issues 4, giving a stock of 6; MB78 is another batch of the
        ' same item at the same MRP.
        Db.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[ItemID],[BatchType],[BatchCode],[QtyIN],[QtyOut],[MRP]) VALUES(9011,9011,'MNF','MB77',10,0,55),(9012,9011,'MNF','MB77',0,4,55),(9013,9011,'MNF','MB78',5,0,55)")
        Session.Main.MBRManagerToolStripMenuItem.PerformClick()
        Dim f As frmMBR = Trader.My.MyProject.Forms.frmMBR
        ' Typing the batch code alone fills the grid; no button is pressed.
        f.txtBatch.Text = "MB77"
        Assert.Equal(3, f.grd.Rows)
        Assert.Equal("MBR-A", f.grd.Cell(1, frmMBR.ICo).Text)
        ' Stock on hand is the sum of QtyIN less QtyOut over the MB77 rows: 10 - 4 = 6.
        Assert.Equal("6", f.grd.Cell(1, frmMBR.SOH).Text)
        ' "1" in the Act column ticks the row for deactivation.
        f.grd.Cell(1, frmMBR.Act).Text = "1"
        ' Added after the grid loaded, for another item under the same batch code and MRP. The
        ' save must leave it untouched.
        Db.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[ItemID],[BatchType],[BatchCode],[QtyIN],[QtyOut],[MRP]) VALUES(9014,9012,'MNF','MB77',3,0,55)")
        Assert.Equal({"Updated"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' Both MB77 rows of the ticked item, the receipt and the issue, are flagged.
        Assert.Equal(2, Db.GetCount("SELECT COUNT(*) FROM [tblStockHistory] WHERE [BatchCode]='MB77' AND [deActMBR]='True'"))
        ' Neither the other batch nor the other item's MB77 row is flagged.
        Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblStockHistory] WHERE ([BatchCode]='MB78' OR [ItemID]=9012) AND [deActMBR]='True'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Counter_manager_opens_and_closes_the_chosen_counter_only()
        Session.EnsureAdmin()
        ' Counter 9 starts with Status 2, which the manager's grid shows as Closed.
        Db.ExecuteQuery("INSERT INTO [tblCounter]([CounterId],[Counter],[Status],[Active]) VALUES(9,'COUNTER 9',2,'True')")
        Session.Main.CounterManagerToolStripMenuItem.PerformClick()
        Dim f As frmCounterManger = Trader.My.MyProject.Forms.frmCounterManger
        Assert.Equal("Closed", f.dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Counter").Value) = "COUNTER 9").Cells("Status").Value)
        f.cboCounter.SelectedIndex = f.cboCounter.FindStringExact("COUNTER 9")
        Assert.Equal({"Counter Open"}, MessageBoxes.Answer(Sub() f.btnOpen.PerformClick()))
        ' Opening sets Status to 1; closing sets it back to 2.
        Assert.Equal(1, Db.GetID("SELECT [Status] FROM [tblCounter] WHERE [CounterId]=9"))
        Assert.Equal({"Counter Closed"}, MessageBoxes.Answer(Sub() f.btnClose.PerformClick()))
        Assert.Equal(2, Db.GetID("SELECT [Status] FROM [tblCounter] WHERE [CounterId]=9"))
        ' Counter 1 keeps Status 1, so only the chosen counter changed.
        Assert.Equal(1, Db.GetID("SELECT [Status] FROM [tblCounter] WHERE [CounterId]=1"))
        f.Close()
    End Sub
End Class
