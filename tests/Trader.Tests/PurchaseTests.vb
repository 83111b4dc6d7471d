Imports System.Reflection

' Purchases, purchase orders and receipt notes entered through Transactions, and the invoice
' import that fills a purchase from a sales bill's XML.
<Collection("Server")>
Public Class PurchaseTests
    ''' <summary>
    ''' Shared by the seeding helpers and the asserts, which read the tables back right after each
    ''' save made through the windows.
    ''' </summary>
    Private ReadOnly Db As New clsdbConnect("")

    ' An item at gst % GST that keeps expiry, with one batch whose code is the item code.
    Private Sub SeedItem(ByVal code As String, ByVal rate As Double, ByVal gst As Double)
        Session.EnsureAdmin()
        ' The value GetMaxID returns becomes the new item's key and is reused as the batch row's
        ' ItemID, which ties the batch to this item.
        Dim id As Integer = Db.GetMaxID("[ItemID]", "[tblItemMaster]")
        ' Prices follow rate. PRate and CRate are 80 % of it, and GST is split evenly into CGST
        ' and SGST, so rate 100 at 18 % gives PRate 80, CGST 9 and SGST 9. Expiry is 'True'.
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[MRP],[SRate],[PRate],[CRate],[IGST],[CGST],[SGST],[Cess],[SIncl],[PIncl],[ItemType],[Unit],[SaleUnit],[CRatio],[Expiry],[MnfID],[Active]) VALUES(" &
                        id & ",'" & code & "','" & code & " ITEM'," & rate & "," & rate & "," & rate * 0.8 & "," & rate * 0.8 & "," & gst & "," & gst / 2 & "," & gst / 2 & ",0,'False','False','STOCK ITEM','NOS','NOS',1,'True',1,'True')")
        ' The batch code equals the item code. AddLine with batch = code therefore lands on this
        ' seeded batch, and any other code is new. The expiry 2030-12-31 matches the '31-12-2030'
        ' the tests type.
        Db.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[ExpDate],[CRatio],[Active]) VALUES(" &
                        Db.GetMaxID("[BatchId]", "[tblBatch]") & ",'MB','" & code & "'," & id & ",'" & code & "','" & code & " ITEM'," & rate * 0.8 & "," & rate * 0.8 & "," & rate & "," & rate & ",'2030-12-31',1,'True')")
    End Sub

    ''' <summary>
    ''' Adds a ledger in the SUPPLIER group in the company's own state (GCompanyState) and returns
    ''' its id. Tests compare that id with the saved header's LedgerID and the accounts' DrLID.
    ''' </summary>
    Private Function SeedSupplier(ByVal name As String) As Integer
        Session.EnsureAdmin()
        Dim lid As Integer = Db.GetMaxID("[LedgerID]", "[tblLedger]")
        Db.ExecuteQuery("INSERT INTO [tblLedger]([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[State],[Active]) VALUES(" & lid & ",'" & name & "','" & name & "','SUPPLIER',11,'Cr',0,0,0,0,'" & GCompanyState & "','True')")
        Return lid
    End Function

    ' Transactions > the voucher type, once its salesman list has loaded.
    Private Function OpenVoucher(ByVal vchType As String) As frmPurchase
        Session.EnsureAdmin()
        ' The menu item is matched by Name, so vchType must equal the item's Name, such as
        ' "Purchase", "PurchaseOrder" or "ReceiptNote". First throws if none matches.
        Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Name = vchType).PerformClick()
        ' The last frmPurchase among the MDI children is taken to be the window the click just
        ' opened.
        Dim f As frmPurchase = Session.Main.MdiChildren.OfType(Of frmPurchase).Last()
        ' The test waits until the salesman list has items before it enters anything into the
        ' window.
        Pump.Until(Function() f.cboSalesMan.Items.Count > 0)
        Return f
    End Function

    ' A key reaching a control's KeyDown (or KeyUp) handlers, and a character its KeyPress.
    Private Sub Press(ByVal w As Control, ByVal k As Keys, Optional ByVal up As Boolean = False)
        ' Invoking the protected OnKeyDown or OnKeyUp through reflection runs the control's key
        ' handlers directly, with no focus or real keyboard needed. up = True is how grid cells
        ' are left.
        GetType(Control).GetMethod(If(up, "OnKeyUp", "OnKeyDown"), BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, {New KeyEventArgs(k)})
    End Sub
    Private Sub Type(ByVal w As Control, ByVal c As Char)
        ' Sends a typed character through OnKeyPress. It is used to send a first letter that opens
        ' a search window.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, {New KeyPressEventArgs(c)})
    End Sub

    ' The supplier's first letter typed in the party box opens the party search; the name is
    ' typed there and Enter takes it.
    Private Sub PickSupplier(ByVal f As frmPurchase, ByVal name As String)
        ' Only the first character goes into the party box. The full name is then set in the
        ' search window's own text box.
        Type(f.txtParty, name(0))
        ' The search window is reached through its default My.Forms instance, taken to be the one
        ' the key press showed.
        Dim s As frmPartySearch = Trader.My.MyProject.Forms.frmPartySearch
        s.txtSearch.Text = name
        ' Enter in the search window takes the matching party. The empty list means no message
        ' came up on the way.
        Assert.Empty(MessageBoxes.Answer(Sub() Press(s, Keys.Return)))
    End Sub

    ' The item found through the item search from the entry row's code column, then its batch,
    ' expiry, free quantity, rate and quantity typed in, each cell left with Enter.
    Private Sub AddLine(ByVal f As frmPurchase, ByVal code As String, ByVal batch As String, ByVal exp As String, ByVal qty As Double, ByVal free As Double, ByVal rate As Double)
        ' Rows - 1 is the grid's last row, the entry row for a new line.
        Dim r As Integer = f.grd.Rows - 1
        f.grd.Cell(r, frmPurchase.ICo).SetFocus()
        ' As in PickSupplier, the code's first letter in the code column opens the item search.
        Type(f.grd, code(0))
        Dim s As frmItemSearch = Trader.My.MyProject.Forms.frmItemSearch
        s.txtSearch.Text = code
        ' Enter in the item search fills the row's item before any other cell is set.
        Press(s, Keys.Return)
        ' Each cell is focused, given its text and then left with a KeyUp of Enter.
        Dim put As Action(Of Integer, Object) = Sub(c, v)
                                                     f.grd.Cell(r, c).SetFocus()
                                                     f.grd.Cell(r, c).Text = v.ToString
                                                     Press(f.grd, Keys.Return, True)
                                                 End Sub
        ' The cells go in the order batch, expiry, free, rate and quantity, with quantity last.
        ' The next call finds its row again as Rows - 1, so the second line in a test lands below
        ' the first.
        put(frmPurchase.BCo, batch) : put(frmPurchase.EXD, exp) : put(frmPurchase.Free, free)
        put(frmPurchase.PRat, rate) : put(frmPurchase.Qty, qty)
    End Sub

    Private Function LastVch(ByVal vchType As String) As Integer
        ' Returns the highest VchID of the voucher type, taken to be the voucher the test just
        ' saved.
        Return Db.GetID("SELECT MAX([VchID]) FROM [tblPurchase] WHERE [VchType]='" & vchType & "'")
    End Function

    ' Runs job while the file dialog it opens is answered with the path, and the input box a
    ' first sales bill asks its starting number in with the "1" offered.
    Private Function WithFile(ByVal path As String, ByVal job As Action) As List(Of String)
        ' This timer runs next to the one in MessageBoxes.Answer. Both tick while the job's modal
        ' dialogs are up, because a modal dialog keeps processing window messages.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' A plain modal Form is the input box, and OK accepts the
                                    ' value it proposes.
                                    If d.Visible AndAlso d.GetType() Is GetType(Form) AndAlso d.Modal Then d.DialogResult = DialogResult.OK
                                    If d.GetType().Name = "DialogForm" AndAlso d.Visible Then
                                        ' The path goes into the second ComboBox of exact type
                                        ' ComboBox among the dialog's direct controls. ElementAt
                                        ' throws if fewer than two are present.
                                        d.Controls.OfType(Of ComboBox).Where(Function(c) c.GetType() Is GetType(ComboBox)).ElementAt(1).Text = path
                                        ' Clicking the button captioned Save or Open confirms the
                                        ' dialog with that path.
                                        d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                                    End If
                                Next
                            End Sub
        tm.Start()
        Try
            ' The message texts collected by the inner Answer come back to the caller for its
            ' asserts.
            Return MessageBoxes.Answer(job)
        Finally
            ' Stopping and disposing in Finally keeps a failed job from leaving this timer to
            ' answer later dialogs.
            tm.Stop()
            tm.Dispose()
        End Try
    End Function

    ' A cash sales bill of qty of the item's batch, saved, reopened and exported as XML through
    ' the sales window's Export button; returns the file and the bill's number.
    Private Function ExportSalesBill(ByVal code As String, ByVal qty As Integer) As String()
        ' Opens a sales bill the way OpenVoucher opens a purchase. It waits for both the salesman
        ' and the doctor lists.
        Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Name = "Sales").PerformClick()
        Dim s As frmSales = Session.Main.MdiChildren.OfType(Of frmSales).Last()
        Pump.Until(Function() s.cboSalesMan.Items.Count > 0 AndAlso s.cboDoctor.Items.Count > 0)
        s.grd.Cell(1, frmSales.BCo).SetFocus()
        s.grd.Cell(1, frmSales.BCo).Text = code
        s.grd.Cell(1, frmSales.Qty).SetFocus()
        s.grd.Cell(1, frmSales.Qty).Text = qty
        Press(s.grd, Keys.Return, True)
        ' The path is empty because the save opens no file dialog. It may open only the
        ' starting-number input box of a first sales bill, which the timer accepts.
        WithFile("", Sub() s.SaveToolStripButton.PerformClick())
        ' btnPrev brings the saved bill back, so the export works on the stored voucher and
        ' txtInvNo shows its number.
        s.btnPrev.PerformClick()
        ' A GUID in the file name keeps exports from different runs and tests apart.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), code & "-" & Guid.NewGuid().ToString("N") & ".xml")
        Assert.Empty(WithFile(path, Sub() s.ExportToolStripButton.PerformClick()))
        Dim no As String = s.txtInvNo.Text
        s.Close()
        ' Index 0 is the file path and index 1 the bill number. Callers delete the file when they
        ' are done.
        Return {path, no}
    End Function

    <Fact>
    Public Sub A_credit_purchase_saved_with_F2_creates_new_batches_updates_existing_ones_and_posts_stock_and_accounts()
        SeedItem("PU-OIL", 100, 18)
        SeedItem("PU-RICE", 50, 5)
        Dim lid As Integer = SeedSupplier("PU SUPPLIER")
        ' GFree is switched on here and switched off in Finally, so the tests that follow see it
        ' off even after a failed assert.
        GFree = True
        Try
            Dim f As frmPurchase = OpenVoucher("Purchase")
            f.cboMOP.Text = "Credit"
            PickSupplier(f, "PU SUPPLIER")
            Assert.Equal("PU SUPPLIER", f.txtParty.Text)
            f.txtInvNo.Text = "PS-101"
            AddLine(f, "PU-OIL", "PU-OIL", "31-12-2030", 10, 1, 80)
            ' The rice line carries the new batch code PU-RICE-N1, so the save has to create a
            ' batch. The oil line reuses the seeded batch.
            AddLine(f, "PU-RICE", "PU-RICE-N1", "30-06-2031", 20, 2, 40)
            Assert.Empty(MessageBoxes.Answer(Sub() Press(f, Keys.F2)))
            Dim id As Integer = LastVch("Purchase")
            ' The saved header carries the picked supplier's ledger and the typed invoice number.
            Assert.Equal(lid, Db.GetID("SELECT [LedgerID] FROM [tblPurchase] WHERE [VchNo]='PS-101' AND [VchID]=" & id))
            Assert.Equal(2, Db.GetCount("SELECT COUNT(*) FROM [tblPurchaseDetails] WHERE [VchID]=" & id))
            ' The existing batch is updated, the new code gets its row for the rice.
            Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblBatch] WHERE [BatchCode]='PU-OIL'"))
            ' The existing batch row now carries the invoice number PS-101 in VchNo.
            Assert.Equal("PS-101", Db.GetValue("SELECT [VchNo] FROM [tblBatch] WHERE [BatchCode]='PU-OIL'"))
            ' The new batch row belongs to the rice item and carries the supplier's ledger in LID.
            Assert.Equal(Db.getItemID("PU-RICE"), Db.GetID("SELECT [ItemID] FROM [tblBatch] WHERE [BatchCode]='PU-RICE-N1' AND [LID]=" & lid))
            Dim stock As String = "FROM [tblStockHistory] WHERE [VchType]='Purchase' AND [RefId]=" & id
            ' Stock in counts the free quantity too: 20 bought plus 2 free is 22 for rice, and 10
            ' plus 1 is 11 for oil.
            Assert.Equal(22.0, Db.GetAmount("SELECT SUM([QtyIN]+[FreeQtyIN]) " & stock & " AND [BatchCode]='PU-RICE-N1'"))
            Assert.Equal(11.0, Db.GetAmount("SELECT SUM([QtyIN]+[FreeQtyIN]) " & stock & " AND [BatchCode]='PU-OIL'"))
            ' 800 + 18 % and 800 + 5 %: the supplier is credited the bill, purchase and GST paid debited.
            Dim acc As String = "FROM [tblAccounts] WHERE [TrType]='Purchase' AND [VchId]=" & id
            ' The supplier's credit: 10 × 80 = 800 plus 18 % (144) is 944, 20 × 40 = 800 plus 5 %
            ' (40) is 840, and 944 + 840 = 1784.
            Assert.Equal(1784.0, Db.GetAmount("SELECT SUM([AmountC]) " & acc & " AND [DrLID]=" & lid))
            ' Ledger 6 is debited the two taxable amounts, 800 + 800 = 1600.
            Assert.Equal(1600.0, Db.GetAmount("SELECT SUM([AmountD]) " & acc & " AND [DrLID]=6"))
            ' All debits together equal the credit: 1600 taxable plus 184 of GST is 1784.
            Assert.Equal(1784.0, Db.GetAmount("SELECT SUM([AmountD]) " & acc))
            f.Close()
        Finally
            GFree = False
        End Try
        ' A sales bill that follows finds the new batch's stock.
        Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Name = "Sales").PerformClick()
        Dim s As frmSales = Session.Main.MdiChildren.OfType(Of frmSales).Last()
        Pump.Until(Function() s.cboSalesMan.Items.Count > 0 AndAlso s.cboDoctor.Items.Count > 0)
        s.grd.Cell(1, frmSales.BCo).SetFocus()
        s.grd.Cell(1, frmSales.BCo).Text = "PU-RICE-N1"
        ' The 22.00 on hand is the 20 + 2 that the purchase brought into the new batch.
        Assert.Equal("22.00", s.lblSOH.Text)
        ' Closing the unsaved bill brings up a prompt, which is answered Yes.
        MessageBoxes.Answer(Sub() s.Close(), DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub Summation_totals_the_lines_into_the_labels_the_saved_header_keeps()
        SeedItem("SU-TEA", 100, 18)
        SeedItem("SU-SUGAR", 40, 5)
        GFree = True
        Try
            Dim f As frmPurchase = OpenVoucher("Purchase")
            ' No supplier is seeded for this test. The picked GENERAL SUPPLIER is checked below as
            ' ledger 101.
            PickSupplier(f, "GENERAL SUPPLIER")
            f.txtInvNo.Text = "SU-1"
            AddLine(f, "SU-TEA", "SU-TEA", "31-12-2030", 5, 1, 90)
            AddLine(f, "SU-SUGAR", "SU-SUGAR", "31-12-2030", 10, 0, 30)
            AddLine(f, "SU-TEA", "SU-TEA-2", "31-12-2030", 3, 0, 90)
            ' F8 takes the third line out again.
            f.grd.Cell(3, frmPurchase.Qty).SetFocus()
            ' F8 with row 3 focused removes the SU-TEA-2 line again.
            Press(f.grd, Keys.F8)
            ' The two lines that remain give taxable 5 × 90 + 10 × 30 = 750 and tax 450 × 18 % +
            ' 300 × 5 % = 81 + 15 = 96, so net and total are 846. Quantity 16 is the 15 bought
            ' plus the 1 free.
            Assert.Equal({"16.00", "1.00", "750.00", "96.00", "846.00", "846.00"}, {f.lblQty.Text, f.lblFree.Text, f.lblTaxableAmt.Text, f.lblTaxAmt.Text, f.lblNetAmt.Text, f.lblTotal.Text})
            Assert.Empty(MessageBoxes.Answer(Sub() f.SaveToolStripButton.PerformClick()))
            Dim h As DataRow = Db.GetDataTable("SELECT * FROM [tblPurchase] WHERE [VchID]=" & LastVch("Purchase"), False).Rows(0)
            ' The header row holds the same six figures that the labels showed.
            Assert.Equal({16.0, 1.0, 750.0, 96.0, 846.0, 846.0}, {h("Qty"), h("Free"), h("Taxable"), h("TaxAmt"), h("NetAmt"), h("BillAmt")})
            Assert.Equal(101, h("LedgerID"))
            f.Close()
        Finally
            GFree = False
        End Try
    End Sub

    <Fact>
    Public Sub A_reopened_purchase_saved_again_replaces_its_lines_stock_and_accounts()
        SeedItem("ED-SOAP", 50, 18)
        SeedItem("ED-COMB", 20, 18)
        Dim f As frmPurchase = OpenVoucher("Purchase")
        f.txtInvNo.Text = "ED-1"
        AddLine(f, "ED-SOAP", "ED-SOAP", "31-12-2030", 10, 0, 40)
        AddLine(f, "ED-COMB", "ED-COMB", "31-12-2030", 5, 0, 10)
        Assert.Empty(MessageBoxes.Answer(Sub() Press(f, Keys.F2)))
        Dim id As Integer = LastVch("Purchase")
        ' btnPrev reopens the voucher just saved, so the next F2 saves over it.
        f.btnPrev.PerformClick()
        Assert.Equal("ED-1", f.txtInvNo.Text)
        Assert.Equal("ED-COMB", f.grd.Cell(2, frmPurchase.BCo).Text)
        f.grd.Cell(2, frmPurchase.Qty).SetFocus()
        ' F8 on row 2 drops the comb line.
        Press(f.grd, Keys.F8)
        f.grd.Cell(1, frmPurchase.Qty).SetFocus()
        ' The soap line's quantity goes from 10 to 12.
        f.grd.Cell(1, frmPurchase.Qty).Text = "12"
        Press(f.grd, Keys.Return, True)
        ' Saving a reopened voucher asks exactly one question, which Answer meets with the default
        ' OK.
        Assert.Equal({"Do you want to update Batch Rate ?"}, MessageBoxes.Answer(Sub() Press(f, Keys.F2)))
        ' The id stays the same, so the save replaced the voucher rather than adding a new one.
        Assert.Equal(id, LastVch("Purchase"))
        Assert.Equal(1, Db.GetCount("SELECT COUNT(*) FROM [tblPurchaseDetails] WHERE [VchID]=" & id))
        Assert.Equal(12.0, Db.GetAmount("SELECT SUM([QtyIN]) FROM [tblStockHistory] WHERE [VchType]='Purchase' AND [RefId]=" & id))
        ' 12 × 40 = 480 plus 18 % (86.4) is 566.4, compared to 2 decimals. Nothing of the removed
        ' comb line is left.
        Assert.Equal(566.4, Db.GetAmount("SELECT SUM([AmountD]) FROM [tblAccounts] WHERE [TrType]='Purchase' AND [VchId]=" & id), 2)
        Assert.Equal(566.4, Db.GetAmount("SELECT [BillAmt] FROM [tblPurchase] WHERE [VchID]=" & id), 2)
        f.Close()
    End Sub

    <Fact>
    Public Sub A_credit_purchase_or_an_order_without_a_supplier_gets_the_forms_message()
        SeedItem("NS-SALT", 10, 0)
        ' Each pair holds a voucher type and the exact message its save must show.
        For Each v As String() In {({"Purchase", "You must select a Party for Credit Purchase"}), ({"PurchaseOrder", "You must select a Party for Purchase Order"})}
            Dim f As frmPurchase = OpenVoucher(v(0))
            f.cboMOP.Text = "Credit"
            f.txtInvNo.Text = "NS-1"
            AddLine(f, "NS-SALT", "NS-SALT", "31-12-2030", 1, 0, 8)
            Assert.Equal({v(1)}, MessageBoxes.Answer(Sub() Press(f, Keys.F2)))
            ' Once the message has come up, no header with that number exists.
            Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblPurchase] WHERE [VchNo]='NS-1'"))
            ' Closing the window with its unsaved line is answered Yes.
            MessageBoxes.Answer(Sub() f.Close(), DialogResult.Yes)
        Next
    End Sub

    <Fact>
    Public Sub Orders_and_receipt_notes_save_under_their_voucher_types_and_a_purchase_takes_the_note_over()
        SeedItem("RN-DAL", 60, 5)
        Dim lid As Integer = SeedSupplier("RN SUPPLIER")
        Dim ids As New List(Of Integer)
        For Each v As String In {"PurchaseOrder", "ReceiptNote"}
            Dim f As frmPurchase = OpenVoucher(v)
            PickSupplier(f, "RN SUPPLIER")
            f.txtInvNo.Text = "RN-1"
            AddLine(f, "RN-DAL", "RN-DAL", "31-12-2030", 7, 0, 50)
            Assert.Empty(MessageBoxes.Answer(Sub() f.SaveToolStripButton.PerformClick()))
            ids.Add(LastVch(v))
            ' ParentVoucher records the type each voucher was saved under.
            Assert.Equal(v, Db.GetValue("SELECT [ParentVoucher] FROM [tblPurchase] WHERE [VchNo]='RN-1' AND [VchID]=" & ids.Last))
            f.Close()
        Next
        ' ids(0) is the order and ids(1) the note. The order posts no stock, the note posts 7 in,
        ' and neither posts accounts.
        Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblStockHistory] WHERE [VchType]='PurchaseOrder' AND [RefId]=" & ids(0)))
        Assert.Equal(7.0, Db.GetAmount("SELECT SUM([QtyIN]) FROM [tblStockHistory] WHERE [VchType]='ReceiptNote' AND [RefId]=" & ids(1)))
        Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblAccounts] WHERE [TrType] IN ('PurchaseOrder','ReceiptNote')"))
        ' With note processing on, the supplier's pending note fills a purchase, which posts the
        ' accounts but not the stock again, and the note is marked processed.
        GNoteProcessing = True
        Try
            Dim p As frmPurchase = OpenVoucher("Purchase")
            PickSupplier(p, "RN SUPPLIER")
            ' Index 1 of the note list is chosen, and the grid assert that follows confirms the
            ' note's line was loaded.
            p.cboReceiptNote.SelectedIndex = 1
            p.cboMOP.Text = "Credit"
            Assert.Equal("RN-DAL", p.grd.Cell(1, frmPurchase.BCo).Text)
            p.txtInvNo.Text = "RN-P1"
            Assert.Empty(MessageBoxes.Answer(Sub() Press(p, Keys.F2)))
            Dim id As Integer = LastVch("Purchase")
            ' The purchase's RefId points back to the note.
            Assert.Equal(ids(1), Db.GetID("SELECT [RefId] FROM [tblPurchase] WHERE [VchID]=" & id))
            Assert.Equal("True", Db.GetValue("SELECT [Processed] FROM [tblPurchase] WHERE [VchID]=" & ids(1)))
            ' The purchase writes no stock rows, because the note already posted the 7 units.
            Assert.Equal(0, Db.GetCount("SELECT COUNT(*) FROM [tblStockHistory] WHERE [VchType]='Purchase' AND [RefId]=" & id))
            ' 7 × 50 = 350 plus 5 % (17.5) is 367.5, credited to the supplier and compared to 2
            ' decimals.
            Assert.Equal(367.5, Db.GetAmount("SELECT SUM([AmountC]) FROM [tblAccounts] WHERE [TrType]='Purchase' AND [VchId]=" & id & " AND [DrLID]=" & lid), 2)
            p.Close()
        Finally
            GNoteProcessing = False
        End Try
    End Sub

    <Fact>
    Public Sub Invoice_import_fills_a_purchase_from_the_supplier_with_an_exported_sales_bill()
        SeedItem("II-GHEE", 200, 12)
        Dim lid As Integer = SeedSupplier("II SUPPLIER")
        ' The bill sells 3 of the seeded item and is exported as XML.
        Dim bill As String() = ExportSalesBill("II-GHEE", 3)
        Session.Main.InvoiceImportToolStripMenuItem.PerformClick()
        Dim w As frmInvoiceImport = Trader.My.MyProject.Forms.frmInvoiceImport
        Assert.Empty(WithFile(bill(0), Sub() w.btnOpen.PerformClick()))
        ' The quantity goes through Val and Format, so the check does not depend on how the import
        ' grid writes numbers. The expiry is the batch's seeded 2030-12-31.
        Assert.Equal({"II-GHEE", "3.00", "31-Dec-2030"}, {w.grd.Cell(1, frmInvoiceImport.BCo).Text, Format(Val(w.grd.Cell(1, frmInvoiceImport.Qty).Text), "0.00"), w.grd.Cell(1, frmInvoiceImport.EXD).Text})
        w.cboSupplier.Text = "II SUPPLIER"
        w.btnImport.PerformClick()
        Dim f As frmPurchase = Session.Main.MdiChildren.OfType(Of frmPurchase).Last()
        ' The invoice number comes from the sales bill, and taxable 600.00 is 3 at the item's rate
        ' of 200.
        Assert.Equal({"II SUPPLIER", bill(1), "II-GHEE", "600.00"}, {f.txtParty.Text, f.txtInvNo.Text, f.grd.Cell(1, frmPurchase.ICo).Text, f.lblTaxableAmt.Text})
        ' The test waits for the salesman list before saving, as OpenVoucher does.
        Pump.Until(Function() f.cboSalesMan.Items.Count > 0)
        Assert.Empty(MessageBoxes.Answer(Sub() Press(f, Keys.F2)))
        Dim id As Integer = LastVch("Purchase")
        Assert.Equal(lid, Db.GetID("SELECT [LedgerID] FROM [tblPurchase] WHERE [VchID]=" & id))
        ' The detail line is tied to the seeded item through its id.
        Assert.Equal(Db.getItemID("II-GHEE"), Db.GetID("SELECT [ItemID] FROM [tblPurchaseDetails] WHERE [VchID]=" & id))
        Assert.Equal(3.0, Db.GetAmount("SELECT SUM([QtyIN]) FROM [tblStockHistory] WHERE [VchType]='Purchase' AND [RefId]=" & id))
        f.Close()
        w.Close()
        IO.File.Delete(bill(0))
    End Sub

    <Fact>
    Public Sub The_purchase_windows_own_import_reads_an_exported_sales_bill()
        SeedItem("IE-JAM", 80, 12)
        Dim bill As String() = ExportSalesBill("IE-JAM", 2)
        Dim f As frmPurchase = OpenVoucher("Purchase")
        ' The purchase window's own Import button reads the same XML into its grid through the
        ' file dialog.
        Assert.Empty(WithFile(bill(0), Sub() f.ImportToolStripButton.PerformClick()))
        Assert.Equal({bill(1), "IE-JAM", "2.00"}, {f.txtInvNo.Text, f.grd.Cell(1, frmPurchase.BCo).Text, f.grd.Cell(1, frmPurchase.Qty).Text})
        Assert.Empty(MessageBoxes.Answer(Sub() Press(f, Keys.F2)))
        ' The exported bill's quantity of 2 reaches the saved detail lines.
        Assert.Equal(2.0, Db.GetAmount("SELECT SUM([Qty]) FROM [tblPurchaseDetails] WHERE [VchID]=" & LastVch("Purchase")))
        f.Close()
        IO.File.Delete(bill(0))
    End Sub

    <Fact>
    Public Sub Print_without_a_printer_shows_the_printers_error_and_keeps_the_window()
        SeedItem("PP-PEN", 10, 0)
        Dim f As frmPurchase = OpenVoucher("Purchase")
        AddLine(f, "PP-PEN", "PP-PEN", "31-12-2030", 1, 0, 8)
        ' With no printer available, printing shows exactly one message.
        Assert.Single(MessageBoxes.Answer(Sub() f.PrintToolStripButton.PerformClick()))
        Assert.False(f.IsDisposed)
        MessageBoxes.Answer(Sub() f.Close(), DialogResult.Yes)
    End Sub
End Class
