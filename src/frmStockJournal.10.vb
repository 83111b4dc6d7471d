' Loads a saved voucher's header from tblSales and its lines from tblSalesDetails into the form's
' controls and FlexCell grid, then reacts to edits by re-pricing, re-taxing or recalculating rows.
' Every handler treats grid row 0 as the header, rows 1 to Rows-2 as item lines and the last row
' as the empty entry row, so loops run 1 To grd.Rows - 2. Per-row changes go through
' Calculation(row), and whole-bill changes go through Summation or BillType. Party and item
' lookups open the search and item forms with the typed key and Me, so the chosen record can come
' back to this form. A BackgroundWorker fills the salesman table and the printer list off the UI
' thread.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports FlexCell
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing.Printing
Imports System.Security.Cryptography.X509Certificates
Imports System.Management
Imports Newtonsoft
Imports Newtonsoft.Json
Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NewEntry runs first, then the header and the lines are written in turn. Rows are appended
    ''' and written from row 1, so the trailing entry row stays empty only if the grid holds just
    ''' the header and entry row beforehand. For example, 2 rows plus 3 detail lines gives Rows = 5,
    ''' fills rows 1 to 3 and leaves row 4 as the entry row.
    ''' </summary>
    Sub LoadInvoice(ByVal ID As Integer)
        NewEntry()
        Dim Str As String
        ' The header is looked up by the integer InvId. Should several rows match, the loop below
        ' leaves the last one's values on screen.
        Str = "SELECT [InvId],[InvNo],[AN],[InvDate],[VchType],[MOP],[TaxType],[TaxMode],[BillType],[State]," _
       & "[LedgerId],[Party],[PriceList],[Qty],[Free],[GrossAmt],[iDiscount],[Amount],[CGSTAmt]," _
       & "[SGSTAmt],[IGSTAmt],[CessAmt],[FloodCessAmt],[TaxAmt],[NetAmt],[DiscountPer],[Discount]," _
       & "[OtherExpense],[RoundOff],[SalesManId],[SalesMan],[CostCenterId],[CostCenter],[Counter]," _
       & "[Taxable],[NonTaxable],[BillAmt],[Narration],[Address],[MobileNo],[PartyGSTIN],[Supply]," _
       & "[Cancelled],[Cash],[CardAmount],[UPIAmount],[Balance],[BankLedgerId],[BankLedger],[PayMethod],[CardScheme],[DeliveryAddress]," _
       & "[PlaceOfSupply],[VehicleNo],[DeliveryDateTime],[TransportationMode],[QuickReceipt]," _
       & "[Agent],[CommAmt],[Profit],[UserId],[Date],[Processed] FROM [tblSales] WHERE [InvId]=" & ID


        Dim dt As DataSet

        dt = obj.ExcuteSelectQuery(Str, False)

        For Each dr As DataRow In dt.Tables(0).Rows
            ' Any exception while setting the payment mode is ignored, so the rest of the header
            ' still loads.
            Try
                cboMOP.Text = dr("MOP").ToString()

            Catch ex As Exception

            End Try

            cboTaxType.Text = dr("TaxType").ToString()
            cboBillType.Text = dr("BillType").ToString()
            cboState.Text = dr("State").ToString()
            lblSupply.Text = dr("Supply").ToString()
            cboPriceList.Text = dr("PriceList").ToString()

            ' Quantities are rounded to GQtyRound places and then formatted. Math.Round rounds a
            ' midpoint to even, so 2.125 at 2 places shows as 2.12 before FixQFormat is applied.
            lblQty.Text = Math.Round(Val(dr("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(dr("Free")), GQtyRound).ToString(FixQFormat)

            lblGrossAmt.Text = Math.Round(Val(dr("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The item discount is shown with a fixed two decimals and does not use
            ' GCurrencyRound, unlike the amounts around it.
            lblItemDiscount.Text = Val(dr("iDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(dr("Amount")), GCurrencyRound).ToString(FixCFormat)

            lblCGSTAmt.Text = Math.Round(Val(dr("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblSGSTAmt.Text = Math.Round(Val(dr("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblIGSTAmt.Text = Math.Round(Val(dr("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblCessAmt.Text = Math.Round(Val(dr("CessAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = Math.Round(Val(dr("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = Math.Round(Val(dr("Taxable")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = Math.Round(Val(dr("NonTaxable")), GCurrencyRound).ToString(FixCFormat)

            lblNetAmt.Text = Math.Round(Val(dr("NetAmt")), GCurrencyRound).ToString(FixCFormat)

            ' DiscountPer and RoundOff are assigned as plain numbers, so they show without a fixed
            ' number of decimals.
            txtDiscountPer.Text = Val(dr("DiscountPer"))
            txtDiscount.Text = Val(dr("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(dr("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = Val(dr("RoundOff"))

            txtNarration.Text = dr("Narration").ToString()
            cboSalesMan.Text = dr("SalesMan").ToString()
            cboCostCenter.Text = dr("CostCenter").ToString()

            ' The label shows the bill amount rounded to GBillAmtRound, while its Tag keeps the
            ' unrounded stored value as text.
            lblTotal.Text = Math.Round(Val(dr("BillAmt")), GBillAmtRound).ToString(FixBFormat)
            lblTotal.Tag = Val(dr("BillAmt")).ToString()
            ' Credit bills always show the party. Other modes show it unless it is the general
            ' customer placeholder, which leaves txtParty as NewEntry left it.
            If dr("MOP").ToString = "Credit" Then
                txtParty.Text = dr("Party").ToString

            Else
                If dr("Party").ToString <> "<GENERAL CUSTOMER>" Then
                    txtParty.Text = dr("Party").ToString
                End If
            End If

            ' DataRow column lookup ignores case, so "LedgerID" finds the selected [LedgerId]
            ' column; the ledger id rides in the Tag beside the party name.
            txtParty.Tag = dr("LedgerID").ToString()

        Next

        ' Lines are read in SlNo order so grid rows follow the stored line order.
        Str = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[HSNCode],[Qty]," _
         & "[Free],[PRate],[Rate],[CRate],[MRP],[GrossAmt],[CGSTPer],[CGSTAmt],[SGSTPer],[SGSTAmt],[IGSTPer]," _
         & "[IGSTAmt],[CessPer],[CessAmt],[iDiscountPer],[iDiscount],[ExpDate],[Amount],[Taxable]," _
         & "[NonTaxable],[TaxPer],[TaxAmt],[NetAmt],[blnTaxInc],[blnExp],[ItemType],[Unit],[CommPer]" _
         & " FROM [tblSalesDetails] WHERE [InvId]=" & ID & " ORDER BY [SlNo]"

        Dim LoopCnt As Integer, RowCnt As Integer

        dt = obj.ExcuteSelectQuery(Str, False)
        LoopCnt = 1
        RowCnt = dt.Tables(0).Rows.Count
        grd.Rows += RowCnt
        For Each dr As DataRow In dt.Tables(0).Rows
            ' iLoad stays True while cells are written and is cleared once after the loop, before
            ' Summation.
            iLoad = True

            With grd
                ' Fixed grid columns used throughout this form are 1 BatchId, 2 ItemId, 3
                ' ItemCode, 4 ItemName, 5 BatchCode and 6 ExpDate; the other columns use named
                ' constants.
                .Cell(LoopCnt, 1).Text = dr("BatchId").ToString()
                .Cell(LoopCnt, BCT).Text = dr("BatchType").ToString()
                .Cell(LoopCnt, 5).Text = dr("BatchCode").ToString()

                .Cell(LoopCnt, 2).Text = dr("ItemId").ToString()
                .Cell(LoopCnt, 3).Text = dr("ItemCode").ToString()
                .Cell(LoopCnt, 4).Text = dr("ItemName").ToString()
                .Cell(LoopCnt, HSN).Text = dr("HSNCode").ToString()
                .Cell(LoopCnt, Qty).Text = Math.Round(Val(dr("Qty")), GQtyRound).ToString(FixQFormat)
                .Cell(LoopCnt, Free).Text = Math.Round(Val(dr("Free")), GQtyRound).ToString(FixQFormat)
                .Cell(LoopCnt, PRat).Text = Math.Round(Val(dr("PRate")), GPriceRound).ToString(FixPFormat)
                .Cell(LoopCnt, Rat).Text = Math.Round(Val(dr("Rate")), GPriceRound).ToString(FixPFormat)
                .Cell(LoopCnt, MRP).Text = Math.Round(Val(dr("MRP")), GPriceRound).ToString(FixPFormat)
                .Cell(LoopCnt, CRat).Text = Math.Round(Val(dr("CRate")), GPriceRound).ToString(FixPFormat)
                .Cell(LoopCnt, GroAmt).Text = Math.Round(Val(dr("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                ' The discount percent and tax percent are copied as stored text, without rounding
                ' or formatting.
                .Cell(LoopCnt, DisPer).Text = dr("iDiscountPer").ToString()
                .Cell(LoopCnt, DisAmt).Text = Math.Round(Val(dr("iDiscount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, 6).Text = dr("ExpDate").ToString()
                .Cell(LoopCnt, Amt).Text = Math.Round(Val(dr("Amount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, txbl).Text = Math.Round(Val(dr("Taxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, Ntxbl).Text = Math.Round(Val(dr("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, CPer).Text = Val(dr("CGSTPer")).ToString("0.00")
                .Cell(LoopCnt, CAmt).Text = Math.Round(Val(dr("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, SPer).Text = Val(dr("SGSTPer")).ToString("0.00")
                .Cell(LoopCnt, SAmt).Text = Math.Round(Val(dr("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, IPer).Text = Val(dr("IGSTPer")).ToString("0.00")
                .Cell(LoopCnt, IAmt).Text = Math.Round(Val(dr("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, CSPer).Text = Val(dr("CessPer")).ToString("0.00")
                .Cell(LoopCnt, CSAmt).Text = Math.Round(Val(dr("CessAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, TPer).Text = dr("TaxPer").ToString()
                .Cell(LoopCnt, TaxAmt).Text = Math.Round(Val(dr("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, NetAmt).Text = Math.Round(Val(dr("NetAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(LoopCnt, TaxInc).Text = dr("blnTaxInc").ToString()
                .Cell(LoopCnt, Exp).Text = dr("blnExp").ToString()
                .Cell(LoopCnt, ItTp).Text = dr("ItemType").ToString()
                .Cell(LoopCnt, Unt).Text = dr("Unit").ToString()

                LoopCnt = LoopCnt + 1
            End With

        Next

        iLoad = False
        ' The totals bar SaveVoucher reads is summed from the loaded lines.
        Summation()

    End Sub

    ''' <summary>
    ''' Price list changes only act when GPriceList is on. In barcode mode rates come per batch,
    ''' keyed by the BatchCode in column 5; otherwise they come per item, keyed by the ItemId in
    ''' column 2. "&lt;NONE&gt;" restores the master SRate, while any other list is applied row by
    ''' row through PriceListBatchLoad or PriceListLoad.
    ''' </summary>
    Private Sub cboPriceList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPriceList.SelectedIndexChanged
        Dim i As Integer
        If GPriceList = True Then
            If BarCode = True Then
                If cboPriceList.Text = "<NONE>" Then
                    For i = 1 To grd.Rows - 2
                        ' If several batches share a code, the last SRate returned wins. If none
                        ' match, the rate is left as it was, and Calculation still reruns the row.
                        Dim DtTmp As DataTable = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & grd.Cell(i, 5).Text.Replace("'", "''") & "'", False)

                        For Each DRow As DataRow In DtTmp.Rows
                            grd.Cell(i, Rat).Text = DRow.Item("SRate").ToString
                        Next
                        Calculation(i)
                    Next
                Else
                    For i = 1 To grd.Rows - 2
                        Dim TmpItemID As Integer = Val(grd.Cell(i, 2).Text)

                        PriceListBatchLoad(i, TmpItemID)
                    Next
                End If
            Else
                If cboPriceList.Text = "<NONE>" Then
                    For i = 1 To grd.Rows - 2
                        ' The item id is compared as a quoted string taken from column 2.
                        Dim DtTmp As DataTable = obj.GetDataTable("SELECT [SRate] FROM [tblItemMaster] WHERE [ItemID]='" & grd.Cell(i, 2).Text.Replace("'", "''") & "'", False)
                        For Each DRow As DataRow In DtTmp.Rows
                            grd.Cell(i, Rat).Text = DRow.Item("SRate").ToString
                        Next
                        Calculation(i)
                    Next
                Else
                    For i = 1 To grd.Rows - 2
                        Dim TmpItemID As Integer = Val(grd.Cell(i, 2).Text)

                        PriceListLoad(i, TmpItemID)
                    Next
                End If
            End If
        End If
    End Sub



    ''' <summary>
    ''' Clearing the party resets the bill to the company's own state, with no GSTIN. The supply
    ''' check runs after cboState is set, so it gives INTERSTATE only if the combo does not take
    ''' GCompanyState as its text. BillType is then reapplied.
    ''' </summary>
    Private Sub txtParty_TextChanged(sender As Object, e As EventArgs) Handles txtParty.TextChanged

        If txtParty.Text = "" Then
            cboState.Text = GCompanyState
            PartyGSTIN = ""
            If GCompanyState <> cboState.Text Then
                lblSupply.Text = "INTERSTATE"
            Else
                lblSupply.Text = "INTRASTATE"
            End If
            BillType()
        End If

    End Sub

    ''' <summary>
    ''' A letter or digit typed in the party box opens the shared default frmPartySearch instance
    ''' seeded with that key. Sales returns search customers and do so only while GPartySearch is
    ''' off; every other voucher searches suppliers.
    ''' </summary>
    Private Sub txtParty_KeyPress(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParty.KeyPress
        If Char.IsLetterOrDigit(e.KeyChar) Then
            If e.KeyChar = " " Then

            Else
                frmPartySearch.MdiParent = Me.MdiParent
                If ParentVoucher = "SalesReturn" Then
                    If Not GPartySearch Then
                        frmPartySearch.LoadWindow("Customer")
                        frmPartySearch.Search(e.KeyChar, Me)
                        frmPartySearch.Show()
                        frmPartySearch.Activate()
                    End If
                Else
                    frmPartySearch.LoadWindow("Supplier")
                    frmPartySearch.Search(e.KeyChar, Me)
                    frmPartySearch.Show()
                    frmPartySearch.Activate()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' With GPartySearch on in a sales return, typing does not open the search. F7 opens the
    ''' customer search instead, with no seed key.
    ''' </summary>
    Private Sub txtParty_KeyUp(sender As Object, e As KeyEventArgs) Handles txtParty.KeyUp
        If ParentVoucher = "SalesReturn" Then
            If GPartySearch Then
                If e.KeyData = Keys.F7 Then
                    frmPartySearch.MdiParent = Me.MdiParent
                    frmPartySearch.LoadWindow("Customer")
                    frmPartySearch.Search(Nothing, Me)
                    frmPartySearch.Show()
                    frmPartySearch.Activate()
                    Exit Sub
                End If
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both searches act only in column 3 (item code). In advanced search mode a letter or digit
    ''' opens item search seeded with that key; in barcode mode a space opens batch search. Any
    ''' exception, such as one from the active cell, is ignored.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        Try
            If AdvancedSearch Then
                If grd.ActiveCell.Col = 3 Then
                    If Char.IsLetterOrDigit(e.KeyChar) Then
                        frmItemSearch.MdiParent = Me.MdiParent
                        frmItemSearch.Search(e.KeyChar, Me, "StockJournal")
                        frmItemSearch.Show()
                        frmItemSearch.Activate()
                    End If
                End If
            End If
            If BarCode Then
                If grd.ActiveCell.Col = 3 Then
                    If e.KeyChar = " " Then
                        frmBatchSearch.MdiParent = Me.MdiParent
                        frmBatchSearch.Search(e.KeyChar, Me, "StockJournal")
                        frmBatchSearch.Show()
                        frmBatchSearch.Activate()
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' F3 in the item code column opens a new, empty item form under frmMain. F4 on any column
    ''' opens the current row's item for editing, but only when column 2 holds a nonzero item id.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If Me.grd.ActiveCell.Col = 3 Then
            If e.KeyCode = Keys.F3 Then
                Dim f As New frmItem
                f.MdiParent = frmMain
                f.LoadWindow(False, 0, True, Me)
                f.Show()
                f.Activate()
            End If
        End If
        If e.KeyCode = Keys.F4 Then
            Dim ItemID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 2).Text)
            If ItemID <> 0 Then
                Dim f As New frmItem
                f.MdiParent = frmMain
                f.LoadWindow(True, ItemID, True, Me)
                f.Show()
                f.Activate()
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            ' Only item rows can be deleted, never the header or the trailing entry row.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                grd.Row(grd.ActiveCell.Row).Delete()
                Summation()
            End If
        End If
    End Sub
    ''' <summary>
    ''' KeyUp fires for every key, including arrows. Moving into a Qty, Rate or discount cell
    ''' therefore recalculates the row just as typing in it does.
    ''' </summary>
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in the taxable column sends focus to the item code cell of the entry row, so
            ' that the next line can be typed.
            If Me.grd.ActiveCell.Col = txbl Then grd.Cell(grd.Rows - 1, 3).SetFocus()
        End If
        If grd.ActiveCell.Col = Qty Or grd.ActiveCell.Col = Rat Or grd.ActiveCell.Col = DisPer Then
            Calculation(grd.ActiveCell.Row)
        End If
        If grd.ActiveCell.Col = DisAmt Then
            ' An edited discount amount is passed to CalculateRevDis before the row runs through
            ' Calculation.
            CalculateRevDis(grd.ActiveCell.Row)
            Calculation(grd.ActiveCell.Row)
        End If
        If grd.ActiveCell.Col = Free Then
            Summation()
        End If
        ' Physical stock turns the counted quantity into stock in or out. StockAdjust also points
        ' Qty at this row's column before recalculating, so a rate change goes through it too.
        If ParentVoucher = "PhysicalStock" And (grd.ActiveCell.Col = AQt Or grd.ActiveCell.Col = Rat) Then StockAdjust(grd.ActiveCell.Row)
        ' The price calculator percentages set S.Rate and MRP from P.Rate.
        If grd.ActiveCell.Col = SRP Or grd.ActiveCell.Col = 16 Then AutoPerCal(grd.ActiveCell.Row)
    End Sub
    ''' <summary>
    ''' Each item row is re-taxed, then recalculated, and BillType is reapplied once at the end.
    ''' "&lt;NONE&gt;" zeroes every percentage. "GST" loads rates from the item master: same state
    ''' as the company gives CGST and SGST with IGST 0, and another state gives IGST alone. For
    ''' example, IGST 18 with CGST 9 and SGST 9 gives C 9, S 9, I 0 within the state, and the total
    ''' percent is 18 either way. Any other tax type leaves the percentages as they are but still
    ''' recalculates.
    ''' </summary>
    Private Sub cboTaxType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTaxType.SelectedIndexChanged
        Dim i As Integer

        For i = 1 To grd.Rows - 2
            If cboTaxType.Text = "<NONE>" Then
                grd.Cell(i, CPer).Text = 0
                grd.Cell(i, SPer).Text = 0
                grd.Cell(i, IPer).Text = 0
                grd.Cell(i, CSPer).Text = 0
                grd.Cell(i, TPer).Text = 0
            Else

                Dim Str As String
                Str = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [tblItemMaster].[ItemID]=" & Val(grd.Cell(i, 2).Text)
                Dim dt As DataSet

                dt = obj.ExcuteSelectQuery(Str, False)

                For Each dr As DataRow In dt.Tables(0).Rows

                    If cboTaxType.Text = "GST" Then
                        grd.Cell(i, TPer).Text = dr("IGST").ToString()

                        If cboState.Text = GCompanyState Then
                            grd.Cell(i, IPer).Text = 0
                            grd.Cell(i, CPer).Text = Val(dr("CGST")).ToString
                            grd.Cell(i, SPer).Text = Val(dr("SGST")).ToString
                        Else
                            grd.Cell(i, IPer).Text = Val(dr("IGST")).ToString
                            grd.Cell(i, CPer).Text = 0
                            grd.Cell(i, SPer).Text = 0
                        End If

                        grd.Cell(i, CSPer).Text = Val(dr("Cess")).ToString
                    End If


                Next

            End If


            Calculation(i)

        Next

        BillType()

    End Sub
    ''' <summary>
    ''' The whole grid is exported to an .xls file named by default after VchName. It carries two
    ''' report titles: the company name and the form caption. Errors are shown in a message box.
    ''' </summary>
    Private Sub ExcelToolStripButton_Click(sender As Object, e As System.EventArgs) Handles ExcelToolStripButton.Click

        Try
            Dim Svf As New SaveFileDialog
            Dim Location As String
            Svf.Filter = "Excel files (*.XLS)|*.xls"
            Svf.FileName = VchName
            If Svf.ShowDialog = Windows.Forms.DialogResult.OK Then
                Location = Svf.FileName

                grd.ReportTitles.Clear()
                grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, DisAmt))

                grd.ExportToExcel(Location, True, True)

            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
        End Try

    End Sub

    ''' <summary>
    ''' PDF output exists only for sales and purchase returns, only in edit mode, and only when the
    ''' OS name reports Windows 10 or 11. It prints through the "Microsoft Print to PDF" printer.
    ''' The print form is chosen from the print scheme; any other scheme does nothing.
    ''' </summary>
    Private Sub PDFToolStripButton_Click(sender As Object, e As EventArgs) Handles PDFToolStripButton.Click

        If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then

            If EditMode Then
                If My.Computer.Info.OSFullName.Contains("Microsoft Windows 10") Or My.Computer.Info.OSFullName.Contains("Microsoft Windows 11") Then

                    Try
                        If cboPrintScheme.Text = "STANDARD" Then


                            Dim puthrf As New frmSTDPrint

                            puthrf.LoadWindow(Me, "STANDARD", "Microsoft Print to PDF")
                            puthrf.Print()

                            ' DoEvents lets pending window messages run before the print form is
                            ' disposed.
                            Application.DoEvents()
                            puthrf.Dispose()

                        End If
                        If cboPrintScheme.Text = "Thermal Print" Then
                            Dim puthtmp As New frmRollPrint

                            puthtmp.LoadWindow(Me, "ThermalWSPrint", "Microsoft Print to PDF")
                            puthtmp.Print()

                            Application.DoEvents()
                            puthtmp.Dispose()

                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, vbInformation)
                    End Try
                Else
                    MsgBox("This feature only available in windows 10 or Higher")
                End If

            End If
        End If

    End Sub
    ''' <summary>
    ''' Double-clicking the item name column opens the shared default frmItem instance in edit mode.
    ''' A blank or non-numeric item id gives 0, which equals Nothing, so the handler exits.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grd.MouseDoubleClick

        If grd.ActiveCell.Col = 4 Then
            Dim ItemID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 2).Text)
            If ItemID = Nothing Then Exit Sub

            Dim frmI As New frmItem
            frmItem.LoadWindow(True, ItemID, True, Me)
            frmItem.MdiParent = frmMain
            frmItem.Show()
            frmItem.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the rate calculator, showing or hiding the SRP column and column 16 together; these
    ''' are the two columns grd_KeyUp sends to AutoPerCal.
    ''' </summary>
    Private Sub btnRateAutoCal_Click(sender As Object, e As EventArgs) Handles btnRateAutoCal.Click
        If RatePerCal Then
            RatePerCal = False
        Else
            RatePerCal = True
        End If
        grd.Column(SRP).Visible = RatePerCal
        grd.Column(16).Visible = RatePerCal
    End Sub


    Private Sub frmStockJournal_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub cboBillType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBillType.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' The salesman query runs on the worker thread. Printer names are added through Invoke because
    ''' cboPrinter belongs to the UI thread; Invoke waits for each add, so the install order is
    ''' kept.
    ''' </summary>
    Private Sub bw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork

        dtSalesMan = SQL.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'")
        For Each PrinterName As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            Me.Invoke(New MethodInvoker(Sub() cboPrinter.Items.Add(PrinterName)))
        Next
    End Sub

    ''' <summary>
    ''' This runs on the UI thread. On success e.Error is Nothing, so reading Message throws and the
    ''' empty Catch absorbs it. A message box therefore appears only when DoWork failed.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            Dim s As String

            s = e.Error.Message
            MsgBox(s, vbInformation)

        Catch ex As Exception

        End Try

    End Sub


End Class
