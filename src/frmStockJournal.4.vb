' Sets up the stock journal form's FlexCell grid and footer for the voucher kind held in
' ParentVoucher, and reacts to combo picks made in the grid. SetWindow labels, hides, locks and
' masks the grid columns. It then points the shared Qty, Free, Rat and TaxInc column indexes at
' the inbound or outbound columns for that voucher. ImpExpList and grd_ComboClick write through
' those indexes, so SetWindow must run before them. SetSum copies the grid's visible columns into
' the footer totals and lays those totals out left to right. ImpExpList fills a row from a given
' party, item, batch and quantity, while grd_ComboClick loads an item, a batch, or unit-dependent
' rates and stock on hand when a combo value is chosen.
Imports System.Data.SqlClient
Imports FlexCell
Partial Public Class frmStockJournal
    Inherits Form

    ''' <summary>
    ''' Builds the whole layout from ParentVoucher and the G-prefixed flags. Every step runs inside
    ''' one Try, so an exception shows its message and skips all later steps, including SetSum, the
    ''' date range and GetWindow.
    ''' </summary>
    Public Sub SetWindow()
        Me.Text = VchName

        Try
            With grd
                ' Row 0 is the header row. Fixed leading columns are addressed by number and the
                ' rest by named index, and the same indexes are used by every method here, so
                ' moving a column means changing it everywhere.
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 5).Text = "Batch Code"
                .Cell(0, 3).Text = "Item Code"
                .Cell(0, 4).Text = "Item Name"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, 7).Text = "Qty IN"
                .Cell(0, 8).Text = "Qty Out"
                .Cell(0, 9).Text = "Free In"
                .Cell(0, FreOut).Text = "Free Out"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, SRP).Text = "%"
                .Cell(0, SRat).Text = "S.Rate"
                .Cell(0, 16).Text = "%"
                .Cell(0, GroAmt).Text = "Gross Amount"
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
                .Cell(0, TaxAmt).Text = "Tax Amount"
                .Cell(0, NetAmt).Text = "Net Amount"
                .Cell(0, HSN).Text = "HSN Code"
                .Cell(0, SOH).Text = "SOH"
                .Cell(0, AQt).Text = "Act.Qty"
                .Cell(0, ItTp).Text = "ItemType"
                .Cell(0, Unt).Text = "Unit"
                .Cell(0, SUnt).Text = "S.Unit"
                .Cell(0, Pak).Text = "C.Ratio"
                .Cell(0, Mnf).Text = "Mnf"
                .Cell(0, bdl).Text = "Bundle"
            End With
            With grd
                ' Starts from a default with the quantity, free, id, batch and most computed
                ' columns hidden, and the voucher branches below re-show only what they need.
                ' Column 2 stays hidden but holds the item id that ImpExpList writes and the unit
                ' lookup reads.
                .Column(7).Visible = False
                .Column(8).Visible = False
                .Column(9).Visible = False
                .Column(FreOut).Visible = False
                .Column(PInc).Visible = False
                .Column(SInc).Visible = False
                .Column(2).Visible = False
                .Column(1).Visible = False
                .Column(BCT).Visible = False
                .Column(5).Visible = False
                .Column(Amt).Visible = False
                .Column(GroAmt).Visible = False
                .Column(Ntxbl).Visible = False
                .Column(CRat).Visible = False
                .Column(TaxAmt).Visible = False
                .Column(HSN).Visible = False
                .Column(SRP).Visible = False
                .Column(16).Visible = False
                .Column(6).Visible = False
                .Column(Exp).Visible = False
                .Column(TPer).Visible = False
                .Column(SOH).Visible = False
                .Column(AQt).Visible = False
                .Column(DisPer).Visible = GItemDiscount
                .Column(DisAmt).Visible = GItemDiscount
                .Column(ItTp).Visible = False
                .Column(Unt).Visible = GSalesUnit
                .Column(SUnt).Visible = False
                .Column(Pak).Visible = False
                .Column(Mnf).Visible = False
                .Column(bdl).Visible = False

                ' Returns show only the direction they move: a purchase return uses Qty Out and
                ' Free Out and hides the sale rate, while a sales return uses Qty IN and Free In
                ' and hides the purchase rate. Any other ParentVoucher keeps the defaults above.
                If ParentVoucher = "PurchaseReturn" Then
                    .Column(8).Visible = True
                    .Column(FreOut).Visible = GFree
                    .Column(SRat).Visible = False
                ElseIf ParentVoucher = "SalesReturn" Then
                    .Column(7).Visible = True
                    .Column(9).Visible = GFree
                    .Column(PRat).Visible = False
                ElseIf ParentVoucher = "OpeningStock" Then
                    .Column(7).Visible = True
                    .Column(9).Visible = True
                    .Column(DisPer).Visible = False
                    .Column(DisAmt).Visible = False
                    .Column(Amt).Visible = True
                    .Column(txbl).Visible = False
                    .Column(Ntxbl).Visible = False
                    .Column(CPer).Visible = False
                    .Column(SPer).Visible = False
                    .Column(IPer).Visible = False
                    .Column(CSPer).Visible = False
                    .Column(CAmt).Visible = False
                    .Column(SAmt).Visible = False
                    .Column(IAmt).Visible = False
                    .Column(CSAmt).Visible = False
                    .Column(NetAmt).Visible = False
                ElseIf ParentVoucher = "PhysicalStock" Then
                    .Column(DisPer).Visible = False
                    .Column(DisAmt).Visible = False
                    .Column(Amt).Visible = True
                    .Column(txbl).Visible = False
                    .Column(Ntxbl).Visible = False
                    .Column(CPer).Visible = False
                    .Column(SPer).Visible = False
                    .Column(IPer).Visible = False
                    .Column(CSPer).Visible = False
                    .Column(CAmt).Visible = False
                    .Column(SAmt).Visible = False
                    .Column(IAmt).Visible = False
                    .Column(CSAmt).Visible = False
                    .Column(NetAmt).Visible = False
                    .Column(SOH).Visible = True
                    .Column(AQt).Visible = True
                Else
                End If
                .Column(3).Width = 200

                .Column(4).Width = 150
                .Column(5).Width = 120
                .Column(NetAmt).Width = 90
                .Column(IPer).Width = 65
                .Column(CPer).Width = 65
                .Column(SPer).Width = 65
                .Column(CSPer).Width = 65
                .Column(SRP).Width = SOH
                .Column(16).Width = SOH
                .Column(Amt).Width = 100

                ' With barcode entry, the batch column is shown and item code keeps its default
                ' cell type. Otherwise, unless advanced search is on, item code becomes an
                ' autocomplete combo that grd_ComboClick resolves to an item id. The batch column
                ' is made a combo in both cases, even while it is hidden.
                If BarCode Then
                    .Column(5).Visible = True
                Else
                    If AdvancedSearch = False Then
                        .Column(3).CellType = CellTypeEnum.ComboBox
                        .ComboBox(3).AutoComplete = True
                    End If
                End If
                .Column(5).CellType = CellTypeEnum.ComboBox
                .ComboBox(5).AutoComplete = True

                ' Expiry is shown, as a calendar cell, only for returns with GExpiry on. It is
                ' locked below in every case, so it displays the loaded date but cannot be typed
                ' into.
                If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                    If GExpiry Then
                        .Column(6).Visible = True
                        .Column(6).CellType = CellTypeEnum.Calendar
                    End If
                End If

                ' Runs after the voucher branches, so with GShowCess on, the cess columns reappear
                ' even for opening and physical stock.
                .Column(CSPer).Visible = GShowCess
                .Column(CSAmt).Visible = GShowCess
                ' Computed and looked-up columns are locked, leaving only codes, quantities, rates
                ' and discounts editable. Unit is locked here and reopened only for sales returns
                ' below.
                .Column(4).Locked = True

                .Column(GroAmt).Locked = True
                .Column(Amt).Locked = True
                .Column(txbl).Locked = True
                .Column(Ntxbl).Locked = True
                .Column(TaxAmt).Locked = True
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
                .Column(SOH).Locked = True
                .Column(Unt).Locked = True
                .Column(6).Locked = True
                ' Only a sales return with GSalesUnit can change the unit; the pick is handled by
                ' the Unt branch of grd_ComboClick, which reprices the row.
                If ParentVoucher = "SalesReturn" Then
                    If GSalesUnit Then
                        .Column(Unt).CellType = CellTypeEnum.ComboBox
                        .ComboBox(Unt).AutoComplete = True
                        .Column(Unt).Locked = False
                    End If
                End If


                ' Quantity columns get numeric masks with GQtyRound decimals, rates get
                ' GPriceRound decimals, and percentages and discounts are fixed at two decimals.
                .Column(7).MaxLength = FreOut
                .Column(7).Mask = MaskEnum.Numeric
                .Column(7).DecimalLength = GQtyRound
                .Column(8).MaxLength = FreOut
                .Column(8).Mask = MaskEnum.Numeric
                .Column(8).DecimalLength = GQtyRound

                .Column(DisPer).MaxLength = FreOut
                .Column(DisPer).Mask = MaskEnum.Numeric
                .Column(DisPer).DecimalLength = 2
                .Column(DisAmt).MaxLength = FreOut
                .Column(DisAmt).Mask = MaskEnum.Numeric
                .Column(DisAmt).DecimalLength = 2
                .Column(9).MaxLength = FreOut
                .Column(9).Mask = MaskEnum.Numeric
                .Column(9).DecimalLength = GQtyRound
                .Column(9).MaxLength = FreOut
                .Column(9).Mask = MaskEnum.Numeric
                .Column(9).DecimalLength = GQtyRound
                .Column(PRat).MaxLength = FreOut
                .Column(PRat).Mask = MaskEnum.Numeric
                .Column(PRat).DecimalLength = GPriceRound
                .Column(SRat).MaxLength = FreOut
                .Column(SRat).Mask = MaskEnum.Numeric
                .Column(SRat).DecimalLength = GPriceRound
                .Column(SRP).MaxLength = FreOut
                .Column(SRP).Mask = MaskEnum.Numeric
                .Column(SRP).DecimalLength = 2
                .Column(16).MaxLength = FreOut
                .Column(16).Mask = MaskEnum.Numeric
                .Column(16).DecimalLength = 2
                .Column(AQt).MaxLength = FreOut
                .Column(AQt).Mask = MaskEnum.Numeric
                .Column(AQt).DecimalLength = GQtyRound

                .Column(7).Alignment = FreOut
                .Column(8).Alignment = FreOut
                .Column(9).Alignment = FreOut
                .Column(FreOut).Alignment = FreOut
                .Column(PRat).Alignment = FreOut
                .Column(SRat).Alignment = FreOut
                .Column(MRP).Alignment = FreOut
                .Column(GroAmt).Alignment = FreOut
                .Column(txbl).Alignment = FreOut
                .Column(Ntxbl).Alignment = FreOut
                .Column(Amt).Alignment = FreOut
                .Column(DisPer).Alignment = FreOut
                .Column(DisAmt).Alignment = FreOut
                .Column(CPer).Alignment = FreOut
                .Column(SPer).Alignment = FreOut
                .Column(IPer).Alignment = FreOut
                .Column(CSPer).Alignment = FreOut
                .Column(CAmt).Alignment = FreOut
                .Column(SAmt).Alignment = FreOut
                .Column(IAmt).Alignment = FreOut
                .Column(CSAmt).Alignment = FreOut
                .Column(SRP).Alignment = FreOut
                .Column(16).Alignment = FreOut
                .Column(SOH).Alignment = FreOut
                .Column(NetAmt).Alignment = FreOut
                .Column(AQt).Alignment = FreOut
            End With

            lblPriceList.Visible = False
            cboPriceList.Visible = False
            ' Qty, Free, Rat and TaxInc are shared column indexes that later code reads instead of
            ' fixed numbers. For example, a sales return brings stock in through column 7 at the
            ' sale rate, while a purchase return takes it out through column 8 at the purchase
            ' rate. For any other ParentVoucher they keep their previous values.
            If ParentVoucher = "SalesReturn" Then
                Free = 9
                Qty = 7
                Rat = SRat
                lblParty.Text = "Customer :"
                TaxInc = SInc
                txtRInvNo.Visible = True
                lblRInvNo.Visible = True
                lblPriceList.Visible = GPriceList
                cboPriceList.Visible = GPriceList

                ' When the price list is shown, the party label and box move 105 pixels right of
                ' the price list controls on the same row, so the two pairs do not overlap.
                If GPriceList Then txtParty.Location = New Point(cboPriceList.Location.X + 105, cboPriceList.Location.Y)
                If GPriceList Then lblParty.Location = New Point(lblPriceList.Location.X + 105, lblPriceList.Location.Y)
            End If
            If ParentVoucher = "PurchaseReturn" Then
                Qty = 8
                Free = FreOut
                Rat = PRat
                lblParty.Text = "Supplier :"
                TaxInc = PInc
            End If
            ' Set before the stock-voucher blocks, which hide these controls again whatever
            ' GInvoiceDiscount says.
            txtInvDiscount.Visible = GInvoiceDiscount
            txtInvDisPer.Visible = GInvoiceDiscount
            ' Opening stock has no party, payment mode, tax type, bill type, discount or
            ' round-off, so those controls are hidden and the tax type is fixed to its first
            ' entry. The rate auto-calculation button is shown only for this voucher.
            If ParentVoucher = "OpeningStock" Then
                Qty = 7
                Free = 9
                Rat = PRat
                TaxInc = PInc
                lblOtherExpense.Visible = False
                txtOtherExpense.Visible = False
                lblDiscount.Visible = False
                txtDiscountPer.Visible = False
                txtDiscount.Visible = False
                txtInvDisPer.Visible = False
                txtInvDiscount.Visible = False
                lblRoundOff.Visible = False
                txtRoundOff.Visible = False
                lblNonTaxAmt1.Visible = False
                lblNonTaxAmt.Visible = False
                lblMOP.Visible = False
                cboMOP.Visible = False
                lblTaxType.Visible = False
                cboTaxType.Visible = False
                cboBillType.Visible = False
                lblBillType.Visible = False
                lblParty.Visible = False
                txtParty.Visible = False
                cboTaxType.SelectedIndex = 0
                btnRateAutoCal.Visible = True
            End If
            ' Physical stock hides the same controls as opening stock and fixes the tax type the
            ' same way, but it does not show the rate auto-calculation button.
            If ParentVoucher = "PhysicalStock" Then
                Qty = 7
                Free = 9
                Rat = PRat
                TaxInc = PInc
                lblOtherExpense.Visible = False
                txtOtherExpense.Visible = False
                lblDiscount.Visible = False
                txtDiscountPer.Visible = False
                txtDiscount.Visible = False
                txtInvDisPer.Visible = False
                txtInvDiscount.Visible = False
                lblRoundOff.Visible = False
                txtRoundOff.Visible = False
                lblNonTaxAmt1.Visible = False
                lblNonTaxAmt.Visible = False
                lblMOP.Visible = False
                cboMOP.Visible = False
                lblTaxType.Visible = False
                cboTaxType.Visible = False
                lblBillType.Visible = False
                cboBillType.Visible = False
                lblParty.Visible = False
                txtParty.Visible = False
                cboTaxType.SelectedIndex = 0
            End If

            ' Only ADMIN users may change the cost center, and even they cannot when
            ' GLockCostCenter is on.
            cboCostCenter.Text = CostCenter
            If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
            If GLockCostCenter Then cboCostCenter.Enabled = False
            ' Must follow all the column visibility changes above, because SetSum copies the
            ' grid's column visibility into the footer.
            SetSum()

            Try
                ' The range is set before Value, so the login date is checked against the
                ' financial year. If it falls outside that range, the exception is dropped, the
                ' picker keeps its previous value and setup continues.
                dtpDate.MinDate = FyStartDate : dtpDate.MaxDate = FyEndDate
                dtpDate.Value = LoginDate

            Catch ex As Exception
            End Try

            GetWindow()
            If Theme = 1 Then grd.BackColorBkg = Color.FromArgb(Exp, 122, 105)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one journal line from supplied data: the party first, then the item, batch and
    ''' quantity. The SOH parameter shadows the form's SOH column index, so inside this method SOH
    ''' is the quantity and not a column.
    ''' </summary>
    Public Sub ImpExpList(ByVal SID As Integer, ByVal SNa As String, ByVal ItemID As Int32, ByVal BatchCode As String, ByVal SOH As Double)

        LedgerLoad(SID, SNa)
        ' The item id goes into hidden column 2 of the last row. The later lines address Rows - 2,
        ' so they rely on ItemLoad1 leaving a fresh empty row below the one it filled.
        grd.Cell(grd.Rows - 1, 2).Text = ItemID
        ItemLoad1(ItemID, grd.Rows - 1)
        ' The filled row's BCT cell is set to "MB". iLoad is True only while the batch code text
        ' is written, and it is cleared before BatchListLoad1 loads that batch.
        grd.Cell(grd.Rows - 2, BCT).Text = "MB"
        iLoad = True
        grd.Cell(grd.Rows - 2, 5).Text = BatchCode : iLoad = False
        BatchListLoad1(ItemID, BatchCode, grd.Rows - 2)
        ' The quantity goes into the voucher's Qty column, rounded to GQtyRound and formatted with
        ' FixQFormat; for example, 12.3456 with GQtyRound 2 becomes 12.35. Calculation then
        ' recomputes the row.
        grd.Cell(grd.Rows - 2, Qty).Text = Math.Round(SOH, GQtyRound).ToString(FixQFormat) : Calculation(grd.Rows - 2)
    End Sub

    ''' <summary>
    ''' Shows each footer total pair (a caption and its value label ending in 1) only when the
    ''' matching grid column is visible, then packs the visible pairs. Call it again after any grid
    ''' column visibility change.
    ''' </summary>
    Public Sub SetSum()
        ' Tax totals are hidden by default, shown for every voucher except physical stock, then
        ' hidden again for opening stock. For physical stock the Qty In/Out labels are left as
        ' they are.
        lblTaxAmt.Visible = False
        lblTaxAmt1.Visible = False
        If ParentVoucher <> "PhysicalStock" Then
            lblQtyIn.Visible = grd.Column(7).Visible
            lblQtyIn1.Visible = grd.Column(7).Visible
            lblQtyOut.Visible = grd.Column(8).Visible
            lblQtyOut1.Visible = grd.Column(8).Visible
            lblTaxAmt.Visible = True
            lblTaxAmt1.Visible = True
        End If
        If ParentVoucher = "OpeningStock" Then
            lblTaxAmt.Visible = False
            lblTaxAmt1.Visible = False
        End If
        lblFreeIn.Visible = grd.Column(9).Visible
        lblFreeIn1.Visible = grd.Column(9).Visible
        lblFreeOut.Visible = grd.Column(FreOut).Visible
        lblFreeOut1.Visible = grd.Column(FreOut).Visible
        lblGrossAmt.Visible = grd.Column(GroAmt).Visible
        lblGrossAmt1.Visible = grd.Column(GroAmt).Visible
        lblItemDiscount.Visible = grd.Column(DisAmt).Visible
        lblItemDiscount1.Visible = grd.Column(DisAmt).Visible
        lblAmount.Visible = grd.Column(Amt).Visible
        lblAmount1.Visible = grd.Column(Amt).Visible
        lblTaxableAmt.Visible = grd.Column(txbl).Visible
        lblTaxableAmt1.Visible = grd.Column(txbl).Visible
        ' The non-taxable pair is not tied to a grid column; its visibility comes from elsewhere
        ' (SetWindow hides it for the stock vouchers), and only its z-order is changed here.
        lblNonTaxAmt1.BringToFront()
        lblNetAmt.Visible = grd.Column(NetAmt).Visible
        lblNetAmt1.Visible = grd.Column(NetAmt).Visible

        ' x is the running left edge. Each visible caption sits at (x, y), its value label is
        ' centred on it at height W, and x then moves past the caption plus one pixel, so hidden
        ' pairs leave no gap. For example, an 80-wide caption at x=7 with a 60-wide value label
        ' puts the value at 7+40-30=17 and the next caption at 88.
        Dim x As Integer = 7
        Dim y As Integer = CRat
        Dim W As Integer = 6
        If lblQtyIn.Visible Then
            lblQtyIn.Location = New Point(x, y) : lblQtyIn1.Location = New Point(x + (lblQtyIn.Width / 2) - (lblQtyIn1.Width / 2), W) : x = x + lblQtyIn.Width + 1
        End If
        If (lblQtyOut.Visible) Then
            lblQtyOut.Location = New Point(x, y) : lblQtyOut1.Location = New Point(x + (lblQtyOut.Width / 2) - (lblQtyOut1.Width / 2), W) : x = x + lblQtyOut.Width + 1
        End If
        If lblFreeIn.Visible Then
            lblFreeIn.Location = New Point(x, y) : lblFreeIn1.Location = New Point(x + (lblFreeIn.Width / 2) - (lblFreeIn1.Width / 2), W) : x = x + lblFreeIn.Width + 1
        End If
        If lblFreeOut.Visible Then
            lblFreeOut.Location = New Point(x, y) : lblFreeOut1.Location = New Point(x + (lblFreeOut.Width / 2) - (lblFreeOut1.Width / 2), W) : x = x + lblFreeOut.Width + 1
        End If
        If lblGrossAmt.Visible Then
            lblGrossAmt.Location = New Point(x, y) : lblGrossAmt1.Location = New Point(x + (lblGrossAmt.Width / 2) - (lblGrossAmt1.Width / 2), W) : x = x + lblGrossAmt.Width + 1
        End If
        If lblItemDiscount.Visible Then
            lblItemDiscount.Location = New Point(x, y) : lblItemDiscount1.Location = New Point(x + (lblItemDiscount.Width / 2) - (lblItemDiscount1.Width / 2), W) : x = x + lblItemDiscount.Width + 1
        End If
        If lblAmount.Visible Then
            lblAmount.Location = New Point(x, y) : lblAmount1.Location = New Point(x + (lblAmount.Width / 2) - (lblAmount1.Width / 2), W) : x = x + lblAmount.Width + 1
        End If
        If lblTaxableAmt.Visible Then
            lblTaxableAmt.Location = New Point(x, y) : lblTaxableAmt1.Location = New Point(x + (lblTaxableAmt.Width / 2) - (lblTaxableAmt1.Width / 2), W) : x = x + lblTaxableAmt.Width + 1
        End If
        If lblNonTaxAmt.Visible Then
            lblNonTaxAmt.Location = New Point(x, y) : lblNonTaxAmt1.Location = New Point(x + (lblNonTaxAmt.Width / 2) - (lblNonTaxAmt1.Width / 2), W) : x = x + lblNonTaxAmt.Width + 1
        End If
        If lblTaxAmt.Visible Then
            lblTaxAmt.Location = New Point(x, y) : lblTaxAmt1.Location = New Point(x + (lblTaxAmt.Width / 2) - (lblTaxAmt1.Width / 2), W) : x = x + lblTaxAmt.Width + 1
        End If
        If lblNetAmt.Visible Then
            lblNetAmt.Location = New Point(x, y) : lblNetAmt1.Location = New Point(x + (lblNetAmt.Width / 2) - (lblNetAmt1.Width / 2), W) : x = x + lblNetAmt.Width + 1
        End If
        ' The stock-on-hand label always follows the last visible pair, with its value label five
        ' pixels further right.
        lblSOH.Location = New Point(x, y) : lblSOH1.Location = New Point(x + 5, GroAmt)
        lblGrossAmt1.BringToFront() : lblAmount1.BringToFront()
    End Sub

    ''' <summary>
    ''' Dispatches on the active cell's column: item code loads an item, batch code loads a batch,
    ''' and unit reprices the row.
    ''' </summary>
    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        ' The selected entry's ValueDescriptionPair.Value is used as the item id. Any failure,
        ' such as no entry being selected, is swallowed and the row is left unchanged.
        If grd.ActiveCell.Col = 3 Then
            Try
                Dim i As Integer = CType(grd.ComboBox(3).Items(grd.ComboBox(3).SelectedIndex), ValueDescriptionPair).Value
                ItemLoad(i)
            Catch ex As Exception
            End Try
        End If

        ' Picking a batch loads its details into the row and moves the cursor straight to the
        ' voucher's quantity column.
        If grd.ActiveCell.Col = 5 Then
            Dim row As Integer = grd.ActiveCell.Row
            BatchListLoad(row)
            grd.Cell(row, Qty).SetFocus()
        End If

        ' The query joins batch and item master on this row's item id (hidden column 2) and batch
        ' code (column 5). Single quotes in the batch code are doubled so they stay inside the SQL
        ' literal.
        If grd.ActiveCell.Col = Unt Then
            Dim row As Integer = grd.ActiveCell.Row
            Dim sql As String = "SELECT [tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[ExpDate],[tblBatch].[CRatio],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit] FROM [tblItemMaster],[tblBatch] " _
                        & " WHERE [tblItemMaster].[ItemID]=[tblBatch].[ItemID] AND [tblBatch].[ItemID]=" & Val(grd.Cell(row, 2).Text) & " AND [tblBatch].[BatchCode]='" & Replace(grd.Cell(row, 5).Text, "'", "''") & "'"

            Dim DR As DataSet = obj.ExcuteSelectQuery(sql, False)
            ' Each returned row is applied in turn, so if there are duplicates the last one wins.
            ' The conversion ratio is stored first because the sale-unit branch divides by it.
            For Each Dr1 As DataRow In DR.Tables(0).Rows
                grd.Cell(row, Pak).Text = Dr1.Item("CRatio").ToString
                ' Base unit: rates are copied as stored, and stock on hand is the plain sum of in
                ' minus out, free quantities included, for this cost center, item and batch. The
                ' sale rate lands in Rat, which is SRat for a sales return, the only voucher where
                ' this combo is editable.
                If Dr1.Item("Unit").ToString = grd.Cell(row, Unt).Text Then
                    grd.Cell(row, Rat).Text = Dr1.Item("SRate").ToString
                    grd.Cell(row, MRP).Text = Dr1.Item("MRP").ToString
                    grd.Cell(row, PRat).Text = Dr1.Item("PRate").ToString
                    grd.Cell(row, CRat).Text = Dr1.Item("CRate").ToString
                    lblSOH.Text = obj.QOH("SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(row, 2).Text) & " AND [BatchCode]='" & Replace(grd.Cell(row, 5).Text, "'", "''") & "'")
                End If
                ' Sale unit: each rate is divided by the ratio and rounded to GPriceRound, so
                ' SRate 120 with ratio 12 gives 10.00 at two decimals, and stock multiplies each
                ' history row by its Pack. If Unit equals SaleUnit, both branches run and this one
                ' wins; if neither matches, the rates stay unchanged. A zero or blank ratio makes
                ' Val return 0, and Double division then gives Infinity or NaN rather than an
                ' exception.
                If Dr1.Item("SaleUnit").ToString = grd.Cell(row, Unt).Text Then
                    grd.Cell(row, Rat).Text = Math.Round((Val(Dr1.Item("SRate")) / Val(grd.Cell(row, Pak).Text)), GPriceRound).ToString(FixPFormat)
                    grd.Cell(row, MRP).Text = Math.Round((Val(Dr1.Item("MRP")) / Val(grd.Cell(row, Pak).Text)), GPriceRound).ToString(FixPFormat)
                    grd.Cell(row, PRat).Text = Math.Round((Val(Dr1.Item("PRate")) / Val(grd.Cell(row, Pak).Text)), GPriceRound).ToString(FixPFormat)
                    grd.Cell(row, CRat).Text = Math.Round((Val(Dr1.Item("CRate")) / Val(grd.Cell(row, Pak).Text)), GPriceRound).ToString(FixPFormat)
                    lblSOH.Text = obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(row, 2).Text) & " AND [BatchCode]='" & Replace(grd.Cell(row, 5).Text, "'", "''") & "'")
                End If
                ' The expiry date is copied whichever unit matched, then Calculation recomputes
                ' the row's amounts.
                grd.Cell(row, 6).Text = Dr1.Item("ExpDate").ToString : Calculation(row)
            Next Dr1
        End If
    End Sub
End Class
