' Fills and recalculates the rows of the grd grid for a stock journal voucher from item master,
' batch, price list and HSN slab data, and keeps the totals labels and bill type in step. An item
' code entered through ThirdParty is turned into an ID and passed to ItemLoad1, which fills the
' row, loads its batch codes, opens frmBatchList and reads stock on hand. A chosen batch goes
' through BatchListLoad1, which replaces the rates for the row's unit. The loaders finish in
' Calculation, which works out one row and then calls Summation; Summation totals all item rows
' and then calls BillType. The methods share the grid columns, lblSOH and the Qty column index,
' which StockAdjust switches between column 7 and QtyOut.
Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form
    Sub BatchListLoad(ByVal index As Integer)
        ' Takes the item ID from column 2 and the batch code from column 5 of the given row, as
        ' ItemLoad1 left them.
        BatchListLoad1(Val(grd.Cell(index, 2).Text), grd.Cell(index, 5).Text, index)
    End Sub
    Sub BatchListLoad1(ByVal ItemID As Integer, ByVal BatchCode As String, ByVal index As Integer)
        ' Apostrophes in the batch code are doubled so that a code containing one still matches as
        ' literal text. When no batch row matches, the loop does not run: the grid row keeps its
        ' rates and focus does not move.
        Dim CmCmd As String = "SELECT [tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[ExpDate],[tblBatch].[CRatio],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit] FROM [tblItemMaster],[tblBatch]  WHERE [tblItemMaster].[ItemID]=[tblBatch].[ItemID] AND [tblBatch].[ItemID]=" & ItemID & " AND [tblBatch].[BatchCode]='" & Replace(BatchCode, "'", "''") & "'"
        Dim DS As DataSet = obj.ExcuteSelectQuery(CmCmd, False)
        For Each r As DataRow In DS.Tables(0).Rows
            ' CRatio goes into Pak before the unit checks because the SaleUnit branch below
            ' divides by Pak.
            grd.Cell(index, Pak).Text = r("CRatio").ToString
            ' A row in the base Unit takes the batch rates unchanged. If Unit and SaleUnit hold
            ' the same text, both branches run and the SaleUnit values written second are the ones
            ' that remain.
            If r("Unit").ToString = grd.Cell(index, Unt).Text Then
                grd.Cell(index, Rat).Text = r("SRate").ToString
                grd.Cell(index, MRP).Text = r("MRP").ToString
                grd.Cell(index, PRat).Text = r("PRate").ToString
                grd.Cell(index, CRat).Text = r("CRate").ToString
                ' Stock on hand for this cost center, item and batch is in minus out plus free in
                ' minus free out, summed over the history rows, with no Pack factor.
                lblSOH.Text = obj.QOH("SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(index, 2).Text) & " AND [BatchCode]='" & Replace(grd.Cell(index, 5).Text, "'", "''") & "'")
            End If
            ' A row in SaleUnit gets each batch rate divided by Pak, and its stock is counted with
            ' each movement multiplied by its Pack. For example, SRate 120 with CRatio 12 gives a
            ' Rat of 10 rounded to GPriceRound places.
            If r("SaleUnit").ToString = grd.Cell(index, Unt).Text Then
                grd.Cell(index, Rat).Text = Math.Round(Val(r("SRate")) / Val(grd.Cell(index, Pak).Text), GPriceRound).ToString(FixPFormat)
                grd.Cell(index, MRP).Text = Math.Round(Val(r("MRP")) / Val(grd.Cell(index, Pak).Text), GPriceRound).ToString(FixPFormat)
                grd.Cell(index, PRat).Text = Math.Round(Val(r("PRate")) / Val(grd.Cell(index, Pak).Text), GPriceRound).ToString(FixPFormat)
                grd.Cell(index, CRat).Text = Math.Round(Val(r("CRate")) / Val(grd.Cell(index, Pak).Text), GPriceRound).ToString(FixPFormat)
                lblSOH.Text = obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(index, 2).Text) & " AND [BatchCode]='" & Replace(grd.Cell(index, 5).Text, "'", "''") & "'")
            End If
            ' The expiry date is written for either unit, and Calculation then runs on the new
            ' rates before focus moves to the quantity column.
            grd.Cell(index, 6).Text = r("ExpDate").ToString
            Calculation(index)
            grd.Cell(index, Qty).SetFocus()
        Next
    End Sub
    Sub ItemLoad(ByVal ItemID As Integer)
        ' Loads the item into whichever grid row is active, which is how ThirdParty places its
        ' item.
        ItemLoad1(ItemID, grd.ActiveCell.Row)
    End Sub
    Sub ItemLoad1(ByVal ItemID As Integer, ByVal index As Integer)
        ' Any failure while loading ends the load with a message box, and the row may be left
        ' partly filled.
        Try
            Dim CmCmd As String = "SELECT [ItemCode],[ItemName],[HSNCode],[PRate],[CRate],[SRate],[MRP],[IGST],[CGST],[SGST],[Cess],[PIncl],[SIncl],[Expiry],[ItemType],[Unit],[SaleUnit],[CRatio],[Mnf],[Bundle] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID
            Dim DS As DataSet = obj.ExcuteSelectQuery(CmCmd, False)
            For Each r As DataRow In DS.Tables(0).Rows
                grd.Cell(index, 2).Text = ItemID
                ' The code column is only written here in advanced search; otherwise ThirdParty
                ' has already put the code in column 3.
                If AdvancedSearch Then
                    grd.Cell(index, 3).Text = r("ItemCode").ToString
                End If
                grd.Cell(index, 4).Text = r("ItemName").ToString
                grd.Cell(index, MRP).Text = r("MRP").ToString
                grd.Cell(index, PRat).Text = r("PRate").ToString
                grd.Cell(index, CRat).Text = r("CRate").ToString
                grd.Cell(index, SRat).Text = r("SRate").ToString
                grd.Cell(index, PInc).Text = r("PIncl").ToString
                grd.Cell(index, SInc).Text = r("SIncl").ToString
                grd.Cell(index, HSN).Text = r("HSNCode").ToString
                grd.Cell(index, Exp).Text = r("Expiry").ToString
                grd.Cell(index, ItTp).Text = r("ItemType").ToString
                grd.Cell(index, Unt).Text = r("Unit").ToString
                grd.Cell(index, Pak).Text = r("CRatio").ToString
                grd.Cell(index, SUnt).Text = r("SaleUnit").ToString
                grd.Cell(index, Mnf).Text = r("Mnf").ToString
                grd.Cell(index, bdl).Text = r("Bundle").ToString
                ' All five tax percents are zeroed first, so when the tax type is not GST the row
                ' carries no tax and Calculation sees a GstPercent of 0.
                grd.Cell(index, IPer).Text = 0
                grd.Cell(index, CPer).Text = 0
                grd.Cell(index, SPer).Text = 0
                grd.Cell(index, CSPer).Text = 0
                grd.Cell(index, TPer).Text = 0
                ' TPer gets the IGST percent for both same-state and other-state parties;
                ' Summation checks TPer when it decides whether a row counts as taxable.
                If cboTaxType.Text = "GST" Then
                    grd.Cell(index, TPer).Text = r("IGST").ToString
                    ' A party in the company's state is charged CGST plus SGST with IPer at 0, and
                    ' any other party is charged IGST alone. Because of this split, the sum in
                    ' Calculation never counts the same tax twice.
                    If cboState.Text = GCompanyState Then
                        grd.Cell(index, IPer).Text = 0
                        grd.Cell(index, CPer).Text = r("CGST").ToString
                        grd.Cell(index, SPer).Text = r("SGST").ToString
                        If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                            Dim Rate As Double
                            If ParentVoucher = "SalesReturn" Then
                                Rate = grd.Cell(index, SRat).Text
                            End If
                            If ParentVoucher = "PurchaseReturn" Then
                                Rate = grd.Cell(index, PRat).Text
                            End If
                        End If
                    Else
                        grd.Cell(index, CPer).Text = 0
                        grd.Cell(index, SPer).Text = 0
                        grd.Cell(index, IPer).Text = r("IGST").ToString
                    End If
                    ' Cess is set only under GST and stays 0 otherwise.
                    grd.Cell(index, CSPer).Text = r("Cess").ToString
                End If
                ' The batch list shared by column 5 is cleared and refilled with this item's
                ' active batches in code order, so batches from the previously loaded item do not
                ' remain.
                Dim DS1 As DataSet = obj.ExcuteSelectQuery("SELECT [BatchCode] FROM [tblBatch] WHERE [Active]='True' AND [ItemID]=" & ItemID & " ORDER BY [BatchCode]", False)
                grd.ComboBox(5).Items.Clear()
                For Each r1 As DataRow In DS1.Tables(0).Rows
                    grd.ComboBox(5).Items.Add(r1("BatchCode").ToString)
                Next r1
                ' For a sales return with GSalesUnit set, the unit list offers Unit and SaleUnit
                ' and the row switches to SaleUnit. Every rate is divided by CRatio in the same
                ' way as the SaleUnit branch of BatchListLoad1.
                If ParentVoucher = "SalesReturn" Then
                    If GSalesUnit Then
                        grd.ComboBox(Unt).Items.Clear()
                        grd.ComboBox(Unt).Items.Add(r("Unit").ToString)
                        grd.ComboBox(Unt).Items.Add(r("SaleUnit").ToString)
                        grd.Cell(index, Unt).Text = r("SaleUnit").ToString
                        grd.Cell(index, Rat).Text = Math.Round(Val(r("SRate")) / Val(r("CRatio")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(index, MRP).Text = Math.Round(Val(r("MRP")) / Val(r("CRatio")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(index, PRat).Text = Math.Round(Val(r("PRate")) / Val(r("CRatio")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(index, CRat).Text = Math.Round(Val(r("CRate")) / Val(r("CRatio")), GPriceRound).ToString(FixPFormat)
                    End If
                End If
                ' Loading into the last row adds a new row, which keeps a spare empty row at the
                ' end of the grid. Summation stops at Rows-2 so that this spare row is not
                ' counted.
                If index = grd.Rows - 1 Then
                    grd.Rows += 1
                End If
                grd.Cell(index, 5).SetFocus()
                Calculation(index)
                ' The batch window receives this form, the item ID and the row, and opens within
                ' the same MDI parent.
                Dim frmBatch As New frmBatchList
                frmBatch.MdiParent = Me.MdiParent
                frmBatch.LoadWindow(Me, Val(grd.Cell(index, 2).Text), index)
                frmBatch.Show()
                frmBatch.Activate()
                ' Stock on hand here covers every batch of the item in the cost center and is
                ' multiplied by Pack. The value is also copied into the SOH cell, which
                ' StockAdjust reads.
                lblSOH.Text = obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterID]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & ItemID)
                grd.Cell(index, SOH).Text = lblSOH.Text
                ' The price list is applied last so that its rate replaces the rate set earlier in
                ' this load.
                If ParentVoucher = "SalesReturn" And GPriceList = True Then
                    PriceListLoad(index, ItemID)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when the list is &lt;NONE&gt;. Otherwise a fixed-rate list takes the item's
    ''' rate from the list detail, and any other list marks up a base price by RatePer percent; the
    ''' row is recalculated afterwards.
    ''' </summary>
    Sub PriceListLoad(ByVal index As Integer, ByVal ItemID As Integer)
        Dim strCmd As String = ""
        Dim FixedRate As Boolean
        Dim Base As String
        Dim RatePer As Double
        If cboPriceList.Text <> "<NONE>" Then
            Base = ""
            strCmd = "SELECT [PriceList],[FixedRate],[RatePercent],[RatePer],[Base] FROM [tblPriceList] WHERE [PriceListId]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value
            Dim dt As DataTable = obj.GetDataTable(strCmd, False)
            ' If several list rows come back, the last one sets the values. If none come back,
            ' FixedRate stays False and Base stays empty, so the code falls through to the PRat
            ' markup.
            For Each dr As DataRow In dt.Rows
                FixedRate = dr("FixedRate")
                Base = dr("Base").ToString
                RatePer = dr("RatePer").ToString
            Next
            If FixedRate = True Then
                strCmd = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                dt = obj.GetDataTable(strCmd, False)
                For Each dr As DataRow In dt.Rows
                    ' A rate of zero in the list detail leaves the row's current rate in place.
                    If Val(dr("Rate")) <> 0 Then
                        grd.Cell(index, Rat).Text = dr("Rate").ToString
                    End If
                Next
            Else
                ' Base must match this exact text to mark up the item master SRate. For example,
                ' SRate 200 with RatePer 10 gives 220.
                If Base = "Based on S.Rate" Then
                    dt = obj.GetDataTable("Select [SRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID, False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(index, Rat).Text = dr("SRate").ToString
                    Next
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, Rat).Text) + (Val(grd.Cell(index, Rat).Text) * (RatePer / 100))
                Else
                    ' Any other Base marks up the PRat cell, so PRat 80 with RatePer 25 gives a
                    ' Rat of 100.
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, PRat).Text) + (Val(grd.Cell(index, PRat).Text) * (RatePer / 100))
                End If
            End If
            Calculation(index)
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as PriceListLoad, except that the Based on S.Rate case reads SRate from
    ''' the batch in column 5 rather than from the item master.
    ''' </summary>
    Sub PriceListBatchLoad(ByVal index As Integer, ByVal ItemID As Integer)
        Dim strCmd As String = ""
        Dim FixedRate As Boolean
        Dim Base As String
        Dim RatePer As Double
        If cboPriceList.Text <> "<NONE>" Then
            Base = ""
            strCmd = "SELECT [PriceList],[FixedRate],[RatePercent],[RatePer],[Base]  FROM [tblPriceList] WHERE [PriceListId]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value
            Dim dt As DataTable = obj.GetDataTable(strCmd, False)
            For Each dr As DataRow In dt.Rows
                FixedRate = dr("FixedRate")
                Base = dr("Base").ToString
                RatePer = dr("RatePer").ToString
            Next
            If FixedRate = True Then
                strCmd = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                dt = obj.GetDataTable(strCmd, False)
                For Each dr As DataRow In dt.Rows
                    If Val(dr("Rate")) <> 0 Then
                        grd.Cell(index, Rat).Text = dr("Rate").ToString
                    End If
                Next
            Else
                If Base = "Based on S.Rate" Then
                    dt = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [ItemID]=" & ItemID & " AND [BatchCode]='" & Replace(grd.Cell(index, 5).Text, "'", "''") & "'", False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(index, Rat).Text = dr("SRate").ToString
                    Next
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, Rat).Text) + (Val(grd.Cell(index, Rat).Text) * (RatePer / 100))
                Else
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, PRat).Text) + (Val(grd.Cell(index, PRat).Text) * (RatePer / 100))
                End If
            End If
            Calculation(index)
        End If
    End Sub
    ''' <summary>
    ''' Picks the GST return category from the tax type, the party's GSTIN, its state and lblTotal,
    ''' so it must run after lblTotal is set.
    ''' </summary>
    Sub BillType()
        If cboTaxType.Text = "<NONE>" Then
            cboBillType.Text = "NONE"
        Else
            If PartyGSTIN = "" Then
                ' Without a GSTIN, a total of 250000 to a party in another state gives B2CL, while
                ' the same total to a party in the company's state, or any total under 200000,
                ' gives B2CS.
                If Val(lblTotal.Text) >= 200000 And GCompanyState <> cboState.Text Then
                    cboBillType.Text = "GSTR1 B2CL"
                Else
                    cboBillType.Text = "GSTR1 B2CS"
                End If
            Else
                ' With a GSTIN but an empty party name, the bill type is left as it was.
                If txtParty.Text <> "" Then
                    cboBillType.Text = "GSTR1 B2B"
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds the slab of this HSN code whose From to To range contains Rate, and sets the tax
    ''' percents with the same state split as ItemLoad1. If no slab matches, the percents stay as
    ''' they were. Cess is not changed here, and Calculation is not called, so the caller has to
    ''' recalculate.
    ''' </summary>
    Sub Slab(ByVal HSNCode As String, ByVal Rate As Double, ByVal e As Integer)
        Dim dt As DataTable = obj.GetDataTable("SELECT [tblHSNDetails].[SlabId],[tblHSNDetails].[IGST],[tblHSNDetails].[CGST],[tblHSNDetails].[SGST] FROM [tblHSN],[tblHSNDetails] WHERE [tblHSN].[HSNId]=[tblHSNDetails].[HSNId] AND [tblHSNDetails].[From]<=" & Rate & " AND [tblHSNDetails].[To]>=" & Rate & " AND [tblHSN].[HSNCode]='" & Replace(HSNCode, "'", "''") & "'", False)
        For Each r As DataRow In dt.Rows
            If cboTaxType.Text = "GST" Then
                grd.Cell(e, TPer).Text = r("IGST").ToString
                If cboState.Text = GCompanyState Then
                    grd.Cell(e, CPer).Text = r("CGST").ToString
                    grd.Cell(e, SPer).Text = r("SGST").ToString
                    grd.Cell(e, IPer).Text = 0
                Else
                    grd.Cell(e, CPer).Text = 0
                    grd.Cell(e, SPer).Text = 0
                    grd.Cell(e, IPer).Text = r("IGST").ToString
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Turns an item code into its ID and adds the pair to the column 3 list when not in advanced
    ''' search. It then writes the code into the active row and loads the item. Any error is ignored
    ''' and the row is left as it is.
    ''' </summary>
    Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim ID As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            If AdvancedSearch = False Then
                grd.ComboBox(3).Items.Add(New ValueDescriptionPair(ID, DisplayMember))
            End If
            grd.Cell(grd.ActiveCell.Row, 3).Text = DisplayMember
            ItemLoad(ID)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The order matters because the MRP markup uses the new SRat. For example, PRat 100 with SRP
    ''' 20 gives SRat 120, and column 16 at 10 then gives MRP 132. A percent of zero leaves its
    ''' target cell unchanged.
    ''' </summary>
    Sub AutoPerCal(ByVal e As Integer)
        If Val(grd.Cell(e, SRP).Text) <> 0 Then
            grd.Cell(e, SRat).Text = Val(grd.Cell(e, PRat).Text) + (Val(grd.Cell(e, PRat).Text) * (Val(grd.Cell(e, SRP).Text) / 100))
        End If
        If Val(grd.Cell(e, 16).Text) <> 0 Then
            grd.Cell(e, MRP).Text = Val(grd.Cell(e, SRat).Text) + (Val(grd.Cell(e, SRat).Text) * (Val(grd.Cell(e, 16).Text) / 100))
        End If
        Calculation(e)
    End Sub
    Sub CalculateDisPer(ByVal e As Integer)
        ' Discount amount is gross times the percent, so a gross of 500 at 4 gives 20.00.
        grd.Cell(e, DisAmt).Text = Math.Round(Val(grd.Cell(e, GroAmt).Text) * (Val(grd.Cell(e, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
    End Sub
    Sub CalculateRevDis(ByVal e As Integer)
        ' Works backwards from the discount amount to the percent, so 20 on a gross of 500 gives
        ' 4.00. It is skipped when gross is zero so that nothing is divided by zero.
        If Val(grd.Cell(e, GroAmt).Text) <> 0 Then
            grd.Cell(e, DisPer).Text = Math.Round(Val(grd.Cell(e, DisAmt).Text) * 100 / Val(grd.Cell(e, GroAmt).Text), GCurrencyRound).ToString("0.00")
        End If
    End Sub
    Sub StockAdjust(ByVal e As Integer)
        ' The difference between the SOH cell and AQt decides the movement. For example, SOH 50
        ' with AQt 45 puts 5 in QtyOut, while SOH 40 with AQt 45 puts 5 in column 7; the other
        ' column is set to 0.
        Dim CurStock As Double = Math.Round(Val(grd.Cell(e, SOH).Text) - Val(grd.Cell(e, AQt).Text), GQtyRound)
        If CurStock > 0 Then
            grd.Cell(e, QtyOut).Text = Math.Abs(CurStock)
            ' Qty is reassigned so that the gross amount in Calculation uses whichever column was
            ' just filled. When the difference is zero, Qty keeps its previous column.
            Qty = QtyOut
            grd.Cell(e, 7).Text = 0
            Calculation(e)
        ElseIf CurStock < 0 Then
            grd.Cell(e, 7).Text = Math.Abs(CurStock)
            Qty = 7
            grd.Cell(e, QtyOut).Text = 0
            Calculation(e)
        Else
            grd.Cell(e, 7).Text = 0
            grd.Cell(e, QtyOut).Text = 0
            Calculation(e)
        End If
    End Sub
    ''' <summary>
    ''' Works out one line from the columns Qty, Rat and TaxInc name for this voucher, then the
    ''' totals. StockAdjust calls this, so this must not call StockAdjust.
    ''' </summary>
    Sub Calculation(ByVal e As Integer)
        Try
            ' Gross is quantity times rate in the columns that Qty and Rat currently name, so 5 at
            ' 23.6 gives 118.
            grd.Cell(e, GroAmt).Text = Math.Round(Val(grd.Cell(e, Qty).Text) * Val(grd.Cell(e, Rat).Text), GCurrencyRound).ToString(FixCFormat)
            ' While the user edits the discount amount, it is kept as typed.
            If grd.ActiveCell.Col <> DisAmt Then grd.Cell(e, DisAmt).Text = Math.Round(Val(grd.Cell(e, GroAmt).Text) * (Val(grd.Cell(e, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
            ' The summed percent includes cess; TPer is not part of it.
            Dim GstPercent As Double = Val(grd.Cell(e, IPer).Text) + Val(grd.Cell(e, CPer).Text) + Val(grd.Cell(e, SPer).Text) + Val(grd.Cell(e, CSPer).Text)
            grd.Cell(e, Amt).Text = Math.Round(Val(grd.Cell(e, GroAmt).Text) - Val(grd.Cell(e, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            ' An inclusive rate holds the tax: 118 at 18% gives tax 18 and taxable 100.
            If grd.Cell(e, TaxInc).Text = "True" Then
                grd.Cell(e, TaxAmt).Text = Math.Round(Val(grd.Cell(e, Amt).Text) * GstPercent / (100 + GstPercent), GCurrencyRound).ToString(FixCFormat)
                grd.Cell(e, txbl).Text = Math.Round(Val(grd.Cell(e, Amt).Text) - Val(grd.Cell(e, TaxAmt).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                ' An exclusive rate adds the tax on top: an amount of 100 at 18% gives tax 18,
                ' taxable 100 and net 118.
                grd.Cell(e, TaxAmt).Text = Math.Round(Val(grd.Cell(e, Amt).Text) * GstPercent / 100, GCurrencyRound).ToString(FixCFormat)
                grd.Cell(e, txbl).Text = Math.Round(Val(grd.Cell(e, Amt).Text), GCurrencyRound).ToString(FixCFormat)
            End If
            ' The non-taxable cell holds the taxable value only when the row has no tax percent at
            ' all.
            If GstPercent = 0 Then
                grd.Cell(e, Ntxbl).Text = Math.Round(Val(grd.Cell(e, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(e, Ntxbl).Text = 0
            End If
            ' Each component is worked out separately from the taxable value, so after rounding
            ' their sum can differ slightly from TaxAmt.
            grd.Cell(e, IAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, IPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, CAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, CPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, SAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, SPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, CSAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, CSPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
            ' The net amount rounds midpoints away from zero, while the cells above use
            ' Math.Round's default midpoint rounding.
            grd.Cell(e, NetAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) + Val(grd.Cell(e, TaxAmt).Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        Catch ex As Exception
        End Try
        ' Summation is outside the Try, so the totals are refreshed even when the row calculation
        ' fails part way.
        Summation()
    End Sub
    ''' <summary>
    ''' Fills the totals bar that SaveVoucher reads, from item rows 1 to Rows-2. Quantities keep
    ''' their four columns: 7 in, QtyOut out, 9 free in, FreOut free out.
    ''' </summary>
    Sub Summation()
        Try
            Dim QIn, QOut, FIn, FOut, Gross, IDis, Amount, Taxable, NonTax, CGST, SGST, IGST, Cess, Tax, Net As Double
            ' All sums use the cell values as they stand, without rounding each row first.
            For i As Integer = 1 To grd.Rows - 2
                QIn += Val(grd.Cell(i, 7).Text) : QOut += Val(grd.Cell(i, QtyOut).Text)
                FIn += Val(grd.Cell(i, 9).Text) : FOut += Val(grd.Cell(i, FreOut).Text)
                Gross += Val(grd.Cell(i, GroAmt).Text) : IDis += Val(grd.Cell(i, DisAmt).Text) : Amount += Val(grd.Cell(i, Amt).Text)
                ' Taxable value counts only rows with a tax percent; non-taxable counts every row.
                If Val(grd.Cell(i, TPer).Text) <> 0 Then Taxable += Val(grd.Cell(i, txbl).Text)
                NonTax += Val(grd.Cell(i, Ntxbl).Text)
                CGST += Val(grd.Cell(i, CAmt).Text) : SGST += Val(grd.Cell(i, SAmt).Text) : IGST += Val(grd.Cell(i, IAmt).Text) : Cess += Val(grd.Cell(i, CSAmt).Text)
                Tax += Val(grd.Cell(i, TaxAmt).Text) : Net += Val(grd.Cell(i, NetAmt).Text)
            Next
            ' Rounding is applied only to the displayed totals, with midpoints rounded away from
            ' zero.
            lblQtyIn.Text = Math.Round(QIn, GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            lblQtyOut.Text = Math.Round(QOut, GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            lblFreeIn.Text = Math.Round(FIn, GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            lblFreeOut.Text = Math.Round(FOut, GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Gross, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblItemDiscount.Text = Math.Round(IDis, GCurrencyRound, MidpointRounding.AwayFromZero).ToString("0.00")
            lblAmount.Text = Math.Round(Amount, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblTaxableAmt.Text = Math.Round(Taxable, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblNonTaxAmt.Text = Math.Round(NonTax, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblCGSTAmt.Text = Math.Round(CGST, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblSGSTAmt.Text = Math.Round(SGST, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblIGSTAmt.Text = Math.Round(IGST, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblCessAmt.Text = Math.Round(Cess, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblTaxAmt.Text = Math.Round(Tax, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblNetAmt.Text = Math.Round(Net, GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            ' The total is built from the unrounded net sum, with the same terms as the discount,
            ' other-expense and round-off handlers.
            lblTotal.Text = Math.Round(Net + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), GBillAmtRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)
            ' BillType runs after lblTotal is set because its B2CL check reads that label.
            BillType()
        Catch ex As Exception
        End Try
    End Sub
End Class
