' Event handlers and callbacks for a sales-bill form built around the FlexCell grid `grd`. In the
' grid, row 0 is skipped by every handler, and the loops treat rows 1 to Rows−2 as item rows.
' Party selection flows through `LedgerLoad`, which fills party, tax, discount, pending-voucher
' and balance fields from the database. Discount and tax changes write into the item rows and call
' `Calculation(i)` row by row. Codes typed or scanned into column 5 are parsed in `grd_CellChange`
' and passed to `BachLoad`. The shared `iLoad` flag stops `LedgerLoad` and the cell handler from
' running while code of the form itself is filling fields.
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    Private Sub txtMobileNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMobileNo.KeyDown
        ' Enter or Tab sends focus from the mobile number to column 3 of the grid's last row, so
        ' typing goes on into the item grid.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            grd.Cell(grd.Rows - 1, 3).SetFocus()
        End If
    End Sub

    Private Sub txtDoctorFee_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoctorFee.KeyPress
        ' The key is tested by appending it to the current text, so a key that would make the
        ' whole entry non-numeric is dropped; code 8 (Backspace) always passes. For example,
        ' "12.5" plus "." gives "12.5.", which is rejected.
        If Not (IsNumeric(txtDoctorFee.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDoctorFee_TextChanged(sender As Object, e As System.EventArgs) Handles txtDoctorFee.TextChanged
        ' Each box is read with `Val`, so an empty or non-numeric box counts as 0. For example,
        ' net 100, other expense 5, discount 10, round-off 0.4, freight 0 and fee 50 give 145.40.
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text) + Val(txtFreightCharge.Text) + Val(txtDoctorFee.Text), 2).ToString("0.00")
    End Sub

    Private Sub txtParty_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtParty.KeyUp
        ' F7 opens the party search only when `GPartySearch` is on. The search form is placed in
        ' this form's MDI parent, loaded for "Customer" and passed this form as an argument.
        If GPartySearch Then
            If e.KeyData = Keys.F7 Then
                frmPartySearch.MdiParent = Me.MdiParent
                frmPartySearch.LoadWindow("Customer")
                frmPartySearch.Search(Chr(0), Me)
                frmPartySearch.Show()
                frmPartySearch.Activate()
            End If
        End If
    End Sub
    Public Sub LedgerLoad(ByVal LID As Integer, ByVal LName As String)
        txtParty.Text = LName
        txtParty.Tag = LID
        ' While `iLoad` is set, only the name and the ID (kept in `Tag`) are stored, and none of
        ' the lookups below run.
        If iLoad Then Exit Sub
        Dim SQLQuery As String
        ' The ID goes into the SQL through `Val`, so it is always numeric text, and a non-numeric
        ' `Tag` becomes 0.
        SQLQuery = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[Address],[MobileNo],[GSTIN],[DrugsLicense],[State],[PriceList],[RewardPoints],[DrugsLicense] FROM [tblLedger] WHERE [LedgerID]=" & Val(txtParty.Tag)
        Dim DsLedger As DataSet

        DsLedger = obj.ExcuteSelectQuery(SQLQuery, False)
        Dim CBalance As Double

        Dim Drow As DataRow
        ' The body runs once for each matching ledger row. When no row matches, every field below
        ' keeps the previous party's value.
        For Each Drow In DsLedger.Tables(0).Rows
            cboState.Text = Drow.Item("State").ToString
            PartyGSTIN = Drow.Item("GSTIN").ToString
            ' A zero discount clears the discount a previous party set, and keeps one that was
            ' typed.
            If Val(Drow.Item("DiscountPer")) <> 0 Then
                txtDisPer.Text = Val(Drow.Item("DiscountPer"))
                chkPartyDiscount.Checked = True
                lblPartyDisPer.Text = Val(Drow.Item("DiscountPer"))
            Else
                If chkPartyDiscount.Checked Then txtDisPer.Text = 0
                chkPartyDiscount.Checked = False
                lblPartyDisPer.Text = 0
            End If
            cboPriceList.Text = Drow.Item("PriceList").ToString
            txtAddress.Text = Drow.Item("Address").ToString
            txtMobileNo.Text = Drow.Item("MobileNo").ToString
            txtPartyGSTIN.Text = Drow.Item("GSTIN").ToString
            CreditLimit = Val(Drow.Item("CreditLimit"))
            CreditDays = Val(Drow.Item("CreditDays"))

            ' Null `RewardPoints` or `DrugsLicense` values are skipped, so `flgRewardPoints` and
            ' `txtDrugsLicense` keep what they held before.
            If Not IsDBNull(Drow.Item("RewardPoints")) Then flgRewardPoints = Drow.Item("RewardPoints").ToString
            If Not IsDBNull(Drow.Item("DrugsLicense")) Then txtDrugsLicense.Text = Drow.Item("DrugsLicense").ToString
        Next Drow

        ' Any state text that differs from `GCompanyState`, including an empty one, marks the bill
        ' INTERSTATE; only an equal text gives INTRASTATE.
        If GCompanyState <> cboState.Text Then
            lblSupply.Text = "INTERSTATE"
        Else
            lblSupply.Text = "INTRASTATE"
        End If

        BillType()

        If GLoyaltyCard Then
            ' The point balance is total credits minus total debits in `tblPoints` for this
            ' customer. It is shown only when the ledger's `RewardPoints` flag was true.
            SQLQuery = "SELECT SUM([Credit])-SUM([Debit]) AS [Balance] FROM [tblPoints] WHERE [CustomerId]=" & Val(txtParty.Tag)
            If flgRewardPoints Then lblPoint.Text = obj.GetID(SQLQuery)
        End If

        If GNoteProcessing Then
            ' The delivery-note list is rebuilt from scratch: a "0"/"<NONE>" entry first, then one
            ' entry per unprocessed delivery note of this party, dated dd-MMM-yyyy. Selecting
            ' index 0 leaves no note chosen. `RefVch` ends with the `VchType` of the last row
            ' read, and is unchanged when there are none.
            If Not DNP Then
                SQLQuery = "SELECT [InvId],[InvNo],[InvDate],[VchType] FROM [tblSales] WHERE [Processed]='False' AND [ParentVoucher]='DeliveryNote' AND [LedgerId]=" & Val(txtParty.Tag)
                Dim _Dt As DataTable
                _Dt = obj.GetDataTable(SQLQuery, False)
                Dim _DR As DataRow
                cboDeliveryNote.Items.Clear()
                cboDeliveryNote.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                For Each _DR In _Dt.Rows
                    cboDeliveryNote.Items.Add(New ValueDescriptionPair(_DR("InvId").ToString, "Vch No :" & _DR("InvNo").ToString & " Date :" & Convert.ToDateTime(_DR("InvDate")).ToString("dd-MMM-yyyy")))
                    RefVch = _DR("VchType").ToString
                Next _DR
                cboDeliveryNote.SelectedIndex = 0
            End If
        End If

        If GOrderProcessing Then
            ' Same rebuild as the delivery-note list, for this party's unprocessed sales orders,
            ' which also writes `RefVch`.
            If Not SOP Then
                SQLQuery = "SELECT [InvId],[InvNo],[InvDate],[VchType] FROM [tblSales] WHERE [Processed]='False' AND [ParentVoucher]='SalesOrder' AND [LedgerId]=" & Val(txtParty.Tag)
                Dim _Dt As DataTable
                _Dt = obj.GetDataTable(SQLQuery, False)
                Dim _DR As DataRow
                cboSalesOrder.Items.Clear()
                cboSalesOrder.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                For Each _DR In _Dt.Rows
                    cboSalesOrder.Items.Add(New ValueDescriptionPair(_DR("InvId").ToString, "Vch No :" & _DR("InvNo").ToString & " Date :" & Convert.ToDateTime(_DR("InvDate")).ToString("dd-MMM-yyyy")))
                    RefVch = _DR("VchType").ToString
                Next _DR
                cboSalesOrder.SelectedIndex = 0
            End If
        End If

        ' For a new bill only, the previous balance is debits minus credits of all the party's
        ' `tblAccounts` rows, with no date limit.
        If Not EditMode Then
            SQLQuery = "SELECT (SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & Val(txtParty.Tag)
            lblPrevBalance.Text = Val(obj.GetValue(SQLQuery))
        End If

        ' This balance covers only `TrDate` from `FyStartDate` to `LoginDate`, with the dates
        ' spliced in as quoted text. The sign picks the suffix: −250.5 shows "250.50 Cr", 1200
        ' shows "1200.00 Dr", and exactly 0 leaves the label blank.
        CBalance = obj.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & Val(txtParty.Tag) & " AND [TrDate] BETWEEN '" & FyStartDate & "' AND '" & LoginDate & "'")
        If CBalance > 0 Then
            lblLedgerBalance.Text = Math.Abs(CBalance).ToString("0.00") & " Dr"
        ElseIf CBalance < 0 Then
            lblLedgerBalance.Text = Math.Abs(CBalance).ToString("0.00") & " Cr"
        Else
            lblLedgerBalance.Text = ""
        End If
    End Sub
    Private Sub cboCostCenter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboCostCenter.SelectedIndexChanged
        ' `ccc` goes up by one on every selection change of the cost-centre box.
        ccc = ccc + 1
    End Sub

    Private Sub txtFreightCharge_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreightCharge.KeyPress
        ' Same appended-key check as the doctor-fee box.
        If Not (IsNumeric(txtFreightCharge.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboTaxMode_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboTaxMode.SelectedIndexChanged
        Dim _RowCount As Integer
        ' Every item row, 1 to Rows−2, is recalculated under the new tax mode. With fewer than
        ' three grid rows the loop does not run.
        _RowCount = grd.Rows - 2
        Dim i As Integer
        For i = 1 To _RowCount
            Calculation(i)
        Next
    End Sub

    Private Sub cboMOP_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMOP.SelectedIndexChanged
        ' Only the exact text "Credit" shows the quick-receipt box and its label.
        If cboMOP.Text = "Credit" Then
            txtQuickReceipt.Visible = True
            lblQuickReceipt.Visible = True
        Else
            txtQuickReceipt.Visible = False
            lblQuickReceipt.Visible = False
        End If
    End Sub

    Private Sub txtInvDiscount_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtInvDiscount.KeyUp
        Dim DiscountPerc As Double
        Dim _RowCount As Integer
        ' Turns the flat invoice discount into a percentage of gross, e.g. 25 on 500 gives 5.00. A
        ' gross of 0 gives 0 instead of dividing by zero.
        If Val(lblGrossAmt.Text) = 0 Then
            DiscountPerc = 0
        Else
            DiscountPerc = Math.Round(Val(txtInvDiscount.Text) * 100 / Val(lblGrossAmt.Text), 2).ToString("0.00")
        End If
        txtInvDisPer.Text = DiscountPerc
        _RowCount = grd.Rows - 2
        Dim i As Integer
        ' Being a `KeyUp` handler, every keystroke rewrites the discount percentage of each item
        ' row and recalculates that row.
        For i = 1 To _RowCount
            grd.Cell(i, DisPer).Text = DiscountPerc
            Calculation(i)
        Next
    End Sub

    Private Sub ExcelToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ExcelToolStripButton.Click
        Try
            ' Export runs only for a bill already saved (`EditMode`). Inside this block the local
            ' dialog named `obj` hides the form-level `obj`.
            If EditMode Then
                Dim obj As New SaveFileDialog()
                obj.Filter = "Excel files (*.XLS)|*.xls"
                obj.FileName = VchName
                If obj.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Dim xlFileName As String = obj.FileName
                    ' The grid's report titles are replaced by the company name and the form
                    ' caption before exporting, so repeated exports do not stack titles.
                    grd.ReportTitles.Clear()
                    grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                    grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, _
                    New System.Drawing.Font("Times New Roman", 12, System.Drawing.FontStyle.Bold), _
                    System.Windows.Forms.HorizontalAlignment.Center, System.Drawing.Color.Black, True, CPer))
                    grd.ExportToExcel(xlFileName, True, True)

                End If
            Else
                MsgBox("Please Save the Bill")
            End If
        Catch ex As Exception
            ' Any failure is shown as a message box and not passed to the caller.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub ExportToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ExportToolStripButton.Click
        Try
            Dim sfd As SaveFileDialog
            ' More than two grid rows means at least one item row, which selects export. Otherwise
            ' the button imports a bill from XML.
            If grd.Rows > 2 Then
                If EditMode Then
                    sfd = New SaveFileDialog
                    sfd.Filter = "XML files (*.XML)|*.xml"
                    sfd.FileName = VchType
                    If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim sFile As String = sfd.FileName
                        Dim IDs As String = ""
                        Dim i As Integer
                        ' The item IDs in column 2 are joined with commas for the `IN` list, e.g.
                        ' rows holding 12, 15 and 40 give "12,15,40".
                        For i = 1 To grd.Rows - 2
                            If i = 1 Then
                                IDs = IDs & grd.Cell(i, 2).Text
                            Else
                                IDs = IDs & "," & grd.Cell(i, 2).Text
                            End If
                        Next

                        Dim sQuery As String
                        Dim _ID As Integer = 100
                        Dim _Name As String = "<GENERAL CUSTOMER>"
                        ' An empty party uses ID 100. A name found in `tblLedger` uses
                        ' `txtParty.Tag`. An unknown name falls back to ID 100.
                        If txtParty.Text = "" Then
                            _ID = 100
                            _Name = "<GENERAL CUSTOMER>"
                        Else
                            If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & txtParty.Text.Replace("'", "''") & "'") Then
                                _ID = Val(txtParty.Tag)
                                _Name = txtParty.Text
                            Else
                                _ID = 100
                                _Name = txtParty.Text
                            End If
                        End If


                        ' Four SELECTs go as one batch: header, lines, items and ledger.
                        ' `WriteXml` writes every table of the returned `DataSet` into one file.
                        sQuery = "SELECT * FROM [tblSales] WHERE [InvID]=" & Val(txtInvNo.Tag) _
                               & " SELECT * FROM [tblSalesDetails] WHERE [InvID]=" & Val(txtInvNo.Tag) & "   " _
                               & "SELECT * FROM [tblItemMaster] WHERE [ItemID] IN (" & IDs & ")" _
                               & " SELECT * FROM [tblLedger] WHERE [LedgerID]=" & _ID
                        Dim dsSales As DataSet
                        dsSales = obj.ExcuteSelectQuery(sQuery, False)
                        dsSales.WriteXml(sFile)
                    End If
                Else
                    MsgBox("Please Save the Bill")
                End If
            Else
                Dim ofdXml As OpenFileDialog
                ofdXml = New OpenFileDialog
                ofdXml.Filter = "XML files (*.XML)|*.xml"
                ofdXml.FileName = VchType
                If ofdXml.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    Dim XMLName As String = ofdXml.FileName
                    Dim dsBill As New DataSet
                    Dim xmlSettings As New System.Xml.XmlReaderSettings
                    ' DTD processing is prohibited and no resolver is set, so reading the file
                    ' cannot fetch external entities or documents.
                    xmlSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                    xmlSettings.XmlResolver = Nothing
                    Using xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(XMLName, xmlSettings)
                        dsBill.ReadXml(xmlReader)
                    End Using
                    Dim drow As DataRow
                    ' `LoadData` is called with `True` for each row's `InvId` in the first table.
                    ' For a file written by the export branch, that table is the bill header.
                    For Each drow In dsBill.Tables(0).Rows
                        LoadData(Val(drow("InvId")), True)
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub txtInvDisPer_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtInvDisPer.KeyUp
        ' This is the reverse of the amount box: gross × percent / 100, e.g. 500 × 5 / 100 =
        ' 25.00. The percentage then goes to every item row, and each row is recalculated.
        txtInvDiscount.Text = Math.Round(Val(lblGrossAmt.Text) * Val(txtInvDisPer.Text) / 100, 2).ToString("0.00")
        Dim _RowCount As Integer
        _RowCount = grd.Rows - 2
        Dim i As Integer
        For i = 1 To _RowCount
            grd.Cell(i, DisPer).Text = Val(txtInvDisPer.Text)
            Calculation(i)
        Next
    End Sub

    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        ' The header row is ignored, and `iLoad` stops this handler from acting on the column-5
        ' rewrites it makes itself.
        If e.Row = 0 Then Exit Sub
        If iLoad Then Exit Sub
        If e.Col = 5 Then
            Dim BatchCode As String
            Dim BatchCodeWithQty As Boolean
            Dim strArr() As String
            BatchCode = grd.Cell(e.Row, 5).Text
            Dim Qty As String = "1"
            Dim sCode As String = grd.Cell(e.Row, 5).Text
            ' A code whose length equals `CRat` is split by its first three characters. For the
            ' weight prefix, characters 3–6 are the item code and 7–8 plus 9–11 form a decimal
            ' quantity, e.g. "0042" with "01"+"250" gives "01.250". For the piece prefix, 7–11 are
            ' a whole quantity.
            If BatchCode.Length = CRat Then
                If BatchCode.Substring(0, 3) = GWeightPrefix Then
                    BatchCodeWithQty = True
                    sCode = BatchCode.Substring(3, 4)
                    Qty = BatchCode.Substring(7, 2) & "." & BatchCode.Substring(9, 3)
                    iLoad = True
                    ' The cell is cut down to the short code with `iLoad` raised, so the write
                    ' does not re-enter this handler.
                    grd.Cell(e.Row, 5).Text = sCode
                    iLoad = False
                    BachLoad(sCode, BatchCodeWithQty, Qty)
                End If
                If BatchCode.Substring(0, 3) = GPcsPrefix Then
                    BatchCodeWithQty = True
                    sCode = BatchCode.Substring(3, 4)
                    Qty = BatchCode.Substring(7, 5)
                    iLoad = True
                    grd.Cell(e.Row, 5).Text = sCode
                    iLoad = False
                    BachLoad(sCode, BatchCodeWithQty, Qty)
                End If
            End If

            If BatchCode.Length > CRat Then
                ' For longer text starting with the QR prefix, each prefix becomes a space, the
                ' leading space is dropped, and the rest is split on spaces. Each part is parsed
                ' as above and loaded into the active row. A part matching neither prefix reuses
                ' the code and quantity from before.
                If BatchCode.Substring(0, 2) = GQRPrefix Then
                    BatchCodeWithQty = True
                    BatchCode = BatchCode.Replace(GQRPrefix, " ")
                    BatchCode = BatchCode.Substring(1, BatchCode.Length - 1)
                    strArr = BatchCode.Split(" ")
                    For Each val As String In strArr
                        BatchCode = val
                        If BatchCode.Substring(0, 3) = GWeightPrefix Then
                            sCode = BatchCode.Substring(3, 4)
                            Qty = BatchCode.Substring(7, 2) & "." & BatchCode.Substring(9, 3)
                        End If
                        If BatchCode.Substring(0, 3) = GPcsPrefix Then
                            sCode = BatchCode.Substring(3, 4)
                            Qty = BatchCode.Substring(7, 5)
                        End If
                        iLoad = True
                        grd.Cell(grd.ActiveCell.Row, 5).Text = sCode
                        iLoad = False
                        BachLoad(sCode, BatchCodeWithQty, Qty)
                    Next
                End If
            End If

            ' Text not handled as a prefixed code is loaded whole, with quantity "1" and the flag
            ' false. This includes a `CRat`-length code with neither prefix.
            If Not BatchCodeWithQty Then
                BachLoad(BatchCode, BatchCodeWithQty, Qty)
            End If
        End If

    End Sub

    Public Sub BatchSearchLoad(ByVal BatchCode As String)
        ' Writes into column 5 of the active row, the column the cell-change handler parses.
        grd.Cell(grd.ActiveCell.Row, 5).Text = BatchCode
    End Sub
    Public Sub BatchRateLoad(ByVal _SRate As Double, ByVal _MRP As Double, ByVal _SOH As Double, ByVal _index As Integer, ByVal _ExpDate As String)
        ' When `MultiBatchRate` is off, the grid's rates are left alone; only expiry, stock on
        ' hand and the recalculation apply.
        If MultiBatchRate Then grd.Cell(_index, MRP).Text = _MRP
        Dim dt As DataTable

        ' Rates come from purchase, opening or physical-stock history for the batch in column 5
        ' and the value in column 7. The number is formatted with invariant culture so the SQL
        ' always gets a "." decimal, and quotes in the batch code are doubled.
        dt = obj.GetDataTable("Select [PRate],[CRate],[SRate] FROM [tblStockHistory] WHERE ([ParentVoucher]='Purchase' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock' OR [ParentVoucher]='PhysicalStock') AND [BatchCode]='" & grd.Cell(_index, 5).Text.Replace("'", "''") & "' AND [MRP]=" & Val(grd.Cell(_index, 7).Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " ORDER BY [StockHisId]", False)

        Dim dr As DataRow

        ' Rows are ordered by `StockHisId`, and each one overwrites the last, so the highest ID's
        ' rates remain. With no rows the rates are unchanged.
        For Each dr In dt.Rows
            If MultiBatchRate Then grd.Cell(_index, Rat).Text = dr("SRate").ToString
            If MultiBatchRate Then grd.Cell(_index, CRat).Text = dr("CRate").ToString
            If MultiBatchRate Then grd.Cell(_index, PRat).Text = dr("PRate").ToString
        Next
        If GExpiry Then grd.Cell(_index, 6).Text = _ExpDate
        lblSOH.Text = _SOH
        ' The row is recalculated last, after the rates and expiry are in place.
        Calculation(_index)
    End Sub

End Class
