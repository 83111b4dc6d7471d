' Loads a saved stock-journal voucher into the form and resets the form for a new one. LoadData
' first calls NewEntry, then fills the header controls from the tblStockJournal row and the item
' grid from the tblStockJournalDetails rows for the same VchID, in SlNo order. Both methods share
' form-level state: the grid, the obj data helper, the rounding digits and format strings, VchType
' or ParentVoucher, and the iLoad flag. NewEntry leaves zeroed totals, one blank entry row, the
' next voucher number and a default party ledger tag, and LoadData overwrites what the saved
' record supplies.
Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If no header row matches VchID, the form stays as NewEntry left it, showing the next voucher
    ''' number instead of a saved one.
    ''' </summary>
    Public Sub LoadData(ByVal VchID As Integer)
        ' Resetting first means any value the record holds as DBNull keeps its zero or blank
        ' default rather than a leftover from the previously shown voucher.
        NewEntry()
        Dim sqlStr As String = "SELECT [VchNo],[VchType],[VchDate],[StockDate],[TaxType],[MOP],[TaxMode],[LedgerId],[Party],[State],[BillType],[QtyIN],[QtyOut],[FreeIN],[FreeOut],[PriceList],[GrossAmt],[iDiscount],[Amount],[Taxable],[NonTaxable],[IGSTAmt],[CGSTAmt],[SGSTAmt],[CessAmt],[TaxAmt],[NetAmt],[SalesManId],[SalesMan],[CostCenterId],[CostCenter],[DiscountPer],[Discount],[OtherExpense],[InvDisPer],[InvDiscount],[RoundOff],[BillAmt],[Narration],[Supply],[Cancelled],[UserId],[Date],[Processed] FROM [tblStockJournal] WHERE [VchID]=" & VchID
        Dim ds As DataSet = obj.ExcuteSelectQuery(sqlStr, False)
        ' Each matching row overwrites the same controls, so if several rows matched, the last one
        ' would win.
        For Each dr As DataRow In ds.Tables(0).Rows
            txtInvNo.Text = dr("VchNo").ToString()
            ' The date passes through text, so CDate parses it with the current culture.
            dtpDate.Value = CDate(dr("VchDate").ToString())
            cboTaxType.Text = dr("TaxType").ToString()
            cboMOP.Text = dr("MOP").ToString()
            cboState.Text = dr("State").ToString()
            cboBillType.Text = dr("BillType").ToString()
            lblSupply.Text = dr("Supply").ToString()

            cboPriceList.Text = dr("PriceList").ToString()

            ' Math.Round defaults to round-half-to-even, so with GQtyRound of 0 a stored 2.5 shows
            ' as 2 and 3.5 shows as 4.
            lblQtyIn.Text = Math.Round(Val(dr("QtyIN")), GQtyRound).ToString(FixQFormat)
            lblQtyOut.Text = Math.Round(Val(dr("QtyOut")), GQtyRound).ToString(FixQFormat)
            lblFreeIn.Text = Math.Round(Val(dr("FreeIN")), GQtyRound).ToString(FixQFormat)
            lblFreeOut.Text = Math.Round(Val(dr("FreeOut")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(dr("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The item discount, like Discount and OtherExpense below, gets a fixed two decimals
            ' and no configured rounding.
            lblItemDiscount.Text = Val(dr("iDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(dr("Amount")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = Math.Round(Val(dr("Taxable")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = Math.Round(Val(dr("NonTaxable")), GCurrencyRound).ToString(FixCFormat)

            lblCGSTAmt.Text = Math.Round(Val(dr("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblSGSTAmt.Text = Math.Round(Val(dr("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblIGSTAmt.Text = Math.Round(Val(dr("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblCessAmt.Text = Math.Round(Val(dr("CessAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = Math.Round(Val(dr("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNetAmt.Text = Math.Round(Val(dr("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            cboSalesMan.Text = dr("SalesMan").ToString()
            cboCostCenter.Text = dr("CostCenter").ToString()
            txtDiscountPer.Text = dr("DiscountPer").ToString()
            txtDiscount.Text = Val(dr("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(dr("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = dr("RoundOff").ToString()
            txtNarration.Text = dr("Narration").ToString()
            lblTotal.Text = Math.Round(Val(dr("BillAmt")), GBillAmtRound).ToString(FixBFormat)
            ' A credit bill always shows the stored party. A cash bill stored against the
            ' placeholder party leaves txtParty blank, as NewEntry cleared it. Sales returns test
            ' the customer placeholder, and every other type tests the supplier placeholder.
            If VchType = "SalesReturn" Then
                If dr("MOP").ToString = "Credit" Then
                    txtParty.Text = dr("Party").ToString()
                Else
                    If dr("Party").ToString <> "<GENERAL CUSTOMER>" Then
                        txtParty.Text = dr("Party").ToString()
                    End If
                End If
            Else
                If dr("MOP").ToString = "Credit" Then
                    txtParty.Text = dr("Party").ToString()
                Else
                    If dr("Party").ToString <> "<GENERAL SUPPLIER>" Then
                        txtParty.Text = dr("Party").ToString()
                    End If
                End If
            End If
            ' The ledger id replaces NewEntry's default tag whatever the party text shows, so a
            ' blanked placeholder party still carries its stored ledger.
            txtParty.Tag = dr("LedgerID").ToString()
            ' When either invoice-discount column is DBNull, its box keeps the "0.00" set by
            ' NewEntry.
            If Not IsDBNull(dr.Item("InvDiscount")) Then txtInvDiscount.Text = Math.Round(Val(dr("InvDiscount")), GCurrencyRound).ToString(FixCFormat)
            If Not IsDBNull(dr.Item("InvDisPer")) Then txtInvDisPer.Text = Val(dr("InvDisPer"))
        Next
        ' Lines are written to consecutive grid rows, so ORDER BY SlNo is what keeps them in their
        ' saved sequence.
        sqlStr = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[HSNCode],[QtyIN],[QtyOut],[FreeOut],[FreeIn],[PRate],[CRate],[SRate],[MRP],[GrossAmt],[iDiscountPer],[iDiscount],[ExpDate],[Amount],[Taxable],[NonTaxable],[TaxPer],[TaxAmt],[CGSTPer],[CGSTAmt],[SGSTPer],[SGSTAmt],[IGSTPer],[IGSTAmt],[CessPer],[CessAmt],[NetAmt],[blnTaxIncl],[PIncl],[SIncl],[blnExp],[ActQty],[SOH],[ItemType],[Unit],[SUnit],[CRatio],[Mnf],[Bundle] FROM [tblStockJournalDetails] WHERE [VchID]=" & VchID & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(sqlStr, False)
        ' Row 0 is the grid header. NewEntry left Rows at 2, and each line adds one, so after
        ' three lines rows 1 to 3 hold items, Rows is 5 and row 4 is the blank entry row.
        Dim i As Integer = 1
        For Each dr As DataRow In ds.Tables(0).Rows
            ' iLoad is raised before any cell of a line is written and lowered only after the last
            ' line. If there are no detail rows, it is never raised.
            iLoad = True
            ' Columns are addressed partly by literal index and partly by named column constants,
            ' and both must match the grid's column layout.
            grd.Cell(i, 1).Text = dr("BatchId").ToString()
            grd.Cell(i, BCT).Text = dr("BatchType").ToString()
            grd.Cell(i, 5).Text = dr("BatchCode").ToString()
            grd.Cell(i, 2).Text = dr("ItemId").ToString()
            grd.Cell(i, 3).Text = dr("ItemCode").ToString()
            grd.Cell(i, 4).Text = dr("ItemName").ToString()
            grd.Cell(i, HSN).Text = dr("HSNCode").ToString()
            grd.Cell(i, 7).Text = Math.Round(Val(dr("QtyIN")), GQtyRound).ToString(FixQFormat)
            grd.Cell(i, 8).Text = Math.Round(Val(dr("QtyOut")), GQtyRound).ToString(FixQFormat)
            grd.Cell(i, 9).Text = Math.Round(Val(dr("FreeIn")), GQtyRound).ToString(FixQFormat)
            grd.Cell(i, FreOut).Text = Math.Round(Val(dr("FreeOut")), GQtyRound).ToString(FixQFormat)
            grd.Cell(i, PRat).Text = Math.Round(Val(dr("PRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, CRat).Text = Math.Round(Val(dr("CRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, SRat).Text = Math.Round(Val(dr("SRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, MRP).Text = Math.Round(Val(dr("MRP")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, GroAmt).Text = Math.Round(Val(dr("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The discount percent is copied as raw text, like TaxPer below, without rounding or
            ' formatting.
            grd.Cell(i, DisPer).Text = dr("iDiscountPer").ToString()
            grd.Cell(i, DisAmt).Text = Val(dr("iDiscount")).ToString("0.00")
            grd.Cell(i, 6).Text = dr("ExpDate").ToString()
            grd.Cell(i, Amt).Text = Math.Round(Val(dr("Amount")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, txbl).Text = Math.Round(Val(dr("Taxable")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, Ntxbl).Text = Math.Round(Val(dr("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
            ' Tax percentages get a fixed two decimals, while the tax amounts use the configured
            ' currency rounding.
            grd.Cell(i, CPer).Text = Val(dr("CGSTPer")).ToString("0.00")
            grd.Cell(i, CAmt).Text = Math.Round(Val(dr("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, SPer).Text = Val(dr("SGSTPer")).ToString("0.00")
            grd.Cell(i, SAmt).Text = Math.Round(Val(dr("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, IPer).Text = Val(dr("IGSTPer")).ToString("0.00")
            grd.Cell(i, IAmt).Text = Math.Round(Val(dr("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, CSPer).Text = Val(dr("CessPer")).ToString("0.00")
            grd.Cell(i, CSAmt).Text = Math.Round(Val(dr("CessAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, TPer).Text = dr("TaxPer").ToString()
            grd.Cell(i, TaxAmt).Text = Math.Round(Val(dr("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, NetAmt).Text = Math.Round(Val(dr("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, TaxInc).Text = dr("blnTaxIncl").ToString()
            grd.Cell(i, PInc).Text = dr("PIncl").ToString()
            grd.Cell(i, SInc).Text = dr("SIncl").ToString()
            grd.Cell(i, Exp).Text = dr("blnExp").ToString()
            ' Actual quantity and stock on hand pass through Val and the default ToString, so they
            ' are neither rounded nor formatted.
            grd.Cell(i, AQt).Text = Val(dr("ActQty")).ToString()
            grd.Cell(i, SOH).Text = Val(dr("SOH")).ToString()
            ' Optional columns that are DBNull leave their cells as they were in the freshly added
            ' blank row.
            If Not IsDBNull(dr("ItemType")) Then grd.Cell(i, ItTp).Text = dr("ItemType").ToString()
            If Not IsDBNull(dr("Unit")) Then grd.Cell(i, Unt).Text = dr("Unit").ToString()
            If Not IsDBNull(dr("CRatio")) Then grd.Cell(i, Pak).Text = dr("CRatio").ToString()
            If Not IsDBNull(dr("SUnit")) Then grd.Cell(i, SUnt).Text = dr("SUnit").ToString()
            If Not IsDBNull(dr("Mnf")) Then grd.Cell(i, Mnf).Text = dr("Mnf").ToString()
            If Not IsDBNull(dr("Bundle")) Then grd.Cell(i, bdl).Text = dr("Bundle").ToString()
            i = i + 1
            ' The grid grows only after a line is filled, which keeps one trailing blank row for
            ' entry.
            grd.Rows = grd.Rows + 1
        Next
        iLoad = False
    End Sub

    ''' <summary>
    ''' Clears the grid and totals for a new voucher and proposes the next voucher number.
    ''' </summary>
    Public Sub NewEntry()
        ' Rows 1 then 2 drops every item row and leaves the one blank entry row.
        grd.Rows = 1
        grd.Rows = 2
        ' Val("0") yields a Double zero, so each label shows zero in its configured format; for
        ' example "0.000" would give 0.000.
        Me.lblQtyIn.Text = Val("0").ToString(FixQFormat)
        Me.lblQtyOut.Text = Val("0").ToString(FixQFormat)
        Me.lblFreeIn.Text = Val("0").ToString(FixQFormat)
        Me.lblFreeOut.Text = Val("0").ToString(FixQFormat)
        Me.lblGrossAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblItemDiscount.Text = "0.00"
        Me.lblAmount.Text = Val("0").ToString(FixCFormat)
        Me.lblCGSTAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblSGSTAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblIGSTAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblCessAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblTaxAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblTaxableAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblNonTaxAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblNetAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblSOH.Text = Val("0").ToString(FixQFormat)
        Me.txtOtherExpense.Text = "0.00"
        Me.txtDiscountPer.Text = "0.00"
        Me.txtDiscount.Text = "0.00"
        Me.txtRoundOff.Text = "0.00"
        Me.txtInvDisPer.Text = "0.00"
        Me.txtInvDiscount.Text = "0.00"
        Me.lblTotal.Text = Val("0").ToString(FixBFormat)
        Me.txtNarration.Text = ""
        ' The same next number Bind proposes; stock journals have no prefix.
        Me.txtInvNo.Text = obj.GetVchID("AN", "tblStockJournal", VchType).ToString
        ' The date gets focus first, but either setting below moves it to column 3 of the blank
        ' entry row.
        Me.dtpDate.Focus()
        If BarCode Then
            grd.Cell(grd.Rows - 1, 3).SetFocus()
        Else
            If GSetFocusonItem Then grd.Cell(grd.Rows - 1, 3).SetFocus()
        End If
        lblSupply.Text = "INTRASTATE"
        ' The tag falls back to the general ledger SaveVoucher uses for an empty party.
        txtParty.Text = ""
        txtParty.Tag = "101"
        If ParentVoucher = "SalesReturn" Then txtParty.Tag = "100"
        ' Both combos need at least one item, since setting SelectedIndex to 0 on an empty
        ' ComboBox throws.
        cboMOP.SelectedIndex = 0
        cboPriceList.SelectedIndex = 0
        ' Clearing strSql keeps a query left by the previous voucher from being carried over.
        strSql = ""
        ' Setting a DateTimePicker to a date outside its MinDate or MaxDate throws. The empty
        ' catch then keeps the date already shown.
        Try
            dtpDate.Value = LoginDate
        Catch ex As Exception

        End Try
    End Sub

End Class
