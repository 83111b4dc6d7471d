' Handles the sales window's toolbar, grid and party events: resetting the entry, running one of
' four print schemes, saving and restoring window defaults and column widths, and reapplying tax
' rates to rows. The print scheme is chosen by the exact text of cboPrintScheme. Printing and
' preview each build a new print form from this form and dispose it afterwards, while the design
' button reuses the shared default form. SaveWindow, GetWindow and ResetMenuItem must all use the
' same registry keys, and the tax recalculation runs Calculation on each row and then BillType
' once.
Imports FlexCell.Grid
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A confirmation is asked for only when grd.Rows exceeds 2. With fewer rows the window resets
    ''' at once. Both paths clear EditMode before NewEntry, so the Print button refuses to print
    ''' until something sets EditMode again.
    ''' </summary>
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        If grd.Rows > 2 Then
            If MessageBox.Show("do you want to Reset this window", VchType, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                EditMode = False
                NewEntry()
            End If
        Else
            EditMode = False
            NewEntry()
        End If
    End Sub
    ''' <summary>
    ''' The chosen scheme is stored as a setting and in PrintScheme before any designer opens. Text
    ''' that matches none of the four schemes still gets saved but opens nothing. STANDARD and
    ''' RETAIL share frmSTDPrint and differ only in the scheme string passed to LoadWindow.
    ''' </summary>
    Private Sub btnPrintDesign_Click(sender As Object, e As EventArgs) Handles btnPrintDesign.Click
        SetSettings(VchType & "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
        PrintScheme = cboPrintScheme.Text
        If cboPrintScheme.Text = "Thermal Print" Then
            frmRollPrint.MdiParent = frmMain
            frmRollPrint.LoadWindow(Me, "ThermalWSPrint", "")
            frmRollPrint.Show()
            frmRollPrint.Activate()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            frmLinePrint.MdiParent = frmMain
            frmLinePrint.LoadWindow(Me)
            frmLinePrint.Show()
            frmLinePrint.Activate()
        End If
        If cboPrintScheme.Text = "STANDARD" Then
            frmSTDPrint.MdiParent = frmMain
            frmSTDPrint.LoadWindow(Me, "STANDARD", "")
            frmSTDPrint.Show()
            frmSTDPrint.Activate()
        End If
        If cboPrintScheme.Text = "RETAIL" Then
            frmSTDPrint.MdiParent = frmMain
            frmSTDPrint.LoadWindow(Me, "RETAIL", "")
            frmSTDPrint.Show()
            frmSTDPrint.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Replaces a setting by deleting and then inserting, so the key ends up with a single row
    ''' whether or not it existed before. Single quotes are doubled to keep the values inside the
    ''' SQL string literals. Errors are shown in a message box and not rethrown. An insert that
    ''' fails after a successful delete leaves the key with no row.
    ''' </summary>
    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Try
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([KeyName],[KeyValue]) VALUES ('" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The toolbar button only delegates to the parameterless overload, so other code can preview
    ''' without an event.
    ''' </summary>
    Private Sub PrintPreview(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub
    ''' <summary>
    ''' Each scheme creates its own print form, loads it from this form, previews, and then lets
    ''' queued window messages run through DoEvents before disposing it. Line Print only shows a
    ''' message here, even though Print below does print with it.
    ''' </summary>
    Public Sub PrintPreview()
        If cboPrintScheme.Text = "STANDARD" Then
            Dim frmstd As New frmSTDPrint
            frmstd.LoadWindow(Me, "STANDARD", "")
            frmstd.PrintPreview()
            Application.DoEvents()
            frmstd.Dispose()
        End If

        If cboPrintScheme.Text = "Thermal Print" Then
            Dim frmroll As New frmRollPrint
            frmroll.LoadWindow(Me, "ThermalWSPrint", "")
            frmroll.PrintPreview()
            Application.DoEvents()
            frmroll.Dispose()
        End If
        If cboPrintScheme.Text = "RETAIL" Then
            Dim frmstd As New frmSTDPrint
            frmstd.LoadWindow(Me, "RETAIL", "")
            frmstd.PrintPreview()
            Application.DoEvents()
            frmstd.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            MsgBox("Line Print has no Preview available")
        End If
    End Sub
    ''' <summary>
    ''' Printing from the button needs right 5 on VchType, EditMode set, and lblTotal.Tag equal to
    ''' lblTotal.Text once both are converted with Val.
    ''' </summary>
    Private Sub Print(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        If CheckPermission(VchType, 5, True) = False Then Exit Sub
        If EditMode = True Then
            ' The comparison is numeric. A Tag of "1250" and a Text of "1250.00" both give 1250,
            ' so printing goes ahead. If the Text later reads "1300.00", the save message is shown
            ' instead.
            If Val(lblTotal.Tag) = Val(lblTotal.Text) Then
                ' A printer's error is shown here; after a save SaveBill lets it pass.
                Try
                    Print()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Else
                MsgBox("Bill Amount Changed;Please Save the Bill")
            End If
        Else
            MsgBox("Please Save the Bill")
        End If
    End Sub
    ''' <summary>
    ''' The permission is checked again here, so callers that skip the button handler are still
    ''' gated. Every scheme, including Line Print, prints through a new form that is disposed
    ''' afterwards.
    ''' </summary>
    Public Sub Print()
        If CheckPermission(VchType, 5, True) = False Then Exit Sub
        If cboPrintScheme.Text = "STANDARD" Then
            Dim frmstd As New frmSTDPrint
            frmstd.LoadWindow(Me, "STANDARD", "")
            frmstd.Print()
            Application.DoEvents()
            frmstd.Dispose()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim frmroll As New frmRollPrint
            frmroll.LoadWindow(Me, "ThermalWSPrint", "")
            frmroll.Print()
            Application.DoEvents()
            frmroll.Dispose()
        End If
        If cboPrintScheme.Text = "RETAIL" Then
            Dim frmstd As New frmSTDPrint
            frmstd.LoadWindow(Me, "RETAIL", "")
            frmstd.Print()
            Application.DoEvents()
            frmstd.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            Dim frmlprint As New frmLinePrint
            frmlprint.LoadWindow(Me)
            frmlprint.Print()
            Application.DoEvents()
            frmlprint.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Tax, print options, printer, tax mode and column widths are keyed by VchType. Salesman,
    ''' counter, card scheme and agent are keyed by GCompanyCode, so they are shared by every
    ''' voucher type of the company. The first exception silently stops the remaining writes.
    ''' </summary>
    Public Sub SaveWindow()
        Try
            SetRegValue("SalesWindow_" & VchType, "TaxType", chkTax.Checked)
            SetRegValue("SalesWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("SalesWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("SalesWindow_" & VchType, "Printer", cboPrinter.Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "SalesMan", cboSalesMan.Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "Counter", cboCounter.Text)
            SetRegValue("SalesWindow_" & VchType, "TaxMode", cboTaxMode.Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "CardScheme", cboCardScheme.Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "Agent", cboAgent.Text)
            ' Columns 3, 4, 5, 7, 8, 9 and 16 use fixed indexes, and the others use named index
            ' variables. Each key name must match the one used in GetWindow and ResetMenuItem.
            SetRegValue("SalesWindow_" & VchType, "BCo", grd.Column(5).Width)
            SetRegValue("SalesWindow_" & VchType, "ICo", grd.Column(3).Width)
            SetRegValue("SalesWindow_" & VchType, "INa", grd.Column(4).Width)
            SetRegValue("SalesWindow_" & VchType, "Qty", grd.Column(8).Width)
            SetRegValue("SalesWindow_" & VchType, "Free", grd.Column(9).Width)
            SetRegValue("SalesWindow_" & VchType, "MRP", grd.Column(7).Width)
            SetRegValue("SalesWindow_" & VchType, "Rat", grd.Column(Rat).Width)
            SetRegValue("SalesWindow_" & VchType, "groAmt", grd.Column(groAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "DisPer", grd.Column(DisPer).Width)
            SetRegValue("SalesWindow_" & VchType, "DisAmt", grd.Column(16).Width)
            SetRegValue("SalesWindow_" & VchType, "Amt", grd.Column(Amt).Width)
            SetRegValue("SalesWindow_" & VchType, "txbl", grd.Column(txbl).Width)
            SetRegValue("SalesWindow_" & VchType, "Ntxbl", grd.Column(Ntxbl).Width)
            SetRegValue("SalesWindow_" & VchType, "CPer", grd.Column(CPer).Width)
            SetRegValue("SalesWindow_" & VchType, "CAmt", grd.Column(CAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "SPer", grd.Column(SPer).Width)
            SetRegValue("SalesWindow_" & VchType, "SAmt", grd.Column(SAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "IPer", grd.Column(IPer).Width)
            SetRegValue("SalesWindow_" & VchType, "IAmt", grd.Column(IAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "TaxAmt", grd.Column(TaxAmt).Width)
            SetRegValue("SalesWindow_" & VchType, "NetAmt", grd.Column(NetAmt).Width)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checkboxes and combo text are restored only when the stored value is not empty. Checked is
    ''' set from the string through Visual Basic's conversion, which reads the "True" or "False"
    ''' that SaveWindow stored from the Boolean.
    ''' </summary>
    Public Sub GetWindow()
        Dim Value As String = ""
        Try
            Value = GetRegValue("SalesWindow_" & VchType, "TaxType")
            If Value <> "" Then
                chkTax.Checked = Value
            End If
            Value = GetRegValue("SalesWindow_" & VchType, "AutoPrint")
            If Value <> "" Then
                chkAutoPrint.Checked = Value
            End If
            Value = GetRegValue("SalesWindow_" & VchType, "PrintPreview")
            If Value <> "" Then
                chkPrintPreview.Checked = Value
            End If
            Value = GetRegValue("SalesWindow_" & VchType, "Printer")
            If Value <> "" Then
                cboPrinter.Text = Value
            End If
            Value = GetRegValue("SalesWindow_" & GCompanyCode, "SalesMan")
            If Value <> "" Then
                cboSalesMan.Text = Value
            End If

            Value = GetRegValue("SalesWindow_" & GCompanyCode, "Counter")
            If Value <> "" Then
                cboCounter.Text = Value
            End If
            Value = GetRegValue("SalesWindow_" & VchType, "TaxMode")
            If Value <> "" Then
                cboTaxMode.Text = Value
            End If
            Value = GetRegValue("SalesWindow_" & GCompanyCode, "CardScheme")
            If Value <> "" Then
                cboCardScheme.Text = Value
            End If

            ' Widths are assigned without an empty check. In Visual Basic, converting an empty
            ' string to a number throws, and the Catch swallows it. So if BCo has never been
            ' saved, this first line fails and every width keeps its designer value. If a later
            ' key is missing, only the widths after it are skipped.
            grd.Column(5).Width = GetRegValue("SalesWindow_" & VchType, "BCo")
            grd.Column(3).Width = GetRegValue("SalesWindow_" & VchType, "ICo")
            grd.Column(4).Width = GetRegValue("SalesWindow_" & VchType, "INa")
            grd.Column(7).Width = GetRegValue("SalesWindow_" & VchType, "MRP")
            grd.Column(8).Width = GetRegValue("SalesWindow_" & VchType, "Qty")
            grd.Column(9).Width = GetRegValue("SalesWindow_" & VchType, "Free")
            grd.Column(Rat).Width = GetRegValue("SalesWindow_" & VchType, "Rat")
            grd.Column(groAmt).Width = GetRegValue("SalesWindow_" & VchType, "groAmt")
            grd.Column(DisPer).Width = GetRegValue("SalesWindow_" & VchType, "DisPer")
            grd.Column(16).Width = GetRegValue("SalesWindow_" & VchType, "DisAmt")
            grd.Column(Amt).Width = GetRegValue("SalesWindow_" & VchType, "Amt")
            grd.Column(txbl).Width = GetRegValue("SalesWindow_" & VchType, "txbl")
            grd.Column(Ntxbl).Width = GetRegValue("SalesWindow_" & VchType, "Ntxbl")
            grd.Column(CPer).Width = GetRegValue("SalesWindow_" & VchType, "CPer")
            grd.Column(CAmt).Width = GetRegValue("SalesWindow_" & VchType, "CAmt")
            grd.Column(SPer).Width = GetRegValue("SalesWindow_" & VchType, "SPer")
            grd.Column(SAmt).Width = GetRegValue("SalesWindow_" & VchType, "SAmt")
            grd.Column(IPer).Width = GetRegValue("SalesWindow_" & VchType, "IPer")
            grd.Column(IAmt).Width = GetRegValue("SalesWindow_" & VchType, "IAmt")
            grd.Column(TaxAmt).Width = GetRegValue("SalesWindow_" & VchType, "TaxAmt")
            grd.Column(NetAmt).Width = GetRegValue("SalesWindow_" & VchType, "NetAmt")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each column gets a fixed default width, which is written straight back under the same keys
    ''' SaveWindow uses, so the next GetWindow reloads the defaults. An exception stops the reset
    ''' partway and is swallowed.
    ''' </summary>
    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
            With grd
                grd.Column(5).Width = 120
                SetRegValue("SalesWindow_" & VchType, "BCo", grd.Column(5).Width)
                grd.Column(3).Width = 200
                SetRegValue("SalesWindow_" & VchType, "ICo", grd.Column(3).Width)
                grd.Column(4).Width = 150
                SetRegValue("SalesWindow_" & VchType, "INa", grd.Column(4).Width)
                grd.Column(8).Width = 80
                SetRegValue("SalesWindow_" & VchType, "Qty", grd.Column(8).Width)
                grd.Column(9).Width = 80
                SetRegValue("SalesWindow_" & VchType, "Free", grd.Column(9).Width)
                grd.Column(7).Width = 80
                SetRegValue("SalesWindow_" & VchType, "MRP", grd.Column(7).Width)
                grd.Column(Rat).Width = 80
                SetRegValue("SalesWindow_" & VchType, "Rat", grd.Column(Rat).Width)
                grd.Column(groAmt).Width = 80
                SetRegValue("SalesWindow_" & VchType, "groAmt", grd.Column(groAmt).Width)
                grd.Column(DisPer).Width = 80
                SetRegValue("SalesWindow_" & VchType, "DisPer", grd.Column(DisPer).Width)
                grd.Column(16).Width = 80
                SetRegValue("SalesWindow_" & VchType, "DisAmt", grd.Column(16).Width)
                grd.Column(Amt).Width = 100
                SetRegValue("SalesWindow_" & VchType, "Amt", grd.Column(Amt).Width)
                grd.Column(txbl).Width = 80
                SetRegValue("SalesWindow_" & VchType, "txbl", grd.Column(txbl).Width)
                grd.Column(Ntxbl).Width = 80
                SetRegValue("SalesWindow_" & VchType, "Ntxbl", grd.Column(Ntxbl).Width)
                grd.Column(CPer).Width = 70
                SetRegValue("SalesWindow_" & VchType, "CPer", grd.Column(CPer).Width)
                grd.Column(CAmt).Width = 80
                SetRegValue("SalesWindow_" & VchType, "CAmt", grd.Column(CAmt).Width)
                grd.Column(SPer).Width = 70
                SetRegValue("SalesWindow_" & VchType, "SPer", grd.Column(SPer).Width)
                grd.Column(SAmt).Width = 80
                SetRegValue("SalesWindow_" & VchType, "SAmt", grd.Column(SAmt).Width)
                grd.Column(IPer).Width = 70
                SetRegValue("SalesWindow_" & VchType, "IPer", grd.Column(IPer).Width)
                grd.Column(IAmt).Width = 80
                SetRegValue("SalesWindow_" & VchType, "IAmt", grd.Column(IAmt).Width)
                grd.Column(TaxAmt).Width = 80
                SetRegValue("SalesWindow_" & VchType, "TaxAmt", grd.Column(TaxAmt).Width)
                grd.Column(NetAmt).Width = 100
                SetRegValue("SalesWindow_" & VchType, "NetAmt", grd.Column(NetAmt).Width)
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseClick
    End Sub
    ''' <summary>
    ''' Hides whichever column holds the active cell. The column stays in the grid and is only made
    ''' invisible.
    ''' </summary>
    Private Sub HideMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.grd.Column(Me.grd.ActiveCell.Col).Visible = False
    End Sub
    ''' <summary>
    ''' Double-clicking column 4 opens the item form for the ItemID in column 2 of the same row. A
    ''' blank or non-numeric ID gives 0 through Val, and then nothing opens. Each double-click
    ''' creates a new frmItem as an MDI child.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        If grd.ActiveCell.Col = 4 Then
            Dim ItemID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 2).Text)
            If ItemID = 0 Then
                Exit Sub
            Else
                Dim Frmitem As New frmItem
                Frmitem.LoadWindow(True, ItemID, True, Me)
                Frmitem.MdiParent = frmMain
                Frmitem.Show()
                Frmitem.Activate()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The loop runs from 1 to Rows - 2, so it skips row 0 and the last row. For example, with Rows
    ''' = 5 it processes rows 1 to 3. With chkTax unchecked, all four rates are set to 0. Otherwise
    ''' the item's rates are read from tblItemMaster.
    ''' </summary>
    Private Sub cboTaxType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim i As Integer
        For i = 1 To grd.Rows - 2
            If chkTax.Checked = False Then
                grd.Cell(i, CPer).Text = 0
                grd.Cell(i, SPer).Text = 0
                grd.Cell(i, IPer).Text = 0
                grd.Cell(i, CSPer).Text = 0
            Else
                Dim tempds As New DataSet
                Dim active As String
                active = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [tblItemMaster].[ItemID]=" & Val(grd.Cell(i, 2).Text)
                tempds = obj.ExcuteSelectQuery(active, False)
                ' If the item ID matches no row, nothing is assigned and the row keeps its earlier
                ' rates, but Calculation still runs for it.
                For Each row As DataRow In tempds.Tables(0).Rows
                    If chkTax.Checked Then
                        ' When the state matches the company state, CGST and SGST are applied and
                        ' IGST is 0. Any other state gets IGST only. Cess is applied in both
                        ' cases.
                        If cboState.Text = GCompanyState Then
                            grd.Cell(i, IPer).Text = 0
                            grd.Cell(i, CPer).Text = Val(row("CGST")).ToString
                            grd.Cell(i, SPer).Text = Val(row("SGST")).ToString
                        Else
                            grd.Cell(i, IPer).Text = Val(row("IGST")).ToString
                            grd.Cell(i, CPer).Text = 0
                            grd.Cell(i, SPer).Text = 0
                        End If
                        grd.Cell(i, CSPer).Text = Val(row("Cess")).ToString
                    End If
                Next
            End If
            ' Each row is recalculated right after its rates change. BillType runs once after all
            ' rows are done.
            Calculation(i)
        Next
        BillType()
    End Sub
    ''' <summary>
    ''' The ledger lookup fires on every key release once the number has at least 9 characters. So a
    ''' 10-digit number is looked up at both 9 and 10 characters. When several ledgers match,
    ''' LedgerLoad runs once per match, in table order.
    ''' </summary>
    Private Sub txtMobileNo_KeyUp(sender As Object, e As KeyEventArgs) Handles txtMobileNo.KeyUp
        If txtMobileNo.Text.Trim = "" Then Exit Sub
        If txtMobileNo.Text.Length < 9 Then Exit Sub
        Dim tlb As DataTable = obj.GetDataTable("SELECT [LedgerID],[LedgerName],[AliasName] FROM [tblLedger] WHERE [MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "'", False)
        For Each row As DataRow In tlb.Rows
            Call LedgerLoad(Val(row("LedgerID")), row("LedgerName").ToString)
        Next
    End Sub
    ''' <summary>
    ''' The total is net + other expense - discount + round off + freight, rounded to 2 places. For
    ''' example, net 1000, other 50, discount 20, round off 0.4 and freight 30 give 1060.40. Only a
    ''' change to freight triggers this handler.
    ''' </summary>
    Private Sub txtFreightCharge_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFreightCharge.TextChanged
        lblTotal.Text = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text) + Val(txtFreightCharge.Text)), 2).ToString("0.00")
    End Sub
    ''' <summary>
    ''' While GPartySearch is false, typing a letter or digit opens the shared party search form in
    ''' Customer mode, seeded with the typed character, and brings it to the front.
    ''' </summary>
    Private Sub txtParty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtParty.KeyPress
        If GPartySearch = True Then Exit Sub
        If Char.IsLetterOrDigit(e.KeyChar) = True Then
            If e.KeyChar <> " " Then
                frmPartySearch.MdiParent = MdiParent
                frmPartySearch.LoadWindow("Customer")
                frmPartySearch.Search(e.KeyChar, Me)
                frmPartySearch.Show()
                frmPartySearch.Activate()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clearing the party resets the state to the company state and clears PartyGSTIN. The
    ''' comparison then reads cboState back, so the label shows INTRASTATE when the combo accepted
    ''' that text. BillType runs afterwards with the new supply type.
    ''' </summary>
    Private Sub txtParty_TextChanged(sender As Object, e As EventArgs) Handles txtParty.TextChanged
        If txtParty.Text = "" Then
            cboState.Text = GCompanyState
            PartyGSTIN = ""
            If GCompanyState <> cboState.Text Then
                lblSupply.Text = "INTERSTATE"
            Else : lblSupply.Text = "INTRASTATE"
            End If
            BillType()
        End If
    End Sub
End Class
