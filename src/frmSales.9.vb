' Validates and saves the sales-type voucher on this form: a sales bill, delivery note or sales
' order, depending on ParentVoucher. SaveBill first checks the network, permissions and the form
' and grid contents. It then settles the party and payment labels, and may open the cash or credit
' desk dialogs. Next it appends every SQL statement for the header, the item rows, stock history
' and accounts to the shared strSql string and runs them together through obj.SQLBulkQuery. Only
' after that batch succeeds does it link any source delivery note or sales order, write loyalty
' points, log, print and reset the form for a new entry. The Savings field is True while a save is
' in progress and is set back to False on every exit after it is raised.
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for saving. Every validation runs before any SQL is built, so a rejected bill
    ''' leaves the database untouched. A failed batch leaves nothing of the bill saved except what
    ''' other calls wrote earlier.
    ''' </summary>
    Public Sub SaveBill()
        Dim LedgerID As Integer
        Dim LedgerName As String
        Dim BillDate As Date
        ' These four flags collect problems across all item rows, so the user sees one message per
        ' kind of problem instead of one per row.
        Dim BatchCode As Boolean, BillQty As Boolean, Expiry As Boolean, RefNo As Boolean
        Dim CostCentreId As Integer
        Dim CostCentre As String

        ' In client mode the save stops before any work if the machine has no network or the CT
        ' server test fails. Savings has not been raised yet, so these exits do not need to reset
        ' it.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                Dim n As New CT
                If n.ServerTest = False Then
                    MsgBox("Server is not Responding !!!" & vbNewLine & _
                           "1.Check your Network (Cable or Wi-Fi)" & vbNewLine & _
                           "2.Check your Server Computer is Active" & vbNewLine & _
                           "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If
        End If

        ' From here on, every early Exit Sub sets Savings back to False, and the normal path
        ' clears it at the end of the method.
        Savings = True
        BillDate = dtpDate.Value.Date

        ' Editing an existing bill needs Alter permission on VchType, and a new bill needs Create
        ' permission.
        If EditMode = True Then
            If CheckPermission(VchType, AccessLevel.Alter, True) = False Then
                Savings = False
                Exit Sub
            End If
        Else
            If CheckPermission(VchType, AccessLevel.Create, True) = False Then
                Savings = False
                Exit Sub
            End If
        End If

        If txtInvNo.Text = "" Then
            MsgBox("Please enter a valid Invoice No", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        ' A sales order always needs a party. Other vouchers need one only when the mode of
        ' payment is Credit.
        If ParentVoucher = "SalesOrder" Then
            If txtParty.Text = "" Then
                MsgBox("You must select a Party for Sales Order", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        Else
            If cboMOP.Text = "Credit" And txtParty.Text = "" Then
                MsgBox("You must select a Party for Credit Sales", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        End If

        ' Item rows are numbered 1 to grd.Rows - 2, so row 0 and the last row are never treated as
        ' items. With 3 rows there is exactly one item row (row 1), and fewer than 3 means none.
        If grd.Rows < 3 Then
            MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        ' Val of an empty or non-numeric label gives 0, so a blank total is treated as a zero
        ' bill.
        If Val(lblTotal.Text) = 0 And GAllowZeroBill = False Then
            MsgBox("Zero Bill Amount is not allowed", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        ' A blank salesman becomes "<DEFAULT>" before the existence check, so that name must pass
        ' CheckSM for blank entries to save.
        If cboSalesMan.Text.Trim = "" Then cboSalesMan.Text = "<DEFAULT>"
        If CheckSM(cboSalesMan.Text) = False Then
            MsgBox("This SalesMan does not exist", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        ' Column 5 is the batch code, columns 8 and 9 are quantity and free quantity, column 2 is
        ' the item id and column 6 the expiry date. These are the same columns the detail and
        ' stock inserts read below.
        BatchCode = False
        BillQty = False
        RefNo = False
        Expiry = False
        For i = 1 To grd.Rows - 2
            If BarCode = True Then
                If grd.Cell(i, 5).Text = "" Then
                    BatchCode = True
                End If
            End If
            ' Quantity and free quantity are summed, so a row with quantity 0 and free 2 passes.
            ' Only a row where both are zero is flagged.
            If Val(grd.Cell(i, 8).Text) + Val(grd.Cell(i, 9).Text) = 0 Then
                BillQty = True
            End If
            If Val(grd.Cell(i, 2).Text) = 0 Then
                RefNo = True
            End If
            If grd.Cell(i, Exp).Text = "True" And Trim(grd.Cell(i, 6).Text) = "" Then
                Expiry = True
            End If
        Next

        ' When several kinds of problem exist, they are reported in a fixed order (batch code,
        ' quantity, item selection, expiry) and only the first is shown.
        If BatchCode = True Then
            MsgBox("You should enter Batch Code", MsgBoxStyle.OkOnly)
            Savings = False
            Exit Sub
        End If
        If BillQty = True Then
            MsgBox("Qty should be greater than zero", MsgBoxStyle.OkOnly)
            Savings = False
            Exit Sub
        End If
        If RefNo = True Then
            MsgBox("Select Items Propertly", MsgBoxStyle.OkOnly)
            Savings = False
            Exit Sub
        End If

        ' Missing expiry dates only block Sales and DeliveryNote vouchers, and only when GExpiry
        ' is on. Sales orders ignore the Expiry flag.
        If ParentVoucher = "Sales" Or ParentVoucher = "DeliveryNote" Then
            If GExpiry = True Then
                If Expiry = True Then
                    MsgBox("You should enter Expiry Date for Expiry Item", MsgBoxStyle.OkOnly)
                    Savings = False
                    Exit Sub
                End If
            End If
        End If
        ' The negative stock check runs only for new bills and only for STOCK ITEM rows. It
        ' subtracts the billed quantity, not the free quantity, from the SOH column: stock 5 with
        ' quantity 7 gives -2 and blocks the save, naming the row's serial.
        If GBlockNegativeStock = True And EditMode = False Then
            For i = 1 To grd.Rows - 2
                If Val(grd.Cell(i, SOH).Text) - Val(grd.Cell(i, 8).Text) < 0 And grd.Cell(i, ItTp).Text = "STOCK ITEM" Then
                    MsgBox("Negative Stock is not allowed;Item Name ='" & grd.Cell(i, 4).Text & "' Serial No:" & CStr(i), MsgBoxStyle.OkOnly)
                    Savings = False
                    Exit Sub
                End If
            Next
        End If

        ' The cost centre comes from the combo. For an ONLINE role with GLockCostCenter on, it is
        ' replaced by the CostCenterId and CostCenter values, whatever the combo shows.
        CostCentreId = CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
        CostCentre = cboCostCenter.Text
        If Role = "ONLINE" Then
            If GLockCostCenter = True Then
                CostCentreId = CostCenterId
                CostCentre = CostCenter
            End If
        End If

        ' Summarize, Offer and Scheme run before any total or grid value is read for saving. Offer
        ' and Scheme run only when creating, so editing a bill does not apply them a second time.
        If GSummarizeInvoice = True Then Summarize()

        If EditMode = False Then
            If GOffer = True Then Offer()
            If GScheme = True Then Scheme()
        End If

        ' A quick receipt is kept only for credit sales. Any other mode stores 0.
        If cboMOP.Text <> "Credit" Then
            txtQuickReceipt.Text = "0"
        End If

        Try

            Dim POderVal As Integer
            Dim POderList As String
            POderVal = 0
            POderList = "<NONE>"
            ' With no price list chosen, the bill stores id 0 and "<NONE>".
            If cboPriceList.Text <> "<NONE>" Then
                POderVal = CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value
                POderList = cboPriceList.Text
            End If
            Dim Tax As String = "<NONE>"
            If chkTax.Checked = True Then Tax = "GST"

            ' With no party, the bill goes to ledger 100 as "<GENERAL CUSTOMER>" with the
            ' company's state. A name found in tblLedger takes its id from txtParty.Tag, not from
            ' the query result. An unknown name is rejected for credit sales and sales orders. For
            ' other bills it is stored under ledger 100 with the typed name kept.
            If txtParty.Text = "" Then
                LedgerID = 100
                LedgerName = "<GENERAL CUSTOMER>"
                cboState.Text = GCompanyState
            Else
                If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(txtParty.Text, "'", "''") & "'") = True Then
                    LedgerID = CInt(Val(txtParty.Tag))
                    LedgerName = txtParty.Text
                Else
                    If (cboMOP.Text = "Credit" Or ParentVoucher = "SalesOrder") Then
                        MsgBox("Customer does not exist;Create new customer Press F3", MsgBoxStyle.OkOnly)
                        Savings = False
                        Exit Sub
                    Else
                        LedgerID = 100
                        LedgerName = txtParty.Text
                    End If
                End If
            End If

            ' For new bills with GCreditManager on, a True result from CreditManager for this
            ' ledger cancels the save.
            If EditMode = False Then
                If GCreditManager = True Then
                    If CreditManager(LedgerID) = True Then
                        Savings = False
                        Exit Sub
                    End If
                End If
            End If

            ' The payment labels are normalised by mode. Credit zeroes cash, card, UPI and balance
            ' and moves the whole total into lblCreditAmt. Cash blanks card and UPI, which Val
            ' later reads as 0. Mixed keeps the entered split and only clears the credit amount.
            If cboMOP.Text = "Credit" Then
                lblCash.Text = "0"
                lblCardAmount.Text = "0"
                lblUPIAmount.Text = "0"
                lblBalance.Text = "0.00"
                lblPayMethod.Text = "Cash"
                lblCreditAmt.Text = CStr(Val(lblTotal.Text))
            End If
            If cboMOP.Text = "Cash" Then
                lblCardAmount.Text = ""
                lblUPIAmount.Text = ""
                lblPayMethod.Text = "Cash"
                lblCreditAmt.Text = "0"
            End If
            If cboMOP.Text = "Mixed" Then
                lblCreditAmt.Text = "0"
            End If

            ' Loyalty points are worked out only for new Sales bills to a real ledger (not 100)
            ' when flgRewardPoints is set.
            If ParentVoucher = "Sales" And GLoyaltyCard = True And LedgerID <> 100 And EditMode = False Then
                If flgRewardPoints = True Then LoyaltyPoint()
            End If

            ' The pole display line is built by padding "Grand Total" with spaces, cutting it to
            ' CPer characters, appending the total with more padding, then cutting the whole line
            ' to Pak characters. The trailing spaces keep Substring from running past the end of
            ' the string.
            If GPoleDisplay = True Then
                Dim Number As String
                Number = "Grand Total                         "
                Number = Number.Substring(0, CPer)
                Number = Number & "     " & lblTotal.Text & "                         "
                Number = Number.Substring(0, Pak)
                PoleDisplay(Number)
                System.Windows.Forms.Application.DoEvents()
            End If

            ' The payment dialogs run only for Sales. Mixed payment always opens the cash desk,
            ' while Cash opens it only with GCashDesk on. Me is passed in, and isCashDesk is read
            ' after the dialog closes. False cancels the save.
            If ParentVoucher = "Sales" Then
                If cboMOP.Text = "Mixed" Then
                    Dim f As New frmCashDesk
                    f.LoadWindow(Val(lblTotal.Text), EditMode, "Card", Me, Val(lblCash.Text), Val(lblCardAmount.Text), Val(lblBalance.Text), Val(lblUPIAmount.Text), lblPayMethod.Text)
                    f.ShowDialog()
                    If isCashDesk = False Then
                        Savings = False
                        Exit Sub
                    End If
                End If
                If GCashDesk = True And cboMOP.Text = "Cash" Then
                    Dim f As New frmCashDesk
                    f.LoadWindow(Val(lblTotal.Text), EditMode, "Cash", Me, Val(lblCash.Text), 0, Val(lblBalance.Text), 0, "Cash")
                    f.ShowDialog()
                    If isCashDesk = False Then
                        Savings = False
                        Exit Sub
                    End If
                End If
                ' The credit desk opens only when the bill is not built from a sales order (SOP
                ' False), and its outcome does not stop the save.
                If GCashDesk = True And cboMOP.Text = "Credit" Then
                    If SOP = False Then
                        Dim f As New frmCreditDesk
                        f.LoadWindow(Me, Val(lblTotal.Text), Val(lblPrevBalance.Text), Val(txtQuickReceipt.Text))
                        f.ShowDialog()
                    End If
                End If
                ' And binds tighter than Or, so this reads as (GCashDesk And Cash) Or Mixed. Every
                ' Mixed sale reaches this block, and isCashDesk False cancels it.
                If GCashDesk = True And cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
                    If isCashDesk = True Then
                        If GPoleDisplay = True Then
                            Dim Number As String
                            Number = "Cash/Card " & (Val(lblCash.Text) + Val(lblCardAmount.Text)).ToString & "                         "
                            Number = Number.Substring(0, CPer)
                            Number = Number & "Balance  " & lblBalance.Text & "                         "
                            Number = Number.Substring(0, Pak)
                            PoleDisplay(Number)
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    Else
                        Savings = False
                        Exit Sub
                    End If
                End If
            End If

            Me.Cursor = Cursors.WaitCursor

            Dim Query As String
            Dim flgSave As Boolean = True, InvId As Integer, VchNo As Integer

            ' When editing, InvId is the existing RefId. The current time of day is added to the
            ' picked date, so a date picked at midnight saved at 14:05:09 is stored at 14:05:09 on
            ' that date.
            If EditMode = True Then
                InvId = RefId
                BillDate = BillDate.AddHours(Now.Hour)
                BillDate = BillDate.AddMinutes(Now.Minute)
                BillDate = BillDate.AddSeconds(Now.Second)
                ' The UPDATE writes the date in the invariant yyyy-MM-ddTHH:mm:ss form. Text
                ' values double their single quotes so the literals stay closed.
                Query = "UPDATE [tblSales] SET " & _
                            "[InvDate] ='" & BillDate.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'," & _
                            "[MOP] ='" & Replace(cboMOP.Text, "'", "''") & "'," & _
                            "[TaxType] ='" & Tax & "'," & _
                            "[TaxMode]='" & Replace(cboTaxMode.Text, "'", "''") & "'," & _
                            "[State]='" & Replace(cboState.Text, "'", "''") & "'," & _
                            "[BillType]='" & Replace(cboBillType.Text, "'", "''") & "'," & _
                            "[LedgerId] =" & LedgerID & "," & _
                            "[Party] ='" & Replace(LedgerName, "'", "''") & "'," & _
                            "[PriceListID]=" & POderVal & "," & _
                            "[PriceList]='" & Replace(POderList, "'", "''") & "'," & _
                            "[Qty]=" & Val(lblQty.Text) & "," & _
                            "[Free]=" & Val(lblFree.Text) & "," & _
                            "[DiscountPer]=" & Val(txtDisPer.Text) & "," & _
                            "[Discount] =" & Val(txtDiscount.Text) & "," & _
                            "[InvDisPer]=" & Val(txtInvDisPer.Text) & "," & _
                            "[InvDiscount] =" & Val(txtInvDiscount.Text) & "," & _
                            "[CGSTAmt]=" & Val(lblCGSTAmt.Text) & "," & _
                            "[SGSTAmt]=" & Val(lblSGSTAmt.Text) & "," & _
                            "[IGSTAmt]=" & Val(lblIGSTAmt.Text) & "," & _
                            "[CessAmt]=" & Val(lblCessAmt.Text) & "," & _
                            "[TaxAmt] =" & Val(lblTaxAmt.Text) & "," & _
                            "[GrossAmt] =" & Val(lblGrossAmt.Text) & "," & _
                            "[NetAmt] =" & Val(lblNetAmt.Text) & "," & _
                            "[BillAmt] =" & Val(lblTotal.Text) & "," & _
                            "[Cancelled] ='False' ," & _
                            "[OtherExpense] =" & Val(txtOtherExpense.Text) & "," & _
                            "[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "'," & _
                            "[SalesManId] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & "," & _
                            "[CostCenterId]=" & CostCentreId & "," & _
                            "[CostCenter]='" & Replace(CostCentre, "'", "''") & "'," & _
                            "[CounterId]=" & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value & "," & _
                            "[Counter]='" & Replace(cboCounter.Text, "'", "''") & "'," & _
                            "[DoctorId]=" & CType(cboDoctor.SelectedItem, ValueDescriptionPair).Value & "," & _
                            "[Doctor]='" & Replace(cboDoctor.Text, "'", "''") & "'" & _
                            ",[Taxable] =" & Val(lblTaxableAmt.Text) & " " & _
                            ",[NonTaxable] = " & Val(lblNonTaxAmt.Text) & "" & _
                            ",[iDiscount] =" & Val(lblItemDiscount.Text) & "" & _
                            ",[Narration] ='" & Replace(txtNarration.Text, "'", "''") & "'" & _
                            ",[Address]='" & Replace(txtAddress.Text, "'", "''") & "'" & _
                            ",[MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "'" & _
                            ",[PartyGSTIN]='" & Replace(txtPartyGSTIN.Text, "'", "''") & "'" & _
                            ",[Supply]='" & Replace(lblSupply.Text, "'", "''") & "'" & _
                            ",[DrugsLicense]='" & Replace(txtDrugsLicense.Text, "'", "''") & "'" & _
                            ",[RoundOff] =" & Val(txtRoundOff.Text) & "" & _
                            ",[Amount] =" & Val(lblAmount.Text) & "" & _
                            ",[Cash]=" & Val(lblCash.Text) & "" & _
                            ",[CardAmount]=" & Val(lblCardAmount.Text) & "" & _
                            ",[Balance]=" & Val(lblBalance.Text) & "" & _
                            ",[CreditAmt]=" & Val(lblCreditAmt.Text) & "" & _
                            ",[BankLedgerId]=" & Val(lblBankLedger.Tag) & "" & _
                            ",[BankLedger]='" & Replace(lblBankLedger.Text, "'", "''") & "'" & _
                            ",[UPIBankLedgerId]=" & Val(lblUPIBankLedger.Tag) & "" & _
                            ",[UPIBankLedger]='" & Replace(lblUPIBankLedger.Text, "'", "''") & "'" & _
                            ",[UPIAmount]=" & Val(lblUPIAmount.Text) & "" & _
                            ",[PayMethod]='" & Replace(lblPayMethod.Text, "'", "''") & "'" & _
                            ",[CardScheme]='" & Replace(cboCardScheme.Text, "'", "''") & "'" & _
                            ",[DeliveryAddress]='" & Replace(txtDeliveryAddress.Text, "'", "''") & "'" & _
                            ",[PlaceOfSupply]='" & Replace(txtPlaceOfSupply.Text, "'", "''") & "'" & _
                            ",[VehicleNo]='" & Replace(txtVehicleNo.Text, "'", "''") & "'" & _
                            ",[DeliveryDateTime]='" & Replace(txtDeliveryDateTime.Text, "'", "''") & "'" & _
                            ",[TransportationMode]='" & Replace(cboTransportationMode.Text, "'", "''") & "'" & _
                            ",[QuickReceipt]=" & Val(txtQuickReceipt.Text) & "" & _
                            ",[AgentID]=" & CType(cboAgent.SelectedItem, ValueDescriptionPair).Value & "" & _
                            ",[Agent]='" & Replace(cboAgent.Text, "'", "''") & "'" & _
                            ",[CommAmt]=" & Val(lblCommAmt.Text) & "" & _
                            ",[Profit]=" & Val(lblProfit.Text) & "" & _
                            ",[PartyDiscount]='" & chkPartyDiscount.Checked & "'" & _
                            ",[PartyDisPer]=" & Val(lblPartyDisPer.Text) & "" & _
                            ",[FreightCharge]=" & Val(txtFreightCharge.Text) & "" & _
                            ",[QtySU]=" & Val(lblQtySU.Text) & "" & _
                            ",[QtyMU]=" & Val(lblQtyMU.Text) & "" & _
                            ",[DoctorFee]=" & Val(txtDoctorFee.Text) & "" & _
                            " WHERE [InvId]=" & InvId & ""
                ' Nothing is executed yet. The statement is appended to strSql, and the whole
                ' batch runs once at obj.SQLBulkQuery further down.
                strSql = strSql & Query & vbCrLf
            Else


                ' New bills take the next InvId from GetMaxID and the next voucher number for
                ' VchType from GetVchID. A 0 from either aborts the save.
                InvId = obj.GetMaxID("InvId", "tblSales")
                If InvId = 0 Then
                    Me.Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                End If
                VchNo = obj.GetVchID("AN", "tblSales", VchType)
                If VchNo = 0 Then
                    Me.Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                ElseIf VchNo = 1 Then
                    Try
                        VchNo = InputBox("Enter Starting Invoice No", "Invoice", "1")
                    Catch ex As Exception
                    End Try
                End If
                ' The visible invoice number is Prefix followed by the numeric voucher number,
                ' which is stored separately in [AN].
                txtInvNo.Text = Prefix & VchNo.ToString

                ' When IsRegistered is False, 100 or more existing bills of this voucher type
                ' block any new one.
                If IsRegistered = False Then
                    Dim Count As Integer
                    Count = obj.GetCount("SELECT COUNT(*) FROM [tblSales] WHERE [VchType]='" & VchType & "'")
                    If Count > 99 Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Product expired")
                        Savings = False
                        Exit Sub
                    End If
                End If

                BillDate = BillDate.AddHours(Now.Hour)
                BillDate = BillDate.AddMinutes(Now.Minute)
                BillDate = BillDate.AddSeconds(Now.Second)

                ' A new header starts with RefId 0, RefVch 'None', no receipt, Cancelled and
                ' Processed 'False', and records the user and the current time. RefId and RefVch
                ' are filled in after the batch when the bill comes from a delivery note or sales
                ' order.
                Query = "INSERT INTO [tblSales] " & _
                            "([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher]," & _
                            "[MOP],[TaxType],[TaxMode],[BillType],[State],[LedgerId],[Party],[RefId]," & _
                            "[RefVch],[PriceListId],[PriceList],[Qty],[Free],[DiscountPer],[Discount]," & _
                            "[InvDiscount],[InvDisPer],[CGSTAmt],[SGSTAmt],[IGSTAmt],[CessAmt],[TaxAmt],[GrossAmt]," & _
                            "[DrugsLicense],[iDiscount],[NetAmt],[BillAmt],[RoundOff],[Amount],[Cancelled],[OtherExpense]," & _
                            "[SalesMan],[SalesManId],[CostCenterId],[CostCenter],[CounterId],[Counter],[Taxable],[NonTaxable]," & _
                            "[ReceiptId],[ReceiptAmt],[Narration],[Address],[MobileNo],[PartyGSTIN],[Supply],[DoctorId]," & _
                            "[Doctor],[QtySU],[QtyMU],[Cash],[CardAmount],[Balance],[CreditAmt],[BankLedgerId],[BankLedger]," & _
                            "[UPIBankLedgerId],[UPIBankLedger],[UPIAmount],[PayMethod],[CardScheme]," & _
                            "[DeliveryAddress],[PlaceOfSupply],[VehicleNo],[DeliveryDateTime],[TransportationMode],[PrevBalance]," & _
                            "[QuickReceipt],[AgentID],[Agent],[CommAmt],[Profit],[PartyDiscount],[PartyDisPer],[FreightCharge]," & _
                            "[DoctorFee],[UserId],[Date],[Processed]) VALUES (" & _
                            InvId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchNo & ",'" & BillDate & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & _
                            Replace(cboMOP.Text, "'", "''") & "','" & Tax & "','" & Replace(cboTaxMode.Text, "'", "''") & "','" & Replace(cboBillType.Text, "'", "''") & "','" & Replace(cboState.Text, "'", "''") & "'," & LedgerID & ",'" & Replace(LedgerName, "'", "''") & "',0,'None'," & _
                            POderVal & ",'" & Replace(POderList, "'", "''") & "'," & Val(lblQty.Text) & "," & Val(lblFree.Text) & "," & Val(txtDisPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(txtInvDiscount.Text) & "," & Val(txtInvDisPer.Text) & "," & Val(lblCGSTAmt.Text) & "," & Val(lblSGSTAmt.Text) & "," & Val(lblIGSTAmt.Text) & "," & Val(lblCessAmt.Text) & "," & Val(lblTaxAmt.Text) & "," & Val(lblGrossAmt.Text) & ",'" & Replace(txtDrugsLicense.Text, "'", "''") & "'," & Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(lblTotal.Text) & "," & _
                            Val(txtRoundOff.Text) & "," & Val(lblAmount.Text) & ",'False'," & Val(txtOtherExpense.Text) & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & "," & CostCentreId & ",'" & Replace(CostCentre, "'", "''") & "'," & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCounter.Text, "'", "''") & "'," & Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & "" & ",0,0" & ",'" & Replace(txtNarration.Text, "'", "''") & "','" & Replace(txtAddress.Text, "'", "''") & "','" & Replace(txtMobileNo.Text, "'", "''") & "','" & Replace(txtPartyGSTIN.Text, "'", "''") & "','" & Replace(lblSupply.Text, "'", "''") & "'," & _
                            CType(cboDoctor.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboDoctor.Text, "'", "''") & "'," & Val(lblQtySU.Text) & "," & Val(lblQtyMU.Text) & "," & _
                            Val(lblCash.Text) & "," & Val(lblCardAmount.Text) & "," & Val(lblBalance.Text) & "," & Val(lblCreditAmt.Text) & "," & _
                            Val(lblBankLedger.Tag) & ",'" & Replace(lblBankLedger.Text, "'", "''") & "'" & "," & _
                            Val(lblUPIBankLedger.Tag) & ",'" & Replace(lblUPIBankLedger.Text, "'", "''") & "'" & "," & _
                            Val(lblUPIAmount.Text) & ",'" & Replace(lblPayMethod.Text, "'", "''") & "','" & Replace(cboCardScheme.Text, "'", "''") & "'" & _
                            ",'" & Replace(txtDeliveryAddress.Text, "'", "''") & "','" & Replace(txtPlaceOfSupply.Text, "'", "''") & "','" & Replace(txtVehicleNo.Text, "'", "''") & "','" & Replace(txtDeliveryDateTime.Text, "'", "''") & "','" & Replace(cboTransportationMode.Text, "'", "''") & "'," & Val(lblPrevBalance.Text) & "," & _
                            Val(txtQuickReceipt.Text) & "," & CType(cboAgent.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboAgent.Text, "'", "''") & "'," & Val(lblCommAmt.Text) & "," & _
                            Val(lblProfit.Text) & ",'" & chkPartyDiscount.Checked & "'," & Val(lblPartyDisPer.Text) & "," & Val(txtFreightCharge.Text) & "," & Val(txtDoctorFee.Text) & "," & _
                            UserID & ",'" & Date.Now & "','False')"
                strSql = strSql & Query & vbCrLf

            End If

            ' Editing replaces rather than patches the child rows. The old details, stock history
            ' (Sales or DeliveryNote with DNP False) and accounts (Sales only) are deleted here,
            ' then re-inserted by the same code a new bill uses. Both sets of statements are in
            ' the same batch.
            If EditMode = True Then
                Query = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & InvId
                strSql = strSql & Query & vbCrLf
                If ParentVoucher = "Sales" Or ParentVoucher = "DeliveryNote" Then
                    If DNP = False Then
                        Query = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefId]=" & RefId
                        strSql = strSql & Query & vbCrLf
                    End If
                End If
                If ParentVoucher = "Sales" Then
                    Query = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchId]=" & RefId
                    strSql = strSql & Query & vbCrLf
                End If

            End If

            ' One detail row per grid item, with SlNo set to the grid row number. Item code, item
            ' name and composition are written as N'' literals.
            For i = 1 To grd.Rows - 2
                Query = "INSERT INTO [tblSalesDetails]" & _
                     "([InvId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[HSNCode],[Qty],[Free]," & _
                     "[Rate],[PRate],[CRate],[MRP],[GrossAmt],[iDiscountPer]," & _
                     "[iDiscount],[ExpDate],[CGSTPer],[CGSTAmt],[SGSTPer],[SGSTAmt],[IGSTPer],[IGSTAmt],[CessPer],[CessAmt]," & _
                     "[TaxPer],[TaxAmt],[NetAmt],[Amount],[Taxable],[NonTaxable]," & _
                     "[blnTaxInc],[blnExp],[Unit],[CommPer],[MinRate],[ItemType],[SUnit],[CRatio],[Mnf]," & _
                     "[QtySU],[QtyMU],[Bundle],[Composition])" & _
                     " VALUES(" & InvId & "," & i & "," & Val(grd.Cell(i, 1).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'," & Val(grd.Cell(i, 2).Text) & ",N'" & Replace(grd.Cell(i, 3).Text, "'", "''") & "',N'" & Replace(grd.Cell(i, 4).Text, "'", "''") & "','" & Replace(grd.Cell(i, HSN).Text, "'", "''") & "'," & _
                     Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, 7).Text) & "," & Val(grd.Cell(i, groAmt).Text) & "," & Val(grd.Cell(i, DisPer).Text) & "," & _
                     Val(grd.Cell(i, 16).Text) & ",'" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," & Val(grd.Cell(i, CPer).Text) & "," & Val(grd.Cell(i, CAmt).Text) & "," & Val(grd.Cell(i, SPer).Text) & "," & Val(grd.Cell(i, SAmt).Text) & "," & Val(grd.Cell(i, IPer).Text) & "," & Val(grd.Cell(i, IAmt).Text) & "," & Val(grd.Cell(i, CSPer).Text) & "," & Val(grd.Cell(i, CSAmt).Text) & "," & _
                     Val(grd.Cell(i, TPer).Text) & "," & Val(grd.Cell(i, TaxAmt).Text) & "," & Val(grd.Cell(i, NetAmt).Text) & "," & Val(grd.Cell(i, Amt).Text) & "," & Val(grd.Cell(i, txbl).Text) & "," & Val(grd.Cell(i, Ntxbl).Text) & ",'" & Replace(grd.Cell(i, taxInc).Text, "'", "''") & "','" & Replace(grd.Cell(i, Exp).Text, "'", "''") & "','" & Replace(grd.Cell(i, Unt).Text, "'", "''") & "'," & Val(grd.Cell(i, ACP).Text) & "," & Val(grd.Cell(i, MRat).Text) & ",'" & Replace(grd.Cell(i, ItTp).Text, "'", "''") & "','" & Replace(grd.Cell(i, SUnt).Text, "'", "''") & "'," & Val(grd.Cell(i, Pak).Text) & ",'" & Replace(grd.Cell(i, Mnf).Text, "'", "''") & "'," & Val(grd.Cell(i, QtS).Text) & "," & Val(grd.Cell(i, QtM).Text) & ",'" & Replace(grd.Cell(i, bdl).Text, "'", "''") & "',N'" & Replace(grd.Cell(i, com).Text, "'", "''") & "')"
                strSql = strSql & Query & vbCrLf
            Next

            ' Stock history is written for Sales and DeliveryNote only, and skipped when DNP is
            ' True. Ids count up from GetMaxID, one per inserted row. Only STOCK ITEM rows or rows
            ' with a blank item type are posted.
            If ParentVoucher = "Sales" Or ParentVoucher = "DeliveryNote" Then
                If DNP = False Then
                    Dim StckHisId As Integer
                    StckHisId = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
                    If StckHisId = 0 Then
                        Me.Cursor = Cursors.Default
                        Savings = False
                        Exit Sub
                    End If
                    For i = 1 To grd.Rows - 2
                        If grd.Cell(i, ItTp).Text = "STOCK ITEM" Or Trim(grd.Cell(i, ItTp).Text) = "" Then
                            Dim SQty As Double = Val(grd.Cell(i, 8).Text)
                            Dim SFree As Double = Val(grd.Cell(i, 9).Text)
                            Dim SPRate As Double = Val(grd.Cell(i, PRat).Text)
                            Dim SCRate As Double = Val(grd.Cell(i, CRat).Text)
                            Dim SSRate As Double = Val(grd.Cell(i, Rat).Text)
                            Dim SMRP As Double = Val(grd.Cell(i, 7).Text)
                            ' With GSalesUnit on and the row's unit equal to its SUnt value,
                            ' quantities are divided by the Pak column and rates multiplied by it.
                            ' For Pak 10, quantity 20 and rate 2, stock gets quantity 2 at rate
                            ' 20.
                            If GSalesUnit = True Then
                                If grd.Cell(i, Unt).Text = grd.Cell(i, SUnt).Text Then
                                    SQty = Val(grd.Cell(i, 8).Text) / Val(grd.Cell(i, Pak).Text)
                                    SFree = Val(grd.Cell(i, 9).Text) / Val(grd.Cell(i, Pak).Text)
                                    SPRate = Val(grd.Cell(i, PRat).Text) * Val(grd.Cell(i, Pak).Text)
                                    SCRate = Val(grd.Cell(i, CRat).Text) * Val(grd.Cell(i, Pak).Text)
                                    SSRate = Val(grd.Cell(i, Rat).Text) * Val(grd.Cell(i, Pak).Text)
                                    SMRP = Val(grd.Cell(i, 7).Text) * Val(grd.Cell(i, Pak).Text)
                                End If
                            End If
                            ' PValue is the converted quantity times the converted purchase rate,
                            ' for example 2 × 20 = 40 in the case above.
                            Query = "INSERT INTO [tblStockHistory] " & _
                                     "([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID]," & _
                                     "[BatchId],[BatchType],[BatchCode],[ExpDate]," & _
                                     "[QtyOut],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[PValue],[Pack])" & _
                                     "VALUES (" & StckHisId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "'," & InvId & "," & Val(grd.Cell(i, 2).Text) & "," & _
                                     Val(grd.Cell(i, 1).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 5).Text, "'", "''") & "','" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," & SQty & "," & _
                                     SFree & "," & SPRate & "," & SSRate & "," & SCRate & "," & SMRP & "," & CostCentreId & "," & _
                                     SQty * SPRate & "," & Val(grd.Cell(i, Pak).Text) & ")"
                            strSql = strSql & Query & vbCrLf
                            StckHisId = StckHisId + 1
                        End If
                    Next
                End If
            End If

            ' Accounting entries are made only for Sales with a mode of payment other than
            ' "Counter". VoucherInsert receives the first free AccountID before the batch runs.
            If ParentVoucher = "Sales" Then
                If cboMOP.Text <> "Counter" Then
                    Dim VID As Integer
                    VID = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                    If VID = 0 Then
                        Me.Cursor = Cursors.Default
                        Savings = False
                        Exit Sub
                    End If

                    VoucherInsert(InvId, VchTypeID, VID, CostCentreId)
                End If
            End If

            ' All statements collected in strSql run here in one call. On failure the method stops
            ' before any linking, points, logging or printing.
            flgSave = obj.SQLBulkQuery(strSql)
            If flgSave = False Then
                Me.Cursor = Cursors.Default
                Savings = False
                Exit Sub
            End If

            ' After a successful new save, a source delivery note or sales order is marked
            ' Processed and the new bill's RefId and RefVch are pointed at it. These updates run
            ' separately, outside the batch. Its combo is then reset to a single "<NONE>" entry.
            If EditMode = False Then
                If DNP = True Then
                    Query = "UPDATE [tblSales] SET [Processed] = 'True' WHERE [InvId]=" & CType(cboDeliveryNote.SelectedItem, ValueDescriptionPair).Value
                    obj.ExecuteQuery(Query)
                    Query = "UPDATE [tblSales] SET [RefId] =" & CType(cboDeliveryNote.SelectedItem, ValueDescriptionPair).Value & ",[RefVch] = '" & RefVch & "' WHERE [InvId]=" & InvId
                    obj.ExecuteQuery(Query)
                    cboDeliveryNote.Items.Clear()
                    cboDeliveryNote.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                    cboDeliveryNote.SelectedIndex = 0
                    DNP = False
                End If
                If SOP = True Then
                    Query = "UPDATE [tblSales] SET [Processed] = 'True' WHERE [InvId]=" & CType(cboSalesOrder.SelectedItem, ValueDescriptionPair).Value
                    obj.ExecuteQuery(Query)
                    Query = "UPDATE [tblSales] SET [RefId] =" & CType(cboSalesOrder.SelectedItem, ValueDescriptionPair).Value & ",[RefVch] = '" & RefVch & "' WHERE [InvId]=" & InvId
                    obj.ExecuteQuery(Query)
                    cboSalesOrder.Items.Clear()
                    cboSalesOrder.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                    cboSalesOrder.SelectedIndex = 0
                    SOP = False
                End If
            End If

            ' Earned points are the whole number of SalesValue units in the total: 1250 / 100
            ' gives 12. CreditPoint adds lblPoint to that (12 + 3 = 15), or becomes TargetPoint
            ' for the "Spending" reward type. The earned points go in a Credit row. When Redeem is
            ' set, a Debit row for CreditPoint follows with the next id.
            If ParentVoucher = "Sales" And GLoyaltyCard = True And LedgerID <> 100 And cboCardScheme.Text <> "<NONE>" And EditMode = False Then
                Dim ClosingTotal As Integer, CreditPoint As Integer
                ClosingTotal = CInt(Math.Truncate(Val(lblTotal.Text) / SalesValue))
                CreditPoint = CInt(Math.Truncate(Val(lblTotal.Text) / SalesValue) + Val(lblPoint.Text))
                If RewardType = "Spending" Then CreditPoint = TargetPoint
                Dim RID As Integer
                RID = obj.GetMaxID("[PointId]", "[tblPoints]")
                Query = "INSERT INTO [tblPoints] ([PointId],[VchId],[VchDate],[VchNo],[VchType],[CustomerId],[CustomerName],[Credit]) VALUES (" & RID & "," & InvId & ",'" & dtpDate.Value & "','" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "'," & LedgerID & ",'" & Replace(LedgerName, "'", "''") & "'," & ClosingTotal & ")"
                obj.Execute(Query, True)
                If Redeem = True Then
                    RID = RID + 1
                    Query = "INSERT INTO [tblPoints] ([PointId],[VchId],[VchDate],[VchNo],[VchType],[CustomerId],[CustomerName],[Debit]) VALUES (" & RID & "," & InvId & ",'" & dtpDate.Value & "','" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "'," & LedgerID & ",'" & Replace(LedgerName, "'", "''") & "'," & CreditPoint & ")"
                    obj.Execute(Query, True)
                End If
            End If

            ' The log entry records whether the bill was edited or created, with its number, date
            ' and total.
            If EditMode = True Then
                obj.Log("EDIT", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            Else
                obj.Log("CREATE", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            End If

            ' Preview and printing errors are swallowed so the form still resets after a save that
            ' has already succeeded. pr starts True, so auto print goes ahead without asking
            ' unless GPrintMessage is on.
            Try

                Application.DoEvents()
                Dim pr As Boolean = True
                If chkPrintPreview.Checked = True Then
                    PrintPreview()
                End If
                If chkAutoPrint.Checked = True Or GPrintMessage = True Then
                    If GPrintMessage = True Then
                        If MsgBox("do you want to print this Bill", MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then pr = True Else pr = False
                    End If
                    If pr = True Then Print()
                End If
            Catch ex As Exception

            End Try

            ' The mode flags are cleared before NewEntry and Bind so the next bill starts as a
            ' fresh creation.
            EditMode = False
            DNP = False
            SOP = False
            NewEntry()
            Bind()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any exception inside the main block, including one from the batch helpers, restores
            ' the cursor and shows only its message.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        ' Reached after both a completed save and a caught exception, so Savings ends False either
        ' way.
        Savings = False
    End Sub

End Class
