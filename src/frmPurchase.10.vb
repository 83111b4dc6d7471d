' Handles the purchase form's landed-cost recalculation, voucher navigation, printing and header
' layout. The freight and customs boxes each share the extra charges out over the grid rows by
' each row's PRat value, then write a per-unit cost rate into CRat and refresh lblTotal. Next,
' Previous and the voucher-number box move RowIndex through dtVoucher and load the chosen voucher
' by ID through LoadData. EditMode is set False when RowIndex is on the last row of dtVoucher and
' True on any other row. Print, preview and PDF pick one of three print forms by the text in
' cboPrintScheme, and a state change switches the grid between CGST/SGST and IGST rates.
Imports System.Data.SqlClient
Imports FlexCell.Grid

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every item row's cost rate when the freight text changes. Each charge is split in
    ''' proportion to the row: charge / gross * PRat. The lblTotal lines sit outside the Try, so the
    ''' total is still refreshed when a row throws and the loop stops early.
    ''' </summary>
    Private Sub txtFrieghtCharge_TextChanged(sender As Object, e As EventArgs) Handles txtFreightCharge.TextChanged
        Try
            Dim GrossAmt As Double = Val(lblGrossAmt.Text)
            ' The loop runs from row 1 to Rows - 2, so row 0 and the grid's last row are never
            ' recalculated.
            For i As Integer = 1 To grd.Rows - 2
                ' A gross of zero would make every share divide by zero, and a zero quantity in
                ' the Qty column would do the same to the rate, so the cost rate is set to 0 instead.
                If GrossAmt > 0 AndAlso Val(grd.Cell(i, Qty).Text) <> 0 Then
                    ' Worked share: with gross 1000, other expense 50 and PRat 200, OtherExp is 50
                    ' / 1000 * 200 = 10, which is added to this row's unit cost.
                    Dim OtherExp As Double = Val(txtOtherExpense.Text) / GrossAmt * Val(grd.Cell(i, PRat).Text)
                    Dim Disc As Double = Val(txtDiscount.Text) / GrossAmt * Val(grd.Cell(i, PRat).Text)
                    Dim Freight As Double = Val(txtFreightCharge.Text) / GrossAmt * Val(grd.Cell(i, PRat).Text)
                    Dim Customs As Double = Val(txtCustomsDuty.Text) / GrossAmt * Val(grd.Cell(i, PRat).Text)
                    If grd.Cell(i, PInc).Text = "True" Then
                        ' When PInc holds exactly "True", tax is left out. Any other text takes
                        ' the other branch, which adds TaxAmt divided by Qty as tax per unit.
                        grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, Amt).Text) / Val(grd.Cell(i, Qty).Text) + OtherExp + Freight + Customs - Disc, GPriceRound).ToString(FixPFormat)
                    Else
                        ' A zero or blank Qty would give Infinity or NaN from Double
                        ' division rather than an exception, so such rows are kept out above.
                        grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, Amt).Text) / Val(grd.Cell(i, Qty).Text) + Val(grd.Cell(i, TaxAmt).Text) / Val(grd.Cell(i, Qty).Text) + OtherExp + Freight + Customs - Disc, GPriceRound).ToString(FixPFormat)
                    End If
                Else
                    ' The integer 0 is converted to the text "0" here, not formatted with
                    ' FixPFormat as the computed rates are.
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception
        End Try
        ' The total is net amount plus other expense plus customs duty minus discount.
        lblTotal.Text = Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) + Val(txtCustomsDuty.Text) - Val(txtDiscount.Text)
        ' With GIncludeExpense set, freight is added as well.
        If GIncludeExpense Then lblTotal.Text = Val(lblTotal.Text) + Val(txtFreightCharge.Text)
    End Sub

    ''' <summary>
    ''' Does the same per-row cost-rate recalculation as the freight handler, so a change to either
    ''' charge box leaves CRat consistent with all four charges. The total it writes leaves freight
    ''' out whatever GIncludeExpense holds.
    ''' </summary>
    Private Sub txtCustomsDuty_TextChanged(sender As Object, e As EventArgs) Handles txtCustomsDuty.TextChanged
        Try
            Dim GrossAmt As Double = Val(lblGrossAmt.Text)
            For i As Integer = 1 To grd.Rows - 2
                If GrossAmt > 0 AndAlso Val(grd.Cell(i, Qty).Text) <> 0 Then
                    Dim OtherExp As Double = Val(txtOtherExpense.Text) / GrossAmt * Val(grd.Cell(i, PRat).Text)
                    Dim Disc As Double = Val(txtDiscount.Text) / GrossAmt * Val(grd.Cell(i, PRat).Text)
                    Dim Freight As Double = Val(txtFreightCharge.Text) / GrossAmt * Val(grd.Cell(i, PRat).Text)
                    Dim Customs As Double = Val(txtCustomsDuty.Text) / GrossAmt * Val(grd.Cell(i, PRat).Text)
                    If grd.Cell(i, PInc).Text = "True" Then
                        grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, Amt).Text) / Val(grd.Cell(i, Qty).Text) + OtherExp + Freight + Customs - Disc, GPriceRound).ToString(FixPFormat)
                    Else
                        ' Worked tax share: Amt 500, Qty 5 and TaxAmt 90 give 500 / 5 + 90 / 5 =
                        ' 118 per unit before the charge shares are added.
                        grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, Amt).Text) / Val(grd.Cell(i, Qty).Text) + Val(grd.Cell(i, TaxAmt).Text) / Val(grd.Cell(i, Qty).Text) + OtherExp + Freight + Customs - Disc, GPriceRound).ToString(FixPFormat)
                    End If
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception
        End Try
        lblTotal.Text = Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) + Val(txtCustomsDuty.Text) - Val(txtDiscount.Text)
    End Sub

    ''' <summary>
    ''' Key handling for the freight box is passed on to SetFocus with the key event.
    ''' </summary>
    Private Sub txtFrieghtCharge_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFreightCharge.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtCustomsDuty_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomsDuty.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Moved records whether a step actually happened, so that NewEntry runs only on the click that
    ''' arrives at the last row. Column 1 of a voucher row is the text shown in txt, and column 0 is
    ''' the ID kept in Tag and passed to LoadData.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Dim Moved As Boolean = False
        ' This guard stops RowIndex from going past the last row of dtVoucher.
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            Moved = True
            RowIndex += 1
            txt.Text = dtVoucher.Rows(RowIndex)(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex)(0).ToString
            RefID = Val(txt.Tag)
            LoadData(CInt(txt.Tag))
            blnBind = True
        End If
        ' Reaching the last voucher row clears the screen for a new bill, after that row has been
        ' loaded. Next on the new bill itself keeps what was entered.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            If Moved Then NewEntry()
        Else
            EditMode = True
        End If
    End Sub

    ''' <summary>
    ''' The first EditMode block reflects the position before the move, and the block after the move
    ''' overwrites it. For example, with 5 rows and RowIndex 4, the click moves to row 3 and ends
    ''' with EditMode True.
    ''' </summary>
    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        ' RowIndex stops at 0, so Previous on the first voucher leaves the screen unchanged.
        If RowIndex > 0 Then
            RowIndex -= 1
            txt.Text = dtVoucher.Rows(RowIndex)(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex)(0).ToString
            RefID = Val(txt.Tag)
            LoadData(CInt(txt.Tag))
            blnBind = True
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on KeyUp. On Enter, it searches dtVoucher for a VchNo matching txt without regard to
    ''' case.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txt.KeyUp
        If e.KeyCode = Keys.Return Then
            Dim VchID As Integer = 0
            Dim Index As Integer = 0
            For Each dr As DataRow In dtVoucher.Rows
                If dr("VchNo").ToString.ToUpper = txt.Text.ToUpper Then
                    VchID = dr("VchID")
                    Exit For
                End If
                ' Index counts the rows passed before the match, so RowIndex lines up with the row
                ' that Next and Previous step from.
                Index += 1
            Next
            ' A VchID of 0 means no match was found. In that case nothing is loaded and RowIndex,
            ' RefID and EditMode keep their old values.
            If VchID <> 0 Then
                RowIndex = Index
                EditMode = True
                RefID = VchID
                LoadData(VchID)
            End If
        End If
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    ''' <summary>
    ''' Double-clicking column 3 opens the item form for the item ID held in column 1 of the same
    ''' row. Rows whose ID is blank or zero are ignored.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grd.MouseDoubleClick
        If grd.ActiveCell.Col = 3 Then
            Dim ItemID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
            If ItemID = 0 Then Exit Sub
            Dim frm As New frmItem
            frm.LoadWindow(True, ItemID, True, Me)
            frm.MdiParent = My.Forms.frmMain
            frm.Show()
            frm.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Saves the chosen scheme under the key VchType &amp; "_CURRENT PRINTSCHEME" before opening
    ''' the matching designer. That designer is the default My.Forms instance, so the same window is
    ''' reused on later clicks. Scheme text other than the three names opens nothing.
    ''' </summary>
    Private Sub btnPrintDesign_Click(sender As Object, e As EventArgs) Handles btnPrintDesign.Click
        SetSettings(VchType & "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
        If cboPrintScheme.Text = "Thermal Print" Then
            My.Forms.frmRollPrint.MdiParent = My.Forms.frmMain
            My.Forms.frmRollPrint.LoadWindow(Me, "ThermalWSPrint", "")
            My.Forms.frmRollPrint.Show()
            My.Forms.frmRollPrint.Activate()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            My.Forms.frmLinePrint.MdiParent = My.Forms.frmMain
            My.Forms.frmLinePrint.LoadWindow(Me)
            My.Forms.frmLinePrint.Show()
            My.Forms.frmLinePrint.Activate()
        End If
        If cboPrintScheme.Text = "STANDARD" Then
            My.Forms.frmSTDPrint.MdiParent = My.Forms.frmMain
            My.Forms.frmSTDPrint.LoadWindow(Me, "STANDARD", "")
            My.Forms.frmSTDPrint.Show()
            My.Forms.frmSTDPrint.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Checks CheckPermission for VchType with argument 5 before printing. Each call builds a new
    ''' print form, prints, calls Application.DoEvents so pending window messages are processed,
    ''' then disposes the form.
    ''' </summary>
    Public Sub Print()
        If Not CheckPermission(VchType, 5, True) Then Exit Sub
        If cboPrintScheme.Text = "STANDARD" Then
            Dim frm As New frmSTDPrint
            frm.LoadWindow(Me, "STANDARD", "")
            frm.Print()
            Application.DoEvents()
            frm.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim frmRoll As New frmRollPrint
            frmRoll.LoadWindow(Me, "ThermalWSPrint", "")
            frmRoll.Print()
            Application.DoEvents()
            frmRoll.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            Dim frmLine As New frmLinePrint
            frmLine.LoadWindow(Me)
            frmLine.Print()
            Application.DoEvents()
            frmLine.Dispose()
        End If
    End Sub

    Private Sub btnBCodePrint_Click(sender As Object, e As EventArgs)
        BarcodePrint()
    End Sub

    ''' <summary>
    ''' Uses the same create-load-dispose pattern as Print, but calls PrintPreview and has no
    ''' permission check. Line Print shows a message instead.
    ''' </summary>
    Public Sub PrintPreview()
        If cboPrintScheme.Text = "STANDARD" Then
            Dim frm As New frmSTDPrint
            frm.LoadWindow(Me, "STANDARD", "")
            frm.PrintPreview()
            Application.DoEvents()
            frm.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim frmRoll As New frmRollPrint
            frmRoll.LoadWindow(Me, "ThermalWSPrint", "")
            frmRoll.PrintPreview()
            Application.DoEvents()
            frmRoll.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then MsgBox("Line Print has no Preview available", MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Acts only when the tax type is GST. When the chosen state matches GCompanyState, the CGST
    ''' and SGST columns are shown; otherwise only the IGST columns are shown.
    ''' </summary>
    Private Sub cboState_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboState.SelectedIndexChanged
        If cboState.Text = GCompanyState Then
            If cboTaxType.Text = "GST" Then
                grd.Column(CPer).Visible = True
                grd.Column(CAmt).Visible = True
                grd.Column(SPer).Visible = True
                grd.Column(SAmt).Visible = True
                grd.Column(IPer).Visible = False
                grd.Column(IAmt).Visible = False
                For i As Integer = 1 To grd.Rows - 2
                    ' Each row's rates are read again from tblItemMaster by the item ID in column
                    ' 1. If no item matches, the percentages stay as they were, but Calculation
                    ' still runs for that row.
                    Dim strSQL As String = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(i, 1).Text)
                    Dim ds As DataSet = obj.ExcuteSelectQuery(strSQL, False)
                    For Each dr As DataRow In ds.Tables(0).Rows
                        grd.Cell(i, CPer).Text = Val(dr("CGST")).ToString
                        grd.Cell(i, SPer).Text = Val(dr("SGST")).ToString
                        grd.Cell(i, IPer).Text = 0
                    Next
                    ' Calculation(i) recomputes the row after its percentages change, so the tax
                    ' amounts follow the new split.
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
                    Dim strSQL As String = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(i, 1).Text)
                    Dim ds As DataSet = obj.ExcuteSelectQuery(strSQL, False)
                    For Each dr As DataRow In ds.Tables(0).Rows
                        grd.Cell(i, CPer).Text = 0
                        grd.Cell(i, SPer).Text = 0
                        ' For a state other than the company's, the full IGST rate is used and the
                        ' CGST and SGST rates are set to zero.
                        grd.Cell(i, IPer).Text = Val(dr("IGST")).ToString
                    Next
                    Calculation(i)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typing a letter or digit in the party box opens the supplier search, which is given that
    ''' first character through Search.
    ''' </summary>
    Private Sub txtParty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtParty.KeyPress
        If Char.IsLetterOrDigit(e.KeyChar) Then
            If CStr(e.KeyChar) <> " " Then
                My.Forms.frmPartySearch.MdiParent = MdiParent
                My.Forms.frmPartySearch.LoadWindow("Supplier")
                My.Forms.frmPartySearch.Search(e.KeyChar, Me)
                My.Forms.frmPartySearch.Show()
                My.Forms.frmPartySearch.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Allowed only for a saved bill, meaning EditMode is True. It needs an OS name containing
    ''' Windows 10 or 11 because it prints to the "Microsoft Print to PDF" printer. Line Print has
    ''' no branch here, so with that scheme nothing is produced.
    ''' </summary>
    Private Sub PDFToolStripButton_Click(sender As Object, e As EventArgs) Handles PDFToolStripButton.Click
        If EditMode Then
            If My.Computer.Info.OSFullName.Contains("Microsoft Windows 10") Or My.Computer.Info.OSFullName.Contains("Microsoft Windows 11") Then
                Try
                    If cboPrintScheme.Text = "STANDARD" Then
                        Dim frm As New frmSTDPrint
                        frm.LoadWindow(Me, "STANDARD", "Microsoft Print to PDF")
                        frm.Print()
                        Application.DoEvents()
                        frm.Dispose()
                    End If
                    If cboPrintScheme.Text = "Thermal Print" Then
                        Dim frmRoll As New frmRollPrint
                        frmRoll.LoadWindow(Me, "ThermalWSPrint", "Microsoft Print to PDF")
                        frmRoll.Print()
                        Application.DoEvents()
                        frmRoll.Dispose()
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information)
                End Try
            Else
                MsgBox("This feature only available in windows 10 or Higher", MsgBoxStyle.OkOnly)
            End If
        Else
            MsgBox("Please Save the Bill", MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Lays the header controls out from left to right, each 5 pixels after the one before it, and
    ''' puts the stock date between the bill date and MOP only when the box is checked. For example,
    ''' a txtInvNo width of 100 puts dtpDate at 7 + 100 + 5 = 112.
    ''' </summary>
    Private Sub chkStockDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkStockDate.CheckedChanged
        lblStockDate.Visible = chkStockDate.Checked
        dtpStockDate.Visible = chkStockDate.Checked
        txtInvNo.Left = 7
        lblInvNo.Left = 7
        dtpDate.Left = txtInvNo.Left + txtInvNo.Width + 5
        lblDate.Left = txtInvNo.Left + txtInvNo.Width + 5
        If chkStockDate.Checked Then
            dtpStockDate.Left = dtpDate.Left + dtpDate.Width + 5
            lblStockDate.Left = dtpDate.Left + dtpDate.Width + 5
            cboMOP.Left = dtpStockDate.Left + dtpStockDate.Width + 5
            lblMOP.Left = dtpStockDate.Left + dtpStockDate.Width + 5
        Else
            cboMOP.Left = dtpDate.Left + dtpDate.Width + 5
            lblMOP.Left = dtpDate.Left + dtpDate.Width + 5
        End If
        cboTaxType.Left = cboMOP.Left + cboMOP.Width + 5
        lblTaxType.Left = cboMOP.Left + cboMOP.Width + 5
        cboBillType.Left = cboTaxType.Left + cboTaxType.Width + 5
        lblBillType.Left = cboTaxType.Left + cboTaxType.Width + 5
        txtParty.Left = cboBillType.Left + cboBillType.Width + 5
        lblParty.Left = cboBillType.Left + cboBillType.Width + 5
        ' The party box stretches to the form's width minus its own left edge and MEP.
        txtParty.Width = Me.Width - txtParty.Left - MEP
    End Sub

End Class
