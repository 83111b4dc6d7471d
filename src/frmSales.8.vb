' Totals the FlexCell sales grid into footer labels, handles grid and customer-field keys, resets
' the form for a new bill, and applies loyalty-point discounts. Summation is the central
' recompute: grid key handlers run per-row Calculation and then, or instead, Summation, so the
' footer follows every edit and row deletion. Summation reads and writes the same labels and text
' boxes that NewEntry resets, and it ends by calling BillType. Saving goes to SaveBill only while
' the Savings flag is false.
Imports FlexCell

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every footer total from scratch. Only rows 1 to Rows-2 are read, so row 0 and the
    ''' last (blank entry) row are skipped; these are the same rows F8 refuses to delete. Any error
    ''' is swallowed, so totals can be left half-built.
    ''' </summary>
    Public Sub Summation()
        Try
            Dim i As Integer
            ' The labels act as accumulators (each pass adds to Val of their own text), so they
            ' must be zeroed first or a second call would double every total.
            Me.lblQty.Text = 0
            Me.lblFree.Text = 0
            Me.lblGrossAmt.Text = 0
            Me.lblTaxAmt.Text = 0
            Me.lblItemDiscount.Text = 0
            Me.lblQtySU.Text = 0
            Me.lblAmount.Text = 0
            Me.lblNetAmt.Text = 0
            Me.lblTotal.Text = 0
            Me.lblCommAmt.Text = 0
            Me.lblProfit.Text = 0
            Me.lblQtyMU.Text = 0
            Me.lblTaxableAmt.Text = 0
            Me.lblNonTaxAmt.Text = 0
            Me.lblCGSTAmt.Text = 0
            Me.lblSGSTAmt.Text = 0
            Me.lblIGSTAmt.Text = 0
            Me.lblCessAmt.Text = 0
            For i = 1 To grd.Rows - 2
                ' Total quantity counts sold (column 8) plus free (column 9): 5 sold and 1 free
                ' add 6 here and 1 to lblFree.
                Me.lblQty.Text = Val(lblQty.Text) + Val(grd.Cell(i, 8).Text) + Val(grd.Cell(i, 9).Text)
                Me.lblFree.Text = Val(lblFree.Text) + Val(grd.Cell(i, 9).Text)
                Me.lblGrossAmt.Text = Val(Me.lblGrossAmt.Text) + Val(grd.Cell(i, groAmt).Text)
                Me.lblItemDiscount.Text = Val(lblItemDiscount.Text) + Val(grd.Cell(i, 16).Text)

                Me.lblAmount.Text = Val(Me.lblAmount.Text) + Val(grd.Cell(i, Amt).Text)
                Me.lblCGSTAmt.Text = Val(Me.lblCGSTAmt.Text) + Val(grd.Cell(i, CAmt).Text)
                Me.lblSGSTAmt.Text = Val(Me.lblSGSTAmt.Text) + Val(grd.Cell(i, SAmt).Text)
                Me.lblIGSTAmt.Text = Val(Me.lblIGSTAmt.Text) + Val(grd.Cell(i, IAmt).Text)
                Me.lblCessAmt.Text = Val(Me.lblCessAmt.Text) + Val(grd.Cell(i, CSAmt).Text)
                Me.lblTaxAmt.Text = Val(Me.lblTaxAmt.Text) + Val(grd.Cell(i, TaxAmt).Text)
                ' Taxable amount gathers only rows whose tax percent is non-zero, while the
                ' non-taxable column below is added for every row.
                If Val(grd.Cell(i, TPer).Text) <> 0 Then Me.lblTaxableAmt.Text = Val(Me.lblTaxableAmt.Text) + Val(grd.Cell(i, txbl).Text)
                Me.lblNonTaxAmt.Text = Val(Me.lblNonTaxAmt.Text) + Val(grd.Cell(i, Ntxbl).Text)
                Me.lblNetAmt.Text = Val(Me.lblNetAmt.Text) + Val(grd.Cell(i, NetAmt).Text)

                ' Commission applies only when the selling rate is at least the MRat column: Amt
                ' 200 with ACP 5 adds 200*5/100 = 10.
                If Val(grd.Cell(i, Rat).Text) >= Val(grd.Cell(i, MRat).Text) Then Me.lblCommAmt.Text = Val(Me.lblCommAmt.Text) + Val(grd.Cell(i, Amt).Text) * Val(grd.Cell(i, ACP).Text) / 100

                ' Profit costs only the sold quantity in column 8, not free goods: Amt 200, PRat
                ' 15, quantity 10 adds 200 - 150 = 50.
                Me.lblProfit.Text = Val(lblProfit.Text) + Val(grd.Cell(i, Amt).Text) - (Val(grd.Cell(i, PRat).Text) * Val(grd.Cell(i, 8).Text))

                Me.lblQtyMU.Text = Val(Me.lblQtyMU.Text) + Val(grd.Cell(i, QtM).Text)
                Me.lblQtySU.Text = Val(Me.lblQtySU.Text) + Val(grd.Cell(i, QtS).Text)
            Next i

            ' Party discount is recalculated from the still unrounded net sum, overwriting any
            ' typed discount: net 1234.50 at 2% gives 24.69.
            If Me.chkPartyDiscount.Checked Then
                Me.txtDiscount.Text = Math.Round(Val(lblNetAmt.Text) * Val(lblPartyDisPer.Text) / 100, 2).ToString("0.00")
            End If

            ' Bill total is net + other expense - discount + round-off + doctor fee, then rounded
            ' to GBillAmtRound places.
            Me.lblTotal.Text = Val(Me.lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text) + Val(txtDoctorFee.Text)
            Me.lblTotal.Text = Math.Round(Val(Me.lblTotal.Text), GBillAmtRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)
            ' With auto round-off the total is rebuilt without the old round-off, rounded to a
            ' whole number, and the difference becomes the new round-off: 1234.56 gives total
            ' 1235.00 and round-off 0.44; 1234.50 gives 1235.00 because midpoints round away from
            ' zero.
            If GAutoRoundoff Or VchAutoRoundoff Then
                Me.lblTotal.Text = Val(Me.lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtDoctorFee.Text)
                Dim roundOff As Double = Math.Round(Val(Me.lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtDoctorFee.Text), 0, MidpointRounding.AwayFromZero)
                txtRoundOff.Text = (roundOff - Val(Me.lblTotal.Text)).ToString("0.00")
                Me.lblTotal.Text = roundOff.ToString("0.00")
            End If
            ' Rounding and formatting happen only after the loop, so the sums above work on
            ' unrounded values; item discount always shows two decimals regardless of FixCFormat.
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
            Me.lblQtySU.Text = Math.Round(Val(lblQtySU.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            Me.lblQtyMU.Text = Math.Round(Val(lblQtyMU.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            ' BillType runs last, after every total is final.
            BillType()
        Catch ' ignore all error
        End Try
    End Sub
    ''' <summary>
    ''' Points are the bill total divided by SalesValue, truncated, plus the points already in
    ''' lblPoint: total 950, SalesValue 100 and 12 earlier points give 21. Nothing happens until the
    ''' sum reaches TargetPoint.
    ''' </summary>
    Private Sub LoyaltyPoint()
        Dim pt As Integer
        ' No card scheme means no points are earned or redeemed.
        If cboCardScheme.Text = "<NONE>" Then Exit Sub
        pt = CInt(Fix(Val(lblTotal.Text) / SalesValue))
        pt = pt + Val(lblPoint.Text)
        If TargetPoint <= pt Then
            ' "Spending" grants one flat PointDiscount without asking; any other reward type asks
            ' first and grants one PointDiscount per whole TargetPoint reached.
            If RewardType = "Spending" Then
                Redeem = True
                If Val(lblTotal.Text) > PointDiscount Then
                    txtDiscount.Text = PointDiscount
                    MsgBox("You are achived " & pt & " Points; So " & txtDiscount.Text & " Rs. Discounted from this Bill")
                Else
                    MsgBox("We Can't Redeem;Bill Amt should be greater than Discount")
                    Exit Sub
                End If
            Else
                If MsgBox("You are achived " & pt & " Points; Are you sure want to Redeem Now", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    Redeem = True
                    ' With TargetPoint 10 and 21 points, Point is 2, so the discount is 2 *
                    ' PointDiscount, given only if the bill total is larger than that amount.
                    Dim Point As Integer = CInt(Fix(pt / TargetPoint))
                    If Val(lblTotal.Text) > Point * PointDiscount Then
                        txtDiscount.Text = Point * PointDiscount
                    Else
                        MsgBox("We Can't Redeem;Bill Amt should be greater than Discount")
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' F3 on column 3 opens a blank item form and F4 opens the item whose id is in column 2 of the
    ''' active row, both as MDI children of frmMain with this form passed in. F8 deletes the active
    ''' row.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If Me.grd.ActiveCell.Col = 3 Then
            If e.KeyCode = Keys.F3 Then
                Dim f As New frmItem
                f.MdiParent = frmMain
                f.LoadWindow(False, 0, True, Me)
                f.Show()
                f.Activate()
            End If
        End If
        If e.KeyCode = Keys.F4 Then
            Dim ItemID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 2).Text)
            ' A blank or non-numeric id in column 2 gives 0, so F4 does nothing on an empty row.
            If ItemID <> 0 Then
                Dim f As New frmItem
                f.MdiParent = frmMain
                f.LoadWindow(True, ItemID, True, Me)
                f.Show()
                f.Activate()
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            ' Row 0 and the last row are never deleted, which keeps the grid's top row and its
            ' blank entry row in place; totals are rebuilt at once.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                grd.Row(grd.ActiveCell.Row).Delete()
                Summation()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter on the taxable column jumps to column 3 of the last row to start the next item. Edits
    ''' to quantity, rate or discount percent recalculate that row; column 16 is first converted
    ''' back by CalculateRevDis; a free-quantity edit only needs new totals.
    ''' </summary>
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        If e.KeyCode = Keys.Enter Then
            If Me.grd.ActiveCell.Col = txbl Then grd.Cell(grd.Rows - 1, 3).SetFocus()
        End If

        If grd.ActiveCell.Col = 8 Or grd.ActiveCell.Col = Rat Or grd.ActiveCell.Col = DisPer Then
            Calculation(grd.ActiveCell.Row)
        End If
        If grd.ActiveCell.Col = 16 Then
            CalculateRevDis(grd.ActiveCell.Row)
            Calculation(grd.ActiveCell.Row)
        End If
        If grd.ActiveCell.Col = 9 Then
            Summation()
        End If
    End Sub
    ''' <summary>
    ''' Setting Rows to 1 and then 2 discards every item row and leaves a single fresh entry row
    ''' below row 0.
    ''' </summary>
    Public Sub NewEntry()
        grd.Rows = 1
        grd.Rows = 2
        Me.lblQty.Text = Val("0").ToString(FixQFormat)
        Me.lblFree.Text = Val("0").ToString(FixQFormat)
        Me.lblQtySU.Text = Val("0").ToString(FixQFormat)
        Me.lblQtyMU.Text = Val("0").ToString(FixQFormat)
        Me.lblGrossAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblItemDiscount.Text = "0.00"
        Me.lblAmount.Text = Val("0").ToString(FixCFormat)
        Me.lblCGSTAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblSGSTAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblIGSTAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblCessAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblTaxAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblTaxableAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblNonTaxAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblNetAmt.Text = Val("0").ToString(FixCFormat)
        Me.lblSOH.Text = Val("0").ToString(FixQFormat)
        Me.txtOtherExpense.Text = "0.00"
        Me.txtDisPer.Text = "0.00"
        Me.txtDiscount.Text = "0.00"
        Me.txtRoundOff.Text = "0.00"
        Me.txtInvDisPer.Text = "0.00"
        Me.txtInvDiscount.Text = "0.00"
        Me.txtFreightCharge.Text = ""
        Me.txtDoctorFee.Text = ""
        Me.lblTotal.Text = Val("0").ToString(FixBFormat)
        Me.txtNarration.Text = ""
        ' Fetches the next voucher id for tblSales of this voucher type and prefixes it to form
        ' the invoice number.
        Dim rno As Integer = obj.GetVchID("AN", "tblSales", VchType)
        Me.txtInvNo.Text = Prefix & rno.ToString
        Me.dtpDate.Focus()
        ' Barcode mode always puts the cursor in the item column; otherwise GSetFocusonItem
        ' decides, and the date picker keeps focus if it is false.
        If BarCode Then
            grd.Cell(grd.Rows - 1, 3).SetFocus()
        Else
            If GSetFocusonItem Then grd.Cell(grd.Rows - 1, 3).SetFocus()
        End If
        lblCash.Text = "0.00"
        lblBalance.Text = "0.00"
        lblCardAmount.Text = "0.00"
        lblBankLedger.Text = "BANK"
        lblBankLedger.Tag = "4"
        lblUPIBankLedger.Text = "BANK"
        lblUPIBankLedger.Tag = "4"
        lblCreditAmt.Text = "0.00"
        lblSupply.Text = "INTRASTATE"
        txtParty.Text = ""
        txtParty.Tag = "100"
        txtAddress.Text = ""
        txtMobileNo.Text = ""
        txtPartyGSTIN.Text = ""
        txtDrugsLicense.Text = ""
        lblPoint.Text = "0"
        txtDeliveryAddress.Text = ""
        txtDeliveryDateTime.Text = ""
        txtVehicleNo.Text = ""
        txtPlaceOfSupply.Text = ""
        cboTransportationMode.SelectedIndex = 0
        Me.lblPrevBalance.Text = "0"
        ' Payment mode defaults to index 0 and then the voucher's own mode; a mixed-mode lock then
        ' forces index 2 regardless.
        cboMOP.SelectedIndex = 0
        cboMOP.Text = VchMOP
        If MOPLock Then cboMOP.Enabled = False
        If GLockMixedMode Then cboMOP.SelectedIndex = 2
        cboPriceList.SelectedIndex = 0
        cboPriceList.Text = VchPL
        If PLLock Then cboPriceList.Enabled = False
        lblTotal.Tag = "0"
        txtInvNo.Tag = "0"
        isCashDesk = False
        strSql = ""
        lblPoint.Text = "0"
        txtQuickReceipt.Text = "0.00"
        lblProfit.Text = "0.00"
        lblPrevBalance.Text = "0"
        lblLedgerBalance.Text = ""

        ' Reward and redemption flags are cleared so a new bill cannot inherit the previous bill's
        ' loyalty discount.
        flgRewardPoints = False
        Redeem = False
        chkPartyDiscount.Checked = False
        lblPartyDisPer.Text = "0"
        ' Assigning LoginDate can throw if it lies outside the picker's allowed range; the date is
        ' then left unchanged.
        Try
            dtpDate.Value = LoginDate
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Header fields all pass their keys to the shared SetFocus helper.
    ''' </summary>
    Private Sub SF_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDate.KeyDown, txtInvNo.KeyDown, cboMOP.KeyDown, cboTaxMode.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' F3 opens a modal form for a new customer; F4 edits the current customer, whose code is read
    ''' from the Tag only when a name is shown. Every key is then passed to SetFocus.
    ''' </summary>
    Private Sub txtParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.KeyDown
        If e.KeyCode = Keys.F3 Then
            Dim f As New frmParty
            f.LoadWindow("Customer", False, 0, True, Me)
            f.ShowDialog()
        End If
        If e.KeyCode = Keys.F4 Then
            Dim PartyCode As Integer = 0
            Try
                If txtParty.Text <> "" Then PartyCode = Val(txtParty.Tag)
            Catch ex As Exception
            End Try
            If PartyCode <> 0 Then
                Dim f As New frmParty
                f.LoadWindow("Customer", True, PartyCode, True, Me)
                f.ShowDialog()
            End If
        End If
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' SaveBill is skipped while Savings is true, so a click during a save in progress does
    ''' nothing.
    ''' </summary>
    Private Sub Save(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        If Not Savings Then
            SaveBill()
        End If
    End Sub
End Class
