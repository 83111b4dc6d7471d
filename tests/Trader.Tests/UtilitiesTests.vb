Imports System.IO

' The utilities of the Utilities menu: query analyser, print manager, bar code and label prints,
' bar code manager, bill message, live app sync and e-way bill.
<Collection("Server")>
Public Class UtilitiesTests
    ''' <summary>
    ''' One connection helper, used by all seeding and checks in this class.
    ''' </summary>
    Private ReadOnly Db As New clsdbConnect("")

    ' A batch of a new item, with its MRP.
    Private Sub SeedBatch(ByVal code As String, ByVal name As String, ByVal mrp As Double)
        Session.EnsureAdmin()
        ' The id for both the item row and its batch row.
        Dim id As Integer = Db.GetMaxID("[ItemID]", "[tblItemMaster]")
        ' MRP and SRate equal mrp, PRate and CRate are 80% of it, every tax rate is 0, and the HSN
        ' code is 0902. No stock history row is written.
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[MRP],[SRate],[PRate],[CRate],[IGST],[CGST],[SGST],[Cess],[SIncl],[ItemType],[Unit],[SaleUnit],[CRatio],[Expiry],[MnfID],[HSNCode],[Active]) VALUES(" &
                        id & ",'" & code & "','" & name & "'," & mrp & "," & mrp & "," & mrp * 0.8 & "," & mrp * 0.8 & ",0,0,0,0,'False','STOCK ITEM','NOS','NOS',1,'False',1,'0902','True')")
        ' The batch code is the item code, and the batch carries the item's rates with CRatio 1.
        Db.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[CRatio],[Active]) VALUES(" &
                        Db.GetMaxID("[BatchId]", "[tblBatch]") & ",'MNF','" & code & "'," & id & ",'" & code & "','" & name & "'," & mrp * 0.8 & "," & mrp * 0.8 & "," & mrp & "," & mrp & ",1,'True')")
    End Sub

    ' A code typed into the Batch Code cell of the grid's new row as the keyboard does: the cell's
    ' editor takes the text and marks the cell changed, then Return ends the edit and leaves the row.
    Private Sub TypeCode(ByVal dgv As DataGridView, ByVal code As String)
        ' The new row's BatchCode cell becomes current, so the editing below applies to that cell.
        dgv.CurrentCell = dgv.Rows(dgv.NewRowIndex).Cells("BatchCode")
        dgv.BeginEdit(True)
        ' EditingControl exists only after BeginEdit.
        dgv.EditingControl.Text = code
        dgv.NotifyCurrentCellDirty(True)
        dgv.EndEdit()
    End Sub

    ' Runs job; each window it waits in is handed to act, except an input box (its offer is taken)
    ' and a message box (answered with reply). Returns the texts of the message boxes.
    Private Function Answer(ByVal job As Action, ByVal act As Action(Of Form), Optional ByVal reply As DialogResult = DialogResult.OK) As List(Of String)
        ' A WinForms timer ticks on the UI thread, so it still fires while the job is blocked in a
        ' modal window's message loop.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                ' OpenForms is copied with ToList because act may close forms
                                ' during the loop.
                                For Each w As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Hidden and modeless forms are skipped, and message boxes are
                                    ' left for MessageBoxes.Answer to answer with reply.
                                    If Not w.Visible OrElse Not w.Modal OrElse w.GetType().Name = "MessageBoxForm" Then Continue For
                                    ' A form whose type is exactly Form is treated as an input box
                                    ' and accepted. When act is Nothing, other windows are left
                                    ' open.
                                    If w.GetType() Is GetType(Form) Then w.DialogResult = DialogResult.OK Else If act IsNot Nothing Then act(w)
                                Next
                            End Sub
        tm.Start()
        Try
            ' Runs the job, answers any message box with reply, and returns the texts shown.
            Return MessageBoxes.Answer(job, reply)
        Finally
            ' The timer stops in Finally, so no later window is handled after the job ends.
            tm.Stop()
            tm.Dispose()
        End Try
    End Function

    ' Runs job and reads the bar codes and the texts of the first page of the label preview it
    ' opens. Returns the codes read, left to right (a code shown twice may be read once), and the
    ' texts joined by |.
    Private Function Preview(ByVal job As Action) As Tuple(Of List(Of String), String)
        Dim codes As New List(Of String)
        Dim drawn As String = ""
        ' The preview must open without any message box.
        Assert.Empty(Answer(job, Sub(w)
                                     Dim p As frmLabelPreview = w
                                     Dim reader As New ZXing.BarcodeReader
                                     ' TryHarder makes the reader spend more effort per image, so
                                     ' printed codes are less likely to be missed.
                                     reader.Options.TryHarder = True
                                     ' DecodeMultiple returns Nothing when no code is found, which
                                     ' leaves codes empty.
                                     Dim found = reader.DecodeMultiple(p.Pages(0))
                                     ' Codes are ordered by the x position of each result's first
                                     ' point, which gives left-to-right order.
                                     If found IsNot Nothing Then codes.AddRange(found.OrderBy(Function(r) r.ResultPoints(0).X).Select(Function(r) r.Text))
                                     ' The texts are wrapped in | on both ends, so a Contains
                                     ' check matches whole fields only.
                                     drawn = "|" & String.Join("|", p.PrintedText) & "|"
                                     ' Closing the preview ends its modal wait, and with it the
                                     ' job.
                                     p.Close()
                                 End Sub))
        Return Tuple.Create(codes, drawn)
    End Function

    ' Transactions > Sales: a bill of the batch code saved (the print it may offer refused); the
    ' window stays open.
    Private Function SaveBill(ByVal code As String) As frmSales
        ' The Sales item is found by Name in the Transactions menu.
        Session.Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Name = "Sales").PerformClick()
        Dim f As frmSales = Session.Main.MdiChildren.OfType(Of frmSales).Last()
        ' The bill is typed only once both the salesman list and the doctor list have loaded.
        Pump.Until(Function() f.cboSalesMan.Items.Count > 0 AndAlso f.cboDoctor.Items.Count > 0)
        f.grd.Cell(f.grd.Rows - 1, frmSales.BCo).SetFocus()
        f.grd.Cell(f.grd.Rows - 1, frmSales.BCo).Text = code
        ' With no act, only input boxes are accepted. The No reply refuses the print the save may
        ' offer, and the messages are not checked.
        Answer(Sub() f.SaveToolStripButton.PerformClick(), Nothing, DialogResult.No)
        Return f
    End Function

    ' The bill saved, shown again and print-previewed in the scheme the window opens with (Thermal
    ' Print); returns the texts drawn, joined by |.
    Private Function PrintedBill(ByVal code As String) As String
        Dim f As frmSales = SaveBill(code)
        ' Prev brings back the saved bill before it is previewed.
        f.btnPrev.PerformClick()
        Dim drawn As String = ""
        Assert.Empty(Answer(Sub() f.PrintPreviewToolStripButton.PerformClick(),
                            Sub(w)
                                ' The preview window is a frmRollPrint, and the texts its voucher
                                ' drew are collected.
                                drawn = "|" & String.Join("|", CType(w, frmRollPrint).Voucher.PrintedText) & "|"
                                w.Close()
                            End Sub))
        f.Close()
        Return drawn
    End Function

    <Fact>
    Public Sub Query_analyser_shows_the_rows_of_a_select_the_count_of_an_update_and_the_error_of_a_bad_query()
        ' The query analyser is checked under the dealer login, where its menu item must be
        ' available.
        Session.Login("dealer", "dealer")
        Assert.True(Session.Main.QueryAnalyserToolStripMenuItem.Available)
        Session.Main.QueryAnalyserToolStripMenuItem.PerformClick()
        Dim f As frmControlPanel = Trader.My.MyProject.Forms.frmControlPanel
        f.txtQuery.Text = "SELECT [UserName],[Active] FROM [tblUser] WHERE [UserName] IN ('admin','trader') ORDER BY [UserId]"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnExecute.PerformClick()))
        ' Two users match, listed in UserId order.
        Assert.Equal("2 row(s)", f.lblStatus.Text)
        Assert.Equal({"admin", "trader"}, f.dgvResult.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("UserName").Value.ToString))
        ' A no-op update, so the count of touched rows (2) can be checked without changing any
        ' data.
        f.txtQuery.Text = "UPDATE [tblUser] SET [DisplayName]=[DisplayName] WHERE [UserName] IN ('dealer','trader')"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnExecute.PerformClick()))
        Assert.Equal("2 row(s) affected", f.lblStatus.Text)
        f.txtQuery.Text = "SELECT * FROM [tblNoSuchTable]"
        Dim shown As List(Of String) = MessageBoxes.Answer(Sub() f.btnExecute.PerformClick())
        ' A failing query shows exactly one message, which names the missing table, and the result
        ' grid is left empty.
        Assert.Contains("tblNoSuchTable", Assert.Single(shown))
        Assert.Equal(0, f.dgvResult.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub Barcode_print_previews_the_labels_of_two_batches_with_readable_bar_codes()
        SeedBatch("LB1001", "GREEN TEA", 120)
        SeedBatch("LB1002", "HONEY", 250)
        Session.Main.BarcodePrintToolStripMenuItem.PerformClick()
        Dim f As frmBarcodePrint = Trader.My.MyProject.Forms.frmBarcodePrint
        TypeCode(f.dgvLabels, "LB1001")
        TypeCode(f.dgvLabels, "LB1002")
        ' Row 1, the second code typed, gets its item name filled from the batch.
        Assert.Equal("HONEY", f.dgvLabels.Rows(1).Cells("ItemName").Value)
        ' An unknown batch code is refused with one message.
        Assert.Equal({"Invalid Batch Code"}, MessageBoxes.Answer(Sub() TypeCode(f.dgvLabels, "LB9999")))
        Dim p = Preview(Sub() f.btnPreview.PerformClick())
        Assert.Contains("|GREEN TEA|LB1001|MRP : 120.00|HONEY|LB1002|MRP : 250.00|", p.Item2)
        ' Two labels, with codes read left to right.
        Assert.Equal({"LB1001", "LB1002"}, p.Item1)
        Assert.Contains("|GREEN TEA|LB1001|MRP : 120.00|HONEY|LB1002|MRP : 250.00|", p.Item2)
        f.Close()
    End Sub

    <Fact>
    Public Sub Label_print_previews_a_label_for_each_unit_of_a_purchase_bill()
        SeedBatch("LP2001", "BASMATI RICE", 90)
        SeedBatch("LP2002", "SUGAR", 45)
        Dim vid As Integer = Db.GetMaxID("[VchID]", "[tblPurchase]")
        ' A purchase header dated today, which is expected to head the label window's list of
        ' bills.
        Db.ExecuteQuery("INSERT INTO [tblPurchase]([VchID],[VchNo],[VchType],[ParentVoucher],[VchDate],[Party]) VALUES(" & vid & ",'LP-7','Purchase','Purchase','" & Today.ToString("yyyy-MM-dd") & "','LABEL SUPPLIER')")
        ' LP2001 is bought 2 units and LP2002 1 unit, so three labels are expected.
        Db.ExecuteQuery("INSERT INTO [tblPurchaseDetails]([VchID],[SlNo],[BatchCode],[ItemName],[MRP],[Qty]) VALUES(" & vid & ",1,'LP2001','BASMATI RICE',90,2),(" & vid & ",2,'LP2002','SUGAR',45,1)")
        ' The label print flag is set before the main menu is turned off and on, and the item is
        ' checked for availability after that.
        GLabelPrinting = True
        Try
            Session.Main.mnuMain.Enabled = False
            Session.Main.mnuMain.Enabled = True
            Assert.True(Session.Main.LabelPrintToolStripMenuItem.Available)
            Session.Main.LabelPrintToolStripMenuItem.PerformClick()
            Dim f As frmLabelPrint = Trader.My.MyProject.Forms.frmLabelPrint
            Assert.StartsWith("LP-7 - LABEL SUPPLIER", f.cboPurchase.Text)
            f.btnShow.PerformClick()
            Dim p = Preview(Sub() f.btnPreview.PerformClick())
            ' Distinct, because a code printed twice may be read once.
            Assert.Equal({"LP2001", "LP2002"}, p.Item1.Distinct())
            ' The BASMATI RICE label appears twice, once per unit bought, and then the single
            ' SUGAR label.
            Assert.Contains("|BASMATI RICE|LP2001|MRP : 90.00|BASMATI RICE|LP2001|MRP : 90.00|SUGAR|LP2002|MRP : 45.00|", p.Item2)
            f.Close()
        Finally
            ' The flag is reset even if an assertion fails.
            GLabelPrinting = False
        End Try
    End Sub

    <Fact>
    Public Sub Barcode_manager_finds_a_batch_and_shows_its_code_as_a_bar_code()
        SeedBatch("BM3001", "COCONUT OIL", 180)
        Session.Main.BarcodeManagerToolStripMenuItem.PerformClick()
        Dim f As frmBarcodeManager = Trader.My.MyProject.Forms.frmBarcodeManager
        ' Lowercase text finds "COCONUT OIL", and only that one batch.
        f.txtSearch.Text = "coconut"
        Assert.Equal(1, f.dgvBatch.Rows.Count)
        Assert.Equal("BM3001", f.dgvBatch.Rows(0).Cells("Batch Code").Value)
        Assert.Equal("BM3001", f.lblCode.Text)
        ' The picture is decoded as a bar code and must give back the batch code.
        Assert.Equal("BM3001", New ZXing.BarcodeReader().Decode(CType(f.picBarcode.Image, Drawing.Bitmap)).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub A_template_stored_by_the_print_manager_changes_the_printed_bill()
        SeedBatch("PM4001", "GINGER TEA", 60)
        Dim template As String = Path.Combine(Path.GetTempPath(), "pm-thermal.xml")
        ' A layout file: the DataSet named Layout with a table named Column, whose rows give a
        ' field, a caption and a width.
        Dim ds As New DataSet("Layout")
        Dim dt As DataTable = ds.Tables.Add("Column")
        dt.Columns.Add("Field") : dt.Columns.Add("Caption") : dt.Columns.Add("Width")
        ' Item Name is printed under the caption Particulars, and Net Amount under Value.
        dt.Rows.Add("Item Name", "Particulars", 50)
        dt.Rows.Add("Net Amount", "Value", 20)
        ds.WriteXml(template)
        Session.Main.PrintManagerToolStripMenuItem.PerformClick()
        Dim m As frmPrintManager = Trader.My.MyProject.Forms.frmPrintManager
        m.cboVchType.SelectedItem = "Sales"
        m.cboScheme.SelectedItem = "Thermal Print"
        m.txtFile.Text = template
        ' A file under the startup folder, named from the voucher type and scheme, which the test
        ' expects the bill print to have left behind.
        Dim cached As String = Application.StartupPath & "\Resources\DEMO\Sales_ThermalWSPrint.xml"
        Try
            Assert.Empty(MessageBoxes.Answer(Sub() m.btnSave.PerformClick()))
            Assert.Equal("Sales", m.dgvScheme.Rows(0).Cells("VchType").Value)
            Assert.Equal("Thermal Print", m.dgvScheme.Rows(0).Cells("Scheme").Value)
            m.Close()
            Dim drawn As String = PrintedBill("PM4001")
            ' The captions come first, then the item's name and its net amount: one unit at 60
            ' with no tax.
            Assert.Contains("|Particulars|Value|GINGER TEA|60.00|", drawn)
            Assert.True(File.Exists(cached))
        Finally
            ' The scheme table is emptied and the file deleted in Finally, so later bills print
            ' without this template.
            Db.ExecuteQuery("DELETE FROM [tblPrintScheme]")
            File.Delete(cached)
        End Try
    End Sub

    <Fact>
    Public Sub The_message_saved_in_the_message_window_is_printed_on_the_bill()
        SeedBatch("MS5001", "LEMON SODA", 20)
        Session.Main.MessageToolStripMenuItem.PerformClick()
        Dim m As frmMsg = Trader.My.MyProject.Forms.frmMsg
        m.txtMessage.Text = "Thank you, visit again"
        ' Saving the message shows one confirmation.
        Assert.Equal({"Message Saved"}, MessageBoxes.Answer(Sub() m.btnSave.PerformClick()))
        m.Close()
        ' The message is printed only while this flag is set. It is reset in Finally.
        GPrintMessage = True
        Try
            ' The message text is followed directly by the next printed text, which starts with
            ' "For ".
            Assert.Contains("|Thank you, visit again|For ", PrintedBill("MS5001"))
        Finally
            GPrintMessage = False
        End Try
    End Sub

    <Fact>
    Public Sub Live_app_sync_writes_the_users_file_and_shows_the_error_of_the_failed_upload()
        Session.EnsureAdmin()
        Dim users As String = Path.Combine(Application.StartupPath, "User.xml")
        ' Removed first, so the check at the end proves that Sync wrote it.
        File.Delete(users)
        Session.Main.WebAPIToolStripMenuItem.PerformClick()
        Dim f As frmWebAPI = Trader.My.MyProject.Forms.frmWebAPI
        f.txtFTPUser.Text = "shop"
        f.txtFTPPassword.Text = "secret"
        ' A closed port of this machine: no remote host is reached.
        f.txtLiveAppUrl.Text = "127.0.0.1:1"
        Assert.Equal({"Settings Saved"}, MessageBoxes.Answer(Sub() f.btnSave.PerformClick()))
        ' The URL is stored in tblSettings under the LiveAppUrl key.
        Assert.Equal("127.0.0.1:1", Db.GetValue("SELECT [KeyValue] FROM [tblSettings] WHERE [KeyName]='LiveAppUrl'"))
        ' Sync shows one message, the connection error.
        Assert.Equal({"Unable to connect to the remote server"}, MessageBoxes.Answer(Sub() f.btnSync.PerformClick()))
        Dim ds As New DataSet
        ' The users file is written even though the upload failed, and it lists the dealer user.
        ds.ReadXml(users)
        Assert.Contains("dealer", ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("UserName").ToString))
        f.Close()
    End Sub

    <Fact>
    Public Sub E_way_bill_saves_the_party_and_items_of_a_sales_bill_as_json()
        SeedBatch("EW6001", "GREEN CHILLI", 40)
        ' The bill is saved and its window closed before the e-way bill window opens.
        SaveBill("EW6001").Close()
        ' The number of the newest sale, the bill just saved.
        Dim no As String = Db.GetValue("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=" & Db.GetID("SELECT MAX([InvId]) FROM [tblSales]"))
        Session.Main.EWayBillToolStripMenuItem.PerformClick()
        Dim f As frmEwayBill = Trader.My.MyProject.Forms.frmEwayBill
        ' The bills are listed as "number - ...", and the newest is shown first.
        Assert.StartsWith(no & " - ", f.cboBill.Text)
        f.btnShow.PerformClick()
        ' A fresh temp file name for each run; "N" formats the Guid as 32 digits with no hyphens.
        Dim json As String = Path.Combine(Path.GetTempPath(), "ewb-" & Guid.NewGuid().ToString("N") & ".json")
        f.txtFile.Text = json
        Assert.Equal({"E-Way Bill saved as " & json}, MessageBoxes.Answer(Sub() f.btnExport.PerformClick()))
        Dim bill As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(File.ReadAllText(json))
        Assert.Equal(no, bill("docNo").ToString)
        Assert.Equal("URP", bill("toGstin").ToString)
        ' One unit at 40 with no tax.
        Assert.Equal(40.0, CDbl(bill("totInvValue")))
        Dim item = Assert.Single(bill("itemList"))
        Assert.Equal("GREEN CHILLI", item("productName").ToString)
        ' The HSN code that SeedBatch wrote into the item master.
        Assert.Equal("0902", item("hsnCode").ToString)
        Assert.Equal(1.0, CDbl(item("quantity")))
        f.Close()
        File.Delete(json)
    End Sub
End Class
