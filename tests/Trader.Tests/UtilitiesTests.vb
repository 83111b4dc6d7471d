Imports System.IO

' The utilities of the Utilities menu: query analyser, print manager, bar code and label prints,
' bar code manager, bill message, live app sync and e-way bill.
<Collection("Server")>
Public Class UtilitiesTests
    Private ReadOnly Db As New clsdbConnect("")

    ' A batch of a new item, with its MRP.
    Private Sub SeedBatch(ByVal code As String, ByVal name As String, ByVal mrp As Double)
        Session.EnsureAdmin()
        Dim id As Integer = Db.GetMaxID("[ItemID]", "[tblItemMaster]")
        Db.ExecuteQuery("INSERT INTO [tblItemMaster]([ItemID],[ItemCode],[ItemName],[MRP],[SRate],[PRate],[CRate],[IGST],[CGST],[SGST],[Cess],[SIncl],[ItemType],[Unit],[SaleUnit],[CRatio],[Expiry],[MnfID],[HSNCode],[Active]) VALUES(" &
                        id & ",'" & code & "','" & name & "'," & mrp & "," & mrp & "," & mrp * 0.8 & "," & mrp * 0.8 & ",0,0,0,0,'False','STOCK ITEM','NOS','NOS',1,'False',1,'0902','True')")
        Db.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[CRatio],[Active]) VALUES(" &
                        Db.GetMaxID("[BatchId]", "[tblBatch]") & ",'MNF','" & code & "'," & id & ",'" & code & "','" & name & "'," & mrp * 0.8 & "," & mrp * 0.8 & "," & mrp & "," & mrp & ",1,'True')")
    End Sub

    ' A code typed into the Batch Code cell of a new row of a label grid.
    Private Sub TypeCode(ByVal dgv As DataGridView, ByVal code As String)
        dgv.Rows(dgv.Rows.Add()).Cells("BatchCode").Value = code
    End Sub

    ' Runs job and, while the label preview it opens is shown, reads the bar codes and the texts of
    ' its first page, then closes it. Returns the codes read, left to right (a code shown twice may
    ' be read once), and the texts joined by |.
    Private Function Preview(ByVal job As Action) As Tuple(Of List(Of String), String)
        Dim codes As New List(Of String)
        Dim drawn As String = ""
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each w As frmLabelPreview In Application.OpenForms.OfType(Of frmLabelPreview).ToList()
                                    If w.Visible Then
                                        Dim reader As New ZXing.BarcodeReader
                                        reader.Options.TryHarder = True
                                        Dim found = reader.DecodeMultiple(w.Pages(0))
                                        If found IsNot Nothing Then codes.AddRange(found.OrderBy(Function(r) r.ResultPoints(0).X).Select(Function(r) r.Text))
                                        drawn = "|" & String.Join("|", w.PrintedText) & "|"
                                        w.Close()
                                    End If
                                Next
                            End Sub
        tm.Start()
        Try
            Assert.Empty(MessageBoxes.Answer(job))
        Finally
            tm.Stop()
            tm.Dispose()
        End Try
        Return Tuple.Create(codes, drawn)
    End Function

    <Fact>
    Public Sub Query_analyser_shows_the_rows_of_a_select_the_count_of_an_update_and_the_error_of_a_bad_query()
        Session.Login("dealer", "dealer")
        Assert.True(Session.Main.QueryAnalyserToolStripMenuItem.Available)
        Session.Main.QueryAnalyserToolStripMenuItem.PerformClick()
        Dim f As frmControlPanel = Trader.My.MyProject.Forms.frmControlPanel
        f.txtQuery.Text = "SELECT [UserName],[Active] FROM [tblUser] WHERE [UserName] IN ('admin','trader') ORDER BY [UserId]"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnExecute.PerformClick()))
        Assert.Equal("2 row(s)", f.lblStatus.Text)
        Assert.Equal({"admin", "trader"}, f.dgvResult.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("UserName").Value.ToString))
        f.txtQuery.Text = "UPDATE [tblUser] SET [DisplayName]=[DisplayName] WHERE [UserName] IN ('dealer','trader')"
        Assert.Empty(MessageBoxes.Answer(Sub() f.btnExecute.PerformClick()))
        Assert.Equal("2 row(s) affected", f.lblStatus.Text)
        f.txtQuery.Text = "SELECT * FROM [tblNoSuchTable]"
        Dim shown As List(Of String) = MessageBoxes.Answer(Sub() f.btnExecute.PerformClick())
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
        Assert.Equal("HONEY", f.dgvLabels.Rows(1).Cells("ItemName").Value)
        Dim p = Preview(Sub() f.btnPreview.PerformClick())
        Assert.Contains("|GREEN TEA|LB1001|MRP : 120.00|HONEY|LB1002|MRP : 250.00|", p.Item2)
        Assert.Equal({"LB1001", "LB1002"}, p.Item1)
        Assert.Contains("|GREEN TEA|LB1001|MRP : 120.00|HONEY|LB1002|MRP : 250.00|", p.Item2)
        f.Close()
    End Sub

    <Fact>
    Public Sub Label_print_previews_a_label_for_each_unit_of_a_purchase_bill()
        SeedBatch("LP2001", "BASMATI RICE", 90)
        SeedBatch("LP2002", "SUGAR", 45)
        Dim vid As Integer = Db.GetMaxID("[VchID]", "[tblPurchase]")
        Db.ExecuteQuery("INSERT INTO [tblPurchase]([VchID],[VchNo],[VchType],[ParentVoucher],[VchDate],[Party]) VALUES(" & vid & ",'LP-7','Purchase','Purchase','" & Today.ToString("yyyy-MM-dd") & "','LABEL SUPPLIER')")
        Db.ExecuteQuery("INSERT INTO [tblPurchaseDetails]([VchID],[SlNo],[BatchCode],[ItemName],[MRP],[Qty]) VALUES(" & vid & ",1,'LP2001','BASMATI RICE',90,2),(" & vid & ",2,'LP2002','SUGAR',45,1)")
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
            Assert.Equal({"LP2001", "LP2002"}, p.Item1.Distinct())
            Assert.Contains("|BASMATI RICE|LP2001|MRP : 90.00|BASMATI RICE|LP2001|MRP : 90.00|SUGAR|LP2002|MRP : 45.00|", p.Item2)
            f.Close()
        Finally
            GLabelPrinting = False
        End Try
    End Sub

    <Fact>
    Public Sub Barcode_manager_finds_a_batch_and_shows_its_code_as_a_bar_code()
        SeedBatch("BM3001", "COCONUT OIL", 180)
        Session.Main.BarcodeManagerToolStripMenuItem.PerformClick()
        Dim f As frmBarcodeManager = Trader.My.MyProject.Forms.frmBarcodeManager
        f.txtSearch.Text = "coconut"
        Assert.Equal(1, f.dgvBatch.Rows.Count)
        Assert.Equal("BM3001", f.dgvBatch.Rows(0).Cells("Batch Code").Value)
        Assert.Equal("BM3001", f.lblCode.Text)
        Assert.Equal("BM3001", New ZXing.BarcodeReader().Decode(CType(f.picBarcode.Image, Drawing.Bitmap)).Text)
        f.Close()
    End Sub
End Class
