' Recalculates each grid line's cost rate (CRat) whenever the discount or other-expense box
' changes, spreading the invoice-level discount, other expense, freight and customs duty over the
' lines in proportion to each line's PRat against the gross amount, and then refreshes lblTotal.
' It also limits the keys accepted in the other-expense box and lays out the form's controls on
' resize from screen size, the Pak, GroAmt, SUR, MEP, IPer and NetAmt offsets, and frmMain's size.
' Both TextChanged handlers read the same grid columns and text boxes and write CRat and lblTotal
' the same way.
Imports System.Data.OleDb


Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

#Region "Dec"
#End Region

    ''' <summary>
    ''' Handles changes to the discount box. txtOtherExpense_TextChanged repeats this calculation,
    ''' so any change here must be matched there.
    ''' </summary>
    Private Sub txtDiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        Try
            Dim vGrossValue As Double = Val(lblGrossAmt.Text)

            ' Rows 1 through Rows - 2 are processed, so row 0 and the final row are left
            ' untouched.
            For i As Integer = 1 To grd.Rows - 2
                ' This guards the divisions by gross and by the quantity in Qty. When gross
                ' is zero or negative, every line's CRat is set to 0, and so is a zero-quantity
                ' line's.
                If vGrossValue > 0 AndAlso Val(grd.Cell(i, Qty).Text) <> 0 Then
                    Dim vOhter As Double = ((Val(txtOtherExpense.Text) / vGrossValue) * Val(grd.Cell(i, PRat).Text))
                    ' Each charge is split by PRat's share of gross. With gross 1000, discount 50
                    ' and PRat 200, vDisc = 50 / 1000 * 200 = 10.
                    Dim vDisc As Double = ((Val(txtDiscount.Text) / vGrossValue) * Val(grd.Cell(i, PRat).Text))
                    Dim vFrieght As Double = ((Val(txtFreightCharge.Text) / vGrossValue) * Val(grd.Cell(i, PRat).Text))
                    Dim vCustomDuty As Double = ((Val(txtCustomsDuty.Text) / vGrossValue) * Val(grd.Cell(i, PRat).Text))
                    ' When PInc reads "True", TaxAmt is left out. Otherwise TaxAmt divided by
                    ' Qty is added, like Amt.
                    If grd.Cell(i, PInc).Text = "True" Then
                        ' With Amt 400 and Qty 4, the per-unit amount is 100. With only the
                        ' discount above, CRat = 100 - 10 = 90, rounded to GPriceRound places and
                        ' formatted with FixPFormat.
                        grd.Cell(i, CRat).Text = Math.Round(((Val(grd.Cell(i, Amt).Text) / Val(grd.Cell(i, Qty).Text)) + vOhter + vFrieght + vCustomDuty - vDisc), GPriceRound).ToString(FixPFormat)
                    Else
                        ' With the same line, TaxAmt 40 and PInc not "True", 40 / 4 = 10 is added,
                        ' giving CRat 100.
                        grd.Cell(i, CRat).Text = Math.Round((Val(grd.Cell(i, Amt).Text) / Val(grd.Cell(i, Qty).Text)) + (Val(grd.Cell(i, TaxAmt).Text) / Val(grd.Cell(i, Qty).Text)) + vOhter + vFrieght + vCustomDuty - vDisc, GPriceRound).ToString(FixPFormat)
                    End If
                Else
                    ' The 0 is written as plain text "0" and does not go through FixPFormat.
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception
        End Try
        ' Total = net - discount + round-off. For example, net 1000, discount 50 and round-off 0.5
        ' give 950.5.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        ' Other expense and freight are added to the total only when GIncludeExpense is set.
        ' Customs duty is not added here, though it is part of CRat.
        If GIncludeExpense = True Then
            lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
        End If
    End Sub
    Private Sub txtOtherExpense_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        ' The key is tested by appending it to the end of the current text, whatever the caret
        ' position. Backspace (code 8) always passes, and "12" plus "a" is rejected.
        If (IsNumeric(txtOtherExpense.Text & e.KeyChar) = False And Asc(e.KeyChar) <> 8) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same recalculation as txtDiscount_TextChanged, triggered by edits to the other-expense box.
    ''' </summary>
    Private Sub txtOtherExpense_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherExpense.TextChanged
        Try
            Dim vGrossValue As Double = Val(lblGrossAmt.Text)

            For i As Integer = 1 To grd.Rows - 2
                If vGrossValue > 0 AndAlso Val(grd.Cell(i, Qty).Text) <> 0 Then
                    Dim vOhter As Double = ((Val(txtOtherExpense.Text) / vGrossValue) * Val(grd.Cell(i, PRat).Text))
                    Dim vDisc As Double = ((Val(txtDiscount.Text) / vGrossValue) * Val(grd.Cell(i, PRat).Text))
                    Dim vFrieght As Double = ((Val(txtFreightCharge.Text) / vGrossValue) * Val(grd.Cell(i, PRat).Text))
                    Dim vCustomDuty As Double = ((Val(txtCustomsDuty.Text) / vGrossValue) * Val(grd.Cell(i, PRat).Text))
                    If grd.Cell(i, PInc).Text = "True" Then
                        grd.Cell(i, CRat).Text = Math.Round(((Val(grd.Cell(i, Amt).Text) / Val(grd.Cell(i, Qty).Text)) + vOhter + vFrieght + vCustomDuty - vDisc), GPriceRound).ToString(FixPFormat)
                    Else
                        grd.Cell(i, CRat).Text = Math.Round((Val(grd.Cell(i, Amt).Text) / Val(grd.Cell(i, Qty).Text)) + (Val(grd.Cell(i, TaxAmt).Text) / Val(grd.Cell(i, Qty).Text)) + vOhter + vFrieght + vCustomDuty - vDisc, GPriceRound).ToString(FixPFormat)
                    End If
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception
        End Try
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        If GIncludeExpense = True Then
            lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
        End If
    End Sub
    Private Sub txtNarration_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.KeyDown
        SetFocus(e)
    End Sub
    Private Sub frmPurchase_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Nothing is laid out while the form is minimized.
        If WindowState <> FormWindowState.Minimized Then
            Dim ExpandLeft As Integer = 0
            ' ExpandLeft reserves 120 pixels of width on screens wider than 1024 when the side
            ' menu is shown.
            If My.Computer.Screen.Bounds.Width > 1024 And GHideSideMenu = False Then
                ExpandLeft = 120
            End If
            ' A maximised window keeps its size: under Mono setting it raises Resize again.
            If WindowState = FormWindowState.Normal Then
                ' Both branches give the same size. On a 1366x768 screen with the side menu shown,
                ' the size is (1366 - Pak - 120, 648).
                If My.Computer.Screen.Bounds.Height > 768 Then
                    Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - Pak - ExpandLeft, My.Computer.Screen.Bounds.Height - 120)
                Else
                    Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - Pak - ExpandLeft, My.Computer.Screen.Bounds.Height - 120)
                End If
            End If
            grd.Size = New System.Drawing.Size(Me.Width - GroAmt, grd.Size.Height)
            tabFooter.Size = New System.Drawing.Size(Me.Width - SUR, tabFooter.Height)
            ' The header controls are chained left to right, each starting at the previous
            ' control's updated Left + Width + Pak \ 2. Each label shares its field's Left, so the
            ' order of these lines matters.
            txtInvNo.Left = Pak - 3
            lblInvNo.Left = Pak - 3
            txtRefNo.Left = txtInvNo.Left + txtInvNo.Width + (Pak \ 2)
            lblRefNo.Left = txtInvNo.Left + txtInvNo.Width + (Pak \ 2)
            dtpDate.Left = txtRefNo.Left + txtRefNo.Width + (Pak \ 2)
            lblDate.Left = txtRefNo.Left + txtRefNo.Width + (Pak \ 2)
            ' The stock-date pair enters the chain only when chkStockDate is checked. Otherwise
            ' cboMOP follows dtpDate directly.
            If chkStockDate.Checked Then
                dtpStockDate.Left = dtpDate.Left + dtpDate.Width + (Pak \ 2)
                lblStockDate.Left = dtpDate.Left + dtpDate.Width + (Pak \ 2)
                cboMOP.Left = dtpStockDate.Left + dtpStockDate.Width + (Pak \ 2)
                lblMOP.Left = dtpStockDate.Left + dtpStockDate.Width + (Pak \ 2)
            Else
                cboMOP.Left = dtpDate.Left + dtpDate.Width + (Pak \ 2)
                lblMOP.Left = dtpDate.Left + dtpDate.Width + (Pak \ 2)
            End If
            cboTaxType.Left = cboMOP.Left + cboMOP.Width + (Pak \ 2)
            lblTaxType.Left = cboMOP.Left + cboMOP.Width + (Pak \ 2)
            cboBillType.Left = cboTaxType.Left + cboTaxType.Width + (Pak \ 2)
            lblBillType.Left = cboTaxType.Left + cboTaxType.Width + (Pak \ 2)
            txtParty.Left = cboBillType.Left + cboBillType.Width + (Pak \ 2)
            lblParty.Left = cboBillType.Left + cboBillType.Width + (Pak \ 2)
            ' txtParty stretches to MEP pixels from the form's right edge, and lblLedgerBalance is
            ' right-aligned inside it, Pak pixels in.
            txtParty.Width = Me.Width - txtParty.Left - MEP
            lblLedgerBalance.Left = txtParty.Left + txtParty.Width - lblLedgerBalance.Width - Pak
            txtNarration.Width = Me.Width - txtNarration.Location.X - MEP
            ' The amount boxes are right-aligned IPer pixels from the right edge, and each percent
            ' box sits 3 pixels to the left of its amount box.
            txtOtherExpense.Left = Me.Width - txtOtherExpense.Width - IPer
            txtRoundOff.Left = Me.Width - txtRoundOff.Width - IPer
            txtDiscount.Left = Me.Width - txtDiscount.Width - IPer
            txtDiscountPer.Left = Me.Width - txtDiscount.Width - txtDiscountPer.Width - IPer - 3
            txtInvDiscount.Left = Me.Width - txtInvDiscount.Width - IPer
            txtInvDisPer.Left = Me.Width - txtInvDiscount.Width - txtInvDisPer.Width - IPer - 3
            ' The labels are placed using txtOtherExpense.Width as the box width, not their own
            ' box's width.
            lblOtherExpense.Left = Me.Width - lblOtherExpense.Width - txtOtherExpense.Width - IPer
            lblDiscount.Left = Me.Width - lblDiscount.Width - txtOtherExpense.Width - IPer
            lblRoundOff.Left = Me.Width - lblRoundOff.Width - txtOtherExpense.Width - IPer
            ' "/" gives a Double, which is rounded back to Integer when assigned to Left.
            lblNarration.Left = (Me.Width / 2) - (lblNarration.Width / 2)
            lblTotal.Left = (Me.Width / 2) - (lblTotal.Width / 2)
            lblTotal1.Left = (Me.Width / 2) - (lblTotal1.Width / 2)
            ' The bottom section is stacked upward. The narration box comes first, its label sits
            ' 2 pixels above it, tabFooter sits 2 pixels above the label, and the grid fills down
            ' to 4 pixels above tabFooter. Each line depends on the one before it.
            txtNarration.Top = Me.Height - txtNarration.Height - NetAmt
            lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
            tabFooter.Top = lblNarration.Top - tabFooter.Height - 2
            grd.Height = tabFooter.Top - grd.Top - 4
            ' The form is centred over frmMain, shifted left by 60 pixels when the side menu is
            ' shown and by 10 otherwise, and raised by 45 pixels.
            If My.Computer.Screen.Bounds.Width > 1024 And GHideSideMenu = False Then
                Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
            Else
                Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10
            End If
            Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
        End If
    End Sub
End Class
