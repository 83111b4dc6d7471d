' Provides the sales voucher form's grid and footer helpers: merging duplicate item rows, blocking
' credit sales that break a ledger's credit limit or credit days, applying item offers and bill or
' item schemes, writing reward point rows, and keeping totals and layout in step. Values stored by
' LoadWindow steer CreditManager and RewardPoints. The footer fields form a chain: a change to the
' discount percent rewrites the discount amount, and each change to discount, other expense or
' round-off recomputes lblTotal from lblNetAmt. CreditManager and Scheme then read lblTotal. The
' grid loops stop at grd.Rows - 2, so the final grid row is left out of merges, offers and
' schemes.
Imports FlexCell
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form
#Region "Variables"

#End Region

    ''' <summary>
    ''' Stores the caller's voucher settings in form fields; CreditManager checks ParentVoucher, and
    ''' RewardPoints uses VchType and EditMode when it writes points rows.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    ''' <summary>
    ''' Folds duplicate item rows into their first occurrence by adding the later row's quantity and
    ''' deleting that row. In barcode mode rows match on column 5, the rate, column 7 and the
    ''' trimmed column 6; otherwise column 3 alone decides a match, so rows that differ in rate
    ''' still merge.
    ''' </summary>
    Public Sub Summarize()
        If BarCode Then
            Dim LastRow As Integer = grd.Rows - 1
            Dim i, j As Integer
            For i = 1 To LastRow - 1
                For j = i + 1 To LastRow
                    ' VB evaluates a For loop's end value only once, so this test against the
                    ' shrinking LastRow is what stops the scan after deletions. Example: with five
                    ' grid rows LastRow is 4; if rows 1 and 3 match, row 3 is deleted, LastRow
                    ' becomes 3, j is rewound to 2, then steps to 3 and exits.
                    If (j >= LastRow) Then Exit For
                    If (grd.Cell(i, 5).Text = grd.Cell(j, 5).Text) And (Val(grd.Cell(i, Rat).Text) = Val(grd.Cell(j, Rat).Text)) And (Val(grd.Cell(i, 7).Text) = Val(grd.Cell(j, 7).Text)) And (Trim(grd.Cell(i, 6).Text) = Trim(grd.Cell(j, 6).Text)) Then
                        grd.Cell(i, Qty).Text = Val(grd.Cell(i, Qty).Text) + Val(grd.Cell(j, Qty).Text)
                        grd.Row(j).Delete()
                        LastRow = LastRow - 1
                        ' Deleting row j moves the next row up into position j, so j is stepped
                        ' back to compare that row as well.
                        j = j - 1
                        ' Recomputes the surviving row because its quantity grew.
                        Calculation(i)
                    End If
                Next
            Next
        Else
            Dim LastRow As Integer = grd.Rows - 1
            Dim i, j As Integer
            For i = 1 To LastRow - 1
                For j = i + 1 To LastRow
                    If (j >= LastRow) Then Exit For
                    If (grd.Cell(i, 3).Text = grd.Cell(j, 3).Text) Then
                        grd.Cell(i, Qty).Text = Val(grd.Cell(i, Qty).Text) + Val(grd.Cell(j, Qty).Text)
                        grd.Row(j).Delete()
                        LastRow = LastRow - 1
                        j = j - 1
                        Calculation(i)
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns True, after showing a message box, to block a credit sale that would break the
    ''' ledger's credit limit or credit days; every other path returns the default False. Checks run
    ''' only for the Sales parent voucher with the Credit payment mode, and only when a limit or a
    ''' day count is set.
    ''' </summary>
    Public Function CreditManager(ByVal LId As Integer) As Boolean
        Dim sql As String
        If ParentVoucher = "Sales" Then
            If cboMOP.Text <> "Credit" Then Exit Function
            If CreditLimit = 0 And CreditDays = 0 Then Exit Function
            Dim TotalBalance As Double = 0
            ' The balance is the ledger's credits minus its debits in tblAccounts.
            sql = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountC])- SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [CrLID]=" & LId
            Dim dt As DataTable = obj.GetDataTable(sql, False)
            For Each dr As DataRow In dt.Rows
                Try
                    ' The aggregate gives one row. A negative balance is an advance and lowers the
                    ' outstanding balance.
                    If Not IsDBNull(dr("Balance")) Then TotalBalance += Val(dr("Balance"))
                Catch ex As Exception
                End Try
            Next
            'Credit Limit
            If CreditLimit > 0 Then
                ' The current bill total counts toward the limit. Example: limit 10000, balance
                ' 8000 and a 2500 bill give 10500, so the sale is blocked; a 2000 bill gives
                ' exactly 10000 and passes.
                If TotalBalance + Val(lblTotal.Text) > CreditLimit Then
                    MsgBox("Credit Limit(" & CreditLimit & ") Exceeded !!!; Balance=" & TotalBalance)
                    Return True
                End If
            End If
            'Credit Days
            If (CreditDays > 0 And TotalBalance > 0) Then
                ' The day check runs only while something is still owed; it takes the oldest
                ' Credit invoice for the ledger from Sales or POS, in InvDate order, skipping null
                ' dates.
                sql = "SELECT [InvId],[InvNo],[InvDate] FROM [tblSales] WHERE [MOP] ='Credit' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') AND [LedgerId]=" & LId & " ORDER BY [InvDate]"
                dt = obj.GetDataTable(sql, False)
                Dim FirstInvDate As Date
                Dim Found As Boolean
                For Each dr As DataRow In dt.Rows
                    Found = True
                    If Not IsDBNull(dr("InvDate")) Then
                        FirstInvDate = Convert.ToDateTime(dr("InvDate"))
                        Exit For
                    End If
                Next
                If Found Then
                    ' Age is counted from the login date, not the voucher date. Example: an oldest
                    ' invoice 40 days before login with CreditDays 30 blocks the sale.
                    Dim DateDiff As Integer = (mdlMain.LoginDate - FirstInvDate).Days
                    If DateDiff > CreditDays Then
                        MsgBox("Credit Days(" & CreditDays & ") Exceeded !!!; Balance=" & TotalBalance)
                        Return True
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Gathers the offers for each item row into dtFound and shows them in frmShowOffer when at
    ''' least one was found. Same-item offers can also write a free quantity into the row;
    ''' other-item offers are only listed, with their batch code.
    ''' </summary>
    Public Sub Offer()
        Dim dtFound As New DataTable
        dtFound.Columns.Add("ItemID")
        dtFound.Columns.Add("ItemName")
        dtFound.Columns.Add("Free")
        dtFound.Columns.Add("ISO")
        dtFound.Columns.Add("BatchCode")
        Dim Found As Boolean = False
        Dim Sql As String
        Dim i As Integer
        For i = 1 To grd.Rows - 2
            ' An offer qualifies when it is active, of type Same Item, its date range covers
            ' dtpDate, and it applies to the item ID in column 2.
            Sql = "SELECT [OfferType],[AppItemID] AS [ItemID],[AppItemCode],[AppItemName] AS [ItemName],[Active],[Free],[Qty]  FROM [tblItemOffer] WHERE [tblItemOffer].[Active]='True' AND [OfferType]='Same Item' AND [tblItemOffer].[OfferStartDate]<='" & dtpDate.Value & "' AND [tblItemOffer].[OfferEndDate]>='" & dtpDate.Value & "' AND [AppItemID]=" & Val(grd.Cell(i, 2).Text)
            Dim dt As DataTable = obj.GetDataTable(Sql, False)
            For Each dr As DataRow In dt.Rows
                Dim drF As DataRow = dtFound.NewRow
                drF("ItemID") = dr("ItemID").ToString
                drF("ItemName") = dr("ItemName").ToString
                drF("Free") = dr("Free").ToString
                drF("ISO") = "Same"
                ' The free quantity is set only when the row's quantity reaches the offer's Qty
                ' threshold: threshold 3 with quantity 4 sets Free, quantity 2 leaves it. The
                ' offer is listed either way.
                If Val(grd.Cell(i, Qty).Text) >= Val(dr("Qty")) Then
                    grd.Cell(i, Free).Text = drF("Free").ToString
                End If
                Summation()
                dtFound.Rows.Add(drF)
                Found = True
            Next

            ' Other Item offers join the offer header to its detail lines, which gives one found
            ' row per detail line.
            Sql = "SELECT [tblItemOfferDetails].[OfferItemId] AS [ItemID],[tblItemOfferDetails].[OfferItemName] AS [ItemName],[tblItemOfferDetails].[Free],[tblItemOfferDetails].[BatchCode] FROM [tblItemOffer],[tblItemOfferDetails]  WHERE [tblItemOffer].[VchId]=[tblItemOfferDetails].[VchId] AND [tblItemOffer].[Active]='True' AND [tblItemOffer].[OfferType]='Other Item'  AND [tblItemOffer].[OfferStartDate]<='" & dtpDate.Value & "' AND [tblItemOffer].[OfferEndDate]>='" & dtpDate.Value & "' AND [tblItemOffer].[AppItemId]=" & Val(grd.Cell(i, 2).Text)
            dt = obj.GetDataTable(Sql, False)
            For Each dr As DataRow In dt.Rows
                Dim drF As DataRow = dtFound.NewRow
                drF("ItemID") = dr("ItemID").ToString
                drF("ItemName") = dr("ItemName").ToString
                drF("Free") = dr("Free").ToString
                drF("ISO") = "Other"
                drF("BatchCode") = dr("BatchCode").ToString
                Summation()
                dtFound.Rows.Add(drF)
                Found = True
            Next
        Next
        If Found Then
            frmShowOffer.LoadWindow(dtFound, Me)
            frmShowOffer.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Applies each active scheme whose date range covers the voucher date and whose BillAmt is
    ''' strictly below the bill total. A Bill scheme sets the discount percent, which through the
    ''' TextChanged chain updates the discount and lblTotal; a later matching Bill scheme overwrites
    ''' an earlier one. Other schemes reprice matching item rows.
    ''' </summary>
    Public Sub Scheme()
        'GET DATA
        Dim Sql As String = "SELECT [VchId],[BillAmt],[DiscountPer],[SchemeType] FROM [tblScheme] WHERE [Active]='True' AND [FromDate]<='" & dtpDate.Value.Date & "' AND [ToDate]>='" & dtpDate.Value.Date & "'"
        Dim dt As DataTable = obj.GetDataTable(Sql, False)
        Dim dr As DataRow
        Dim BillAmt, DiscountPer As Double
        Dim SchemeType As String = "Bill"
        Dim Vchid As Integer
        Dim Found As Boolean = False
        For Each dr In dt.Rows
            BillAmt = dr("BillAmt").ToString
            DiscountPer = dr("DiscountPer").ToString
            SchemeType = dr("SchemeType").ToString
            Vchid = dr("VchId").ToString
            If Val(lblTotal.Text) > BillAmt Then
                If SchemeType = "Bill" Then
                    txtDisPer.Text = DiscountPer
                Else
                    ' The row count is fixed before any split, so rows added while splitting are
                    ' not revisited in this pass.
                    Dim Drows As Integer = grd.Rows - 2
                    Sql = "SELECT [ItemName],[ItemId],[Rate],[BatchCode],[MaxQty] FROM [tblSchemeItems] WHERE [VchId]=" & Vchid
                    Dim dt1 As DataTable = obj.GetDataTable(Sql, False)
                    For Each dr1 As DataRow In dt1.Rows()
                        Dim MaxQty As Double = Val(dr1("MaxQty"))
                        For i As Integer = 1 To Drows
                            If dr1("ItemId").ToString = grd.Cell(i, 2).Text Then
                                ' Quantity above MaxQty is split off. After BachLoad, the row at
                                ' grd.Rows - 2 takes the excess and row i's column 5, and row i is
                                ' capped at MaxQty. Example: quantity 7 with MaxQty 5 leaves 5 in
                                ' row i and 2 in the split row. iLoad is set only around the
                                ' BachLoad call.
                                If Val(grd.Cell(i, Qty).Text) > MaxQty Then
                                    iLoad = True
                                    BachLoad(grd.Cell(i, 5).Text, (grd.Rows - 1) <> 0, "1")
                                    grd.Cell(grd.Rows - 2, Qty).Text = Val(grd.Cell(i, Qty).Text) - MaxQty
                                    grd.Cell(grd.Rows - 2, 5).Text = grd.Cell(i, 5).Text
                                    iLoad = False
                                    grd.Cell(i, Qty).Text = MaxQty
                                    Calculation(grd.Rows - 2)
                                End If
                                ' The scheme rate goes to the matched row whether or not it was
                                ' split; the split row is not given the scheme rate here.
                                grd.Cell(i, Rat).Text = dr1("Rate").ToString
                                Calculation(i)
                            End If
                        Next
                    Next
                End If
                Summation()
            End If
        Next

    End Sub


    ''' <summary>
    ''' Writes one tblPoints row for the voucher and links it to the ledger whose mobile number
    ''' matches txtMobileNo. When several ledgers share the number, the last one read wins; when
    ''' none match, the customer ID is 0 and the name is empty.
    ''' </summary>
    Public Sub RewardPoints(ByVal VchId As Integer)
        Dim Sql As String
        Dim LedId As Integer
        Dim LedName As String = ""
        Sql = "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [MobileNo]='" & txtMobileNo.Text.Replace("'", "''") & "'"
        Dim dt As DataTable = obj.GetDataTable(Sql, False)
        For Each dr As DataRow In dt.Rows
            LedId = dr("LedgerID").ToString
            LedName = dr("LedgerName").ToString
        Next
        ' In edit mode the old points rows for this voucher type and ID are removed first, so
        ' saving again does not leave duplicate rows.
        If EditMode Then
            Sql = "DELETE FROM [tblPoints] WHERE [VchType]='" & VchType.Replace("'", "''") & "' AND [VchId]=" & VchId
            obj.ExecuteQuery(Sql)
        End If
        Dim MaxId As Integer = obj.GetMaxID("PointId", "tblPoints")
        Dim Points As Integer
        Dim Debit As Double
        Dim Credit As Double
        Sql = " INSERT INTO [tblPoints] ([PointId],[VchId],[VchDate],[VchNo],[VchType],[CustomerId],[CustomerName],[Points],[Credit],[Debit]) VALUES (" & MaxId & "," & VchId & ",'" & dtpDate.Value & "','" & txtInvNo.Text.Replace("'", "''") & "','" & VchType.Replace("'", "''") & "'," & LedId & ",'" & LedName.Replace("'", "''") & "'," & Points & "," & Credit & "," & Debit & ")"
        obj.ExecuteQuery(Sql)
    End Sub
    ''' <summary>
    ''' Returns True when any row in dtSalesMan has exactly the given EmpCode; with no match it
    ''' returns the default False.
    ''' </summary>
    Public Function CheckSM(ByVal EMPCode As String) As Boolean
        For Each dr As DataRow In dtSalesMan.Rows()
            If dr("EmpCode").ToString = EMPCode Then CheckSM = True
        Next
    End Function


    Private Sub txtDisPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisPer.KeyDown
        mdlMain.SetFocus(e)
    End Sub

    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisPer.KeyPress
        ' A key is accepted only if the text with that key appended at the end would still be
        ' numeric, or if the key is backspace (code 8). The check always appends at the end,
        ' whatever the caret position.
        If Not (IsNumeric(txtDisPer.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.TextChanged
        ' The discount is the net amount times the percent, rounded to two places: a net of 1250
        ' at 10 percent gives 125.00. Writing txtDiscount fires its TextChanged handler, which
        ' then recomputes the total.
        txtDiscount.Text = Math.Round(((Val(lblNetAmt.Text) * Val(txtDisPer.Text)) / 100), 2).ToString("0.00")
    End Sub



    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        mdlMain.SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not (IsNumeric(txtDiscount.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        ' The total is net plus other expense, round-off, freight and doctor fee, minus discount,
        ' rounded to two places. Example: net 1250, expense 50, discount 125, round-off -0.5, with
        ' no freight or fee, gives 1174.50.
        lblTotal.Text = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text) + Val(txtFreightCharge.Text) + Val(txtDoctorFee.Text)), 2).ToString("0.00")
    End Sub

    Private Sub txtOtherExpense_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress

        If Not (IsNumeric(txtOtherExpense.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtOtherExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherExpense.TextChanged
        ' Uses the same formula as the discount handler, so a change in any footer field yields
        ' the same total.
        lblTotal.Text = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text) + Val(txtFreightCharge.Text) + Val(txtDoctorFee.Text)), 2).ToString("0.00")
    End Sub

    ''' <summary>
    ''' A single click selects the whole amount so it can be typed over; a double click clears that
    ''' selection.
    ''' </summary>
    Private Sub txtOtherExpense_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseClick
        txtOtherExpense.SelectAll()
    End Sub

    Private Sub txtOtherExpense_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseDoubleClick
        txtOtherExpense.DeselectAll()
    End Sub

    ''' <summary>
    ''' This shared key handler lets these fields move focus through mdlMain.SetFocus, as the
    ''' discount fields do.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown, txtNarration.KeyDown, txtOtherExpense.KeyDown, txtRoundOff.KeyDown
        mdlMain.SetFocus(e)
    End Sub

    Private Sub txtRoundOff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' Besides digits that keep the text numeric and backspace, round-off also accepts the key
        ' whose code equals com.
        If Not (IsNumeric(txtRoundOff.Text + e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = com) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtRoundOff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.TextChanged
        ' When both GAutoRoundoff and VchAutoRoundoff are on, editing the round-off leaves
        ' lblTotal unchanged.
        If GAutoRoundoff And VchAutoRoundoff Then
        Else
            lblTotal.Text = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text) + Val(txtFreightCharge.Text) + Val(txtDoctorFee.Text)), 2).ToString("0.00")
        End If
    End Sub

    ''' <summary>
    ''' Lays out the form whenever it is not minimised. The width is the screen width minus Unt, and
    ''' minus a further 120 pixels on screens wider than 1024 when the side menu is shown. The grid,
    ''' party row and footer then follow the form width, and the footer is stacked up from the
    ''' bottom.
    ''' </summary>
    Private Sub frmSales_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Not Me.WindowState = FormWindowState.Minimized Then
            Dim sbar As Integer = 0
            If My.Computer.Screen.Bounds.Width > 1024 And Not GHideSideMenu Then sbar = 120
            ' A maximised window keeps its size: under Mono setting it raises Resize again.
            If WindowState = FormWindowState.Normal Then
                If My.Computer.Screen.Bounds.Height > 768 Then
                    Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - Unt - sbar, My.Computer.Screen.Bounds.Height - 120)
                Else
                    Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - Unt - sbar, My.Computer.Screen.Bounds.Height - 120)
                End If
            End If

            Me.grd.Size = New System.Drawing.Size(Me.Width - CPer, Me.grd.Size.Height)
            ' The party box takes the width that remains after DisPer and the mobile box, and the
            ' mobile box and its label sit 3 pixels to its right.
            txtParty.Width = Me.Width - txtParty.Location.X - DisPer - Me.txtMobileNo.Width
            txtMobileNo.Location = New System.Drawing.Point(txtParty.Location.X + txtParty.Width + 3, txtMobileNo.Location.Y)
            lblMobileNo.Location = New System.Drawing.Point(txtParty.Location.X + txtParty.Width + 3, lblMobileNo.Location.Y)
            lblLedgerBalance.Left = txtParty.Left + txtParty.Width - Me.lblLedgerBalance.Width - Unt

            tabFooter.Size = New System.Drawing.Size(Me.Width - txbl, tabFooter.Height)
            Me.txtNarration.Width = Me.Width - Me.txtNarration.Location.X - DisPer
            ' The amount boxes are right-aligned by taxInc; their labels are offset by
            ' txtOtherExpense's width, so all three labels line up.
            Me.txtOtherExpense.Left = Me.Width - Me.txtOtherExpense.Width - taxInc
            Me.txtRoundOff.Left = Me.Width - Me.txtRoundOff.Width - taxInc
            Me.txtDiscount.Left = Me.Width - Me.txtDiscount.Width - taxInc

            Me.txtDisPer.Left = Me.Width - Me.txtDiscount.Width - Me.txtDisPer.Width - taxInc - 1
            Me.lblOtherExpense.Left = Me.Width - Me.lblOtherExpense.Width - Me.txtOtherExpense.Width - taxInc
            Me.lblDiscount.Left = Me.Width - Me.lblDiscount.Width - Me.txtOtherExpense.Width - taxInc
            Me.lblRoundOff.Left = Me.Width - Me.lblRoundOff.Width - Me.txtOtherExpense.Width - taxInc

            ' The quick receipt box and its label sit to the left of the round-off label.
            Me.txtQuickReceipt.Left = Me.lblRoundOff.Left - txtQuickReceipt.Width - 5
            Me.lblQuickReceipt.Left = Me.lblRoundOff.Left - Me.txtQuickReceipt.Width - 7

            Me.lblNarration.Left = (Me.Width / 2) - (Me.lblNarration.Width / 2)
            Me.lblTotal.Left = (Me.Width / 2) - (Me.lblTotal.Width / 2)
            Me.lblTotal1.Left = (Me.Width / 2) - (Me.lblTotal1.Width / 2)
            ' The footer stacks upward: the narration sits SOH above the bottom, its label 2
            ' pixels above that, the tab 2 pixels above the label, and the grid's height shrinks
            ' so it ends 4 pixels above the tab.
            Me.txtNarration.Top = (Me.Height) - Me.txtNarration.Height - SOH
            Me.lblNarration.Top = Me.txtNarration.Top - Me.lblNarration.Height - 2
            tabFooter.Top = lblNarration.Top - tabFooter.Height - 2
            grd.Height = tabFooter.Top - grd.Top - 4
            If My.Computer.Screen.Bounds.Width > 1024 And Not GHideSideMenu Then
                ' The form is centred on frmMain, then shifted left by 60 pixels when the side
                ' menu takes space and by 10 otherwise, and raised by 45 pixels.
                Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
            Else
                Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10
            End If
            Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
        End If

    End Sub


End Class
