' Builds the rows of a stock journal voucher grid and handles the keys, buttons and combo changes
' around it. A code typed or scanned into grid column 5 raises grd_CellChange. That handler can
' split a weighed-item barcode into an item code and a weight, then passes the code to BachLoad.
' BachLoad fills the active row from the batch and item master tables, sets the GST split, writes
' stock on hand and calls Calculation. On physical stock vouchers, BachLoad opens frmBatchRate
' when the batch has several MRP or expiry combinations. The navigation handlers share RowIndex,
' RefID and EditMode over dtVoucher, whose last index stands for a new, unsaved entry.
Imports System.Data.SqlClient

Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    Private Sub txtVchNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvNo.KeyDown
        SetFocus(e)
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        ' Rows 1 to Rows-2 hold items and the final row is the blank entry row, so confirmation is
        ' only asked once at least one item row exists.
        If grd.Rows > 2 Then
            If MessageBox.Show("do you want to Reset this window", VchName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                EditMode = False
                NewEntry()
            End If
        Else
            EditMode = False
            NewEntry()
        End If
    End Sub

    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        ' Blank cells, programmatic loads (iLoad) and the header row never start a lookup.
        If Trim(grd.Cell(e.Row, e.Col).Text) = "" Then Exit Sub
        If iLoad Then Exit Sub
        If e.Row = 0 Then Exit Sub

        Dim WtFlag As Boolean
        ' Only the batch or barcode column starts a lookup.
        If e.Col = 5 Then
            Dim Wt As String = "1"
            Dim _wtBarcode As String = grd.Cell(e.Row, 5).Text
            Dim _OutwtBarcode As String = grd.Cell(e.Row, 5).Text

            ' Weighed-item parsing only runs when the code's length equals PRat. Example with an
            ' 11-character code "22212345015": the item code is "12345" (indices 3 to 7) and the
            ' weight is "50.15" (indices 7 to 8, a dot, then 9 to 10). Index 7 is read by both
            ' parts. The same code with prefix "111" gives the weight "5015".
            If _wtBarcode.Length = PRat Then

                If _wtBarcode.Substring(0, 3) = "222" Then
                    WtFlag = True
                    _OutwtBarcode = _wtBarcode.Substring(3, 5)
                    Wt = _wtBarcode.Substring(7, 2) + "." + _wtBarcode.Substring(9, 2)
                End If

                If _wtBarcode.Substring(0, 3) = "111" Then
                    WtFlag = True
                    _OutwtBarcode = _wtBarcode.Substring(3, 5)
                    Wt = _wtBarcode.Substring(7, 4)
                End If

            End If

            ' For weighed items, the lookup uses only the extracted item code, not the whole
            ' barcode.
            If WtFlag Then _wtBarcode = _OutwtBarcode

            ' WtFlag and Wt tell BachLoad to use the weight as the quantity.
            BachLoad(_wtBarcode, WtFlag, Wt)

        End If
    End Sub

    Public Sub BatchSearchLoad(BatchCode As String)
        grd.Cell(grd.ActiveCell.Row, 5).Text = BatchCode
    End Sub

    ''' <summary>
    ''' Applies a chosen MRP to row _index, then reloads that row's rates, expiry and stock, and
    ''' recalculates it.
    ''' </summary>
    Public Sub BatchRateLoad(ByVal _SRate As Double, ByVal _MRP As Double, ByVal _SOH As Double, ByVal _index As Integer, ByVal _ExpDate As String)
        If MultiBatchRate Then grd.Cell(_index, MRP).Text = _MRP

        ' Filters on the MRP cell that may have just been set above, and only reads inward entries
        ' (purchase, opening and physical stock) for this batch.
        Dim dt = obj.GetDataTable("SELECT [PRate],[CRate],[SRate] FROM [tblStockHistory] WHERE ([ParentVoucher]='Purchase' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock' OR [ParentVoucher]='PhysicalStock') AND [BatchCode]='" & Replace(grd.Cell(_index, 5).Text, "'", "''") & "' AND [MRP]=" & Val(grd.Cell(_index, MRP).Text) & " ORDER BY [StockHisId]", False)
        ' Each row overwrites the previous one, so the entry with the highest StockHisId wins.
        ' With no rows, the rates already in the grid stay as they were.
        For Each dr As DataRow In dt.Rows
            If MultiBatchRate Then grd.Cell(_index, SRat).Text = dr("SRate").ToString
            If MultiBatchRate Then grd.Cell(_index, CRat).Text = dr("CRate").ToString
            If MultiBatchRate Then grd.Cell(_index, PRat).Text = dr("PRate").ToString

        Next
    
        ' Column 6 holds the expiry date.
        If GExpiry Then grd.Cell(_index, 6).Text = _ExpDate

        lblSOH.Text = _SOH
        grd.Cell(_index, SOH).Text = _SOH

        Calculation(_index)
    End Sub

    ''' <summary>
    ''' Every matching batch row writes into the active grid row, so when several batches share a
    ''' code, the last one read stays in the row.
    ''' </summary>
    Public Sub BachLoad(ByVal BatchCode As String, Optional ByVal WMFlag As Boolean = False, Optional ByVal Wt As String = "1")
        Dim ds As New DataSet
        Dim SFlag As Boolean
        Dim i As Integer
        Dim ExpDate As String = ""
        Dim j As Integer

        ' The batch table is joined to the item master on ItemID. Apostrophes in the code are
        ' doubled so they stay inside the SQL literal.
        Dim str As String = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[HSNCode],[tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[ExpDate],[tblItemMaster].[SIncl]  ,[tblItemMaster].[PIncl],[tblItemMaster].[Expiry],[tblItemMaster].[IGST],[tblItemMaster].[SGST],[tblItemMaster].[CGST],[tblItemMaster].[Cess],[tblItemMaster].[ItemType],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblItemMaster].[CRatio] FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblBatch].[BatchCode]='" + Replace(BatchCode, "'", "''") + "'"
        ds = obj.ExcuteSelectQuery(str, False)

        For Each dr As DataRow In ds.Tables(0).Rows
            grd.Cell(grd.ActiveCell.Row, 1).Text = dr("BatchId").ToString
            grd.Cell(grd.ActiveCell.Row, BCT).Text = dr("BatchType").ToString
            grd.Cell(grd.ActiveCell.Row, 2).Text = dr("ItemID").ToString

            ' j keeps the item id for PriceListBatchLoad after the loop ends.
            j = Val(dr("ItemID"))
            grd.Cell(grd.ActiveCell.Row, 3).Text = dr("ItemCode").ToString
            grd.Cell(grd.ActiveCell.Row, 4).Text = dr("ItemName").ToString
            grd.Cell(grd.ActiveCell.Row, MRP).Text = dr("MRP").ToString
            grd.Cell(grd.ActiveCell.Row, PRat).Text = dr("PRate").ToString
            grd.Cell(grd.ActiveCell.Row, CRat).Text = dr("CRate").ToString
            grd.Cell(grd.ActiveCell.Row, SRat).Text = dr("SRate").ToString
            grd.Cell(grd.ActiveCell.Row, PInc).Text = dr("PIncl").ToString
            grd.Cell(grd.ActiveCell.Row, SInc).Text = dr("SIncl").ToString
            grd.Cell(grd.ActiveCell.Row, HSN).Text = dr("HSNCode").ToString
            grd.Cell(grd.ActiveCell.Row, Exp).Text = dr("Expiry").ToString
            grd.Cell(grd.ActiveCell.Row, ItTp).Text = dr("ItemType").ToString
            grd.Cell(grd.ActiveCell.Row, Unt).Text = dr("Unit").ToString
            grd.Cell(grd.ActiveCell.Row, Pak).Text = dr("CRatio").ToString
            grd.Cell(grd.ActiveCell.Row, SUnt).Text = dr("SaleUnit").ToString

            ' All tax percentages start at zero, so rows stay tax-free unless the GST branch below
            ' fills them in.
            grd.Cell(grd.ActiveCell.Row, IPer).Text = 0
            grd.Cell(grd.ActiveCell.Row, CPer).Text = 0
            grd.Cell(grd.ActiveCell.Row, SPer).Text = 0
            grd.Cell(grd.ActiveCell.Row, CSPer).Text = 0
            grd.Cell(grd.ActiveCell.Row, TPer).Text = 0

            If GExpiry Then ExpDate = dr("ExpDate").ToString
            ' Physical stock keeps whatever quantity was counted; every other voucher defaults to
            ' 1.
            If Not ParentVoucher = "PhysicalStock" Then grd.Cell(grd.ActiveCell.Row, Qty).Text = 1

            ' i remembers the filled row for the expiry lock and the steps after the loop.
            i = grd.ActiveCell.Row

            ' For a weighed item, Val("50.15") gives a quantity of 50.15, and column 5 is
            ' rewritten with the extracted item code.
            If WMFlag Then
                grd.Cell(grd.ActiveCell.Row, Qty).Text = Val(Wt)
                grd.Cell(grd.ActiveCell.Row, 5).Text = BatchCode
            End If

            ' The total rate always comes from IGST. A party in the company's state splits it into
            ' CGST and SGST; any other state gets IGST only.
            If cboTaxType.Text = "GST" Then
                grd.Cell(grd.ActiveCell.Row, TPer).Text = dr("IGST").ToString

                If cboState.Text = GCompanyState Then
                    grd.Cell(grd.ActiveCell.Row, IPer).Text = 0

                    grd.Cell(grd.ActiveCell.Row, CPer).Text = dr("CGST").ToString
                    grd.Cell(grd.ActiveCell.Row, SPer).Text = dr("SGST").ToString

                    If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                        Dim rate As Double
                        If ParentVoucher = "SalesReturn" Then rate = grd.Cell(grd.ActiveCell.Row, SRat).Text
                        If ParentVoucher = "PurchaseReturn" Then rate = grd.Cell(grd.ActiveCell.Row, PRat).Text
                    
                    End If

                Else
                    grd.Cell(grd.ActiveCell.Row, CPer).Text = 0
                    grd.Cell(grd.ActiveCell.Row, SPer).Text = 0
                    grd.Cell(grd.ActiveCell.Row, IPer).Text = dr("IGST").ToString
                End If
                grd.Cell(grd.ActiveCell.Row, CSPer).Text = dr("Cess").ToString

            End If

            ' On sales returns priced in the sale unit, the unit combo offers both units and each
            ' rate is divided by CRatio. Example: SRate 120 with CRatio 12 gives 10, rounded to
            ' GPriceRound places.
            If ParentVoucher = "SalesReturn" Then
                If GSalesUnit Then

                    grd.ComboBox(Unt).Items.Clear()
                    grd.ComboBox(Unt).Items.Add(dr("Unit").ToString)
                    grd.ComboBox(Unt).Items.Add(dr("SaleUnit").ToString)
                    grd.Cell(grd.ActiveCell.Row, Unt).Text = dr("SaleUnit").ToString

                    grd.Cell(grd.ActiveCell.Row, Rat).Text = Math.Round(Val(dr("SRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(grd.ActiveCell.Row, MRP).Text = Math.Round(Val(dr("MRP")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(grd.ActiveCell.Row, PRat).Text = Math.Round(Val(dr("PRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                    grd.Cell(grd.ActiveCell.Row, CRat).Text = Math.Round(Val(dr("CRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                End If
            End If

            Dim str1 As String = ""
            ' With multiple rates per batch, stock is counted only at this MRP.
            If MultiBatchRate Then str1 = " AND [MRP]=" & dr("MRP").ToString
            ' Stock on hand for the selected cost center is the sum of (in − out + free in − free
            ' out) × Pack. Example: 10 in, 3 out and 2 free in at pack 1 gives 9.
            lblSOH.Text = Math.Round(obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIn]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [BatchCode]='" & Replace(BatchCode, "'", "''") & "'" & str1), GQtyRound).ToString(FixQFormat)

            grd.Cell(grd.ActiveCell.Row, SOH).Text = lblSOH.Text
            Calculation(grd.ActiveCell.Row)
            ' When the active row was the last one, a new blank entry row is added so one always
            ' stays at the end.
            If grd.ActiveCell.Row = grd.Rows - 1 Then
                grd.Rows = grd.Rows + 1
            End If
            grd.Cell(grd.Rows - 1, Qty).SetFocus()

            SFlag = True

            ' Items without expiry tracking get their expiry cell locked; the Boolean column reads
            ' as the text "False".
            If dr("Expiry").ToString = "False" Then grd.Cell(i, 6).Locked = True

        Next

        ' SFlag is set only when at least one batch matched, so an unknown code skips these
        ' follow-up steps.
        If SFlag Then
            If ParentVoucher = "PhysicalStock" Then
                If MultiBatchRate Or GExpiry Then
                    Dim MRPStr As String = ""
                    If MultiBatchRate Then MRPStr = ",[MRP]"

                    Dim ExpDateStr As String = ""
                    If GExpiry Then ExpDateStr = ",[ExpDate]"

                    ' Lists the distinct MRP and expiry combinations recorded for this
                    ' manufacturer batch. More than one combination means the user has to pick one
                    ' in frmBatchRate.
                    str = "SELECT DISTINCT [BatchCode]" & MRPStr & ExpDateStr & " FROM [tblStockHistory] WHERE [BatchCode]='" & Replace(BatchCode, "'", "''") & "' AND [BatchType]='MNF' AND [deActMBR] IS NULL GROUP BY [BatchCode]" & MRPStr & ExpDateStr + ""
                    Dim dt As DataTable = obj.GetDataTable(str, False)

                    If dt.Rows.Count > 1 Then
                        My.Forms.frmBatchRate.Search(Me, i)
                        My.Forms.frmBatchRate.LoadWindow(BatchCode)
                        My.Forms.frmBatchRate.MdiParent = MdiParent
                        My.Forms.frmBatchRate.Show()
                        My.Forms.frmBatchRate.Activate()
                    Else
                        If GExpiry Then grd.Cell(i, 6).Text = ExpDate
                    End If
                End If
            End If

            If ParentVoucher = "SalesReturn" And GPriceList Then PriceListBatchLoad(i, j)
        End If
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Dim Moved As Boolean = False
        ' RowIndex only moves forward while it is before the last index of dtVoucher.
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            Moved = True
            RowIndex = RowIndex + 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        ' Reaching the last index clears the screen for a new entry; every other index is opened
        ' for editing. Next on the new entry itself keeps what was entered.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            If Moved Then NewEntry()
        Else
            EditMode = True
        End If
    End Sub

    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        ' EditMode is set from the current position before the move, and set again below from the
        ' new position.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        ' Nothing loads when already at the first voucher.
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub txt_KeyUp(sender As Object, e As KeyEventArgs) Handles txt.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim val As Integer = 0
            Dim cnt As Integer = 0
            ' Vouchers are matched on VchNo without regard to case. cnt ends as the matching row's
            ' index and becomes the new RowIndex.
            For Each dr As DataRow In dtVoucher.Rows
                If dr("VchNo").ToString.ToUpper = txt.Text.ToUpper Then
                    val = dr("VchId")
                    Exit For
                End If
                cnt = cnt + 1
            Next
            ' A VchId of zero counts as not found, so no voucher loads.
            If val Then
                RowIndex = cnt
                EditMode = True
                RefID = val
                LoadData(val)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the state switches between the CGST/SGST columns and the IGST column, then re-reads
    ''' each item's rates and recalculates rows 1 to Rows-2, skipping the trailing blank row.
    ''' Nothing changes unless the tax type is GST.
    ''' </summary>
    Private Sub cboState_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboState.SelectedIndexChanged
        If cboState.Text = GCompanyState Then
            If cboTaxType.Text = "GST" Then
                grd.Column(CPer).Visible = True
                grd.Column(CAmt).Visible = True
                grd.Column(SPer).Visible = True
                grd.Column(SAmt).Visible = True

                grd.Column(IPer).Visible = False
                grd.Column(IAmt).Visible = False

                For i As Integer = 1 To grd.Rows - 2
                    ' Each item row runs its own query against the item master, keyed by the item
                    ' id in column 2.
                    Dim str As String = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(i, 2).Text)
                    Dim ds As DataSet = obj.ExcuteSelectQuery(str, False)

                    For Each dr As DataRow In ds.Tables(0).Rows
                        grd.Cell(i, CPer).Text = Val(dr("CGST")).ToString
                        grd.Cell(i, SPer).Text = Val(dr("SGST")).ToString
                        ' Cess is not touched here; it keeps the value BachLoad set.
                        grd.Cell(i, IPer).Text = 0
                    Next
                    Calculation(i)
                Next

            End If
        Else
            If cboTaxType.Text = "GST" Then
                grd.Column(CPer).Visible = False
                grd.Column(CAmt).Visible = False
                grd.Column(SPer).Visible = False
                grd.Column(SAmt).Visible = False
                grd.Column(IPer).Visible = True
                grd.Column(IAmt).Visible = True
                For i As Integer = 1 To grd.Rows - 2
                    Dim str As String = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(i, 2).Text)
                    Dim ds As DataSet = obj.ExcuteSelectQuery(str, False)

                    For Each dr As DataRow In ds.Tables(0).Rows

                        grd.Cell(i, CPer).Text = 0
                        grd.Cell(i, SPer).Text = 0
                        grd.Cell(i, IPer).Text = Val(dr("IGST")).ToString
                    Next
                    Calculation(i)
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sets the party, then copies its state and GSTIN from the ledger. On sales returns it also
    ''' copies the party's price list.
    ''' </summary>
    Public Sub LedgerLoad(ByVal LID As Integer, ByVal LName As String)
        txtParty.Text = LName
        txtParty.Tag = LID

        Dim str As String = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays],[Address],[GSTIN],[State],[PriceList]  FROM [tblLedger] WHERE [LedgerID]=" & Val(txtParty.Tag)
        Dim ds As DataSet = obj.ExcuteSelectQuery(str, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            cboState.Text = dr("State").ToString
            PartyGSTIN = dr("GSTIN").ToString

            If ParentVoucher = "SalesReturn" Then cboPriceList.Text = dr("PriceList").ToString
        Next

        ' The supply label compares the party's state with the company's state, whatever the tax
        ' type.
        If GCompanyState <> cboState.Text Then
            lblSupply.Text = "INTERSTATE"
        Else
            lblSupply.Text = "INTRASTATE"
        End If

        BillType()

    End Sub

    Private Sub txtRInvNo_KeyUp(sender As Object, e As KeyEventArgs) Handles txtRInvNo.KeyUp
        ' Keys pressed while the box is empty are ignored.
        If txtRInvNo.Text.Trim = "" Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            Dim InvID As Integer = 0
            ' Only Sales and POS invoices can be looked up. If several share the number, the last
            ' row read wins.
            Dim dt = obj.GetDataTable("SELECT [InvId] FROM [tblSales] WHERE ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') AND [InvNo] = '" & Replace(txtRInvNo.Text, "'", "''") & "'", False)
            For Each dr As DataRow In dt.Rows
                InvID = Val(dr("InvID"))

            Next
            ' An unmatched invoice number leaves the screen as it is.
            If InvID = 0 Then Exit Sub
            LoadInvoice(InvID)
        End If
    End Sub

End Class
