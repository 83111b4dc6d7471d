' This partial form class handles key navigation and numeric entry for the voucher's footer
' fields, keeps lblTotal in step with the net amount, other expense, discount and round-off, lays
' out the form on resize, and builds account rows as SQL text. LoadWindow must run first: it sets
' VchType, ParentVoucher, EditMode and RefID. ParentVoucher ("SalesReturn" or "PurchaseReturn")
' then picks the party dialog type and the ledgers and wording used by VoucherInsert.
' VoucherInsert executes nothing; it appends INSERT statements to the shared strSql and numbers
' the rows from the AccID it is given. Most KeyDown handlers pass field-to-field movement to
' SetFocus.
Imports FlexCell

Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when any row of dtSalesMan has an EmpCode whose text equals EMPCode; with no
    ''' match, or an empty table, the function's default of False is returned.
    ''' </summary>
    Public Function CheckSM(ByVal EMPCode As String) As Boolean
        For Each dr As DataRow In dtSalesMan.Rows
            ' There is no early exit, so every row is scanned even after a match; a later
            ' non-matching row never resets the result.
            If dr.Item("EmpCode").ToString = EMPCode Then CheckSM = True
        Next
    End Function
    ''' <summary>
    ''' One handler serves both the payment-mode combo and the date picker.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMOP.KeyDown, dtpDate.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' The party box's Tag holds the ledger id. F3 opens a new-party dialog, chosen by
    ''' ParentVoucher. F4 edits the current party, chosen by ParentVoucher.
    ''' </summary>
    Private Sub txtParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.KeyDown
        ' F3 opens a blank party dialog in Customer mode for sales returns and in Supplier mode
        ' for every other ParentVoucher value.
        If e.KeyCode = Keys.F3 Then
            If ParentVoucher = "SalesReturn" Then
                Dim obj As New frmParty
                obj.LoadWindow("Customer", False, 0, True, Me)
                obj.ShowDialog()
            Else
                Dim obj As New frmParty
                obj.LoadWindow("Supplier", False, 0, True, Me)
                obj.ShowDialog()
            End If
        End If
        If e.KeyCode = Keys.F4 Then
            Dim LID As Integer = 0
            Try
                ' A non-numeric or missing Tag leaves LID at 0, and any conversion error is
                ' swallowed, so F4 then does nothing.
                If Me.txtParty.Text <> "" Then LID = Val(Me.txtParty.Tag)
            Catch ex As Exception
            End Try
            ' Only an existing party is opened for editing, with the same Customer/Supplier split
            ' as F3.
            If LID <> 0 Then
                Dim Obj As New frmParty
                If ParentVoucher = "SalesReturn" Then
                    Obj.LoadWindow("Customer", True, LID, True, Me)
                Else
                    Obj.LoadWindow("Supplier", True, LID, True, Me)
                End If
                Obj.ShowDialog()
            End If
        End If
        ' Enter or Tab jumps to column 3 of the grid's last row; this check runs even after F3 or
        ' F4 were handled.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then grd.Cell(grd.Rows - 1, 3).SetFocus()
    End Sub
    Private Sub txtOtherExpense_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherExpense.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtOtherExpense_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        ' The typed character is appended to the end of the current text and the key is kept only
        ' if the result is still numeric: "12." plus "5" gives "12.5" and is accepted, while
        ' "12.5" plus "a" is rejected. Backspace always passes.
        If Not (IsNumeric(txtOtherExpense.Text & e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) Then e.Handled = True
    End Sub
    Private Sub txtOtherExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherExpense.TextChanged
        ' Total = net + other expense − discount + round-off, rounded to two places: 1000 + 50 −
        ' 100 + 0.4 gives "950.40". The same formula is repeated in the discount and round-off
        ' handlers so that editing any one of them refreshes the total.
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub
    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not (IsNumeric(txtDiscount.Text & e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) Then e.Handled = True
    End Sub
    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub
    Private Sub txtRoundOff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRoundOff.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtRoundOff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' Same numeric filter as the other fields, except that a key whose code equals Mnf is also
        ' allowed.
        If Not (IsNumeric(txtRoundOff.Text & e.KeyChar) Or Asc(e.KeyChar) = Keys.Back Or Asc(e.KeyChar) = Mnf) Then e.Handled = True
    End Sub
    Private Sub txtRoundOff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.TextChanged
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        ' Only stores the settings; later handlers and VoucherInsert read VchType and
        ' ParentVoucher, so this must be called before the form is used.
        VchType = _VchType : ParentVoucher = _ParentVoucher : EditMode = _EditMode : RefID = _RefId
    End Sub
    Private Sub cboSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtDiscountPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscountPer.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtDiscountPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscountPer.KeyPress
        If Not (IsNumeric(txtDiscountPer.Text & e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) Then e.Handled = True
    End Sub
    Private Sub txtDiscountPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscountPer.TextChanged
        ' Turns the percentage into an amount on the net: 1000 × 12.5 / 100 gives "125.00".
        ' Setting txtDiscount.Text raises its TextChanged event, which then recomputes lblTotal.
        txtDiscount.Text = Math.Round(Val(lblNetAmt.Text) * Val(txtDiscountPer.Text) / 100, 2).ToString("0.00")
    End Sub
    Private Sub txtNarration_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.KeyDown
        SetFocus(e)
    End Sub
    Private Sub frmStockJournal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout is skipped while minimised, when the form's size does not reflect a usable client
        ' area.
        If Me.WindowState <> FormWindowState.Minimized Then
            Dim MenSid As Integer = 0
            ' On screens wider than 1024 pixels with the side menu shown, 120 pixels are held back
            ' for the menu.
            If My.Computer.Screen.Bounds.Width > 1024 And Not GHideSideMenu Then MenSid = 120
            ' A maximised window keeps its size: under Mono setting it raises Resize again.
            If WindowState = FormWindowState.Normal Then
                If My.Computer.Screen.Bounds.Height > 768 Then
                    Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - FreOut - MenSid, My.Computer.Screen.Bounds.Height - 120)
                Else
                    Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - FreOut - MenSid, My.Computer.Screen.Bounds.Height - 120)
                End If
            End If
            ' Grid, party box and footer tab stretch with the form width, each keeping a fixed
            ' margin on the right.
            Me.grd.Size = New System.Drawing.Size(Me.Width - DisAmt, Me.grd.Size.Height)
            txtParty.Width = Me.Width - txtParty.Location.X - SRat
            tabFooter.Size = New System.Drawing.Size(Me.Width - GroAmt, tabFooter.Height)

            txtNarration.Width = Me.Width - txtNarration.Location.X - SRat

            ' The amount boxes are right-aligned to the same edge, and each label sits just left
            ' of its box, measured by txtOtherExpense's width.
            txtOtherExpense.Left = Me.Width - txtOtherExpense.Width - CSPer
            txtRoundOff.Left = Me.Width - txtRoundOff.Width - CSPer
            txtDiscount.Left = Me.Width - txtDiscount.Width - CSPer
            ' The percent boxes sit to the left of their amount boxes with a 3-pixel gap.
            txtDiscountPer.Left = Me.Width - txtDiscount.Width - txtDiscountPer.Width - CSPer - 3
            lblDiscount.Left = Me.Width - lblDiscount.Width - txtOtherExpense.Width - CSPer
            txtInvDiscount.Left = Me.Width - txtInvDiscount.Width - CSPer
            txtInvDisPer.Left = Me.Width - txtInvDiscount.Width - txtInvDisPer.Width - CSPer - 3
            lblOtherExpense.Left = Me.Width - lblOtherExpense.Width - txtOtherExpense.Width - CSPer
            lblRoundOff.Left = Me.Width - lblRoundOff.Width - txtOtherExpense.Width - CSPer
            ' These labels are centred horizontally on the form.
            lblNarration.Left = Me.Width / 2 - lblNarration.Width / 2
            lblTotal.Left = Me.Width / 2 - lblTotal.Width / 2
            lblTotal1.Left = Me.Width / 2 - lblTotal1.Width / 2


            ' The footer is stacked from the bottom up: narration box, then its label 2 pixels
            ' above, then the footer tab 2 pixels above that. The grid fills what remains down to
            ' 4 pixels above the tab, so each Top depends on the one set before it.
            txtNarration.Top = Me.Height - txtNarration.Height - SInc
            lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
            tabFooter.Top = lblNarration.Top - tabFooter.Height - 2
            Me.grd.Height = tabFooter.Top - Me.grd.Top - 4
            ' The form is centred inside frmMain, shifted left further when the side menu takes
            ' space.
            If My.Computer.Screen.Bounds.Width > 1024 And Not GHideSideMenu Then
                Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
            Else
                Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10
            End If
            Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
        End If
    End Sub
    Private Function SqlText(ByVal Value As String) As String
        ' Doubles single quotes so text can sit inside a quoted SQL literal: O'Neil becomes
        ' O''Neil.
        Return Replace(Value, "'", "''")
    End Function
    Public Sub VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal AccID As Integer, ByVal CCId As Integer)
        ' Combines the chosen date with the current clock time; this value is passed only to
        ' TaxSplitPosting, while the INSERT rows below use dtpDate.Value.
        Dim TrDate As DateTime = Me.dtpDate.Value.Date
        TrDate = TrDate.AddHours(Now.Hour)
        TrDate = TrDate.AddMinutes(Now.Minute)
        TrDate = TrDate.AddSeconds(Now.Second)
        Dim Particulars1 As String = ""
        Dim Particulars As String = ""
        Dim ParInLedAcc As String = ""
        Dim Particulars2 As String = ""
        Dim LedAccId, AccId1 As Integer
        Dim MOD1 As Short = 0
        Try
            ' MOD1 is 0 for Cash and 1 for any other mode; it fills the Set column of each credit
            ' row.
            If Me.cboMOP.Text = "Cash" Then
                MOD1 = 0
            Else
                MOD1 = 1
            End If
            ' Particulars text is set only for the two known return types; any other ParentVoucher
            ' leaves it empty, and LedAccId keeps its default of 0.
            If Me.ParentVoucher = "PurchaseReturn" Then
                Particulars1 = "By Purchase,GST Paid"
                Particulars = "PURCHASE RETURN"
                Particulars2 = "By Purchase"
            End If
            If Me.ParentVoucher = "SalesReturn" Then
                Particulars1 = "To Sales,GST Collected"
                Particulars = "SALES RETURN"
                Particulars2 = "To Sales"
            End If
            ' This first choice of AccId1 is overwritten in both return branches below.
            If Me.cboMOP.Text = "Cash" Then
                AccId1 = 3
            Else
                AccId1 = Val(Me.txtParty.Tag)
            End If
            ' Sales return: ledger 7 is debited and the party is credited, or ledger 3 when the
            ' mode is Cash, and the credit row then shows the return label in place of the party
            ' name.
            If Me.ParentVoucher = "SalesReturn" Then
                If Me.cboMOP.Text = "Cash" Then
                    AccId1 = 3
                Else
                    AccId1 = Val(Me.txtParty.Tag)
                End If
                If Me.cboMOP.Text = "Cash" Then
                    ParInLedAcc = Particulars
                Else
                    ParInLedAcc = txtParty.Text
                End If
                LedAccId = 7
            End If
            ' Purchase return reverses the roles: the party, or ledger 3 for Cash, is debited and
            ' ledger 8 is credited.
            If Me.ParentVoucher = "PurchaseReturn" Then
                If Me.cboMOP.Text = "Cash" Then
                    LedAccId = 3
                Else
                    LedAccId = Val(Me.txtParty.Tag)
                End If
                If Me.cboMOP.Text = "Cash" Then
                    ParInLedAcc = Particulars
                Else
                    ParInLedAcc = txtParty.Text
                End If
                AccId1 = 8
            End If
            ' Debit row of the main pair. The amount excludes tax and other expense: total 1180,
            ' tax 180 and expense 0 give 1000.
            Dim isql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr]," & _
            "[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2])" & _
            " VALUES(" & AccID & "," & ID & ",'" & SqlText(Me.txtInvNo.Text) & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & Me.dtpDate.Value & "'," & LedAccId & ",'Dr'," & AccId1 & "," & _
             "'" & Particulars1 & "','" & Particulars & "'," & Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) & ","
            ' A salesman must be selected; SelectedItem is cast to ValueDescriptionPair for its
            ' Value. Debit rows always carry Set = 1.
            isql = isql & DirectCast(Me.cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & SqlText(Me.txtNarration.Text) & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            ' Statements are appended to strSql one per line; running them is left to the caller.
            strSql = strSql & isql & vbNewLine
            AccID = AccID + 1
            ' Credit row mirrors the debit: the same amount in AmountC, with DrLID and CrLID
            ' swapped so the pair balances.
            isql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr]," & _
            "[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2])" & _
            " VALUES(" & AccID & "," & ID & ",'" & SqlText(Me.txtInvNo.Text) & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & Me.dtpDate.Value & "'," & AccId1 & ",'Cr'," & LedAccId & "," & _
             "'" & Particulars1 & "','" & SqlText(ParInLedAcc) & "'," & Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) & ","
            isql = isql & DirectCast(Me.cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & SqlText(Me.txtNarration.Text) & "'," & MOD1 & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & isql & vbNewLine
            AccID = AccID + 1

            ' For GST vouchers the tax lines are posted by TaxSplitPosting, which continues from
            ' the current AccID.
            If Me.cboTaxType.Text = "GST" Then Call TaxSplitPosting(ID, VchTypeID, TrDate, Particulars1, Particulars, MOD1, AccID, CCId)

            ' A positive other expense adds its own balanced pair, with ledger CAmt on the side
            ' that ledger 7 or 8 took in the main pair.
            If Val(Me.txtOtherExpense.Text) > 0 Then
                If Me.ParentVoucher = "SalesReturn" Then
                    If Me.cboMOP.Text = "Cash" Then
                        AccId1 = 3
                    Else
                        AccId1 = Val(Me.txtParty.Tag)
                    End If
                    If Me.cboMOP.Text = "Cash" Then
                        ParInLedAcc = Particulars
                    Else
                        ParInLedAcc = txtParty.Text
                    End If
                    LedAccId = CAmt
                ElseIf Me.ParentVoucher = "PurchaseReturn" Then
                    If Me.cboMOP.Text = "Cash" Then
                        LedAccId = 3
                    Else
                        LedAccId = Val(Me.txtParty.Tag)
                    End If
                    If Me.cboMOP.Text = "Cash" Then
                        ParInLedAcc = Particulars
                    Else
                        ParInLedAcc = txtParty.Text
                    End If
                    AccId1 = CAmt
                End If
                ' From here on, Particulars holds the expense label rather than the return label.
                Particulars = "OTHER EXPENSE"
                isql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr]," & _
                "[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2])" & _
                " VALUES(" & AccID & "," & ID & ",'" & SqlText(Me.txtInvNo.Text) & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & Me.dtpDate.Value & "'," & LedAccId & ",'Dr'," & AccId1 & "," & _
                 "'" & Particulars1 & "','" & Particulars & "'," & Val(Me.txtOtherExpense.Text) & ","
                isql = isql & DirectCast(Me.cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & SqlText(Me.txtNarration.Text) & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
                strSql = strSql & isql & vbNewLine
                AccID = AccID + 1

                isql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr]," & _
                "[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2])" & _
                " VALUES(" & AccID & "," & ID & ",'" & SqlText(Me.txtInvNo.Text) & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & Me.dtpDate.Value & "'," & AccId1 & ",'Cr'," & LedAccId & "," & _
                 "'" & Particulars1 & "','" & SqlText(ParInLedAcc) & "'," & Val(Me.txtOtherExpense.Text) & ","
                isql = isql & DirectCast(Me.cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & SqlText(Me.txtNarration.Text) & "'," & MOD1 & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
                strSql = strSql & isql & vbNewLine
                AccID = AccID + 1
            End If

        Catch ex As Exception
            ' Any failure is only shown in a message box; statements already appended to strSql
            ' remain there.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
