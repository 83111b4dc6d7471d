' Sets up the sales voucher form and fills grid rows when a combo entry is picked. SetWindow
' labels, sizes, hides, locks and masks the grid columns, mostly from global feature flags, and
' shows or disables the header controls. It then calls SetSum, which copies column visibility onto
' the totals labels and lays them out in a row, and sets the date range before calling GetWindow.
' grd_ComboClick looks up the item, batch or unit chosen in a row and writes prices, the
' conversion ratio and stock on hand into that row and lblSOH. It then calls Calculation for the
' row.
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ' cell variables
    ''' <summary>
    ''' Grid column indexes. Columns 0 to 6 and 16 have no constant and are used as literal numbers
    ''' below (2 holds the item id, 3 the item code, 5 the batch code, 6 the expiry date, 16 the
    ''' discount amount). The literals 7, 11, 12, 13 and 40 stand for MRP, PRat, CRat, Rat and Pak,
    ''' so renumbering a constant means updating those literals as well.
    ''' </summary>
    ' variables

    Public Sub SetWindow()
        ' The window caption is the voucher name, so each voucher type that opens this form shows
        ' its own title.
        Text = VchName
        ' Any exception in the setup below shows one message and skips every later step, including
        ' SetSum and GetWindow. The date block has its own catch.
        Try
            ''GridHeader
            With grd
                ' Row 0 is the header row. Columns with a named constant are addressed by it, and
                ' the others by the literal numbers described in the class summary.
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 5).Text = "Batch Code"
                .Cell(0, 3).Text = "Item Code"
                .Cell(0, 4).Text = "Item Name"
                .Cell(0, 7).Text = "MRP"
                .Cell(0, CRat).Text = "C.Rate"
                .Cell(0, Unt).Text = "Unit"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, Free).Text = "Free"
                .Cell(0, Rat).Text = "Rate"
                .Cell(0, groAmt).Text = "Gross Amt"
                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, 16).Text = "Discount"
                .Cell(0, 6).Text = "Exp.Date"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, txbl).Text = "Taxable"
                .Cell(0, Ntxbl).Text = "NonTaxable"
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
                .Cell(0, ItTp).Text = "ItemType"
                .Cell(0, Pak).Text = "C.Ratio"
                .Cell(0, SUnt).Text = "S.Unit"
                .Cell(0, QtS).Text = "QtySU"
                .Cell(0, QtM).Text = "QtyMU"
                .Cell(0, Mnf).Text = "Mnf"
                .Cell(0, bdl).Text = "Bundle"
                .Cell(0, com).Text = "Composition"
            End With
            ''Grid SetUp
            With grd
                ' Item code, item name and batch code get the widest columns. Tax percentages are
                ' narrower than tax amounts.
                .Column(3).Width = 200
                .Column(4).Width = 150
                .Column(5).Width = 120
                .Column(NetAmt).Width = 100
                .Column(IPer).Width = 70
                .Column(CPer).Width = 70
                .Column(SPer).Width = 70
                .Column(CSPer).Width = 60
                .Column(IAmt).Width = 80
                .Column(CAmt).Width = 80
                .Column(SAmt).Width = 80
                .Column(CSAmt).Width = 70
                .Column(Amt).Width = 100

                ' Fixed columns are hidden first, then the optional ones follow flags. DisPer and
                ' the discount amount column 16 both follow GItemDiscount, so the percent and the
                ' amount appear or hide together.
                .Column(1).Visible = False
                .Column(5).Visible = False
                .Column(2).Visible = False
                .Column(taxInc).Visible = False
                .Column(PRat).Visible = False
                .Column(BCT).Visible = False
                .Column(Amt).Visible = False
                .Column(Free).Visible = GFree
                .Column(DisPer).Visible = GItemDiscount
                .Column(16).Visible = GItemDiscount
                .Column(Ntxbl).Visible = False
                .Column(groAmt).Visible = False
                .Column(CRat).Visible = GShowCRate
                .Column(TaxAmt).Visible = False
                .Column(HSN).Visible = False
                .Column(6).Visible = False
                .Column(Exp).Visible = False
                .Column(TPer).Visible = False
                .Column(CSPer).Visible = GShowCess
                .Column(CSAmt).Visible = GShowCess
                .Column(SOH).Visible = False
                .Column(Unt).Visible = GSalesUnit
                .Column(ACP).Visible = False
                .Column(MRat).Visible = False
                .Column(ItTp).Visible = False
                .Column(Pak).Visible = False
                .Column(SUnt).Visible = False
                .Column(QtS).Visible = False
                .Column(QtM).Visible = False
                .Column(Mnf).Visible = False
                .Column(bdl).Visible = False
                .Column(com).Visible = False

                ' In barcode mode the batch column is shown and the item code stays a typed cell.
                ' Otherwise, unless advanced search is on, the item code becomes an autocomplete
                ' combo, and its picks reach the column 3 branch of grd_ComboClick.
                If BarCode = True Then
                    .Column(5).Visible = True
                Else
                    If AdvancedSearch = False Then
                        .Column(3).CellType = FlexCell.CellTypeEnum.ComboBox
                        .ComboBox(3).AutoComplete = True
                    End If
                End If

                ' The batch column is a combo in every mode, even while hidden. Picks in it drive
                ' the column 5 branch of grd_ComboClick.
                .Column(5).CellType = FlexCell.CellTypeEnum.ComboBox
                .ComboBox(5).AutoComplete = True

                ' The expiry column is shown as a calendar only for Sales or DeliveryNote parent
                ' vouchers with GExpiry on. For any other voucher it stays hidden from the setting
                ' above.
                If ParentVoucher = "Sales" Or ParentVoucher = "DeliveryNote" Then
                    If GExpiry = True Then
                        .Column(6).Visible = True
                        .Column(6).CellType = FlexCell.CellTypeEnum.Calendar
                    End If
                End If
                ' The unit column becomes a combo only when sales units are enabled. That is the
                ' only way the Unt branch of grd_ComboClick gets a pick.
                If GSalesUnit = True Then
                    .Column(Unt).CellType = FlexCell.CellTypeEnum.ComboBox
                    .ComboBox(Unt).AutoComplete = True
                End If
                ' Computed columns are locked so their values come only from code. The sale rate
                ' is locked only when GLockSaleRate is set.
                .Column(4).Locked = True
                .Column(7).Locked = True
                .Column(Rat).Locked = GLockSaleRate
                .Column(CRat).Locked = True
                .Column(groAmt).Locked = True
                .Column(Amt).Locked = True
                .Column(txbl).Locked = True
                .Column(Ntxbl).Locked = True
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
                .Column(6).Locked = True
                .Column(Qty).MaxLength = Unt
                ' Quantity and free quantity take GQtyRound decimals and the rate takes
                ' GPriceRound decimals. Discount percent and discount amount take two decimals.
                .Column(Qty).Mask = FlexCell.MaskEnum.Numeric
                .Column(Qty).DecimalLength = GQtyRound
                .Column(Free).MaxLength = Unt
                .Column(Free).Mask = FlexCell.MaskEnum.Numeric
                .Column(Free).DecimalLength = GQtyRound
                .Column(Rat).MaxLength = Unt
                .Column(Rat).Mask = FlexCell.MaskEnum.Numeric
                .Column(Rat).DecimalLength = GPriceRound
                .Column(DisPer).MaxLength = Unt
                .Column(DisPer).Mask = FlexCell.MaskEnum.Numeric
                .Column(DisPer).DecimalLength = 2
                .Column(16).MaxLength = Unt
                .Column(16).Mask = FlexCell.MaskEnum.Numeric
                .Column(16).DecimalLength = 2
                ' Numeric columns are right aligned so their digits line up.
                .Column(Qty).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(Free).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(Rat).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(MRP).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(groAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(CPer).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(CAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(SPer).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(SAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(IPer).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(IAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(CSPer).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(CSAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(CRat).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(TaxAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(Amt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(DisPer).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(16).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(txbl).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(Ntxbl).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(NetAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(NetAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                ' Columns 0 to 3 stay fixed when scrolling sideways: the serial number, the two
                ' hidden columns and the item code. The item name scrolls with the rest.
                grd.FrozenCols = 4

                ' The price list selector and its label appear only when price lists are enabled.
                lblPriceList.Visible = GPriceList
                cboPriceList.Visible = GPriceList

                txtInvDisPer.Visible = GInvoiceDiscount
                txtInvDiscount.Visible = GInvoiceDiscount
                lblInvDiscount.Visible = GInvoiceDiscount

                ' With a price list shown, the party box and its label shift 105 pixels right of
                ' the price list controls on the same row, so the two do not overlap.
                If GPriceList Then txtParty.Location = New System.Drawing.Point(cboPriceList.Location.X + 105, cboPriceList.Location.Y)
                If GPriceList Then lblParty.Location = New System.Drawing.Point(lblPriceList.Location.X + 105, lblPriceList.Location.Y)
                cboCounter.Visible = GCounter
                lblCounter.Visible = GCounter
                cboSalesOrder.Enabled = GOrderProcessing
                cboDeliveryNote.Enabled = GNoteProcessing

                ' These checks only ever disable controls, never re-enable them. A non-ADMIN user
                ' cannot change the cost center, and GLockCostCenter disables it for every user,
                ' admins included.
                If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
                ' A locked date is also taken out of the tab order, so keyboard entry skips it.
                If GLockDate Then
                    dtpDate.Enabled = False
                    dtpDate.TabStop = False
                End If
                If GLockCostCenter Then cboCostCenter.Enabled = False
                If GLockMixedMode Then cboMOP.Enabled = False

                cboCardScheme.Visible = GLoyaltyCard
                lblCardScheme.Visible = GLoyaltyCard

                cboAgent.Visible = GAgent
                lblAgent.Visible = GAgent

                ''Grid Setups goes here for different Form
                SetSum()
                ' SetSum is called just above, after every column visibility setting, because it
                ' copies that visibility onto the totals labels. MinDate and MaxDate bound the
                ' picker to the financial year before LoginDate is assigned. A login date outside
                ' that range throws, and the inner catch shows the message but still lets
                ' GetWindow run.
                Try
                    dtpDate.MinDate = FyStartDate
                    dtpDate.MaxDate = FyEndDate
                    dtpDate.Value = LoginDate
                Catch ex As Exception : MsgBox(ex.Message) : End Try

                GetWindow()
            End With
        Catch ex As Exception
            ' Exceptions outside the date block end the setup here with an information message.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The summary labels form one row, left to right: Qty, Free, Gross, Item Discount, Amount,
    ''' Taxable, NonTaxable, Tax, Net, then SOH. Each first label of a pair goes at (X, Y). Its "1"
    ''' partner is centred horizontally on it at height z.
    ''' </summary>
    Public Sub SetSum()
        ' Only the Free, Gross, Item Discount and Amount pairs follow grid column visibility. The
        ' Taxable, NonTaxable, Tax and Net pairs keep whatever visibility they already have.
        lblFree.Visible = grd.Column(Free).Visible
        lblFree1.Visible = grd.Column(Free).Visible
        lblGrossAmt.Visible = grd.Column(groAmt).Visible
        lblGrossAmt1.Visible = grd.Column(groAmt).Visible
        lblItemDiscount.Visible = grd.Column(16).Visible
        lblItemDiscount1.Visible = grd.Column(16).Visible
        lblAmount.Visible = grd.Column(Amt).Visible
        lblAmount1.Visible = grd.Column(Amt).Visible

        Dim X As Integer
        Dim Y As Integer
        Dim z As Integer
        ' X starts at 9 and moves right by each placed label's width plus a 1 pixel gap. A hidden
        ' label takes no space, so the labels after it shift left.
        X = 9 : Y = Rat
        z = 6
        lblQty.Location = New System.Drawing.Point(X, Y)
        ' lblQty is placed unconditionally. Its partner label is not moved by this method.
        X = X + lblQty.Width + 1
        If lblFree.Visible Then
            lblFree.Location = New System.Drawing.Point(X, Y)
            ' For example, with lblQty 80 wide, lblFree goes to X = 90. If lblFree is 80 wide and
            ' lblFree1 is 40 wide, lblFree1 goes to 90 + 40 - 20 = 110, which centres it.
            lblFree1.Location = New System.Drawing.Point(X + lblFree.Width / 2 - lblFree1.Width / 2, z)
            X = X + lblFree.Width + 1
        End If
        If lblGrossAmt.Visible Then
            lblGrossAmt.Location = New System.Drawing.Point(X, Y)
            lblGrossAmt1.Location = New System.Drawing.Point(X + lblGrossAmt.Width / 2 - lblGrossAmt1.Width / 2, z)
            X = X + lblGrossAmt.Width + 1
        End If
        If lblItemDiscount.Visible Then
            lblItemDiscount.Location = New System.Drawing.Point(X, Y)
            lblItemDiscount1.Location = New System.Drawing.Point(X + lblItemDiscount.Width / 2 - lblItemDiscount1.Width / 2, z)
            X = X + lblItemDiscount.Width + 1
        End If
        If lblAmount.Visible Then
            lblAmount.Location = New System.Drawing.Point(X, Y)
            lblAmount1.Location = New System.Drawing.Point(X + lblAmount.Width / 2 - lblAmount1.Width / 2, z)
            X = X + lblAmount.Width + 1
        End If
        If lblTaxableAmt.Visible Then
            lblTaxableAmt.Location = New System.Drawing.Point(X, Y)
            lblTaxableAmt1.Location = New System.Drawing.Point(X + lblTaxableAmt.Width / 2 - lblTaxableAmt1.Width / 2, z)
            X = X + lblTaxableAmt.Width + 1
        End If
        If lblNonTaxAmt.Visible Then
            lblNonTaxAmt.Location = New System.Drawing.Point(X, Y)
            lblNonTaxAmt1.Location = New System.Drawing.Point(X + lblNonTaxAmt.Width / 2 - lblNonTaxAmt1.Width / 2, z)
            X = X + lblNonTaxAmt.Width + 1
        End If
        If lblTaxAmt.Visible Then
            lblTaxAmt.Location = New System.Drawing.Point(X, Y)
            lblTaxAmt1.Location = New System.Drawing.Point(X + lblTaxAmt.Width / 2 - lblTaxAmt1.Width / 2, z)
            X = X + lblTaxAmt.Width + 1
        End If
        If lblNetAmt.Visible Then
            lblNetAmt.Location = New System.Drawing.Point(X, Y)
            lblNetAmt1.Location = New System.Drawing.Point(X + lblNetAmt.Width / 2 - lblNetAmt1.Width / 2, z)
            X = X + lblNetAmt.Width + 1
        End If

        ' The stock-on-hand label takes the slot after the last visible label, so it moves
        ' whenever optional columns are turned on or off.
        lblSOH.Location = New System.Drawing.Point(X, Y)
        lblSOH1.Location = New System.Drawing.Point(X + 5, txbl)
        ' These two partner labels are brought to the top of the z-order, so they are drawn above
        ' any sibling control they overlap.
        lblGrossAmt1.BringToFront()
        lblAmount1.BringToFront()
    End Sub

    ''' <summary>
    ''' Fills a grid row after a combo pick: the item for column 3, prices and stock for a batch
    ''' (column 5) or unit change. Exceptions end the handler with a message, and cells written before the
    ''' failure keep their values.
    ''' </summary>
    Public Sub grd_ComboClick(Sender As Object, e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            ' The three checks on the active column are independent Ifs. Each tests the column of
            ' the cell whose combo fired.
            If grd.ActiveCell.Col = 3 Then
                Dim ItemId As Integer
                With grd
                    ' Reads the item id from the picked ValueDescriptionPair. A pick with no
                    ' selected index throws and is caught by the outer catch.
                    ItemId = CType(.ComboBox(3).Items(.ComboBox(3).SelectedIndex), ValueDescriptionPair).Value
                    ' The row is filled from the picked item's id by ItemLoad.
                    ItemLoad(ItemId)
                End With
            End If

            ' A batch pick is read back from the row's batch cell. It is used together with the
            ' row's item id.
            If grd.ActiveCell.Col = 5 Then
                Dim R As Integer
                R = grd.ActiveCell.Row
                Dim SqlStr As String
                ' Rows come from the batch and item master tables joined on item id. Single quotes
                ' in the batch code are doubled so the code fits inside the SQL literal. Val turns
                ' a blank item id cell into 0.
                SqlStr = "SELECT [tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[ExpDate],[tblBatch].[CRatio],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblBatch].[SURate],[tblBatch].[SUMRP] FROM [tblItemMaster],[tblBatch]  WHERE [tblItemMaster].[ItemID]=[tblBatch].[ItemID] AND [tblBatch].[ItemID]=" & Val(grd.Cell(R, IId).Text) & " AND [tblBatch].[BatchCode]='" & Replace(grd.Cell(R, BCo).Text, "'", "''") & "'"
                Dim Ds As DataSet
                Ds = obj.ExcuteSelectQuery(SqlStr, False)

                ' Each returned row overwrites the same grid row, so with duplicates the last one
                ' wins. With no rows nothing is written and Calculation is not called, but focus
                ' still moves to Qty.
                For Each dr As DataRow In Ds.Tables(0).Rows
                    ' The conversion ratio must be written before the sale-unit branch, because
                    ' that branch divides by this Pak cell.
                    grd.Cell(R, Pak).Text = dr.Item("CRatio").ToString()
                    ' When the row's unit is the item's base unit, the batch prices are copied as
                    ' stored. Stock is in minus out plus free in minus free out for the selected
                    ' cost center, item and batch. The cost center must be selected, or the
                    ' exception ends the handler.
                    If dr.Item("Unit").ToString() = grd.Cell(R, Unt).Text Then
                        grd.Cell(R, Rat).Text = dr.Item("SRate").ToString()
                        grd.Cell(R, MRP).Text = dr.Item("MRP").ToString()
                        grd.Cell(R, PRat).Text = dr.Item("PRate").ToString()
                        grd.Cell(R, CRat).Text = dr.Item("CRate").ToString()
                        lblSOH.Text = obj.QOH("SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(R, IId).Text) & " AND [BatchCode]='" & Replace(grd.Cell(R, BCo).Text, "'", "''") & "'")
                    End If
                    ' When the row's unit is the sale unit, each price is the batch price divided
                    ' by the conversion ratio. For example, SRate 120 with CRatio 12 and
                    ' GPriceRound 2 gives 10.00. If Unit and SaleUnit hold the same text, both
                    ' branches run and this one's values win.
                    If dr.Item("SaleUnit").ToString() = grd.Cell(R, Unt).Text Then
                        grd.Cell(R, Rat).Text = Math.Round(Val(dr.Item("SRate")) / Val(grd.Cell(R, Pak).Text), GPriceRound).ToString(FixPFormat)
                        grd.Cell(R, MRP).Text = Math.Round(Val(dr.Item("MRP")) / Val(grd.Cell(R, Pak).Text), GPriceRound).ToString(FixPFormat)
                        grd.Cell(R, PRat).Text = Math.Round(Val(dr.Item("PRate")) / Val(grd.Cell(R, Pak).Text), GPriceRound).ToString(FixPFormat)
                        grd.Cell(R, CRat).Text = Math.Round(Val(dr.Item("CRate")) / Val(grd.Cell(R, Pak).Text), GPriceRound).ToString(FixPFormat)
                        ' With GSalesUnitPrice set, a nonzero SURate or SUMRP replaces the divided
                        ' rate or MRP. A zero keeps the divided value, and the purchase and cost
                        ' rates are never replaced.
                        If GSalesUnitPrice Then
                            If Val(dr.Item("SURate")) <> 0 Then grd.Cell(R, Rat).Text = Math.Round(Val(dr.Item("SURate")), GPriceRound).ToString(FixPFormat)
                            If Val(dr.Item("SUMRP")) <> 0 Then grd.Cell(R, MRP).Text = Math.Round(Val(dr.Item("SUMRP")), GPriceRound).ToString(FixPFormat)
                        End If
                        ' Sale-unit stock multiplies each history line by its Pack before summing,
                        ' so the balance is counted in sale units.
                        lblSOH.Text = obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(R, IId).Text) & " AND [BatchCode]='" & Replace(grd.Cell(R, BCo).Text, "'", "''") & "'")
                    End If
                    ' The expiry is taken from the batch whichever unit matched. Calculation runs
                    ' after every cell of the row has been written.
                    grd.Cell(R, EXD).Text = dr.Item("ExpDate").ToString()
                    Calculation(R)
                Next
                ' Focus moves to the quantity cell, ready for the next entry after a batch pick.
                grd.Cell(R, Qty).SetFocus()
            End If

            ' A unit change reprices the row like a batch pick, but it does not refresh the
            ' expiry date or move focus.
            If grd.ActiveCell.Col = Unt Then
                Dim R As Integer
                R = grd.ActiveCell.Row
                Dim SqlStr As String
                ' The query is the same one used for a batch pick, keyed on the row's current item
                ' id and batch code. A unit change on a row with no batch code matches no batch,
                ' so the row is left unchanged.
                SqlStr = "SELECT [tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[ExpDate],[tblBatch].[CRatio],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblBatch].[SURate],[tblBatch].[SUMRP] FROM [tblItemMaster],[tblBatch]  WHERE [tblItemMaster].[ItemID]=[tblBatch].[ItemID] AND [tblBatch].[ItemID]=" & Val(grd.Cell(R, IId).Text) & " AND [tblBatch].[BatchCode]='" & Replace(grd.Cell(R, BCo).Text, "'", "''") & "'"
                Dim Ds As DataSet
                Ds = obj.ExcuteSelectQuery(SqlStr, False)
                For Each dr As DataRow In Ds.Tables(0).Rows
                    ' The ratio is written before the sale-unit branch below divides by it.
                    grd.Cell(R, Pak).Text = dr.Item("CRatio").ToString()
                    If dr.Item("Unit").ToString() = grd.Cell(R, Unt).Text Then
                        grd.Cell(R, Rat).Text = dr.Item("SRate").ToString()
                        grd.Cell(R, MRP).Text = dr.Item("MRP").ToString()
                        grd.Cell(R, PRat).Text = dr.Item("PRate").ToString()
                        grd.Cell(R, CRat).Text = dr.Item("CRate").ToString()
                        lblSOH.Text = obj.QOH("SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(R, IId).Text) & " AND [BatchCode]='" & Replace(grd.Cell(R, BCo).Text, "'", "''") & "'")
                    End If
                    ' This is the same sale-unit division and SURate/SUMRP override as for a batch
                    ' pick. For example, MRP 60 with ratio 6 gives 10.00 unless SUMRP is nonzero.
                    If dr.Item("SaleUnit").ToString() = grd.Cell(R, Unt).Text Then
                        grd.Cell(R, Rat).Text = Math.Round(Val(dr.Item("SRate")) / Val(grd.Cell(R, Pak).Text), GPriceRound).ToString(FixPFormat)
                        grd.Cell(R, MRP).Text = Math.Round(Val(dr.Item("MRP")) / Val(grd.Cell(R, Pak).Text), GPriceRound).ToString(FixPFormat)
                        grd.Cell(R, PRat).Text = Math.Round(Val(dr.Item("PRate")) / Val(grd.Cell(R, Pak).Text), GPriceRound).ToString(FixPFormat)
                        grd.Cell(R, CRat).Text = Math.Round(Val(dr.Item("CRate")) / Val(grd.Cell(R, Pak).Text), GPriceRound).ToString(FixPFormat)
                        If GSalesUnitPrice Then
                            If Val(dr.Item("SURate")) <> 0 Then grd.Cell(R, Rat).Text = Math.Round(Val(dr.Item("SURate")), GPriceRound).ToString(FixPFormat)
                            If Val(dr.Item("SUMRP")) <> 0 Then grd.Cell(R, MRP).Text = Math.Round(Val(dr.Item("SUMRP")), GPriceRound).ToString(FixPFormat)
                        End If
                        lblSOH.Text = obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(R, IId).Text) & " AND [BatchCode]='" & Replace(grd.Cell(R, BCo).Text, "'", "''") & "'")
                    End If
                    Calculation(R)
                Next
            End If
        Catch ex As Exception
            ' Any exception in a branch ends the handler with a message. Cells written before it
            ' keep their new values.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

    End Sub

End Class
