' Validates the purchase form and saves the bill as one batch of SQL statements. SaveBill first
' checks the connection, permissions, header fields and each grid row, and assigns system batch
' codes. It then appends the header, detail, stock history, ledger and batch statements to the
' shared strSql buffer. That buffer is sent to obj.SQLBulkQuery in one call, and links to a source
' receipt note or purchase order are written afterwards with separate queries. EditMode chooses
' between updating the voucher at RefID and inserting a new one, and the item loops only visit
' grid rows 1 to grd.Rows - 2.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Management
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every check that fails shows a message and leaves the sub before any SQL runs. The save
    ''' itself depends on strSql building up in a fixed order: header, then deletes of old lines
    ''' when editing, then details, stock, accounts and batches.
    ''' </summary>
    Sub SaveBill()
        Dim sqlSave As String
        Dim LedgerID As Integer
        Dim Party As String
        ' Only client installs test the connection first. These two exits happen before Savings is
        ' set, so they leave that flag as it was.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", vbExclamation)
                Exit Sub
            Else
                'Router available, but is ther any access to the server ???
                Dim clss As New CT
                ' The network can be up while the database host is unreachable, so CT.ServerTest
                ' is checked separately before any query is attempted.
                If clss.ServerTest = False Then
                    MsgBox("Server is not Responding !!!" & vbCrLf _
                      & "1.Check your Network (Cable or Wi-Fi)" & vbCrLf _
                      & "2.Check your Server Computer is Active" & vbCrLf _
                      & "3.Make sure SQL Server is running", vbInformation)
                    Exit Sub
                End If
            End If
        End If
        ' RU records whether the user agreed to overwrite existing batch rates. It is only asked
        ' for when editing a barcode bill, and it controls the tblBatch updates further down.
        Dim RU As Boolean
        Dim BatchNoEmpty As Boolean, QtyEmpty As Boolean, ItemEmpty As Boolean, ExpEmpty As Boolean
        ' Savings stays True while the save runs and is set back to False on every exit after this
        ' point, including the final line of the sub.
        Savings = True
        ' Editing a voucher is checked against permission code 2 and creating one against code 1,
        ' both for the current VchType.
        If EditMode = True Then
            If CheckPermission(VchType, 2, True) = False Then
                Savings = False
                Exit Sub
            End If
        Else
            If CheckPermission(VchType, 1, True) = False Then
                Savings = False
                Exit Sub
            End If
        End If
        ' A purchase order always needs a named party. Other vouchers only need one when the mode
        ' of payment is Credit, so cash bills may be saved with no party.
        If ParentVoucher = "PurchaseOrder" Then
            If txtParty.Text = "" Then
                MsgBox("You must select a Party for Purchase Order", vbInformation)
                Savings = False
                Exit Sub
            End If
        Else
            If cboMOP.Text = "Credit" And txtParty.Text = "" Then
                MsgBox("You must select a Party for Credit Purchase", vbInformation)
                Savings = False
                Exit Sub
            End If
        End If

        ' The first and last grid rows are not items, so fewer than 3 rows means no item has been
        ' entered.
        If grd.Rows < 3 Then
            MsgBox("Please enter items to save", vbInformation)
            Savings = False
            Exit Sub
        End If
        ' Trim stops an invoice number made only of spaces from passing.
        If txtInvNo.Text.Trim = "" Then
            MsgBox("Please enter Invoice No", vbInformation)
            Savings = False
            Exit Sub
        End If
        ' A total that Val reads as 0, including blank or non-numeric text, is refused unless
        ' GAllowZeroBill is set.
        If Val(lblTotal.Text) = 0 And GAllowZeroBill = False Then
            MsgBox("Zero invoice is not allowed", vbInformation)
            Savings = False
            Exit Sub
        End If
        ' A blank salesman is replaced with <DEFAULT> before the lookup, so that name must exist
        ' for a blank entry to pass CheckSM.
        If cboSalesMan.Text.Trim = "" Then cboSalesMan.Text = "<DEFAULT>"
        If CheckSM(cboSalesMan.Text) = False Then
            MsgBox("This SalesMan does not exist", vbInformation)
            Savings = False
            Exit Sub
        End If
        ' The row checks only set flags; all rows are scanned first and the errors are then
        ' reported one at a time in a fixed order: batch, quantity, item.
        For i As Integer = 1 To grd.Rows - 2
            If BarCode = True Then
                If grd.Cell(i, 5).Text = "" Then BatchNoEmpty = True
            End If
            ' Free quantity counts toward the total, so a row with Qty 0 and Free 2 passes. Only
            ' when both read as 0 is it flagged.
            If Val(grd.Cell(i, Qty).Text) + Val(grd.Cell(i, Free).Text) = 0 Then QtyEmpty = True
            If Val(grd.Cell(i, 1).Text) = 0 Then ItemEmpty = True
            ' The expiry flag is collected here but checked only after batch codes are assigned,
            ' and only for Purchase vouchers when GExpiry is on.
            If grd.Cell(i, Exp).Text = "True" And Trim(grd.Cell(i, 6).Text) = "" Then ExpEmpty = True
        Next i
        ' The batch-code flag can only be set in barcode mode, because the loop above checks
        ' column 5 only when BarCode is True.
        If BatchNoEmpty Then
            MsgBox("You should enter Batch Code")
            Savings = False
            Exit Sub
        End If
        If QtyEmpty Then
            MsgBox("Qty should be greater than zero")
            Savings = False
            Exit Sub
        End If
        If ItemEmpty Then
            MsgBox("Select Items Propertly")
            Savings = False
            Exit Sub
        End If
        ' With price limits on, each row must satisfy CRate <= SRate <= MRP. For example, CRate
        ' 80, SRate 100 and MRP 90 fails the first test and names that item.
        If GPriceRangeLimit = True Then
            For i As Integer = 1 To grd.Rows - 2
                ' Rat holds the selling rate and column 16 the MRP. The empty Then branch means
                ' only the failing case does anything.
                If Val(grd.Cell(i, Rat).Text) <= Val(grd.Cell(i, 16).Text) Then
                Else
                    MsgBox("Item Name : " & grd.Cell(i, 3).Text & "; S.Rate should be less than or equal to MRP")
                    Savings = False
                    Exit Sub
                End If
                ' The second limit runs only when the first passed for the same row, so each row
                ' reports at most one error.
                If Val(grd.Cell(i, CRat).Text) <= Val(grd.Cell(i, Rat).Text) Then
                Else
                    MsgBox("Item Name : " & grd.Cell(i, 3).Text & "; S.Rate should be greater than or equal to C.Rate")
                    Savings = False
                    Exit Sub
                End If
            Next i
        End If

        ' The rate-update question is only asked when editing. For a new bill RU stays False, but
        ' new-bill batch updates are written anyway by the EditMode = False test further down.
        If BarCode = True Then
            If EditMode = True Then
                If MessageBox.Show("Do you want to update Batch Rate ?", "Batch Update", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then RU = True
            End If
        End If
        ' Builds a quoted, comma-separated IN list of the grid's batch codes so existing batches
        ' can be fetched in one query. For example, codes A1, A1, B'2 give 'A1','B''2'.
        If BarCode = True Then
            Dim batchList As String = ""
            For i As Integer = 1 To grd.Rows - 2
                If batchList = "" Then
                    batchList = "'" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'"
                Else
                    ' The search uses the quoted and escaped form, so a code that is a substring
                    ' of another is not mistaken for a duplicate.
                    If Not batchList.Contains("'" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'") Then
                        batchList = batchList & ",'" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'"
                    End If
                End If
            Next
            ' dtBatch is filled with the ItemID and BatchCode pairs already stored for these codes
            ' before the loop below calls CheckBatchExist.
            sqlSave = "SELECT [ItemID],[BatchCode] FROM [tblBatch] WHERE [BatchCode] IN (" & batchList & ")"
            dtBatch = obj.GetDataTable(sqlSave, False)
            Dim MaxNo As Integer
            ' MaxNo is the current highest system batch number. New codes are numbered above it.
            MaxNo = obj.GetBatchID("AN", "tblBatch", "System")
            ' GetNo starts at 999 and is incremented before use, so the first new code is
            ' GPrefixBatch & (MaxNo + 1000). With MaxNo 5 that gives suffix 1005, then 1006.
            Dim GetNo As Integer = 999
            For i As Integer = 1 To grd.Rows - 2
                ' Only System batch types are renumbered. Codes the user typed are kept as they
                ' are.
                If grd.Cell(i, BCT).Text = "System" Then
                    Dim exists As Boolean
                    exists = CheckBatchExist(grd.Cell(i, 5).Text)
                    If exists Then
                        grd.Cell(i, NBc).Text = "False"
                    Else
                        ' An existing code is kept and its NBc cell is set to False. Only codes
                        ' not found get a fresh number, so saving an edited bill again reuses its
                        ' codes.
                        GetNo = GetNo + 1
                        grd.Cell(i, 5).Text = GPrefixBatch & (MaxNo + GetNo).ToString
                    End If
                End If
            Next
        End If

        ' This check comes after batch assignment, so an expiry error leaves the renumbered codes
        ' in the grid.
        If ParentVoucher = "Purchase" Then
            If GExpiry = True Then
                If ExpEmpty Then
                    MsgBox("You should enter Expiry Date for Expiry Item")
                    Savings = False
                    Exit Sub
                End If
            End If
        End If
        Try
            ' Masters for imported data are created only for new bills when ie is set, before the
            ' party lookup needs them.
            If EditMode = False Then If ie = True Then CreateIEMasters()
            ' With no party, the bill goes to ledger 101 under <GENERAL SUPPLIER> and the state is
            ' forced to the company's state.
            If txtParty.Text = "" Then
                LedgerID = 101
                Party = "<GENERAL SUPPLIER>"
                cboState.Text = GCompanyState
            Else
                ' The name is checked in tblLedger, but the ID saved is the one in txtParty.Tag.
                ' Both must refer to the same ledger for the bill to post correctly.
                If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(txtParty.Text, "'", "''") & "'") Then
                    LedgerID = Val(txtParty.Tag)
                    Party = txtParty.Text
                Else
                    MsgBox("Supplier does not exist;Create new supplier Press F3")
                    Savings = False
                    Exit Sub
                End If
            End If
            ' The credit check runs only for new bills. A True result from CreditManager blocks
            ' the save.
            If EditMode = False Then
                If GCreditManager Then
                    If CreditManager(LedgerID) Then
                        Savings = False
                        Exit Sub
                    End If
                End If
            End If
            ' The cost center comes from the selected ValueDescriptionPair. In ONLINE mode with
            ' GLockCostCenter set, the fixed CostCenterId and CostCenter replace it.
            Dim CCId As Integer = DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
            Dim CCName As String = cboCostCenter.Text
            If Role = "ONLINE" Then
                If GLockCostCenter = True Then
                    CCId = CostCenterId
                    CCName = CostCenter
                End If
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim Success As Boolean = True, VchID As Integer
            ' When editing, the voucher keeps its existing ID from RefID and the header is
            ' rewritten in place. The old detail, stock and account rows are deleted further down
            ' and written again.
            If EditMode = True Then
                VchID = RefID
                sqlSave = "UPDATE [tblPurchase] SET " &
                    "[VchNo] ='" & Replace(txtInvNo.Text, "'", "''") & "'," &
                    "[VchType] ='" & VchType & "'," &
                    "[VchDate] ='" & dtpDate.Value.Date & "'," &
                    "[StockDate]='" & dtpStockDate.Value.Date & "'," &
                    "[LedgerID] =" & LedgerID & "," &
                    "[Qty]=" & lblQty.Text & "," &
                    "[Free]=" & lblFree.Text & "," &
                    "[Party] ='" & Replace(Party, "'", "''") & "'," &
                    "[GrossAmt]=" & lblGrossAmt.Text & "," &
                    "[OtherExpense] =" & Val(txtOtherExpense.Text) & "," &
                    "[Amount] =" & Val(lblAmount.Text) & "," &
                    "[MOP] ='" & Replace(cboMOP.Text, "'", "''") & "'," &
                    "[CGSTAmt]=" & Val(lblCGSTAmt.Text) & "," &
                    "[SGSTAmt]=" & Val(lblSGSTAmt.Text) & "," &
                    "[IGSTAmt]=" & Val(lblIGSTAmt.Text) & "," &
                    "[CessAmt]=" & Val(lblCessAmt.Text) & "," &
                    "[TaxAmt] =" & Val(lblTaxAmt.Text) & "," &
                    "[TaxType] = '" & Replace(cboTaxType.Text, "'", "''") & "'," &
                    "[State]='" & Replace(cboState.Text, "'", "''") & "'," &
                    "[BillType]='" & Replace(cboBillType.Text, "'", "''") & "'," &
                    "[TaxMode]='<NA>'," &
                    "[Narration] ='" & Replace(txtNarration.Text, "'", "''") & "'," &
                    "[Supply]='" & Replace(lblSupply.Text, "'", "''") & "'," &
                    "[SalesManID] =" & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & "," &
                    "[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "'," &
                    "[CostCenterId]=" & CCId & "," &
                    "[CostCenter]='" & Replace(CCName, "'", "''") & "'," &
                    "[DiscountPer]=" & Val(txtDiscountPer.Text) & "," &
                    "[Discount] =" & Val(txtDiscount.Text) & "," &
                    "[Taxable] =" & Val(lblTaxableAmt.Text) & "," &
                    "[NonTaxable]=" & Val(lblNonTaxAmt.Text) & "," &
                    "[iDiscount]=" & Val(lblItemDiscount.Text) & "," &
                    "[NetAmt]=" & Val(lblNetAmt.Text) & "," &
                    "[CustomsDuty]=" & Val(txtCustomsDuty.Text) & "," &
                    "[FreightCharge]=" & Val(txtFreightCharge.Text) & "," &
                    "[RoundOff] =" & Val(txtRoundOff.Text) & "," &
                    "[InvDisPer]=" & Val(txtInvDisPer.Text) & "," &
                    "[InvDiscount]=" & Val(txtInvDiscount.Text) & "," &
                    "[BillAmt] =" & Val(lblTotal.Text) & "," &
                    "[Cancelled] ='False'" &
                    " WHERE [VchID] =" & RefID
                ' Statements are only collected here and run together in the bulk call later, so
                ' nothing is written until every statement has been built.
                strSql += sqlSave & vbCrLf
            Else
                ' A new voucher gets the next VchID. A result of 0 is treated as failure and
                ' aborts before anything is added to strSql.
                VchID = obj.GetMaxID("VchID", "tblPurchase")
                If VchID = 0 Then Savings = False : Me.Cursor = Cursors.Default : Exit Sub
                ' AN is a number counted per voucher type. It fills both [AN] and [RefNo] of the
                ' new row.
                Dim AN As Integer = obj.GetVchID("AN", "tblPurchase", VchType)
                If AN = 0 Then Savings = False : Me.Cursor = Cursors.Default : Exit Sub

                ' New vouchers start unlinked (RefId 0, RefVch None), with zero payment, not
                ' cancelled and not processed. The DNP and SOP blocks set the link after a
                ' successful save.
                sqlSave = "INSERT INTO [tblPurchase]" &
                    "([VchID],[VchNo],[AN],[RefNo],[VchTypeID],[VchType],[ParentVoucher]," &
                    "[VchDate],[StockDate],[LedgerID],[Party],[State],[BillType],[RefId],[RefVch]," &
                    "[Qty],[Free],[GrossAmt],[OtherExpense],[Amount],[MOP]," &
                    "[CGSTAmt],[SGSTAmt],[IGSTAmt]," &
                    "[CessAmt],[TaxAmt],[TaxType]," &
                    "[TaxMode],[Narration],[Supply],[SalesManID],[SalesMan],[CostCenterId],[CostCenter]," &
                    "[DiscountPer],[Discount],[Taxable],[NonTaxable],[iDiscount],[NetAmt],[CustomsDuty],[FreightCharge]," &
                    "[RoundOff],[InvDisPer],[InvDiscount],[BillAmt]," &
                    "[PaymentId],[PaymentAmt]," &
                    "[Cancelled],[UserId],[Date],[Processed]) " &
                    " VALUES " &
                    "(" & VchID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & AN & "," & AN & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "'," &
                    "'" & dtpDate.Value.Date & "','" & dtpStockDate.Value.Date & "'," &
                    "" & LedgerID & ",'" & Replace(Party, "'", "''") & "','" & Replace(cboState.Text, "'", "''") & "','" & Replace(cboBillType.Text, "'", "''") & "',0,'None'," &
                    "" & Val(lblQty.Text) & "," & Val(lblFree.Text) & "," & Val(lblGrossAmt.Text) & "," & Val(txtOtherExpense.Text) & "," & Val(lblAmount.Text) & ",'" & Replace(cboMOP.Text, "'", "''") & "'," &
                    "" & Val(lblCGSTAmt.Text) & "," & Val(lblSGSTAmt.Text) & "," & Val(lblIGSTAmt.Text) & "," & Val(lblCessAmt.Text) & "," & Val(lblTaxAmt.Text) & ",'" & Replace(cboTaxType.Text, "'", "''") & "'," &
                    "'<NA>','" & Replace(txtNarration.Text, "'", "''") & "','" & Replace(lblSupply.Text, "'", "''") & "'," & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," & CCId & ",'" & Replace(CCName, "'", "''") & "'," &
                    "" & Val(txtDiscountPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & "," & Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(txtCustomsDuty.Text) & "," & Val(txtFreightCharge.Text) & "," &
                    "" & Val(txtRoundOff.Text) & "," & Val(txtInvDisPer.Text) & "," & Val(txtInvDiscount.Text) & "," &
                    "" & Val(lblTotal.Text) & "," &
                    "0,0," &
                    "'False'," & UserID & ",'" & Date.Now & "','False')"
                strSql += sqlSave & vbCrLf
            End If
            ' The deletes are queued ahead of the detail, stock and account inserts, so the bulk
            ' run clears the old lines before writing the new ones.
            If EditMode = True Then
                sqlSave = "DELETE FROM [tblPurchaseDetails] WHERE [VchID]=" & VchID
                strSql += sqlSave & vbCrLf
                ' Stock history exists only for Purchase and ReceiptNote. It is kept when DNP is
                ' set, which matches the insert block below that is also skipped under DNP.
                If ParentVoucher = "Purchase" Or ParentVoucher = "ReceiptNote" Then
                    If DNP = False Then
                        sqlSave = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefID]=" & RefID
                        strSql += sqlSave & vbCrLf
                    End If
                End If
                ' Ledger postings exist only for Purchase vouchers, so only those are deleted and
                ' rebuilt by VoucherInsert.
                If ParentVoucher = "Purchase" Then
                    sqlSave = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchID]=" & VchID
                    strSql += sqlSave & vbCrLf
                End If
            End If
            For i As Integer = 1 To grd.Rows - 2
                'Create Item Master if it does not exist
                If ie = True Then CreateIEItems(i)
                ' Item masters for imported lines are created row by row before that row's detail
                ' insert refers to its ItemID.
                If invImp = True Then CreateInvImpItems(i)
                ' SlNo is the grid row index, so line numbers start at 1 and follow the grid
                ' order. Text columns use N'' literals and have single quotes doubled.
                sqlSave = "INSERT INTO [tblPurchaseDetails] " &
                    " ([VchID],[SlNo],[ItemID],[ItemCode],[ItemName],[HSNCode]," &
                    "[BatchId],[BatchType],[BatchCode],[Qty],[Unit],[PRate],[CRate],[SRate],[MRP]," &
                    "[CGSTPer],[CGSTAmt],[SGSTPer],[SGSTAmt],[IGSTPer],[IGSTAmt],[CessPer],[CessAmt],[TaxPer],[TaxAmt],[Amount],[Free]," &
                    "[iDiscountPer],[iDiscount],[ExpDate],[NetAmt],[blnTaxIncl],[blnExp],[GrossAmt],[Taxable],[NonTaxable],[ItemType],[Pack],[Margin],[Mnf],[SURate],[SUMRP])" &
                    " VALUES" &
                    "(" & VchID & "," & i & "," & Val(grd.Cell(i, 1).Text) & ",N'" & Replace(grd.Cell(i, 2).Text, "'", "''") & "',N'" & Replace(grd.Cell(i, 3).Text, "'", "''") & "','" & Replace(grd.Cell(i, HSN).Text, "'", "''") & "'," &
                    "" & Val(grd.Cell(i, 4).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'," & Val(grd.Cell(i, Qty).Text) & ",'" & Replace(grd.Cell(i, 9).Text, "'", "''") & "'," &
                    "" & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 16).Text) & "," &
                    "" & Val(grd.Cell(i, CPer).Text) & "," & Val(grd.Cell(i, CAmt).Text) & "," & Val(grd.Cell(i, SPer).Text) & "," & Val(grd.Cell(i, SAmt).Text) & "," & Val(grd.Cell(i, IPer).Text) & "," & Val(grd.Cell(i, IAmt).Text) & "," & Val(grd.Cell(i, CSPer).Text) & "," & Val(grd.Cell(i, CSAmt).Text) & "," & Val(grd.Cell(i, TPer).Text) & "," & Val(grd.Cell(i, TaxAmt).Text) & "," & Val(grd.Cell(i, Amt).Text) & "," &
                    "" & Val(grd.Cell(i, Free).Text) & "," & Val(grd.Cell(i, DisPer).Text) & "," & Val(grd.Cell(i, DisAmt).Text) & ",'" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," & Val(grd.Cell(i, NetAmt).Text) & ",'" & Replace(grd.Cell(i, PInc).Text, "'", "''") & "','" & Replace(grd.Cell(i, Exp).Text, "'", "''") & "'," & Val(grd.Cell(i, GroAmt).Text) & "," & Val(grd.Cell(i, txbl).Text) & "," & Val(grd.Cell(i, Ntxbl).Text) & ",'" & Replace(grd.Cell(i, ItTp).Text, "'", "''") & "'," & Val(grd.Cell(i, Pak).Text) & "," & Val(grd.Cell(i, IPf).Text) & ",'" & Replace(grd.Cell(i, Mnf).Text, "'", "''") & "'," & Val(grd.Cell(i, SUR).Text) & "," & Val(grd.Cell(i, SUM).Text) & ")"
                strSql += sqlSave & vbCrLf
                ' With GUpdateItemRate set, each line overwrites the item master's MRP, SRate,
                ' PRate and CRate. When an item appears on several lines, the last line wins.
                If GUpdateItemRate Then
                    sqlSave = "UPDATE [tblItemMaster] SET " &
                        "[MRP] =" & Val(grd.Cell(i, 16).Text) & "," &
                        "[SRate] =" & Val(grd.Cell(i, Rat).Text) & "," &
                        "[PRate] =" & Val(grd.Cell(i, PRat).Text) & "," &
                        "[CRate] =" & Val(grd.Cell(i, CRat).Text) &
                        "  WHERE  [ItemID] = " & Val(grd.Cell(i, 1).Text)
                    strSql += sqlSave & vbCrLf
                End If

            Next
            ' Stock is booked only for Purchase and ReceiptNote, and is skipped under DNP.
            If ParentVoucher = "Purchase" Or ParentVoucher = "ReceiptNote" Then
                If DNP = False Then
                    ' StockHisId is read once and then incremented locally for each row, so all
                    ' the IDs in this batch follow on from one another.
                    Dim StockHisId As Integer = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
                    Dim VDate As Date = dtpDate.Value.Date
                    ' With the stock-date box ticked, stock moves are dated on dtpStockDate rather
                    ' than the bill date.
                    If chkStockDate.Checked = True Then VDate = dtpStockDate.Value.Date
                    For i As Integer = 1 To grd.Rows - 2
                        ' Only rows typed STOCK ITEM or with a blank type move stock. Any other
                        ' item type gets a detail line but no history row.
                        If grd.Cell(i, ItTp).Text = "STOCK ITEM" Or Trim(grd.Cell(i, ItTp).Text) = "" Then
                            sqlSave = "INSERT INTO [tblStockHistory]" &
                                "([StockHisId],[VchTypeID],[VchType],[ParentVoucher]," &
                                "[VchDate],[RefId]," &
                                "[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate]," &
                                "[QtyIN],[FreeQtyIn]," &
                                "[PRate],[CRate],[SRate],[MRP],[CostCenterId],[PValue],[Pack]) " &
                                " VALUES " &
                                "(" & StockHisId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "'," &
                                "'" & VDate & "'," & VchID & "," &
                                "" & Val(grd.Cell(i, 1).Text) & "," & Val(grd.Cell(i, 4).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 5).Text, "'", "''") & "','" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," &
                                "" & Val(grd.Cell(i, Qty).Text) & "," & Val(grd.Cell(i, Free).Text) & "," &
                                "" & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 16).Text) & "," &
                                "" & CCId & "," & Val(grd.Cell(i, PRat).Text) * Val(grd.Cell(i, Qty).Text) & "," & Val(grd.Cell(i, Pak).Text) & ")"
                            strSql += sqlSave & vbCrLf
                            ' The ID only advances when a row was written, so skipped non-stock
                            ' rows leave no gaps.
                            StockHisId = StockHisId + 1
                        End If
                    Next
                End If
            End If
            ' Purchase vouchers also post to tblAccounts through VoucherInsert, starting at the
            ' next AccountID. A result of 0 aborts the save.
            If ParentVoucher = "Purchase" Then
                Dim AccountID As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                If AccountID = 0 Then Savings = False : Me.Cursor = Cursors.Default : Exit Sub
                VoucherInsert(VchID, VchTypeID, AccountID, CCId)
            End If
            If BarCode = True Then
                ' New batch rows are always written. Existing batches are updated on edits only
                ' when the user chose to update batch rates.
                Dim MaxNo As Integer, MaxID As Integer
                ' MaxID and MaxNo are read again here because the earlier numbering loop did not
                ' reserve them.
                MaxID = obj.GetMaxID("BatchId", "tblBatch")
                MaxNo = obj.GetBatchID("AN", "tblBatch", "System")
                For i As Integer = 1 To grd.Rows - 2
                    Dim exists As Boolean
                    ' The lookup matches both batch code and ItemID, so the same code under a
                    ' different item counts as a new batch.
                    exists = CheckMBatchExist(grd.Cell(i, 5).Text, CInt(Val(grd.Cell(i, 1).Text)))
                    If exists Then
                        sqlSave = "UPDATE [tblBatch] " &
                            " SET [PRate] = " & Val(grd.Cell(i, PRat).Text) & "," &
                            "[CRate]=" & Val(grd.Cell(i, CRat).Text) & "," &
                            "[SRate] = " & Val(grd.Cell(i, Rat).Text) & "," &
                            "[MRP] = " & Val(grd.Cell(i, 16).Text) & "," &
                            "[ExpDate]='" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," &
                            "[CRatio]=" & Val(grd.Cell(i, Pak).Text) & "," &
                            "[LID]=" & LedgerID & "," &
                            "[VchNo]='" & Replace(txtInvNo.Text, "'", "''") & "'," &
                            "[VchDate]='" & dtpDate.Value.Date & "'," &
                            "[SURate]=" & Val(grd.Cell(i, SUR).Text) & "," &
                            "[SUMRP]=" & Val(grd.Cell(i, SUM).Text) &
                            " WHERE [BatchCode] ='" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'" &
                            " AND [ItemID]=" & Val(grd.Cell(i, 1).Text)
                        ' An existing batch is updated on every new bill, but on an edit only when
                        ' RU is True.
                        If EditMode = False Or RU = True Then strSql += sqlSave & vbCrLf
                    Else
                        ' New batches are inserted as active, with rack 0 and ledger, invoice and
                        ' date taken from this bill.
                        sqlSave = "INSERT INTO [tblBatch] " &
                            "([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate]," &
                            "[Active],[ItemCode],[ItemName],[Rack],[iActive],[CRatio],[LID],[VchNo],[VchDate],[SURate],[SUMRP])" &
                            " VALUES " &
                            "(" & MaxID & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "'," & MaxNo & ",'" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'," & Val(grd.Cell(i, 1).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 16).Text) & ",'" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," &
                            "'True',N'" & Replace(grd.Cell(i, 2).Text, "'", "''").Trim & "',N'" & Replace(grd.Cell(i, 3).Text, "'", "''").Trim & "','0','True'," & Val(grd.Cell(i, Pak).Text) & "," & LedgerID & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & dtpDate.Value.Date & "'," & Val(grd.Cell(i, SUR).Text) & "," & Val(grd.Cell(i, SUM).Text) & ")"
                        strSql += sqlSave & vbCrLf
                        ' MaxID rises for every inserted batch, while the AN counter rises only
                        ' for System batches. A manual code therefore takes the current AN without
                        ' moving it on.
                        MaxID = MaxID + 1
                        If grd.Cell(i, BCT).Text = "System" Then MaxNo = MaxNo + 1
                    End If
                Next
            End If

            ' All the queued statements run in one call. A False result restores the cursor and
            ' exits without running the link, log or print steps.
            Success = obj.SQLBulkQuery(strSql)
            If Success = False Then Me.Cursor = Cursors.Default : Savings = False : Exit Sub
            ' The source voucher is linked only for new bills, and only after the bulk save
            ' succeeded.
            If EditMode = False Then
                If DNP = True Then
                    ' The chosen receipt note is marked Processed, and the new voucher's RefId and
                    ' RefVch then point to it.
                    sqlSave = "UPDATE [tblPurchase] SET [Processed] = 'True' WHERE [VchId]=" & DirectCast(cboReceiptNote.SelectedItem, ValueDescriptionPair).Value
                    obj.ExecuteQuery(sqlSave)
                    sqlSave = "UPDATE [tblPurchase] SET [RefId] =" & DirectCast(cboReceiptNote.SelectedItem, ValueDescriptionPair).Value & ",[RefVch] = '" & RefVch & "' WHERE [VchId]=" & VchID
                    obj.ExecuteQuery(sqlSave)
                    ' Resetting the list to <NONE> and clearing DNP stops the same receipt note
                    ' from being linked again on the next bill.
                    cboReceiptNote.Items.Clear()
                    cboReceiptNote.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                    cboReceiptNote.SelectedIndex = 0
                    DNP = False
                End If
                If SOP = True Then
                    ' The same linking is done for a source purchase order when SOP is set.
                    sqlSave = "UPDATE [tblPurchase] SET [Processed] = 'True' WHERE [VchId]=" & DirectCast(cboPurchaseOrder.SelectedItem, ValueDescriptionPair).Value
                    obj.ExecuteQuery(sqlSave)
                    sqlSave = "UPDATE [tblPurchase] SET [RefId] =" & DirectCast(cboPurchaseOrder.SelectedItem, ValueDescriptionPair).Value & ",[RefVch] = '" & RefVch & "' WHERE [VchId]=" & VchID
                    obj.ExecuteQuery(sqlSave)
                    cboPurchaseOrder.Items.Clear()
                    cboPurchaseOrder.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                    cboPurchaseOrder.SelectedIndex = 0
                    SOP = False
                End If
            End If
            ' The log line records the voucher type, invoice number, date and total for the edit
            ' or the creation.
            If EditMode = True Then
                obj.Log("EDIT", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            Else
                obj.Log("CREATE", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            End If
            ' DoEvents lets the form repaint before any preview or print.
            Application.DoEvents()
            'Print after Save
            Try
                ' Print errors are caught and ignored, so a failed print leaves the saved bill in
                ' place and shows no message.
                If chkPrintPreview.Checked = True Then PrintPreview()
                If chkAutoPrint.Checked = True Then Print()
            Catch ex As Exception
            End Try
            'Print after Save
            EditMode = False
            ' The form is cleared and reloaded for the next entry, with EditMode already reset to
            ' False.
            NewEntry()
            Bind()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any exception while building or running the save restores the cursor and shows the
            ' message.
            Me.Cursor = Cursors.Default
            ' strSql is cleared so that statements from the failed attempt are not sent with the
            ' next save.
            strSql = ""
            MsgBox(ex.Message, vbInformation)
        End Try
        ' Savings is lowered on both the success and the exception path before the sub returns.
        Savings = False
    End Sub

End Class
