Imports System.Data.SqlClient

' Accounts: receipts, payments, notes, journals, the financial statements and their masters,
' opened from the main window's side buttons and menus. The run shares one company database, so
' the statements are read before and after vouchers are added and the difference is checked.
<Collection("Server")>
Public Class AccountsTests
    ''' <summary>
    ''' xUnit builds a fresh instance of the class for each test, so each test gets its own helper;
    ''' the Server collection attribute keeps these tests from running in parallel with others in
    ''' that collection.
    ''' </summary>
    Private ReadOnly Db As New clsdbConnect("")

    ' The window of type T that the click opened.
    Private Shared Function Opened(Of T As Form)(ByVal click As Action) As T
        ' Takes a snapshot of the windows of type T before the click, so a window of that type
        ' that was already open is not mistaken for the new one.
        Dim before As List(Of T) = Application.OpenForms.OfType(Of T)().ToList()
        click()
        ' First throws if the click opened no new T, which fails the test at the point of opening.
        Return Application.OpenForms.OfType(Of T)().First(Function(f) Not before.Contains(f))
    End Function

    ''' <summary>
    ''' Looks the menu item up by its Name key, so vchType must match the item's name, such as
    ''' "CreditNote" or "Contra".
    ''' </summary>
    Private Shared Sub Menu(ByVal vchType As String)
        Session.Main.TransactionsToolStripMenuItem.DropDownItems(vchType).PerformClick()
    End Sub

    ' The tblAccounts rows of a voucher as "ledger amount", debits positive and credits negative.
    Private Function Posted(ByVal trType As String, ByVal vchNo As String) As String()
        ' Rows are ordered by AccountID, so the pairs come back in posting order. Val turns a
        ' stored value such as -100.0000 into -100, which gives strings like "100 -100".
        Return Db.GetDataTable("SELECT [DrLID],[AmountD]-[AmountC] AS [Amt] FROM [tblAccounts] WHERE [TrType]=@T AND [VchNo]=@N ORDER BY [AccountID]", False, New SqlParameter("@T", trType), New SqlParameter("@N", vchNo)) _
            .Rows.Cast(Of DataRow).Select(Function(r) r("DrLID").ToString & " " & Val(r("Amt").ToString)).ToArray()
    End Function

    ''' <summary>
    ''' The amounts fill columns from 3 onward. A journal credit passes "" first, so the debit cell
    ''' is left blank and the figure lands in column 4.
    ''' </summary>
    Private Shared Sub Line(ByVal grd As FlexCell.Grid, ByVal row As Integer, ByVal ledger As String, ByVal ParamArray amounts() As String)
        grd.Cell(row, 2).Text = ledger
        For i As Integer = 0 To amounts.Length - 1
            grd.Cell(row, 3 + i).Text = amounts(i)
        Next
    End Sub

    ' One pair as frmSales.VoucherPair writes it: DrLID debited, CrLID credited, dated day.
    Private Sub Post(ByVal trType As String, ByVal drLID As Integer, ByVal crLID As Integer, ByVal amount As Double, ByVal day As Date, Optional ByVal vchNo As String = "T1")
        ' Both rows of the pair take their ids from this one lookup, as id and id + 1.
        Dim id As Integer = Db.GetMaxID("[AccountID]", "[tblAccounts]")
        For k As Integer = 0 To 1
            ' With k = 0 the row debits drLID for the amount and names crLID as its other side;
            ' with k = 1 the roles swap and the amount goes to AmountC. For example,
            ' Post("Receipt", 3, 100, 250, ...) writes the rows that Posted reads back as "3 250"
            ' and "100 -250". The time is set to 10:00 on the given day.
            Db.ExecuteQuery("INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[AmountD],[AmountC],[CostCenterId],[RefId]) VALUES (@A,0,@N,@T,@T,@D,@L1,@S,@L2,@AD,@AC,1,0)",
                New SqlParameter("@A", id + k), New SqlParameter("@N", vchNo), New SqlParameter("@T", trType), New SqlParameter("@D", day.AddHours(10)),
                New SqlParameter("@L1", If(k = 0, drLID, crLID)), New SqlParameter("@S", If(k = 0, "Dr", "Cr")), New SqlParameter("@L2", If(k = 0, crLID, drLID)),
                New SqlParameter("@AD", If(k = 0, amount, 0.0)), New SqlParameter("@AC", If(k = 0, 0.0, amount)))
        Next
    End Sub

    ' A cash sale of 1000 with 9% CGST and SGST, and a credit purchase of 600 from the general supplier.
    Private Sub SaleAndPurchase()
        ' Ledger 3 is the cash ledger, as the Contra test shows, so cash takes 1000 + 90 + 90 =
        ' 1180 in debits. Ledger 101 is the general supplier, as the Payment test shows.
        Post("Sales", 3, 5, 1000, LoginDate)
        Post("Sales", 3, 45, 90, LoginDate)
        Post("Sales", 3, 49, 90, LoginDate)
        Post("Purchase", 6, 101, 600, LoginDate)
    End Sub

    ' The number in column valueCol of the row whose column keyCol reads key, 0 without one.
    Private Shared Function Amount(ByVal grd As FlexCell.Grid, ByVal keyCol As Integer, ByVal key As String, ByVal valueCol As Integer) As Double
        ' Row 0 is skipped, and the first row whose key matches wins.
        For r As Integer = 1 To grd.Rows - 1
            If grd.Cell(r, keyCol).Text = key Then Return Val(grd.Cell(r, valueCol).Text)
        Next
        ' A key that is absent reads as 0, so a ledger that first appears after posting still
        ' gives a usable difference.
        Return 0
    End Function

    ' A two-sided statement's figure for key: on the left side positive, on the right negative.
    Private Shared Function Net(ByVal grd As FlexCell.Grid, ByVal key As String) As Double
        ' The left side holds its key in column 1 and its value in column 2; the right side uses
        ' columns 3 and 4. For example, 1000 shown only on the right gives -1000.
        Return Amount(grd, 1, key, 2) - Amount(grd, 3, key, 4)
    End Function

    <Fact>
    Public Sub Receipt_in_cash_debits_cash_and_credits_the_customer()
        Session.EnsureAdmin()
        Dim f As frmAccounts = Opened(Of frmAccounts)(Sub() Session.Main.btnReceipt.PerformClick())
        Assert.Equal("CASH", f.cboCashBank.Text)
        ' Saving with no ledger lines gives only this message. The helper returns the texts of the
        ' message boxes the action raised.
        Assert.Equal({"Please Enter Ledgers to Save"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' Each line's amount typed before its ledger: the total follows the lines.
        For Each amt As String In {"100", "50"}
            ' Filling the ledger on the last row must add a fresh row. The second pass writes to
            ' Rows - 1 again, and the save posts two separate lines.
            f.grd.Cell(f.grd.Rows - 1, frmAccounts.Amt).Text = amt
            f.grd.Cell(f.grd.Rows - 1, 2).Text = "<GENERAL CUSTOMER>"
        Next
        Assert.Equal("150.00", f.lblTotal.Text)
        Dim no As String = f.txtVchNo.Text
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' Each receipt line becomes its own pair: cash (3) is debited and the general customer
        ' (100) is credited, in line order.
        Assert.Equal({"3 100", "100 -100", "3 50", "100 -50"}, Posted("Receipt", no))
        Assert.Equal(150.0, Db.GetAmount("SELECT [Amount] FROM [tblAccountsVoucher] WHERE [VchType]='Receipt' AND [VchNo]=" & no))
        ' The log entry must begin with the voucher number and end with the total, formatted to
        ' two decimals.
        Assert.True(Db.isExist("SELECT [Description] FROM [tblLog] WHERE [Description] LIKE 'Receipt VchNo : " & no & ",%Amount : 150.00'"))
        ' After a save, the window moves on to the next voucher number.
        Assert.Equal(CStr(Val(no) + 1), f.txtVchNo.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Payment_by_bank_debits_the_supplier_and_credits_the_bank()
        Session.EnsureAdmin()
        Dim f As frmAccounts = Opened(Of frmAccounts)(Sub() Session.Main.btnPayment.PerformClick())
        f.cboCashBank.SelectedIndex = f.cboCashBank.FindStringExact("BANK")
        Line(f.grd, 1, "<GENERAL SUPPLIER>", "300")
        Dim no As String = f.txtVchNo.Text
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' In a payment the party is debited and the chosen account is credited. Here that is the
        ' supplier (101) and the bank (4).
        Assert.Equal({"101 300", "4 -300"}, Posted("Payment", no))
        f.Close()
    End Sub

    <Fact>
    Public Sub An_edited_receipt_replaces_its_postings()
        Session.EnsureAdmin()
        Dim f As frmAccounts = Opened(Of frmAccounts)(Sub() Session.Main.btnReceipt.PerformClick())
        Line(f.grd, 1, "<GENERAL CUSTOMER>", "80")
        Dim no As String = f.txtVchNo.Text
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' Stepping back after a save reloads the voucher just saved, as the next assertion
        ' confirms.
        f.btnPrev.PerformClick()
        Assert.Equal(no, f.txtVchNo.Text)
        f.grd.Cell(1, frmAccounts.Amt).Text = "90"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' Only the 90 pair remains. The earlier 80 rows must be gone, not kept alongside the new
        ' ones.
        Assert.Equal({"3 90", "100 -90"}, Posted("Receipt", no))
        f.Close()
    End Sub

    <Fact>
    Public Sub Credit_and_debit_notes_go_against_the_returns_ledgers()
        Session.EnsureAdmin()
        Dim f As frmAccounts = Opened(Of frmAccounts)(Sub() Menu("CreditNote"))
        Assert.Equal("SALES RETURN", f.cboCashBank.Text)
        Line(f.grd, 1, "<GENERAL CUSTOMER>", "50")
        Dim no As String = f.txtVchNo.Text
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' A credit note debits sales return (7) and credits the customer. A debit note, below,
        ' debits the supplier and credits purchase return (8).
        Assert.Equal({"7 50", "100 -50"}, Posted("CreditNote", no))
        f.Close()
        f = Opened(Of frmAccounts)(Sub() Menu("DebitNote"))
        Assert.Equal("PURCHASE RETURN", f.cboCashBank.Text)
        Line(f.grd, 1, "<GENERAL SUPPLIER>", "40")
        no = f.txtVchNo.Text
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal({"101 40", "8 -40"}, Posted("DebitNote", no))
        f.Close()
    End Sub

    <Fact>
    Public Sub Journal_pairs_its_debit_lines_with_its_credit_lines()
        Session.EnsureAdmin()
        Dim f As frmJournal = Opened(Of frmJournal)(Sub() Session.Main.btnJournal.PerformClick())
        Line(f.grd, 1, "OTHER EXPENSE", "120")
        Line(f.grd, 2, "FREIGHT CHARGES", "30")
        Line(f.grd, 3, "CAPITAL", "", "150")
        Dim no As String = f.txtVchNo.Text
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' The single 150 credit to CAPITAL (2) is split to match each debit line. OTHER EXPENSE
        ' (25) pairs with 120 and FREIGHT CHARGES (31) with 30.
        Assert.Equal({"25 120", "2 -120", "31 30", "2 -30"}, Posted("Journal", no))
        f.Close()
    End Sub

    <Fact>
    Public Sub A_journal_whose_debits_and_credits_differ_is_refused()
        Session.EnsureAdmin()
        Dim f As frmJournal = Opened(Of frmJournal)(Sub() Session.Main.btnJournal.PerformClick())
        Line(f.grd, 1, "OTHER EXPENSE", "100")
        Line(f.grd, 2, "CAPITAL", "", "90")
        ' The row count taken before the save shows that a refused journal writes nothing to
        ' tblJournal.
        Dim count As Integer = Db.GetCount("SELECT COUNT(*) FROM [tblJournal]")
        Assert.Equal({"Debit and Credit are not equal"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal(count, Db.GetCount("SELECT COUNT(*) FROM [tblJournal]"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Contra_moves_cash_into_the_bank_and_offers_only_cash_and_bank()
        Session.EnsureAdmin()
        Dim f As frmJournal = Opened(Of frmJournal)(Sub() Menu("Contra"))
        ' These are the ledger choices the grid's ledger column offers in a contra: bank is listed
        ' but sales is not.
        Dim offered As List(Of String) = f.grd.ComboBox(frmJournal.LName).Items.Cast(Of Object).Select(Function(i) i.ToString).ToList()
        Assert.Contains("BANK", offered)
        Assert.DoesNotContain("SALES", offered)
        Line(f.grd, 1, "BANK", "200")
        Line(f.grd, 2, "CASH", "", "200")
        Dim no As String = f.txtVchNo.Text
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        Assert.Equal({"4 200", "3 -200"}, Posted("Contra", no))
        f.Close()
    End Sub

    <Fact>
    Public Sub Trial_balance_shows_the_sales_and_purchases_and_its_totals_agree()
        Session.EnsureAdmin()
        Dim f As frmFinanceReport = Opened(Of frmFinanceReport)(Sub() Session.Main.TrialBalanceToolStripMenuItem.PerformClick())
        ' This is the trial balance figure for a ledger named in column 3: debit in column 4 minus
        ' credit in column 5.
        Dim balance As Func(Of String, Double) = Function(l) Amount(f.grd, 3, l, 4) - Amount(f.grd, 3, l, 5)
        Dim sales As Double = balance("SALES")
        Dim purchase As Double = balance("PURCHASE")
        ' Figures are read before posting and compared after, because other tests add vouchers to
        ' the same database. Sales credited 1000 lowers its balance by 1000, and purchase debited
        ' 600 raises its balance by 600.
        SaleAndPurchase()
        f.btnShow.PerformClick()
        Assert.Equal(sales - 1000, balance("SALES"))
        Assert.Equal(purchase + 600, balance("PURCHASE"))
        ' The range covers rows 1 to Rows - 2, leaving out row 0 and the last row. Column 2 of the
        ' SALES row holds its group.
        Assert.Equal("SALES ACCOUNTS", f.grd.Cell(Enumerable.Range(1, f.grd.Rows - 2).First(Function(r) f.grd.Cell(r, 3).Text = "SALES"), 2).Text)
        Assert.True(Val(f.lblDebit.Text) > 0)
        ' The debit and credit totals must match as text, not just as numbers.
        Assert.Equal(f.lblDebit.Text, f.lblCredit.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Day_book_lists_the_days_vouchers_only()
        Session.EnsureAdmin()
        Post("Sales", 3, 5, 70, LoginDate, "DB1")
        ' DB0 is dated the day before the login date, so it must not be listed.
        Post("Sales", 3, 5, 60, LoginDate.AddDays(-1), "DB0")
        Dim f As frmFinanceReport = Opened(Of frmFinanceReport)(Sub() Session.Main.btnDaybook.PerformClick())
        ' Only one of columns 6 and 7 holds an amount on a row, so joining them reads as that
        ' single figure, such as "DB1 CASH 70.00".
        Dim rows = Enumerable.Range(1, f.grd.Rows - 2).Select(Function(r) f.grd.Cell(r, 3).Text & " " & f.grd.Cell(r, 4).Text & " " & f.grd.Cell(r, 6).Text & f.grd.Cell(r, 7).Text).ToList()
        Assert.Contains("DB1 CASH 70.00", rows)
        Assert.Contains("DB1 SALES 70.00", rows)
        Assert.DoesNotContain(rows, Function(r) r.StartsWith("DB0"))
        Assert.Equal(f.lblDebit.Text, f.lblCredit.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Profit_and_loss_shows_the_sales_and_purchase_and_the_profit_they_make()
        Session.EnsureAdmin()
        Dim f As frmFinanceReport = Opened(Of frmFinanceReport)(Sub() Session.Main.ProfitLossToolStripMenuItem.PerformClick())
        ' Adding the Net Profit and Net Loss figures gives a profit as a positive number and a
        ' loss as a negative one, whichever row the statement shows.
        Dim figures As Func(Of Double()) = Function() {Net(f.grd, "SALES"), Net(f.grd, "PURCHASE"), Net(f.grd, "Net Profit") + Net(f.grd, "Net Loss")}
        Dim before() As Double = figures()
        SaleAndPurchase()
        f.btnShow.PerformClick()
        ' Sales of 1000 sit on the right side (-1000) and purchase of 600 on the left (+600). The
        ' result moves by 1000 - 600 = 400.
        Assert.Equal({before(0) - 1000, before(1) + 600, before(2) + 400}, figures())
        Assert.Equal(f.lblDebit.Text, f.lblCredit.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Balance_sheet_shows_the_cash_the_supplier_and_the_profit()
        Session.EnsureAdmin()
        Dim f As frmFinanceReport = Opened(Of frmFinanceReport)(Sub() Session.Main.BalanceSheetToolStripMenuItem.PerformClick())
        Dim figures As Func(Of Double()) = Function() {Net(f.grd, "CASH"), Net(f.grd, "<GENERAL SUPPLIER>"), Net(f.grd, "SALES 9% CGST"), Net(f.grd, "Net Profit") + Net(f.grd, "Net Loss")}
        Dim before() As Double = figures()
        SaleAndPurchase()
        f.btnShow.PerformClick()
        ' Cash takes 1180 and reads on the right, so its figure drops by 1180. The supplier's 600
        ' and the CGST's 90 read on the left, and profit rises by 400 as in profit and loss.
        Assert.Equal({before(0) - 1180, before(1) + 600, before(2) + 90, before(3) + 400}, figures())
        Assert.Equal(f.lblDebit.Text, f.lblCredit.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Receipt_and_payment_account_shows_cash_received_from_the_customer()
        Session.EnsureAdmin()
        Dim f As frmAccountsDisplay = Opened(Of frmAccountsDisplay)(Sub() Session.Main.ReceiptPaymentToolStripMenuItem.PerformClick())
        Dim received As Double = Net(f.grd, "<GENERAL CUSTOMER>")
        ' Ledger 3 is debited and the general customer (100) is credited for 250. The customer's
        ' figure on the left side should rise by 250.
        Post("Receipt", 3, 100, 250, LoginDate)
        f.btnShow.PerformClick()
        Assert.Equal(received + 250, Net(f.grd, "<GENERAL CUSTOMER>"))
        Assert.Equal(f.lblDebit.Text, f.lblCredit.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Income_and_expenditure_account_shows_an_expense_paid()
        Session.EnsureAdmin()
        Dim f As frmAccountsDisplay = Opened(Of frmAccountsDisplay)(Sub() Session.Main.IncomeExpenseToolStripMenuItem.PerformClick())
        Dim spent As Double = Net(f.grd, "OTHER EXPENSE")
        ' OTHER EXPENSE (25) is debited 40 against ledger 3, and the expense shows on the left
        ' side.
        Post("Payment", 25, 3, 40, LoginDate)
        f.btnShow.PerformClick()
        Assert.Equal(spent + 40, Net(f.grd, "OTHER EXPENSE"))
        Assert.Equal(f.lblDebit.Text, f.lblCredit.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Ledger_statement_carries_a_running_balance()
        Session.EnsureAdmin()
        ' A new ledger is created so that its statement holds only the four pairs posted below.
        Dim id As Integer = Db.GetMaxID("[LedgerID]", "[tblLedger]")
        Db.ExecuteQuery("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Active]) VALUES (" & id & ",'STATEMENT TEST','STATEMENT TEST','EXPENSES',7,'True')")
        ' This 100 debit falls before dtpFrom, so it can only appear in the opening balance.
        Post("Journal", id, 2, 100, LoginDate.AddDays(-1))
        Post("Journal", id, 2, 500, LoginDate)
        Post("Journal", 2, id, 200, LoginDate)
        Post("Journal", 2, id, 700, LoginDate)
        Dim f As frmAccountsReports = Opened(Of frmAccountsReports)(Sub() Session.Main.btnAccReport.PerformClick())
        f.cboLedger.SelectedIndex = f.cboLedger.FindStringExact("STATEMENT TEST")
        f.dtpFrom.Value = LoginDate
        f.btnShow.PerformClick()
        ' The balance runs as follows: the 100 opening, plus 500 gives 600 Dr, minus 200 gives 400
        ' Dr, and minus 700 gives -300, shown as 300 Cr.
        Assert.Equal({"100.00 Dr", "600.00 Dr", "400.00 Dr", "300.00 Cr"}, Enumerable.Range(1, 4).Select(Function(r) f.grd.Cell(r, 7).Text).ToArray())
        ' Column 4 names the other side of the entry, here ledger 2.
        Assert.Equal("CAPITAL", f.grd.Cell(2, 4).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Ledger_master_saves_a_bank_with_its_opening_balance_for_the_vouchers()
        Session.EnsureAdmin()
        ' Waits until dtLM is loaded, because the test later expects to find the new ledger in it.
        Pump.Until(Function() dtLM IsNot Nothing)
        Session.Main.LedgerToolStripMenuItem.PerformClick()
        Dim f As frmLedger = Trader.My.MyProject.Forms.frmLedger
        Assert.Equal({"Please Enter Ledger Name"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.txtLedgerName.Text = "CITY BANK"
        f.cboAccountGroup.SelectedIndex = f.cboAccountGroup.FindStringExact("BANK ACCOUNTS")
        f.txtOpBalance.Text = "2500"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' The new ledger must be stored under group 16 and must have an id above 101, the highest
        ' fixed ledger id the tests use.
        Dim id As Integer = Db.GetID("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='CITY BANK' AND [AccountGroupID]=16")
        Assert.True(id > 101)
        ' The opening balance is posted to tblAccounts as a debit on the new ledger.
        Assert.Equal(2500.0, Db.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) FROM [tblAccounts] WHERE [DrLID]=" & id))
        Assert.Single(dtLM.Select("[LedgerID]=" & id))
        f.txtLedgerName.Text = "CITY BANK"
        ' Saving the same name again is refused.
        Assert.Equal({"Ledger already Exist"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.Close()
        Dim p As frmAccounts = Opened(Of frmAccounts)(Sub() Session.Main.btnPayment.PerformClick())
        ' A ledger in the bank group becomes a choice for the cash or bank account of a payment.
        Assert.True(p.cboCashBank.FindStringExact("CITY BANK") >= 0)
        p.Close()
    End Sub

    <Fact>
    Public Sub Account_group_master_saves_a_group_with_its_nature_for_the_ledgers()
        Session.EnsureAdmin()
        Session.Main.AccountGroupToolStripMenuItem.PerformClick()
        Dim f As frmAccountGroup = Trader.My.MyProject.Forms.frmAccountGroup
        f.txtAccountGroup.Text = "LOANS"
        f.cboNature.SelectedIndex = f.cboNature.FindStringExact("Liabilities")
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' The nature chosen in the window is stored with the group.
        Assert.Equal("Liabilities", Db.GetValue("SELECT [Nature] FROM [tblAccountGroup] WHERE [AccountGroup]='LOANS'"))
        f.txtAccountGroup.Text = "LOANS"
        Assert.Equal({"Account Group already Exist"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        f.Close()
        Session.Main.LedgerToolStripMenuItem.PerformClick()
        Dim l As frmLedger = Trader.My.MyProject.Forms.frmLedger
        ' The new group is offered when a ledger is created.
        Assert.True(l.cboAccountGroup.FindStringExact("LOANS") >= 0)
        l.Close()
    End Sub
End Class
