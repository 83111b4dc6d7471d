''' <summary>
''' Builds and opens sales reports. The node picked in trvMain decides which SQL query is composed
''' against the sales header and detail tables, and the finished query and a heading go to a new
''' frmReports window. On load the form sets defaults, limits the date pickers to the financial year
''' and starts a BackgroundWorker. That worker's DoWork hands AccessControl back to the UI thread,
''' which fills the cost center list and the filter combo boxes. Selecting a node only changes which
''' filter controls are visible. Show, or F5, reads those controls and joins their conditions with
''' the date, cancelled-flag and cost center conditions that every report uses.
''' </summary>
Public Class frmSalesReport
    Dim dtItem As DataTable
    Dim itemLoad As Boolean
    ''' <summary>
    ''' Runs when Show is clicked or F5 is pressed. Each Case builds its own SELECT by joining fixed
    ''' text with WHERE fragments taken from the visible filters, then opens the result in a fresh
    ''' frmReports. Every fragment starts with " AND ", so fragments can follow the fixed date and
    ''' cancelled-flag conditions in any order. An empty fragment simply drops that filter.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' CheckPermission is asked about the SalesReport right before any input is read. A False
        ' result returns at once, so no report window is created.
        If CheckPermission("SalesReport", 0, True) = False Then Exit Sub
        Dim strCondition, strCondition2, strSQL, strHead, sVchType As String
        Dim sCC As String = ""
        Dim isCheck As Boolean
        Dim sFromDate, sToDate As Date
        ' Collects the ids of every checked cost center into a comma list for the SQL IN clause.
        ' The first id is taken alone and each later one gets a leading comma, so the list never
        ' starts or ends with a comma. Checking ids 2 and 5 gives "2,5". isCheck records that at
        ' least one box was ticked.
        For iCount = 0 To clbCostCenter.Items.Count - 1
            If clbCostCenter.GetItemChecked(iCount) Then
                If sCC = "" Then
                    sCC = CType(clbCostCenter.Items(iCount), ValueDescriptionPair).Value
                Else
                    sCC = sCC & "," & CType(clbCostCenter.Items(iCount), ValueDescriptionPair).Value
                End If
                isCheck = True
            End If
        Next
        ' With no checked cost center sCC stays empty and every query would end with "IN ()",
        ' which SQL Server rejects. The method stops here with a message instead.
        If isCheck = False Then
            MsgBox("Please choose atleast one CostCenter")
            Exit Sub
        End If
        ' The range runs from midnight of the From day to 23:59:59 of the To day, because InvDate
        ' carries a time of day and BETWEEN includes both ends. Picking 5 March to 7 March gives 5
        ' March 00:00:00 through 7 March 23:59:59, so evening invoices of 7 March are counted.
        ' Both Date values are later joined into the SQL as text in the current culture's format.
        sFromDate = dtpFrom.Value.Date
        sToDate = dtpTo.Value.Date
        sToDate = sToDate.AddHours(23)
        sToDate = sToDate.AddMinutes(59)
        sToDate = sToDate.AddSeconds(59)
        Dim sReport As New frmReports
        Try
            ' Only the category report queries this connection directly, since it needs the child
            ' categories before it can build its filter. Every Case, that one included, passes its
            ' final SQL to the report window through LoadWindow.
            Dim con As New clsdbConnect("")
            ' The selected node's Name chooses the report. trvMain_AfterSelect uses the same names
            ' to show the filter boxes that each Case reads, so a renamed node must be changed in
            ' both Select Case blocks.
            Select Case trvMain.SelectedNode.Name
                Case "DayBookCustomer"
                    ' The customer filter is chosen by the combo's displayed text. "<ALL>" adds no
                    ' condition; otherwise the Key of the selected KeyValuePair becomes a numeric
                    ' LedgerID comparison. Testing the text first keeps the "<ALL>" entry, whose
                    ' Key is "0", out of the filter.
                    If cboCustomer.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - Customer Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [LedgerID] =" & CType(cboCustomer.SelectedItem, KeyValuePair(Of String, String)).Key
                        strHead = "Sales Report - Customer Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If

                    ' The empty Then branch means that with "<ALL>" strCondition2 is never
                    ' assigned. Visual Basic's & treats Nothing as an empty string, so the query
                    ' then has no MOP condition at all.
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    ' With "<ALL>" the report covers every voucher whose ParentVoucher is one of
                    ' the four families that AccessControl also uses to fill cboVchType. A
                    ' specific choice filters on that exact VchType, with its quotes doubled by
                    ' EscapeSql.
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If

                    Dim sCondition As String
                    ' Every report is limited to the checked cost centers. With sCC "2,5" this
                    ' becomes " AND [CostCenterId] IN (2,5) ".
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "

                    ' Returns one row per uncancelled invoice header, ordered by InvId. The
                    ' fragments come after the date condition in the order MOP, customer, voucher
                    ' type, cost center. All are joined with AND, so their order does not change
                    ' the rows returned.
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[QtySU] AS [Qty],[GrossAmt] AS [Gross Amount],[iDiscount] AS [Item Discount],[Taxable] AS [Taxable],[NonTaxable] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount]  FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " ORDER BY  [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    ' MdiParent is set before Show so the report opens as a child window inside
                    ' frmMain. Activate then brings it to the front before LoadWindow is given the
                    ' query and heading.
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "6", "", "")
                    sReport.grd.Column(2).Visible = False
                    sReport.grd.FrozenCols = 4

                ' Uses the same filters as DayBookCustomer. The query also takes the time of day
                ' out of InvDate and shows the IGST, CGST, SGST and cess amounts as separate
                ' columns. CONVERT style 108 gives hh:mm:ss, which fills VARCHAR(8) exactly, as in
                ' 14:05:30.
                Case "DayBookCustomerDetail"
                    If cboCustomer.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - Customer Wise Detail [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [LedgerID] =" & CType(cboCustomer.SelectedItem, KeyValuePair(Of String, String)).Key
                        strHead = "Sales Report - Customer Wise Detail " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If

                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],CONVERT(VARCHAR(8),[InvDate],108) AS [Time],[InvNo],[MOP],[Party] AS [Customer],[QtySU] AS [Qty],[GrossAmt] AS [Gross Amount],[iDiscount] AS [Item Discount],[Taxable] AS [Taxable],[NonTaxable] AS [Non Taxable],[IGSTAmt] AS [IGST Amount],[CGSTAmt] AS [CGST Amount],[SGSTAmt] AS [SGST Amount],[CessAmt] AS [Cess Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount]  FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " ORDER BY [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "7", "", "")
                    sReport.grd.Column(2).Visible = False
                    sReport.grd.FrozenCols = 4

                ' Uses the customer, MOP and voucher filters of DayBookCustomer, but lists every
                ' detail line instead of one row per invoice.
                Case "CustomerDaybookDetail"
                    If cboCustomer.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - Customer Wise Detail [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [LedgerID] =" & CType(cboCustomer.SelectedItem, KeyValuePair(Of String, String)).Key
                        strHead = "Sales Report - Customer Wise Detail " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If

                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    ' Joins each header to its detail lines, so an invoice with three lines gives
                    ' three rows, each repeating the header's date, party, round-off and bill
                    ' amount. Taxable is shown net of the line's NonTaxable part. A line with
                    ' Taxable 100 and NonTaxable 20 shows 80 taxable and 20 non-taxable.
                    strSQL = "SELECT [tblSales].[InvID],[tblSales].[VchType],[tblSales].[InvNo],[tblSales].[InvDate] AS [Date],[tblSales].[MOP],[tblSales].[Party] AS [Customer],[tblSales].[OtherExpense] AS [Other Expense],[tblSales].[Discount] AS [Cash Discount],[tblSales].[RoundOff],[tblSales].[BillAmt] AS [Bill Amount],[tblSales].[Narration],[tblSalesDetails].[ItemCode] AS [Item Code],[tblSalesDetails].[ItemName] AS [Item Name],[tblSalesDetails].[Qty],[tblSalesDetails].[Rate],([tblSalesDetails].[Taxable]-[tblSalesDetails].[NonTaxable]) AS [Taxable],[tblSalesDetails].[NonTaxable] AS [NonTaxable],[tblSalesDetails].[TaxPer] AS [Tax(%)],[tblSalesDetails].[CessPer] AS [Cess(%)],[tblSalesDetails].[TaxAmt] AS [Tax Amount],[tblSalesDetails].[NetAmt] AS [Net Amount] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "'" & strCondition2 & strCondition & sVchType & sCondition & " ORDER BY [tblSales].[InvID]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "6,11,12,13", "", "")
                    sReport.grd.FrozenCols = 4
                    sReport.grd.Column(2).Visible = False

                ' Uses the same customer, MOP and voucher filters as DayBookCustomer but returns
                ' daily totals instead of invoices. The column hiding and SetWindow calls of the
                ' invoice lists are not used, and only the first column is frozen.
                Case "SummaryCustomer"
                    If cboCustomer.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - Customer Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [LedgerID] =" & CType(cboCustomer.SelectedItem, KeyValuePair(Of String, String)).Key
                        strHead = "Sales Report - Customer Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    ' Totals come out as one row per day of InvDate, whatever the time of each
                    ' invoice, ordered by day.
                    strSQL = "SELECT CONVERT(DATE,[InvDate]) AS [Date],SUM([GrossAmt]) AS [Gross Amount],SUM([iDiscount]) AS [Item Discount],SUM([Taxable]) AS [Taxable Amount],SUM([NonTaxable]) AS [Non Taxable],SUM([TaxAmt]) AS [Tax Amount],SUM([NetAmt])AS [Net Amount],SUM([BillAmt]) AS [Bill Amount]  FROM  [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " GROUP BY CONVERT(DATE,[InvDate]) ORDER BY  CONVERT(DATE,[InvDate])"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "", "", "")
                    sReport.grd.FrozenCols = 1

                ' The salesman, doctor, user, agent, counter, category and manufacturer combos
                ' hold ValueDescriptionPair items, with a "<ALL>" string inserted at index 0. The
                ' Text check runs first, so the cast to ValueDescriptionPair is tried only when a
                ' real entry is selected. Casting the "<ALL>" string would throw
                ' InvalidCastException, which the Catch below would show.
                Case "DayBookSalesMan"
                    If cboSalesMan.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - SalesMan Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [SalesManID] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Sales Report - SalesMan Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[QtySU] AS [Qty],[GrossAmt] AS [Gross Amount],[iDiscount] AS [Item Discount],[Taxable] AS [Taxable],[NonTaxable] AS [Non Taxable],[IGSTAmt] AS [IGST Amount],[CGSTAmt] AS [CGST Amount],[SGSTAmt] AS [SGST Amount],[CessAmt] AS [Cess Amount],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount]  FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] between '" & sFromDate & "' and '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " ORDER BY [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "6", "", "")
                    sReport.grd.FrozenCols = 4
                    sReport.grd.Column(2).Visible = False

                ' Unlike the customer and salesman lists, the heading names the chosen doctor,
                ' taken from the combo's displayed text, and the filter compares DoctorId.
                Case "DaybookDoctorWise"
                    If cboDoctor.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - Doctor Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [DoctorId] =" & CType(cboDoctor.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Sales Report - Doctor Wise " & "[" & cboDoctor.Text & "] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[QtySU] AS [Qty],[GrossAmt] AS [Gross Amount],[iDiscount] AS [Item Discount],[Taxable] AS [Taxable],[NonTaxable] AS [Non Taxable],[IGSTAmt] AS [IGST Amount],[CGSTAmt] AS [CGST Amount],[SGSTAmt] AS [SGST Amount],[CessAmt] AS [Cess Amount],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount]  FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " ORDER BY [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "6", "", "")
                    sReport.grd.FrozenCols = 4
                    sReport.grd.Column(2).Visible = False

                ' Gives daily totals limited to the chosen salesman. The filter is built the same
                ' way as in DayBookSalesMan, and only the aggregate query differs.
                Case "SummarySalesMan"
                    If cboSalesMan.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - SalesMan Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [SalesManID] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Sales Report - SalesMan Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT CONVERT(DATE,[InvDate]) AS [Date],SUM([GrossAmt]) AS [Gross Amount],SUM([iDiscount]) AS [Item Discount],SUM([Taxable]) AS [Taxable],SUM([NonTaxable]) AS [Non Taxable],SUM([TaxAmt])AS [Tax Amount],SUM([NetAmt])AS [Net Amount],SUM([BillAmt]) AS [Bill Amount]  FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " GROUP BY CONVERT(DATE,[InvDate]) ORDER BY  CONVERT(DATE,[InvDate])"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "", "", "")
                    sReport.grd.FrozenCols = 1

                ' Gives daily totals for the chosen doctor. The DoctorId filter is the only
                ' difference from SummarySalesMan's query.
                Case "SummaryDoctorWise"
                    If cboDoctor.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - Doctor Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [DoctorId] =" & CType(cboDoctor.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Sales Report - Doctor Wise " & "[" & cboDoctor.Text & "] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT CONVERT(DATE,[InvDate]) AS [Date],SUM([GrossAmt]) AS [Gross Amount],SUM([iDiscount]) AS [Item Discount],SUM([Taxable]) AS [Taxable],SUM([NonTaxable]) AS [Non Taxable],SUM([TaxAmt]) AS [Tax Amount],SUM([NetAmt]) AS [Net Amount],SUM([BillAmt]) AS [Bill Amount] FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " GROUP BY CONVERT(DATE,[InvDate]) ORDER BY  CONVERT(DATE,[InvDate])"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "", "", "")
                    sReport.grd.FrozenCols = 1

                ' Lists invoices for the chosen login user, compared on UserID. The columns match
                ' DayBookCustomer except that Discount comes before Other Expense, and the heading
                ' names the user.
                Case "DayBookUserWise"
                    If cboUser.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - User Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [UserID] = " & CType(cboUser.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Sales Report - User Wise " & "[" & cboUser.Text & "] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[QtySU] AS [Qty],[GrossAmt] AS [Gross Amount],[iDiscount] AS [Item Discount],[Taxable] AS [Taxable],[NonTaxable] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[Discount],[OtherExpense] AS [Other Expense],[RoundOff],[BillAmt] AS [Bill Amount] FROM [tblSales] WHERE [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " ORDER BY  [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "6", "", "")
                    sReport.grd.FrozenCols = 4
                    sReport.grd.Column(2).Visible = False

                Case "DayBookUserWiseDetail"
                    If cboUser.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - User Wise Detail [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [UserID] = " & CType(cboUser.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Sales Report - User Wise Detail " & "[" & cboUser.Text & "] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    Dim strCounter As String = ""
                    ' When GCounter is True, strCounter adds a Counter column right after
                    ' Customer. Every later column then moves one place to the right in the
                    ' report.
                    If GCounter = True Then strCounter = ",[Counter]"
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],CONVERT(VARCHAR(8),[InvDate],108) AS [Time],[InvNo],[MOP],[Party] AS [Customer]" & strCounter & ",[QtySU] AS [Qty],[GrossAmt] AS [Gross Amount],[iDiscount] AS [Item Discount],[Taxable] AS [Taxable],[NonTaxable] AS [Non Taxable],[IGSTAmt] AS [IGST Amount],[CGSTAmt] AS [CGST Amount],[SGSTAmt] AS [SGST Amount],[CessAmt] AS [Cess Amount],[NetAmt] AS [Net Amount],[SalesMan],[Discount],[OtherExpense] AS [Other Expense],[RoundOff],[BillAmt] AS [Bill Amount]  FROM [tblSales] WHERE [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] between '" & sFromDate & "' and '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " ORDER BY  [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "7", "", "")
                    sReport.grd.Column(2).Visible = False
                    sReport.grd.FrozenCols = 4

                ' The agent report reads no MOP or customer filter. strCondition is never assigned
                ' in this branch, so joining it adds nothing; the agent filter travels in sAgent
                ' instead.
                Case "AgentCommission"
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sAgent As String = ""
                    If cboAgent.Text = "<ALL>" Then
                        sAgent = ""
                        strHead = "Sales Report - Agent Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        sAgent = " AND [AgentID]=" & CType(cboAgent.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Sales Report - Agent Wise " & "[" & cboAgent.Text & "] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    ' Lists each invoice's bill amount beside the commission stored on it,
                    ' CommAmt, ordered by InvId.
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[BillAmt] AS [Bill Amount],[CommAmt] AS [Commission] FROM [tblSales] WHERE [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition & sVchType & sAgent & sCondition & " ORDER BY  [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "6", "", "")
                    sReport.grd.FrozenCols = 4
                    sReport.grd.Column(2).Visible = False

                ' Shows how each bill was settled, filtered by user, MOP and voucher type.
                Case "CashBookSplit"
                    If cboUser.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Cash Book Split - User Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [UserID] = " & CType(cboUser.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Cash Book Split - User Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    ' Cash PAID adds the Cash and Balance columns of each invoice, so Cash 500 and
                    ' Balance 20 show 520. Card, UPI and credit amounts are shown as stored.
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],[InvNo],[MOP],([Cash]+[Balance]) AS [Cash PAID],[CardAmount] AS [Card PAID],[UPIAmount] AS [UPI PAID],[CreditAmt] AS [Credit],[BillAmt] AS [Bill Amount] FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " ORDER BY  [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "", "", "")
                    sReport.grd.FrozenCols = 4
                    sReport.grd.Column(2).Visible = False

                ' Gives daily totals of the settlement columns.
                Case "SummaryCashBookSplit"
                    If cboUser.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Cash Book Split - User Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [UserID] = " & CType(cboUser.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Cash Book Split - User Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    ' The day key is CONVERT style 105 text, dd-mm-yyyy. The same expression is
                    ' written in SELECT, GROUP BY and ORDER BY, because SQL Server accepts a
                    ' non-aggregated column only when it matches a grouped expression.
                    strSQL = "SELECT CONVERT(VARCHAR(10),[tblSales].[InvDate],105) AS [Date],SUM([Cash]+[Balance]) AS [Cash PAID],SUM([CardAmount]) AS [Card PAID],SUM([UPIAmount]) AS [UPI PAID],SUM([CreditAmt]) AS [Credit],SUM([BillAmt]) AS [Bill Amount] FROM [tblSales]  WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " GROUP BY CONVERT(VARCHAR(10),[tblSales].[InvDate],105) ORDER BY CONVERT(VARCHAR(10),[tblSales].[InvDate],105)"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "", "", "")
                    sReport.grd.FrozenCols = 3

                ' An empty item box stops the report with a prompt, while "<ALL>" passes and means
                ' every item. The other item reports use the same test.
                Case "DayBookItem"
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", vbInformation)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [tblSales].[VchType]='" & EscapeSql(cboVchType.Text) & "' "
                    End If
                    Dim sItem As String = ""
                    ' cboItem is bound to KeyValuePair entries whose Key is the item id, so the
                    ' chosen item becomes an ItemId comparison on the detail lines.
                    If cboItem.Text <> "<ALL>" Then sItem = " AND [tblSalesDetails].[ItemId]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strHead = "Sales Report - Item [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Dim sRate As String = ""
                    ' When MultiBatchRate is on, MRP is added to both the SELECT list and the
                    ' GROUP BY, so one item sold at two MRPs shows as two rows. The same sRate
                    ' text must reach both places, or SQL Server rejects the query for an
                    ' ungrouped column.
                    If MultiBatchRate = True Then sRate = ",[tblSalesDetails].[MRP]"
                    ' Sums detail lines per item code and name. Rate is AVG of the line rates, a
                    ' plain average not weighted by quantity. Lines of 1 at 10 and 3 at 20 show
                    ' Rate 15 with Qty 4. Taxable subtracts NonTaxable on each line before
                    ' summing.
                    strSQL = "SELECT [tblSalesDetails].[ItemCode] AS [Item Code],[tblSalesDetails].[ItemName] AS [Item Name]" & sRate & ",SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[iDiscount]) AS [Item Discount],SUM([tblSalesDetails].[Taxable]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmt]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & sItem & sVchType & sCondition & " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]" & sRate & " ORDER BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "1,2", "", "")

                ' Always groups by MRP, whatever MultiBatchRate is, so it matches DayBookItem with
                ' that setting on.
                Case "SummaryItemMRP"
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", vbInformation)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [tblSales].[VchType]='" & EscapeSql(cboVchType.Text) & "' "
                    End If
                    Dim sItem As String = ""
                    If cboItem.Text <> "<ALL>" Then sItem = " AND [tblSalesDetails].[ItemId]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strHead = "Sales Report - Item,MRP [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"

                    strSQL = "SELECT [tblSalesDetails].[ItemCode] AS [Item Code],[tblSalesDetails].[ItemName] AS [Item Name],[tblSalesDetails].[MRP],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[iDiscount]) AS [Item Discount],SUM([tblSalesDetails].[Taxable]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmt]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & sItem & sVchType & sCondition & " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName],[tblSalesDetails].[MRP] ORDER BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "1,2", "", "")

                ' Lists the items sold in the period, optionally to one customer. It has no
                ' empty-text check, since cboCustomer's text is tested only against "<ALL>".
                Case "SummaryCustomerItem"
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [tblSales].[VchType]='" & EscapeSql(cboVchType.Text) & "' "
                    End If
                    Dim sCustomer As String = ""
                    If cboCustomer.Text <> "<ALL>" Then sCustomer = " AND [tblSales].[LedgerID]=" & CType(cboCustomer.SelectedItem, KeyValuePair(Of String, String)).Key
                    ' The MOP condition is added to sCustomer, so one fragment carries both
                    ' filters. Both are qualified with tblSales because the query names two
                    ' tables.
                    If cboMOP.Text <> "<ALL>" Then sCustomer = sCustomer & " AND [tblSales].[MOP]='" & EscapeSql(cboMOP.Text) & "'"
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strHead = "Sales Report - Customer [" & cboCustomer.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    strSQL = "SELECT [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[iDiscount]) AS [Item Discount],SUM([tblSalesDetails].[Taxable]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmt]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & sCustomer & sVchType & sCondition & " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName] ORDER BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "1,2", "", "")

                ' Returns one row per invoice that contains the chosen item.
                Case "DayBookItemBill"
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [tblSales].[VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", vbInformation)
                        Exit Sub
                    End If
                    Dim sItem As String = ""
                    If cboItem.Text <> "<ALL>" Then sItem = " AND [tblSalesDetails].[ItemID]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    ' With an item chosen, only that item's lines pass the WHERE, so Qty and the
                    ' averaged PRate describe that item alone. The amount columns are the whole
                    ' invoice's header totals. Every header column in the SELECT is repeated in
                    ' GROUP BY, which folds the lines back into one row per invoice, ordered by
                    ' InvDate.
                    strSQL = "SELECT [tblSales].[InvId],[tblSales].[VchType],[tblSales].[InvDate] AS [Date],[tblSales].[InvNo],[tblSales].[MOP],[tblSales].[Party] AS [Customer],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[PRate]) AS [Rate],[tblSales].[GrossAmt] AS [Gross Amount],[tblSales].[iDiscount] AS [Item Discount],[tblSales].[TaxAmt] AS [Tax Amount],[tblSales].[NetAmt] AS [Net Amount],[tblSales].[BillAmt] As [Bill Amount] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & sItem & sVchType & sCondition & " GROUP BY  [tblSales].[InvID],[tblSales].[VchType],[tblSales].[InvNo],[tblSales].[InvDate],[tblSales].[MOP],[tblSales].[Party],[tblSales].[GrossAmt],[tblSales].[iDiscount],[tblSales].[TaxAmt],[tblSales].[NetAmt],[tblSales].[BillAmt] ORDER BY [tblSales].[InvDate]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    ' The heading is set after the query text; it only has to be ready before
                    ' LoadWindow.
                    strHead = "Sales Report - Item [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "6", "", "")
                    sReport.grd.Column(2).Visible = False

                ' Category report. With "<ALL>" it totals sales per category. With a chosen
                ' category it totals per item within that category and its direct sub-categories.
                Case "DayBookCategory"
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [tblSales].[VchType]='" & EscapeSql(cboVchType.Text) & "' "
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    If cboCategory.Text = "" Then
                        MsgBox("Please enter Category", vbInformation)
                        Exit Sub
                    End If
                    Dim sCategoryWise As String = ""
                    ' Looks up the categories whose ParentID is the chosen one and adds them to an
                    ' IN list. Choosing category 4 with children 9 and 12 builds sCatFilter
                    ' ",9,12" and the filter IN (4,9,12). With no children the equality filter set
                    ' just above stays. Only one level is added, so children of 9 or 12 are not
                    ' included.
                    If cboCategory.Text <> "<ALL>" Then
                        sCategoryWise = " AND [tblCategories].[CategoryID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value
                        ' strSQL is reused for this lookup and overwritten by the report query
                        ' below.
                        strSQL = "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [ParentID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value
                        Dim dtCat As DataTable = con.GetDataTable(strSQL, False)
                        Dim sCatFilter As String = ""
                        Dim isFound As Boolean = False
                        For Each dRow As DataRow In dtCat.Rows
                            sCatFilter = sCatFilter & "," & dRow("CategoryID").ToString
                            isFound = True
                        Next
                        If isFound = True Then
                            sCategoryWise = " AND [tblCategories].[CategoryID] IN (" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value & sCatFilter & ")"
                        End If
                    End If


                    strHead = "Sales Report - Category [" & cboCategory.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' The SELECT list and GROUP BY change together: per category for "<ALL>", per
                    ' item code and name otherwise. Both strings must name the same non-aggregated
                    ' columns.
                    Dim sCategory As String = "[tblCategories].[Category]"
                    If cboCategory.Text <> "<ALL>" Then sCategory = "[tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name]"
                    Dim sGroupBy As String = "[tblCategories].[Category]"
                    If cboCategory.Text <> "<ALL>" Then sGroupBy = "[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"

                    ' Inner joins link each detail line to its item and each item to its category.
                    ' A sold line whose item or category row is missing therefore drops out of the
                    ' totals.
                    strSQL = "SELECT " & sCategory & ",SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[iDiscount]) AS [Item Discount],SUM([tblSalesDetails].[Taxable]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmt]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount] FROM [tblSales],[tblSalesDetails],[tblItemMaster],[tblCategories] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSalesDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].CategoryId=tblCategories.CategoryId AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "'" & sCategoryWise & sVchType & sCondition & " GROUP BY " & sGroupBy
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    If cboCategory.Text <> "<ALL>" Then
                        sReport.LoadWindow(strSQL, strHead, "1,2", "", "")
                    Else
                        sReport.LoadWindow(strSQL, strHead, "1", "", "")
                    End If

                ' Manufacturer report, built like the category one but with no sub-level lookup.
                ' "<ALL>" gives one row per manufacturer; a chosen one gives its items.
                Case "DayBookMnf"
                    If cboMnf.Text = "" Then
                        MsgBox("Please enter Manufacturer", vbInformation)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [tblSales].[VchType]='" & EscapeSql(cboVchType.Text) & "' "
                    End If

                    Dim sMnfWise As String = ""
                    If cboMnf.Text <> "<ALL>" Then sMnfWise = " AND [tblMnf].[MnfID]=" & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strHead = "Sales Report - Manufacturer [" & cboMnf.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"

                    Dim sMnf As String = "[tblMnf].[Mnf] AS [Manufacturer]"
                    If cboMnf.Text <> "<ALL>" Then sMnf = "[tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name]"
                    Dim sGroupBy As String = "[tblMnf].[Mnf]"
                    If cboMnf.Text <> "<ALL>" Then sGroupBy = "[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                    ' Detail lines reach tblMnf through tblItemMaster's MnfId, so only lines whose
                    ' item has a matching manufacturer row are counted.
                    strSQL = "SELECT " & sMnf & ",SUM([tblSalesDetails].[Qty]) as Qty,avg([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[iDiscount]) AS [Item Discount],SUM([tblSalesDetails].[Taxable]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmt]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount] FROM [tblSales],[tblSalesDetails],[tblItemMaster],[tblMnf] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSalesDetails].[ItemId]=[tblItemMaster].[ItemId] AND [tblItemMaster].[MnfId]=[tblMnf].[MnfId] AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "'" & sMnfWise & sVchType & sCondition & "  GROUP BY " & sGroupBy
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    If cboMnf.Text <> "<ALL>" Then
                        sReport.LoadWindow(strSQL, strHead, "1,2", "", "")
                    Else
                        sReport.LoadWindow(strSQL, strHead, "1", "", "")
                    End If

                ' Computes gross profit per invoice. cboRate gives the name of the detail column
                ' used as the cost rate, placed between brackets in the query. The heading names
                ' the voucher type instead of a party.
                Case "BillWiseProfit"
                    strHead = "Sales Report - VchType [" & cboVchType.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [tblSales].[VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "

                    ' Each line adds Qty*Rate minus cost*Qty minus its item discount, summed per
                    ' invoice. For Qty 2, Rate 50, cost 30 and iDiscount 5 the line gives 100-60-5
                    ' = 35. With BillAmt 140 the percentage is 35*100/140 = 25. The CASE returns 0
                    ' when BillAmt is 0, so the division never runs on zero.
                    strSQL = "SELECT [tblSales].[InvID],[tblSales].[VchType],[tblSales].[InvDate] AS [Date],[tblSales].[InvNo],[tblSales].[BillAmt] AS [Bill Amount],SUM(([tblSalesDetails].[Qty]*[tblSalesDetails].[Rate]) - ([tblSalesDetails].[" & cboRate.Text & "]*[tblSalesDetails].[Qty])-[tblSalesDetails].[iDiscount])  AS [Gross Profit],CASE WHEN ([tblSales].[BillAmt])<>0 THEN (SUM(([tblSalesDetails].[Qty]*[tblSalesDetails].[Rate]) - ([tblSalesDetails].[" & cboRate.Text & "]*[tblSalesDetails].[Qty])-[tblSalesDetails].[iDiscount])*100)/([tblSales].[BillAmt]) ELSE 0 END AS [Gross Profit(%)] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvId]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' " & sVchType & sCondition & " AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' GROUP BY [tblSales].[InvID],[tblSales].[InvNo],[tblSales].[InvDate],[tblSales].[VchType],[tblSales].[BillAmt] ORDER BY [InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "", "", "7")
                    sReport.grd.Column(2).Visible = False

                ' Lists cancelled invoices only, since Cancelled is 'True' here, and ignores the
                ' MOP and party filters. The heading shows the dates through ToShortDateString
                ' rather than the picker text. Rows are ordered by InvDate, then InvId.
                Case "CancelledBills"
                    strHead = "Sales Report - Cancelled Bills [" & cboVchType.Text & "] From [" & dtpFrom.Value.Date.ToShortDateString & "] To [" & dtpTo.Value.Date.ToShortDateString & "]"
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT [InvId],[VchType],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[QtySU] AS [Qty],[GrossAmt] AS [Gross Amount],[iDiscount] AS [Item Discount],[Taxable] AS [Taxable Amount],[NonTaxable] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] FROM [tblSales] WHERE [Cancelled]='True' AND InvDate between '" & sFromDate & "' and '" & sToDate & "' " & sVchType & sCondition & " ORDER BY [InvDate],[InvId]"
                    sReport.grd.Column(1).Visible = False
                    sReport.SetWindow("Sales", cboVchType.Text)
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "6", "", "")
                    sReport.grd.Column(2).Visible = False

                ' Gives daily totals for the chosen counter, compared on CounterID. Apart from
                ' that filter the query is the one SummaryCustomer uses.
                Case "CounterWise"
                    If cboCounter.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - Counter Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND [CounterID]=" & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value
                        strHead = "Sales Report - Counter Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT CONVERT(DATE,[InvDate]) AS [Date],SUM([GrossAmt]) AS [Gross Amount],SUM([iDiscount]) AS [Item Discount],SUM([Taxable]) AS [Taxable Amount],SUM([NonTaxable]) AS [Non Taxable],SUM([TaxAmt])AS [Tax Amount],SUM([NetAmt])AS [Net Amount],SUM([BillAmt]) AS [Bill Amount]  FROM  [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " GROUP BY CONVERT(DATE,[InvDate]) ORDER BY  CONVERT(DATE,[InvDate])"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "", "", "")

                ' Ranks customers by total bill amount, highest first. Rows are keyed by the Party
                ' text rather than LedgerID, so the customer filter selects by ledger while
                ' grouping uses the name.
                Case "TopCustomer"
                    If cboCustomer.Text = "<ALL>" Then
                        strCondition = ""
                        strHead = "Sales Report - Customer Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strCondition = " AND LedgerID=" & CType(cboCustomer.SelectedItem, KeyValuePair(Of String, String)).Key
                        strHead = "Sales Report - Customer Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                    Else
                        strCondition2 = " AND [MOP]='" & cboMOP.Text & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [VchType]='" & EscapeSql(cboVchType.Text) & "'"
                    End If
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strSQL = "SELECT [Party] AS [Customer],SUM([QtySU]) AS [Qty],SUM([BillAmt]) AS [Bill Amount] FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & strCondition2 & strCondition & sVchType & sCondition & " GROUP BY [Party] ORDER BY SUM([BillAmt]) DESC"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "1", "", "")

                ' Ranks items by total quantity sold, highest first. The Amount column sums the
                ' detail lines' Amount field, not NetAmt.
                Case "TopItem"
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", vbInformation)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        sVchType = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        sVchType = " AND [tblSales].[VchType]='" & EscapeSql(cboVchType.Text) & "' "
                    End If
                    Dim sItem As String = ""
                    If cboItem.Text <> "<ALL>" Then sItem = " AND [tblSalesDetails].[ItemId]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    Dim sCondition As String
                    sCondition = " AND [CostCenterId] IN (" & sCC & ") "
                    strHead = "Sales Report - Item [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    strSQL = "SELECT [tblSalesDetails].[ItemCode] AS [Item Code],[tblSalesDetails].[ItemName] AS [Item Name],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[Amount]) AS [Amount] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & sFromDate & "' AND '" & sToDate & "' " & sItem & sVchType & sCondition & " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName] ORDER BY SUM([tblSalesDetails].[Qty]) DESC"
                    sReport.MdiParent = frmMain
                    sReport.Show()
                    sReport.Activate()
                    sReport.LoadWindow(strSQL, strHead, "1,2", "", "")

            End Select
        Catch ex As Exception
            ' Any exception from a call inside the Try, such as a failed cast or a database error,
            ' ends here as a message. The report window may already be showing by then, since Show
            ' runs before LoadWindow.
            MsgBox(ex.Message, vbInformation)
        End Try
    End Sub
    ''' <summary>
    ''' These are form-level shortcuts. Escape closes the form, and F5 runs the Show handler,
    ''' passing the key event as its EventArgs.
    ''' </summary>
    Private Sub frmSalesReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F5 Then
            btnShow_Click(sender, e)
        End If
        ' frmMain.LoadItem runs first, then AccessControl rebuilds the combos and rebinds cboItem
        ' from lstIM. Called here on the UI thread, InvokeRequired is False, so it runs directly.
        If e.KeyCode = Keys.F6 Then  'Load item
            frmMain.LoadItem()
            AccessControl()
        End If
    End Sub
    ''' <summary>
    ''' Sets selections and the node layout before the database lists arrive from the background
    ''' fill.
    ''' </summary>
    Private Sub frmSalesReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboMOP.SelectedIndex = 0
        cboTaxType.SelectedIndex = 0
        cboRate.SelectedIndex = 0
        trvMain.ExpandAll()
        ' Selecting the first child of the first root node raises AfterSelect, which sets the
        ' filter boxes for that report before the form is first shown.
        trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)
        ' A placeholder "<ALL>" gives the item and customer boxes a valid selection. It stays
        ' until AccessControl binds lists that start with their own "<ALL>" entry.
        cboItem.Items.Add("<ALL>")
        cboItem.SelectedIndex = 0
        cboCustomer.Items.Add("<ALL>")
        cboCustomer.SelectedIndex = 0
        ' Without the agent feature, the AgentCommission node is removed from under the Daybook
        ' node, so that report cannot be picked.
        If GAgent = False Then
            trvMain.Nodes("Daybook").Nodes("AgentCommission").Remove()
        End If
        ' Starts the background fill. DoWork hands AccessControl back to the UI thread through
        ' Invoke, so the fill runs once this Load handler has returned and the message loop is
        ' free.
        bw.RunWorkerAsync()
        ' Both pickers are limited to the financial year before being set to the login date. A
        ' Value outside MinDate to MaxDate throws ArgumentOutOfRangeException, so LoginDate must
        ' lie inside that year.
        dtpFrom.MinDate = FyStartDate
        dtpFrom.MaxDate = FyEndDate
        dtpTo.MinDate = FyStartDate
        dtpTo.MaxDate = FyEndDate
        dtpFrom.Value = LoginDate
        dtpTo.Value = LoginDate
    End Sub
    ''' <summary>
    ''' Only changes which filter boxes and labels are visible for the chosen report. btnShow reads
    ''' the controls' Text whether they are visible or not, so each Case there should read only the
    ''' boxes shown here. A node with no Case keeps the previous layout.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        Select Case trvMain.SelectedNode.Name
            Case "DayBookCustomer"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "DayBookCustomerDetail"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "CustomerDaybookDetail"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "SummaryCustomer"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "DayBookSalesMan"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = True
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "SalesMan :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "DaybookDoctorWise"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = True
                lblWise.Visible = True
                lblWise.Text = "Doctor :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "SummarySalesMan"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = True
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "SalesMan :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "SummaryDoctorWise"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = True
                lblWise.Visible = True
                lblWise.Text = "Doctor :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "DayBookUserWise"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "User Wise :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = True
                cboAgent.Visible = False
            Case "DayBookUserWiseDetail"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "User Wise :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = True
                cboAgent.Visible = False
            Case "CashBookSplit"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "User :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = True
                cboAgent.Visible = False
            Case "SummaryCashBookSplit"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "User :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = True
                cboAgent.Visible = False
            Case "DayBookItem"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "SummaryItemMRP"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "DayBookItemBill"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "SummaryCustomerItem"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "DayBookCategory"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = True
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Category :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "DayBookMnf"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = True
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Manufacturer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "AgentCommission"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Agent :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = True
            Case "BillWiseProfit"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = False
                lblRate.Visible = True
                cboRate.Visible = True
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "CancelledBills"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = False
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            ' The tax type box is shown only for this node, and lblMode is relabelled to match it.
            Case "DayBookTaxType"
                cboMOP.Visible = False
                lblMode.Visible = True
                lblMode.Text = "Tax Type :"
                cboTaxType.Visible = True
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = False
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "CounterWise"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Counter :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = True
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "TopCustomer"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False
            Case "TopItem"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                cboDoctor.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
                cboAgent.Visible = False

        End Select
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmSalesReport_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form over frmMain's size each time it is resized, then shifts it by fixed
        ' offsets. With frmMain 1024 wide and this form 600 wide, Left = (512-300)-7 = 205. The
        ' division gives a Double, which Visual Basic rounds when storing it into Left and Top.
        Me.Left = ((frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7
        Me.Top = ((frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 42
    End Sub
    ''' <summary>
    ''' These handlers forward every key event from the listed combos to the shared SetFocus helper,
    ''' as the handlers below do for the other controls.
    ''' </summary>
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown, cboCustomer.KeyDown, cboItem.KeyDown, cboMnf.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboMOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMOP.KeyDown, cboVchType.KeyDown, cboTaxType.KeyDown, cboSalesMan.KeyDown
        SetFocus(e)
    End Sub
    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFrom.KeyDown
        SetFocus(e)
    End Sub
    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTo.KeyDown
        SetFocus(e)
    End Sub
    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. AccessControl re-enters itself on the UI thread through Invoke,
    ''' and an exception thrown there is raised again here, so it reaches RunWorkerCompleted as
    ''' e.Error.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub
    ''' <summary>
    ''' Fills the cost center list and every filter combo from the database. Controls may be touched
    ''' only on the thread that created them, so a call from the worker re-posts itself with Invoke,
    ''' and the Else branch does the work.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            ' Uses a connection of its own, separate from btnShow's, so the method can run from
            ' Load and from F6.
            Dim con As New clsdbConnect("")
            ' Cleared first because F6 calls this method again, and the cost centers would
            ' otherwise be listed twice.
            clbCostCenter.Items.Clear()
            Dim dt As DataTable = con.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterId]", False)
            For Each dRow As DataRow In dt.Rows
                ' Group 1 gets every active cost center. Other users get only those whose id
                ' appears in the comma list GCostCenterIds. With GCostCenterIds "1,3" and active
                ' ids 1, 2 and 3, only 1 and 3 are added. Each entry starts checked, so a report
                ' can run at once.
                If UserGroupId = 1 Then
                    clbCostCenter.Items.Add(New ValueDescriptionPair(dRow("CostCenterId"), dRow("CostCenter").ToString), True)
                Else
                    Dim sCC() As String = GCostCenterIds.Split(",")
                    For Each isVal As String In sCC
                        If dRow("CostCenterId").ToString = isVal Then
                            clbCostCenter.Items.Add(New ValueDescriptionPair(dRow("CostCenterId"), dRow("CostCenter").ToString), True)
                        End If
                    Next
                End If
            Next

            ' Voucher types use the same four ParentVoucher families as the "<ALL>" filter in
            ' btnShow, with "<ALL>" added at the end of the list.
            FillItemData(cboVchType, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote')  ORDER BY [VchOrder]", True)
            cboVchType.Items.Add("<ALL>")
            ' lstCUST is shared, so "<ALL>" with Key "0" is put in front and the list is copied
            ' into a new List for the BindingSource. The entry is then removed again, so the
            ' binding starts with "<ALL>" while lstCUST goes back to its earlier contents.
            lstCUST.Insert(0, New KeyValuePair(Of String, String)("0", "<ALL>"))
            cboCustomer.DataSource = New BindingSource(New List(Of KeyValuePair(Of String, String))(lstCUST), Nothing)
            ' The combo shows each pair's Value, the customer name, while SelectedItem still
            ' yields the whole pair, whose Key btnShow uses as the LedgerID.
            cboCustomer.DisplayMember = "Value"
            cboCustomer.ValueMember = "Key"
            lstCUST.RemoveAt(0)
            ' Salesmen are employees whose Designation is exactly 'SALES MAN', and each is listed
            ' by EmpCode with EmpID as the value.
            FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", False)
            cboSalesMan.Items.Insert(0, "<ALL>")
            cboSalesMan.SelectedIndex = 0
            FillItemData(cboCounter, "SELECT [CounterID],[Counter] FROM [tblCounter]", False)
            cboCounter.Items.Insert(0, "<ALL>")
            cboCounter.SelectedIndex = 0
            ' These lists are filled with nothing selected, as the salesman and counter lists are: Mono's
            ' Items.Insert does not move a selection along, so "<ALL>" came in under the selection
            ' while the box still showed the first name, and Show failed on the cast.
            FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories]", False)
            cboCategory.Items.Insert(0, "<ALL>")
            cboCategory.SelectedIndex = 0
            FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", False)
            cboMnf.Items.Insert(0, "<ALL>")
            cboMnf.SelectedIndex = 0
            ' Lists active users by DisplayName and leaves out the two user names given in the
            ' query.
            FillItemData(cboUser, "SELECT [UserId],[DisplayName] FROM [tblUser] WHERE [Active]='True' AND [UserName]<>'trader' AND [UserName]<>'dealer'", False)
            cboUser.Items.Insert(0, "<ALL>")
            cboUser.SelectedIndex = 0
            FillItemData(cboAgent, "SELECT [AgentID],[AgentCode] FROM [tblAgent] WHERE [Active]='True'", False)
            cboAgent.Items.Insert(0, "<ALL>")
            cboAgent.SelectedIndex = 0
            FillItemData(cboDoctor, "SELECT [DoctorID],[DoctorCode] FROM [tblDoctor] WHERE [Active]='True'", False)
            cboDoctor.Items.Insert(0, "<ALL>")
            cboDoctor.SelectedIndex = 0
            ' The item box gets the same insert, copy and remove handling, using lstIM.
            lstIM.Insert(0, New KeyValuePair(Of String, String)("0", "<ALL>"))
            cboItem.DataSource = New BindingSource(New List(Of KeyValuePair(Of String, String))(lstIM), Nothing)
            cboItem.DisplayMember = "Value"
            cboItem.ValueMember = "Key"
            lstIM.RemoveAt(0)
        End If
    End Sub
    ''' <summary>
    ''' Sets every cost center to the box's new state: all checked when ticked, all cleared when
    ''' unticked.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        For iCount = 0 To clbCostCenter.Items.Count - 1
            clbCostCenter.SetItemChecked(iCount, chkSelectAll.Checked)
        Next
    End Sub
    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal; "Men's Wear"
    ''' becomes "Men''s Wear".
    ''' </summary>
    Private Function EscapeSql(ByVal sValue As String) As String
        Return sValue.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Reading e.Error.Message throws a NullReferenceException when the work finished without
    ''' error, and the empty Catch absorbs that. An exception raised inside AccessControl also ends
    ''' here, and it is shown to the user.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            Dim sTemp As String = e.Error.Message
            MsgBox(sTemp, MsgBoxStyle.Information)
        Catch ex As Exception
        End Try
    End Sub
End Class
