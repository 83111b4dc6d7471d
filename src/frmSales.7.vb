' Prices, taxes and totals one row of the sales grid. PriceListBatchLoad sets a row's rate from
' the selected price list and then calls Calculation. Calculation works out the row's gross,
' discount, taxable value, GST amounts, net amount and pack-based quantities, then calls
' Summation. Slab fills the GST percent columns from the HSN rate band. BillType picks the GSTR1
' category, and CalculateDisPer and CalculateRevDis convert between discount percent and the
' discount amount in column 16.
Imports Newtonsoft.Json
Imports FlexCell
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the rate of grid row index for ItemID from the selected price list. The list is either
    ''' a fixed per-item rate or a percentage markup. The markup is added to the batch's SRate or to
    ''' the row's PRat cell, and its percent is the item's own detail rate (category lists) or the
    ''' list-wide RatePer.
    ''' </summary>
    Public Sub PriceListBatchLoad(ByVal index As Integer, ByVal ItemID As Integer)
        Dim sSQL As String = ""
        ' Exits before Calculation, so with no price list the row keeps its current rate and
        ' totals.
        If cboPriceList.Text = "<NONE>" Then Exit Sub
        Dim PlFixedRate As Boolean
        Dim PlBase As String = ""
        Dim PlRatePer As Double
        Dim PlRateCategory As Boolean
        Dim dt As DataTable
        sSQL = "SELECT [PriceList],[FixedRate],[RatePercent],[CategoryPer],[RatePer],[Base] FROM [tblPriceList] WHERE [PriceListId]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value
        dt = obj.GetDataTable(sSQL, False)
        ' If several header rows came back, the last one's values are used.
        For Each dr As DataRow In dt.Rows
            PlFixedRate = dr("FixedRate")
            PlBase = dr("Base").ToString
            PlRatePer = dr("RatePer").ToString
            PlRateCategory = dr("CategoryPer").ToString
        Next

        If PlFixedRate = True Then
            sSQL = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
            dt = obj.GetDataTable(sSQL, False)
            For Each dr As DataRow In dt.Rows
                ' A zero fixed rate leaves the rate already in the cell unchanged.
                If Val(dr("Rate")) = 0 Then
                Else
                    grd.Cell(index, Rat).Text = Math.Round(Val(dr("Rate")), mdlMain.GPriceRound).ToString
                End If
            Next
        Else
            If PlRateCategory = True Then
                Dim Margin As Double = 0
                sSQL = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                dt = obj.GetDataTable(sSQL, False)
                ' Margin stays 0 when the item has no detail row, so the base rate is used
                ' unmarked.
                For Each dr As DataRow In dt.Rows
                    Margin = Val(dr("Rate"))
                Next

                If PlBase = "Based on S.Rate" Then
                    ' Column 5 holds the batch code. If no batch matches, the markup is applied to
                    ' whatever rate is already in the cell.
                    dt = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grd.Cell(index, 5).Text, "'", "''") & "'", False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(index, Rat).Text = Math.Round(Val(dr("SRate")), mdlMain.GPriceRound).ToString
                    Next
                    ' Example: SRate 100 with a 10 percent margin gives 100 + 100 × 0.10 = 110.
                    ' This result is written without GPriceRound rounding.
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, Rat).Text) + (Val(grd.Cell(index, Rat).Text) * (Margin / 100))
                Else
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, PRat).Text) + (Val(grd.Cell(index, PRat).Text) * (Margin / 100))
                End If
            Else
                If PlBase = "Based on S.Rate" Then
                    dt = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grd.Cell(index, 5).Text, "'", "''") & "'", False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(index, Rat).Text = Math.Round(Val(dr("SRate")), mdlMain.GPriceRound).ToString
                    Next
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, Rat).Text) + (Val(grd.Cell(index, Rat).Text) * (PlRatePer / 100))
                Else
                    ' Example: PRat 80 with RatePer 25 gives 80 + 20 = 100.
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, PRat).Text) + (Val(grd.Cell(index, PRat).Text) * (PlRatePer / 100))
                End If
            End If
        End If

        Calculation(index)
    End Sub
    ''' <summary>
    ''' Resolves an item code to its ID, puts the code into the active row's item column (3) and
    ''' loads the item. Any exception is swallowed, which leaves the row as far as it got.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim ItemId As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            ' Outside advanced search, the code is added to column 3's combo list so the cell text
            ' matches an entry.
            If AdvancedSearch = False Then grd.ComboBox(3).Items.Add(New ValueDescriptionPair(ItemId, DisplayMember))
            grd.Cell(grd.ActiveCell.Row, 3).Text = DisplayMember
            ItemLoad(ItemId)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Chooses the return category from the tax checkbox, party GSTIN, bill total and state.
    ''' </summary>
    Public Sub BillType()
        If chkTax.Checked = False Then
            cboBillType.Text = "NONE"
        Else
            If PartyGSTIN = "" Then
                ' Example: a total of 250000 with the party in another state gives B2CL, while the
                ' same total within the company state gives B2CS.
                If Val(lblTotal.Text) >= 200000 And GCompanyState <> cboState.Text Then
                    cboBillType.Text = "GSTR1 B2CL"
                Else
                    cboBillType.Text = "GSTR1 B2CS"
                End If
            Else
                ' When a GSTIN is set but the party text is empty, the bill type is left as it
                ' was.
                If txtParty.Text <> "" Then cboBillType.Text = "GSTR1 B2B"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up the tax band of HSNCode whose From–To range contains Rate, with both ends
    ''' inclusive, and writes its percents into row e.
    ''' </summary>
    Public Sub Slab(ByVal HSNCode As String, ByVal Rate As Double, ByVal e As Integer)
        Dim dt As DataTable
        dt = obj.GetDataTable("SELECT [tblHSNDetails].[SlabId],[tblHSNDetails].[IGST],[tblHSNDetails].[CGST],[tblHSNDetails].[SGST] FROM [tblHSN],[tblHSNDetails] WHERE [tblHSN].[HSNId]=[tblHSNDetails].[HSNId] AND [tblHSNDetails].[From]<=" & Rate & " AND [tblHSNDetails].[To]>=" & Rate & " AND [tblHSN].[HSNCode]='" & Replace(HSNCode, "'", "''") & "'", False)
        For Each dr As DataRow In dt.Rows
            ' With tax off or no matching band, the row's existing percents are not touched.
            If chkTax.Checked = True Then
                ' TPer always takes the IGST figure as the total rate. The split then depends on
                ' whether the sale is intrastate (CGST+SGST) or interstate (IGST only).
                grd.Cell(e, TPer).Text = dr("IGST").ToString
                If cboState.Text = GCompanyState Then
                    grd.Cell(e, CPer).Text = dr("CGST").ToString
                    grd.Cell(e, SPer).Text = dr("SGST").ToString
                    grd.Cell(e, IPer).Text = 0
                Else
                    grd.Cell(e, CPer).Text = 0
                    grd.Cell(e, SPer).Text = 0
                    grd.Cell(e, IPer).Text = dr("IGST").ToString
                End If
            End If
        Next
    End Sub
    Public Sub CalculateDisPer(ByVal e As Integer)
        ' Example: gross 500 at 5 percent gives 25.00. The output is always formatted to two
        ' decimals.
        grd.Cell(e, 16).Text = Math.Round(Val(grd.Cell(e, groAmt).Text) * (Val(grd.Cell(e, DisPer).Text) / 100), mdlMain.GCurrencyRound).ToString("0.00")
    End Sub
    Public Sub CalculateRevDis(ByVal e As Integer)
        ' Skips when gross is zero to avoid dividing by zero.
        If Val(grd.Cell(e, groAmt).Text) = 0 Then Exit Sub
        ' Example: discount 25 on gross 500 gives 5.00 percent.
        grd.Cell(e, DisPer).Text = Math.Round(Val(grd.Cell(e, 16).Text) * 100 / Val(grd.Cell(e, groAmt).Text), mdlMain.GCurrencyRound).ToString("0.00")
    End Sub
    Public Sub Calculation(ByVal e As Integer)

        Try

            ' Gross is the quantity in column 8 times the rate.
            grd.Cell(e, groAmt).Text = Math.Round(Val(grd.Cell(e, 8).Text) * Val(grd.Cell(e, Rat).Text), mdlMain.GCurrencyRound).ToString(FixCFormat)
            ' While the user is editing the discount amount itself, the typed amount is kept
            ' instead of being recomputed from the percent.
            If Not grd.ActiveCell.Col = 16 Then grd.Cell(e, 16).Text = Math.Round(Val(grd.Cell(e, groAmt).Text) * (Val(grd.Cell(e, DisPer).Text) / 100), mdlMain.GCurrencyRound).ToString("0.00")
            Dim DisAmtPer As Double = 0
            If Val(grd.Cell(e, 8).Text) = 0 Then
            Else
                DisAmtPer = Val(grd.Cell(e, 16).Text) / Val(grd.Cell(e, 8).Text)
            End If

            ' Inclusive mode takes the tax out of the discounted amount. Example: 1180 at 18
            ' percent gives tax 1180 × 18 / 118 = 180 and taxable 1000.
            If grd.Cell(e, taxInc).Text = "True" Or cboTaxMode.Text = "INCL" Then
                Dim GstPercent As Double = Val(grd.Cell(e, IPer).Text) + Val(grd.Cell(e, CPer).Text) + Val(grd.Cell(e, SPer).Text) + Val(grd.Cell(e, CSPer).Text)
                grd.Cell(e, Amt).Text = Math.Round(Val(grd.Cell(e, groAmt).Text) - Val(grd.Cell(e, 16).Text), mdlMain.GCurrencyRound).ToString(FixCFormat)
                grd.Cell(e, TaxAmt).Text = Math.Round(Val(grd.Cell(e, Amt).Text) * GstPercent / (100 + GstPercent), mdlMain.GCurrencyRound).ToString(FixCFormat)
                grd.Cell(e, txbl).Text = Math.Round(Val(grd.Cell(e, Amt).Text) - Val(grd.Cell(e, TaxAmt).Text), mdlMain.GCurrencyRound).ToString(FixCFormat)
                ' Ntxbl carries the taxable value only for zero-rated rows, and is 0 otherwise.
                If GstPercent = 0 Then
                    grd.Cell(e, Ntxbl).Text = Math.Round(Val(grd.Cell(e, txbl).Text), mdlMain.GCurrencyRound).ToString(FixCFormat)
                Else
                    grd.Cell(e, Ntxbl).Text = 0
                End If
            End If
            ' Exclusive mode adds tax on top. Example: 1000 at 18 percent gives tax 180, and the
            ' net becomes 1180. When both conditions hold, this block runs after the inclusive one
            ' and its values stand.
            If grd.Cell(e, taxInc).Text = "False" Or cboTaxMode.Text = "EXCL" Then
                Dim GstPercent As Double = Val(grd.Cell(e, IPer).Text) + Val(grd.Cell(e, CPer).Text) + Val(grd.Cell(e, SPer).Text) + Val(grd.Cell(e, CSPer).Text)
                grd.Cell(e, Amt).Text = Math.Round(Val(grd.Cell(e, groAmt).Text) - Val(grd.Cell(e, 16).Text), mdlMain.GCurrencyRound).ToString(FixCFormat)
                grd.Cell(e, TaxAmt).Text = Math.Round(Val(grd.Cell(e, Amt).Text) * GstPercent / 100, mdlMain.GCurrencyRound).ToString(FixCFormat)
                grd.Cell(e, txbl).Text = Math.Round(Val(grd.Cell(e, Amt).Text), mdlMain.GCurrencyRound).ToString(FixCFormat)
                If GstPercent = 0 Then
                    grd.Cell(e, Ntxbl).Text = Math.Round(Val(grd.Cell(e, txbl).Text), mdlMain.GCurrencyRound).ToString(FixCFormat)
                Else
                    grd.Cell(e, Ntxbl).Text = 0
                End If
            End If

            ' Each component is rounded on its own, so the components may differ by a rounding
            ' unit from TaxAmt, which is what the net uses.
            grd.Cell(e, IAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, IPer).Text) / 100, mdlMain.GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, CAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, CPer).Text) / 100, mdlMain.GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, SAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, SPer).Text) / 100, mdlMain.GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, CSAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) * Val(grd.Cell(e, CSPer).Text) / 100, mdlMain.GCurrencyRound).ToString(FixCFormat)

            grd.Cell(e, NetAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) + Val(grd.Cell(e, TaxAmt).Text), mdlMain.GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            ' When the row's unit is SUnt, quantity is in that unit and is divided by the pack
            ' size. Otherwise it is multiplied. Example: pack 12 with quantity 24 in SUnt gives
            ' QtS 24 and QtM 2, and quantity 2 in the other unit gives the same pair.
            If grd.Cell(e, Unt).Text = grd.Cell(e, SUnt).Text Then
                grd.Cell(e, QtS).Text = Math.Round(Val(grd.Cell(e, 8).Text), mdlMain.GQtyRound).ToString(FixQFormat)
                grd.Cell(e, QtM).Text = Math.Round(Val(grd.Cell(e, 8).Text) / Val(grd.Cell(e, Pak).Text), mdlMain.GQtyRound).ToString(FixQFormat)
            Else
                grd.Cell(e, QtS).Text = Math.Round(Val(grd.Cell(e, 8).Text) * Val(grd.Cell(e, Pak).Text), mdlMain.GQtyRound).ToString(FixQFormat)
                grd.Cell(e, QtM).Text = Math.Round(Val(grd.Cell(e, 8).Text), mdlMain.GQtyRound).ToString(FixQFormat)
            End If


        Catch ex As Exception
        End Try
        ' Runs even when the row calculation failed, so the totals always refresh.
        Summation()

    End Sub
End Class
