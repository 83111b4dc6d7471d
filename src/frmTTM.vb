''' <summary>
''' Copies chosen sales or purchase vouchers, with their detail, stock-history and account rows,
''' from the current company's database into another company's database as a chosen destination
''' voucher type. On load the form fills the company and voucher-type lists and a default date
''' range. Picking a source voucher type, payment mode or date range lists matching vouchers in
''' chkSourceVoucher. btnCopy moves the checked ones into chkDestVoucher, and btnSave (or F2)
''' re-inserts each one under new IDs in the destination database. Item, HSN and ledger master rows
''' it refers to are copied too when they are missing there. For sales an optional rate discount
''' recalculates line amounts through CalculationS and SummationS before insert.
''' </summary>
Public Class frmTTM
    ''' <summary>
    ''' Runs the voucher listing queries with unqualified table names, so they resolve in whatever
    ''' database this connection targets.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Runs every query that names a database explicitly: company list, voucher types and, in a
    ''' separate instance, the save path.
    ''' </summary>
    Dim objSr As New clsServerConnect

    ''' <summary>
    ''' Fills the pickers in a fixed order, because the destination voucher lists depend on the
    ''' destination company that is selected first.
    ''' </summary>
    Private Sub frmTTM1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the index raises cboSMOP_SelectedIndexChanged before any voucher type is loaded.
        cboMOP.SelectedIndex = 0
        Dim subQuery As String = ""
        ' For online users the company list is narrowed by the ClientID filter below; other roles
        ' see every company except the current one.
        If Role = "ONLINE" Then
            subQuery = " AND ([ClientID]='" & ClientID & "' OR [ClientID]='00000000000')"
        End If
        ' Destination Company
        Dim dt As DataTable = objSr.GetDataTable("SELECT [CompanyID],[CompanyCode] FROM [TPPSETUP].[dbo].[tblCompany] WHERE [CompanyCode]<>'" & SqlLiteral(GCompanyCode) & "'" & subQuery & " ORDER BY [CompanyID]")
        cboDestCompany.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cboDestCompany.Items.Add(New ValueDescriptionPair(dr("CompanyID"), dr("CompanyCode").ToString()))
        Next
        ' Selecting the first company raises cboDestCompany_SelectedIndexChanged, which already
        ' fills both destination voucher lists; the block below fills them again with the same
        ' queries.
        If cboDestCompany.Items.Count > 0 Then cboDestCompany.SelectedIndex = 0


        ' Source Voucher
        dt = objSr.GetDataTable("SELECT [VchTypeID],[VchType] FROM [TPP" & SqlName(GCompanyCode) & "].[dbo].[tblVchType] WHERE [ParentVoucher]='Purchase'")
        cboSVPurchase.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cboSVPurchase.Items.Add(New ValueDescriptionPair(dr("VchTypeID"), dr("VchType").ToString()))
        Next
        ' The placeholder is a plain string, not a ValueDescriptionPair; the handlers and btnSave
        ' compare the combo text against it and treat it as "nothing chosen".
        cboSVPurchase.Items.Insert(0, "-- Choose --")
        ' Selecting index 0 raises cboSVPurchase_SelectedIndexChanged, which just clears the
        ' source list because the placeholder is selected.
        cboSVPurchase.SelectedIndex = 0

        dt = objSr.GetDataTable("SELECT [VchTypeID],[VchType] FROM [TPP" & SqlName(GCompanyCode) & "].[dbo].[tblVchType] WHERE [ParentVoucher]='Sales'")
        cboSVSales.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cboSVSales.Items.Add(New ValueDescriptionPair(dr("VchTypeID"), dr("VchType").ToString()))
        Next
        cboSVSales.Items.Insert(0, "-- Choose --")
        cboSVSales.SelectedIndex = 0

        ' Destination Voucher
        ' With no other company there is no destination database to read.
        If cboDestCompany.Items.Count > 0 Then
            ' The database name is built from the selected company code, escaped with SqlName so a
            ' ']' in it cannot close the bracket.
            dt = objSr.GetDataTable("SELECT [VchTypeID],[VchType] FROM [TPP" & SqlName(cboDestCompany.Text) & "].[dbo].[tblVchType] WHERE [ParentVoucher]='Purchase'")
            cboDVPurchase.Items.Clear()
            For Each dr As DataRow In dt.Rows
                cboDVPurchase.Items.Add(New ValueDescriptionPair(dr("VchTypeID"), dr("VchType").ToString()))
            Next
            cboDVPurchase.Items.Insert(0, "-- Choose --")
            cboDVPurchase.SelectedIndex = 0

            dt = objSr.GetDataTable("SELECT [VchTypeID],[VchType] FROM [TPP" & SqlName(cboDestCompany.Text) & "].[dbo].[tblVchType] WHERE [ParentVoucher]='Sales'")
            cboDVSales.Items.Clear()
            For Each dr As DataRow In dt.Rows
                cboDVSales.Items.Add(New ValueDescriptionPair(dr("VchTypeID"), dr("VchType").ToString()))
            Next
            cboDVSales.Items.Insert(0, "-- Choose --")
            cboDVSales.SelectedIndex = 0
        End If

        ' Setting a value or bound outside the allowed range throws; the empty Catch leaves the
        ' pickers as they were and loading goes on.
        Try
            ' Both pickers are limited to the financial year held in FyStartDate and FyEndDate.
            dtpFrom.MinDate = FyStartDate
            dtpFrom.MaxDate = FyEndDate
            dtpFrom.Value = LoginDate.Date
            dtpTo.MinDate = FyStartDate
            dtpTo.MaxDate = FyEndDate
            dtpTo.Value = LoginDate
        Catch ex As Exception

        End Try

        Try
            ' Default range is a whole calendar month: a login on day 1 to 15 picks the previous
            ' month, day 16 or later the current month. A login on day 10 gives the 1st to the
            ' last day of the month before; DaysInMonth supplies 28, 29, 30 or 31.
            If LoginDate.Day < 16 Then
                Dim PrevDate As Date = LoginDate.AddMonths(-1)
                ' The date is built as "01-MM-yyyy" text and parsed with the invariant culture, so
                ' the result does not depend on regional settings.
                dtpFrom.Value = DateTime.ParseExact("01-" & PrevDate.Month.ToString("00") & "-" & PrevDate.Year, "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim Date1 As String = System.DateTime.DaysInMonth(PrevDate.Year, PrevDate.Month).ToString("00")
                dtpTo.Value = DateTime.ParseExact(Date1 & "-" & PrevDate.Month.ToString("00") & "-" & PrevDate.Year, "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)

            Else
                dtpFrom.Value = DateTime.ParseExact("01-" & LoginDate.Month.ToString("00") & "-" & LoginDate.Year, "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim Date1 As String = System.DateTime.DaysInMonth(LoginDate.Year, LoginDate.Month).ToString("00")
                dtpTo.Value = DateTime.ParseExact(Date1 & "-" & LoginDate.Month.ToString("00") & "-" & LoginDate.Year, "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)


            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub frmTTM1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the form centred over frmMain whenever it is resized; the 10 and 42 pixel offsets
        ' shift it left and up.
        Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10)
        Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42)
    End Sub

    Private Sub frmTTM1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F2 runs the same validation and save path as the Save button, and Escape closes the
        ' form.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads the sales vouchers for the chosen type, date range and payment mode; the placeholder
    ''' only empties the source list.
    ''' </summary>
    Private Sub cboSVSales_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSVSales.SelectedIndexChanged
        If cboSVSales.Text = "-- Choose --" Then
            chkSourceVoucher.Items.Clear()
        Else

            Dim subQuery As String = ""
            ' "<ALL>" leaves the payment mode unfiltered; any other text adds an exact match on
            ' [MOP].
            If cboMOP.Text <> "<ALL>" Then
                subQuery = " AND [MOP]='" & cboMOP.Text & "' "
            End If
            Dim TempDt As DateTime
            ' The end bound is moved to 23:59:59 of the "to" day, so BETWEEN includes vouchers
            ' stamped at any time on that last day.
            TempDt = dtpTo.Value.Date
            TempDt = TempDt.AddHours(23)
            TempDt = TempDt.AddMinutes(59)
            TempDt = TempDt.AddSeconds(59)
            ' Dates are concatenated as text and rows come back sorted by invoice ID, which is the
            ' order shown in the list.
            Dim query As String = "SELECT [InvId],[InvNo],[InvDate],[BillAmt] FROM [tblSales] WHERE [InvDate] BETWEEN '" & dtpFrom.Value.Date & "' AND '" & TempDt & "' AND [VchType]='" & SqlLiteral(cboSVSales.Text) & "'" & subQuery & " ORDER BY [InvID]"
            Dim dt As DataTable = obj.GetDataTable(query, False)
            chkSourceVoucher.Items.Clear()
            For Each dr As DataRow In dt.Rows
                ' Each entry keeps the ID, the raw bill amount and the date; the label shows
                ' number, date as dd-MMM-yyyy and the amount rounded to GBillAmtRound places.
                chkSourceVoucher.Items.Add(New TSListItem4(dr("InvId"), dr("InvNo").ToString() & " [" & Convert.ToDateTime(dr("InvDate")).ToString("dd-MMM-yyyy") & "] (" & Math.Round(Val(dr("BillAmt")), GBillAmtRound).ToString & ")", Val(dr("BillAmt")), dr("InvDate")))
            Next
        End If
    End Sub


    ''' <summary>
    ''' Appends the checked source vouchers to the destination list; entries already there are not
    ''' detected, so copying one voucher twice lists it twice.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim n As Integer


        For n = 0 To chkSourceVoucher.Items.Count - 1
            If chkSourceVoucher.GetItemChecked(n) = True Then
                ' A fresh TSListItem4 is built from the source entry's fields, so later changes to
                ' the source list do not affect the destination list.
                Dim Id As Int32 = DirectCast(chkSourceVoucher.Items(n), TSListItem4).Value
                Dim Name As String = DirectCast(chkSourceVoucher.Items(n), TSListItem4).Text
                Dim Amt As Double = DirectCast(chkSourceVoucher.Items(n), TSListItem4).Amt
                Dim VchDate As DateTime = DirectCast(chkSourceVoucher.Items(n), TSListItem4).VchDate
                chkDestVoucher.Items.Add(New TSListItem4(Id, Name, Amt, VchDate))
            End If
        Next

        ' The total is rebuilt from every destination entry, old and new, not only from the ones
        ' added now.
        txtDTotalValue.Text = "0"
        For i As Integer = 0 To chkDestVoucher.Items.Count - 1
            txtDTotalValue.Text = Val(txtDTotalValue.Text) + DirectCast(chkDestVoucher.Items(i), TSListItem4).Amt
        Next

        Try
            ' Bubble sort by voucher ID, ascending. For IDs 7, 3, 5 the first pass swaps 7 with 3
            ' and then 7 with 5, giving 3, 5, 7; the second pass finds nothing to swap.
            For k As Integer = 0 To chkDestVoucher.Items.Count - 2
                For I As Integer = 0 To chkDestVoucher.Items.Count - 2 - k
                    If DirectCast(chkDestVoucher.Items(I), TSListItem4).Value > DirectCast(chkDestVoucher.Items(I + 1), TSListItem4).Value Then
                        Dim tempstr As Object = chkDestVoucher.Items(I)
                        chkDestVoucher.Items(I) = chkDestVoucher.Items(I + 1)
                        chkDestVoucher.Items(I + 1) = tempstr
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Validates the choices, then for each destination entry in ID order reads the source voucher
    ''' and its related rows, gives them new IDs in the destination database and inserts them.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Only the combos of the active mode are checked; the sales and purchase pairs are
            ' validated independently.
            If rdoSales.Checked = True Then
                If cboSVSales.Text = "-- Choose --" Then
                    MsgBox("Choose Source Voucher")
                    Exit Sub
                End If
            End If

            If rdoPurchase.Checked = True Then
                If cboSVPurchase.Text = "-- Choose --" Then
                    MsgBox("Choose Source Voucher")
                    Exit Sub
                End If
            End If

            If rdoPurchase.Checked = True Then
                If cboDVPurchase.Text = "-- Choose --" Then
                    MsgBox("Choose Destination Voucher")
                    Exit Sub
                End If
            End If

            If rdoSales.Checked = True Then
                If cboDVSales.Text = "-- Choose --" Then
                    MsgBox("Choose Destination Voucher")
                    Exit Sub
                End If
            End If

            ' Copying into the same company with the same voucher type ends silently with no
            ' message and no insert.
            If cboDestCompany.Text = GCompanyCode Then
                If rdoSales.Checked = True Then
                    If cboSVSales.Text = cboDVSales.Text Then
                        Exit Sub
                    End If
                End If
                If rdoPurchase.Checked = True Then
                    If cboSVPurchase.Text = cboDVPurchase.Text Then
                        Exit Sub
                    End If
                End If
            End If

            ' The wait cursor is reset both after the loop and after the Try block, so it is
            ' restored on success and on error.
            Me.Cursor = Cursors.WaitCursor


            Try
                ' Sorting again here puts entries added in any way into ascending ID order, so
                ' vouchers are inserted in source ID order.
                For k As Integer = 0 To chkDestVoucher.Items.Count - 2
                    For I As Integer = 0 To chkDestVoucher.Items.Count - 2 - k
                        If DirectCast(chkDestVoucher.Items(I), TSListItem4).Value > DirectCast(chkDestVoucher.Items(I + 1), TSListItem4).Value Then
                            Dim tempstr As Object = chkDestVoucher.Items(I)
                            chkDestVoucher.Items(I) = chkDestVoucher.Items(I + 1)
                            chkDestVoucher.Items(I + 1) = tempstr
                        End If
                    Next
                Next
            Catch ex As Exception

            End Try

            ' Val yields 0 for empty or non-numeric text, which turns the rate discount off.
            Dim TransferRate As Double = Val(txtRateDisPer.Text)

            ' Names are escaped once here and then placed inside brackets in every query below.
            Dim DestDBName As String = SqlName("TPP" & cboDestCompany.Text)
            Dim SrcDBName As String = SqlName("TPP" & GCompanyCode)

            ' One connection object serves all reads and writes of the save; each statement is
            ' sent separately, so an exception partway through leaves the vouchers and rows
            ' already inserted in place.
            Dim Sobj As New clsServerConnect


            ' Each pass copies one voucher completely before the next one starts.
            For y As Integer = 0 To chkDestVoucher.Items.Count - 1
                Dim VNo As Integer = DirectCast(chkDestVoucher.Items(y), TSListItem4).Value

                If rdoSales.Checked = True Then

                    ' Rows(0) assumes the source voucher exists; if it is gone, the
                    ' IndexOutOfRangeException reaches the outer Catch and only its message is
                    ' shown.
                    Dim dt1 As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblSales] WHERE [InvID]=" & VNo)
                    ' The original type is kept because stock-history and account rows are matched
                    ' by it before the header is retyped.
                    Dim OVchType As String = dt1.Rows(0)("VchType").ToString()
                    ' The new invoice ID comes from the destination table and is reused below as
                    ' the parent key of detail, stock and account rows.
                    Dim VchID As Integer = Sobj.GetMaxID("[InvId]", "[" & DestDBName & "].[dbo].[tblSales]")
                    ' AN is requested for the destination voucher type and also becomes the
                    ' invoice number text.
                    Dim AN As Integer = Sobj.GetVchID("[AN]", "[" & DestDBName & "].[dbo].[tblSales]", cboDVSales.Text)
                    Dim VchNumber As String = AN.ToString()
                    dt1.Rows(0)("InvId") = VchID
                    dt1.Rows(0)("AN") = AN
                    dt1.Rows(0)("InvNo") = VchNumber.ToString()
                    dt1.Rows(0)("VchType") = cboDVSales.Text
                    ' The cast succeeds only because the validation above has ruled out the
                    ' placeholder string.
                    dt1.Rows(0)("VchTypeID") = Val(CType(cboDVSales.SelectedItem, ValueDescriptionPair).Value)
                    ' The tax mode is read from the source header and passed to CalculationS for
                    ' every line.
                    Dim TaxMode As String = dt1.Rows(0)("TaxMode").ToString()

                    Dim dt2 As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblSalesDetails] WHERE [InvID]=" & VNo)
                    ' RateDiscount
                    For k As Integer = 0 To dt2.Rows.Count - 1
                        dt2.Rows(k)("InvId") = VchID
                        ' With a rate of 10, a Rate of 100 becomes 100 - 100 * 10 / 100 = 90; the
                        ' line and header amounts are then recomputed from the new rate.
                        If TransferRate > 0 Then
                            dt2.Rows(k)("Rate") = Val(dt2.Rows(k)("Rate")) - (Val(dt2.Rows(k)("Rate")) * (TransferRate / 100))
                            ' y is passed through to SummationS, which writes the totals into row
                            ' y of the header table.
                            CalculationS(k, dt2, dt1, TaxMode, y)
                        End If
                        ' Detail lines are inserted before the header row, with the new invoice ID
                        ' already set.
                        Sobj.ExecuteQuery(Query(dt2, k, "tblSalesDetails", DestDBName))

                        ' An item master row is copied only when its ItemID is missing in the
                        ' destination; errors on that insert are swallowed, so the voucher copy
                        ' goes on.
                        If Sobj.isExist("SELECT [ItemID] FROM [" & DestDBName & "].[dbo].[tblItemMaster] WHERE [ItemID]=" & Val(dt2.Rows(k)("ItemID")) & "") = False Then
                            Dim dtItem As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblItemMaster] WHERE [ItemID]=" & Val(dt2.Rows(k)("ItemID")))
                            For m As Integer = 0 To dtItem.Rows.Count - 1
                                Try
                                    Sobj.Execute(Query(dtItem, m, "tblItemMaster", DestDBName), False)
                                Catch ex As Exception

                                End Try
                            Next
                        End If

                        ' HSN rows are matched by code text, escaped with SqlLiteral; unlike the
                        ' item insert, a failure here stops the save.
                        If Sobj.isExist("SELECT [HSNCode] FROM [" & DestDBName & "].[dbo].[tblHSN] WHERE [HSNCode]='" & SqlLiteral(dt2.Rows(k)("HSNCode").ToString()) & "'") = False Then
                            Dim dtHSN As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblHSN] WHERE [HSNCode]='" & SqlLiteral(dt2.Rows(k)("HSNCode").ToString()) & "'")

                            For m As Integer = 0 To dtHSN.Rows.Count - 1
                                Sobj.Execute(Query(dtHSN, m, "tblHSN", DestDBName), False)
                            Next
                        End If
                    Next
                    ' The header is inserted after its lines, carrying the new IDs and any totals
                    ' SummationS wrote into it.
                    Sobj.ExecuteQuery(Query(dt1, 0, "tblSales", DestDBName))

                    ' The voucher's ledger is copied when its LedgerID is missing in the
                    ' destination, so the inserted header can refer to it there.
                    If Sobj.isExist("SELECT [LedgerID] FROM [" & DestDBName & "].[dbo].[tblLedger] WHERE [LedgerID]=" & Val(dt1.Rows(0)("LedgerId")) & "") = False Then

                        Dim dtLedger As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblLedger] WHERE [LedgerID]=" & Val(dt1.Rows(0)("LedgerId")))
                        For m As Integer = 0 To dtLedger.Rows.Count - 1
                            Sobj.Execute(Query(dtLedger, m, "tblLedger", DestDBName), False)
                        Next
                    End If

                    ' Stock movements are found by original voucher type plus source ID, then
                    ' repointed to the new invoice and retyped.
                    Dim dt3 As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblStockHistory] WHERE [VchType]='" & SqlLiteral(OVchType) & "' AND [RefId]=" & VNo)
                    For k As Integer = 0 To dt3.Rows.Count - 1
                        ' A new StockHisId is requested for each row right before that row is
                        ' inserted, so every request runs after the previous row has been written.
                        Dim VchID2 As Integer = Sobj.GetMaxID("[StockHisId]", "[" & DestDBName & "].[dbo].[tblStockHistory]")
                        dt3.Rows(k)("RefId") = VchID
                        dt3.Rows(k)("StockHisId") = VchID2
                        dt3.Rows(k)("VchType") = cboDVSales.Text
                        dt3.Rows(k)("VchTypeID") = Val(CType(cboDVSales.SelectedItem, ValueDescriptionPair).Value)
                        Sobj.ExecuteQuery(Query(dt3, k, "tblStockHistory", DestDBName))
                    Next

                    ' Account postings are matched by original type in TrType and source ID in
                    ' VchId, then receive a new AccountID each in the same one-at-a-time order.
                    Dim dt4 As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblAccounts] WHERE [TrType]='" & SqlLiteral(OVchType) & "' AND [VchId]=" & VNo)
                    For k As Integer = 0 To dt4.Rows.Count - 1
                        Dim VchID3 As Integer = Sobj.GetMaxID("[AccountID]", "[" & DestDBName & "].[dbo].[tblAccounts]")
                        dt4.Rows(k)("VchId") = VchID
                        dt4.Rows(k)("AccountID") = VchID3
                        dt4.Rows(k)("TrType") = cboDVSales.Text
                        dt4.Rows(k)("VchTypeID") = Val(CType(cboDVSales.SelectedItem, ValueDescriptionPair).Value)
                        Sobj.ExecuteQuery(Query(dt4, k, "tblAccounts", DestDBName))
                    Next

                End If
                ' The purchase path follows the sales path but keys on VchId and applies no rate
                ' discount or recalculation.
                If rdoPurchase.Checked = True Then

                    Dim dt1 As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblPurchase] WHERE [VchID]=" & VNo)
                    Dim OVchType As String = dt1.Rows(0)("VchType").ToString()
                    ' The new purchase ID is the parent key for detail, stock and account rows of
                    ' this voucher.
                    Dim VchID As Integer = Sobj.GetMaxID("[VchId]", "[" & DestDBName & "].[dbo].[tblPurchase]")
                    Dim AN As Integer = Sobj.GetVchID("[AN]", "[" & DestDBName & "].[dbo].[tblPurchase]", cboDVPurchase.Text)
                    Dim VchNumber As String = AN.ToString()
                    dt1.Rows(0)("VchId") = VchID
                    dt1.Rows(0)("AN") = AN
                    dt1.Rows(0)("VchType") = cboDVPurchase.Text
                    dt1.Rows(0)("VchTypeID") = Val(CType(cboDVPurchase.SelectedItem, ValueDescriptionPair).Value)

                    Dim dt2 As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblPurchaseDetails] WHERE [VchID]=" & VNo)
                    For k As Integer = 0 To dt2.Rows.Count - 1
                        dt2.Rows(k)("VchId") = VchID
                        ' Purchase lines are inserted as read, apart from the new parent ID.
                        Sobj.ExecuteQuery(Query(dt2, k, "tblPurchaseDetails", DestDBName))
                        ' Purchases copy missing item and ledger masters but not HSN rows, and
                        ' item insert errors here are not swallowed.
                        If Sobj.isExist("SELECT [ItemID] FROM [" & DestDBName & "].[dbo].[tblItemMaster] WHERE [ItemID]=" & Val(dt2.Rows(k)("ItemID")) & "") = False Then
                            Dim dtItem As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblItemMaster] WHERE [ItemID]=" & Val(dt2.Rows(k)("ItemID")))

                            For m As Integer = 0 To dtItem.Rows.Count - 1
                                Sobj.Execute(Query(dtItem, m, "tblItemMaster", DestDBName), False)
                            Next
                        End If
                    Next
                    ' The header goes in after all of its lines.
                    Sobj.ExecuteQuery(Query(dt1, 0, "tblPurchase", DestDBName))

                    If Sobj.isExist("SELECT [LedgerID] FROM [" & DestDBName & "].[dbo].[tblLedger] WHERE [LedgerID]=" & Val(dt1.Rows(0)("LedgerId")) & "") = False Then
                        Dim dtLedger As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblLedger] WHERE [LedgerID]=" & Val(dt1.Rows(0)("LedgerId")))

                        For m As Integer = 0 To dtLedger.Rows.Count - 1
                            Sobj.Execute(Query(dtLedger, m, "tblLedger", DestDBName), False)
                        Next
                    End If

                    ' Stock rows are matched with the original purchase type before it was
                    ' overwritten in the header.
                    Dim dt3 As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblStockHistory] WHERE [VchType]='" & SqlLiteral(OVchType) & "' AND [RefId]=" & VNo)
                    For k As Integer = 0 To dt3.Rows.Count - 1
                        Dim VchID2 As Integer = Sobj.GetMaxID("[StockHisId]", "[" & DestDBName & "].[dbo].[tblStockHistory]")
                        dt3.Rows(k)("RefId") = VchID
                        dt3.Rows(k)("StockHisId") = VchID2
                        dt3.Rows(k)("VchType") = cboDVPurchase.Text
                        dt3.Rows(k)("VchTypeID") = Val(CType(cboDVPurchase.SelectedItem, ValueDescriptionPair).Value)
                        Sobj.ExecuteQuery(Query(dt3, k, "tblStockHistory", DestDBName))
                    Next

                    Dim dt4 As DataTable = Sobj.GetDataTable("SELECT * FROM  [" & SrcDBName & "].[dbo].[tblAccounts] WHERE [TrType]='" & SqlLiteral(OVchType) & "' AND [VchId]=" & VNo)
                    For k As Integer = 0 To dt4.Rows.Count - 1
                        ' Each account row gets its own new AccountID before insert, as in the
                        ' sales path.
                        Dim VchID3 As Integer = Sobj.GetMaxID("[AccountID]", "[" & DestDBName & "].[dbo].[tblAccounts]")
                        dt4.Rows(k)("VchId") = VchID
                        dt4.Rows(k)("AccountID") = VchID3
                        dt4.Rows(k)("TrType") = cboDVPurchase.Text
                        dt4.Rows(k)("VchTypeID") = Val(CType(cboDVPurchase.SelectedItem, ValueDescriptionPair).Value)
                        Sobj.ExecuteQuery(Query(dt4, k, "tblAccounts", DestDBName))
                    Next

                End If
            Next

            Me.Cursor = Cursors.Default
            ' Shown only when every selected voucher was copied without an exception.
            MsgBox("Updated")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same listing as the sales handler, over tblPurchase with VchId, VchNo and VchDate, and it
    ''' also empties the destination list.
    ''' </summary>
    Private Sub cboSVPurchase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSVPurchase.SelectedIndexChanged
        If cboSVPurchase.Text = "-- Choose --" Then
            chkSourceVoucher.Items.Clear()
        Else
            Dim subQuery As String = ""
            If cboMOP.Text <> "<ALL>" Then
                subQuery = " AND [MOP]='" & cboMOP.Text & "' "
            End If
            Dim TempDt As DateTime
            TempDt = dtpTo.Value.Date
            TempDt = TempDt.AddHours(23)
            TempDt = TempDt.AddMinutes(59)
            TempDt = TempDt.AddSeconds(59)

            Dim query As String = "SELECT [VchId],[VchNo],[VchDate],[BillAmt] FROM [tblPurchase] WHERE [VchDate] BETWEEN '" & dtpFrom.Value.Date & "' AND '" & TempDt & "' AND [VchType]='" & SqlLiteral(cboSVPurchase.Text) & "'" & subQuery & " ORDER BY [VchID]"
            Dim dt As DataTable = obj.GetDataTable(query, False)
            chkSourceVoucher.Items.Clear()
            For Each dr As DataRow In dt.Rows
                chkSourceVoucher.Items.Add(New TSListItem4(dr("VchId"), dr("VchNo").ToString() & " [" & Convert.ToDateTime(dr("VchDate")).ToString("dd-MMM-yyyy") & "] (" & Math.Round(Val(dr("BillAmt")), GBillAmtRound).ToString & ")", Val(dr("BillAmt")), dr("VchDate")))
            Next
            ' Changing the purchase source type drops any vouchers already queued for copying.
            chkDestVoucher.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The radio buttons keep only the sales or the purchase pair of voucher combos visible; both
    ''' handlers set the same four properties.
    ''' </summary>
    Private Sub rdoSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSales.CheckedChanged
        cboSVSales.Visible = rdoSales.Checked
        cboSVPurchase.Visible = rdoPurchase.Checked

        cboDVSales.Visible = rdoSales.Checked
        cboDVPurchase.Visible = rdoPurchase.Checked

    End Sub

    Private Sub rdoPurchase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPurchase.CheckedChanged
        cboSVSales.Visible = rdoSales.Checked
        cboSVPurchase.Visible = rdoPurchase.Checked

        cboDVSales.Visible = rdoSales.Checked
        cboDVPurchase.Visible = rdoPurchase.Checked

    End Sub

    Private Sub btnCopyDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Checking each item raises chkSourceVoucher_ItemCheck, so the source total follows the
    ''' select-all box.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        For i As Integer = 0 To chkSourceVoucher.Items.Count - 1
            chkSourceVoucher.SetItemChecked(i, chkSelectAll.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a T-SQL string literal: A'B becomes A''B.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Doubles closing brackets so a value can sit inside a bracketed T-SQL name: A]B becomes A]]B,
    ''' written as [A]]B].
    ''' </summary>
    Private Shared Function SqlName(ByVal value As String) As String
        Return value.Replace("]", "]]")
    End Function

    ''' <summary>
    ''' Builds an INSERT for row index of dt into DBName.dbo.tblName, listing every column of the
    ''' table in order. Decimal, Double and Int32 values go in unquoted; every other type is quoted
    ''' with quotes doubled. A row with Int32 5 and text A'B gives VALUES (5,'A''B').
    ''' </summary>
    Public Function Query(ByVal dt As DataTable, ByVal index As Integer, ByVal tblName As String, ByVal DBName As String) As String
        Dim str As String = "", str1 As String = ""
        For i As Integer = 0 To dt.Columns.Count - 1
            If i = 0 Then
                str = "[" & SqlName(dt.Columns(i).ColumnName) & "]"
            Else
                str = str & ",[" & SqlName(dt.Columns(i).ColumnName) & "]"
            End If
            ' The type is compared by full name, so other numeric types such as Int64 or Int16
            ' take the quoted branch.
            If dt.Columns(i).DataType.ToString = "System.Decimal" Or dt.Columns(i).DataType.ToString = "System.Double" Or dt.Columns(i).DataType.ToString = "System.Int32" Then
                If i = 0 Then
                    ' A null numeric becomes 0 rather than NULL.
                    If Not IsDBNull(dt.Rows(index)(i)) Then
                        str1 = dt.Rows(index)(i).ToString()
                    Else
                        ' The first column starts the list, so no leading comma is added.
                        str1 = "0"
                    End If
                Else
                    If Not IsDBNull(dt.Rows(index)(i)) Then
                        str1 = str1 & "," & dt.Rows(index)(i).ToString()
                    Else
                        str1 = str1 & ",0"
                    End If
                End If
            Else
                If i = 0 Then
                    If Not IsDBNull(dt.Rows(index)(i)) Then
                        str1 = "'" & dt.Rows(index)(i).ToString().Replace("'", "''") & "'"
                    Else
                        ' A null non-numeric value becomes an empty string, not NULL.
                        str1 = "''"
                    End If
                Else
                    If Not IsDBNull(dt.Rows(index)(i)) Then
                        str1 = str1 & ",'" & dt.Rows(index)(i).ToString().Replace("'", "''") & "'"

                    Else
                        str1 = str1 & ",''"

                    End If
                End If
            End If
        Next
        ' DBName is expected already escaped by the caller; tblName is placed in brackets as
        ' given.
        Dim FnlQuery As String = "INSERT INTO [" & DBName & "].[dbo].[" & tblName & "] (" & str & ") VALUES (" & str1 & ")"
        Return FnlQuery
    End Function

    ''' <summary>
    ''' Recomputes one sales line in dtD after its rate change, then refreshes the header totals
    ''' through SummationS.
    ''' </summary>
    Sub CalculationS(ByVal i As Integer, ByVal dtD As DataTable, ByVal dtM As DataTable, ByVal TaxMode As String, ByVal index As Integer)

        ' Gross is Qty times Rate rounded to GCurrencyRound places: Qty 2 at Rate 90 gives 180.
        dtD.Rows(i)("GrossAmt") = Math.Round((Val(dtD.Rows(i)("Qty")) * Val(dtD.Rows(i)("Rate"))), GCurrencyRound).ToString(FixCFormat)

        ' Inclusive tax: tax is taken out of the amount. With 180 and 18% in total, TaxAmt is 180
        ' * 18 / 118 = 27.457, which is 27.46 at two places, and Taxable is 152.54.
        If dtD.Rows(i)("blnTaxInc").ToString = "True" Or TaxMode = "INCL" Then
            Dim tRate As Double = Val(dtD.Rows(i)("IGSTPer")) + Val(dtD.Rows(i)("CGSTPer")) + Val(dtD.Rows(i)("SGSTPer")) + Val(dtD.Rows(i)("CessPer")) + Val(dtD.Rows(i)("CCessPer"))
            dtD.Rows(i)("Amount") = Math.Round((Val(dtD.Rows(i)("GrossAmt")) - Val(dtD.Rows(i)("iDiscount"))), GCurrencyRound).ToString(FixCFormat)
            dtD.Rows(i)("TaxAmt") = Math.Round(((Val(dtD.Rows(i)("Amount")) * tRate) / (100 + tRate)), GCurrencyRound).ToString(FixCFormat)
            dtD.Rows(i)("Taxable") = Math.Round((Val(dtD.Rows(i)("Amount")) - Val(dtD.Rows(i)("TaxAmt"))), GCurrencyRound).ToString(FixCFormat)
            ' With no tax rate the whole taxable value is counted as non-taxable.
            If tRate = 0 Then
                dtD.Rows(i)("NonTaxable") = dtD.Rows(i)("Taxable")
            Else
                dtD.Rows(i)("NonTaxable") = 0
            End If
        End If

        ' Exclusive tax: tax is added on top. With 180 and 18%, TaxAmt is 32.4 and Taxable stays
        ' 180. When a line is marked inclusive but TaxMode is "EXCL", both blocks run and these
        ' values overwrite the inclusive ones.
        If dtD.Rows(i)("blnTaxInc").ToString = "False" Or TaxMode = "EXCL" Then
            Dim tRate As Double = Val(dtD.Rows(i)("IGSTPer")) + Val(dtD.Rows(i)("CGSTPer")) + Val(dtD.Rows(i)("SGSTPer")) + Val(dtD.Rows(i)("CessPer")) + Val(dtD.Rows(i)("CCessPer"))
            dtD.Rows(i)("Amount") = Math.Round((Val(dtD.Rows(i)("GrossAmt")) - Val(dtD.Rows(i)("iDiscount"))), GCurrencyRound).ToString(FixCFormat)
            dtD.Rows(i)("TaxAmt") = Math.Round(((Val(dtD.Rows(i)("Amount")) * tRate) / 100), GCurrencyRound).ToString(FixCFormat)
            dtD.Rows(i)("Taxable") = Math.Round((Val(dtD.Rows(i)("Amount"))), GCurrencyRound).ToString(FixCFormat)
            If tRate = 0 Then
                dtD.Rows(i)("NonTaxable") = Math.Round((Val(dtD.Rows(i)("Taxable"))), GCurrencyRound).ToString(FixCFormat)
            Else
                dtD.Rows(i)("NonTaxable") = 0
            End If
        End If

        ' Each tax component is its own percentage of Taxable, rounded separately, so their sum
        ' can differ from TaxAmt by a rounding unit.
        dtD.Rows(i)("IGSTAmt") = Math.Round((Val(dtD.Rows(i)("Taxable")) * Val(dtD.Rows(i)("IGSTPer")) / 100), GCurrencyRound).ToString(FixCFormat)
        dtD.Rows(i)("CGSTAmt") = Math.Round((Val(dtD.Rows(i)("Taxable")) * Val(dtD.Rows(i)("CGSTPer")) / 100), GCurrencyRound).ToString(FixCFormat)
        dtD.Rows(i)("SGSTAmt") = Math.Round((Val(dtD.Rows(i)("Taxable")) * Val(dtD.Rows(i)("SGSTPer")) / 100), GCurrencyRound).ToString(FixCFormat)
        dtD.Rows(i)("CessAmt") = Math.Round((Val(dtD.Rows(i)("Taxable")) * Val(dtD.Rows(i)("CessPer")) / 100), GCurrencyRound).ToString(FixCFormat)
        dtD.Rows(i)("CCessAmt") = Math.Round((Val(dtD.Rows(i)("Taxable")) * Val(dtD.Rows(i)("CCessPer")) / 100), GCurrencyRound).ToString(FixCFormat)
        ' NetAmt is Taxable plus TaxAmt, rounded half away from zero: 152.54 + 27.46 = 180
        ' inclusive, 180 + 32.4 = 212.4 exclusive.
        dtD.Rows(i)("NetAmt") = Math.Round((Val(dtD.Rows(i)("Taxable")) + Val(dtD.Rows(i)("TaxAmt"))), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        ' Header totals are recomputed from every line after each line changes, so the last call,
        ' after the final line, holds the final values.
        SummationS(dtD, dtM, index)
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so the loop sums the old state; the changing
    ''' item's amount is then added or subtracted once.
    ''' </summary>
    Private Sub chkSourceVoucher_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkSourceVoucher.ItemCheck
        txtSTotalValue.Text = "0"
        For i As Integer = 0 To chkSourceVoucher.Items.Count - 1
            If chkSourceVoucher.GetItemChecked(i) = True Then
                txtSTotalValue.Text = Val(txtSTotalValue.Text) + DirectCast(chkSourceVoucher.Items(i), TSListItem4).Amt
            End If
        Next

        ' A NewValue other than Unchecked (0) counts as checked.
        If e.NewValue <> 0 Then
            txtSTotalValue.Text = Val(txtSTotalValue.Text) + DirectCast(chkSourceVoucher.Items(e.Index), TSListItem4).Amt
        Else
            txtSTotalValue.Text = Val(txtSTotalValue.Text) - DirectCast(chkSourceVoucher.Items(e.Index), TSListItem4).Amt
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        For i As Integer = 0 To chkDestVoucher.Items.Count - 1
            chkDestVoucher.SetItemChecked(i, chkSelectAll.Checked)
        Next

    End Sub

    Private Sub cboSMOP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMOP.SelectedIndexChanged
        If rdoSales.Checked = True Then
            If cboSVSales.Text = "-- Choose --" Then
                chkSourceVoucher.Items.Clear()
                Exit Sub
            Else
                Dim subQuery As String = ""
                If cboMOP.Text <> "<ALL>" Then
                    subQuery = " AND [MOP]='" & cboMOP.Text & "' "
                End If
                Dim TempDt As DateTime
                TempDt = dtpTo.Value.Date
                TempDt = TempDt.AddHours(23)
                TempDt = TempDt.AddMinutes(59)
                TempDt = TempDt.AddSeconds(59)

                Dim query As String = "SELECT [InvId],[InvNo],[InvDate],[BillAmt] FROM [tblSales] WHERE [InvDate] BETWEEN '" & dtpFrom.Value.Date & "' AND '" & TempDt & "' AND [VchType]='" & SqlLiteral(cboSVSales.Text) & "' " & subQuery & " ORDER BY [InvID]"
                Dim dt As DataTable = obj.GetDataTable(query, False)
                chkSourceVoucher.Items.Clear()
                For Each dr As DataRow In dt.Rows
                    chkSourceVoucher.Items.Add(New TSListItem4(dr("InvId"), dr("InvNo").ToString() & " [" & Convert.ToDateTime(dr("InvDate")).ToString("dd-MMM-yyyy") & "] (" & Math.Round(Val(dr("BillAmt")), GBillAmtRound).ToString & ")", Val(dr("BillAmt")), dr("InvDate")))
                Next
            End If
        End If

        If rdoPurchase.Checked = True Then
            If cboSVPurchase.Text = "-- Choose --" Then
                chkSourceVoucher.Items.Clear()
                Exit Sub
            Else
                Dim subQuery As String = ""
                If cboMOP.Text <> "<ALL>" Then
                    subQuery = " AND [MOP]='" & cboMOP.Text & "' "
                End If
                Dim TempDt As DateTime
                TempDt = dtpTo.Value.Date
                TempDt = TempDt.AddHours(23)
                TempDt = TempDt.AddMinutes(59)
                TempDt = TempDt.AddSeconds(59)

                Dim query As String = "SELECT [VchId],[VchNo],[VchDate],[BillAmt] FROM [tblPurchase] WHERE [VchDate] BETWEEN '" & dtpFrom.Value.Date & "' AND '" & TempDt & "' AND [VchType]='" & SqlLiteral(cboSVPurchase.Text) & "' " & subQuery & " ORDER BY [VchID]"
                Dim dt As DataTable = obj.GetDataTable(query, False)
                chkSourceVoucher.Items.Clear()
                For Each dr As DataRow In dt.Rows
                    chkSourceVoucher.Items.Add(New TSListItem4(dr("VchId"), dr("VchNo").ToString() & " [" & Convert.ToDateTime(dr("VchDate")).ToString("dd-MMM-yyyy") & "] (" & Math.Round(Val(dr("BillAmt")), GBillAmtRound).ToString & ")", Val(dr("BillAmt")), dr("VchDate")))
                Next
                chkDestVoucher.Items.Clear()
            End If
        End If

    End Sub

    Private Sub cboDestCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDestCompany.SelectedIndexChanged


        Dim dt As DataTable = objSr.GetDataTable("SELECT [VchTypeID],[VchType] FROM [TPP" & SqlName(cboDestCompany.Text) & "].[dbo].[tblVchType] WHERE [ParentVoucher]='Purchase'")
        cboDVPurchase.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cboDVPurchase.Items.Add(New ValueDescriptionPair(dr("VchTypeID"), dr("VchType").ToString()))
        Next
        cboDVPurchase.Items.Insert(0, "-- Choose --")
        cboDVPurchase.SelectedIndex = 0

        dt = objSr.GetDataTable("SELECT [VchTypeID],[VchType] FROM [TPP" & SqlName(cboDestCompany.Text) & "].[dbo].[tblVchType] WHERE [ParentVoucher]='Sales'")
        cboDVSales.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cboDVSales.Items.Add(New ValueDescriptionPair(dr("VchTypeID"), dr("VchType").ToString()))
        Next
        cboDVSales.Items.Insert(0, "-- Choose --")
        cboDVSales.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Running totals used only by SummationS; each call resets the line totals before
    ''' accumulating.
    ''' </summary>
    Dim Qty As Double = 0
    Dim Free As Double = 0
    Dim GrossAmt As Double = 0
    Dim TaxAmt As Double = 0
    Dim iDiscount As Double = 0
    Dim Amount As Double = 0
    Dim NetAmt As Double = 0
    Dim Total As Double = 0
    Dim Taxable As Double = 0
    Dim NonTaxable As Double = 0
    Dim CGSTAmt As Double = 0
    Dim SGSTAmt As Double = 0
    Dim IGSTAmt As Double = 0
    Dim CessAmt As Double = 0
    Dim OtherExpense As Double = 0
    Dim Discount As Double = 0
    Dim RoundOff As Double = 0

    ''' <summary>
    ''' Sums the lines of dtD into the header table dtM, writing the totals to row index while
    ''' reading the expense, discount and round-off from row 0.
    ''' </summary>
    Public Sub SummationS(ByVal dtD As DataTable, ByVal dtM As DataTable, ByVal index As Integer)

        Qty = 0
        Free = 0
        GrossAmt = 0
        TaxAmt = 0
        iDiscount = 0
        Amount = 0
        NetAmt = 0
        Total = 0

        Taxable = 0
        NonTaxable = 0
        CGSTAmt = 0
        SGSTAmt = 0
        IGSTAmt = 0
        CessAmt = 0

        For k As Integer = 0 To dtD.Rows.Count - 1
            ' Quantity totals include free units: lines of 2 plus 1 free and 3 plus 0 free give
            ' Qty 6 and Free 1.
            Qty = Qty + Val(dtD.Rows(k)("Qty")) + Val(dtD.Rows(k)("Free"))
            Free = Free + Val(dtD.Rows(k)("Free"))
            GrossAmt = GrossAmt + Val(dtD.Rows(k)("GrossAmt"))
            iDiscount = iDiscount + Val(dtD.Rows(k)("iDiscount"))
            Amount = Amount + Val(dtD.Rows(k)("Amount"))

            CGSTAmt = CGSTAmt + Val(dtD.Rows(k)("CGSTAmt"))
            SGSTAmt = SGSTAmt + Val(dtD.Rows(k)("SGSTAmt"))
            IGSTAmt = IGSTAmt + Val(dtD.Rows(k)("IGSTAmt"))
            ' Both cess amounts of a line are added into the single CessAmt total.
            CessAmt = CessAmt + Val(dtD.Rows(k)("CessAmt")) + Val(dtD.Rows(k)("CCessAmt"))
            TaxAmt = TaxAmt + Val(dtD.Rows(k)("TaxAmt"))

            ' Taxable only collects lines with a non-zero TaxPer; zero-rated lines reach the
            ' header through NonTaxable.
            If Val(dtD.Rows(k)("TaxPer")) <> 0 Then Taxable = Taxable + Val(dtD.Rows(k)("Taxable"))
            NonTaxable = NonTaxable + Val(dtD.Rows(k)("NonTaxable"))
            NetAmt = NetAmt + Val(dtD.Rows(k)("NetAmt"))
        Next

        OtherExpense = dtM.Rows(0)("OtherExpense")
        Discount = dtM.Rows(0)("Discount")
        RoundOff = dtM.Rows(0)("RoundOff")

        ' The bill amount adjusts the line net: NetAmt 212.4, OtherExpense 10, Discount 2.4,
        ' RoundOff 0 give 220.
        Total = NetAmt + OtherExpense - Discount + RoundOff


        dtM.Rows(index)("Qty") = Qty
        dtM.Rows(index)("Free") = Free
        dtM.Rows(index)("GrossAmt") = GrossAmt

        dtM.Rows(index)("iDiscount") = iDiscount
        dtM.Rows(index)("Amount") = Amount
        dtM.Rows(index)("Taxable") = Taxable
        dtM.Rows(index)("NonTaxable") = NonTaxable

        dtM.Rows(index)("CGSTAmt") = CGSTAmt
        dtM.Rows(index)("SGSTAmt") = SGSTAmt
        dtM.Rows(index)("IGSTAmt") = IGSTAmt
        dtM.Rows(index)("CessAmt") = CessAmt
        dtM.Rows(index)("TaxAmt") = TaxAmt


        dtM.Rows(index)("NetAmt") = NetAmt
        dtM.Rows(index)("BillAmt") = Total

    End Sub

    ''' <summary>
    ''' A list entry for one voucher: ID for lookup and sorting, display text, bill amount for
    ''' totals, and voucher date.
    ''' </summary>
    Class TSListItem4
        Public Value As Int32
        Public Text As String
        Public Amt As Double
        Public VchDate As DateTime

        Public Sub New(ByVal NewValue As Int32, ByVal NewText As String, ByVal NewAmt As Double, ByVal _VchDate As DateTime)
            Value = NewValue
            Text = NewText
            Amt = NewAmt
            VchDate = _VchDate
        End Sub

        ''' <summary>
        ''' Checked list boxes display an item's ToString, so the label built by the listing
        ''' handlers is what the user sees.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function

    End Class

End Class
