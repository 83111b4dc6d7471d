' Moves a purchase voucher between this form and outside sources, and reacts to edits in the item
' grid. The XML import fills the header controls from table 0 and the grid rows from table 1,
' using table 2 only to look up each item's PIncl value. Each grid row is then recalculated
' through Calculation. LedgerLoad applies a chosen party's state, GSTIN and credit terms, and
' lists that party's unprocessed receipt notes and purchase orders. The grid key handlers and the
' tax-type handler route edits to Calculation, CalculateRevDis, Summation, AutoPerCal or
' CalculateSalesPrice, and call BillType after changes to the state or tax rates.
Imports System.IO
Imports FlexCell
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    Private Sub ImportToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportToolStripButton.Click

        Dim dlg As New OpenFileDialog
        dlg.Filter = "XML files (*.XML)|*.xml"
        ' The suggested file name is the voucher type, so a file exported for one voucher type is
        ' offered again under the same name.
        dlg.FileName = VchType
        If dlg.ShowDialog = DialogResult.OK Then
            Dim File As String = dlg.FileName

            ' The XML must hold at least three tables in this order: header, detail rows, and item
            ' rows (read only for PIncl); a missing table makes the later index access fail.
            dsIE = New DataSet
            dsIE.ReadXml(File)

            ' The form is reset before any imported value is written, so nothing from the previous
            ' voucher mixes with the import.
            NewEntry()

            ' Each header row writes to the same controls, so if the file holds several header
            ' rows, the values of the last row remain.
            For Each drMst As DataRow In dsIE.Tables(0).Rows()
                ' The ie flag is raised for every header row; it stays set for the detail loop and
                ' the Calculation calls that follow.
                ie = True
                txtInvNo.Text = drMst("InvNo").ToString
                cboMOP.Text = drMst("MOP").ToString
                cboTaxType.Text = drMst("TaxType").ToString
                cboBillType.Text = drMst("BillType").ToString
                cboState.Text = drMst("State").ToString
                lblSupply.Text = drMst("Supply").ToString
                ' Quantities, prices and amounts are rounded to the global precision for their
                ' kind and shown in its fixed format; for example, 12.3456 with GQtyRound 2 shows
                ' as 12.35.
                lblQty.Text = Math.Round(Val(drMst("Qty")), GQtyRound).ToString(FixQFormat)
                lblFree.Text = Math.Round(Val(drMst("Free")), GQtyRound).ToString(FixQFormat)
                lblGrossAmt.Text = Math.Round(Val(drMst("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                lblItemDiscount.Text = Format(Val(drMst("iDiscount")), "0.00")
                lblAmount.Text = Math.Round(Val(drMst("Amount")), GCurrencyRound).ToString(FixCFormat)
                lblCGSTAmt.Text = Math.Round(Val(drMst("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                lblSGSTAmt.Text = Math.Round(Val(drMst("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                lblIGSTAmt.Text = Math.Round(Val(drMst("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                lblCessAmt.Text = Math.Round(Val(drMst("CessAmt")), GCurrencyRound).ToString(FixCFormat)
                lblTaxAmt.Text = Math.Round(Val(drMst("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
                lblTaxableAmt.Text = Math.Round(Val(drMst("Taxable")), GCurrencyRound).ToString(FixCFormat)
                lblNonTaxAmt.Text = Math.Round(Val(drMst("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
                lblNetAmt.Text = Math.Round(Val(drMst("NetAmt")), GCurrencyRound).ToString(FixCFormat)
                txtDiscountPer.Text = Val(drMst("DiscountPer"))
                txtDiscount.Text = Format(Val(drMst("Discount")), "0.00")
                txtOtherExpense.Text = Format(Val(drMst("OtherExpense")), "0.00")
                txtRoundOff.Text = Val(drMst("RoundOff"))
                txtNarration.Text = drMst("Narration").ToString
                cboSalesMan.Text = drMst("SalesMan").ToString
                cboCostCenter.Text = drMst("CostCenter").ToString
                lblTotal.Text = Math.Round(Val(drMst("BillAmt")), GBillAmtRound).ToString(FixBFormat)
                ' The label text is rounded for display, but Tag keeps the full unrounded bill
                ' amount for later arithmetic.
                lblTotal.Tag = Val(drMst("BillAmt")).ToString
                ' A credit voucher always takes the stored party; a cash voucher leaves the party
                ' box untouched when the stored name is "<GENERAL CUSTOMER>".
                If drMst("MOP").ToString = "Credit" Then
                    txtParty.Text = drMst("Party").ToString
                Else
                    If drMst("Party").ToString <> "<GENERAL CUSTOMER>" Then
                        txtParty.Text = drMst("Party").ToString
                    End If
                End If
                ' The ledger id goes into the Tag whatever the party name handling above did.
                txtParty.Tag = drMst("LedgerID").ToString
            Next

            ' Detail rows go into grid rows 1 through n, and the row count grows by n before any
            ' cell is written.
            Dim i As Integer = 1
            Dim n As Integer = dsIE.Tables(1).Rows.Count
            grd.Rows = grd.Rows + n

            For Each drDtls As DataRow In dsIE.Tables(1).Rows()
                With grd
                    .Cell(i, 4).Text = drDtls("BatchId").ToString
                    .Cell(i, BCT).Text = drDtls("BatchType").ToString
                    .Cell(i, 5).Text = drDtls("BatchCode").ToString
                    .Cell(i, 1).Text = drDtls("ItemId").ToString
                    .Cell(i, 2).Text = drDtls("ItemCode").ToString
                    .Cell(i, 3).Text = drDtls("ItemName").ToString
                    .Cell(i, HSN).Text = drDtls("HSNCode").ToString
                    .Cell(i, 7).Text = Math.Round(Val(drDtls("Qty")), GQtyRound).ToString(FixQFormat)
                    .Cell(i, 8).Text = Math.Round(Val(drDtls("Free")), GQtyRound).ToString(FixQFormat)
                    ' The purchase-rate column and the CRat column both receive the same imported
                    ' Rate.
                    .Cell(i, PRat).Text = Math.Round(Val(drDtls("Rate")), GPriceRound).ToString(FixPFormat)
                    .Cell(i, 16).Text = Math.Round(Val(drDtls("MRP")), GPriceRound).ToString(FixPFormat)
                    .Cell(i, CRat).Text = Math.Round(Val(drDtls("Rate")), GPriceRound).ToString(FixPFormat)
                    .Cell(i, GroAmt).Text = Math.Round(Val(drDtls("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, DisPer).Text = drDtls("iDiscountPer").ToString
                    .Cell(i, DisAmt).Text = Math.Round(Val(drDtls("iDiscount")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, 6).Text = drDtls("ExpDate").ToString
                    .Cell(i, Amt).Text = Math.Round(Val(drDtls("Amount")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, txbl).Text = Math.Round(Val(drDtls("Taxable")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, Ntxbl).Text = Math.Round(Val(drDtls("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, CPer).Text = Format(Val(drDtls("CGSTPer")), "0.00")
                    .Cell(i, CAmt).Text = Math.Round(Val(drDtls("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, SPer).Text = Format(Val(drDtls("SGSTPer")), "0.00")
                    .Cell(i, SAmt).Text = Math.Round(Val(drDtls("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, IPer).Text = Format(Val(drDtls("IGSTPer")), "0.00")
                    .Cell(i, IAmt).Text = Math.Round(Val(drDtls("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, CSPer).Text = Format(Val(drDtls("CessPer")), "0.00")
                    .Cell(i, CSAmt).Text = Math.Round(Val(drDtls("CessAmt")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, TPer).Text = drDtls("TaxPer").ToString
                    .Cell(i, TaxAmt).Text = Math.Round(Val(drDtls("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
                    .Cell(i, NetAmt).Text = Math.Round(Val(drDtls("NetAmt")), GCurrencyRound).ToString(FixCFormat)
                    ' The item table is scanned for every detail row; if several item rows share
                    ' the ItemID, the last one's PIncl value wins.
                    For Each drItm As DataRow In dsIE.Tables(2).Rows
                        If drItm("ItemID").ToString = drDtls("ItemID").ToString Then .Cell(i, PInc).Text = drItm("PIncl").ToString
                    Next
                    .Cell(i, Exp).Text = drDtls("blnExp").ToString
                    ' Each row is recalculated right after its cells are filled, so derived values
                    ' follow the form's own rules rather than the imported ones.
                    Calculation(i)
                    i = i + 1
                End With
            Next
        End If

    End Sub

    Private Sub ExcelToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelToolStripButton.Click
        Try
            ' Export is allowed only in edit mode, that is, for a bill already saved.
            If EditMode = True Then
                Dim dlg As New SaveFileDialog
                dlg.Filter = "Excel files (*.XLS)|*.xls"
                dlg.FileName = VoucherName
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim strFile As String = dlg.FileName
                    ' Titles are cleared first so repeated exports do not stack duplicate headings
                    ' above the grid.
                    grd.ReportTitles.Clear()
                    grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                    grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, GroAmt))
                    grd.ExportToExcel(strFile, True, True)
                End If
            Else
                MsgBox("Please Save the Bill")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' LedgerLoad is public so other forms can hand a chosen ledger to this form; the Tag holds the
    ''' id that every query below uses.
    ''' </summary>
    Public Sub LedgerLoad(ByVal LID As Integer, ByVal LName As String)
        txtParty.Text = LName
        txtParty.Tag = LID
        Dim strSQL As String = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays],[Address],[GSTIN],[State]  FROM [tblLedger] WHERE [LedgerID]=" & Val(txtParty.Tag)
        Dim ds As DataSet = obj.ExcuteSelectQuery(strSQL, False)
        ' If the ledger is not found, state, GSTIN and credit terms keep their previous values; if
        ' several rows come back, the last one wins.
        For Each dr As DataRow In ds.Tables(0).Rows
            cboState.Text = dr("State").ToString
            PartyGSTIN = dr("GSTIN").ToString
            CreditLimit = Val(dr("CreditLimit"))
            CreditDays = CInt(Val(dr("CreditDays")))
        Next
        ' The supply label compares the party's state with the company's: a match gives
        ' INTRASTATE, anything else gives INTERSTATE, and BillType is then called.
        If GCompanyState = cboState.Text Then
            lblSupply.Text = "INTRASTATE"
        Else
            lblSupply.Text = "INTERSTATE"
        End If
        BillType()

        Dim dtNote, dtOrder As DataTable
        ' Pending receipt notes are listed only when note processing is on and DNP is off;
        ' otherwise the combo keeps its current items.
        If GNoteProcessing Then
            If Not DNP Then
                strSQL = "SELECT [VchId],[VchNo],[VchDate],[VchType] FROM [tblPurchase] WHERE [Processed]='False' AND [ParentVoucher]='ReceiptNote' AND [LedgerId]=" & Val(txtParty.Tag)
                dtNote = obj.GetDataTable(strSQL, False)
                cboReceiptNote.Items.Clear()
                ' The first entry, with value "0" and text "<NONE>", is always present and is
                ' selected afterwards, so no note is linked until the user picks one.
                cboReceiptNote.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                For Each dr As DataRow In dtNote.Rows
                    cboReceiptNote.Items.Add(New ValueDescriptionPair(dr("VchId").ToString, "Vch No :" & dr("VchNo").ToString & " Date :" & Convert.ToDateTime(dr("VchDate")).ToString("dd-MMM-yyyy")))
                    ' RefVch ends up holding the voucher type of the last listed row, and is left
                    ' unchanged when no rows are returned.
                    RefVch = dr("VchType").ToString
                Next
                cboReceiptNote.SelectedIndex = 0

            End If
        End If

        ' The same listing is done for unprocessed purchase orders, gated by order processing and
        ' SOP.
        If GOrderProcessing Then
            If Not SOP Then
                strSQL = "SELECT [VchId],[VchNo],[VchDate],[VchType] FROM [tblPurchase] WHERE [Processed]='False' AND [ParentVoucher]='PurchaseOrder' AND [LedgerId]=" & Val(txtParty.Tag)
                dtOrder = obj.GetDataTable(strSQL, False)
                cboPurchaseOrder.Items.Clear()
                cboPurchaseOrder.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                For Each dr As DataRow In dtOrder.Rows
                    cboPurchaseOrder.Items.Add(New ValueDescriptionPair(dr("VchId").ToString, "Vch No :" & dr("VchNo").ToString & " Date :" & Convert.ToDateTime(dr("VchDate")).ToString("dd-MMM-yyyy")))
                    RefVch = dr("VchType").ToString
                Next
                cboPurchaseOrder.SelectedIndex = 0

            End If
        End If

        ' The balance is debits minus credits for this ledger from the financial-year start to the
        ' login date.
        Dim Balance As Double = obj.GetAmount("SELECT SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & Val(txtParty.Tag) & " AND [TrDate] BETWEEN '" & FyStartDate & "' AND '" & LoginDate & "'")
        ' The sign picks the suffix and the absolute value is shown; for example, debits of 1500
        ' and credits of 2000 give -500, shown as "500.00 Cr", and zero shows blank.
        If Balance > 0 Then
            lblLedgerBalance.Text = Math.Abs(Balance).ToString("0.00") & " Dr"
        ElseIf Balance < 0 Then
            lblLedgerBalance.Text = Math.Abs(Balance).ToString("0.00") & " Cr"
        Else
            lblLedgerBalance.Text = ""
        End If
    End Sub

    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As KeyPressEventArgs) Handles grd.KeyPress
        Try
            ' The search popups open only when advanced search is on; the barcode branch is nested
            ' inside it.
            If AdvancedSearch = True Then
                If grd.ActiveCell.Col = 2 Then
                    ' A letter or digit typed in column 2 opens item search seeded with that
                    ' character.
                    If Char.IsLetterOrDigit(e.KeyChar) Then
                        If e.KeyChar <> " " Then
                            frmItemSearch.MdiParent = Me.MdiParent
                            frmItemSearch.Search(e.KeyChar, Me, "Purchase")
                            frmItemSearch.Show()
                            frmItemSearch.Activate()
                        End If
                    End If
                End If
                ' With barcode mode on, a space in column 2 opens batch search instead.
                If BarCode Then
                    If grd.ActiveCell.Col = 2 Then
                        If e.KeyChar = " " Then
                            frmBatchSearch.MdiParent = Me.MdiParent
                            frmBatchSearch.Search(e.KeyChar, Me, "Purchase")
                            frmBatchSearch.Show()
                            frmBatchSearch.Activate()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        ' F3 opens a blank item form only from the item code column, while F4 works from any column.
        If Me.grd.ActiveCell.Col = ICo Then
            If e.KeyCode = Keys.F3 Then
                Dim f As New frmItem
                f.MdiParent = frmMain
                f.LoadWindow(False, 0, True, Me)
                f.Show()
                f.Activate()
            End If
        End If
        If e.KeyCode = Keys.F4 Then
            ' F4 reads the item id from the active row; zero, which includes an empty row, opens
            ' nothing.
            Dim ItemID As Integer = Val(grd.Cell(grd.ActiveCell.Row, IId).Text)
            If ItemID <> 0 Then
                Dim f As New frmItem
                f.MdiParent = frmMain
                f.LoadWindow(True, ItemID, True, Me)
                f.Show()
                f.Activate()
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            ' Row 0 and the last row, which is the entry row, are protected, so only filled item
            ' rows can be deleted; the totals are then recomputed.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                grd.Row(grd.ActiveCell.Row).Delete()
                Summation()
            End If
        End If
    End Sub
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in the taxable column sends focus back to the item code of the entry row.
            If Me.grd.ActiveCell.Col = txbl Then grd.Cell(grd.Rows - 1, ICo).SetFocus()
        End If

        ' Gross comes from the purchase rate; the sales rate sets margin and unit prices.
        If grd.ActiveCell.Col = Qty Or grd.ActiveCell.Col = PRat Or grd.ActiveCell.Col = Rat Or grd.ActiveCell.Col = DisPer Then
            Calculation(grd.ActiveCell.Row)
        End If
        ' The discount amount is turned back into a rate by CalculateRevDis before Calculation
        ' runs, so the row uses the typed amount.
        If grd.ActiveCell.Col = DisAmt Then
            CalculateRevDis(grd.ActiveCell.Row)
            Calculation(grd.ActiveCell.Row)
        End If
        ' A change to the free quantity only refreshes the voucher totals; the row itself is not
        ' recalculated.
        If grd.ActiveCell.Col = Free Then
            Summation()
        End If
        ' The price calculator percentages (shown by chkRatePerCal) set S.Rate and MRP.
        If grd.ActiveCell.Col = SRP Or grd.ActiveCell.Col = MEP Or grd.ActiveCell.Col = SMP Then AutoPerCal(grd.ActiveCell.Row)
        ' MRP and pack change only the per-unit prices.
        If grd.ActiveCell.Col = MRP Or grd.ActiveCell.Col = Pak Then CalculateSalesPrice(grd.ActiveCell.Row)
    End Sub

    Private Sub cboBillType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBillType.SelectedIndexChanged

    End Sub

    Private Sub cboTaxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxType.SelectedIndexChanged
        Dim r As Integer
        ' Rows 1 to Rows-2 are covered, skipping the header row and the blank entry row.
        For r = 1 To grd.Rows - 2
            ' "<NONE>" zeroes every tax rate; any tax type other than "GST" reads the item but
            ' leaves its rates as they were.
            If cboTaxType.Text = "<NONE>" Then
                grd.Cell(r, CPer).Text = 0
                grd.Cell(r, SPer).Text = 0
                grd.Cell(r, IPer).Text = 0
                grd.Cell(r, CSPer).Text = 0
                grd.Cell(r, TPer).Text = 0
            Else
                Dim strSQL As String
                Dim ds As DataSet
                strSQL = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [tblItemMaster].[ItemID]=" & Val(grd.Cell(r, 1).Text)
                ds = obj.ExcuteSelectQuery(strSQL, False)
                For Each dr As DataRow In ds.Tables(0).Rows
                    If cboTaxType.Text = "GST" Then
                        grd.Cell(r, TPer).Text = dr("IGST").ToString
                        ' For a party in the company's state, tax splits into CGST and SGST;
                        ' otherwise it is all IGST. For example, an item with IGST 18, CGST 9 and
                        ' SGST 9 gets 9 and 9 within the state, or 18 as IGST outside it, and TPer
                        ' is 18 either way.
                        If cboState.Text = GCompanyState Then
                            grd.Cell(r, IPer).Text = 0
                            grd.Cell(r, CPer).Text = Val(dr("CGST")).ToString
                            grd.Cell(r, SPer).Text = Val(dr("SGST")).ToString
                        Else
                            grd.Cell(r, IPer).Text = Val(dr("IGST")).ToString
                            grd.Cell(r, CPer).Text = 0
                            grd.Cell(r, SPer).Text = 0
                        End If
                        grd.Cell(r, CSPer).Text = Val(dr("Cess")).ToString
                    End If
                Next
            End If
            ' Each row is recalculated with its new rates, and BillType runs only after every row
            ' is done.
            Calculation(r)
        Next
        BillType()
    End Sub

    Private Sub cboParty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.TextChanged
        ' Clearing the party resets the state to the company's, empties the party GSTIN,
        ' recomputes the supply label and calls BillType again; non-empty text changes do nothing
        ' here.
        If txtParty.Text = "" Then
            cboState.Text = GCompanyState
            PartyGSTIN = ""
            If GCompanyState = cboState.Text Then
                lblSupply.Text = "INTRASTATE"
            Else
                lblSupply.Text = "INTERSTATE"
            End If
            BillType()
        End If
    End Sub


End Class
