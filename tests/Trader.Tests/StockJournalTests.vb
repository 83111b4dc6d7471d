Imports System.Reflection

' The stock journal from Transactions: sales return, purchase return, physical stock; and the
' purchase return the expiry list builds.
<Collection("Server")>
Public Class StockJournalTests
    ''' <summary>
    ''' One connection helper, used by every seed, stock and posting query in this class.
    ''' </summary>
    Private ReadOnly Db As New clsdbConnect("")

    ' An item whose one batch code is its item code, with 10 in stock at MAIN.
    Private Function SeedItem(ByVal code As String, ByVal rate As Double, ByVal gst As Double, Optional ByVal expiry As String = "NULL") As Integer
        Session.EnsureAdmin()
        ' The new item's id; the batch row and the opening stock row written by SeedBatch both
        ' refer to it.
        Dim id As Integer = Db.GetMaxID("[ItemID]", "[tblItemMaster]")
        ' With rate 100 and gst 18, MRP and SRate are 100, PRate and CRate are 80, IGST is 18, and
        ' CGST and SGST are 9 each. The Expiry column is 'True' only when an expiry literal other
        ' than the default "NULL" is passed.
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[MRP],[SRate],[PRate],[CRate],[IGST],[CGST],[SGST],[Cess],[SIncl],[PIncl],[ItemType],[Unit],[SaleUnit],[CRatio],[Expiry],[MnfID],[Active]) VALUES(" &
                        id & ",'" & code & "','" & code & " NAME'," & rate & "," & rate & "," & rate * 0.8 & "," & rate * 0.8 & "," & gst & "," & gst / 2 & "," & gst / 2 & ",0,'False','False','STOCK ITEM','NOS','NOS',1,'" & (expiry <> "NULL").ToString & "',1,'True')")
        ' The first batch's code is the item code itself, with supplier ledger 101, voucher "1"
        ' and 10 units. The expiry test later reads this batch as "<GENERAL SUPPLIER>" with
        ' voucher 1.
        SeedBatch(id, code, code, rate, expiry, 101, "1", 10)
        Return id
    End Function

    ' A batch of the item bought from the supplier in the voucher, with its stock at MAIN.
    Private Sub SeedBatch(ByVal id As Integer, ByVal code As String, ByVal batch As String, ByVal rate As Double, ByVal expiry As String, ByVal supplier As Integer, ByVal vchNo As String, ByVal qty As Double)
        ' One batch id, shared by the batch row and its stock history row.
        Dim bid As Integer = Db.GetMaxID("[BatchId]", "[tblBatch]")
        ' The expiry is concatenated unquoted, so callers pass either NULL or a date already in
        ' quotes, such as "'2026-11-30'". Purchase and cost rates are 80% of rate, and CRatio is
        ' 1.
        Db.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[CRatio],[ExpDate],[LID],[VchNo],[VchDate],[Active]) VALUES(" &
                        bid & ",'MNF','" & batch & "'," & id & ",'" & code & "','" & code & " NAME'," & rate * 0.8 & "," & rate * 0.8 & "," & rate & "," & rate & ",1," & expiry & "," & supplier & ",'" & vchNo & "','2026-04-01','True')")
        ' An OpeningStock row of qty units at cost center 1 with Pack 1. Stock() sums
        ' QtyIN-QtyOut, so each seeded batch adds its qty to the item's stock.
        Db.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[QtyIN],[QtyOut],[FreeQtyIN],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[Pack]) VALUES(" &
                        Db.GetMaxID("[StockHisId]", "[tblStockHistory]") & ",'OpeningStock','OpeningStock','2026-04-01',0," & id & "," & bid & ",'MNF','" & batch & "'," & expiry & "," & qty & ",0,0,0," & rate * 0.8 & "," & rate & "," & rate * 0.8 & "," & rate & ",1,1)")
    End Sub

    ''' <summary>
    ''' A ledger whose alias is its name, under the given group text but with AccountGroupID fixed
    ''' at 10. Its new id is what Posted is queried with.
    ''' </summary>
    Private Function SeedParty(ByVal name As String, ByVal group As String) As Integer
        Dim lid As Integer = Db.GetMaxID("[LedgerID]", "[tblLedger]")
        ' The party's State is the company's own GCompanyState.
        Db.ExecuteQuery("INSERT INTO [tblLedger]([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[State],[Active]) VALUES(" &
                        lid & ",'" & name & "','" & name & "','" & group & "',10,'Dr',0,0,0,0,'" & GCompanyState & "','True')")
        Return lid
    End Function

    ' Transactions > the voucher type, once its salesman list has loaded.
    Private Function Open(ByVal vchType As String) As Form
        Session.EnsureAdmin()
        ' The Transactions menu item is found by its Name, which must equal the voucher type
        ' passed, such as "SalesReturn".
        Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Name = vchType).PerformClick()
        ' The newest MDI child is taken to be the window the click opened.
        Dim f As Form = Session.Main.MdiChildren.Last()
        ' f is typed Form, so cboSalesMan is reached late-bound through Object. The window is
        ' handed back only once that list has items.
        Pump.Until(Function() CType(f, Object).cboSalesMan.Items.Count > 0)
        Return f
    End Function

    ' A key on a control, reaching its KeyDown or KeyUp handlers.
    Private Sub Press(ByVal w As Control, ByVal k As Keys, Optional ByVal up As Boolean = False)
        ' OnKeyDown and OnKeyUp are protected, so they are invoked through reflection. This raises
        ' the control's KeyDown or KeyUp event without the control needing focus.
        GetType(Control).GetMethod(If(up, "OnKeyUp", "OnKeyDown"), BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, {New KeyEventArgs(k)})
    End Sub

    ' The party's first letter typed in the party box opens the search; its name, then Enter.
    Private Sub PickParty(ByVal f As frmStockJournal, ByVal name As String)
        ' Only the first character is sent as a key press. An empty name would fail here on
        ' name(0).
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtParty, {New KeyPressEventArgs(name(0))})
        ' The default instance of the search window, which the key press is expected to have
        ' opened.
        Dim s As frmPartySearch = Trader.My.MyProject.Forms.frmPartySearch
        s.txtSearch.Text = name
        ' Return goes to the search form itself, not to its text box.
        Press(s, Keys.Return)
    End Sub

    ' A batch code typed in the entry row, then a quantity in the column the voucher counts.
    Private Sub AddLine(ByVal f As frmStockJournal, ByVal code As String, ByVal col As Integer, ByVal qty As String)
        ' The entry row is the grid's last row. Column 5 takes the batch code.
        Dim r As Integer = f.grd.Rows - 1
        f.grd.Cell(r, 5).SetFocus()
        f.grd.Cell(r, 5).Text = code
        ' col picks QtyIn for a sales return, QtyOut for a purchase return, or AQt for a physical
        ' count.
        f.grd.Cell(r, col).SetFocus()
        f.grd.Cell(r, col).Text = qty
        ' Enter is raised as a key-up on the grid, which is where the line is taken.
        Press(f.grd, Keys.Enter, True)
    End Sub

    Private Function Stock(ByVal item As Integer) As Double
        ' Net units of the item over all its batches and voucher rows, with no Pack factor. A
        ' seeded item starts at 10.
        Return Db.QOH("SELECT SUM([QtyIN]-[QtyOut]) FROM [tblStockHistory] WHERE [ItemID]=" & item)
    End Function

    Private Function LastVoucher() As Integer
        ' The newest stock journal voucher, the one just saved; Posted reads only its rows.
        Return Db.GetID("SELECT MAX([VchID]) FROM [tblStockJournal]")
    End Function

    ' What the voucher posted to a ledger, debit or credit side.
    Private Function Posted(ByVal side As String, ByVal ledger As Integer) As Double
        ' side is "D" or "C" and completes the column name AmountD or AmountC. Only rows whose
        ' TrType ends in "Return" and whose DrLID is the ledger are summed.
        Return Db.GetAmount("SELECT SUM([Amount" & side & "]) FROM [tblAccounts] WHERE [VchId]=" & LastVoucher() & " AND [TrType] LIKE '%Return' AND [DrLID]=" & ledger)
    End Function

    <Fact>
    Public Sub A_sales_return_puts_stock_back_and_credits_the_customer()
        Dim item As Integer = SeedItem("SR-OIL", 100, 18)
        Dim cust As Integer = SeedParty("RETURN CUSTOMER", "CUSTOMER")
        Dim f As frmStockJournal = Open("SalesReturn")
        f.cboMOP.Text = "Credit"
        PickParty(f, "RETURN CUSTOMER")
        AddLine(f, "SR-OIL", frmStockJournal.QtyIn, "2")
        ' 2 units at 100 make 200, plus 18% GST (36), giving 236.00.
        Assert.Equal("236.00", f.lblTotal.Text)
        Assert.Empty(MessageBoxes.Answer(Sub() f.SaveToolStripButton.PerformClick()))
        ' The seeded 10 plus 2 returned.
        Assert.Equal(12.0, Stock(item))
        ' The customer is credited the full 236, while the sales return ledger below is debited
        ' only the 200 before tax.
        Assert.Equal(236.0, Posted("C", cust))
        Assert.Equal(200.0, Posted("D", LI.SalesReturn))
        ' Prev reloads the saved voucher, so the checks below read what was stored. Column 3 then
        ' holds the batch code.
        f.btnPrev.PerformClick()
        Assert.Equal("RETURN CUSTOMER", f.txtParty.Text)
        Assert.Equal("SR-OIL", f.grd.Cell(1, 3).Text)
        ' No printer here: Print shows the printer's error and the program goes on.
        Assert.Single(MessageBoxes.Answer(Sub() f.PrintToolStripButton.PerformClick()))
        f.Close()
    End Sub

    <Fact>
    Public Sub A_purchase_return_takes_stock_out_and_debits_the_supplier()
        ' PRate is 50 × 0.8 = 40, which is the rate the purchase return uses.
        Dim item As Integer = SeedItem("PR-RICE", 50, 3)
        Dim supp As Integer = SeedParty("RETURN SUPPLIER", "SUPPLIER")
        Dim f As frmStockJournal = Open("PurchaseReturn")
        f.cboMOP.Text = "Credit"
        PickParty(f, "RETURN SUPPLIER")
        AddLine(f, "PR-RICE", frmStockJournal.QtyOut, "3")
        ' 3 units at 40 make 120, plus 3% (3.60), giving 123.60.
        Assert.Equal("123.60", f.lblTotal.Text)
        Assert.Empty(MessageBoxes.Answer(Sub() Press(f, Keys.F2)))
        ' 10 on hand less 3 returned.
        Assert.Equal(7.0, Stock(item))
        ' Compared to 2 decimal places, since the sum is a floating-point total.
        Assert.Equal(123.6, Posted("D", supp), 2)
        ' The purchase return ledger takes the 120 before tax.
        Assert.Equal(120.0, Posted("C", LI.PurchaseReturn))
        ' CGST and SGST at 1.5%, no rate of their own, go to the CGST and SGST ledgers.
        Assert.Equal(1.8, Posted("C", LI.PURCHASECGST), 2)
        Assert.Equal(1.8, Posted("C", LI.PURCHASESGST), 2)
        f.btnPrev.PerformClick()
        Assert.Equal("RETURN SUPPLIER", f.txtParty.Text)
        ' The reloaded line shows the returned quantity formatted to two decimals.
        Assert.Equal("3.00", f.grd.Cell(1, frmStockJournal.QtyOut).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Physical_stock_adjusts_stock_to_the_counted_quantity()
        Dim item As Integer = SeedItem("PS-SUGAR", 40, 0)
        Dim f As frmStockJournal = Open("PhysicalStock")
        ' The counted quantity goes in the AQt column, not in a quantity in or out column.
        AddLine(f, "PS-SUGAR", frmStockJournal.AQt, "7")
        ' 10 on hand less 7 counted leaves 3 to go out.
        Assert.Equal("3.00", f.lblQtyOut.Text)
        Assert.Empty(MessageBoxes.Answer(Sub() f.SaveToolStripButton.PerformClick()))
        ' After saving, stock equals the count.
        Assert.Equal(7.0, Stock(item))
        f.btnPrev.PerformClick()
        ' The reloaded count is shown as typed, without decimals.
        Assert.Equal("7", f.grd.Cell(1, frmStockJournal.AQt).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub The_expiry_list_sends_expired_batches_into_a_purchase_return()
        ' The expiry is passed already quoted, because SeedBatch writes it into the SQL as it
        ' stands.
        Dim item As Integer = SeedItem("EX-SYRUP", 60, 0, "'2026-11-30'")
        ' A second batch of the same item: 4 units from a new supplier on voucher PINV1. That
        ' brings the item's total to 14.
        SeedBatch(item, "EX-SYRUP", "EX-SYRUP2", 60, "'2026-11-30'", SeedParty("EXPIRY SUPPLIER", "SUPPLIER"), "PINV1", 4)
        ' The expiry window is opened only after the global lstSUPP has entries.
        Pump.Until(Function() lstSUPP.Count > 0)
        Session.Main.ExpiryListToolStripMenuItem.PerformClick()
        Dim x As frmExpiryList = Trader.My.MyProject.Forms.frmExpiryList
        ' The test goes on once the supplier list holds more than one entry.
        Pump.Until(Function() x.cboSupplier.Items.Count > 1)
        ' On a machine whose dates read day first, From 2-Nov and To 10-Dec still take in 30-Nov.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            ' VB date literals are month first: 2 Nov 2026 and 10 Dec 2026.
            x.dtpFrom.Value = #11/2/2026#
            x.dtpTo.Value = #12/10/2026#
            x.btnShow.PerformClick()
        Finally
            ' The culture is restored in Finally even if Show throws, so later tests keep the
            ' machine's culture.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal("EX-SYRUP NAME", x.grd.Cell(1, 2).Text)
        ' Each batch once, with its own stock, supplier and voucher.
        Assert.Equal({"EX-SYRUP|10|<GENERAL SUPPLIER>|1", "EX-SYRUP2|4|EXPIRY SUPPLIER|PINV1"}, Enumerable.Range(1, x.grd.Rows - 2).Select(Function(r) String.Join("|", x.grd.Cell(r, 3).Text, x.grd.Cell(r, 5).Text, x.grd.Cell(r, 7).Text, x.grd.Cell(r, 8).Text)).OrderBy(Function(l) l))
        ' Picked as from its list, not typed: Mono's autocomplete appends to a focused box's text.
        x.btnReturn.Select()
        ' FindStringExact returns -1 when the entry is missing, which would leave nothing
        ' selected.
        x.cboSupplier.SelectedIndex = x.cboSupplier.FindStringExact("<GENERAL SUPPLIER>")
        x.btnReturn.PerformClick()
        ' The return opens as a new frmStockJournal, the newest one among the MDI children.
        Dim f As frmStockJournal = Session.Main.MdiChildren.OfType(Of frmStockJournal).Last()
        Pump.Until(Function() f.cboSalesMan.Items.Count > 0)
        ' Both batches go out in full: 10 + 4 = 14.
        Assert.Equal("14.00", f.lblQtyOut.Text)
        f.cboMOP.Text = "Credit"
        Assert.Empty(MessageBoxes.Answer(Sub() f.SaveToolStripButton.PerformClick()))
        ' 14 in less 14 returned leaves 0.
        Assert.Equal(0.0, Stock(item))
        ' All 14 units at PRate 48 (60 × 0.8) make 672, debited to ledger 101, the supplier picked
        ' in the list. That includes the batch bought from the other supplier.
        Assert.Equal(672.0, Posted("D", 101))
        f.btnPrev.PerformClick()
        ' The first reloaded line carries batch EX-SYRUP.
        Assert.Equal("EX-SYRUP", f.grd.Cell(1, 3).Text)
        f.Close()
        x.Close()
    End Sub

    <Fact>
    Public Sub A_sales_return_loaded_from_its_invoice_saves_the_invoice_lines()
        Dim item As Integer = SeedItem("IV-TEA", 100, 18)
        ' Open returns a Form, which is narrowed to frmSales here.
        Dim s As frmSales = Open("Sales")
        ' This sales window is used only once its doctor list has also loaded.
        Pump.Until(Function() s.cboDoctor.Items.Count > 0)
        s.grd.Cell(s.grd.Rows - 1, frmSales.BCo).SetFocus()
        ' Only the batch code is typed, with no quantity. The bill comes out as one unit, as the
        ' return's 118.00 and 1.00 below show.
        s.grd.Cell(s.grd.Rows - 1, frmSales.BCo).Text = "IV-TEA"
        ' The first bill of a voucher type asks its starting number in an input box: "1" is taken.
        Dim tm As New Timer With {.Interval = 50}
        ' Every 50 ms, each modal window whose type is exactly Form (the input box) is closed with
        ' OK. Derived windows are left alone.
        AddHandler tm.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(w) w.Modal AndAlso w.GetType() Is GetType(Form)).ToList().ForEach(Sub(w) w.DialogResult = DialogResult.OK)
        tm.Start()
        Assert.Empty(MessageBoxes.Answer(Sub() s.SaveToolStripButton.PerformClick()))
        ' The timer is disposed once the save returns, so it cannot touch the windows opened
        ' later.
        tm.Dispose()
        s.Close()
        Dim f As frmStockJournal = Open("SalesReturn")
        ' The invoice number of the newest sale, the bill just saved.
        f.txtRInvNo.Text = Db.GetValue("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=(SELECT MAX([InvId]) FROM [tblSales])")
        ' Enter released on the invoice number box loads that invoice's lines into the return.
        Press(f.txtRInvNo, Keys.Enter, True)
        ' One unit at 100 plus 18% GST.
        Assert.Equal("118.00", f.lblTotal.Text)
        Assert.Empty(MessageBoxes.Answer(Sub() f.SaveToolStripButton.PerformClick()))
        ' 10 seeded, less 1 sold, plus 1 returned.
        Assert.Equal(10.0, Stock(item))
        f.btnPrev.PerformClick()
        ' The reloaded return shows one unit in.
        Assert.Equal("1.00", f.lblQtyIn.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub A_credit_return_to_a_party_that_is_no_ledger_gets_the_message_and_an_empty_party_goes_to_the_general_customer()
        SeedItem("NP-SALT", 20, 0)
        Dim f As frmStockJournal = Open("SalesReturn")
        f.cboMOP.Text = "Credit"
        ' The name is typed straight in, not picked through the search, and it matches no ledger.
        f.txtParty.Text = "NOBODY"
        AddLine(f, "NP-SALT", frmStockJournal.QtyIn, "1")
        ' Kept so the next check can show that the refused save wrote no voucher.
        Dim before As Integer = LastVoucher()
        Assert.Equal({"Party does not exist;Create new Party Press F3"}, MessageBoxes.Answer(Sub() f.SaveToolStripButton.PerformClick()))
        Assert.Equal(before, LastVoucher())
        f.txtParty.Text = ""
        ' With the party left empty, the save goes through without a message.
        Assert.Empty(MessageBoxes.Answer(Sub() f.SaveToolStripButton.PerformClick()))
        Assert.Equal("<GENERAL CUSTOMER>", Db.GetValue("SELECT [Party] FROM [tblStockJournal] WHERE [VchID]=" & LastVoucher()))
        ' One unit at 20 with no tax, credited to ledger 100.
        Assert.Equal(20.0, Posted("C", 100))
        f.Close()
    End Sub
End Class
