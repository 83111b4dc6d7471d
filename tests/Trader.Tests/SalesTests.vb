Imports System.Reflection

' The sales bill (Transactions > Sales) and the windows it reaches: item, batch and party
' searches, the batch-rate picker, the item master, and the schemes it applies.
<Collection("Server")>
Public Class SalesTests
    ''' <summary>
    ''' Every query in this class goes through this one connection to the current company's
    ''' database, so seeding and checking always see the same data the open form saved.
    ''' </summary>
    Private ReadOnly Db As New clsdbConnect("")

    ' An active stock item with GST at gst% and one manufacturer's batch holding 50 in stock.
    Private Function SeedItem(ByVal code As String, ByVal rate As Double, ByVal gst As Double, ByVal batch As String, Optional ByVal active As String = "True") As Integer
        ' Both ids come from GetMaxID before anything is inserted, and the item id is then reused
        ' as the batch's ItemID and in the stock row. Prices follow from rate: for rate 100, MRP
        ' is 120 and PRate and CRate are 50. GST is split evenly between CGST and SGST, so 18
        ' gives 9 and 9.
        Dim id As Integer = Db.GetMaxID("[ItemID]", "[tblItemMaster]"), bid As Integer = Db.GetMaxID("[BatchId]", "[tblBatch]")
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[CategoryID],[Category],[MRP],[SRate],[PRate],[CRate],[IGST],[CGST],[SGST],[Cess],[MnfID],[Mnf],[SIncl],[PIncl],[ItemType],[Unit],[SaleUnit],[CRatio],[Expiry],[PRS],[Active]) VALUES(" & id & ",'" & code & "','" & code & " NAME',1,'<NONE>'," & rate * 1.2 & "," & rate & "," & rate / 2 & "," & rate / 2 & "," & gst & "," & gst / 2 & "," & gst / 2 & ",0,1,'<NONE>','False','False','STOCK ITEM','NOS','NOS',1,'False','False','" & active & "')")
        Db.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[Active],[iActive],[CRatio]) VALUES(" & bid & ",'MNF','" & batch & "'," & id & ",'" & code & "','" & code & " NAME'," & rate / 2 & "," & rate / 2 & "," & rate & "," & rate * 1.2 & ",'True','True',1)")
        SeedStock(id, bid, batch, rate, rate * 1.2)
        Return id
    End Function

    ''' <summary>
    ''' Writes an opening-stock row of 50 for the batch at the given rate and MRP. Calling it a
    ''' second time for the same batch with other figures gives that batch a second rate and MRP.
    ''' </summary>
    Private Sub SeedStock(ByVal id As Integer, ByVal bid As Integer, ByVal batch As String, ByVal rate As Double, ByVal mrp As Double)
        Db.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyIN],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[Pack]) VALUES(" & Db.GetMaxID("[StockHisId]", "[tblStockHistory]") & ",1,'OpeningStock','OpeningStock','2026-04-01',0," & id & "," & bid & ",'MNF','" & batch & "',50," & rate / 2 & "," & rate & "," & rate / 2 & "," & mrp & ",1,1)")
    End Sub

    ' A fresh login (so the flags are as the settings say), then Transactions > vchType, with
    ' printing after the save turned off as a user would.
    Private Function OpenBill(Optional ByVal vchType As String = "Sales") As frmSales
        ' Logging in again builds a new main window, so settings changed with SetSettings before
        ' this call take effect here.
        Session.Login("admin", "admin")
        Session.Main.TransactionsToolStripMenuItem.DropDownItems(vchType).PerformClick()
        ' Takes the last frmSales because windows opened in earlier tests may still be open in the
        ' same main window.
        Dim f As frmSales = Session.Main.MdiChildren.OfType(Of frmSales).Last()
        ' The salesman and counter lists fill asynchronously, and the form is not ready for entry
        ' until both have a selection.
        Pump.Until(Function() f.cboSalesMan.SelectedItem IsNot Nothing AndAlso f.cboCounter.SelectedItem IsNot Nothing)
        f.chkAutoPrint.Checked = False
        f.chkPrintPreview.Checked = False
        Return f
    End Function

    ' A line entered by its batch code in the entry row, then its quantity typed (one digit).
    Private Sub AddByCode(ByVal f As frmSales, ByVal batch As String, ByVal qty As String)
        ' The entry row is always the last grid row, and column 5 takes the batch code. On a fresh
        ' bill that is row 1.
        Dim r As Integer = f.grd.Rows - 1
        f.grd.Cell(r, 5).SetFocus()
        f.grd.Cell(r, 5).Text = batch
        TypeQty(f, r, qty)
    End Sub

    Private Sub TypeQty(ByVal f As frmSales, ByVal r As Integer, ByVal qty As String)
        ' The quantity is typed as key events rather than set as text, so the grid's key handlers
        ' run and recompute the line and the total.
        f.grd.Cell(r, frmSales.Qty).SetFocus()
        Typing.Type(f.grd, qty)
        Typing.Press(f.grd, Keys.Enter)
    End Sub

    Private Function Save(ByVal f As frmSales) As List(Of String)
        ' F2 saves the bill. The returned list holds the text of every message box shown during
        ' the save, so an empty list means the save raised no message.
        Return MessageBoxes.Answer(Sub() Typing.Press(f, Keys.F2))
    End Function

    Private Function LastBill() As Integer
        Return Db.GetID("SELECT MAX([InvId]) FROM [tblSales]")
    End Function

    Private Function Posted(ByVal invId As Integer, ByVal where As String) As Double
        ' Debits minus credits over the bill's Sales postings, narrowed by the given condition.
        ' With "1=1" it covers the whole bill, and the result is 0 when debits and credits
        ' balance.
        Return Db.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) FROM [tblAccounts] WHERE [TrType]='Sales' AND [VchId]=" & invId & " AND " & where)
    End Function

    <Fact>
    Public Sub Cash_bill_of_a_line_typed_by_code_and_one_from_the_item_search_is_saved_with_stock_and_accounts_and_reopens_with_Prev()
        Dim f As frmSales = OpenBill()
        Dim a As Integer = SeedItem("CASHA", 100, 18, "CBA"), b As Integer = SeedItem("CASHB", 50, 12, "CBB")
        AddByCode(f, "CBA", "2")
        ' Typing a letter in the item code column (column 3) of the next row opens the item search
        ' with that letter.
        f.grd.Cell(2, 3).SetFocus()
        Typing.Type(f.grd, "C")
        Dim s As frmItemSearch = Trader.My.MyProject.Forms.frmItemSearch
        s.txtSearch.Text = "CASHB"
        Typing.Press(s, Keys.Enter)
        ' Enter in the batch list takes the item's selected batch into the row.
        Typing.Press(Session.Main.MdiChildren.OfType(Of frmBatchList).Single(), Keys.Enter)
        TypeQty(f, 2, "1")
        ' The total is 2×100×1.18 = 236 for CASHA plus 1×50×1.12 = 56 for CASHB, giving 292.
        Assert.Equal("292.00", f.lblTotal.Text)
        Assert.Empty(Save(f))

        Dim id As Integer = LastBill()
        Assert.Equal(292.0, Db.GetAmount("SELECT [BillAmt] FROM [tblSales] WHERE [MOP]='Cash' AND [LedgerId]=100 AND [InvId]=" & id))
        Assert.Equal(2, Db.GetCount("SELECT COUNT(*) FROM [tblSalesDetails] WHERE [InvID]=" & id & " AND ([ItemId]=" & a & " AND [BatchCode]='CBA' AND [Qty]=2 OR [ItemId]=" & b & " AND [BatchCode]='CBB' AND [Qty]=1)"))
        Assert.Equal(3.0, Db.GetAmount("SELECT SUM([QtyOut]) FROM [tblStockHistory] WHERE [VchType]='Sales' AND [RefId]=" & id))
        Assert.Equal(0.0, Posted(id, "1=1"))
        ' The whole 292 is debited on one side, against credits of 250 for the taxable value (200
        ' + 50).
        Assert.Equal(292.0, Posted(id, "[DrLID]=3"))
        Assert.Equal(-250.0, Posted(id, "[DrLID]=5"))
        ' CASHA's 36 of GST at 18% splits into 18 and 18, and CASHB's 6 at 12% splits into 3 and
        ' 3, all as credits. Together with the 250 this balances the 292.
        Assert.Equal({-18.0, -18.0, -3.0, -3.0}, {45, 49, 46, 50}.Select(Function(l) Posted(id, "[DrLID]=" & l)))
        ' After the save the grid is back to the two rows a fresh bill starts with.
        Assert.Equal(2, f.grd.Rows)

        ' Prev reopens the bill just saved, with its number, lines and total.
        f.btnPrev.PerformClick()
        Assert.Equal(Db.GetValue("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=" & id), f.txtInvNo.Text)
        Assert.Equal({"CASHA", "CASHB"}, {f.grd.Cell(1, 3).Text, f.grd.Cell(2, 3).Text})
        Assert.Equal("292.00", f.lblTotal.Text)
    End Sub

    <Fact>
    Public Sub Editing_a_saved_bill_replaces_its_lines_stock_and_accounts()
        Dim f As frmSales = OpenBill()
        SeedItem("EDITA", 100, 0, "EDA")
        AddByCode(f, "EDA", "2")
        Assert.Empty(Save(f))
        Dim id As Integer = LastBill()
        f.btnPrev.PerformClick()
        ' Row 1 of the reopened bill is retyped from 2 to 3, at a rate of 100 with no GST.
        TypeQty(f, 1, "3")
        Assert.Empty(Save(f))
        Assert.Equal(300.0, Db.GetAmount("SELECT [BillAmt] FROM [tblSales] WHERE [InvId]=" & id))
        Assert.Equal(3.0, Db.GetAmount("SELECT SUM([Qty]) FROM [tblSalesDetails] WHERE [InvID]=" & id))
        ' Stock out is 3 and not 2 + 3, so the edit replaced the first save's stock rows instead
        ' of adding to them.
        Assert.Equal(3.0, Db.GetAmount("SELECT SUM([QtyOut]) FROM [tblStockHistory] WHERE [VchType]='Sales' AND [RefId]=" & id))
        Assert.Equal(300.0, Posted(id, "[DrLID]=3"))
        ' With GST at 0 the bill posts only two rows, the debit and the sales credit, so any rows
        ' left over from the first save would raise this count.
        Assert.Equal(2, Db.GetCount("SELECT COUNT(*) FROM [tblAccounts] WHERE [TrType]='Sales' AND [VchId]=" & id))
    End Sub

    <Fact>
    Public Sub Cancelling_a_saved_bill_flags_it_and_removes_its_stock_and_accounts()
        Dim f As frmSales = OpenBill()
        SeedItem("CANCA", 40, 5, "CNA")
        AddByCode(f, "CNA", "1")
        Assert.Empty(Save(f))
        Dim id As Integer = LastBill()
        f.btnPrev.PerformClick()
        ' Yes answers the confirmation, and the list holds both the question and the notice that
        ' follows it.
        Assert.Equal({"Are you sure want to Cancel the Invoice", "Cancelled your sales Invoice"}, MessageBoxes.Answer(Sub() f.CancelToolStripButton.PerformClick(), DialogResult.Yes))
        Assert.Equal("True", Db.GetValue("SELECT [Cancelled] FROM [tblSales] WHERE [InvId]=" & id))
        Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblStockHistory] WHERE [VchType]='Sales' AND [RefId]=" & id))
        Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblAccounts] WHERE [TrType]='Sales' AND [VchId]=" & id))
    End Sub

    <Fact>
    Public Sub Credit_bill_to_a_customer_chosen_through_the_party_search_posts_the_bill_to_the_customer_within_the_credit_limit()
        ' The credit check is read at login, so the setting is turned on before OpenBill logs in.
        SetSettings("CreditManager", "True")
        Dim f As frmSales = OpenBill()
        SeedItem("CREDA", 200, 0, "CRA")
        Dim lid As Integer = Db.GetMaxID("[LedgerID]", "[tblLedger]")
        Db.ExecuteQuery("INSERT INTO [tblLedger]([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[State],[CreditLimit],[CreditDays],[DiscountPer],[Active]) VALUES(" & lid & ",'SHAH TRADERS','SHAH TRADERS','CUSTOMER',10,'Dr','Kerala - 32',500,0,0,'True')")
        ' An advance of 300 from the customer leaves room for this bill of 400 under the
        ' limit of 500.
        Db.ExecuteQuery("INSERT INTO [tblAccounts]([AccountID],[TrType],[DrLID],[CrLID],[AmountC],[AmountD]) VALUES(" & Db.GetMaxID("[AccountID]", "[tblAccounts]") & ",'Receipt',3," & lid & ",0,300)")
        Typing.Type(f.txtParty, "S")
        Dim s As frmPartySearch = Trader.My.MyProject.Forms.frmPartySearch
        s.txtSearch.Text = "SHAH"
        ' Choosing the party raises no message.
        Assert.Empty(MessageBoxes.Answer(Sub() Typing.Press(s, Keys.Enter)))
        Assert.Equal("SHAH TRADERS", f.txtParty.Text)
        f.cboMOP.Text = "Credit"
        AddByCode(f, "CRA", "2")
        Assert.Empty(Save(f))
        Dim id As Integer = LastBill()
        Assert.Equal(lid, Db.GetID("SELECT [LedgerId] FROM [tblSales] WHERE [MOP]='Credit' AND [InvId]=" & id))
        ' The bill of 2×200 = 400 with no GST is debited to the customer's ledger.
        Assert.Equal(400.0, Posted(id, "[DrLID]=" & lid))
        Assert.Equal(-400.0, Posted(id, "[DrLID]=5"))
        SetSettings("CreditManager", "False")
    End Sub

    <Fact>
    Public Sub Item_search_lists_active_items_by_code_or_name_and_fills_the_row_it_was_opened_from()
        Dim f As frmSales = OpenBill()
        SeedItem("SRCHA", 10, 18, "SRA")
        SeedItem("ZED", 20, 18, "SRB")
        ' This third item is inactive, so the search must leave it out even though its code
        ' matches.
        SeedItem("SRCHC", 30, 18, "SRC", "False")
        ' ZED's code does not contain SRCH, so only its renamed name can match the search, which
        ' tests the match by name.
        Db.ExecuteQuery("UPDATE [tblItemMaster] SET [ItemName]='SRCH ZED' WHERE [ItemCode]='ZED'")
        f.grd.Cell(1, 3).SetFocus()
        Typing.Type(f.grd, "S")
        Dim s As frmItemSearch = Trader.My.MyProject.Forms.frmItemSearch
        ' The letter that opened the search becomes its search text and is not written into the
        ' grid cell.
        Assert.Equal({"S", ""}, {s.txtSearch.Text, f.grd.Cell(1, 3).Text})
        s.txtSearch.Text = "SRCH"
        Assert.Equal({"SRCHA", "ZED"}, s.dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ItemCode").Value.ToString).OrderBy(Function(c) c))
        s.dgv.CurrentCell = s.dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("ItemCode").Value.ToString = "ZED").Cells("ItemCode")
        Typing.Press(s, Keys.Enter)
        Assert.False(s.Visible)
        ' With a rate of 20 and GST of 18, the row takes CPer and SPer of 9 each, the halves
        ' stored on the item.
        Assert.Equal({"ZED", "SRCH ZED", "20.00", "9", "9"}, {f.grd.Cell(1, 3).Text, f.grd.Cell(1, 4).Text, f.grd.Cell(1, frmSales.Rat).Text, f.grd.Cell(1, frmSales.CPer).Text, f.grd.Cell(1, frmSales.SPer).Text})
        ' Picking the item also opens the batch list, which holds only that item's batch.
        Assert.Equal({"SRB"}, Session.Main.MdiChildren.OfType(Of frmBatchList).Single().dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("BatchCode").Value.ToString))
    End Sub

    <Fact>
    Public Sub A_batch_with_two_MRPs_goes_through_the_batch_rate_picker_and_the_line_takes_the_chosen_MRP_and_its_rate()
        SetSettings("MultiBatchRate", "True")
        Try
            Dim f As frmSales = OpenBill()
            Dim id As Integer = SeedItem("MBRA", 45, 0, "MBA")
            ' A second stock row for the same batch, at rate 55 and MRP 66, gives it two MRPs. The
            ' first comes from SeedItem: 45×1.2 = 54.
            SeedStock(id, Db.GetID("SELECT [BatchId] FROM [tblBatch] WHERE [BatchCode]='MBA'"), "MBA", 55, 66)
            f.grd.Cell(1, 5).SetFocus()
            ' Setting the batch code in the cell opens the picker because MultiBatchRate was on at
            ' login.
            f.grd.Cell(1, 5).Text = "MBA"
            Dim p As frmBatchRate = Trader.My.MyProject.Forms.frmBatchRate
            Assert.Equal({"54.00", "66.00"}, p.dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("MRP").Value.ToString))
            p.dgv.CurrentCell = p.dgv.Rows(1).Cells("MRP")
            Typing.Press(p, Keys.Enter)
            ' Picking the second row takes its MRP of 66 with its rate of 55. The total of 55.00
            ' matches a quantity of one at that rate with no GST.
            Assert.Equal({66.0, 55.0}, {Val(f.grd.Cell(1, frmSales.MRP).Text), Val(f.grd.Cell(1, frmSales.Rat).Text)})
            Assert.Equal("55.00", f.lblTotal.Text)
        Finally
            SetSettings("MultiBatchRate", "False")
            ' A fresh login makes the turned-off setting take effect for the tests that follow.
            Session.Login("admin", "admin")
        End Try
    End Sub

    <Fact>
    Public Sub F3_in_the_item_code_column_makes_a_new_item_that_lands_in_the_row()
        Dim f As frmSales = OpenBill()
        f.grd.Cell(1, 3).SetFocus()
        ' F3 in the item code column opens a new item master window tied to the row.
        Typing.Press(f.grd, Keys.F3)
        Dim m As frmItem = Session.Main.MdiChildren.OfType(Of frmItem).Single()
        m.txtItemCode.Text = "NEWF3"
        m.txtItemName.Text = "NEW FROM BILL"
        m.txtSRate.Text = "75"
        m.txtGST.Text = "12"
        Assert.Empty(MessageBoxes.Answer(Sub() Typing.Press(m, Keys.F2)))
        Assert.True(m.IsDisposed)
        ' GST of 12 is stored as two halves, so CPer reads 6.
        Assert.Equal({"NEWF3", "NEW FROM BILL", "75.00", "6"}, {f.grd.Cell(1, 3).Text, f.grd.Cell(1, 4).Text, f.grd.Cell(1, frmSales.Rat).Text, f.grd.Cell(1, frmSales.CPer).Text})
        ' Column 2 of the row holds the new item's database id.
        Assert.Equal(Db.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='NEWF3'"), CInt(f.grd.Cell(1, 2).Text))
    End Sub

    <Fact>
    Public Sub A_space_in_the_item_code_column_opens_the_batch_search_and_the_chosen_batch_fills_the_line()
        Dim f As frmSales = OpenBill()
        SeedItem("BSRA", 30, 0, "BSR-77")
        f.grd.Cell(1, 3).SetFocus()
        ' A space in the item code column opens the batch search instead of the item search.
        Typing.Type(f.grd, " ")
        Dim s As frmBatchSearch = Trader.My.MyProject.Forms.frmBatchSearch
        s.txtSearch.Text = "BSR-77"
        Typing.Press(s, Keys.Enter)
        ' Choosing the batch fills the code, the item and a quantity of 1 at the batch's rate.
        Assert.Equal({"BSR-77", "BSRA", "1", "30.00"}, {f.grd.Cell(1, 5).Text, f.grd.Cell(1, 3).Text, f.grd.Cell(1, frmSales.Qty).Text, f.grd.Cell(1, frmSales.Rat).Text})
    End Sub

    <Fact>
    Public Sub Item_master_from_the_menu_saves_an_item_and_refuses_a_duplicate_code_and_an_empty_name()
        Session.Login("admin", "admin")
        ' The item list dtIM is loaded after login, and the master's duplicate-code check and the
        ' assertion below both rely on it.
        Pump.Until(Function() dtIM IsNot Nothing)
        Session.Main.ItemMasterToolStripMenuItem.PerformClick()
        Dim m As frmItem = Session.Main.MdiChildren.OfType(Of frmItem).Single()
        m.txtItemCode.Text = "MENU1"
        m.txtItemName.Text = "MENU ITEM"
        m.txtGST.Text = "18"
        Assert.Empty(MessageBoxes.Answer(Sub() m.btnSave.PerformClick()))
        ' GST 18 is saved as IGST 18 and CGST and SGST of 9 each, with CRatio 1 and Active True as
        ' the defaults.
        Assert.Equal("MENU ITEM|18|9|9|1|True", String.Join("|", Db.GetDataTable("SELECT [ItemName],[IGST],[CGST],[SGST],[CRatio],[Active] FROM [tblItemMaster] WHERE [ItemCode]='MENU1'", False).Rows(0).ItemArray))
        ' The saved item is also added to the in-memory list, once.
        Assert.Single(dtIM.Select("[ItemCode]='MENU1'"))
        m.txtItemCode.Text = "MENU1"
        m.txtItemName.Text = "AGAIN"
        Assert.Equal({"Item Code already Exist"}, MessageBoxes.Answer(Sub() m.btnSave.PerformClick()))
        m.txtItemCode.Text = "MENU2"
        ' A name of a single space counts as empty.
        m.txtItemName.Text = " "
        Assert.Equal({"Please Enter Item Name"}, MessageBoxes.Answer(Sub() m.btnSave.PerformClick()))
    End Sub

    <Fact>
    Public Sub Saving_a_bill_with_no_items_gets_the_forms_message()
        Dim f As frmSales = OpenBill()
        Assert.Equal({"Please Enter Items to Save"}, Save(f))
    End Sub

    <Fact>
    Public Sub A_scheme_saved_with_its_items_gives_its_rate_to_those_items_on_a_new_bill()
        SetSettings("Scheme", "True")
        Try
            Session.Login("admin", "admin")
            Dim id As Integer = SeedItem("SCHA", 100, 0, "SCA")
            Session.Main.SchemeToolStripMenuItem.PerformClick()
            Dim c As frmScheme = Trader.My.MyProject.Forms.frmScheme
            c.txtScheme.Text = "FESTIVAL"
            c.cboSchemeType.Text = "Item"
            ' The scheme grid uses the same item search as the bill, opened by typing in its item
            ' code column.
            c.grd.Cell(1, frmScheme.ICo).SetFocus()
            Typing.Type(c.grd, "S")
            Dim s As frmItemSearch = Trader.My.MyProject.Forms.frmItemSearch
            s.txtSearch.Text = "SCHA"
            Typing.Press(s, Keys.Enter)
            ' The scheme rate of 80 stands in place of the item's rate of 100, for up to 5 units.
            c.grd.Cell(1, frmScheme.Rat).Text = "80"
            c.grd.Cell(1, frmScheme.MQt).Text = "5"
            ' Saved on a machine whose dates read day first, it starts on the first day of the year.
            Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            Try
                Assert.Empty(MessageBoxes.Answer(Sub() c.btnSave.PerformClick()))
            Finally
                ' The thread's culture is restored even if the save throws, so later tests keep
                ' the culture they started with.
                Threading.Thread.CurrentThread.CurrentCulture = culture
            End Try
            Dim vid As Integer = Db.GetID("SELECT [VchId] FROM [tblScheme] WHERE [Scheme]='FESTIVAL' AND [SchemeType]='Item' AND [Active]='True'")
            Assert.Equal(FyStartDate, CDate(Db.GetValue("SELECT [FromDate] FROM [tblScheme] WHERE [VchId]=" & vid)))
            Assert.Equal(id, Db.GetID("SELECT [ItemId] FROM [tblSchemeItems] WHERE [Rate]=80 AND [MaxQty]=5 AND [VchId]=" & vid))

            ' A new bill opened after the scheme is saved picks it up at login.
            Dim f As frmSales = OpenBill()
            AddByCode(f, "SCA", "2")
            Assert.Empty(Save(f))
            ' Two units at the scheme rate of 80 give 160, with no GST.
            Assert.Equal(160.0, Db.GetAmount("SELECT [BillAmt] FROM [tblSales] WHERE [InvId]=" & LastBill()))
            Assert.Equal(80.0, Db.GetAmount("SELECT [Rate] FROM [tblSalesDetails] WHERE [InvID]=" & LastBill()))
        Finally
            SetSettings("Scheme", "False")
            Session.Login("admin", "admin")
        End Try
    End Sub

    <Fact>
    Public Sub The_101st_bill_of_a_voucher_type_is_refused_with_Product_expired()
        ' Service is another voucher type that opens the same bill form.
        Dim f As frmSales = OpenBill("Service")
        SeedItem("TRIAL", 10, 0, "TRL")
        Dim first As Integer = Db.GetMaxID("[InvId]", "[tblSales]")
        ' Seeds 100 uncancelled Service bills numbered 1 to 100 in a single insert, with ids
        ' starting at the GetMaxID value.
        Db.ExecuteQuery("INSERT INTO [tblSales]([InvId],[InvNo],[AN],[VchType],[ParentVoucher],[Cancelled]) VALUES " & String.Join(",", Enumerable.Range(0, 100).Select(Function(i) "(" & first + i & ",'" & i + 1 & "'," & i + 1 & ",'Service','Service','False')")))
        AddByCode(f, "TRL", "1")
        Assert.Equal({"Product expired"}, Save(f))
        ' The refused save adds no row, so the count stays at 100.
        Assert.Equal(100, Db.GetCount("SELECT COUNT(*) FROM [tblSales] WHERE [VchType]='Service'"))
    End Sub
End Class

' Keys as a user presses them: the control's own key events, raised as Windows raises them.
Public Module Typing
    ''' <summary>
    ''' OnKeyDown, OnKeyUp and OnKeyPress are protected members of Control, so they are called
    ''' through reflection. This raises the same handlers as real keystrokes.
    ''' </summary>
    Private Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Public Sub Press(ByVal c As Control, ByVal k As Keys)
        ' Press raises only KeyDown and KeyUp. Handlers on KeyPress are not reached, so text is
        ' entered with Type.
        Raise(c, "OnKeyDown", New KeyEventArgs(k))
        Raise(c, "OnKeyUp", New KeyEventArgs(k))
    End Sub

    Public Sub Type(ByVal c As Control, ByVal text As String)
        For Each ch As Char In text
            Raise(c, "OnKeyPress", New KeyPressEventArgs(ch))
            ' The key code is the upper-case character's code. For example, "s" gives 83 (Keys.S),
            ' " " gives 32 (Keys.Space) and "2" gives 50 (Keys.D2).
            Raise(c, "OnKeyUp", New KeyEventArgs(CType(AscW(Char.ToUpper(ch)), Keys)))
        Next
    End Sub
End Module
