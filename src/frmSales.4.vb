' Loads one saved sales invoice into the form and toggles the profit display. LoadData first calls
' NewEntry, then runs a single batch of two SELECT statements: the header row from tblSales fills
' the form's text boxes, combos, labels and check boxes, and the detail rows from tblSalesDetails
' fill the grid grd. iLoad is True while header fields are copied and is reset to False once the
' grid is filled. ShowProfit shows or hides lblProfit and lblProfit1 together.
Imports BarcodeLib
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Import, like the SOP and DNP flags, decides whether the stored invoice date and number are
    ''' copied. Every other header field is always copied.
    ''' </summary>
    Public Sub LoadData(ID As Integer, Optional Import As Boolean = False)
        ' NewEntry runs before any value is read, so each assignment below writes over whatever
        ' state NewEntry leaves. Fields skipped for NULL keep that state.
        NewEntry()
        ' The batch returns two tables. Tables(0) holds the header selected by InvId, and
        ' Tables(1) holds its detail lines sorted by SlNo, which sets the grid row order. ID is an
        ' Integer, so the concatenated text can only carry digits and a sign.
        Dim dt As DataSet = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[AN],[InvDate],[VchType],[MOP],[TaxType],[TaxMode],[BillType],[State],[LedgerId],[Party],[PriceList],[Qty],[Free],[GrossAmt],[iDiscount],[Amount],[CGSTAmt],[SGSTAmt],[IGSTAmt],[CessAmt],[TaxAmt],[NetAmt],[DiscountPer],[Discount],[InvDiscount],[InvDisPer],[OtherExpense],[RoundOff],[SalesManId],[SalesMan],[CostCenterId],[CostCenter],[Counter],[Taxable],[NonTaxable],[BillAmt],[Narration],[Address],[MobileNo],[PartyGSTIN],[Cancelled],[Supply],[Cancelled],[Cash],[CardAmount],[UPIAmount],[Balance],[CreditAmt],[BankLedgerId],[BankLedger],[UPIBankLedgerID],[UPIBankLedger],[PayMethod],[CardScheme],[DeliveryAddress],[PlaceOfSupply],[VehicleNo],[DeliveryDateTime],[TransportationMode],[QuickReceipt],[PrevBalance],[Agent],[CommAmt],[Profit],[PartyDiscount],[PartyDisPer],[FreightCharge],[QtySU],[QtyMU],[DoctorFee],[DrugsLicense],[UserId],[Date],[Processed] FROM [tblSales] WHERE [InvId]=" & ID & " SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[HSNCode],[Qty],[Free],[PRate],[Rate],[CRate],[MRP],[GrossAmt],[CGSTPer],[CGSTAmt],[SGSTPer],[SGSTAmt],[IGSTPer],[IGSTAmt],[CessPer],[CessAmt],[iDiscountPer],[iDiscount],[ExpDate],[Amount],[Taxable],[NonTaxable],[TaxPer],[TaxAmt],[NetAmt],[blnTaxInc],[blnExp],[Unit],[CommPer],[MinRate],[ItemType],[SUnit],[CRatio],[blnSU],[Mnf],[QtySU],[QtyMU],[Bundle],[Composition] FROM [tblSalesDetails] WHERE [InvId]=" & ID & " ORDER BY [SlNo]", False)
        Dim dr As DataRow
        ' If several header rows matched, each later row would overwrite the controls set by the
        ' earlier one. With no match the loop is skipped and iLoad is never set True.
        For Each dr In dt.Tables(0).Rows
            iLoad = True
            txtInvNo.Tag = dr.Item("InvId").ToString()
            ' If any of SOP, DNP or Import is True, the loaded bill's date and number are not
            ' copied. Those two fields then keep the values they had after NewEntry.
            If SOP = False And DNP = False And Import = False Then
                dtpDate.Value = dr.Item("InvDate").ToString()
                txtInvNo.Text = dr.Item("InvNo").ToString()
            End If
            cboMOP.Text = dr.Item("MOP").ToString()
            ' Only the exact text "GST" checks chkTax. Any other value, including an empty string
            ' from a NULL column, unchecks it.
            Select Case dr.Item("TaxType").ToString()
                Case "GST"
                    chkTax.Checked = True
                Case Else
                    chkTax.Checked = False
            End Select
            cboTaxMode.Text = dr.Item("TaxMode").ToString()
            cboBillType.Text = dr.Item("BillType").ToString()
            cboState.Text = dr.Item("State").ToString()
            lblSupply.Text = dr.Item("Supply").ToString()
            cboPriceList.Text = dr.Item("PriceList").ToString()
            ' Val turns the field into a Double, Math.Round trims it to GQtyRound decimals, and
            ' FixQFormat sets the display. For example, 2.456 with GQtyRound = 2 becomes 2.46
            ' before formatting.
            lblQty.Text = Math.Round(Val(dr.Item("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(dr.Item("Free")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(dr.Item("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' Item discount uses a fixed two-decimal format rather than the
            ' GCurrencyRound/FixCFormat pair used by the neighbouring amounts.
            lblItemDiscount.Text = Val(dr.Item("iDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(dr.Item("Amount")), GCurrencyRound).ToString(FixCFormat)
            lblCGSTAmt.Text = Math.Round(Val(dr.Item("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblSGSTAmt.Text = Math.Round(Val(dr.Item("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblIGSTAmt.Text = Math.Round(Val(dr.Item("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblCessAmt.Text = Math.Round(Val(dr.Item("CessAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = Math.Round(Val(dr.Item("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = Math.Round(Val(dr.Item("Taxable")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = Math.Round(Val(dr.Item("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
            lblNetAmt.Text = Math.Round(Val(dr.Item("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The percentage and the round-off below are assigned as raw Doubles, so they show
            ' without a fixed number of decimals.
            txtDisPer.Text = Val(dr.Item("DiscountPer"))
            txtDiscount.Text = Val(dr.Item("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(dr.Item("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = Val(dr.Item("RoundOff"))
            txtNarration.Text = dr.Item("Narration").ToString()
            cboSalesMan.Text = dr.Item("SalesMan").ToString()
            cboCostCenter.Text = dr.Item("CostCenter").ToString()
            cboCounter.Text = dr.Item("Counter").ToString()
            ' The column's text is stored here and converted to Boolean at the final cancelled
            ' check.
            Cancelled = dr.Item("Cancelled").ToString()
            ' The label shows the amount rounded to GBillAmtRound, while its Tag keeps the
            ' unrounded value as text. Code reading the Tag therefore sees the exact stored total.
            lblTotal.Text = Math.Round(Val(dr.Item("BillAmt")), GBillAmtRound).ToString(FixBFormat)
            lblTotal.Tag = Val(dr.Item("BillAmt")).ToString
            ' Credit bills always show their party name. For other modes the "<GENERAL CUSTOMER>"
            ' placeholder is not copied, so txtParty keeps its NewEntry value. The ledger id below
            ' is copied in both cases.
            If dr.Item("MOP").ToString() = "Credit" Then
                txtParty.Text = dr.Item("Party").ToString()
            Else
                If dr.Item("Party").ToString() <> "<GENERAL CUSTOMER>" Then txtParty.Text = dr.Item("Party").ToString()
            End If
            txtParty.Tag = dr.Item("LedgerID").ToString()
            lblCash.Text = Val(dr.Item("Cash")).ToString("0.00")
            lblCardAmount.Text = Val(dr.Item("CardAmount")).ToString("0.00")
            lblBalance.Text = Val(dr.Item("Balance")).ToString("0.00")
            lblBankLedger.Text = dr.Item("BankLedger").ToString()
            lblBankLedger.Tag = dr.Item("BankLedgerId").ToString()
            txtAddress.Text = dr.Item("Address").ToString()
            txtMobileNo.Text = dr.Item("MobileNo").ToString()
            cboCardScheme.Text = dr.Item("CardScheme").ToString()
            txtPartyGSTIN.Text = dr.Item("PartyGSTIN").ToString()
            ' Any exception raised while reading PayMethod or UPIAmount is swallowed. The load
            ' then continues with the remaining fields, and lblUPIAmount may stay unset.
            Try
                lblPayMethod.Text = dr.Item("PayMethod").ToString()
                lblUPIAmount.Text = Val(dr.Item("UPIAmount")).ToString("0.00")
            Catch ex As Exception
            End Try
            txtDeliveryAddress.Text = dr.Item("DeliveryAddress").ToString()
            txtPlaceOfSupply.Text = dr.Item("PlaceOfSupply").ToString()
            txtVehicleNo.Text = dr.Item("VehicleNo").ToString()
            txtDeliveryDateTime.Text = dr.Item("DeliveryDateTime").ToString()
            cboTransportationMode.Text = dr.Item("TransportationMode").ToString()
            ' From here on, a NULL column leaves its control untouched instead of writing an empty
            ' or zero value.
            If IsDBNull(dr.Item("QuickReceipt")) = False Then txtQuickReceipt.Text = Math.Round(Val(dr.Item("QuickReceipt")), GCurrencyRound).ToString(FixCFormat)
            If IsDBNull(dr.Item("Agent")) = False Then cboAgent.Text = dr.Item("Agent").ToString()
            If IsDBNull(dr.Item("CommAmt")) = False Then lblCommAmt.Text = dr.Item("CommAmt").ToString()
            If IsDBNull(dr.Item("Profit")) = False Then lblProfit.Text = Val(dr.Item("Profit")).ToString("0.00")
            If IsDBNull(dr.Item("PrevBalance")) = False Then lblPrevBalance.Text = Val(dr.Item("PrevBalance")).ToString("0.00")
            If IsDBNull(dr.Item("UPIBankLedger")) = False Then lblUPIBankLedger.Text = dr.Item("UPIBankLedger").ToString()
            If IsDBNull(dr.Item("UPIBankLedgerId")) = False Then lblUPIBankLedger.Tag = dr.Item("UPIBankLedgerId").ToString()
            ' Invoice discount values are rounded with the currency setting but shown with plain
            ' ToString, not FixCFormat.
            If IsDBNull(dr.Item("InvDisPer")) = False Then txtInvDisPer.Text = Math.Round(Val(dr.Item("InvDisPer")), GCurrencyRound).ToString()
            If IsDBNull(dr.Item("InvDiscount")) = False Then txtInvDiscount.Text = Math.Round(Val(dr.Item("InvDiscount")), GCurrencyRound).ToString()
            If IsDBNull(dr.Item("CreditAmt")) = False Then lblCreditAmt.Text = Val(dr.Item("CreditAmt")).ToString("0.00")
            ' The check state comes from the column's text, such as "True" or "False", through
            ' implicit conversion.
            If IsDBNull(dr.Item("PartyDiscount")) = False Then chkPartyDiscount.Checked = dr.Item("PartyDiscount").ToString()
            If IsDBNull(dr.Item("PartyDisPer")) = False Then lblPartyDisPer.Text = Val(dr.Item("PartyDisPer"))
            If IsDBNull(dr.Item("FreightCharge")) = False Then txtFreightCharge.Text = Val(dr.Item("FreightCharge"))
            If IsDBNull(dr.Item("QtySU")) = False Then lblQtySU.Text = Val(dr.Item("QtySU"))
            If IsDBNull(dr.Item("QtyMU")) = False Then lblQtyMU.Text = Val(dr.Item("QtyMU"))
            If IsDBNull(dr.Item("DoctorFee")) = False Then txtDoctorFee.Text = Val(dr.Item("DoctorFee"))
            If IsDBNull(dr.Item("DrugsLicense")) = False Then txtDrugsLicense.Text = dr.Item("DrugsLicense").ToString()
        Next
        ' Detail lines are written from grid row 1 upward, one row per record.
        Dim i As Integer = 1
        Dim Max As Integer = dt.Tables(1).Rows.Count
        ' The grid grows by the number of detail lines on top of its current row count. For
        ' example, a grid of 2 rows with 3 lines becomes 5 rows. Rows 1 to 3 get data and row 4
        ' keeps whatever it held.
        grd.Rows = grd.Rows + Max
        Dim dq As DataRow
        For Each dq In dt.Tables(1).Rows
            With grd
                ' Column positions mix literal numbers with named indexes such as BCT, HSN and
                ' Rat. The same numbers must be used wherever these cells are read back.
                .Cell(i, 1).Text = dq.Item("BatchId").ToString()
                .Cell(i, BCT).Text = dq.Item("BatchType").ToString()
                .Cell(i, 5).Text = dq.Item("BatchCode").ToString()
                .Cell(i, 2).Text = dq.Item("ItemId").ToString()
                .Cell(i, 3).Text = dq.Item("ItemCode").ToString()
                .Cell(i, 4).Text = dq.Item("ItemName").ToString()
                .Cell(i, HSN).Text = dq.Item("HSNCode").ToString()
                .Cell(i, 8).Text = Math.Round(Val(dq.Item("Qty")), GQtyRound).ToString(FixQFormat)
                .Cell(i, 9).Text = Math.Round(Val(dq.Item("Free")), GQtyRound).ToString(FixQFormat)
                .Cell(i, PRat).Text = Math.Round(Val(dq.Item("PRate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, Rat).Text = Math.Round(Val(dq.Item("Rate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, 7).Text = Math.Round(Val(dq.Item("MRP")), GPriceRound).ToString(FixPFormat)
                .Cell(i, CRat).Text = Math.Round(Val(dq.Item("CRate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, groAmt).Text = Math.Round(Val(dq.Item("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                ' The discount percentage and the tax percentage below are copied as raw text. The
                ' CGST, SGST, IGST and cess percentages are formatted to two decimals.
                .Cell(i, DisPer).Text = dq.Item("iDiscountPer").ToString()
                .Cell(i, 16).Text = Math.Round(Val(dq.Item("iDiscount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, 6).Text = dq.Item("ExpDate").ToString()
                .Cell(i, Amt).Text = Math.Round(Val(dq.Item("Amount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, txbl).Text = Math.Round(Val(dq.Item("Taxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, Ntxbl).Text = Math.Round(Val(dq.Item("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, CPer).Text = Val(dq.Item("CGSTPer")).ToString("0.00")
                .Cell(i, CAmt).Text = Math.Round(Val(dq.Item("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, SPer).Text = Val(dq.Item("SGSTPer")).ToString("0.00")
                .Cell(i, SAmt).Text = Math.Round(Val(dq.Item("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, IPer).Text = Val(dq.Item("IGSTPer")).ToString("0.00")
                .Cell(i, IAmt).Text = Math.Round(Val(dq.Item("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, CSPer).Text = Val(dq.Item("CessPer")).ToString("0.00")
                .Cell(i, CSAmt).Text = Math.Round(Val(dq.Item("CessAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, TPer).Text = dq.Item("TaxPer").ToString()
                .Cell(i, TaxAmt).Text = Math.Round(Val(dq.Item("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, NetAmt).Text = Math.Round(Val(dq.Item("NetAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, taxInc).Text = dq.Item("blnTaxInc").ToString()
                .Cell(i, Exp).Text = dq.Item("blnExp").ToString()
                .Cell(i, Unt).Text = dq.Item("Unit").ToString()
                ' As with the header, a NULL optional detail column leaves the cell's existing
                ' text in place.
                If IsDBNull(dq.Item("CommPer")) = False Then .Cell(i, ACP).Text = Val(dq.Item("CommPer"))
                If IsDBNull(dq.Item("MinRate")) = False Then .Cell(i, MRat).Text = Val(dq.Item("MinRate"))
                If IsDBNull(dq.Item("ItemType")) = False Then .Cell(i, ItTp).Text = dq.Item("ItemType").ToString()
                ' CRatio and SUnit are copied without a NULL check; a NULL value gives an empty
                ' cell.
                .Cell(i, Pak).Text = dq.Item("CRatio").ToString()
                .Cell(i, SUnt).Text = dq.Item("SUnit").ToString()
                If IsDBNull(dq.Item("Mnf")) = False Then .Cell(i, Mnf).Text = dq.Item("Mnf").ToString()
                If IsDBNull(dq.Item("QtySU")) = False Then .Cell(i, QtS).Text = dq.Item("QtySU").ToString()
                If IsDBNull(dq.Item("QtyMU")) = False Then .Cell(i, QtM).Text = dq.Item("QtyMU").ToString()
                If IsDBNull(dq.Item("Bundle")) = False Then .Cell(i, bdl).Text = dq.Item("Bundle").ToString()
                If IsDBNull(dq.Item("Composition")) = False Then .Cell(i, com).Text = dq.Item("Composition").ToString()
                i = i + 1
            End With
        Next
        ' The flag is cleared only after both the header and every detail row have been written.
        iLoad = False
        ' The message appears after loading, so a cancelled bill is still fully shown in the form.
        If Cancelled = True Then
            MsgBox("This Bill is Cancelled")
        End If
    End Sub
    ''' <summary>
    ''' The new state depends only on lblProfit's current visibility. lblProfit1 is set to match it,
    ''' so the two labels end up in step even if they differed before.
    ''' </summary>
    Public Sub ShowProfit()
        If lblProfit.Visible = True Then
            lblProfit.Visible = False
            lblProfit1.Visible = False
        Else
            lblProfit.Visible = True
            lblProfit1.Visible = True
        End If
    End Sub
End Class
