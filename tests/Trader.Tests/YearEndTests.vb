Imports System.Data.SqlClient

' Year end, company transfer (TTM), voucher transfer (VTM), opening stock and stock transfer,
' through the main window's menus.
<Collection("Server")>
Public Class YearEndTests
    ''' <summary>
    ''' Net units of batch YE-B1 with no Pack factor. For the seeded bills that is 10 - 3 = 7.
    ''' </summary>
    Private Const StockOf As String = "SELECT SUM([QtyIN])-SUM([QtyOut]) FROM [tblStockHistory] WHERE [BatchCode]='YE-B1'"
    ' The stock in sales units, as the sales window reads it.
    Private Const SalesUnitsOf As String = "SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) FROM [tblStockHistory] WHERE [BatchCode]='YE-B1'"

    ' A company made as a user makes one (Settings > Company), logged in.
    Private Sub NewCompany(ByVal code As String)
        ' A company is made through Settings > Company and then logged into, so later queries run
        ' against it.
        Session.EnsureAdmin()
        Session.Main.CreateCompanyToolStripMenuItem.PerformClick()
        Dim f As frmCompany = Trader.My.MyProject.Forms.frmCompany
        f.txtCompanyCode.Text = code
        f.txtCompanyName.Text = code & " STORES"
        Assert.Equal({"Company Created"}, MessageBoxes.Answer(Sub() f.btnCreate.PerformClick()))
        f.Close()
        ' The login under the new code must show no message.
        Assert.Empty(Session.Login("admin", "admin", code))
    End Sub

    ' An item (C.Ratio 10) with batch YE-B1 (C.Ratio 5), a purchase of 10 at 50 on credit and a cash bill of 3 at 80, as
    ' frmPurchase and frmSales write them (header, line, stock and accounts rows).
    Private Sub SeedBills()
        ' One date parameter, the login date, is used by every dated row. All the inserts are sent
        ' as a single batch, separated by semicolons.
        Dim db As New clsdbConnect(""), d As New SqlParameter("@d", LoginDate.Date)
        ' The item has CRatio 10 while batch YE-B1 has CRatio 5. The stock rows below carry Pack
        ' 5, the batch's ratio.
        db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[HSNCode],[PRate],[SRate],[MRP],[ItemType],[Active],[CRatio]) VALUES(501,'YE-A','Year End Item','3004',50,80,90,'STOCK ITEM','True',10);" &
                        "INSERT INTO [tblBatch]([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[Active],[CRatio]) VALUES(1,'System',1,'YE-B1',501,'YE-A','Year End Item',50,50,80,90,'True',5);" &
                        "INSERT INTO [tblPurchase]([VchID],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[LedgerID],[Party],[MOP],[TaxMode],[Qty],[NetAmt],[OtherExpense],[Discount],[RoundOff],[BillAmt],[CostCenterId],[Cancelled]) VALUES(1,'P1',1,7,'Purchase','Purchase',@d,101,'<GENERAL SUPPLIER>','Credit','EXCL',10,500,0,0,0,500,1,'False');" &
                        "INSERT INTO [tblPurchaseDetails]([VchID],[SlNo],[ItemID],[ItemCode],[ItemName],[HSNCode],[BatchId],[BatchType],[BatchCode],[Qty],[PRate],[SRate],[MRP],[Amount],[NetAmt]) VALUES(1,1,501,'YE-A','Year End Item','3004',1,'System','YE-B1',10,50,80,90,500,500);" &
                        "INSERT INTO [tblSales]([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[TaxMode],[LedgerId],[Party],[Qty],[NetAmt],[OtherExpense],[Discount],[RoundOff],[BillAmt],[CostCenterId],[Cancelled]) VALUES(1,'1',1,@d,2,'Sales','Sales','Cash','EXCL',100,'<GENERAL CUSTOMER>',3,240,0,0,0,240,1,'False');" &
                        "INSERT INTO [tblSalesDetails]([InvID],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[HSNCode],[Qty],[Rate],[PRate],[MRP],[GrossAmt],[Amount],[NetAmt],[blnTaxInc]) VALUES(1,1,1,'System','YE-B1',501,'YE-A','Year End Item','3004',3,80,50,90,240,240,240,'False');" &
                        "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyIN],[QtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[PValue],[Pack]) VALUES" &
                        "(1,7,'Purchase','Purchase',@d,1,501,1,'System','YE-B1',10,0,50,80,50,90,1,500,5),(2,2,'Sales','Sales',@d,1,501,1,'System','YE-B1',0,3,50,80,50,90,1,150,5);" &
                        "INSERT INTO [tblAccounts]([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[AmountD],[AmountC],[CostCenterId]) VALUES" &
                        "(1,1,'P1',7,'Purchase','Purchase',@d,6,'Dr',101,500,0,1),(2,1,'P1',7,'Purchase','Purchase',@d,101,'Cr',6,0,500,1)," &
                        "(3,1,'1',2,'Sales','Sales',@d,3,'Dr',5,240,0,1),(4,1,'1',2,'Sales','Sales',@d,5,'Cr',3,0,240,1)", d)
    End Sub

    Private Function Balance(ByVal db As clsdbConnect, ByVal ledger As Integer) As Double
        ' Debits less credits over the rows whose DrLID is the ledger. Ledger 3 gives 240 - 0 =
        ' 240, and ledger 101 gives 0 - 500 = -500.
        Return db.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) FROM [tblAccounts] WHERE [DrLID]=" & ledger)
    End Function

    <Fact>
    Public Sub End_of_year_carries_stock_and_balances_into_a_new_company_and_refuses_a_used_code()
        NewCompany("YE")
        SeedBills()
        Session.Main.EndOfYearToolStripMenuItem.PerformClick()
        Dim f As frmEOY = Trader.My.MyProject.Forms.frmEOY
        f.txtNewCompanyCode.Text = "DEMO"
        ' A code that is already in use is refused.
        Assert.Equal({"Company Code already used try another one"}, MessageBoxes.Answer(Sub() f.btnApply.PerformClick()))
        f.txtNewCompanyCode.Text = "YE_NEXT"
        Assert.Equal({"End of year completed"}, MessageBoxes.Answer(Sub() f.btnApply.PerformClick()))
        f.Close()
        ' The new year's company, logged into under its new code.
        Assert.Empty(Session.Login("admin", "admin", "YE_NEXT"))
        Dim db As New clsdbConnect("")
        ' The 7 units on hand carry into the new year.
        Assert.Equal(7.0, db.GetAmount(StockOf))
        ' The same 7 units in sales units, at Pack 5.
        Assert.Equal(35.0, db.GetAmount(SalesUnitsOf))
        ' The cash debit of 240 and the supplier's credit of 500 both carry over.
        Assert.Equal(240.0, Balance(db, 3))
        Assert.Equal(-500.0, Balance(db, 101))
        Assert.Equal("Year End Item", db.GetValue("SELECT [ItemName] FROM [tblItemMaster] WHERE [ItemID]=501"))
        ' One company row: the created company's name under the new code, the old code as EOFCompanyCode.
        Assert.Equal({"YE STORES|YE_NEXT|YE"}, db.GetDataTable("SELECT [CompanyName],[CompanyCode],[EOFCompanyCode] FROM [tblCompanyMaster]", False).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        ' The global company name after logging into the new code.
        Assert.Equal("YE STORES", GCompanyName)
        ' Logging in without a code.
        Session.Login("admin", "admin")
        Session.Main.EndOfYearToolStripMenuItem.PerformClick()
        f = Trader.My.MyProject.Forms.frmEOY
        ' The company reached that way cannot be year-ended.
        Assert.Equal({"Demo Company Can't Year End"}, MessageBoxes.Answer(Sub() f.btnApply.PerformClick()))
        f.Close()
    End Sub

    ' Picks the seeded bill in a transfer window's source list and moves it to its destination list.
    Private Sub PickBill(ByVal f As frmTTM)
        ' The range is just the login date, the date the seeded bills carry.
        f.dtpFrom.Value = LoginDate.Date
        f.dtpTo.Value = LoginDate.Date
        f.cboSVSales.SelectedIndex = f.cboSVSales.FindStringExact("Sales")
        ' Only the first listed bill is checked before it is copied across.
        f.chkSourceVoucher.SetItemChecked(0, True)
        f.btnCopy.PerformClick()
    End Sub

    ' Sends the destination list to a voucher type; returns the messages.
    Private Function Transfer(ByVal f As frmTTM, ByVal destVchType As String) As List(Of String)
        ' FindStringExact gives -1 for an unknown type, which leaves no destination selected.
        f.cboDVSales.SelectedIndex = f.cboDVSales.FindStringExact(destVchType)
        Return MessageBoxes.Answer(Sub() f.btnSave.PerformClick())
    End Function

    <Fact>
    Public Sub TTM_copies_a_chosen_bill_with_its_stock_and_accounts_rows_into_another_company()
        NewCompany("TTD")
        NewCompany("TTS")
        SeedBills()
        Session.Main.TTMToolStripMenuItem.PerformClick()
        Dim f As frmTTM = Trader.My.MyProject.Forms.frmTTM
        ' The seeded bills are in TTS, the company logged in last, and TTD is the destination.
        f.cboDestCompany.SelectedIndex = f.cboDestCompany.FindStringExact("TTD")
        PickBill(f)
        Assert.Equal({"Updated"}, Transfer(f, "Sales"))
        f.Close()
        ' A connection to the destination company's data, reached under this name.
        Dim dest As New clsdbConnect("TPPTTD")
        ' The copy keeps the sale's voucher type id 2.
        Assert.Equal(2, dest.GetID("SELECT [VchTypeID] FROM [tblSales] WHERE [InvNo]='1' AND [BillAmt]=240"))
        ' Only the sale is copied, without its purchase, so the destination's stock of YE-B1 is
        ' -3.
        Assert.Equal(-3.0, dest.GetAmount(StockOf))
        Assert.Equal(240.0, Balance(dest, 3))
        Assert.Equal("Year End Item", dest.GetValue("SELECT [ItemName] FROM [tblItemMaster] WHERE [ItemID]=501"))
    End Sub

    <Fact>
    Public Sub VTM_copies_a_chosen_bill_into_another_voucher_type_of_the_same_company()
        NewCompany("VT")
        SeedBills()
        Dim db As New clsdbConnect("")
        ' A second voucher type, id 21, under Sales, to serve as the destination.
        db.ExecuteQuery("INSERT INTO [tblVchType]([VchTypeId],[VchType],[VoucherName],[ParentVoucher],[VchOrder],[ShortCut],[CostCenterId],[Active]) VALUES(21,'Counter Sales','Counter Sales','Sales',21,'NONE',1,'True')")
        Session.Main.VTMToolStripMenuItem.PerformClick()
        Dim f As frmVTM = Trader.My.MyProject.Forms.frmVTM
        PickBill(f)
        ' The same voucher type is no destination: nothing is copied.
        Assert.Empty(Transfer(f, "Sales"))
        Assert.Equal({"Updated"}, Transfer(f, "Counter Sales"))
        f.Close()
        ' The original bill and its copy.
        Assert.Equal(2, db.GetCount("SELECT COUNT(*) FROM [tblSales]"))
        Assert.Equal(21, db.GetID("SELECT [VchTypeID] FROM [tblSales] WHERE [VchType]='Counter Sales'"))
        ' 10 bought, less 3 sold twice.
        Assert.Equal(4.0, db.GetAmount(StockOf))
        ' The 240 cash debit is posted twice, making 480.
        Assert.Equal(480.0, Balance(db, 3))
    End Sub

    ' A voucher window as the Transactions menu opens it.
    Private Function OpenVoucher(Of T As Form)(ByVal vchType As String) As T
        ' The menu item is looked up by its key, which must equal vchType.
        Session.Main.TransactionsToolStripMenuItem.DropDownItems(vchType).PerformClick()
        ' The newest MDI child of type T is taken to be the window just opened.
        Return Session.Main.MdiChildren.OfType(Of T)().Last()
    End Function

    <Fact>
    Public Sub Opening_stock_raises_the_stock_on_hand_at_the_year_start_and_asks_for_a_batch_code()
        NewCompany("OS")
        Dim db As New clsdbConnect("")
        ' An item with CRatio 10 at PRate 20, SRate 30 and MRP 35.
        db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[PRate],[SRate],[MRP],[Active],[CRatio]) VALUES(601,'OS-A','Opening Item',20,30,35,'True',10)")
        Dim f As frmOpeningStock = OpenVoucher(Of frmOpeningStock)("OpeningStock")
        f.grd.Cell(1, frmOpeningStock.ICo).Text = "OS-A"
        f.grd.Cell(1, frmOpeningStock.Qty).Text = "12"
        ' A line with no batch code is refused.
        Assert.Equal({"You should enter Batch Code"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.grd.Cell(1, frmOpeningStock.BCo).Text = "OS-B1"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.Close()
        ' One row: stock in sales units, the earliest voucher date, and the total purchase value.
        Dim h As DataRow = db.GetDataTable("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS SOH,MIN([VchDate]) AS D,SUM([PValue]) AS V FROM [tblStockHistory] WHERE [ItemID]=601", False).Rows(0)
        ' 12 units × CRatio 10 = 120.
        Assert.Equal(120.0, CDbl(h("SOH")))
        ' Opening stock is dated at the start of the financial year.
        Assert.Equal(FyStartDate, CDate(h("D")))
        ' 12 units × PRate 20 = 240.
        Assert.Equal(240.0, CDbl(h("V")))
        ' The new batch takes the item's CRatio 10, with per-sales-unit rates SRate 30 / 10 = 3
        ' and MRP 35 / 10 = 3.5.
        Assert.Equal(1, db.GetCount("SELECT COUNT(*) FROM [tblBatch] WHERE [BatchCode]='OS-B1' AND [ItemID]=601 AND [CRatio]=10 AND [SURate]=3 AND [SUMRP]=3.5"))
    End Sub

    <Fact>
    Public Sub Stock_transfer_moves_stock_from_one_cost_center_to_another()
        NewCompany("ST")
        SeedBills()
        Dim db As New clsdbConnect("")
        ' A second cost center, id 2, to receive the stock.
        db.ExecuteQuery("INSERT INTO [tblCostCenter]([CostCenterId],[CostCenter],[Active]) VALUES(2,'SHOP','True')")
        Dim f As frmStockTransfer = OpenVoucher(Of frmStockTransfer)("StockTransfer")
        f.cboToCostCenter.SelectedIndex = f.cboToCostCenter.FindStringExact("SHOP")
        f.grd.Cell(1, frmStockTransfer.BCo).Text = "YE-B1"
        f.grd.Cell(1, frmStockTransfer.Qty).Text = "2"
        ' Entering the batch code fills in the item name.
        Assert.Equal("Year End Item", f.grd.Cell(1, frmStockTransfer.INa).Text)
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.Close()
        ' Cost center 1 keeps 7 - 2 = 5.
        Assert.Equal(5.0, db.GetAmount(StockOf & " AND [CostCenterId]=1"))
        ' SHOP gets 2 units × Pack 5 = 10 sales units.
        Assert.Equal(10.0, db.GetAmount("SELECT SUM(([QtyIN]-[QtyOut])*[Pack]) FROM [tblStockHistory] WHERE [CostCenterId]=2"))
        ' The overall stock is unchanged, because the transfer only moves it.
        Assert.Equal(7.0, db.GetAmount(StockOf))
    End Sub
End Class
