' Keeps the purchase bill grid and its footer totals in step as lines are entered. Picking from
' the item or batch combo loads master data into the active row through ItemLoad or BatchLoad, and
' ThirdParty reaches ItemLoad from an item code. Each load ends in Calculation, which works out
' that row's amounts, tax split and cost rate. Calculation then calls Summation to re-total rows 1
' to Rows-2 and choose the bill type. Every step reads the same shared state: the grid, the
' tax-type, state and cost-centre combos, and the bill-level charge boxes. SetSum only lays out
' the footer labels to match the visible grid columns.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Management
Imports FlexCell

Partial Public Class frmPurchase
    Inherits Form


    ''' <summary>
    ''' Copies grid column visibility onto the footer labels, then places the visible labels left to
    ''' right from x 7 with a one-pixel gap. Each "1" partner label is centred over its label at y
    ''' 6. Example: an 80-wide lblQty puts the next label at 88, and a 60-wide lblFree with a
    ''' 40-wide lblFree1 puts lblFree1 at 88 + 30 - 20 = 98.
    ''' </summary>
    Sub SetSum()

        lblFree.Visible = Grd.Column(8).Visible
        lblFree1.Visible = Grd.Column(8).Visible
        lblGrossAmt.Visible = Grd.Column(GroAmt).Visible
        lblGrossAmt1.Visible = Grd.Column(GroAmt).Visible
        lblItemDiscount.Visible = Grd.Column(DisAmt).Visible
        lblItemDiscount1.Visible = Grd.Column(DisAmt).Visible
        lblAmount.Visible = Grd.Column(Amt).Visible
        lblAmount1.Visible = Grd.Column(Amt).Visible

        Dim X As Integer
        X = 7

        lblQty.Location = New Point(X, SRP)
        X += lblQty.Width + 1

        If lblFree.Visible = True Then
            lblFree.Location = New Point(X, SRP)
            lblFree1.Location = New Point(X + lblFree.Width / 2 - lblFree1.Width / 2, 6)
            X += lblFree.Width + 1
        End If

        If lblGrossAmt.Visible = True Then
            lblGrossAmt.Location = New Point(X, SRP)
            lblGrossAmt1.Location = New Point(X + lblGrossAmt.Width / 2 - lblGrossAmt1.Width / 2, 6)
            X += lblGrossAmt.Width + 1
        End If

        If lblItemDiscount.Visible = True Then
            lblItemDiscount.Location = New Point(X, SRP)
            lblItemDiscount1.Location = New Point(X + lblItemDiscount.Width / 2 - lblItemDiscount1.Width / 2, 6)
            X += lblItemDiscount.Width + 1
        End If

        If lblAmount.Visible = True Then
            lblAmount.Location = New Point(X, SRP)
            lblAmount1.Location = New Point(X + lblAmount.Width / 2 - lblAmount1.Width / 2, 6)
            X += lblAmount.Width + 1
        End If

        ' The taxable, non-tax, tax and net labels keep whatever visibility they already had; only
        ' the four labels above follow the grid columns.
        If lblTaxableAmt.Visible = True Then
            lblTaxableAmt.Location = New Point(X, SRP)
            lblTaxableAmt1.Location = New Point(X + lblTaxableAmt.Width / 2 - lblTaxableAmt1.Width / 2, 6)
            X += lblTaxableAmt.Width + 1
        End If

        If lblNonTaxAmt.Visible = True Then
            lblNonTaxAmt.Location = New Point(X, SRP)
            lblNonTaxAmt1.Location = New Point(X + lblNonTaxAmt.Width / 2 - lblNonTaxAmt1.Width / 2, 6)
            X += lblNonTaxAmt.Width + 1
        End If

        If lblTaxAmt.Visible = True Then
            lblTaxAmt.Location = New Point(X, SRP)
            lblTaxAmt1.Location = New Point(X + lblTaxAmt.Width / 2 - lblTaxAmt1.Width / 2, 6)
            X += lblTaxAmt.Width + 1
        End If

        If lblNetAmt.Visible = True Then
            lblNetAmt.Location = New Point(X, SRP)
            lblNetAmt1.Location = New Point(X + lblNetAmt.Width / 2 - lblNetAmt1.Width / 2, 6)
            X += lblNetAmt.Width + 1
        End If

        ' The stock-on-hand labels always go after the last visible label, so they shift left when
        ' columns are hidden.
        lblSOH.Location = New Point(X, SRP)
        lblSOH1.Location = New Point(X + 5, SUR)

        ' Brought to the front so these two draw above any control they overlap after being moved.
        lblGrossAmt1.BringToFront()
        lblAmount1.BringToFront()

    End Sub

    ''' <summary>
    ''' Column 2 holds item pairs whose Value is the item ID; column 5 holds plain batch code text.
    ''' Any exception, such as a failed cast of the selected entry, is caught and dropped.
    ''' </summary>
    Private Sub grd_ComboClick(Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            If grd.ActiveCell.Col = 2 Then
                Dim ItemID As Integer = CInt(DirectCast(grd.ComboBox(2).Items(grd.ComboBox(2).SelectedIndex), ValueDescriptionPair).Value)
                ItemLoad(ItemID)
            End If
            If grd.ActiveCell.Col = 5 Then
                Dim BatchCode As String = grd.ComboBox(5).GetItemText(grd.ComboBox(5).SelectedIndex)
                BatchLoad(BatchCode)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the batch's MRP, rates and pack ratio into the active row and recalculates it. Each
    ''' matching row is applied in turn, so with duplicate batch codes the last one wins, and no
    ''' match leaves the row as it was. Quotes in the code are doubled before the code goes into the
    ''' SQL text.
    ''' </summary>
    Sub BatchLoad(ByVal BatchCode As String)
        Try
            Dim Ds As DataSet
            Ds = obj.ExcuteSelectQuery("SELECT [BatchId],[BatchCode],[PRate]," & _
                                           "[CRate],[SRate],[MRP],[CRatio] FROM [tblBatch] WHERE [BatchCode]='" & Replace(BatchCode, "'", "''") & "'", False)
            For Each dr As DataRow In Ds.Tables(0).Rows
                grd.Cell(grd.ActiveCell.Row, 16).Text = dr("MRP").ToString
                grd.Cell(grd.ActiveCell.Row, PRat).Text = dr("PRate").ToString
                grd.Cell(grd.ActiveCell.Row, CRat).Text = dr("CRate").ToString
                grd.Cell(grd.ActiveCell.Row, Rat).Text = dr("SRate").ToString
                grd.Cell(grd.ActiveCell.Row, Pak).Text = dr("CRatio").ToString
                Calculation(grd.ActiveCell.Row)
                ' Moves the cursor on to column 6, the same cell ItemLoad locks for items whose
                ' Expiry flag is False.
                grd.Cell(grd.ActiveCell.Row, 6).SetFocus()
                ' Stock on hand for this batch at the selected cost centre: paid and free
                ' quantities in minus out, each scaled by its pack, rounded to GQtyRound.
                lblSOH.Text = Round(obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) * [tblStockHistory].[Pack]) AS Balance " & _
                                            "FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [BatchCode]='" & Replace(BatchCode, "'", "''") & "'"), GQtyRound).ToString(FixQFormat)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the active row from the item master and reloads its batch list. The item code is
    ''' written to column 2 only under AdvancedSearch; otherwise that text comes from the combo pick
    ''' or from ThirdParty.
    ''' </summary>
    Sub ItemLoad(ByVal ItemID As Integer)
        Try
            Dim Ds As DataSet
            Ds = obj.ExcuteSelectQuery("SELECT [ItemCode]," & _
                                     "[ItemName]," & _
                                     "[HSNCode]," & _
                                     "[MRP]," & _
                                      "[PRate]," & _
                                      "[CRate]," & _
                                      "[SRate]," & _
                                      "[IGST]," & _
                                      "[CGST]," & _
                                      "[SGST]," & _
                                      "[Cess]," & _
                                      "[PIncl]," & _
                                      "[SIncl]," & _
                                      "[Expiry]," & _
                                      "[ItemType]," & _
                                      "[Unit],[CRatio],[Mnf],[SURate],[SUMRP] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID, False)
            For Each Dr As DataRow In Ds.Tables(0).Rows
                grd.Cell(grd.ActiveCell.Row, 1).Text = ItemID
                If AdvancedSearch = True Then
                    grd.Cell(grd.ActiveCell.Row, 2).Text = Dr("ItemCode").ToString
                End If
                grd.Cell(grd.ActiveCell.Row, 3).Text = Dr("ItemName").ToString
                grd.Cell(grd.ActiveCell.Row, 16).Text = Dr("MRP").ToString
                grd.Cell(grd.ActiveCell.Row, PRat).Text = Dr("PRate").ToString
                grd.Cell(grd.ActiveCell.Row, CRat).Text = Dr("CRate").ToString
                grd.Cell(grd.ActiveCell.Row, Rat).Text = Dr("SRate").ToString
                grd.Cell(grd.ActiveCell.Row, PInc).Text = Dr("PIncl").ToString
                grd.Cell(grd.ActiveCell.Row, HSN).Text = Dr("HSNCode").ToString
                grd.Cell(grd.ActiveCell.Row, Exp).Text = Dr("Expiry").ToString
                grd.Cell(grd.ActiveCell.Row, ItTp).Text = Dr("ItemType").ToString
                grd.Cell(grd.ActiveCell.Row, 9).Text = Dr("Unit").ToString
                grd.Cell(grd.ActiveCell.Row, Mnf).Text = Dr("Mnf").ToString
                grd.Cell(grd.ActiveCell.Row, SUR).Text = Dr("SURate").ToString
                grd.Cell(grd.ActiveCell.Row, SUM).Text = Dr("SUMRP").ToString
                ' All five tax percents are cleared first. A non-GST tax type therefore leaves the
                ' row tax free, and no rate carries over from a previously loaded item.
                grd.Cell(grd.ActiveCell.Row, IPer).Text = 0
                grd.Cell(grd.ActiveCell.Row, CPer).Text = 0
                grd.Cell(grd.ActiveCell.Row, SPer).Text = 0
                grd.Cell(grd.ActiveCell.Row, CSPer).Text = 0
                grd.Cell(grd.ActiveCell.Row, TPer).Text = 0
                If cboTaxType.Text = "GST" Then
                    grd.Cell(grd.ActiveCell.Row, TPer).Text = Dr("IGST").ToString
                    ' A party in the company's own state splits tax into CGST and SGST with IGST
                    ' at zero; any other state takes IGST only. TPer holds the IGST rate in both
                    ' cases, and cess applies either way. Example: IGST 18, CGST 9, SGST 9 give
                    ' 0/9/9 within the state and 18/0/0 outside it.
                    If cboState.Text = GCompanyState Then
                        grd.Cell(grd.ActiveCell.Row, IPer).Text = 0
                        grd.Cell(grd.ActiveCell.Row, CPer).Text = Dr("CGST").ToString
                        grd.Cell(grd.ActiveCell.Row, SPer).Text = Dr("SGST").ToString
                    Else
                        grd.Cell(grd.ActiveCell.Row, CPer).Text = 0
                        grd.Cell(grd.ActiveCell.Row, SPer).Text = 0
                        grd.Cell(grd.ActiveCell.Row, IPer).Text = Dr("IGST").ToString
                    End If
                    grd.Cell(grd.ActiveCell.Row, CSPer).Text = Dr("Cess").ToString
                End If
                grd.Cell(grd.ActiveCell.Row, BCT).Text = "MB"
                grd.Cell(grd.ActiveCell.Row, Pak).Text = Dr("CRatio").ToString
                Dim Ds1 As DataSet
                ' Only active batches are offered in the column 5 combo, sorted by code.
                Ds1 = obj.ExcuteSelectQuery("SELECT [BatchCode] FROM [tblBatch] " & _
                                             "WHERE [Active]='True' AND [ItemID]=" & ItemID & " ORDER BY [BatchCode]", False)
                grd.ComboBox(5).Items.Clear()
                For Each DrN As DataRow In Ds1.Tables(0).Rows
                    grd.ComboBox(5).Items.Add(DrN("BatchCode").ToString)
                Next
                ' Filling the last row appends a new one. This keeps a trailing empty row, which
                ' the totals loops skip by stopping at Rows - 2.
                If grd.ActiveCell.Row = grd.Rows - 1 Then
                    grd.Rows = grd.Rows + 1
                End If
                Calculation(grd.ActiveCell.Row)
                grd.Cell(grd.ActiveCell.Row, 5).SetFocus()
                lblSOH.Text = Round(obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) * [tblStockHistory].[Pack]) AS Balance " & _
                                           "FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID), GQtyRound).ToString(FixQFormat)
                ' Items whose Expiry flag reads False get column 6 locked.
                If Dr("Expiry").ToString = "False" Then
                    grd.Cell(grd.ActiveCell.Row, 6).Locked = True
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Looks up an item code's ID and loads the item as if it had been picked from the combo.
    ''' Without AdvancedSearch, the pair is also added to the column 2 combo list so that later
    ''' combo clicks can read its ID.
    ''' </summary>
    Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim ItemID As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            If AdvancedSearch = False Then
                grd.ComboBox(2).Items.Add(New ValueDescriptionPair(ItemID, DisplayMember))
            End If
            grd.Cell(grd.ActiveCell.Row, 2).Text = DisplayMember
            ItemLoad(ItemID)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Picks the return category from the tax type, party GSTIN, bill total and state. Example:
    ''' with no GSTIN, a total of 250000 and a party state different from the company's, it gives
    ''' GSTR1 B2CL; the same total within the company's state gives B2CS. A GSTIN with an empty
    ''' party name leaves the bill type unchanged.
    ''' </summary>
    Sub BillType()
        If cboTaxType.Text = "<NONE>" Then
            cboBillType.Text = "NONE"
        Else
            If PartyGSTIN = "" Then
                If Val(lblTotal.Text) >= 200000 And GCompanyState <> cboState.Text Then
                    cboBillType.Text = "GSTR1 B2CL"
                Else
                    cboBillType.Text = "GSTR1 B2CS"
                End If
            Else
                If txtParty.Text <> "" Then cboBillType.Text = "GSTR1 B2B"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the row's percentages in order: SRP marks the purchase rate up to the sales rate,
    ''' MEP marks the sales rate up to MRP, then SMP, if set, takes the sales rate back down from
    ''' MRP and overrides the first step. A zero percent skips its step. Example: PRat 100, SRP 20
    ''' and MEP 10 give a rate of 120 and an MRP of 132.
    ''' </summary>
    Sub AutoPerCal(ByVal e As Integer)
        If Val(grd.Cell(e, SRP).Text) <> 0 Then
            grd.Cell(e, Rat).Text = Val(grd.Cell(e, PRat).Text) + Val(grd.Cell(e, PRat).Text) * (Val(grd.Cell(e, SRP).Text) / 100)
        End If
        If Val(grd.Cell(e, MEP).Text) <> 0 Then
            grd.Cell(e, MRP).Text = Val(grd.Cell(e, Rat).Text) + Val(grd.Cell(e, Rat).Text) * (Val(grd.Cell(e, MEP).Text) / 100)
        End If
        If Val(grd.Cell(e, SMP).Text) <> 0 Then
            grd.Cell(e, Rat).Text = Val(grd.Cell(e, MRP).Text) - Val(grd.Cell(e, MRP).Text) * (Val(grd.Cell(e, SMP).Text) / 100)
        End If
        Call Calculation(e)
    End Sub
    ''' <summary>
    ''' Inverse of AutoPerCal, rounded to two places; MEP is measured on the sales rate and SMP on
    ''' the MRP. Example: PRat 100, rate 120 and MRP 132 give SRP 20, MEP 10 and SMP 9.09.
    ''' </summary>
    Sub RevAutoPerCal(ByVal e As Integer)
        grd.Cell(e, SRP).Text = Round((Val(grd.Cell(e, Rat).Text) - Val(grd.Cell(e, PRat).Text)) / Val(grd.Cell(e, PRat).Text) * 100, 2).ToString
        grd.Cell(e, MEP).Text = Round((Val(grd.Cell(e, MRP).Text) - Val(grd.Cell(e, Rat).Text)) / Val(grd.Cell(e, Rat).Text) * 100, 2).ToString
        grd.Cell(e, SMP).Text = Round((Val(grd.Cell(e, MRP).Text) - Val(grd.Cell(e, Rat).Text)) / Val(grd.Cell(e, MRP).Text) * 100, 2).ToString
    End Sub
    ''' <summary>
    ''' Discount amount from the percent on gross. Example: 5 percent of 1000 gives 50.00, always as
    ''' two-decimal text rather than FixCFormat.
    ''' </summary>
    Sub CalculateDisPer(ByVal e As Integer)
        grd.Cell(e, DisAmt).Text = Round(Val(grd.Cell(e, GroAmt).Text) * (Val(grd.Cell(e, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
    End Sub
    ''' <summary>
    ''' Example: 50 off a gross of 1000 gives 5.00. A zero gross leaves the percent as it is.
    ''' </summary>
    Sub CalculateRevDis(ByVal e As Integer)
        If Val(grd.Cell(e, GroAmt).Text) = 0 Then Exit Sub
        grd.Cell(e, DisPer).Text = Round(Val(grd.Cell(e, DisAmt).Text) * 100 / Val(grd.Cell(e, GroAmt).Text), GCurrencyRound).ToString("0.00")
    End Sub
    Sub Calculation(ByVal e As Integer)
        ' Gross is quantity (Qty) × purchase rate.
        grd.Cell(e, GroAmt).Text = Round(Val(grd.Cell(e, Qty).Text) * Val(grd.Cell(e, PRat).Text), GCurrencyRound).ToString(FixCFormat)
        ' While the user is in the discount amount column, the typed amount is kept. Anywhere
        ' else, the amount is rebuilt from the percent, so the percent is the value that persists.
        If grd.ActiveCell.Col <> DisAmt Then
            grd.Cell(e, DisAmt).Text = Round(Val(grd.Cell(e, GroAmt).Text) * (Val(grd.Cell(e, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
        End If
        Dim PerVal As Double
        Dim PerVal1 As Double
        ' Tax-inclusive rate: tax is backed out of the amount. Example: an amount of 1180 at 18
        ' percent gives tax 1180 × 18 / 118 = 180 and a taxable value of 1000.
        If grd.Cell(e, PInc).Text = "True" Then
            ' Sum of IGST, CGST, SGST and cess. ItemLoad zeroes whichever side of the IGST versus
            ' CGST+SGST split does not apply, so the same tax is not counted twice.
            PerVal1 = Val(grd.Cell(e, IPer).Text) + Val(grd.Cell(e, CPer).Text) + Val(grd.Cell(e, SPer).Text) + Val(grd.Cell(e, CSPer).Text)
            grd.Cell(e, Amt).Text = Round(Val(grd.Cell(e, GroAmt).Text) - Val(grd.Cell(e, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, TaxAmt).Text = Round(Val(grd.Cell(e, Amt).Text) * PerVal1 / (100 + PerVal1), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, txbl).Text = Round(Val(grd.Cell(e, Amt).Text) - Val(grd.Cell(e, TaxAmt).Text), GCurrencyRound).ToString(FixCFormat)
            ' The non-taxable value equals the taxable value only when the total rate is zero; any
            ' nonzero rate makes it 0.
            If PerVal1 = 0 Then
                grd.Cell(e, Ntxbl).Text = Round(Val(grd.Cell(e, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(e, Ntxbl).Text = 0
            End If
        Else
            ' Tax-exclusive rate: the amount itself is the taxable value and tax is added on top.
            ' Example: 1000 at 18 percent gives tax 180.
            PerVal = Val(grd.Cell(e, IPer).Text) + Val(grd.Cell(e, CPer).Text) + Val(grd.Cell(e, SPer).Text) + Val(grd.Cell(e, CSPer).Text)
            grd.Cell(e, Amt).Text = Round(Val(grd.Cell(e, GroAmt).Text) - Val(grd.Cell(e, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, TaxAmt).Text = Round(Val(grd.Cell(e, Amt).Text) * PerVal / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, txbl).Text = Round(Val(grd.Cell(e, Amt).Text), GCurrencyRound).ToString(FixCFormat)
            If PerVal = 0 Then
                grd.Cell(e, Ntxbl).Text = Round(Val(grd.Cell(e, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(e, Ntxbl).Text = 0
            End If
        End If
        ' Bill gross over rows 1 to Rows-2, used as the base for spreading bill-level charges
        ' across rows.
        Dim TOTAmt As Double = 0
        For i As Integer = 1 To grd.Rows - 2
            TOTAmt += Val(grd.Cell(i, GroAmt).Text)
        Next
        ' Each bill-level charge is shared per unit in proportion to the unit purchase rate.
        ' Example: an other expense of 100 on a bill gross of 1000 adds 100 / 1000 × 50 = 5 to a
        ' unit bought at 50. The bill discount is subtracted the same way. A zero quantity or zero
        ' bill gross sets the cost rate to 0.
        If TOTAmt > 0 And Val(grd.Cell(e, Qty).Text) <> 0 Then
            Dim OTRExp As Double = Val(txtOtherExpense.Text) / TOTAmt * Val(grd.Cell(e, PRat).Text)
            Dim DisExp As Double = Val(txtDiscount.Text) / TOTAmt * Val(grd.Cell(e, PRat).Text)
            Dim FreCha As Double = Val(txtFreightCharge.Text) / TOTAmt * Val(grd.Cell(e, PRat).Text)
            Dim CusDut As Double = Val(txtCustomsDuty.Text) / TOTAmt * Val(grd.Cell(e, PRat).Text)
            ' Inclusive amounts already contain tax, while exclusive ones add tax per unit.
            ' Example: amount 1000, tax 180, quantity 10 and no charges give a cost rate of 118.
            If grd.Cell(e, PInc).Text = "True" Then
                grd.Cell(e, CRat).Text = Round(Val(grd.Cell(e, Amt).Text) / Val(grd.Cell(e, Qty).Text) + OTRExp + FreCha + CusDut - DisExp, GPriceRound).ToString(FixPFormat)
            Else
                grd.Cell(e, CRat).Text = Round(Val(grd.Cell(e, Amt).Text) / Val(grd.Cell(e, Qty).Text) + Val(grd.Cell(e, TaxAmt).Text) / Val(grd.Cell(e, Qty).Text) + OTRExp + FreCha + CusDut - DisExp, GPriceRound).ToString(FixPFormat)
            End If
        Else
            grd.Cell(e, CRat).Text = 0
        End If

        ' Component amounts are each worked out on the taxable value and rounded separately, so
        ' their sum can differ slightly from TaxAmt.
        grd.Cell(e, IAmt).Text = Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, IPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
        grd.Cell(e, CAmt).Text = Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, CPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
        grd.Cell(e, SAmt).Text = Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, SPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
        grd.Cell(e, CSAmt).Text = Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, CSPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
        ' Net amount rounds midpoints away from zero, whereas the other cells use Math.Round's
        ' default banker's rounding.
        grd.Cell(e, NetAmt).Text = Round(Val(grd.Cell(e, txbl).Text) + Val(grd.Cell(e, TaxAmt).Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        ' IPf is the sales rate times quantity, less the row amount. Example: 10 units at 120
        ' against an amount of 1000 gives 200.
        grd.Cell(e, IPf).Text = Round(Val(grd.Cell(e, Rat).Text) * Val(grd.Cell(e, Qty).Text) - Val(grd.Cell(e, Amt).Text), GCurrencyRound).ToString(FixCFormat)
        ' Same per-pack division as CalculateSalesPrice. Example: a rate of 120 with a pack of 12
        ' gives 10.
        grd.Cell(e, SUR).Text = Round(Val(grd.Cell(e, Rat).Text) / Val(grd.Cell(e, Pak).Text), GPriceRound).ToString(FixPFormat)
        grd.Cell(e, SUM).Text = Round(Val(grd.Cell(e, MRP).Text) / Val(grd.Cell(e, Pak).Text), GPriceRound).ToString(FixPFormat)
        ' Every row recalculation re-totals the whole bill, which also refreshes the bill type.
        Call Summation()
    End Sub
    ''' <summary>
    ''' Totals item rows 1 to Rows-2 into the labels SaveBill stores. Any error in the loop leaves the
    ''' labels part-summed and skips BillType, because the error is swallowed.
    ''' </summary>
    Public Sub Summation()
        Try
            Dim i As Integer
            ' The labels are reset and then used as running sums through Val, so the totals stay
            ' unrounded until the final rounding below.
            Me.lblQty.Text = 0
            Me.lblFree.Text = 0
            Me.lblGrossAmt.Text = 0
            Me.lblTaxAmt.Text = 0
            Me.lblItemDiscount.Text = 0
            Me.lblAmount.Text = 0
            Me.lblNetAmt.Text = 0
            Me.lblTotal.Text = 0
            Me.lblTaxableAmt.Text = 0
            Me.lblNonTaxAmt.Text = 0
            Me.lblCGSTAmt.Text = 0
            Me.lblSGSTAmt.Text = 0
            Me.lblIGSTAmt.Text = 0
            Me.lblCessAmt.Text = 0
            For i = 1 To grd.Rows - 2
                ' The total quantity includes free quantity, which is also totalled on its own in
                ' lblFree, as in the sales bill.
                Me.lblQty.Text = Val(lblQty.Text) + Val(grd.Cell(i, Qty).Text) + Val(grd.Cell(i, Free).Text)
                Me.lblFree.Text = Val(lblFree.Text) + Val(grd.Cell(i, Free).Text)
                Me.lblGrossAmt.Text = Val(Me.lblGrossAmt.Text) + Val(grd.Cell(i, GroAmt).Text)
                Me.lblItemDiscount.Text = Val(lblItemDiscount.Text) + Val(grd.Cell(i, DisAmt).Text)
                Me.lblAmount.Text = Val(Me.lblAmount.Text) + Val(grd.Cell(i, Amt).Text)
                Me.lblCGSTAmt.Text = Val(Me.lblCGSTAmt.Text) + Val(grd.Cell(i, CAmt).Text)
                Me.lblSGSTAmt.Text = Val(Me.lblSGSTAmt.Text) + Val(grd.Cell(i, SAmt).Text)
                Me.lblIGSTAmt.Text = Val(Me.lblIGSTAmt.Text) + Val(grd.Cell(i, IAmt).Text)
                Me.lblCessAmt.Text = Val(Me.lblCessAmt.Text) + Val(grd.Cell(i, CSAmt).Text)
                Me.lblTaxAmt.Text = Val(Me.lblTaxAmt.Text) + Val(grd.Cell(i, TaxAmt).Text)
                ' Only rows with a nonzero TPer count as taxable. ItemLoad fills TPer only for
                ' GST, so under other tax types this total stays 0.
                If Val(grd.Cell(i, TPer).Text) <> 0 Then Me.lblTaxableAmt.Text = Val(Me.lblTaxableAmt.Text) + Val(grd.Cell(i, txbl).Text)
                Me.lblNonTaxAmt.Text = Val(Me.lblNonTaxAmt.Text) + Val(grd.Cell(i, Ntxbl).Text)
                Me.lblNetAmt.Text = Val(Me.lblNetAmt.Text) + Val(grd.Cell(i, NetAmt).Text)
            Next i
            ' The same total the discount, other expense and round-off boxes build, from the
            ' unrounded net sum.
            Me.lblTotal.Text = Val(Me.lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
            ' Other expense and freight enter the bill total only when GIncludeExpense is set.
            ' Customs duty reaches the cost rate in Calculation but never this total.
            If GIncludeExpense Then Me.lblTotal.Text = Val(Me.lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
            ' Midpoints round away from zero. Example: 1234.5 with GBillAmtRound 0 becomes 1235.
            Me.lblTotal.Text = Math.Round(Val(Me.lblTotal.Text), GBillAmtRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)
            Me.lblQty.Text = Math.Round(Val(lblQty.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            Me.lblFree.Text = Math.Round(Val(lblFree.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            Me.lblGrossAmt.Text = Math.Round(Val(lblGrossAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblItemDiscount.Text = Math.Round(Val(lblItemDiscount.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString("0.00")
            Me.lblAmount.Text = Math.Round(Val(lblAmount.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblCGSTAmt.Text = Math.Round(Val(Me.lblCGSTAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblSGSTAmt.Text = Math.Round(Val(Me.lblSGSTAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblIGSTAmt.Text = Math.Round(Val(Me.lblIGSTAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblCessAmt.Text = Math.Round(Val(Me.lblCessAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblTaxAmt.Text = Math.Round(Val(Me.lblTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblTaxableAmt.Text = Math.Round(Val(Me.lblTaxableAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblNonTaxAmt.Text = Math.Round(Val(Me.lblNonTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            Me.lblNetAmt.Text = Math.Round(Val(Me.lblNetAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            ' Bill type is chosen only after the total is final, because its B2CL test reads
            ' lblTotal.
            BillType()
        Catch ' ignore all error
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes only the per-pack sales rate and MRP. When the pack is zero it exits and leaves
    ''' both untouched, and it never re-totals the bill.
    ''' </summary>
    Sub CalculateSalesPrice(ByVal e As Integer)
        If Val(grd.Cell(e, Pak).Text) = 0 Then Exit Sub
        grd.Cell(e, SUR).Text = Round(Val(grd.Cell(e, Rat).Text) / Val(grd.Cell(e, Pak).Text), GPriceRound).ToString(FixPFormat)
        grd.Cell(e, SUM).Text = Round(Val(grd.Cell(e, MRP).Text) / Val(grd.Cell(e, Pak).Text), GPriceRound).ToString(FixPFormat)
    End Sub

End Class
