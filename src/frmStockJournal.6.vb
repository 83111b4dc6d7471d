' Saves the stock journal voucher shown on the form, whether it is new or being edited.
' SaveVoucher checks the server, the user's permission and the grid rows. It then builds SQL
' statements and appends them to strSql: the voucher header, the item details, optional item-rate
' updates and the stock history rows, plus account entries for returns. The whole batch is run at
' once through obj.SQLBulkQuery. The Savings flag is raised for the length of a save so that the
' toolbar handler cannot start a second one. After a successful save the form is reset through
' NewEntry and Bind.
Partial Public Class frmStockJournal
    Inherits Form

    ''' <summary>
    ''' Does nothing while Savings is true, so a click that arrives during a save is ignored.
    ''' </summary>
    Private Sub Save(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        If Not Savings Then
            SaveVoucher()
        End If
    End Sub

    Public Sub SaveVoucher()
        Dim sql As String
        Dim RetID As Integer
        Dim blnBatchCode, blnQty, blnValue, blnExpPrompt As Boolean
        Dim LedgerID, CCenterID As Integer
        Dim Party, CCenterName As String
        ' The connectivity checks run only when ServerModel is CLIENT, and they run before Savings
        ' is raised, so returning here leaves the flag untouched.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = True Then
                Dim sfsf As Boolean
                Dim lsq As New CT
                sfsf = lsq.ServerTest
                If sfsf = False Then
                    MsgBox("Server is not Responding !!!" & vbCrLf & "1.Check your Network (Cable or Wi-Fi)" & vbCrLf & "2.Check your Server Computer is Active" & vbCrLf & "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Else
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' From here on, every early exit sets Savings back to False, and the end of the method
        ' resets it after the Try block.
        Savings = True
        ' Editing asks CheckPermission with 2 and a new voucher asks with 1. A refusal aborts the
        ' save.
        If EditMode = True Then
            Dim blnP As Boolean = CheckPermission(VchType, 2, True)
            If blnP = False Then
                Savings = False
                Exit Sub
            End If
        Else
            Dim blnP As Boolean = CheckPermission(VchType, 1, True)
            If blnP = False Then
                Savings = False
                Exit Sub
            End If
        End If
        ' Rows 1 through Rows-2 are the item lines, and row 0 and the last row are never read. So
        ' fewer than 3 rows means there are no items to save.
        If grd.Rows < 3 Then
            MsgBox("Please enter items to save", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If
        If txtInvNo.Text.Trim = "" Then
            MsgBox("Please enter Voucher No", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If
        ' A blank salesman becomes <DEFAULT> before the existence check, so an empty box passes as
        ' long as that name exists.
        If cboSalesMan.Text.Trim = "" Then
            cboSalesMan.Text = "<DEFAULT>"
        End If
        If Not CheckSM(cboSalesMan.Text) Then
            MsgBox("This SalesMan does not exist", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If
        ' The first pass only raises flags. The messages below are then shown in a fixed order
        ' (batch code, quantity, item, expiry), so only the first failing rule is reported.
        For i As Integer = 1 To grd.Rows - 2
            ' A batch code is required only when BarCode is on.
            If BarCode = True Then
                If grd.Cell(i, 5).Text = "" Then
                    blnBatchCode = True
                End If
            End If
            ' Physical stock vouchers are exempt from the quantity rule. For the others, a row
            ' whose In, Out, Free In and Free Out quantities add up to 0 is rejected.
            If Not ParentVoucher = "PhysicalStock" Then
                If Val(grd.Cell(i, 7).Text) + Val(grd.Cell(i, 8).Text) + Val(grd.Cell(i, 9).Text) + Val(grd.Cell(i, FreOut).Text) = 0 Then
                    blnQty = True
                End If
            End If
            If Val(grd.Cell(i, 2).Text) = 0 Then
                blnValue = True
            End If
            ' The expiry flag is only acted on for SalesReturn parents or PurchaseReturn voucher
            ' types, and only when GExpiry is on.
            If grd.Cell(i, Exp).Text = "True" And Trim(grd.Cell(i, 6).Text) = "" Then
                blnExpPrompt = True
            End If
        Next

        If blnBatchCode = True Then
            MsgBox("You should enter Batch Code")
            Savings = False
            Exit Sub
        End If
        If blnQty = True Then
            MsgBox("Qty should be greater than zero")
            Savings = False
            Exit Sub
        End If
        If blnValue = True Then
            MsgBox("Select Items Propertly")
            Savings = False
            Exit Sub
        End If
        If ParentVoucher = "SalesReturn" Or (VchType = "PurchaseReturn") Then
            If GExpiry = True Then
                If blnExpPrompt = True Then
                    MsgBox("You should enter Expiry Date for Expiry Item")
                    Savings = False
                    Exit Sub
                End If
            End If
        End If

        Try
            ' With the price list left at <NONE>, the header stores id 0 and the text <NONE>.
            Dim PL As Integer = 0
            Dim PLN As String = "<NONE>"
            If cboPriceList.Text <> "<NONE>" Then
                PL = CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value
                PLN = cboPriceList.Text
            End If

            ' An empty party falls back to ledger 101 <GENERAL SUPPLIER>, or ledger 100 <GENERAL
            ' CUSTOMER> for a sales return. The state is also forced to the company state.
            If txtParty.Text = "" Then 'Check Party
                LedgerID = 101
                Party = "<GENERAL SUPPLIER>"
                If ParentVoucher = "SalesReturn" Then
                    LedgerID = 100
                    Party = "<GENERAL CUSTOMER>"
                End If
                cboState.Text = GCompanyState
            Else
                ' When the typed name exists in tblLedger, the ledger id comes from txtParty.Tag
                ' rather than from this query.
                If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(txtParty.Text, "'", "''") & "'") Then
                    LedgerID = Val(txtParty.Tag)
                    Party = txtParty.Text
                Else
                    ' An unknown party is refused only on Credit. Otherwise the typed name is
                    ' kept, but it is booked to the generic ledger 101, or 100 for sales returns.
                    If cboMOP.Text = "Credit" Then
                        MsgBox("Party does not exist;Create new Party Press F3")
                        Savings = False
                        Exit Sub
                    End If

                    LedgerID = 101
                    Party = txtParty.Text
                    If ParentVoucher = "SalesReturn" Then
                        LedgerID = 100
                        Party = txtParty.Text
                    End If
                End If
            End If
            CCenterID = CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
            CCenterName = cboCostCenter.Text
            ' For ONLINE users with the cost center locked, the global cost center replaces
            ' whatever the combo shows.
            If Role = "ONLINE" Then
                If GLockCostCenter = True Then
                    CCenterID = CInt(CostCenterId)
                    CCenterName = CostCenter
                End If
            End If
            Me.Cursor = Cursors.WaitCursor

            Dim StkHisId As Integer
            ' When editing, the existing RefID is reused and the header is updated in place. A new
            ' voucher gets fresh ids below.
            If EditMode Then
                RetID = RefID
                sql = "UPDATE [tblStockJournal] SET [VchNo] ='" & Replace(txtInvNo.Text, "'", "''") & "'," _
                & "[VchDate] ='" & dtpDate.Value.Date & "',[StockDate]='" & dtpDate.Value.Date & "',[LedgerID] =" & LedgerID & "," _
                & "[Party] ='" & Replace(Party, "'", "''") & "',[State]='" & Replace(cboState.Text, "'", "''") & "'," _
                & "[BillType]='" & Replace(cboBillType.Text, "'", "''") & "',[PriceListID]=" & PL & ",[PriceList]='" & Replace(PLN, "'", "''") & "',[QtyIN]=" & Val(lblQtyIn.Text) & "," _
                & "[QtyOut]=" & Val(lblQtyOut.Text) & ",[FreeIN]=" & Val(lblFreeIn.Text) & "," _
                & "[FreeOut]=" & Val(lblFreeOut.Text) & ",[GrossAmt]=" & Val(lblGrossAmt.Text) & "," _
                & "[OtherExpense] =" & Val(txtOtherExpense.Text) & ",[Amount] =" & Val(lblAmount.Text) & ","
                sql = sql _
                & "[MOP] ='" & Replace(cboMOP.Text, "'", "''") & "',[CGSTAmt]=" & Val(lblCGSTAmt.Text) & "," _
                & "[SGSTAmt]=" & Val(lblSGSTAmt.Text) & ",[IGSTAmt]=" & Val(lblIGSTAmt.Text) & ",[CessAmt]=" & Val(lblCessAmt.Text) & ",[TaxAmt] =" & Val(lblTaxAmt.Text) & ",[TaxType] = '" & Replace(cboTaxType.Text, "'", "''") & "',[TaxMode]='<NA>',[Narration] ='" & Replace(txtNarration.Text, "'", "''") & "',[SalesManID] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "',[CostCenterId]=" & CCenterID & ",[CostCenter]='" & Replace(CCenterName, "'", "''") & "',"
                sql = sql & "[DiscountPer]=" & Val(txtDiscountPer.Text) & ",[Discount] =" & Val(txtDiscount.Text) & ",[Taxable] =" & Val(lblTaxableAmt.Text) & "" _
                & ",[NonTaxable]=" & Val(lblNonTaxAmt.Text) & ",[iDiscount]=" & Val(lblItemDiscount.Text) & ",[NetAmt]=" & Val(lblNetAmt.Text) & ",[RoundOff] =" & Val(txtRoundOff.Text) & ",[InvDisPer]=" & Val(txtInvDisPer.Text) & ",[InvDiscount]=" & Val(txtInvDiscount.Text) & ",[BillAmt] =" & Val(lblTotal.Text) & " WHERE [VchID] =" & RetID
                ' Statements are only queued in strSql here. Nothing reaches the database until
                ' SQLBulkQuery runs.
                strSql = strSql & sql & vbCrLf
            Else
                ' A zero from GetMaxID or GetVchID stops the save before any insert is queued.
                RetID = obj.GetMaxID("VchID", "tblStockJournal")
                If RetID = 0 Then
                    Me.Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                End If
                Dim AutoNo As Integer = obj.GetVchID("AN", "tblStockJournal", VchType)
                If AutoNo = 0 Then
                    Me.Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                End If
                sql = "INSERT INTO [tblStockJournal]([VchID],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[StockDate],[LedgerID],[Party],[State],[BillType],[QtyIN],[QtyOut],[FreeIN],[FreeOut],[PriceListId],[PriceList],[GrossAmt],[OtherExpense],[Amount],[MOP],[CGSTAmt],[SGSTAmt],[IGSTAmt],[CessAmt],[TaxAmt],[TaxType],[TaxMode],[Narration],[Supply],[SalesManID],[SalesMan],[CostCenterId],[CostCenter],[DiscountPer],[Discount],[Taxable],[NonTaxable],[iDiscount],[NetAmt],[RoundOff],[InvDisPer],[InvDiscount],[BillAmt],[Cancelled],[UserId],[Date],[Processed]) " _
                    & " VALUES (" & RetID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & AutoNo & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "','" & dtpDate.Value.Date & "'," & LedgerID & ",'" & Replace(Party, "'", "''") & "','" & Replace(cboState.Text, "'", "''") & "','" & Replace(cboBillType.Text, "'", "''") & "'," & Val(lblQtyIn.Text) & "," & Val(lblQtyOut.Text) & "," & Val(lblFreeIn.Text) & "," & Val(lblFreeOut.Text) & "," & PL & ",'" & Replace(PLN, "'", "''") & "'," & Val(lblGrossAmt.Text) & "," & Val(txtOtherExpense.Text) & "," & Val(lblAmount.Text) & ",'" & Replace(cboMOP.Text, "'", "''") & "'," & Val(lblCGSTAmt.Text) & "," & Val(lblSGSTAmt.Text) & "," & Val(lblIGSTAmt.Text) & "," & Val(lblCessAmt.Text) & "," & Val(lblTaxAmt.Text) & ",'" & Replace(cboTaxType.Text, "'", "''") & "','<NA>','" & Replace(txtNarration.Text, "'", "''") & "','" & Replace(lblSupply.Text, "'", "''") & "',"
                sql = sql _
                    & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," & CCenterID & ",'" & Replace(CCenterName, "'", "''") & "'," & Val(txtDiscountPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & "," & Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(txtRoundOff.Text) & "," & Val(txtInvDisPer.Text) & "," & Val(txtInvDiscount.Text) & "," & Val(lblTotal.Text) & ",'False'," & UserID & ",'" & Date.Now & "','False')"
                strSql = strSql & sql & vbCrLf
            End If

            ' The old detail, stock history and (for returns) account rows are queued for deletion
            ' before the rows are rebuilt. This way an edit replaces those rows instead of adding
            ' duplicates next to them.
            If EditMode = True Then
                sql = "DELETE FROM [tblStockJournalDetails] WHERE [VchID]=" & RefID
                strSql = strSql & sql & vbCrLf
                sql = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefID]=" & RefID
                strSql = strSql & sql & vbCrLf
                If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                    sql = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchID]=" & RefID
                    strSql = strSql & sql & vbCrLf
                End If
            End If

            ' SlNo is the grid row index, so the details keep the on-screen order starting at 1.
            For i As Integer = 1 To grd.Rows - 2
                sql = "INSERT INTO [tblStockJournalDetails]([VchID],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[HSNCode],[QtyIN],[QtyOut],[FreeIn],[FreeOut],[Unit],[PRate],[CRate],[SRate],[MRP],[CGSTPer],[CGSTAmt],[SGSTPer],[SGSTAmt],[IGSTPer],[IGSTAmt],[CessPer],[CessAmt],[TaxPer],[TaxAmt],[Amount],[iDiscountPer],[iDiscount],[ExpDate],[blnTaxIncl],[GrossAmt],[Taxable],[NonTaxable],[NetAmt],[PIncl],[SIncl],[blnExp],[ActQty],[SOH],[ItemType],[SUnit],[CRatio],[Mnf],[Bundle])" _
                    & " VALUES (" & RetID & "," & i & "," & Val(grd.Cell(i, 1).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'," & Val(grd.Cell(i, 2).Text) & ",N'" & Replace(grd.Cell(i, 3).Text, "'", "''") & "',N'" & Replace(grd.Cell(i, 4).Text, "'", "''") & "','" & Replace(grd.Cell(i, HSN).Text, "'", "''") & "'," & Val(grd.Cell(i, 7).Text) & "," & Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, FreOut).Text) & ",'" & Replace(grd.Cell(i, Unt).Text, "'", "''") & "'," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, SRat).Text) & "," & Val(grd.Cell(i, MRP).Text) & "," & Val(grd.Cell(i, CPer).Text) & "," & Val(grd.Cell(i, CAmt).Text) & "," & Val(grd.Cell(i, SPer).Text) & "," & Val(grd.Cell(i, SAmt).Text) & "," & Val(grd.Cell(i, IPer).Text) & "," & Val(grd.Cell(i, IAmt).Text) & "," & Val(grd.Cell(i, CSPer).Text) & "," & Val(grd.Cell(i, CSAmt).Text) & "," & Val(grd.Cell(i, TPer).Text) & "," & Val(grd.Cell(i, TaxAmt).Text) & "," & Val(grd.Cell(i, Amt).Text) & "," & Val(grd.Cell(i, DisPer).Text) & "," & Val(grd.Cell(i, DisAmt).Text) & ",'" & Replace(grd.Cell(i, 6).Text, "'", "''") & "','" & Replace(grd.Cell(i, TaxInc).Text, "'", "''") & "'," & Val(grd.Cell(i, GroAmt).Text) & "," & Val(grd.Cell(i, txbl).Text) & "," & Val(grd.Cell(i, Ntxbl).Text) & "," & Val(grd.Cell(i, NetAmt).Text) & ",'" & Replace(grd.Cell(i, PInc).Text, "'", "''") & "','" & Replace(grd.Cell(i, SInc).Text, "'", "''") & "','" & Replace(grd.Cell(i, Exp).Text, "'", "''") & "'," & Val(grd.Cell(i, AQt).Text) & "," & Val(grd.Cell(i, SOH).Text) & ",'" & Replace(grd.Cell(i, ItTp).Text, "'", "''") & "','" & Replace(grd.Cell(i, SUnt).Text, "'", "''") & "'," & Val(grd.Cell(i, Pak).Text) & ",'" & Replace(grd.Cell(i, Mnf).Text, "'", "''") & "','" & Replace(grd.Cell(i, bdl).Text, "'", "''") & "')"

                strSql = strSql & sql & vbCrLf
                ' For opening stock with GUpdateItemRate on, the item master takes its MRP, SRate
                ' and PRate from the row. CRate is also set from the purchase-rate column.
                If GUpdateItemRate = True Then
                    If ParentVoucher = "OpeningStock" Then
                        sql = "UPDATE [tblItemMaster] SET [MRP] =" & Val(grd.Cell(i, MRP).Text) & ",[SRate] =" & Val(grd.Cell(i, SRat).Text) & ",[PRate] =" & Val(grd.Cell(i, PRat).Text) & ",[CRate] =" & Val(grd.Cell(i, PRat).Text) & "  WHERE  [ItemID] = " & Val(grd.Cell(i, 2).Text)
                        strSql = strSql & sql & vbCrLf
                    End If
                End If
            Next
            ' StkHisId is read once before the loop and then increased for each inserted row. The
            ' ids are worked out here, before the batch runs.
            StkHisId = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")

            For i As Integer = 1 To grd.Rows - 2
                ' Only rows typed STOCK ITEM, or with no type, produce stock history.
                If grd.Cell(i, ItTp).Text = "STOCK ITEM" Or Trim(grd.Cell(i, ItTp).Text) = "" Then
                    Dim Q As Double = Val(grd.Cell(i, 7).Text)
                    ' For a sales return entered in the sales unit, the quantity is converted back
                    ' by the pack ratio. For example, 24 entered with Pak 12 records Q = 2.
                    If ParentVoucher = "SalesReturn" And GSalesUnit = True Then
                        If grd.Cell(i, Unt).Text = grd.Cell(i, SUnt).Text Then
                            Q = Val(grd.Cell(i, 7).Text) / Val(grd.Cell(i, Pak).Text)
                        End If
                    End If

                    ' PValue is (Q minus Out quantity) times the purchase rate. For example, Q 2,
                    ' Out 0 and PRate 50 give 100.
                    sql = "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[QtyIN],[QtyOut],[FreeQtyIn],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[PValue],[Pack]) " _
                        & " VALUES (" & StkHisId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "'," & RetID & "," & Val(grd.Cell(i, 2).Text) & "," & Val(grd.Cell(i, 1).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 5).Text, "'", "''") & "','" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," & Q & "," & Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, FreOut).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, SRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, MRP).Text) & "," & CCenterID & "," & (Q - Val(grd.Cell(i, 8).Text)) * Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, Pak).Text) & ")"
                    strSql = strSql & sql & vbCrLf
                    StkHisId += 1
                End If
            Next
            ' Returns also need account entries. AccountID is fetched first, and a zero aborts the
            ' save. VoucherInsert is called before SQLBulkQuery, so its work comes ahead of
            ' running the batch.
            If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                Dim AccountID As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                If AccountID = 0 Then
                    Savings = False
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                VoucherInsert(RetID, VchTypeID, AccountID, CCenterID)
            End If

            ' The whole accumulated strSql is run in a single call. A False result leaves the form
            ' and EditMode as they were, so the user can retry.
            Dim ret As Boolean = obj.SQLBulkQuery(strSql)

            If ret = False Then
                Me.Cursor = Cursors.Default
                Savings = False
                Exit Sub
            Else
                If EditMode Then
                    obj.Log("EDIT", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
                Else
                    obj.Log("CREATE", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
                End If
                ' Printing is attempted only for returns, and any print error is swallowed so it
                ' cannot undo a save that already succeeded.
                If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                    Try
                        If chkPrintPreview.Checked = True Then
                            PrintPreview()
                        End If
                        If chkAutoPrint.Checked = True Then
                            Print()
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' The form is cleared and rebound only after a successful batch. Resetting EditMode
            ' first means the next save is treated as a new voucher.
            EditMode = False
            NewEntry()
            Bind()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        Savings = False

    End Sub

End Class
