' Loads, lays out and resets the purchase voucher screen. SetWindow builds the item grid's
' headers, widths, visibility, locks and numeric masks from global settings, then calls SetSum,
' NewEntry and GetWindow. NewEntry cuts the grid back to a header and one blank entry row and
' zeroes the totals and charge boxes. LoadData starts from that blank state, copies a stored
' tblPurchase header row into the form's boxes and labels, then writes each tblPurchaseDetails row
' into the grid in SlNo order. Grid columns are reached both by fixed numbers and by named column
' variables, so the header, layout and loading code must agree on the same positions.
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shows a saved purchase voucher by its VchID. NewEntry runs first so the grid and totals
    ''' start clean before stored values are copied in. The totals are taken as saved and are not
    ''' recomputed here.
    ''' </summary>
    Public Sub LoadData(ByVal VchID As Integer)
        NewEntry()
        Dim SQLQuery As String
        ' Every column read below through DRow(name) must appear in this select list, since
        ' reading a column the query did not return throws.
        SQLQuery = "SELECT [VchID],[VchNo],[RefNo],[VchType],[VchDate],[StockDate],[LedgerID],[Party],[Qty],[Free],[State],[BillType],[OtherExpense],[GrossAmt],[Amount],[MOP],[CGSTAmt],[SGSTAmt],[IGSTAmt],[CessAmt],[TaxAmt],[Free],[TaxType],[iDiscount],[NetAmt],[Narration],[Supply],[SalesManID],[SalesMan],[CostCenterId],[CostCenter],[DiscountPer],[Discount],[Taxable],[NonTaxable],[CustomsDuty],[FreightCharge],[RoundOff],[InvDisPer],[InvDiscount],[BillAmt],[Cancelled] FROM [tblPurchase] WHERE [VchID]=" & VchID
        Dim DS As DataSet = obj.ExcuteSelectQuery(SQLQuery, False)
        Dim DRow As Data.DataRow
        ' If no header row matches, this loop does nothing and the form keeps NewEntry's blank
        ' values, but the detail query below still runs.
        For Each DRow In DS.Tables(0).Rows
            ' When SOP or DNP is set, the voucher number and both dates are not overwritten, so
            ' they keep what is already on screen while the rest of the saved voucher is copied
            ' in.
            If SOP = False And DNP = False Then
                txtInvNo.Text = DRow("VchNo").ToString
                ' The stored date must fall inside the MinDate and MaxDate that SetWindow gave the
                ' pickers, or setting Value throws; an empty value also fails in CDate.
                dtpDate.Value = CDate(DRow("VchDate").ToString)
                dtpStockDate.Value = CDate(DRow("StockDate").ToString)
            End If
            txtRefNo.Text = DRow("RefNo").ToString
            cboMOP.Text = DRow("MOP").ToString
            cboTaxType.Text = DRow("TaxType").ToString
            cboState.Text = DRow("State").ToString
            cboBillType.Text = DRow("BillType").ToString
            lblSupply.Text = DRow("Supply").ToString
            ' Val reads the stored value as a number, Math.Round cuts it to GQtyRound places and
            ' FixQFormat shapes the text; e.g. 12.346 with GQtyRound 2 becomes 12.35 before
            ' formatting.
            lblQty.Text = Math.Round(Val(DRow("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(DRow("Free")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(DRow("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The item discount is always shown with two decimals, whatever GCurrencyRound is.
            lblItemDiscount.Text = Val(DRow("iDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(DRow("Amount")), GCurrencyRound).ToString(FixCFormat)
            lblCGSTAmt.Text = Math.Round(Val(DRow("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblSGSTAmt.Text = Math.Round(Val(DRow("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblIGSTAmt.Text = Math.Round(Val(DRow("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            lblCessAmt.Text = Math.Round(Val(DRow("CessAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = Math.Round(Val(DRow("Taxable")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = Math.Round(Val(DRow("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = Math.Round(Val(DRow("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNetAmt.Text = Math.Round(Val(DRow("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            cboSalesMan.Text = DRow("SalesMan").ToString
            cboCostCenter.Text = DRow("CostCenter").ToString
            txtOtherExpense.Text = Val(DRow("OtherExpense")).ToString("0.00")
            txtCustomsDuty.Text = Val(DRow("CustomsDuty")).ToString("0.00")
            txtFreightCharge.Text = Val(DRow("FreightCharge")).ToString("0.00")
            ' The discount percent is copied in its stored string form, with no rounding or fixed
            ' format, unlike the discount amount on the next line.
            txtDiscountPer.Text = DRow("DiscountPer").ToString
            txtDiscount.Text = Val(DRow("Discount")).ToString("0.00")
            txtRoundOff.Text = DRow("RoundOff").ToString
            txtNarration.Text = DRow("Narration").ToString
            ' The bill total has its own rounding and format, GBillAmtRound and FixBFormat,
            ' separate from the currency amounts above.
            lblTotal.Text = Math.Round(Val(DRow("BillAmt")), GBillAmtRound).ToString(FixBFormat)
            ' For a Credit bill the party name is always shown. Otherwise the exact text "<GENERAL
            ' SUPPLIER>" is left out, so the box stays blank as NewEntry left it. The match is an
            ' exact, case-sensitive comparison.
            If DRow("MOP").ToString = "Credit" Then
                txtParty.Text = DRow("Party").ToString
            Else
                If DRow("Party").ToString <> "<GENERAL SUPPLIER>" Then
                    txtParty.Text = DRow("Party").ToString
                End If
            End If
            ' The Tag holds the ledger id as text and is set whether or not the name was shown.
            txtParty.Tag = DRow("LedgerID").ToString
            ' Each of these two fields is copied only when it is not null, so a null keeps
            ' NewEntry's "0.00". The percent goes through CStr(Val), so 5 is shown as "5", not
            ' "5.00".
            If IsDBNull(DRow("InvDisPer")) = False Then txtInvDisPer.Text = CStr(Val(DRow("InvDisPer")))
            If IsDBNull(DRow("InvDiscount")) = False Then txtInvDiscount.Text = Math.Round(Val(DRow("InvDiscount")), GCurrencyRound).ToString(FixCFormat)
        Next
        ' ORDER BY SlNo makes the grid rows follow the saved line order.
        SQLQuery = "SELECT [VchID],[ItemID],[ItemCode],[ItemName],[HSNCode],[BatchId],[BatchType],[BatchCode],[ExpDate],[Qty],[Unit],[PRate],[CRate],[SRate],[MRP],[TaxPer],[TaxAmt],[Amount],[Free],[CGSTPer],[CGSTAmt],[SGSTPer],[SGSTAmt],[IGSTPer],[IGSTAmt],[CessPer],[CessAmt],[blnTaxIncl],[blnExp],[iDiscountPer],[iDiscount],[Taxable],[NonTaxable],[NetAmt],[GrossAmt],[ItemType],[Pack],[Margin],[Mnf],[SURate],[SUMRP] FROM [tblPurchaseDetails] WHERE [VchID]=" & VchID & " ORDER BY [SlNo]"
        DS = obj.ExcuteSelectQuery(SQLQuery, False)
        ' Row 0 is the header, so items are written from row 1 down.
        Dim iCount As Integer = 1
        Dim NewRow As Integer = DS.Tables(0).Rows.Count
        ' NewEntry left two rows, the header and one empty entry row. Adding one row per detail
        ' record keeps a spare empty row at the bottom. For example, with 3 items Rows goes from 2
        ' to 5, items fill rows 1 to 3 and row 4 stays empty.
        grd.Rows = grd.Rows + NewRow
        For Each DRow In DS.Tables(0).Rows
            ' Columns 1 to 6, 9 and 16 are addressed by number and the rest by named variables;
            ' SetWindow uses the same numbers for its headers and layout.
            grd.Cell(iCount, 1).Text = DRow("ItemID").ToString
            grd.Cell(iCount, 2).Text = DRow("ItemCode").ToString
            grd.Cell(iCount, 3).Text = DRow("ItemName").ToString
            grd.Cell(iCount, HSN).Text = DRow("HSNCode").ToString
            grd.Cell(iCount, 4).Text = DRow("BatchId").ToString
            grd.Cell(iCount, BCT).Text = DRow("BatchType").ToString
            grd.Cell(iCount, 5).Text = DRow("BatchCode").ToString
            grd.Cell(iCount, PRat).Text = Math.Round(Val(DRow("Prate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(iCount, CRat).Text = Math.Round(Val(DRow("CRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(iCount, Rat).Text = Math.Round(Val(DRow("SRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(iCount, 16).Text = Math.Round(Val(DRow("MRP")), GPriceRound).ToString(FixPFormat)
            grd.Cell(iCount, Qty).Text = Math.Round(Val(DRow("Qty")), GQtyRound).ToString(FixQFormat)
            grd.Cell(iCount, Free).Text = Math.Round(Val(DRow("Free")), GQtyRound).ToString(FixQFormat)
            grd.Cell(iCount, GroAmt).Text = Math.Round(Val(DRow("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The item discount percent is copied as stored text, while the amount beside it is
            ' fixed to two decimals.
            grd.Cell(iCount, DisPer).Text = DRow("iDiscountPer").ToString
            grd.Cell(iCount, DisAmt).Text = Val(DRow("iDiscount")).ToString("0.00")
            grd.Cell(iCount, 6).Text = DRow("ExpDate").ToString
            grd.Cell(iCount, Amt).Text = Math.Round(Val(DRow("Amount")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(iCount, txbl).Text = Math.Round(Val(DRow("Taxable")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(iCount, Ntxbl).Text = Math.Round(Val(DRow("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(iCount, CPer).Text = Val(DRow("CGSTPer")).ToString("0.00")
            grd.Cell(iCount, CAmt).Text = Math.Round(Val(DRow("CGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(iCount, SPer).Text = Val(DRow("SGSTPer")).ToString("0.00")
            grd.Cell(iCount, SAmt).Text = Math.Round(Val(DRow("SGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(iCount, IPer).Text = Val(DRow("IGSTPer")).ToString("0.00")
            grd.Cell(iCount, IAmt).Text = Math.Round(Val(DRow("IGSTAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(iCount, CSPer).Text = Val(DRow("CessPer")).ToString("0.00")
            grd.Cell(iCount, CSAmt).Text = Math.Round(Val(DRow("CessAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The tax percent is copied in its stored string form without rounding.
            grd.Cell(iCount, TPer).Text = DRow("TaxPer").ToString
            grd.Cell(iCount, TaxAmt).Text = Math.Round(Val(DRow("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(iCount, NetAmt).Text = Math.Round(Val(DRow("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            ' Both flags are written as the string form of the stored value.
            grd.Cell(iCount, PInc).Text = DRow("blnTaxIncl").ToString
            grd.Cell(iCount, Exp).Text = DRow("blnExp").ToString
            ' These optional columns are written only when not null. Otherwise the newly added
            ' cell is left empty.
            If IsDBNull(DRow("ItemType")) = False Then
                grd.Cell(iCount, ItTp).Text = DRow("ItemType").ToString
            End If
            If IsDBNull(DRow("Unit")) = False Then
                grd.Cell(iCount, 9).Text = DRow("Unit").ToString
            End If
            If IsDBNull(DRow("Pack")) = False Then
                grd.Cell(iCount, Pak).Text = DRow("Pack").ToString
            End If
            If IsDBNull(DRow("Margin")) = False Then
                grd.Cell(iCount, IPf).Text = DRow("Margin").ToString
            End If
            If IsDBNull(DRow("Mnf")) = False Then
                grd.Cell(iCount, Mnf).Text = DRow("Mnf").ToString
            End If
            If IsDBNull(DRow("SURate")) = False Then
                grd.Cell(iCount, SUR).Text = DRow("SURate").ToString
            End If
            If IsDBNull(DRow("SUMRP")) = False Then
                grd.Cell(iCount, SUM).Text = DRow("SUMRP").ToString
            End If
            iCount = iCount + 1
        Next
    End Sub

    ''' <summary>
    ''' Sets up the grid layout and then resets the form. Everything is inside one Try, so any
    ''' failure shows its message and skips the remaining steps, including NewEntry and GetWindow.
    ''' </summary>
    Public Sub SetWindow()
        Try
            Me.Text = VoucherName

            With grd
                ' Row 0 is the header row. Column 1 (item id) and column 4 (batch id) get no
                ' header because they are hidden below.
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 5).Text = "Batch Code"
                .Cell(0, 2).Text = "Item Code"
                .Cell(0, 3).Text = "Item Name"
                .Cell(0, 16).Text = "MRP"
                .Cell(0, 7).Text = "Qty"
                .Cell(0, 8).Text = "Free"
                .Cell(0, 9).Text = "Unit"
                .Cell(0, Pak).Text = "Pack"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, CRat).Text = "C.Rate"
                .Cell(0, Rat).Text = "S.Rate"
                .Cell(0, GroAmt).Text = "GrossAmt"
                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, DisAmt).Text = "Discount"
                .Cell(0, 6).Text = "Exp.Date"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, txbl).Text = "Taxable"
                .Cell(0, Ntxbl).Text = "Non Taxable"
                .Cell(0, CPer).Text = "CGST(%)"
                .Cell(0, CAmt).Text = "CGST Amt"
                .Cell(0, SPer).Text = "SGST(%)"
                .Cell(0, SAmt).Text = "SGST Amt"
                .Cell(0, IPer).Text = "IGST(%)"
                .Cell(0, IAmt).Text = "IGST Amt"
                .Cell(0, CSPer).Text = "Cess(%)"
                .Cell(0, CSAmt).Text = "Cess Amt"
                .Cell(0, TaxAmt).Text = "Tax Amt"
                .Cell(0, NetAmt).Text = "Net Amount"
                .Cell(0, BCT).Text = "BarCode Type"
                .Cell(0, NBc).Text = "New BatchCode"
                .Cell(0, PInc).Text = "PInc"
                .Cell(0, HSN).Text = "HSN Code"
                .Cell(0, SRP).Text = "%"
                .Cell(0, MEP).Text = "%"
                .Cell(0, SMP).Text = "-%"
                .Cell(0, IPf).Text = "Margin"
                .Cell(0, ItTp).Text = "ItemType"
                .Cell(0, Mnf).Text = "Mnf"
                .Cell(0, SUR).Text = "SU.Rate"
                .Cell(0, SUM).Text = "SU.MRP"
            End With

            With grd
                ' Only some columns get a fixed width; the others keep the grid's default.
                .Column(2).Width = 200
                .Column(3).Width = 150
                .Column(5).Width = 120
                .Column(NetAmt).Width = 100
                .Column(IPer).Width = 65
                .Column(CPer).Width = 65
                .Column(SPer).Width = 65
                .Column(CSPer).Width = 60
                .Column(SRP).Width = 50
                .Column(MEP).Width = 50
                .Column(SMP).Width = 50
                ' Several columns are always hidden. The free quantity, item discount, cess, unit
                ' and sales-unit price columns follow the GFree, GItemDiscount, GShowCess,
                ' GSalesUnit and GSalesUnitPrice settings.
                .Column(PInc).Visible = False
                .Column(1).Visible = False
                .Column(BCT).Visible = False
                .Column(NBc).Visible = False
                .Column(4).Visible = False
                .Column(GroAmt).Visible = False
                .Column(SRP).Visible = False
                .Column(MEP).Visible = False
                .Column(SMP).Visible = False
                .Column(Ntxbl).Visible = False
                ' Column 5, the batch code, is hidden here and shown again below only when BarCode
                ' is on. The later assignment wins, so this order must be kept.
                .Column(5).Visible = False
                .Column(Amt).Visible = False
                .Column(8).Visible = GFree
                .Column(DisPer).Visible = GItemDiscount
                .Column(DisAmt).Visible = GItemDiscount
                .Column(TaxAmt).Visible = False
                .Column(HSN).Visible = False
                .Column(6).Visible = False
                .Column(Exp).Visible = False
                .Column(TPer).Visible = False
                .Column(IPf).Visible = False
                .Column(IPer).Visible = False
                .Column(IAmt).Visible = False
                .Column(ItTp).Visible = False
                .Column(CSPer).Visible = GShowCess
                .Column(CSAmt).Visible = GShowCess
                .Column(9).Visible = GSalesUnit
                .Column(SUR).Visible = GSalesUnitPrice
                .Column(SUM).Visible = GSalesUnitPrice
                .Column(Mnf).Visible = False

                ' In barcode mode the batch code column becomes a combo box with autocomplete.
                If BarCode = True Then
                    .Column(5).Visible = True
                    .Column(5).CellType = FlexCell.CellTypeEnum.ComboBox
                    .ComboBox(5).AutoComplete = True
                End If

                ' The item code column becomes an autocomplete combo box only when AdvancedSearch
                ' is off; otherwise it stays a plain text cell.
                If AdvancedSearch = False Then
                    .Column(2).CellType = FlexCell.CellTypeEnum.ComboBox
                    .ComboBox(2).AutoComplete = True
                End If

                ' The expiry column, hidden above, is shown again as a date cell only when GExpiry
                ' is on.
                If GExpiry Then
                    .Column(6).Visible = True
                    .Column(6).CellType = FlexCell.CellTypeEnum.DateTime
                End If

                ' Locked columns cannot be edited in the grid. They include the name, amount and
                ' tax columns, net amount, C.Rate, margin and unit, which code such as LoadData
                ' fills.
                .Column(3).Locked = True
                .Column(GroAmt).Locked = True
                .Column(Amt).Locked = True
                .Column(CPer).Locked = True
                .Column(CAmt).Locked = True
                .Column(SPer).Locked = True
                .Column(SAmt).Locked = True
                .Column(IPer).Locked = True
                .Column(IAmt).Locked = True
                .Column(CSPer).Locked = True
                .Column(CSAmt).Locked = True
                .Column(TaxAmt).Locked = True
                .Column(NetAmt).Locked = True
                .Column(CRat).Locked = True
                .Column(IPf).Locked = True
                .Column(9).Locked = True

                ' Quantity and free columns accept only numbers with GQtyRound decimals and price
                ' columns with GPriceRound. This matches the rounding LoadData uses on the same
                ' columns. Discount percent, discount amount and pack are fixed at 2 decimals.
                .Column(7).MaxLength = Pak
                .Column(7).Mask = FlexCell.MaskEnum.Numeric
                .Column(7).DecimalLength = GQtyRound

                .Column(8).MaxLength = Pak
                .Column(8).Mask = FlexCell.MaskEnum.Numeric
                .Column(8).DecimalLength = GQtyRound

                .Column(PRat).MaxLength = Pak
                .Column(PRat).Mask = FlexCell.MaskEnum.Numeric
                .Column(PRat).DecimalLength = GPriceRound

                .Column(Rat).MaxLength = Pak
                .Column(Rat).Mask = FlexCell.MaskEnum.Numeric
                .Column(Rat).DecimalLength = GPriceRound

                .Column(16).MaxLength = Pak
                .Column(16).Mask = FlexCell.MaskEnum.Numeric
                .Column(16).DecimalLength = GPriceRound

                .Column(DisPer).MaxLength = Pak
                .Column(DisPer).Mask = FlexCell.MaskEnum.Numeric
                .Column(DisPer).DecimalLength = 2

                .Column(DisAmt).MaxLength = Pak
                .Column(DisAmt).Mask = FlexCell.MaskEnum.Numeric
                .Column(DisAmt).DecimalLength = 2

                .Column(Pak).MaxLength = Pak
                .Column(Pak).Mask = FlexCell.MaskEnum.Numeric
                .Column(Pak).DecimalLength = 2

                .Column(SUR).MaxLength = Pak
                .Column(SUR).Mask = FlexCell.MaskEnum.Numeric
                .Column(SUR).DecimalLength = GPriceRound

                .Column(SUM).MaxLength = Pak
                .Column(SUM).Mask = FlexCell.MaskEnum.Numeric
                .Column(SUM).DecimalLength = GPriceRound

                .Column(7).Alignment = Pak
                .Column(8).Alignment = Pak
                .Column(PRat).Alignment = Pak
                .Column(CRat).Alignment = Pak
                .Column(Rat).Alignment = Pak
                .Column(16).Alignment = Pak
                .Column(GroAmt).Alignment = Pak
                .Column(CPer).Alignment = Pak
                .Column(CAmt).Alignment = Pak
                .Column(SPer).Alignment = Pak
                .Column(SAmt).Alignment = Pak
                .Column(IPer).Alignment = Pak
                .Column(IAmt).Alignment = Pak
                .Column(CSPer).Alignment = Pak
                .Column(CSAmt).Alignment = Pak
                .Column(TaxAmt).Alignment = Pak
                .Column(Amt).Alignment = Pak
                .Column(DisPer).Alignment = Pak
                .Column(DisAmt).Alignment = Pak
                .Column(txbl).Alignment = Pak
                .Column(NetAmt).Alignment = Pak
                .Column(Pak).Alignment = Pak
                .Column(SUM).Alignment = Pak
                .Column(SUR).Alignment = Pak
                .Column(IPf).Alignment = Pak

                ' The purchase order and receipt note pickers are enabled only when the matching
                ' order or note processing setting is on.
                cboPurchaseOrder.Enabled = GOrderProcessing
                cboReceiptNote.Enabled = GNoteProcessing

                ' The cost center defaults to CostCenter. Only an ADMIN group user may change it,
                ' and GLockCostCenter disables it even for ADMIN.
                cboCostCenter.Text = CostCenter
                If UserGroup <> "ADMIN" Then
                    cboCostCenter.Enabled = False
                End If
                If GLockCostCenter = True Then
                    cboCostCenter.Enabled = False
                End If

                ' The invoice discount boxes are shown only when GInvoiceDiscount is on. NewEntry
                ' and LoadData still fill them when hidden.
                txtInvDisPer.Visible = GInvoiceDiscount
                txtInvDiscount.Visible = GInvoiceDiscount

                SetSum()

                ' The pickers are bounded to the financial year before LoginDate is assigned, so
                ' the value is checked against that range. If a date is out of range, the
                ' exception is ignored and layout continues with the pickers as they were.
                Try
                    dtpDate.MinDate = FyStartDate
                    dtpDate.MaxDate = FyEndDate
                    dtpStockDate.MinDate = FyStartDate
                    dtpStockDate.MaxDate = FyEndDate
                    dtpDate.Value = LoginDate
                    dtpStockDate.Value = LoginDate
                Catch ex As Exception

                End Try

                ' NewEntry runs after the pickers are bounded, so its own LoginDate assignment
                ' meets the same range. GetWindow runs last.
                NewEntry()
                GetWindow()
            End With

        Catch ex As Exception
            ' Any failure in the layout steps is reported as an information box rather than
            ' stopping the form.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the grid, totals and supplier for a new bill. The invoice number is the supplier's,
    ''' so it is left blank; the next voucher number is already in txt from Bind.
    ''' </summary>
    Public Sub NewEntry()
        ' Setting Rows to 1 drops every item row and keeps only the header. Raising it to 2 adds a
        ' fresh entry row, so no cell values from the previous voucher remain.
        grd.Rows = 1
        grd.Rows = 2
        ' The zero totals use the same format strings as LoadData, so a blank form and a loaded
        ' voucher show numbers in the same shape.
        Me.lblQty.Text = Val("0").ToString(FixQFormat)
        Me.lblFree.Text = Val("0").ToString(FixQFormat)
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
        Me.txtFreightCharge.Text = "0.00"
        Me.txtCustomsDuty.Text = "0.00"
        Me.lblTotal.Text = Val("0").ToString(FixBFormat)
        Me.txtNarration.Text = ""
        Me.txtInvNo.Text = ""
        Me.txtRefNo.Text = ""
        ' The supplier's invoice number is typed first, but barcode mode or GSetFocusonItem moves
        ' focus to the item code of the entry row.
        Me.txtInvNo.Focus()
        ' grd.Rows - 1 is the last row, the blank entry row just re-created. In barcode mode focus
        ' always moves there; otherwise only when GSetFocusonItem is on.
        If BarCode Then
            grd.Cell(grd.Rows - 1, ICo).SetFocus()
        Else
            If GSetFocusonItem Then grd.Cell(grd.Rows - 1, ICo).SetFocus()
        End If
        ' Clearing the party runs cboParty_TextChanged, which resets the state, GSTIN and supply.
        txtParty.Text = ""
        ' The Tag holds the ledger id, as LoadData shows. A blank party gets the fixed id "101"
        ' here.
        txtParty.Tag = "101"
        lblLedgerBalance.Text = ""
        ' SelectedIndex 0 selects the first mode of payment in the list. The list must contain at
        ' least one item, or this throws.
        cboMOP.SelectedIndex = 0
        lblTotal.Tag = "0"
        ' SOP and DNP are kept: LoadData calls this after a purchase order or receipt note is
        ' picked.
        ie = False
        invImp = False
        strSql = ""
        ' Both dates go back to LoginDate. If it lies outside the pickers' range, the exception is
        ' ignored and the old dates stay. LoadData overwrites them afterwards unless SOP or DNP is
        ' set.
        Try
            dtpDate.Value = LoginDate
            dtpStockDate.Value = LoginDate
        Catch ex As Exception

        End Try
    End Sub
End Class
