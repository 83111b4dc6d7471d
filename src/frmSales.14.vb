' Part of the sales entry form: it fills grid rows from batches and keeps tax, stock, price and
' discount figures in step with the chosen party and state. BachLoad writes one batch into the
' active grid row and runs Calculation. It may then open the batch-rate picker or apply price-list
' and manufacturer discounts. The Prev and Next buttons and the invoice-number box move through
' dtVoucher, keeping RowIndex, RefId and EditMode aligned before calling LoadData. Selecting a
' state or party rewrites the tax columns, ledger balances and pending delivery-note and
' sales-order lists, and the SOP and DNP flags cleared on navigation gate those reloads.
Imports FlexCell
Imports System.Management
Imports System.Drawing.Printing
Imports QRCoder
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the batch whose code matches BatchCode exactly into the grid's active row. WMFlag with
    ''' Wt replaces the default quantity of 1 with a given quantity and also writes the batch code
    ''' into column 5.
    ''' </summary>
    Public Sub BachLoad(ByVal BatchCode As String, Optional ByVal WMFlag As Boolean = False, Optional ByVal Wt As String = "1")
        ' A blank or whitespace-only code returns before the grid is touched.
        If BatchCode.Trim = "" Then Exit Sub
        Dim ro As Integer = grd.ActiveCell.Row
        Dim ds As New DataSet
        Dim sql As String
        Dim r As Integer
        Dim Expiry As String = ""
        Dim itemId, i As Integer
        Dim PD As Boolean
        ' Joins each batch to its item master row on ItemID and filters on the batch code, with
        ' single quotes doubled so the code stays inside the SQL literal.
        sql = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[HSNCode],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblBatch].[ExpDate],[tblItemMaster].[SIncl] " & _
            " ,[tblItemMaster].[IGST],[tblItemMaster].[CGST],[tblItemMaster].[SGST],[tblItemMaster].[Cess],[tblItemMaster].[Expiry],[tblItemMaster].[ItemType],[tblItemMaster].[Composition],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblBatch].[CRatio],[tblBatch].[Active],[tblItemMaster].[Active] AS [iActive],[tblItemMaster].[CommPer],[tblItemMaster].[MinRate],[tblItemMaster].[MnfID] " & _
            " FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] And [tblBatch].[BatchCode]='" & BatchCode.Replace("'", "''") & "'"
        ds = obj.ExcuteSelectQuery(sql, False)
        Dim dr As DataRow
        ' Every matching row writes into the same grid row ro, so if several batches share the
        ' code, the last one read is what remains.
        For Each dr In ds.Tables(0).Rows
            ' A deactivated batch or item shows a message and leaves the whole method, skipping
            ' stock, price-list and discount handling.
            If dr("Active").ToString <> "True" Then
                MsgBox("This Batch is deactivated")
                Exit Sub
            End If
            If dr("iActive").ToString <> "True" Then
                MsgBox("This Item is deactivated")
                Exit Sub
            End If
            grd.Cell(ro, 1).Text = dr("BatchId").ToString
            grd.Cell(ro, 2).Text = dr("ItemID").ToString
            itemId = Val(dr("ItemID"))
            grd.Cell(ro, 3).Text = dr("ItemCode").ToString
            grd.Cell(ro, 4).Text = dr("ItemName").ToString
            grd.Cell(ro, 7).Text = dr("MRP").ToString
            grd.Cell(ro, PRat).Text = dr("PRate").ToString
            grd.Cell(ro, Rat).Text = dr("SRate").ToString
            grd.Cell(ro, CRat).Text = dr("CRate").ToString
            grd.Cell(ro, taxInc).Text = dr("SIncl").ToString
            grd.Cell(ro, BCT).Text = dr("BatchType").ToString
            grd.Cell(ro, HSN).Text = dr("HSNCode").ToString
            grd.Cell(ro, Exp).Text = dr("Expiry").ToString
            grd.Cell(ro, Unt).Text = dr("Unit").ToString
            grd.Cell(ro, ACP).Text = dr("CommPer").ToString
            grd.Cell(ro, MRat).Text = dr("MinRate").ToString
            grd.Cell(ro, ItTp).Text = dr("ItemType").ToString
            grd.Cell(ro, Pak).Text = dr("CRatio").ToString
            grd.Cell(ro, SUnt).Text = dr("SaleUnit").ToString
            grd.Cell(ro, com).Text = dr("Composition").ToString
            i = Val(dr("MnfID"))
            ' All tax percentages start at zero and are filled only when chkTax is ticked, so
            ' untaxed bills keep zero rates.
            grd.Cell(ro, IPer).Text = 0
            grd.Cell(ro, CPer).Text = 0
            grd.Cell(ro, SPer).Text = 0
            grd.Cell(ro, TPer).Text = 0
            ' TPer always holds the IGST rate as the total rate. Inside the company's state, that
            ' rate is split into CGST and SGST with IGST set to 0. Outside it, the whole rate goes
            ' to IGST and CGST and SGST stay 0.
            If chkTax.Checked = True Then
                grd.Cell(ro, TPer).Text = dr("IGST").ToString
                If cboState.Text = GCompanyState Then
                    grd.Cell(ro, IPer).Text = 0
                    grd.Cell(ro, CPer).Text = dr("CGST").ToString
                    grd.Cell(ro, SPer).Text = dr("SGST").ToString
                Else
                    grd.Cell(ro, IPer).Text = dr("IGST").ToString
                    grd.Cell(ro, CPer).Text = 0
                    grd.Cell(ro, SPer).Text = 0
                End If
                grd.Cell(ro, CSPer).Text = dr("Cess").ToString
            End If
            ' When sales units are on, the unit combo for the column is replaced by this item's
            ' two units, and the row defaults to the sale unit. Each price is divided by CRatio,
            ' e.g. SRate 120 with CRatio 12 and GPriceRound 2 gives 10.00.
            If GSalesUnit = True Then
                grd.ComboBox(Unt).Items.Clear()
                grd.ComboBox(Unt).Items.Add(dr("Unit").ToString)
                grd.ComboBox(Unt).Items.Add(dr("SaleUnit").ToString)

                grd.Cell(ro, Unt).Text = dr("SaleUnit").ToString
                grd.Cell(ro, Rat).Text = Math.Round(Val(dr("SRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                grd.Cell(ro, 7).Text = Math.Round(Val(dr("MRP")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                grd.Cell(ro, PRat).Text = Math.Round(Val(dr("PRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                grd.Cell(ro, CRat).Text = Math.Round(Val(dr("CRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
            End If
            ' The expiry date is only held here; it is written to column 6 after the loop, and
            ' only when at most one stock row is found.
            If GExpiry = True Then
                Expiry = dr("ExpDate").ToString
            End If
            ' Quantity defaults to 1. In the WMFlag case it becomes Val(Wt), so "0.750" gives
            ' 0.75.
            grd.Cell(ro, 8).Text = 1
            r = ro
            If WMFlag = True Then
                grd.Cell(ro, 8).Text = Val(Wt)
                grd.Cell(ro, 5).Text = BatchCode
            End If
            ' Adding a row when the last row is filled keeps a blank entry row at the bottom,
            ' which cboState_SelectedIndexChanged skips when it loops to grd.Rows - 2.
            If ro = grd.Rows - 1 Then
                grd.Rows = grd.Rows + 1
            End If
            Calculation(ro)
            grd.Cell(grd.Rows - 1, 0).SetFocus()
            Dim QOHSql As String = ""
            ' For MNF batches with multiple batch rates, stock is counted only for entries at this
            ' batch's MRP.
            If MultiBatchRate = True Then
                If dr("BatchType").ToString = "MNF" Then
                    QOHSql = " AND [MRP]=" & dr("MRP").ToString
                End If
            End If

            ' Stock on hand is the sum of (QtyIN - QtyOut + FreeQtyIN - FreeQtyOut) * Pack for the
            ' selected cost center and batch. For example, 10 in, 4 out, 1 free in and pack 6
            ' gives 42, which is then rounded to GQtyRound places.
            lblSOH.Text = Math.Round(obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut])*[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [BatchCode]='" & BatchCode.Replace("'", "''") & "'" & QOHSql), GQtyRound).ToString(FixQFormat)
            grd.Cell(ro, SOH).Text = lblSOH.Text
            PD = True
            ' Items whose Expiry flag is False get column 6 locked so no expiry date can be typed.
            If dr("Expiry").ToString = "False" Then
                grd.Cell(ro, 6).Locked = True
            End If
        Next
        ' PD is set only after a row was fully loaded, so an unknown or deactivated batch skips
        ' everything below, and nothing below runs while iLoad is True.
        If PD = True Then
            If iLoad = False Then

                If MultiBatchRate = True Or GExpiry = True Then

                    Dim Rate As String = ""
                    If MultiBatchRate = True Then
                        Rate = ",[MRP]"
                    End If
                    Dim Expiry1 As String = ""
                    If GExpiry = True Then
                        Expiry1 = ",[ExpDate]"
                    End If

                    Dim HSql As String = ""
                    If GShowMBRNegativeStock = False Then
                        HSql = " HAVING SUM([QtyIN]- [QtyOut])>0"
                    End If
                    ' Groups MNF stock for this batch by MRP and/or ExpDate, whichever options are
                    ' on. Unless negative stock is allowed, it keeps only groups whose QtyIN minus
                    ' QtyOut is positive, without the free quantities.
                    sql = "SELECT DISTINCT [BatchCode]" & Rate & Expiry1 & " FROM [tblStockHistory] WHERE [BatchCode]='" & BatchCode.Replace("'", "''") & "' AND [BatchType]='MNF' AND [deActMBR] IS NULL GROUP BY [BatchCode]" & Rate & Expiry1 & HSql
                    Dim dtStock As DataTable = obj.GetDataTable(sql, False)
                    ' More than one distinct rate or expiry group opens frmBatchRate for row r,
                    ' unless SOP is set.
                    If dtStock.Rows.Count > 1 Then
                        If SOP = False Then
                            With frmBatchRate
                                .Search(Me, r)
                                .LoadWindow(BatchCode)
                                .MdiParent = Me.MdiParent
                                .Show()
                                .Activate()
                            End With
                        End If
                    Else
                        If GExpiry = True Then grd.Cell(r, 6).Text = Expiry
                    End If
                End If
                If GPriceList = True Then
                    PriceListBatchLoad(r, itemId)
                End If
                ' Sends the item name, the row rate, GRs, and the bill total from lblTotal to
                ' PoleDisplay. DoEvents lets the form repaint before continuing.
                If GPoleDisplay Then
                    Dim s As String
                    s = grd.Cell(r, 4).Text & Space(25)
                    s = s.Substring(0, CPer)
                    s = s & Val(grd.Cell(r, Rat).Text).ToString & GRs & " Total " & Val(lblTotal.Text).ToString & Space(25)
                    s = s.Substring(0, Pak)
                    PoleDisplay(s)
                    Application.DoEvents()
                End If
                ' Looks up the discount for this item's manufacturer and the party in
                ' txtParty.Tag. For each row found, DisPer is written and both CalculateDisPer and
                ' Calculation run again for row r.
                If GMnfDiscount = True Then
                    Dim ds1 As DataSet = obj.ExcuteSelectQuery("SELECT [DisPer] FROM [tblMnfDiscount] WHERE [MnfID]=" & i.ToString & " AND [LID]=" & Val(txtParty.Tag), False)
                    Dim dr1 As DataRow
                    For Each dr1 In ds1.Tables(0).Rows
                        grd.Cell(r, DisPer).Text = dr1("DisPer").ToString
                        CalculateDisPer(r)
                        Calculation(r)
                    Next
                End If
            End If
        End If
    End Sub


    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        ' Stores the chosen printer name with SaveSetting under the SalesWindow section, so it can
        ' be read back on later runs.
        SaveSetting("BELMEVEL", "SalesWindow", "Printer", cboPrinter.Text)
    End Sub


    ''' <summary>
    ''' Moves one voucher back in dtVoucher and loads it with LoadData. At RowIndex 0 nothing is
    ''' loaded, but the flags below are still reset.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        If RowIndex > 0 Then
            RowIndex -= 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(CInt(txt.Tag), False)
        End If
        ' After the move, EditMode is False only when the current position is the last dtVoucher
        ' row, and True otherwise.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        ' Clearing DNP and SOP lets cboParty_SelectedIndexChanged rebuild the delivery-note and
        ' sales-order lists again.
        DNP = False
        SOP = False
    End Sub
    ''' <summary>
    ''' Moves one voucher forward. Moved records whether a step actually happened, so staying on the
    ''' last row does not start a new entry.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim Moved As Boolean = False
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            Moved = True
            RowIndex += 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(CInt(txt.Tag), False)
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            ' Reaching the last dtVoucher row by a real move calls NewEntry after LoadData has
            ' shown that row.
            If Moved Then NewEntry()
        Else
            EditMode = True
        End If
        DNP = False
        SOP = False
    End Sub


    ''' <summary>
    ''' On Enter, scans dtVoucher for an InvNo equal to the typed text, ignoring case. The counter i
    ''' stops at the matching row so RowIndex lines up with Prev and Next.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim id As Integer = 0
            Dim i As Integer = 0
            For Each dr As DataRow In dtVoucher.Rows
                If dr("InvNo").ToString.ToUpper = txt.Text.ToUpper Then
                    id = dr("InvId")
                    Exit For
                End If
                i += 1
            Next
            ' Nothing is loaded when no invoice matched, leaving RowIndex and EditMode unchanged.
            If id <> 0 Then
                RowIndex = i
                EditMode = True
                RefId = id
                LoadData(id, False)
            End If
        End If
    End Sub

    Private Sub cboState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboState.SelectedIndexChanged
        ' Only when chkTax is ticked, the visible tax columns switch to CGST and SGST inside the
        ' company's state or to IGST outside it. Each item row's rates are then re-read from the
        ' item master and Calculation runs again.
        If cboState.Text = GCompanyState Then
            If chkTax.Checked = True Then
                grd.Column(CPer).Visible = True
                grd.Column(CAmt).Visible = True
                grd.Column(SPer).Visible = True
                grd.Column(SAmt).Visible = True
                grd.Column(IPer).Visible = False
                grd.Column(IAmt).Visible = False
                ' Loops over rows 1 to grd.Rows - 2, skipping row 0 and the blank last row; rows
                ' with no matching item still get Calculation.
                For i As Integer = 1 To grd.Rows - 2
                    Dim sql As String = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(i, 2).Text)
                    Dim ds As DataSet = obj.ExcuteSelectQuery(sql, False)
                    Dim dr As DataRow
                    For Each dr In ds.Tables(0).Rows
                        grd.Cell(i, CPer).Text = Val(dr("CGST")).ToString
                        grd.Cell(i, SPer).Text = Val(dr("SGST")).ToString
                        grd.Cell(i, IPer).Text = 0
                    Next
                    Calculation(i)
                Next
            End If
        Else
            If chkTax.Checked = True Then
                grd.Column(CPer).Visible = False
                grd.Column(CAmt).Visible = False
                grd.Column(SPer).Visible = False
                grd.Column(SAmt).Visible = False
                grd.Column(IPer).Visible = True
                grd.Column(IAmt).Visible = True
                For i As Integer = 1 To grd.Rows - 2
                    Dim sql As String = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(i, 2).Text)
                    Dim ds As DataSet = obj.ExcuteSelectQuery(sql, False)
                    Dim dr As DataRow
                    For Each dr In ds.Tables(0).Rows
                        ' Interstate selling zeroes CGST and SGST and moves the full IGST rate
                        ' into IPer, mirroring BachLoad.
                        grd.Cell(i, CPer).Text = 0
                        grd.Cell(i, SPer).Text = 0
                        grd.Cell(i, IPer).Text = Val(dr("IGST")).ToString
                    Next
                    Calculation(i)
                Next
            End If
        End If
    End Sub

    Private Sub cboParty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Returns without reading the ledger while iLoad is True.
        If iLoad = True Then
            Exit Sub
        End If
        ' Reads the ledger row for txtParty.Tag and copies its state, GSTIN, address, mobile
        ' number, price list and credit terms into the form.
        Dim Sql As String = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[Address],[MobileNo],[GSTIN],[State],[PriceList],[RewardPoints] FROM [tblLedger] WHERE [LedgerID]=" & Val(txtParty.Tag)
        Dim ds As DataSet = obj.ExcuteSelectQuery(Sql, False)
        Dim dr As DataRow
        For Each dr In ds.Tables(0).Rows
            cboState.Text = dr("State").ToString
            PartyGSTIN = dr("GSTIN").ToString
            ' The party discount is applied only when it is non-zero, so a zero discount leaves
            ' any existing txtDisPer value in place.
            If Val(dr("DiscountPer")) <> 0 Then
                txtDisPer.Text = Val(dr("DiscountPer"))
                chkPartyDiscount.Checked = True
                lblPartyDisPer.Text = Val(dr("DiscountPer"))
            End If
            cboPriceList.Text = dr("PriceList").ToString
            txtAddress.Text = dr("Address").ToString
            txtMobileNo.Text = dr("MobileNo").ToString
            txtPartyGSTIN.Text = dr("GSTIN").ToString
            CreditLimit = Val(dr("CreditLimit"))
            CreditDays = Val(dr("CreditDays"))
            flgRewardPoints = dr("RewardPoints").ToString
        Next
        ' The supply label depends on cboState, which the ledger row has just set, and BillType
        ' runs after it.
        If GCompanyState <> cboState.Text Then
            lblSupply.Text = "INTERSTATE"
        Else
            lblSupply.Text = "INTRASTATE"
        End If
        BillType()
        If GLoyaltyCard Then
            Sql = "SELECT SUM([Credit])-SUM([Debit]) AS [Balance] FROM [tblPoints] WHERE [CustomerId]=" & Val(txtParty.Tag)
            If flgRewardPoints Then lblPoint.Text = obj.GetID(Sql)
        End If
        If GNoteProcessing = True Then
            If DNP = False Then
                ' Lists unprocessed delivery notes for this party, headed by a "<NONE>" entry with
                ' value 0. RefVch ends up with the VchType of the last note listed.
                Sql = "SELECT [InvId],[InvNo],[InvDate],[VchType] FROM [tblSales] WHERE [Processed]='False' AND [ParentVoucher]='DeliveryNote' AND [LedgerId]=" & Val(txtParty.Tag)
                Dim dt As DataTable = obj.GetDataTable(Sql, False)
                cboDeliveryNote.Items.Clear()
                cboDeliveryNote.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                For Each dr In dt.Rows
                    cboDeliveryNote.Items.Add(New ValueDescriptionPair(dr("InvId").ToString, "Vch No :" & dr("InvNo").ToString & " Date :" & Convert.ToDateTime(dr("InvDate")).ToString("dd-MMM-yyyy")))
                    RefVch = dr("VchType").ToString
                Next
                cboDeliveryNote.SelectedIndex = 0
            End If
        End If
        If GOrderProcessing = True Then
            If SOP = False Then
                ' Same listing for unprocessed sales orders, reset to "<NONE>" unless SOP is set.
                Sql = "SELECT [InvId],[InvNo],[InvDate],[VchType] FROM [tblSales] WHERE [Processed]='False' AND [ParentVoucher]='SalesOrder' AND [LedgerId]=" & Val(txtParty.Tag)
                Dim dt As DataTable = obj.GetDataTable(Sql, False)
                cboSalesOrder.Items.Clear()
                cboSalesOrder.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                For Each dr In dt.Rows
                    cboSalesOrder.Items.Add(New ValueDescriptionPair(dr("InvId").ToString, "Vch No :" & dr("InvNo").ToString & " Date :" & Convert.ToDateTime(dr("InvDate")).ToString("dd-MMM-yyyy")))
                    RefVch = dr("VchType").ToString
                Next
                cboSalesOrder.SelectedIndex = 0
            End If
        End If
        ' The previous balance covers all dates and is shown only for new entries. The ledger
        ' balance below covers only FyStartDate to LoginDate.
        If EditMode = False Then
            Sql = "SELECT (SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & Val(txtParty.Tag)
            lblPrevBalance.Text = Val(obj.GetValue(Sql))
        End If
        Dim LBalance As Double
        LBalance = obj.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & Val(txtParty.Tag) & " AND [TrDate] BETWEEN '" & FyStartDate & "' AND '" & LoginDate & "'")
        ' A positive result shows as debit and a negative one as credit using the absolute value,
        ' e.g. -150.5 becomes "150.50 Cr". Zero shows blank.
        If LBalance > 0 Then
            lblLedgerBalance.Text = Math.Abs(LBalance).ToString("0.00") & " Dr"
        ElseIf LBalance < 0 Then
            lblLedgerBalance.Text = Math.Abs(LBalance).ToString("0.00") & " Cr"
        Else
            lblLedgerBalance.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Keystrokes in column 3 open the search windows. A letter or digit opens item search when
    ''' AdvancedSearch is on, and a space opens batch search when BarCode is on.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        Try
            If AdvancedSearch = True Then
                If grd.ActiveCell.Col = 3 Then
                    If Char.IsLetterOrDigit(e.KeyChar) Then
                        With frmItemSearch
                            .MdiParent = Me.MdiParent
                            .Search(e.KeyChar, Me, "Sales")
                            .Show()
                            .Activate()
                        End With
                    End If
                End If
            End If
            If BarCode = True Then
                If grd.ActiveCell.Col = 3 Then
                    If e.KeyChar = " " Then
                        With frmBatchSearch
                            .MdiParent = Me.MdiParent
                            .Search(e.KeyChar, Me, "Sales")
                            .Show()
                            .Activate()
                        End With
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub cboBillType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBillType.SelectedIndexChanged
    End Sub

End Class
