' Handles this part of the sales invoice form's behaviour: price-list and tax changes that
' recompute grid rows, loading from delivery notes and sales orders, invoice cancellation, PDF
' output and per-cell unit lists. A background worker fills the salesman, counter and bank tables
' and the doctor, price-list, agent, loyalty-card and printer lists. A timer then fills the
' salesman and counter combos from those tables on several ticks. The bw_DoWork work reaches the
' controls through Invoke, and grid rows are recomputed through Calculation after their rates or
' tax percentages change.
Imports FlexCell
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Re-prices every grid row except the first and last grid rows. In barcode mode the key is the
    ''' batch code in column 5; otherwise it is the item ID in column 2. "&lt;NONE&gt;" restores the
    ''' default SRate rounded to GPriceRound decimals, so 12.346 with GPriceRound 2 becomes 12.35.
    ''' Other choices are handed to the price-list loaders.
    ''' </summary>
    Private Sub cboPriceList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPriceList.SelectedIndexChanged
        If GPriceList = True Then
            If BarCode = True Then
                If cboPriceList.Text = "<NONE>" Then
                    For DRow = 1 To grd.Rows - 2
                        ' A row whose code has no record keeps its current rate, but Calculation
                        ' still runs for it.
                        Dim dt As DataTable = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grd.Cell(DRow, 5).Text, "'", "''") & "'", False)
                        For Each row As DataRow In dt.Rows
                            grd.Cell(DRow, Rat).Text = Math.Round(Val(row("SRate")), GPriceRound).ToString
                        Next
                        Calculation(DRow)
                    Next
                Else
                    Dim MID As Integer
                    For DRow = 1 To grd.Rows - 2
                        ' Val turns non-numeric or empty ID text into 0, and that 0 is passed to
                        ' the loader.
                        MID = Val(grd.Cell(DRow, 2).Text)
                        PriceListBatchLoad(DRow, MID)
                    Next
                End If
            Else
                If cboPriceList.Text = "<NONE>" Then
                    For DRow = 1 To grd.Rows - 2
                        Dim dt As DataTable = obj.GetDataTable("SELECT [SRate] FROM [tblItemMaster] WHERE [ItemID]='" & Replace(grd.Cell(DRow, 2).Text, "'", "''") & "'", False)
                        For Each row As DataRow In dt.Rows
                            grd.Cell(DRow, Rat).Text = Math.Round(Val(row("SRate")), GPriceRound).ToString
                        Next
                        Calculation(DRow)
                    Next
                Else
                    Dim MID As Integer
                    For DRow = 1 To grd.Rows - 2
                        MID = Val(grd.Cell(DRow, 2).Text)
                        PriceListLoad(DRow, MID)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The DNP flag is raised before LoadData, so LoadData sees it while importing the selected
    ''' delivery note's lines.
    ''' </summary>
    Private Sub cboDeliveryNote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDeliveryNote.SelectedIndexChanged
        If cboDeliveryNote.Text = "<NONE>" Then Exit Sub
        DNP = True
        LoadData(DirectCast(cboDeliveryNote.SelectedItem, ValueDescriptionPair).Value, False)
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the delivery-note handler, but raises SOP so LoadData treats the
    ''' source as a sales order.
    ''' </summary>
    Private Sub cboSalesOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSalesOrder.SelectedIndexChanged
        If cboSalesOrder.Text = "<NONE>" Then Exit Sub
        SOP = True
        LoadData(DirectCast(cboSalesOrder.SelectedItem, ValueDescriptionPair).Value, False)
    End Sub
    ''' <summary>
    ''' No Handles clause is attached, so this runs only where it is wired up elsewhere. Clearing
    ''' the party resets the state to the company's and drops the GSTIN before the supply label and
    ''' BillType are recomputed.
    ''' </summary>
    Private Sub cboParty_TextChanged(sender As Object, e As EventArgs)
        If txtParty.Text = "" Then
            cboState.Text = GCompanyState
            PartyGSTIN = ""
            If GCompanyState <> cboState.Text Then lblSupply.Text = "INTERSTATE" Else lblSupply.Text = "INTRASTATE"
            BillType()
        End If
    End Sub
    ''' <summary>
    ''' Cancellation applies only to a saved Sales voucher and needs permission code 4 for this
    ''' voucher type. The invoice row is flagged as cancelled, and its stock history and account
    ''' postings are deleted.
    ''' </summary>
    Private Sub CancelToolStripButton_Click(sender As Object, e As EventArgs) Handles CancelToolStripButton.Click
        Try
            Dim Q1 As Boolean
            If EditMode = True Then
                If CheckPermission(VchType, 4, True) = False Then Exit Sub
                Dim LogRef = txtInvNo.Text
                If RefId = Nothing Then Exit Sub
                If ParentVoucher = "Sales" Then
                    If MsgBox("Are you sure want to Cancel the Invoice", vbQuestion + vbYesNo) = vbNo Then Exit Sub
                    ' Each of the three statements runs even if an earlier one returned 0. Q1 only
                    ' decides whether the log entry and the confirmation appear.
                    If obj.ExecuteQuery("UPDATE [tblSales] SET [Cancelled] = 'True' WHERE [InvId] = " & RefId) = 0 Then Q1 = True
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefId]=" & RefId) = 0 Then Q1 = True
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchId]=" & RefId) = 0 Then Q1 = True
                    If Q1 = False Then
                        obj.Log("CANCEL", VchType & " VchNo: " & LogRef)
                        MsgBox("Cancelled your sales Invoice")
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Counts ticks and retries the combo fills on ticks 1, 3, 5, 10, 20, 40 and 55, then stops on
    ''' tick 60. This gives the background load several chances to have filled dtSalesMan and
    ''' dtCounter. Once a list is filled, its flag stops the items being added again, but the
    ''' default selection is reapplied on each later retry.
    ''' </summary>
    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        interval = interval + 1
        If interval = 1 Or interval = 3 Or interval = 5 Or interval = 10 Or interval = 20 Or interval = 40 Or interval = 55 Then
            If dtSalesMan.Rows.Count > 0 Then
                SalesManLoad()
            End If
            If dtCounter.Rows.Count > 0 Then
                CounterLoad()
            End If
        End If
        If interval = 60 Then timer.Stop()
    End Sub
    ''' <summary>
    ''' Runs on a worker thread. AccessControl re-enters itself on the UI thread, and each printer
    ''' name is added through Invoke because cboPrinter belongs to the UI thread.
    ''' </summary>
    Private Sub bw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        dtSalesMan = SQL.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'")
        dtCounter = SQL.GetDataTable("SELECT [CounterID],[Counter] FROM [tblCounter]")
        dtBankList = SQL.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=16")
        AccessControl()
        For Each prt As String In PrinterSettings.InstalledPrinters
            Me.Invoke(New MethodInvoker(Sub() cboPrinter.Items.Add(prt)))
        Next
    End Sub
    ''' <summary>
    ''' Exceptions raised in DoWork, including those carried back through Invoke, surface here as a
    ''' message only.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        If e.Error IsNot Nothing Then MsgBox(e.Error.Message)
    End Sub
    ''' <summary>
    ''' When VchSalesMan is set, the list starts with a "&lt;DEFAULT&gt;" entry valued "1", followed
    ''' only by employees whose EmpID text exactly equals an entry of the comma-separated
    ''' VchSalesManIds. For example, "3,7" against employees 3, 5 and 7 shows DEFAULT, 3 and 7.
    ''' </summary>
    Sub SalesManLoad()
        If flgSalesManLoad = False Then
            cboSalesMan.Items.Clear()
            If VchSalesMan = True Then
                cboSalesMan.Items.Add(New ValueDescriptionPair("1", "<DEFAULT>"))
                Dim EMPID() = VchSalesManIds.Split(",")
                For Each SM_Row As DataRow In dtSalesMan.Rows
                    Dim AllowItem As Boolean = False
                    For Each ItemCode As String In EMPID
                        If SM_Row("EmpID").ToString = ItemCode Then
                            AllowItem = True
                        End If
                    Next
                    If AllowItem = True Then
                        cboSalesMan.Items.Add(New ValueDescriptionPair(SM_Row("EmpID").ToString, SM_Row("EmpCode").ToString))
                    End If
                Next
            Else
                For Each SM_Row As DataRow In dtSalesMan.Rows
                    cboSalesMan.Items.Add(New ValueDescriptionPair(SM_Row("EmpID").ToString, SM_Row("EmpCode").ToString))
                Next
            End If
        End If
        ' The flag is set only after rows exist, so an empty table leaves the combo to be filled
        ' on a later tick.
        If dtSalesMan.Rows.Count > 0 Then
            flgSalesManLoad = True
            If EditMode = True Then
                ' In edit mode the loaded salesman text is written back so that it matches an
                ' entry of the refreshed list.
                Dim SalesMan = cboSalesMan.Text
                If SalesMan.Trim <> "" Then cboSalesMan.Text = SalesMan
            Else
                ' New bills take the first entry, then the salesman remembered in the registry for
                ' this company, if one is stored.
                cboSalesMan.SelectedIndex = 0
                Dim TermTxt As String = GetRegValue("SalesWindow_" & GCompanyCode, "SalesMan")
                If TermTxt <> "" Then cboSalesMan.Text = TermTxt
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same load-once and selection rules as SalesManLoad, using the counter table and
    ''' the registry value "Counter".
    ''' </summary>
    Sub CounterLoad()
        If flgCounterLoad = False Then
            For Each oRow As DataRow In dtCounter.Rows
                cboCounter.Items.Add(New ValueDescriptionPair(oRow("CounterID").ToString, oRow("Counter").ToString))
            Next
        End If
        If dtCounter.Rows.Count > 0 Then
            flgCounterLoad = True
            If EditMode = True Then
                Dim Term = cboCounter.Text
                If Term.Trim <> "" Then cboCounter.Text = Term
            Else
                cboCounter.SelectedIndex = 0
                Dim TermTxt As String = GetRegValue("SalesWindow_" & GCompanyCode, "Counter")
                If TermTxt <> "" Then cboCounter.Text = TermTxt
            End If
        End If
    End Sub
    ''' <summary>
    ''' The mode group always follows the checkbox, but grid rows are left alone while iLoad is set.
    ''' </summary>
    Private Sub chkTax_CheckedChanged(sender As Object, e As EventArgs) Handles chkTax.CheckedChanged
        gbMode.Enabled = chkTax.Checked
        If iLoad = True Then Exit Sub
        Dim Sql As String
        For RowIndex = 1 To grd.Rows - 2
            ' Unchecking zeroes all five tax percentages on every row before each row is
            ' recalculated.
            If chkTax.Checked = False Then
                grd.Cell(RowIndex, CPer).Text = 0
                grd.Cell(RowIndex, SPer).Text = 0
                grd.Cell(RowIndex, IPer).Text = 0
                grd.Cell(RowIndex, CSPer).Text = 0
                grd.Cell(RowIndex, TPer).Text = 0
            Else
                ' The first row with no item ID ends the whole handler, so later rows and BillType
                ' are skipped.
                If Val(grd.Cell(RowIndex, 2).Text) = 0 Then Exit Sub
                Sql = "SELECT [IGST],[SGST],[CGST],[Cess] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(RowIndex, 2).Text)
                Dim dt As DataSet = obj.ExcuteSelectQuery(Sql, False)
                For Each item As DataRow In dt.Tables(0).Rows
                    If chkTax.Checked = True Then
                        ' TPer always takes IGST. The split depends on the state: for an item with
                        ' IGST 18, CGST 9 and SGST 9, a same-state party gets C 9, S 9 and I 0,
                        ' while another state gets I 18 with C and S at 0.
                        grd.Cell(RowIndex, TPer).Text = item("IGST").ToString
                        If cboState.Text = GCompanyState Then
                            grd.Cell(RowIndex, IPer).Text = 0
                            grd.Cell(RowIndex, CPer).Text = Val(item("CGST")).ToString
                            grd.Cell(RowIndex, SPer).Text = Val(item("SGST")).ToString
                        Else
                            grd.Cell(RowIndex, IPer).Text = Val(item("IGST")).ToString
                            grd.Cell(RowIndex, CPer).Text = 0
                            grd.Cell(RowIndex, SPer).Text = 0
                        End If
                        grd.Cell(RowIndex, CSPer).Text = Val(item("Cess")).ToString
                    End If
                Next
            End If
            Calculation(RowIndex)
        Next
        BillType()
    End Sub
    ''' <summary>
    ''' Requires a saved bill whose total Tag still equals the displayed total. The bill is then
    ''' sent to the "Microsoft Print to PDF" printer, which is why the operating-system name must
    ''' mention Windows 10 or 11.
    ''' </summary>
    Private Sub PDFToolStripButton_Click(sender As Object, e As EventArgs) Handles PDFToolStripButton.Click
        If EditMode = True Then
            If Val(lblTotal.Tag) = Val(lblTotal.Text) Then
                If My.Computer.Info.OSFullName.Contains("Microsoft Windows 10") Or My.Computer.Info.OSFullName.Contains("Microsoft Windows 11") Then
                    Try
                        ' The print scheme picks the print form and the layout name passed to it,
                        ' and each print form is disposed after printing.
                        If cboPrintScheme.Text = "STANDARD" Then
                            Dim frmCust As New frmSTDPrint
                            frmCust.LoadWindow(Me, "STANDARD", "Microsoft Print to PDF")
                            frmCust.Print()
                            Application.DoEvents()
                            frmCust.Dispose()
                        End If
                        If cboPrintScheme.Text = "RETAIL" Then
                            Dim frmCust As New frmSTDPrint
                            frmCust.LoadWindow(Me, "RETAIL", "Microsoft Print to PDF")
                            frmCust.Print()
                            Application.DoEvents()
                            frmCust.Dispose()
                        End If
                        If cboPrintScheme.Text = "Thermal Print" Then
                            Dim frmCust As New frmRollPrint
                            frmCust.LoadWindow(Me, "ThermalWSPrint", "Microsoft Print to PDF")
                            frmCust.Print()
                            Application.DoEvents()
                            frmCust.Dispose()
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Information)
                    End Try
                Else
                    MsgBox("This feature only available in windows 10 or Higher")
                End If
            Else
                MsgBox("Bill Amount Changed;Please Save the Bill")
            End If
        Else
            MsgBox("Please Save the Bill")
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen card's sales value, target point, discount and reward type into form
    ''' fields for later point calculations. "&lt;NONE&gt;" leaves the previous values in place.
    ''' </summary>
    Private Sub cboCardScheme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCardScheme.SelectedIndexChanged
        If cboCardScheme.Text = "<NONE>" Then Exit Sub
        If GLoyaltyCard = True Then
            Dim dt As DataTable
            dt = obj.GetDataTable("SELECT [CardID],[CardScheme],[StartDate],[EndDate],[SalesValue],[TargetPoint],[Discount],[RewardType] FROM [tblLoyaltyCard] WHERE [CardId]=" & DirectCast(cboCardScheme.SelectedItem, ValueDescriptionPair).Value, False)
            For Each itemRow As DataRow In dt.Rows
                SalesValue = itemRow("SalesValue").ToString
                TargetPoint = itemRow("TargetPoint").ToString
                PointDiscount = itemRow("Discount").ToString
                RewardType = itemRow("RewardType").ToString
            Next
        End If
    End Sub
    ''' <summary>
    ''' When called from the worker thread, this method re-invokes itself on the UI thread so that
    ''' the combos can be filled directly.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            Dim dt As DataTable = SQL.GetDataTable("SELECT [DoctorID],[DoctorCode] FROM [tblDoctor] WHERE [Active]='True'")
            For Each DR As DataRow In dt.Rows
                cboDoctor.Items.Add(New ValueDescriptionPair(DR("DoctorID"), DR("DoctorCode").ToString))
            Next
            ' With no active doctors, index 0 does not exist and an exception is raised. Through
            ' Invoke and DoWork it ends up in bw_RunWorkerCompleted, and the remaining lists are
            ' not filled.
            cboDoctor.SelectedIndex = 0

            If GPriceList = True Then
                dt = SQL.GetDataTable("SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True'")
                For Each DR As DataRow In dt.Rows
                    cboPriceList.Items.Add(New ValueDescriptionPair(DR("PriceListID"), DR("PriceList").ToString))
                Next
                cboPriceList.Text = VchPL
            End If
            If GAgent = True Then
                ' Agent 1 is excluded from the selectable agents.
                dt = SQL.GetDataTable("SELECT [AgentID],[AgentCode] FROM [tblAgent] WHERE [Active]='True' AND [AgentID]<>1")
                For Each DR As DataRow In dt.Rows
                    cboAgent.Items.Add(New ValueDescriptionPair(DR("AgentID"), DR("AgentCode").ToString))
                Next
                Dim rgValue = GetRegValue("SalesWindow_" & GCompanyCode, "Agent")
                If rgValue <> "" Then cboAgent.Text = rgValue
            End If
            If GLoyaltyCard = True Then
                dt = SQL.GetDataTable("SELECT [CardID],[CardScheme] FROM [tblLoyaltyCard] WHERE [Active]='True'")
                For Each DR As DataRow In dt.Rows
                    cboCardScheme.Items.Add(New ValueDescriptionPair(DR("CardID"), DR("CardScheme").ToString))
                Next
                Dim rgValue = GetRegValue("SalesWindow_" & GCompanyCode, "CardScheme")
                If rgValue <> "" Then cboCardScheme.Text = rgValue
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the unit column reacts, and only for saved bills when GSalesUnit is set. The cell's
    ''' dropdown is rebuilt from the item's base unit and sale unit, leaving out null values. Any
    ''' error is ignored, which leaves the dropdown as it was at that point.
    ''' </summary>
    Private Sub grd_Click(Sender As Object, e As EventArgs) Handles grd.Click
        If grd.ActiveCell.Col = Unt And GSalesUnit = True And EditMode = True Then
            Try
                Dim dt As DataTable = obj.GetDataTable("SELECT [Unit],[SaleUnit] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(grd.ActiveCell.Row, 2).Text), False)
                grd.ComboBox(Unt).Items.Clear()
                For Each row As DataRow In dt.Rows
                    If IsDBNull(row("Unit")) = False Then
                        grd.ComboBox(Unt).Items.Add(row("Unit").ToString)
                    End If
                    If IsDBNull(row("SaleUnit")) = False Then
                        grd.ComboBox(Unt).Items.Add(row("SaleUnit").ToString)
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
