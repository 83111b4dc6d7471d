' Fills one line of the sales grid when an item is picked, then reprices that line when a batch is
' chosen or a price list is in force. ItemLoad copies item master fields into the active row, sets
' the tax columns and converts rates to the sale unit. It then loads the batch dropdown,
' recalculates, opens the batch list window, shows stock on hand, and applies the price list, pole
' display and manufacturer discount. BatchListLoad and PriceListLoad overwrite the rate columns of
' a given row. All three share the grid, lblSOH and the global flags, and each ends by calling
' Calculation for the row.
Imports FlexCell

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the row that holds the active cell when it is called. Any exception is shown in a
    ''' message box, which can leave the row partly filled.
    ''' </summary>
    Public Sub ItemLoad(ByVal ItemID As Integer)
        Dim index As Integer
        index = grd.ActiveCell.Row
        Dim sSql, strTaxable, ReturnItemDesc, PackSize, strPack As String
        Dim dtableSales, dtableTaxType As DataTable
        Dim dtableDataList As DataSet
        Dim objRow, ItemRow, DataListRow, TaxTypeRow As DataRow
        Try
            ' If no item row matches, the loop body never runs and the grid row is left as it was.
            sSql = "SELECT [ItemCode],[ItemName],[HSNCode],[Unit],[MRP],[SRate],[PRate],[CRate],[SIncl],[PIncl],[IGST],[SGST],[CGST],[Cess],[Expiry],[ItemType],[SaleUnit],[CRatio],[CommPer],[MinRate],[PRS],[DiscountPer],[Mnf],[MnfID],[SURate],[SUMRP],[Bundle],[Composition] FROM [tblItemMaster] WHERE [tblItemMaster].[ItemID]=" & ItemID
            dtableSales = obj.GetDataTable(sSql, False)
            For Each objRow In dtableSales.Rows
                grd.Cell(index, 2).Text = ItemID.ToString
                ' The item code column is written only when AdvancedSearch is on; otherwise it
                ' keeps its previous text.
                If AdvancedSearch = True Then
                    grd.Cell(index, 3).Text = objRow("ItemCode").ToString
                End If
                grd.Cell(index, 4).Text = objRow("ItemName").ToString
                grd.Cell(index, BCT).Text = "MB"
                grd.Cell(index, PRat).Text = objRow("PRate").ToString
                grd.Cell(index, CRat).Text = objRow("CRate").ToString
                grd.Cell(index, Rat).Text = objRow("SRate").ToString
                grd.Cell(index, 7).Text = objRow("MRP").ToString
                grd.Cell(index, 30).Text = objRow("SIncl").ToString
                grd.Cell(index, HSN).Text = objRow("HSNCode").ToString
                grd.Cell(index, Exp).Text = objRow("Expiry").ToString
                grd.Cell(index, Unt).Text = objRow("Unit").ToString
                grd.Cell(index, ACP).Text = objRow("CommPer").ToString
                grd.Cell(index, MRat).Text = objRow("MinRate").ToString
                grd.Cell(index, ItTp).Text = objRow("ItemType").ToString
                grd.Cell(index, Pak).Text = objRow("CRatio").ToString
                grd.Cell(index, SUnt).Text = objRow("SaleUnit").ToString
                grd.Cell(index, 15).Text = objRow("DiscountPer").ToString
                grd.Cell(index, Mnf).Text = objRow("Mnf").ToString
                grd.Cell(index, bdl).Text = objRow("Bundle").ToString
                grd.Cell(index, com).Text = objRow("Composition").ToString
                ' The five tax columns are zeroed first, so a row reused from an earlier item
                ' keeps no old rates when tax is off.
                grd.Cell(index, 24).Text = 0
                grd.Cell(index, 20).Text = 0
                grd.Cell(index, 22).Text = 0
                grd.Cell(index, 34).Text = 0
                grd.Cell(index, 26).Text = 0
                If chkTax.Checked = True Then
                    grd.Cell(index, 34).Text = objRow("IGST").ToString
                    ' When the party state equals GCompanyState, CGST and SGST are filled and
                    ' column 24 is zero. Otherwise IGST goes to column 24 and CGST/SGST are zero.
                    ' Column 34 gets IGST in both cases.
                    If cboState.Text = GCompanyState Then
                        grd.Cell(index, 24).Text = 0
                        grd.Cell(index, 20).Text = objRow("CGST").ToString
                        grd.Cell(index, 22).Text = objRow("SGST").ToString
                    Else
                        grd.Cell(index, 24).Text = objRow("IGST").ToString
                        grd.Cell(index, 20).Text = 0
                        grd.Cell(index, 22).Text = 0
                    End If
                    grd.Cell(index, 26).Text = objRow("Cess").ToString
                End If
                ' With GSalesUnit on, the unit combo offers Unit and SaleUnit and defaults to
                ' SaleUnit. Each rate is divided by CRatio, so SRate 120 with CRatio 10 and
                ' GPriceRound 2 gives 12, formatted with FixPFormat.
                If GSalesUnit = True Then
                    grd.ComboBox(Unt).Items.Clear()
                    grd.ComboBox(Unt).Items.Add(objRow("Unit").ToString)
                    grd.ComboBox(Unt).Items.Add(objRow("SaleUnit").ToString)
                    grd.Cell(index, Unt).Text = objRow("SaleUnit").ToString
                    grd.Cell(index, Rat).Text = Math.Round(Val(objRow("SRate")) / Val(objRow("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(index, 7).Text = Math.Round(Val(objRow("MRP")) / Val(objRow("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(index, PRat).Text = Math.Round(Val(objRow("PRate")) / Val(objRow("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(index, CRat).Text = Math.Round(Val(objRow("CRate")) / Val(objRow("CRatio")), GPriceRound).ToString(FixPFormat)
                    ' A non-null, non-zero SURate or SUMRP replaces the divided rate or MRP; a
                    ' null or zero value keeps the division result.
                    If GSalesUnitPrice = True Then
                        If IsDBNull(objRow("SURate")) = False Then
                            If Val(objRow("SURate")) <> 0 Then
                                grd.Cell(index, Rat).Text = Math.Round(Val(objRow("SURate")), GPriceRound).ToString(FixPFormat)
                            End If
                        End If
                        If IsDBNull(objRow("SUMRP")) = False Then
                            If Val(objRow("SUMRP")) <> 0 Then
                                grd.Cell(index, 7).Text = Math.Round(Val(objRow("SUMRP")), GPriceRound).ToString(FixPFormat)
                            End If
                        End If
                    End If
                End If

                ' The batch dropdown holds only active batches of this item, sorted by code, and
                ' is cleared first so no batches from the previous item remain.
                dtableDataList = obj.ExcuteSelectQuery("SELECT [BatchCode] FROM [tblBatch] WHERE [Active]='True' AND [ItemID]=" & ItemID & " ORDER BY [BatchCode]", False)
                grd.ComboBox(5).Items.Clear()
                For Each DataListRow In dtableDataList.Tables(0).Rows
                    grd.ComboBox(5).Items.Add(DataListRow("BatchCode").ToString)
                Next
                grd.Cell(grd.ActiveCell.Row, 5).SetFocus()
                Calculation(grd.ActiveCell.Row)
                ' A blank row is added whenever the filled row is the last one, so the grid always
                ' ends with an empty row.
                If index = grd.Rows - 1 Then
                    grd.Rows = grd.Rows + 1
                End If
                ' A new batch list window opens on every item load as a child of the same MDI
                ' parent. It receives this form, the item id read back from column 2, and the row
                ' index.
                Dim BatchList As New frmBatchList
                BatchList.MdiParent = Me.MdiParent
                BatchList.LoadWindow(Me, CInt(Val(grd.Cell(index, 2).Text)), index)
                BatchList.Show()
                BatchList.Activate()
                ' With GSalesUnit on, each stock movement's net quantity is multiplied by its Pack
                ' before summing; otherwise raw net quantities are summed. The sum is limited to
                ' the cost center selected in cboCostCenter.
                If GSalesUnit = True Then
                    lblSOH.Text = obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & ItemID)
                Else
                    lblSOH.Text = obj.QOH("SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & ItemID)
                End If
                ' The balance is also kept in column 35 of the row, not only in the label.
                grd.Cell(index, 35).Text = lblSOH.Text
                ' The price list runs after the item rates are set, so it can override column 13.
                If GPriceList = True Then
                    PriceListLoad(grd.ActiveCell.Row, ItemID)
                End If
                If GPoleDisplay = True Then
                    ' The name is padded with 25 spaces and cut to 20 characters. Then the rate,
                    ' GRs, " Total " and the total are appended, padded and cut to 40. The padding
                    ' makes each string long enough for its Substring call. DoEvents lets the form
                    ' repaint after the display is sent.
                    ReturnItemDesc = grd.Cell(grd.ActiveCell.Row, 4).Text + "                         "
                    ReturnItemDesc = ReturnItemDesc.Substring(0, 20)
                    ReturnItemDesc = ReturnItemDesc + Val(grd.Cell(grd.ActiveCell.Row, 13).Text).ToString() + GRs + " Total " + Val(lblTotal.Text).ToString() + "                         "
                    ReturnItemDesc = ReturnItemDesc.Substring(0, 40)
                    PoleDisplay(ReturnItemDesc)
                    Application.DoEvents()
                End If
                ' The discount is looked up by the item's MnfID and the party id in txtParty.Tag.
                ' If several rows match, the last one wins. If none match, DiscountPer from the
                ' item master stays.
                If GMnfDiscount = True Then
                    Dim dsCombo As DataSet
                    Dim ComboRow As DataRow
                    dsCombo = obj.ExcuteSelectQuery("SELECT [DisPer] FROM [tblMnfDiscount] WHERE [MnfID]=" & Val(objRow("MnfID").ToString) & " AND [LID]=" & Val(txtParty.Tag), False)
                    For Each ComboRow In dsCombo.Tables(0).Rows
                        grd.Cell(index, 15).Text = ComboRow("DisPer").ToString
                    Next
                End If
                ' Items whose PRS is "True" get their name and code cells tinted. Other items
                ' reset them to white, so a reused row loses an old tint.
                If objRow("PRS").ToString = "True" Then
                    grd.Cell(index, 4).BackColor = Color.FromArgb(255, 115, 111)
                    grd.Cell(index, 3).BackColor = Color.FromArgb(255, 115, 111)
                Else
                    grd.Cell(index, 4).BackColor = Color.White
                    grd.Cell(index, 3).BackColor = Color.White
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub BatchListLoad(ByVal index As Integer)
        ' The batch code's quotes are doubled before it goes into the SQL text. The item comes
        ' from column 2 and the batch from column 5.
        Dim sSql As String = "SELECT [tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[ExpDate],[tblBatch].[CRatio],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblBatch].[SURate],[tblBatch].[SUMRP] FROM [tblItemMaster],[tblBatch]  WHERE [tblItemMaster].[ItemID]=[tblBatch].[ItemID] AND [tblBatch].[ItemID]=" & Val(grd.Cell(index, 2).Text) & " AND [tblBatch].[BatchCode]='" & grd.Cell(index, 5).Text.Replace("'", "''") & "'"
        Dim dsBatchListLoad As DataSet = obj.ExcuteSelectQuery(sSql, False)
        Dim objRow As DataRow
        For Each objRow In dsBatchListLoad.Tables(0).Rows
            ' The batch CRatio is stored in column 40 and read back below as the divisor for sale
            ' unit rates.
            grd.Cell(index, 40).Text = objRow("CRatio").ToString
            ' The unit in column 10 picks the branch. The purchase unit gets the batch rates
            ' unchanged, and the sale unit gets them divided by CRatio. If Unit equals SaleUnit,
            ' both branches run and the second one wins. If column 10 matches neither, only expiry
            ' and the recalculation happen.
            If objRow("Unit").ToString = grd.Cell(index, 10).Text Then
                grd.Cell(index, 13).Text = objRow("SRate").ToString
                grd.Cell(index, 7).Text = objRow("MRP").ToString
                grd.Cell(index, 11).Text = objRow("PRate").ToString
                grd.Cell(index, 12).Text = objRow("CRate").ToString
                ' Stock here is for this batch alone, as plain net quantity.
                lblSOH.Text = obj.QOH("SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(index, 2).Text) & " AND [BatchCode]='" & grd.Cell(index, 5).Text.Replace("'", "''") & "'")
            End If
            If objRow("SaleUnit").ToString = grd.Cell(index, 10).Text Then
                grd.Cell(index, 13).Text = Math.Round(Val(objRow("SRate")) / Val(grd.Cell(index, 40).Text), GPriceRound).ToString(FixPFormat)
                grd.Cell(index, 7).Text = Math.Round(Val(objRow("MRP")) / Val(grd.Cell(index, 40).Text), GPriceRound).ToString(FixPFormat)
                grd.Cell(index, 11).Text = Math.Round(Val(objRow("PRate")) / Val(grd.Cell(index, 40).Text), GPriceRound).ToString(FixPFormat)
                grd.Cell(index, 12).Text = Math.Round(Val(objRow("CRate")) / Val(grd.Cell(index, 40).Text), GPriceRound).ToString(FixPFormat)
                ' Same override as in ItemLoad: a non-zero batch SURate or SUMRP replaces the
                ' divided value.
                If GSalesUnitPrice = True Then
                    If IsDBNull(objRow("SURate")) = False Then
                        If Val(objRow("SURate")) <> 0 Then
                            grd.Cell(index, Rat).Text = Math.Round(Val(objRow("SURate")), GPriceRound).ToString(FixPFormat)
                        End If
                    End If
                    If IsDBNull(objRow("SUMRP")) = False Then
                        If Val(objRow("SUMRP")) <> 0 Then
                            grd.Cell(index, 7).Text = Math.Round(Val(objRow("SUMRP")), GPriceRound).ToString(FixPFormat)
                        End If
                    End If
                End If
                ' For the sale unit, the batch stock is summed with each movement multiplied by
                ' Pack.
                lblSOH.Text = obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemID]=" & Val(grd.Cell(index, 2).Text) & " AND [BatchCode]='" & grd.Cell(index, 5).Text.Replace("'", "''") & "'")
            End If
            grd.Cell(index, 6).Text = objRow("ExpDate").ToString
            Calculation(index)
        Next
        ' Focus moves to column 8 even when no batch row matched.
        grd.Cell(index, 8).SetFocus()
    End Sub

    Public Sub PriceListLoad(ByVal index As Integer, ByVal ItemID As Integer)
        Dim sSql As String = ""
        ' The whole method is skipped when the selected price list is "<NONE>".
        If cboPriceList.Text <> "<NONE>" Then
            Dim FixedRate As Boolean, Base As String, RatePer As Double, CategoryPer As Boolean
            Base = ""
            sSql = "SELECT [PriceList],[FixedRate],[RatePercent],[CategoryPer],[RatePer],[Base] FROM [tblPriceList] WHERE [PriceListId]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value
            Dim dtable As DataTable = obj.GetDataTable(sSql, False), objRow As DataRow
            ' If several list rows come back, the last one's settings are used. With none,
            ' FixedRate and CategoryPer stay False and Base is empty, so the final branch sets
            ' column 13 to the column 11 value.
            For Each objRow In dtable.Rows
                FixedRate = objRow("FixedRate")
                Base = objRow("Base").ToString
                ' RatePer and CategoryPer are filled from strings through implicit conversion.
                RatePer = objRow("RatePer").ToString
                CategoryPer = objRow("CategoryPer").ToString
            Next
            ' For a fixed rate list, a non-zero detail Rate for this item replaces column 13. With
            ' no detail row or a zero rate, column 13 is untouched.
            If FixedRate = True Then
                sSql = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                dtable = obj.GetDataTable(sSql, False)
                For Each objRow In dtable.Rows
                    If Val(objRow("Rate")) <> 0 Then
                        grd.Cell(index, 13).Text = Math.Round(Val(objRow("Rate")), GPriceRound).ToString
                    End If
                Next
            Else
                ' With CategoryPer, the percentage comes from this item's detail row, and it is 0
                ' when there is no row. Otherwise the list's RatePer is used.
                If CategoryPer = True Then
                    Dim PlanRate As Double = 0
                    sSql = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                    dtable = obj.GetDataTable(sSql, False)
                    For Each objRow In dtable.Rows
                        PlanRate = Val(objRow("Rate"))
                    Next
                    ' "Based on S.Rate" starts from the item master SRate, so SRate 100 with 10
                    ' percent gives 110. Any other base starts from column 11, so 80 with 25
                    ' percent gives 100. The result is not rounded again.
                    If Base = "Based on S.Rate" Then
                        dtable = obj.GetDataTable("Select [SRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID, False)
                        For Each objRow In dtable.Rows
                            grd.Cell(index, 13).Text = Math.Round(Val(objRow("SRate")), GPriceRound).ToString
                        Next
                        grd.Cell(index, 13).Text = Val(grd.Cell(index, 13).Text) + (Val(grd.Cell(index, 13).Text) * (PlanRate / 100))
                    Else
                        grd.Cell(index, 13).Text = Val(grd.Cell(index, 11).Text) + (Val(grd.Cell(index, 11).Text) * (PlanRate / 100))
                    End If
                Else
                    If Base = "Based on S.Rate" Then
                        dtable = obj.GetDataTable("Select [SRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID, False)
                        For Each objRow In dtable.Rows
                            grd.Cell(index, 13).Text = Math.Round(Val(objRow("SRate")), GPriceRound).ToString
                        Next
                        grd.Cell(index, 13).Text = Val(grd.Cell(index, 13).Text) + (Val(grd.Cell(index, 13).Text) * (RatePer / 100))
                    Else
                        grd.Cell(index, 13).Text = Val(grd.Cell(index, 11).Text) + (Val(grd.Cell(index, 11).Text) * (RatePer / 100))
                    End If
                End If
            End If
            ' The row is recalculated only when a price list was applied.
            Calculation(index)
        End If
    End Sub

End Class
