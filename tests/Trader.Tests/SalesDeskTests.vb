Imports System.IO
Imports System.Reflection

' The windows a sales bill opens while it is saved and printed: the cash and credit desks, the
' offers window, and the STANDARD and roll prints, reached from Transactions > Sales.
<Collection("Server")>
Public Class SalesDeskTests
    ''' <summary>
    ''' Every helper and test in this class seeds, looks up and checks rows through this one
    ''' connection object.
    ''' </summary>
    Private ReadOnly Db As New clsdbConnect("")

    ' An item with one batch whose code is the item code, so the code typed in the batch column
    ' enters the line. The login first brings the company's columns up to date.
    Private Sub SeedItem(ByVal code As String, ByVal name As String, ByVal rate As Double, ByVal gst As Double)
        Session.EnsureAdmin()
        ' The same id goes into the item row and into the batch row's ItemID, which links the
        ' batch to its item.
        Dim id As Integer = Db.GetMaxID("[ItemID]", "[tblItemMaster]")
        ' With rate 100 and gst 18, MRP and SRate are 100, PRate and CRate 80, IGST 18, and CGST
        ' and SGST 9 each. SIncl is 'False', and the first test expects the tax added on top: OIL
        ' is 118 and RICE 50, so the bill comes to 168.
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[MRP],[SRate],[PRate],[CRate],[IGST],[CGST],[SGST],[Cess],[SIncl],[ItemType],[Unit],[SaleUnit],[CRatio],[Expiry],[MnfID],[Active]) VALUES(" &
                        id & ",'" & code & "','" & name & "'," & rate & "," & rate & "," & rate * 0.8 & "," & rate * 0.8 & "," & gst & "," & gst / 2 & "," & gst / 2 & ",0,'False','STOCK ITEM','NOS','NOS',1,'False',1,'True')")
        ' The batch repeats the item's rates: 0.8 × rate for PRate and CRate, and the full rate
        ' for SRate and MRP. Its BatchCode is the item code.
        Db.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[CRatio],[Active]) VALUES(" &
                        Db.GetMaxID("[BatchId]", "[tblBatch]") & ",'MNF','" & code & "'," & id & ",'" & code & "','" & name & "'," & rate * 0.8 & "," & rate * 0.8 & "," & rate & "," & rate & ",1,'True')")
    End Sub

    ' Transactions > Sales, once its salesman and doctor lists have loaded.
    Private Function OpenSales() As frmSales
        Session.EnsureAdmin()
        ' First throws if the Transactions menu has no item named "Sales".
        Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Name = "Sales").PerformClick()
        ' Takes the last frmSales among the MDI children, so older sales windows left open are
        ' passed over.
        Dim f As frmSales = Session.Main.MdiChildren.OfType(Of frmSales).Last()
        ' Waits until both combo lists have items, so the test does not race the window's own
        ' loading.
        Pump.Until(Function() f.cboSalesMan.Items.Count > 0 AndAlso f.cboDoctor.Items.Count > 0)
        Return f
    End Function

    ' A code typed into the batch column of the entry row.
    Private Sub AddLine(ByVal f As frmSales, ByVal code As String)
        ' The cell gets focus before its text is set, so the entry handlers see an edit in the
        ' last row. That last row is the entry row. Two AddLine calls in a row only work if
        ' entering a code leaves a fresh entry row below.
        f.grd.Cell(f.grd.Rows - 1, frmSales.BCo).SetFocus()
        f.grd.Cell(f.grd.Rows - 1, frmSales.BCo).Text = code
    End Sub

    ' A key pressed on a window, reaching its KeyDown (or KeyUp) handlers.
    Private Sub Press(ByVal w As Control, ByVal k As Keys, Optional ByVal up As Boolean = False)
        ' Calls the protected OnKeyDown or OnKeyUp through reflection, which raises the window's
        ' key events without real keyboard input. The KeyEventArgs carries only the key, with no
        ' modifiers.
        GetType(Control).GetMethod(If(up, "OnKeyUp", "OnKeyDown"), BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, {New KeyEventArgs(k)})
    End Sub

    ' Runs job; while it waits in a window of type T, act fills that window in and closes it.
    Private Function Answer(Of T As Form)(ByVal job As Action, ByVal act As Action(Of T)) As List(Of String)
        ' Lets act run once only, on the first visible window of type T, even if more ticks come
        ' while it is still open.
        Dim done As Boolean = False
        ' This timer ticks only while the message loop pumps, which is while the job's modal
        ' window is showing. The 50 ms interval sets how quickly that window is found.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                ' The open-forms list is copied first, because act may close a
                                ' window and change the collection during the loop.
                                For Each w As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' With T as Form, any visible window matches, including the
                                    ' sales window. Passing act as Nothing means no window is
                                    ' acted on, and the job simply runs.
                                    If w.Visible AndAlso TypeOf w Is T AndAlso act IsNot Nothing AndAlso Not done Then
                                        done = True
                                        act(CType(w, T))
                                    End If
                                Next
                            End Sub
        tm.Start()
        Try
            ' The result is whatever MessageBoxes.Answer collects while the job runs. The tests
            ' expect it to be empty.
            Return MessageBoxes.Answer(job)
        Finally
            ' The timer is stopped and disposed even when the job throws, so it cannot fire into a
            ' later test.
            tm.Stop()
            tm.Dispose()
        End Try
    End Function

    Private Function LastBill() As Integer
        ' Takes the highest InvId, so it relies on the bill just saved having the largest id.
        Return Db.GetID("SELECT MAX([InvId]) FROM [tblSales]")
    End Function

    <Fact>
    Public Sub A_mixed_bill_through_the_cash_desk_posts_cash_and_card_in_balance()
        SeedItem("MX-OIL", "OIL", 100, 18)
        SeedItem("MX-RICE", "RICE", 50, 0)
        Dim f As frmSales = OpenSales()
        f.cboMOP.Text = "Mixed"
        AddLine(f, "MX-OIL")
        AddLine(f, "MX-RICE")
        ' OIL 100 plus 18% is 118, and RICE 50 at 0% adds 50, giving 168.00.
        Assert.Equal("168.00", f.lblTotal.Text)
        Assert.Empty(Answer(Of frmCashDesk)(Sub() f.SaveToolStripButton.PerformClick(),
                                            Sub(d)
                                                ' Cash 70 plus card 100 is 170 against a 168 bill,
                                                ' which leaves the Balance of 2 checked below.
                                                d.txtCash.Text = "70"
                                                d.txtCardAmount.Text = "100"
                                                d.btnOK.PerformClick()
                                            End Sub))
        Dim id As Integer = LastBill()
        Dim acc As String = "FROM [tblAccounts] WHERE [TrType]='Sales' AND [VchId]=" & id
        Assert.Equal(2.0, Db.GetAmount("SELECT [Balance] FROM [tblSales] WHERE [InvId]=" & id))
        ' The 100 typed as card posts to ledger 4. The cash, 70 less the balance of 2, posts 68 to
        ' ledger 3. Debits and credits each total 168.
        Assert.Equal(100.0, Db.GetAmount("SELECT SUM([AmountD]) " & acc & " AND [DrLID]=4"))
        Assert.Equal(68.0, Db.GetAmount("SELECT SUM([AmountD]) " & acc & " AND [DrLID]=3"))
        Assert.Equal(168.0, Db.GetAmount("SELECT SUM([AmountD]) " & acc))
        Assert.Equal(168.0, Db.GetAmount("SELECT SUM([AmountC]) " & acc))
        f.Close()
    End Sub

    <Fact>
    Public Sub Esc_on_the_cash_desk_leaves_the_bill_unsaved()
        SeedItem("ES-SALT", "SALT", 20, 0)
        Dim f As frmSales = OpenSales()
        f.cboMOP.Text = "Mixed"
        AddLine(f, "ES-SALT")
        ' The bill count is read before saving, so the check below shows that Esc added no row.
        Dim bills As Integer = Db.GetCount("SELECT COUNT(*) FROM [tblSales]")
        Assert.Empty(Answer(Of frmCashDesk)(Sub() f.SaveToolStripButton.PerformClick(), Sub(d) Press(d, Keys.Escape)))
        Assert.Equal(bills, Db.GetCount("SELECT COUNT(*) FROM [tblSales]"))
        ' The line typed before the save is still on the grid after Esc.
        Assert.Equal("ES-SALT", f.grd.Cell(1, frmSales.ICo).Text)
        ' Closing with the unsaved line raises a message, which is answered Yes.
        MessageBoxes.Answer(Sub() f.Close(), DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub The_credit_desk_keeps_the_quick_receipt_of_a_credit_bill()
        SeedItem("CR-TEA", "TEA", 80, 0)
        Dim lid As Integer = Db.GetMaxID("[LedgerID]", "[tblLedger]")
        ' The mobile number is what the lookup below matches this ledger on.
        Db.ExecuteQuery("INSERT INTO [tblLedger]([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[MobileNo],[State],[Active]) VALUES(" & lid & ",'DESK CUSTOMER','DESK CUSTOMER','CUSTOMER',10,'Dr',0,0,0,0,'9400000001','" & GCompanyState & "','True')")
        ' This global is reset in Finally, so the other tests in the Server collection run without
        ' the credit desk.
        GCashDesk = True
        Try
            Dim f As frmSales = OpenSales()
            f.cboMOP.Text = "Credit"
            f.txtMobileNo.Text = "9400000001"
            ' Releasing a key in the mobile box runs its KeyUp handler, which is expected to fill
            ' in the party name from the number.
            Press(f.txtMobileNo, Keys.D1, True)
            Assert.Equal("DESK CUSTOMER", f.txtParty.Text)
            AddLine(f, "CR-TEA")
            Assert.Empty(Answer(Of frmCreditDesk)(Sub() f.SaveToolStripButton.PerformClick(),
                                                  Sub(d)
                                                      ' New balance 80 comes from the ledger's 0 opening
                                                      ' balance plus the TEA line at 0% GST.
                                                      Assert.Equal("80.00", d.lblNewBalance.Text)
                                                      d.txtQuickReceipt.Text = "30"
                                                      d.btnOK.PerformClick()
                                                  End Sub))
            Dim id As Integer = LastBill()
            Assert.Equal(lid, Db.GetID("SELECT [LedgerId] FROM [tblSales] WHERE [InvId]=" & id))
            Assert.Equal(30.0, Db.GetAmount("SELECT [QuickReceipt] FROM [tblSales] WHERE [InvId]=" & id))
            f.Close()
        Finally
            GCashDesk = False
        End Try
    End Sub

    <Fact>
    Public Sub An_other_item_offer_adds_its_free_line_through_the_offers_window()
        SeedItem("OF-SOAP", "SOAP", 40, 18)
        SeedItem("OF-COMB", "COMB", 10, 18)
        Dim vid As Integer = Db.GetMaxID("[VchId]", "[tblItemOffer]")
        ' The offer period spans the run date. Buying 1 SOAP brings in the free lines listed in
        ' the details table.
        Db.ExecuteQuery("INSERT INTO [tblItemOffer]([VchId],[OfferType],[AppItemID],[AppItemCode],[AppItemName],[Qty],[Free],[OfferStartDate],[OfferEndDate],[Active]) VALUES(" & vid & ",'Other Item'," & Db.getItemID("OF-SOAP") & ",'OF-SOAP','SOAP',1,0,'2000-01-01','2099-12-31','True')")
        ' Each SOAP carries 2 free COMB, picked from batch OF-COMB.
        Db.ExecuteQuery("INSERT INTO [tblItemOfferDetails]([VchId],[OfferItemId],[OfferItemName],[BatchCode],[Free]) VALUES(" & vid & "," & Db.getItemID("OF-COMB") & ",'COMB','OF-COMB',2)")
        GOffer = True
        Try
            Dim f As frmSales = OpenSales()
            AddLine(f, "OF-SOAP")
            Assert.Empty(Answer(Of frmShowOffer)(Sub() f.SaveToolStripButton.PerformClick(), Sub(o) o.btnOK.PerformClick()))
            Dim id As Integer = LastBill()
            Dim comb As String = " WHERE [ItemId]=" & Db.getItemID("OF-COMB") & " AND "
            ' The free COMB line is saved with Qty 0 and Free 2. Stock history then shows the 2 as
            ' free quantity out.
            Assert.Equal(0.0, Db.GetAmount("SELECT [Qty] FROM [tblSalesDetails]" & comb & "[InvID]=" & id))
            Assert.Equal(2.0, Db.GetAmount("SELECT [Free] FROM [tblSalesDetails]" & comb & "[InvID]=" & id))
            Assert.Equal(2.0, Db.GetAmount("SELECT [FreeQtyOut] FROM [tblStockHistory]" & comb & "[VchType]='Sales' AND [RefId]=" & id))
            f.Close()
        Finally
            ' GOffer is reset here so later tests do not see the offers window.
            GOffer = False
        End Try
    End Sub

    <Fact>
    Public Sub Print_preview_of_a_saved_bill_draws_it_in_the_standard_and_roll_layouts()
        SeedItem("PR-PASTE", "TOOTH PASTE", 45, 0)
        Dim f As frmSales = OpenSales()
        AddLine(f, "PR-PASTE")
        ' No act is given, so the save only runs, and any message it raises must be none.
        Assert.Empty(Answer(Of Form)(Sub() f.SaveToolStripButton.PerformClick(), Nothing))
        Dim no As String = Db.GetValue("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=" & LastBill())
        ' btnPrev brings back the bill just saved, and its number must match the one read from the
        ' table.
        f.btnPrev.PerformClick()
        Assert.Equal(no, f.txtInvNo.Text)
        Dim drawn As String = ""
        Dim pages As Integer = 0
        f.cboPrintScheme.Text = "STANDARD"
        Answer(Of frmSTDPrint)(Sub() f.PrintPreviewToolStripButton.PerformClick(),
                               Sub(p)
                                   pages = p.Pages.Count
                                   ' The printed pieces are joined with "|", so each Contains
                                   ' below matches whole pieces only. For example, "|Total
                                   ' :|45.00|" is the caption and the amount printed as two
                                   ' neighbouring pieces.
                                   drawn = String.Join("|", p.Voucher.PrintedText)
                                   p.Close()
                               End Sub)
        Assert.Equal(1, pages)
        Assert.Contains("|No : " & no & "|", drawn)
        Assert.Contains("|TOOTH PASTE|", drawn)
        Assert.Contains("|Total :|45.00|", drawn)
        ' The same bill is drawn again in the roll layout, and the same pieces are expected.
        f.cboPrintScheme.Text = "Thermal Print"
        Answer(Of frmRollPrint)(Sub() f.PrintPreviewToolStripButton.PerformClick(),
                                Sub(p)
                                    pages = p.Pages.Count
                                    drawn = String.Join("|", p.Voucher.PrintedText)
                                    p.Close()
                                End Sub)
        Assert.Equal(1, pages)
        Assert.Contains("|No : " & no & "|", drawn)
        Assert.Contains("|TOOTH PASTE|", drawn)
        Assert.Contains("|Total :|45.00|", drawn)
        f.Close()
    End Sub

    <Fact>
    Public Sub Print_design_saves_the_layout_the_next_print_follows()
        SeedItem("PD-BRUSH", "TOOTH BRUSH", 25, 0)
        Dim f As frmSales = OpenSales()
        AddLine(f, "PD-BRUSH")
        f.cboPrintScheme.Text = "RETAIL"
        f.tabFooter.SelectedTab = f.tabSettings
        f.btnPrintDesign.PerformClick()
        ' The design window is the project's default frmSTDPrint instance, opened by
        ' btnPrintDesign.
        Dim d As frmSTDPrint = Trader.My.MyProject.Forms.frmSTDPrint
        ' The template path is read before the save, so Finally can delete the file even if an
        ' assertion fails.
        Dim template As String = d.Voucher.TemplateFile
        Try
            ' Renames the caption in the layout's second row. The next preview must print
            ' "Particulars".
            d.dgvLayout.Rows(1).Cells("Caption").Value = "Particulars"
            d.btnSave.PerformClick()
            d.Close()
            Assert.True(File.Exists(template))
            Dim drawn As String = ""
            Answer(Of frmSTDPrint)(Sub() f.PrintPreviewToolStripButton.PerformClick(),
                                   Sub(p)
                                       drawn = String.Join("|", p.Voucher.PrintedText)
                                       p.Close()
                                   End Sub)
            Assert.Contains("|Particulars|", drawn)
            Assert.Contains("|TOOTH BRUSH|", drawn)
        Finally
            ' Removes the saved template and the stored sales print scheme, so later tests start
            ' from the default layout.
            File.Delete(template)
            Db.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='Sales_CURRENT PRINTSCHEME'")
        End Try
        ' The bill here was never saved, so closing asks a question, which is answered Yes.
        MessageBoxes.Answer(Sub() f.Close(), DialogResult.Yes)
    End Sub
End Class
