' The report viewer and the report windows, fed with vouchers saved through the
' program. Each test works on its own day of the year and its own items, so the reports it
' reads hold only its vouchers; a test that saves bills logs in afresh, so the feature flags
' are as the settings say.
<Collection("Server")>
Public Class ReportsTests
    Private ReadOnly Db As New clsdbConnect("")
    ''' <summary>
    ''' These flags reach private instance members by reflection: the grid's CellRect and mouse
    ''' handlers, and the file dialog's fields.
    ''' </summary>
    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ' An item with one batch (code & "1"), rate Rate, TaxPer % GST, 10 in opening stock on the
    ' first day of the year.
    Private Sub SeedItem(ByVal id As Integer, ByVal code As String, ByVal rate As Double, Optional ByVal categoryId As Integer = 1, Optional ByVal category As String = "<NONE>", Optional ByVal taxPer As Double = 0)
        ' Item, batch and stock row all use id as their key. Rates sit around rate: PRate and
        ' CRate are rate − 10 and MRP is rate + 10, so rate 50 gives 40, 40 and 60. Items seeded
        ' without a category share category 1, and all share manufacturer 1.
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[CategoryID],[Category],[MnfID],[Mnf],[SRate],[PRate],[CRate],[MRP],[IGST],[CGST],[SGST],[Cess],[SIncl],[Expiry],[ItemType],[Unit],[SaleUnit],[Active]) VALUES(" & id & ",'" & code & "','Item " & code & "'," & categoryId & ",'" & category & "',1,'<NONE>'," & rate & "," & rate - 10 & "," & rate - 10 & "," & rate + 10 & "," & taxPer & "," & taxPer / 2 & "," & taxPer / 2 & ",0,'False','False','STOCK ITEM','NOS','NOS','True')")
        ' The batch code is code & "1", which is the code that SaveBill and the tests type.
        Db.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[Active],[iActive],[CRatio]) VALUES(" & id & ",'MNF',0,'" & code & "1'," & id & ",'" & code & "','Item " & code & "'," & rate - 10 & "," & rate - 10 & "," & rate & "," & rate + 10 & ",'True','True',1)")
        ' Opening stock of 10 is dated 01-Apr-2026, before every test day. Period reports
        ' therefore count it as opening stock.
        Db.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyIN],[QtyOut],[FreeQtyIN],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[Pack]) VALUES(" & Db.GetMaxID("[StockHisId]", "[tblStockHistory]") & ",1,'OpeningStock','OpeningStock','01-Apr-2026',0," & id & "," & id & ",'MNF','" & code & "1',10,0,0,0," & rate - 10 & "," & rate & "," & rate - 10 & "," & rate + 10 & ",1,1)")
    End Sub

    ' A new voucher of the type from the Transactions menu, dated Day, one line per batch code typed
    ' into its grid, saved with F2 as a cash bill with printing after the save turned off as a user
    ' would; returns its id. The first bill of a type asks for the starting number, which is
    ' answered with the offered 1.
    Private Function SaveBill(ByVal vchType As String, ByVal day As Date, ByVal ParamArray batches() As String) As Integer
        ' Waits until dtIM is set before the sales window is opened.
        Pump.Until(Function() dtIM IsNot Nothing)
        Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Name = vchType).PerformClick()
        ' The last frmSales in OpenForms is taken to be the window the click just opened.
        Dim f As frmSales = Application.OpenForms.OfType(Of frmSales).Last()
        ' As a user would, wait until the window has loaded its salesman, counter and doctor lists.
        Pump.Until(Function() f.cboSalesMan.SelectedItem IsNot Nothing AndAlso f.cboCounter.SelectedItem IsNot Nothing AndAlso f.cboDoctor.SelectedItem IsNot Nothing)
        ' With both print options off, the save opens no print or preview window that would block
        ' the test.
        f.chkAutoPrint.Checked = False
        f.chkPrintPreview.Checked = False
        ' Day becomes the bill date that the reports filter on.
        f.dtpDate.Value = day
        ' A sales order needs its party, which the party search hands over through LedgerLoad.
        If vchType = "SalesOrder" Then f.LedgerLoad(8401, "ORDER CUSTOMER")
        For Each b As String In batches
            ' Column 5 of the last row takes the batch code, and each code becomes a line of its
            ' own. A code given twice counts as 2 of that item in the reports: ST-A is sold 2 and
            ' left with 8.
            f.grd.Cell(f.grd.Rows - 1, 5).Text = b
        Next
        ' No message may appear. The starting-number box of a first bill is a plain modal form,
        ' which Answer accepts with its proposed value.
        Assert.Empty(MessageBoxes.Answer(Sub() Typing.Press(f, Keys.F2)))
        f.Close()
        ' The highest InvId is taken as the bill just saved.
        Return Db.GetID("SELECT MAX([InvId]) FROM [tblSales]")
    End Function

    ' A purchase bill (id Id) in the columns the reports read, as frmPurchase writes them: header,
    ' one line of Qty at Rate plus TaxPer % GST split into CGST and SGST, its stock row.
    Private Sub SeedPurchase(ByVal id As Integer, ByVal day As String, ByVal itemId As Integer, ByVal qty As Double, ByVal rate As Double, Optional ByVal taxPer As Double = 0)
        ' taxable = qty × rate and tax = taxable × taxPer / 100, so 3 at 80 and 12 % gives 240 and
        ' 28.8.
        Dim taxable As Double = qty * rate, tax As Double = taxable * taxPer / 100
        ' The header is a cash bill on ledger 101. CGST and SGST are each half the tax, NetAmt and
        ' BillAmt are taxable + tax, and VchNo is 'P' & id, the number the reports show.
        Db.ExecuteQuery("INSERT INTO [tblPurchase]([VchID],[VchNo],[AN],[RefNo],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[StockDate],[LedgerID],[Party],[Qty],[Free],[GrossAmt],[OtherExpense],[Amount],[MOP],[CGSTAmt],[SGSTAmt],[IGSTAmt],[CessAmt],[TaxAmt],[TaxType],[CostCenterId],[CostCenter],[Discount],[Taxable],[NonTaxable],[iDiscount],[NetAmt],[RoundOff],[BillAmt],[Cancelled],[UserId]) VALUES(" & _
                        id & ",'P" & id & "'," & id & "," & id & ",7,'Purchase','Purchase','" & day & "','" & day & "',101,'<GENERAL SUPPLIER>'," & qty & ",0," & taxable & ",0," & taxable & ",'Cash'," & tax / 2 & "," & tax / 2 & ",0,0," & tax & ",'GST',1,'MAIN',0," & taxable & ",0,0," & taxable + tax & ",0," & taxable + tax & ",'False',1)")
        ' INSERT…SELECT copies ItemID, code and name from the item master. If itemId is not in
        ' tblItemMaster, no line is written.
        Db.ExecuteQuery("INSERT INTO [tblPurchaseDetails]([VchID],[SlNo],[ItemID],[ItemCode],[ItemName],[BatchType],[BatchCode],[Qty],[PRate],[CGSTPer],[CGSTAmt],[SGSTPer],[SGSTAmt],[IGSTPer],[IGSTAmt],[CessPer],[CessAmt],[TaxPer],[TaxAmt],[Amount],[Free],[iDiscountPer],[iDiscount],[NetAmt],[GrossAmt],[Taxable],[NonTaxable],[ItemType]) SELECT " & _
                        id & ",1,[ItemID],[ItemCode],[ItemName],'MNF',''," & qty & "," & rate & "," & taxPer / 2 & "," & tax / 2 & "," & taxPer / 2 & "," & tax / 2 & ",0,0,0,0," & taxPer & "," & tax & "," & taxable & ",0,0,0," & taxable + tax & "," & taxable & "," & taxable & ",0,'STOCK ITEM' FROM [tblItemMaster] WHERE [ItemID]=" & itemId)
        ' The stock row puts qty in under 'Purchase', with RefId = id linking it to the header,
        ' and leaves the batch code empty.
        Db.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchType],[BatchCode],[QtyIN],[QtyOut],[FreeQtyIN],[FreeQtyOut],[PRate],[CostCenterId],[Pack]) VALUES(" & _
                        Db.GetMaxID("[StockHisId]", "[tblStockHistory]") & ",7,'Purchase','Purchase','" & day & "'," & id & "," & itemId & ",'MNF','',"  & qty & ",0,0,0," & rate & ",1,1)")
    End Sub

    ' A sales return (ParentVoucher SalesReturn, stock in) or purchase return (stock out) in the
    ' columns the reports read, as frmStockJournal writes them: header, one line of Qty at Rate,
    ' its stock row.
    Private Sub SeedReturn(ByVal id As Integer, ByVal parent As String, ByVal day As String, ByVal itemId As Integer, ByVal qty As Double, ByVal rate As Double)
        ' SalesReturn puts qty into qin, and any other parent puts it into qout. amt = qty × rate,
        ' so 2 × 40 = 80 comes in and 1 × 30 = 30 goes out, 110 in all.
        Dim qin As Double = If(parent = "SalesReturn", qty, 0), qout As Double = qty - qin, amt As Double = qty * rate
        ' VchTypeID is 10 for SalesReturn and 11 otherwise, the same in the header and the stock
        ' row.
        Db.ExecuteQuery("INSERT INTO [tblStockJournal]([VchID],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[StockDate],[LedgerID],[Party],[QtyIN],[QtyOut],[FreeIN],[FreeOut],[GrossAmt],[OtherExpense],[Amount],[MOP],[TaxAmt],[CostCenterId],[Taxable],[NonTaxable],[NetAmt],[RoundOff],[BillAmt],[Cancelled],[UserId]) VALUES(" & _
                        id & ",'R" & id & "'," & id & "," & If(parent = "SalesReturn", 10, 11) & ",'" & parent & "','" & parent & "','" & day & "','" & day & "',100,'RETURN PARTY'," & qin & "," & qout & ",0,0," & amt & ",0," & amt & ",'Cash',0,1," & amt & ",0," & amt & ",0," & amt & ",'False',1)")
        ' As in SeedPurchase, the line takes its item fields from the item master by itemId.
        Db.ExecuteQuery("INSERT INTO [tblStockJournalDetails]([VchID],[SlNo],[ItemID],[ItemCode],[ItemName],[QtyIN],[QtyOut],[FreeIn],[FreeOut],[SRate],[TaxAmt],[Amount],[GrossAmt],[Taxable],[NetAmt],[ItemType]) SELECT " & _
                        id & ",1,[ItemID],[ItemCode],[ItemName]," & qin & "," & qout & ",0,0," & rate & ",0," & amt & "," & amt & "," & amt & "," & amt & ",'STOCK ITEM' FROM [tblItemMaster] WHERE [ItemID]=" & itemId)
        Db.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[QtyIN],[QtyOut],[FreeQtyIN],[FreeQtyOut],[CostCenterId],[Pack]) VALUES(" & _
                        Db.GetMaxID("[StockHisId]", "[tblStockHistory]") & "," & If(parent = "SalesReturn", 10, 11) & ",'" & parent & "','" & parent & "','" & day & "'," & id & "," & itemId & "," & qin & "," & qout & ",0,0,1,1)")
    End Sub

    ' The report window that Show opens (no message may come up on the way).
    Private Function Report(ByVal show As Action) As frmReports
        ' The report windows already open are recorded first, so the one Show adds can be told
        ' apart.
        Dim before As List(Of frmReports) = Application.OpenForms.OfType(Of frmReports).ToList()
        Assert.Empty(MessageBoxes.Answer(show))
        ' Single throws unless exactly one new frmReports has appeared.
        Return Application.OpenForms.OfType(Of frmReports).Single(Function(r) Not before.Contains(r))
    End Function

    Private Function Col(ByVal r As frmReports, ByVal caption As String) As Integer
        ' Searches header row 0 from column 1 for the exact caption. First throws if the caption
        ' is missing, so a renamed column fails the test here.
        Return Enumerable.Range(1, r.grd.Cols - 1).First(Function(c) r.grd.Cell(0, c).Text = caption)
    End Function

    <Fact>
    Public Sub Sales_report_lists_the_day_s_bills_with_their_total_and_a_double_click_opens_the_bill()
        Session.Login("admin", "admin")
        SeedItem(8101, "SR-A", 50)
        SeedItem(8102, "SR-B", 30)
        Dim day As Date = #5/4/2026#
        Dim first As Integer = SaveBill("Sales", day, "SR-A1", "SR-B1")
        Dim second As Integer = SaveBill("Sales", day, "SR-A1")
        Session.Main.SalesRepToolStripMenuItem.PerformClick()
        Dim f As frmSalesReport = Trader.My.MyProject.Forms.frmSalesReport
        ' The window loads in the background, so the test waits until the worker is idle and the
        ' cost centre list is filled.
        Pump.Until(Function() Not f.bw.IsBusy AndAlso f.clbCostCenter.Items.Count > 0)
        f.dtpFrom.Value = day
        f.dtpTo.Value = day
        f.trvMain.SelectedNode = f.trvMain.Nodes("Daybook").Nodes("DayBookCustomer")
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        ' The 4 rows are the header, the two bills and the Total row.
        Assert.Equal(4, r.grd.Rows)
        ' The first bill is SR-A 50 + SR-B 30 = 80, and with the second bill's 50 the total is
        ' 130.
        Assert.Equal("80.00", r.grd.Cell(1, Col(r, "Bill Amount")).Text)
        Assert.Equal("Total", r.grd.Cell(3, Col(r, "Customer")).Text)
        Assert.Equal("130.00", r.grd.Cell(3, Col(r, "Bill Amount")).Text)

        ' A double-click on the first bill of the maximised viewer opens it, maximised too, in the
        ' Sales window in edit mode.
        r.WindowState = FormWindowState.Maximized
        Dim g As FlexCell.Grid = r.grd
        ' CellRect returns the rectangle of row 1, column 4, and the double-click lands 5 pixels
        ' inside it.
        Dim rc As Drawing.Rectangle = g.GetType().GetMethod("CellRect", Hidden).Invoke(g, {1, 4})
        Dim click As New MouseEventArgs(MouseButtons.Left, 2, rc.X + 5, rc.Y + 5, 0)
        Dim bills As List(Of frmSales) = Application.OpenForms.OfType(Of frmSales).ToList()
        ' MouseDown comes first, so the grid already has the clicked cell when the double-click
        ' handler runs.
        g.GetType().GetMethod("OnMouseDown", Hidden).Invoke(g, {click})
        g.GetType().GetMethod("OnMouseDoubleClick", Hidden).Invoke(g, {click})
        ' The bill window is the only frmSales that was not open before the click.
        Dim bill As frmSales = Application.OpenForms.OfType(Of frmSales).Single(Function(b) Not bills.Contains(b))
        Assert.True(bill.EditMode)
        Assert.Equal(FormWindowState.Maximized, bill.WindowState)
        ' The opened bill carries the first bill's invoice number, so the clicked row is that
        ' bill.
        Assert.Equal(Db.GetValue("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=" & first), bill.txtInvNo.Text)
        Assert.Equal(4, bill.grd.Rows)
        bill.Close()

        ' The item summary of the same day: one row per item, quantities and amounts totalled.
        f.trvMain.SelectedNode = f.trvMain.Nodes("Summary").Nodes("DayBookItem")
        r = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal({"SR-A", "SR-B", "Total"}, {r.grd.Cell(1, 1).Text, r.grd.Cell(2, 1).Text, r.grd.Cell(3, 1).Text})
        Assert.Equal("2.00", r.grd.Cell(1, Col(r, "Qty")).Text)
        ' Quantity: SR-A once in each bill makes 2, and SR-B's 1 brings the total to 3.
        Assert.Equal("3.00", r.grd.Cell(3, Col(r, "Qty")).Text)
        Assert.Equal("130.00", r.grd.Cell(3, Col(r, "Net Amount")).Text)

        ' The user filter as it opens, "<ALL>", takes in both bills.
        f.trvMain.SelectedNode = f.trvMain.Nodes("Daybook").Nodes("DayBookUserWise")
        r = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal("130.00", r.grd.Cell(3, Col(r, "Bill Amount")).Text)

        ' Bills of one day at two times of day make one row of the day summary.
        Db.ExecuteQuery("UPDATE [tblSales] SET [InvDate]='2026-05-04T09:00:00' WHERE [InvId]=" & first)
        Db.ExecuteQuery("UPDATE [tblSales] SET [InvDate]='2026-05-04T15:00:00' WHERE [InvId]=" & second)
        f.trvMain.SelectedNode = f.trvMain.Nodes("Summary").Nodes("SummaryCustomer")
        r = Report(Sub() f.btnShow.PerformClick())
        ' Both bills fall on 04-May-2026, so they share one row: 80 + 50 = 130.
        Assert.Equal({"04-May-2026", "130.00", "Total"}, {r.grd.Cell(1, 1).Text, r.grd.Cell(1, Col(r, "Bill Amount")).Text, r.grd.Cell(2, 1).Text})

        ' With the first bill on credit, the cash mode leaves its items out of the customer item
        ' summary.
        Db.ExecuteQuery("UPDATE [tblSales] SET [MOP]='Credit' WHERE [InvId]=" & first)
        f.trvMain.SelectedNode = f.trvMain.Nodes("Summary").Nodes("SummaryCustomerItem")
        f.cboMOP.SelectedIndex = f.cboMOP.FindStringExact("Cash")
        r = Report(Sub() f.btnShow.PerformClick())
        ' Only the second bill is still cash, so the row shows its single SR-A.
        Assert.Equal({"SR-A", "1.00", "Total"}, {r.grd.Cell(1, 1).Text, r.grd.Cell(1, Col(r, "Qty")).Text, r.grd.Cell(2, 1).Text})

        ' With the second bill cancelled too, the item detail has no cash lines, and of all modes
        ' only the credit bill's two lines; the item-wise bill and profit lists have the credit bill
        ' alone, the category and manufacturer summaries its two items.
        Db.ExecuteQuery("UPDATE [tblSales] SET [Cancelled]='True' WHERE [InvId]=" & second)
        f.trvMain.SelectedNode = f.trvMain.Nodes("Daybook").Nodes("CustomerDaybookDetail")
        ' With the only cash bill cancelled, the cash detail has just its header row.
        Assert.Equal(1, Report(Sub() f.btnShow.PerformClick()).grd.Rows)
        ' Index 0 is the mode choice that shows the credit bill's lines as well.
        f.cboMOP.SelectedIndex = 0
        Assert.Equal(4, Report(Sub() f.btnShow.PerformClick()).grd.Rows)
        For Each node As String In {"DayBookItemBill", "BillWiseProfit"}
            f.trvMain.SelectedNode = f.trvMain.Nodes("Daybook").Nodes(node)
            Assert.Equal(3, Report(Sub() f.btnShow.PerformClick()).grd.Rows)
        Next
        For Each node As String In {"DayBookCategory", "DayBookMnf"}
            f.trvMain.SelectedNode = f.trvMain.Nodes("Summary").Nodes(node)
            r = Report(Sub() f.btnShow.PerformClick())
            ' Both items carry category 1 and manufacturer 1 from SeedItem's defaults, so the
            ' first row adds SR-A 1 and SR-B 1 to make 2.
            Assert.Equal("2.00", r.grd.Cell(1, Col(r, "Qty")).Text)
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub A_report_of_a_period_without_vouchers_is_an_empty_grid()
        Session.EnsureAdmin()
        Session.Main.SalesRepToolStripMenuItem.PerformClick()
        Dim f As frmSalesReport = Trader.My.MyProject.Forms.frmSalesReport
        Pump.Until(Function() Not f.bw.IsBusy AndAlso f.clbCostCenter.Items.Count > 0)
        ' No test saves or seeds a voucher on 5 May, so the period is empty.
        f.dtpFrom.Value = #5/5/2026#
        f.dtpTo.Value = #5/5/2026#
        f.trvMain.SelectedNode = f.trvMain.Nodes("Daybook").Nodes("DayBookCustomer")
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal(1, r.grd.Rows)
        ' Even with no data rows, the header row keeps its columns, with Bill Amount last.
        Assert.Equal("Bill Amount", r.grd.Cell(0, r.grd.Cols - 1).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Stock_report_shows_opening_sales_and_balance_per_category_and_per_item_of_a_category()
        Session.Login("admin", "admin")
        Db.ExecuteQuery("INSERT INTO [tblCategories]([CategoryID],[Category],[Active],[ParentID]) VALUES(8201,'ST CATEGORY','True',0)")
        SeedItem(8201, "ST-A", 20, 8201, "ST CATEGORY")
        SeedItem(8202, "ST-B", 40, 8201, "ST CATEGORY")
        ' ST-A1 is given twice and ST-B1 once, so 2 ST-A and 1 ST-B are sold.
        SaveBill("Sales", #5/6/2026#, "ST-A1", "ST-A1", "ST-B1")
        Session.Main.StockReportsToolStripMenuItem.PerformClick()
        Dim f As frmStockReports = Trader.My.MyProject.Forms.frmStockReports
        Pump.Until(Function() Not f.bw.IsBusy AndAlso f.cboCategory.Items.Count > 1)
        f.trvMain.SelectedNode = f.trvMain.Nodes(0).Nodes("StockCategory")
        f.cboCategory.SelectedIndex = f.cboCategory.FindStringExact("ST CATEGORY")
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal({"Item ST-A", "Item ST-B", "Total"}, {r.grd.Cell(1, 1).Text, r.grd.Cell(2, 1).Text, r.grd.Cell(3, 1).Text})
        ' Opening 10 + 10 is 20, sales 2 + 1 are 3, and the balance is 17. ST-A alone has 10 − 2 =
        ' 8.
        Assert.Equal({"20.00", "3.00", "17.00"}, {r.grd.Cell(3, Col(r, "Opening")).Text, r.grd.Cell(3, Col(r, "Sales")).Text, r.grd.Cell(3, Col(r, "Balance")).Text})
        Assert.Equal("8.00", r.grd.Cell(1, Col(r, "Balance")).Text)

        ' Index 0 gives one row per category instead of the items of one category.
        f.cboCategory.SelectedIndex = 0
        r = Report(Sub() f.btnShow.PerformClick())
        ' Single requires exactly one row named ST CATEGORY, holding the same 17.
        Dim row As Integer = Enumerable.Range(1, r.grd.Rows - 1).Single(Function(i) r.grd.Cell(i, 1).Text = "ST CATEGORY")
        Assert.Equal("17.00", r.grd.Cell(row, Col(r, "Balance")).Text)
        Assert.Equal("Total", r.grd.Cell(r.grd.Rows - 1, 1).Text)
        f.Close()
    End Sub
    <Fact>
    Public Sub Stock_value_report_values_what_a_category_has_left_after_a_bill_and_the_expiry_report_keeps_the_batches_expiring_in_the_period()
        Session.Login("admin", "admin")
        Db.ExecuteQuery("INSERT INTO [tblCategories]([CategoryID],[Category],[Active],[ParentID]) VALUES(8301,'SV CATEGORY','True',0)")
        SeedItem(8301, "SV-A", 25, 8301, "SV CATEGORY")
        SeedItem(8302, "SV-B", 40, 8301, "SV CATEGORY")
        ' SV-A1 is given three times and SV-B1 once.
        SaveBill("Sales", #5/7/2026#, "SV-A1", "SV-A1", "SV-A1", "SV-B1")
        Session.Main.StockReportsToolStripMenuItem.PerformClick()
        Dim f As frmStockReports = Trader.My.MyProject.Forms.frmStockReports
        Pump.Until(Function() Not f.bw.IsBusy AndAlso f.cboCategory.Items.Count > 1)
        f.trvMain.SelectedNode = f.trvMain.Nodes("StockValue").Nodes("StockValueCategory")
        f.cboCategory.SelectedIndex = f.cboCategory.FindStringExact("SV CATEGORY")
        ' S.Rate values the stock at the sale rate.
        f.cboStockValue.SelectedIndex = f.cboStockValue.FindStringExact("S.Rate")
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal(4, r.grd.Rows)
        ' SV-A is 10 − 3 = 7 at 25, which is 175. SV-B is 9 at 40, which is 360. The totals are 16
        ' and 535.
        Assert.Equal({"Item SV-A", "7.00", "175.00"}, {r.grd.Cell(1, 1).Text, r.grd.Cell(1, Col(r, "Qty")).Text, r.grd.Cell(1, Col(r, "Value")).Text})
        Assert.Equal({"Total", "16.00", "535.00"}, {r.grd.Cell(3, 1).Text, r.grd.Cell(3, Col(r, "Qty")).Text, r.grd.Cell(3, Col(r, "Value")).Text})

        ' Batch expiry: of two batches of an expiry item, only the one expiring by To is listed.
        Db.ExecuteQuery("UPDATE [tblItemMaster] SET [Expiry]='True' WHERE [ItemID]=8301")
        ' Every SV-A stock row, the opening and the sale alike, gets the expiry 30-Jun-2026, which
        ' falls inside the period.
        Db.ExecuteQuery("UPDATE [tblStockHistory] SET [ExpDate]='30-Jun-2026' WHERE [ItemID]=8301")
        ' A second SV-A batch of 4 expires on 31-Jan-2027, after the To date.
        Db.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchType],[BatchCode],[ExpDate],[QtyIN],[QtyOut],[FreeQtyIN],[FreeQtyOut],[PRate],[SRate],[CostCenterId],[Pack]) VALUES(" & Db.GetMaxID("[StockHisId]", "[tblStockHistory]") & ",1,'OpeningStock','OpeningStock','01-Apr-2026',0,8301,'MNF','SV-A2','31-Jan-2027',4,0,0,0,15,25,1,1)")
        f.trvMain.SelectedNode = f.trvMain.Nodes("StockValue").Nodes("StockValueExpiry")
        f.cboItem.Text = "<ALL>"
        f.cboUnit.SelectedIndex = f.cboUnit.FindStringExact("Main Unit")
        ' The To date of 31-Jul-2026 lies between the two expiries.
        f.dtpTo.Value = #7/31/2026#
        r = Report(Sub() f.btnShow.PerformClick())
        Dim rows As List(Of Integer) = Enumerable.Range(1, r.grd.Rows - 1).Where(Function(i) r.grd.Cell(i, 1).Text = "SV-A").ToList()
        ' Exactly one SV-A row is listed: batch SV-A1 with its 7 left.
        Assert.Equal({"SV-A1", "7.00"}, {r.grd.Cell(rows.Single(), Col(r, "Batch Code")).Text, r.grd.Cell(rows.Single(), Col(r, "Qty")).Text})
        f.Close()
    End Sub

    <Fact>
    Public Sub Order_report_lists_the_open_sales_orders_with_their_total()
        Session.Login("admin", "admin")
        SeedItem(8401, "OR-A", 70)
        ' This is the ledger that SaveBill hands to a sales order through LedgerLoad.
        Db.ExecuteQuery("INSERT INTO [tblLedger]([LedgerID],[LedgerName],[AliasName],[AccountGroup],[Type],[OpBalance],[State],[CreditLimit],[CreditDays],[DiscountPer],[AccountGroupID],[PriceList],[RewardPoints],[Active]) VALUES(8401,'ORDER CUSTOMER','ORDER CUSTOMER','CUSTOMER','Dr',0,'" & GCompanyState & "',0,0,0,10,'<NONE>','False','True')")
        ' 2 × 70 = 140 here and 70 in the next order, 210 in all.
        SaveBill("SalesOrder", #5/8/2026#, "OR-A1", "OR-A1")
        SaveBill("SalesOrder", #5/8/2026#, "OR-A1")
        Session.Main.OrderReportsToolStripMenuItem.PerformClick()
        Dim f As frmOrderReport = Trader.My.MyProject.Forms.frmOrderReport
        Pump.Until(Function() Not f.bw.IsBusy AndAlso f.cboParty.Items.Count > 0)
        f.cboOrderType.SelectedIndex = f.cboOrderType.FindStringExact("SalesOrder")
        f.cboParty.SelectedIndex = f.cboParty.FindStringExact("ORDER CUSTOMER")
        f.dtpFrom.Value = #5/8/2026#
        f.dtpTo.Value = #5/8/2026#
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal(4, r.grd.Rows)
        Assert.Equal("ORDER CUSTOMER", r.grd.Cell(1, Col(r, "Party")).Text)
        Assert.Equal("Total", r.grd.Cell(3, Col(r, "Party")).Text)
        Assert.Equal("210.00", r.grd.Cell(3, Col(r, "Bill Amount")).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Purchase_report_lists_the_bills_and_the_items_of_the_period_with_totals()
        Session.EnsureAdmin()
        SeedItem(8501, "PR-A", 30)
        SeedItem(8502, "PR-B", 60)
        ' Bills of 5 × 20 = 100, 2 × 50 = 100 and 1 × 20 = 20, with no tax, make 220.
        SeedPurchase(8501, "09-May-2026", 8501, 5, 20)
        SeedPurchase(8502, "09-May-2026", 8502, 2, 50)
        SeedPurchase(8503, "09-May-2026", 8501, 1, 20)
        Session.Main.PurchaseReportsToolStripMenuItem.PerformClick()
        Dim f As frmPurchaseReport = Trader.My.MyProject.Forms.frmPurchaseReport
        f.dtpFrom.Value = #5/9/2026#
        f.dtpTo.Value = #5/9/2026#
        f.trvMain.SelectedNode = f.trvMain.Nodes("BillWise")
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        ' The 5 rows are the header, the three bills and the Total row.
        Assert.Equal(5, r.grd.Rows)
        Assert.Equal("P8502", r.grd.Cell(2, Col(r, "VchNo")).Text)
        Assert.Equal("220.00", r.grd.Cell(4, Col(r, "Bill Amount")).Text)

        f.trvMain.SelectedNode = f.trvMain.Nodes("ItemWise")
        r = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal({"PR-A", "PR-B", "Total"}, {r.grd.Cell(1, 1).Text, r.grd.Cell(2, 1).Text, r.grd.Cell(3, 1).Text})
        ' PR-A is 5 + 1 = 6, and adding PR-B's 2 gives a total of 8.
        Assert.Equal("6.00", r.grd.Cell(1, Col(r, "Qty")).Text)
        Assert.Equal("8.00", r.grd.Cell(3, Col(r, "Qty")).Text)
        ' The Total row leaves the Rate column blank.
        Assert.Equal("", r.grd.Cell(3, Col(r, "Rate")).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Return_report_lists_the_sales_and_purchase_returns_of_the_period()
        Session.EnsureAdmin()
        SeedItem(8601, "RR-A", 40)
        SeedReturn(8601, "SalesReturn", "10-May-2026", 8601, 2, 40)
        SeedReturn(8602, "PurchaseReturn", "10-May-2026", 8601, 1, 30)
        Session.Main.ReturnReportsToolStripMenuItem.PerformClick()
        Dim f As frmReturnReport = Trader.My.MyProject.Forms.frmReturnReport
        f.dtpFrom.Value = #5/10/2026#
        f.dtpTo.Value = #5/10/2026#
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal(4, r.grd.Rows)
        Assert.Equal({"SalesReturn", "PurchaseReturn"}, {r.grd.Cell(1, Col(r, "Return")).Text, r.grd.Cell(2, Col(r, "Return")).Text})
        ' The sales return brings 2 in and the purchase return takes 1 out. The bill amounts 80 +
        ' 30 give 110.
        Assert.Equal("2.00", r.grd.Cell(3, Col(r, "Qty In")).Text)
        Assert.Equal("1.00", r.grd.Cell(3, Col(r, "Qty Out")).Text)
        Assert.Equal("110.00", r.grd.Cell(3, Col(r, "Bill Amount")).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Voucher_report_lists_the_bills_of_the_chosen_type_and_period()
        Session.Login("admin", "admin")
        SeedItem(8701, "VR-A", 45)
        SaveBill("Sales", #5/11/2026#, "VR-A1")
        SaveBill("Sales", #5/11/2026#, "VR-A1", "VR-A1")
        Session.Main.VoucherReportToolStripMenuItem.PerformClick()
        Dim f As frmVoucherReport = Trader.My.MyProject.Forms.frmVoucherReport
        f.cboVchType.SelectedIndex = f.cboVchType.FindStringExact("Sales")
        f.dtpFrom.Value = #5/11/2026#
        f.dtpTo.Value = #5/11/2026#
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal(4, r.grd.Rows)
        ' The second bill is 2 × 45 = 90, and the total is 45 + 90 = 135.
        Assert.Equal("90.00", r.grd.Cell(2, Col(r, "Bill Amount")).Text)
        Assert.Equal("135.00", r.grd.Cell(3, Col(r, "Bill Amount")).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Analysis_window_lists_the_bills_of_the_period_with_their_total()
        Session.Login("admin", "admin")
        SeedItem(8801, "AW-A", 35)
        SaveBill("Sales", #5/12/2026#, "AW-A1", "AW-A1")
        SaveBill("Sales", #5/12/2026#, "AW-A1")
        Session.Main.EditWindowToolStripMenuItem.PerformClick()
        Dim f As frmEditWindow = Trader.My.MyProject.Forms.frmEditWindow
        f.cboVchType.SelectedIndex = f.cboVchType.FindStringExact("Sales")
        f.dtpFrom.Value = #5/12/2026#
        f.dtpTo.Value = #5/12/2026#
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnShow.PerformClick()))
        ' Here the total goes into lblTotal, so the grid holds just the header and the two bills.
        Assert.Equal(3, f.grd.Rows)
        ' Column 7 of the first bill is 2 × 35 = 70.
        Assert.Equal("70.00", f.grd.Cell(1, 7).Text)
        Assert.Equal("2 Vouchers   Total : 105.00", f.lblTotal.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Stock_history_shows_the_item_s_movements_with_the_running_balance()
        Session.Login("admin", "admin")
        SeedItem(8901, "SH-A", 15)
        SaveBill("Sales", #5/13/2026#, "SH-A1", "SH-A1")
        ' The purchase on 14 May comes after the sale on 13 May, which fixes the order of the
        ' rows.
        SeedPurchase(8901, "14-May-2026", 8901, 5, 10)
        Session.Main.StockHistoryToolStripMenuItem.PerformClick()
        Dim f As frmStockHistory = Trader.My.MyProject.Forms.frmStockHistory
        f.cboItem.SelectedIndex = f.cboItem.FindStringExact("Item SH-A")
        f.dtpFrom.Value = #5/1/2026#
        f.dtpTo.Value = #5/31/2026#
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnShow.PerformClick()))
        Assert.Equal(5, f.grd.Rows)
        Assert.Equal({"Opening", "Sales", "Sales", "Purchase"}, Enumerable.Range(1, 4).Select(Function(i) f.grd.Cell(i, 2).Text).ToArray())
        ' The running balance is 10, then 9 and 8 after the two sales, then 13 after the 5
        ' purchased.
        Assert.Equal({"10.00", "9.00", "8.00", "13.00"}, Enumerable.Range(1, 4).Select(Function(i) f.grd.Cell(i, 6).Text).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub Stock_movement_shows_opening_in_out_and_closing_of_the_items_moved_in_the_period()
        Session.Login("admin", "admin")
        SeedItem(8911, "SM-A", 15)
        SeedItem(8912, "SM-B", 15)
        SaveBill("Sales", #5/15/2026#, "SM-A1", "SM-A1", "SM-B1")
        ' SM-A also has 4 purchased on the same day.
        SeedPurchase(8911, "15-May-2026", 8911, 4, 10)
        Session.Main.StockMovementReportToolStripMenuItem.PerformClick()
        Dim f As frmStockMovementReport = Trader.My.MyProject.Forms.frmStockMovementReport
        f.dtpFrom.Value = #5/15/2026#
        f.dtpTo.Value = #5/15/2026#
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        Assert.Equal(4, r.grd.Rows)
        ' SM-A is 10 + 4 − 2 = 12. With SM-B at 10 − 1 = 9, the totals are 20, 4, 3 and 21.
        Assert.Equal({"SM-A", "10.00", "4.00", "2.00", "12.00"}, {"Item Code", "Opening", "In", "Out", "Closing"}.Select(Function(c) r.grd.Cell(1, Col(r, c)).Text).ToArray())
        Assert.Equal({"Total", "20.00", "4.00", "3.00", "21.00"}, {"Item Code", "Opening", "In", "Out", "Closing"}.Select(Function(c) r.grd.Cell(3, Col(r, c)).Text).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub Log_window_lists_the_bills_saved_today()
        Session.Login("admin", "admin")
        SeedItem(8921, "LW-A", 15)
        Dim id As Integer = SaveBill("Sales", #5/16/2026#, "LW-A1")
        Dim no As String = Db.GetValue("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=" & id)
        Session.Main.LogWindowToolStripMenuItem.PerformClick()
        Dim f As frmLogWindow = Trader.My.MyProject.Forms.frmLogWindow
        ' The range uses LoginDate, not the bill's 16 May.
        f.dtpFrom.Value = LoginDate
        f.dtpTo.Value = LoginDate
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnShow.PerformClick()))
        ' Rows − 2 keeps the last row out of the search, and Single requires exactly one entry for
        ' this bill.
        Dim row As Integer = Enumerable.Range(1, f.grd.Rows - 2).Single(Function(i) f.grd.Cell(i, 5).Text = "Sales InvNo : " & no & ",Date :16-May-2026 Amount : 15.00")
        Assert.Equal({"admin", "CREATE"}, {f.grd.Cell(row, 3).Text, f.grd.Cell(row, 4).Text})
        f.dtpFrom.Value = #5/16/2026#
        f.dtpTo.Value = #5/16/2026#
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnShow.PerformClick()))
        ' The range of the bill's own date shows 2 rows, without the bill's entry.
        Assert.Equal(2, f.grd.Rows)
        f.Close()
    End Sub

    <Fact>
    Public Sub GST_reports_split_the_sales_and_purchase_tax_by_rate()
        Session.Login("admin", "admin")
        SeedItem(8931, "GS-A", 100, taxPer:=12)
        SeedItem(8932, "GS-B", 50, taxPer:=5)
        SaveBill("Sales", #5/17/2026#, "GS-A1", "GS-A1", "GS-B1")
        SeedPurchase(8931, "17-May-2026", 8931, 3, 80, 12)
        Session.Main.GSTR1ReturnToolStripMenuItem.PerformClick()
        Dim g1 As frmGSTR1Report = Trader.My.MyProject.Forms.frmGSTR1Report
        g1.dtpFrom.Value = #5/17/2026#
        g1.dtpTo.Value = #5/17/2026#
        Dim r As frmReports = Report(Sub() g1.btnShow.PerformClick())
        ' Rate rows come in ascending order, 5 then 12.
        Assert.Equal({"5.00", "12.00", "Total"}, {r.grd.Cell(1, 1).Text, r.grd.Cell(2, 1).Text, r.grd.Cell(3, 1).Text})
        ' GS-A 2 × 100 = 200 at 12 % is 24, split into 12 CGST and 12 SGST.
        Assert.Equal({"200.00", "12.00", "12.00", "24.00"}, {"Taxable Value", "CGST", "SGST", "Tax Amount"}.Select(Function(c) r.grd.Cell(2, Col(r, c)).Text).ToArray())
        ' 24 + 50 × 5 % (2.5) is 26.5.
        Assert.Equal("26.50", r.grd.Cell(3, Col(r, "Tax Amount")).Text)
        g1.Close()

        Session.Main.GSTR2ReturnToolStripMenuItem.PerformClick()
        Dim g2 As frmGSTR2Report = Trader.My.MyProject.Forms.frmGSTR2Report
        g2.dtpFrom.Value = #5/17/2026#
        g2.dtpTo.Value = #5/17/2026#
        r = Report(Sub() g2.btnShow.PerformClick())
        Assert.Equal(3, r.grd.Rows)
        ' The purchase is 3 × 80 = 240 with 28.8 tax.
        Assert.Equal({"240.00", "28.80"}, {r.grd.Cell(2, Col(r, "Taxable Value")).Text, r.grd.Cell(2, Col(r, "Tax Amount")).Text})
        g2.Close()

        ' The GST report window is found as the new entry in OpenForms, not through My.Forms.
        Dim before As List(Of frmGSTReport) = Application.OpenForms.OfType(Of frmGSTReport).ToList()
        Session.Main.GSTReportsToolStripMenuItem.PerformClick()
        Dim g As frmGSTReport = Application.OpenForms.OfType(Of frmGSTReport).Single(Function(x) Not before.Contains(x))
        g.dtpFrom.Value = #5/17/2026#
        g.dtpTo.Value = #5/17/2026#
        r = Report(Sub() g.btnShow.PerformClick())
        ' At 12 %, the net tax is output 24 minus input 28.8, which is −4.8.
        Assert.Equal({"12.00", "24.00", "28.80", "-4.80"}, {"GST(%)", "Output Tax", "Input Tax", "Net Tax"}.Select(Function(c) r.grd.Cell(2, Col(r, c)).Text).ToArray())
        ' The total net tax is 26.5 − 28.8 = −2.3.
        Assert.Equal("-2.30", r.grd.Cell(3, Col(r, "Net Tax")).Text)
        g.Close()
    End Sub

    <Fact>
    Public Sub Cheque_register_lists_the_bank_receipts_and_payments_of_the_period()
        Session.EnsureAdmin()
        ' The four rows take the keys id to id + 3.
        Dim id As Integer = Db.GetMaxID("[AccountID]", "[tblAccounts]")
        ' A receipt of 500 from the general customer into the bank and a payment of 200 from the
        ' bank to the general supplier, each as its pair of rows.
        Db.ExecuteQuery("INSERT INTO [tblAccounts]([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[AmountD],[AmountC],[CostCenterId]) VALUES" & _
                        "(" & id & ",1,'RC1',14,'Receipt','Receipt','18-May-2026',4,'Dr',100,500,0,1),(" & id + 1 & ",1,'RC1',14,'Receipt','Receipt','18-May-2026',100,'Cr',4,0,500,1)," & _
                        "(" & id + 2 & ",2,'PY1',15,'Payment','Payment','18-May-2026',101,'Dr',4,200,0,1),(" & id + 3 & ",2,'PY1',15,'Payment','Payment','18-May-2026',4,'Cr',101,0,200,1)")
        Session.Main.ChequeRegisterToolStripMenuItem.PerformClick()
        Dim f As frmChequeRegister = Trader.My.MyProject.Forms.frmChequeRegister
        f.dtpFrom.Value = #5/18/2026#
        f.dtpTo.Value = #5/18/2026#
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        ' The 4 rows are the header, the receipt, the payment and the Total row.
        Assert.Equal(4, r.grd.Rows)
        Assert.Equal({"<GENERAL CUSTOMER>", "<GENERAL SUPPLIER>"}, {r.grd.Cell(1, Col(r, "Particulars")).Text, r.grd.Cell(2, Col(r, "Particulars")).Text})
        Assert.Equal({"500.00", "200.00"}, {r.grd.Cell(3, Col(r, "Receipt")).Text, r.grd.Cell(3, Col(r, "Payment")).Text})
        f.Close()
    End Sub

    <Fact>
    Public Sub Graphical_report_totals_the_sales_of_each_month()
        Session.Login("admin", "admin")
        SeedItem(8941, "GR-A", 55)
        SaveBill("Sales", #7/3/2026#, "GR-A1")
        SaveBill("Sales", #7/20/2026#, "GR-A1", "GR-A1")
        Session.Main.GraphicalReportToolStripMenuItem.PerformClick()
        Dim f As frmGraphicalReport = Trader.My.MyProject.Forms.frmGraphicalReport
        ' The window fills its grid as soon as it opens, before Show is pressed.
        Assert.Equal(14, f.grd.Rows)
        ' July's bills come to 55 + 2 × 55 = 165.
        Assert.Equal({"Jul-2026", "165.00"}, {f.grd.Cell(4, 1).Text, f.grd.Cell(4, 2).Text})
        f.dtpFrom.Value = #7/1/2026#
        f.dtpTo.Value = #7/31/2026#
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnShow.PerformClick()))
        ' With the period set to July, the grid holds one month row and the Total row.
        Assert.Equal({"Jul-2026", "165.00", "Total", "165.00"}, {f.grd.Cell(1, 1).Text, f.grd.Cell(1, 2).Text, f.grd.Cell(2, 1).Text, f.grd.Cell(2, 2).Text})
        f.Close()
    End Sub

    <Fact>
    Public Sub Migration_report_counts_the_rows_of_each_table()
        Session.Login("admin", "admin")
        SeedItem(8951, "MR-A", 10)
        SaveBill("Sales", #5/19/2026#, "MR-A1")
        Session.Main.MigrationReportToolStripMenuItem.PerformClick()
        Dim f As frmMigrationReport = Trader.My.MyProject.Forms.frmMigrationReport
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnShow.PerformClick()))
        ' Finds the single row that carries the given table name.
        Dim row As Func(Of String, Integer) = Function(t) Enumerable.Range(1, f.grd.Rows - 1).Single(Function(i) f.grd.Cell(i, 1).Text = t)
        ' Counts are compared with a direct COUNT taken after the saves, so rows from earlier
        ' tests do not upset the check.
        Assert.Equal(Db.GetCount("SELECT COUNT(*) FROM [tblSales]").ToString, f.grd.Cell(row("tblSales"), 2).Text)
        Assert.Equal(Db.GetCount("SELECT COUNT(*) FROM [tblStockHistory]").ToString, f.grd.Cell(row("tblStockHistory"), 2).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Excel_export_writes_the_report_with_its_title_and_total_to_the_chosen_file()
        Session.EnsureAdmin()
        SeedItem(8961, "EX-A", 30)
        SeedPurchase(8961, "20-May-2026", 8961, 3, 20)
        Session.Main.PurchaseReportsToolStripMenuItem.PerformClick()
        Dim f As frmPurchaseReport = Trader.My.MyProject.Forms.frmPurchaseReport
        f.dtpFrom.Value = #5/20/2026#
        f.dtpTo.Value = #5/20/2026#
        f.trvMain.SelectedNode = f.trvMain.Nodes("BillWise")
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        ' A GUID in the name keeps files from different runs apart.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "report-" & Guid.NewGuid().ToString("N") & ".xls")
        ' The user types the file name into the save dialog and presses its Save button.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If d.GetType().Name = "DialogForm" AndAlso d.Visible Then
                                        ' The timer is stopped first, so it acts on the dialog
                                        ' only once.
                                        tm.Stop()
                                        ' The dialog window's private owner field leads to the
                                        ' FileDialog, whose own fields hold the name box and the
                                        ' Save button.
                                        Dim dlg As Object = d.GetType().GetField("owner", Hidden).GetValue(d)
                                        CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dlg), ComboBox).Text = file
                                        CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dlg), Button).PerformClick()
                                    End If
                                Next
                            End Sub
        tm.Start()
        ' Answer's timer runs beside this one, and no message may come up.
        Assert.Empty(MessageBoxes.Answer(Sub() r.btnExcel.PerformClick()))
        tm.Stop()
        Dim xml As String = IO.File.ReadAllText(file)
        ' The export carries the company name in its title.
        Assert.Contains("DEMO COMPANY", xml)
        Assert.Contains("P8961", xml)
        ' The bill of 3 × 20 is written as the number cell 60.
        Assert.Contains("<Data ss:Type=""Number"">60</Data>", xml)
        Assert.Contains("Total", xml)
        IO.File.Delete(file)
        f.Close()
    End Sub

    <Fact>
    Public Sub Print_preview_draws_a_long_report_on_as_many_pages_as_it_needs()
        Session.EnsureAdmin()
        ' 45 purchase bills of one day: one row each, more than a landscape page holds.
        Db.ExecuteQuery("INSERT INTO [tblPurchase]([VchID],[VchNo],[VchType],[ParentVoucher],[VchDate],[LedgerID],[Party],[BillAmt],[Cancelled]) VALUES" & _
                        String.Join(",", Enumerable.Range(8971, 45).Select(Function(i) "(" & i & ",'P" & i & "','Purchase','Purchase','21-May-2026',101,'<GENERAL SUPPLIER>',10,'False')")))
        Session.Main.PurchaseReportsToolStripMenuItem.PerformClick()
        Dim f As frmPurchaseReport = Trader.My.MyProject.Forms.frmPurchaseReport
        f.dtpFrom.Value = #5/21/2026#
        f.dtpTo.Value = #5/21/2026#
        f.trvMain.SelectedNode = f.trvMain.Nodes("BillWise")
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        ' The 47 rows are the header, the 45 bills and the Total row.
        Assert.Equal(47, r.grd.Rows)
        Dim pages As Integer = 0
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                ' The timer stops, counts one PictureBox per page in pnlPage and
                                ' closes the preview, which lets btnPreview's click return.
                                For Each p As frmReportPreview In Application.OpenForms.OfType(Of frmReportPreview).ToList()
                                    tm.Stop()
                                    pages = p.pnlPage.Controls.OfType(Of PictureBox).Count()
                                    p.Close()
                                Next
                            End Sub
        tm.Start()
        Assert.Empty(MessageBoxes.Answer(Sub() r.btnPreview.PerformClick()))
        tm.Stop()
        ' The 45 rows take 2 pages.
        Assert.Equal(2, pages)
        f.Close()
    End Sub
End Class
