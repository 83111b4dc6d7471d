Imports System.Data.SqlClient
Imports System.Drawing.Printing

''' <summary>
''' The report viewer the report windows open: it runs the query it is given into grd, shows the
''' title, totals the amount columns in a last "Total" row, exports to Excel, shows a print preview
''' of the grid, and on a double-click opens the voucher of the row in its own form in edit mode.
''' The three column lists are 1-based grid columns, as the callers' comments and their
''' grd.Column(n) calls count them (column 1 is the first field of the query):
''' TextCols are the name columns (left aligned, the first one carries the "Total" caption),
''' SumCols are columns to total, and NoSumCols columns shown but left out of the totals (rates,
''' percentages); every other decimal column, quantities and amounts, is totalled as well.
''' </summary>
Public Class frmReports
    Dim obj As New clsdbConnect("")
    ' Set by SetWindow: the module whose vouchers the rows are ("Sales", "Order", "Purchase",
    ' "Return", "Voucher"), and the voucher type chosen in the report window ("<ALL>" when the
    ' row's own column 2 names it).
    Dim ModuleName As String = ""
    Dim VchType As String = ""
    ' Number of data rows; the total row, when there is one, follows them.
    Dim DataRows As Integer
    Dim PrintRow As Integer

    Public Sub SetWindow(ByVal _ModuleName As String, ByVal _VchType As String)
        ModuleName = _ModuleName
        VchType = _VchType
    End Sub

    Public Sub LoadWindow(ByVal Query As String, ByVal Title As String, ByVal TextCols As String, ByVal SumCols As String, ByVal NoSumCols As String, ByVal ParamArray Params() As SqlParameter)
        Try
            ShowData(obj.GetDataTable(Query, False, Params), Title, TextCols, SumCols, NoSumCols)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Public Sub LoadStock(ByVal Query As String, ByVal Title As String, ByVal TextCols As String, ByVal SumCols As String, ByVal NoSumCols As String, ByVal ParamArray Params() As SqlParameter)
        Try
            ShowData(obj.GetDataTable(Query, False, Params), Title, TextCols, SumCols, NoSumCols)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Consolidated stock of every category, item or manufacturer ("Category", "Item", "Mnf") of
    ''' the cost centres in CostCenterIds (a comma list of ids), with the columns of the single item
    ''' report of frmStockReports: Balance is the movement within the dates, Opening the stock taken
    ''' in by opening vouchers or before From.
    ''' </summary>
    Public Sub FillRowData(ByVal Kind As String, ByVal Title As String, ByVal CostCenterIds As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal SalesUnit As Boolean)
        FillStock(Nothing, Kind, Title, CostCenterIds, FromDate, ToDate, SalesUnit)
    End Sub

    ''' <summary>
    ''' The same consolidated stock for the items of one category or manufacturer (GroupId).
    ''' </summary>
    Public Sub FillGroupData(ByVal GroupId As Object, ByVal Kind As String, ByVal Title As String, ByVal CostCenterIds As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal SalesUnit As Boolean)
        FillStock(GroupId, Kind, Title, CostCenterIds, FromDate, ToDate, SalesUnit)
    End Sub

    ''' <summary>
    ''' The batch expiry report: Query lists every batch with an expiry date, and only the batches
    ''' expiring from FromDate to ToDate (whole days) are shown.
    ''' </summary>
    Public Sub FillExpData(ByVal Query As String, ByVal Title As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal Cols As String)
        Try
            Dim dt As DataTable = obj.GetDataTable(Query, False)
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                Dim ExpDate As Object = dt.Rows(i)("Exp.Date")
                If IsDBNull(ExpDate) OrElse CDate(ExpDate) < FromDate.Date OrElse CDate(ExpDate) >= ToDate.Date.AddDays(1) Then dt.Rows.RemoveAt(i)
            Next
            ShowData(dt, Title, Cols, "", "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub FillStock(ByVal GroupId As Object, ByVal Kind As String, ByVal Title As String, ByVal CostCenterIds As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal SalesUnit As Boolean)
        Try
            ' The ids come from the cost centre list as text; each is read as a number so that
            ' only numbers reach the IN list.
            Dim sCC As String = ""
            For Each sId As String In CostCenterIds.Split(","c)
                If sCC <> "" Then sCC = sCC & ","
                sCC = sCC & CInt(sId)
            Next
            Dim sName As String = "[tblItemMaster].[ItemName]"
            Dim sAlias As String = "[Item Name]"
            Dim sGroup As String = ""
            If GroupId Is Nothing Then
                If Kind = "Category" Then sName = "[tblItemMaster].[Category]" : sAlias = "[Category]"
                If Kind = "Mnf" Then sName = "[tblItemMaster].[Mnf]" : sAlias = "[Manufacturer]"
            Else
                If Kind = "Category" Then sGroup = " AND [tblItemMaster].[CategoryID]=@GroupId"
                If Kind = "Mnf" Then sGroup = " AND [tblItemMaster].[MnfID]=@GroupId"
            End If
            ' Sales Unit counts every quantity in the sales unit, as the item report does.
            Dim sUnit As String = ""
            If SalesUnit Then sUnit = "*[tblStockHistory].[Pack]"
            Dim sPeriod As String = "[tblStockHistory].[VchDate] BETWEEN @FromDate AND @ToDate"
            Dim sQuery As String = "SELECT " & sName & " AS " & sAlias & "," & _
                "SUM(CASE WHEN " & sPeriod & " THEN ([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut])" & sUnit & " ELSE 0.0 END) AS [Balance]," & _
                "SUM(CASE WHEN [tblStockHistory].[ParentVoucher]='OpeningStock' OR [tblStockHistory].[ParentVoucher]='Opening' OR [tblStockHistory].[VchDate]<@FromDate THEN [tblStockHistory].[QtyIN]" & sUnit & " ELSE 0.0 END) AS [Opening]," & _
                "SUM(CASE WHEN " & sPeriod & " AND ([tblStockHistory].[ParentVoucher]='Sales' OR [tblStockHistory].[ParentVoucher]='POS') THEN [tblStockHistory].[QtyOut]" & sUnit & " ELSE 0.0 END) AS [Sales]," & _
                "SUM(CASE WHEN " & sPeriod & " AND [tblStockHistory].[ParentVoucher]='Purchase' THEN [tblStockHistory].[QtyIN]" & sUnit & " ELSE 0.0 END) AS [Purchase]," & _
                "SUM(CASE WHEN " & sPeriod & " AND [tblStockHistory].[ParentVoucher]='SalesReturn' THEN [tblStockHistory].[QtyIN]" & sUnit & " ELSE 0.0 END) AS [Sales Return]," & _
                "SUM(CASE WHEN " & sPeriod & " AND [tblStockHistory].[ParentVoucher]='PurchaseReturn' THEN [tblStockHistory].[QtyOut]" & sUnit & " ELSE 0.0 END) AS [Purch.Return]," & _
                "SUM(CASE WHEN " & sPeriod & " THEN [tblStockHistory].[FreeQtyIN]" & sUnit & " ELSE 0.0 END) AS [Free In]," & _
                "SUM(CASE WHEN " & sPeriod & " THEN [tblStockHistory].[FreeQtyOut]" & sUnit & " ELSE 0.0 END) AS [Free Out]," & _
                "SUM(CASE WHEN " & sPeriod & " AND ([tblStockHistory].[ParentVoucher]='Production' OR [tblStockHistory].[ParentVoucher]='ReceiptNote' OR [tblStockHistory].[ParentVoucher]='PhysicalStock' OR [tblStockHistory].[ParentVoucher]='StockTransfer') THEN [tblStockHistory].[QtyIN]" & sUnit & " ELSE 0.0 END) AS [Other In]," & _
                "SUM(CASE WHEN " & sPeriod & " AND ([tblStockHistory].[ParentVoucher]='Production' OR [tblStockHistory].[ParentVoucher]='DeliveryNote' OR [tblStockHistory].[ParentVoucher]='PhysicalStock' OR [tblStockHistory].[ParentVoucher]='StockTransfer') THEN [tblStockHistory].[QtyOut]" & sUnit & " ELSE 0.0 END) AS [Other Out]" & _
                " FROM [tblStockHistory],[tblItemMaster] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblStockHistory].[CostCenterId] IN (" & sCC & ")" & sGroup & _
                " GROUP BY " & sName & " ORDER BY " & sName
            Dim dt As DataTable
            If GroupId Is Nothing Then
                dt = obj.GetDataTable(sQuery, False, New SqlParameter("@FromDate", FromDate), New SqlParameter("@ToDate", ToDate))
            Else
                dt = obj.GetDataTable(sQuery, False, New SqlParameter("@FromDate", FromDate), New SqlParameter("@ToDate", ToDate), New SqlParameter("@GroupId", CInt(GroupId)))
            End If
            ShowData(dt, Title, "1", "", "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Column i of the table goes to grid column i + 1 (column 0 is the row number). Dates show as
    ''' dd-MMM-yyyy, decimals in the currency format. The total row is added only under data rows,
    ''' so an empty result leaves the header alone.
    ''' </summary>
    Private Sub ShowData(ByVal dt As DataTable, ByVal Title As String, ByVal TextCols As String, ByVal SumCols As String, ByVal NoSumCols As String)
        Me.Text = Title
        lblTitle.Text = Title
        Dim Names() As String = TextCols.Split(","c)
        Dim Sums() As String = SumCols.Split(","c)
        Dim NoSums() As String = NoSumCols.Split(","c)
        grd.Rows = 1
        ' Setting Cols keeps the columns the caller has already hidden (column 1 holds the id).
        grd.Cols = dt.Columns.Count + 1
        DataRows = dt.Rows.Count
        If DataRows > 0 Then grd.Rows = DataRows + 2

        Dim TotalCol As Integer = 1
        If TextCols <> "" Then TotalCol = Val(Names(0))
        For j As Integer = 0 To dt.Columns.Count - 1
            Dim c As Integer = j + 1
            Dim ColType As Type = dt.Columns(j).DataType
            Dim IsDecimal As Boolean = ColType Is GetType(Double) Or ColType Is GetType(Decimal) Or ColType Is GetType(Single)
            Dim IsNumber As Boolean = IsDecimal Or ColType Is GetType(Integer) Or ColType Is GetType(Long) Or ColType Is GetType(Short)
            grd.Cell(0, c).Text = dt.Columns(j).ColumnName
            grd.Column(c).Locked = True
            If Names.Contains(c.ToString) Then
                grd.Column(c).Width = 200
                grd.Column(c).Alignment = FlexCell.AlignmentEnum.General
            ElseIf IsNumber Then
                grd.Column(c).Width = 90
                grd.Column(c).Alignment = FlexCell.AlignmentEnum.RightCenter
            Else
                grd.Column(c).Width = 90
                grd.Column(c).Alignment = FlexCell.AlignmentEnum.General
            End If

            Dim Total As Double = 0
            For i As Integer = 0 To DataRows - 1
                Dim v As Object = dt.Rows(i)(j)
                If IsDBNull(v) Then
                    grd.Cell(i + 1, c).Text = ""
                ElseIf ColType Is GetType(Date) Then
                    grd.Cell(i + 1, c).Text = CDate(v).ToString("dd-MMM-yyyy")
                ElseIf IsDecimal Then
                    grd.Cell(i + 1, c).Text = CDbl(v).ToString(FixCFormat)
                    Total = Total + CDbl(v)
                Else
                    grd.Cell(i + 1, c).Text = v.ToString
                    If IsNumber Then Total = Total + CDbl(v)
                End If
            Next

            If DataRows > 0 Then
                Dim Totalled As Boolean = IsNumber And Sums.Contains(c.ToString)
                If IsDecimal And Not Names.Contains(c.ToString) And Not NoSums.Contains(c.ToString) Then Totalled = True
                If Totalled Then grd.Cell(DataRows + 1, c).Text = Total.ToString(FixCFormat)
                grd.Cell(DataRows + 1, c).BackColor = Color.FromArgb(255, 255, 192)
            End If
        Next
        If DataRows > 0 And TotalCol >= 1 And TotalCol <= dt.Columns.Count Then grd.Cell(DataRows + 1, TotalCol).Text = "Total"
    End Sub

    ''' <summary>
    ''' Opens a saved voucher in the form its voucher family uses, in edit mode, as the
    ''' Transactions menu opens a new one.
    ''' </summary>
    Public Shared Sub OpenVoucher(ByVal _VchType As String, ByVal RefId As Integer)
        If RefId = 0 Then Exit Sub
        Dim db As New clsdbConnect("")
        Dim dt As DataTable = db.GetDataTable("SELECT [ParentVoucher] FROM [tblVchType] WHERE [VchType]=@VchType", False, New SqlParameter("@VchType", _VchType))
        If dt.Rows.Count = 0 Then Exit Sub
        Dim Parent As String = dt.Rows(0)("ParentVoucher").ToString
        If Parent = "Sales" Or Parent = "SalesOrder" Or Parent = "Quotation" Or Parent = "DeliveryNote" Or Parent = "Service" Then
            Dim f As New frmSales
            f.MdiParent = frmMain
            f.LoadWindow(_VchType, Parent, True, RefId)
            f.Show()
            f.Activate()
        End If
        If Parent = "Purchase" Or Parent = "PurchaseOrder" Or Parent = "ReceiptNote" Then
            Dim f As New frmPurchase
            f.MdiParent = frmMain
            f.LoadWindow(_VchType, Parent, True, RefId)
            f.Show()
            f.Activate()
        End If
        If Parent = "SalesReturn" Or Parent = "PurchaseReturn" Or Parent = "PhysicalStock" Then
            Dim f As New frmStockJournal
            f.MdiParent = frmMain
            f.LoadWindow(_VchType, Parent, True, RefId)
            f.Show()
            f.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Column 1 of a voucher report holds the voucher id; column 2 its voucher type when the
    ''' report was asked for "&lt;ALL&gt;" types. Reports without SetWindow open nothing.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        Try
            If ModuleName = "" Then Exit Sub
            Dim r As Integer = grd.ActiveCell.Row
            If r < 1 Or r > DataRows Then Exit Sub
            Dim sVchType As String = VchType
            If sVchType = "<ALL>" Or sVchType = "" Then sVchType = grd.Cell(r, 2).Text
            OpenVoucher(sVchType, CInt(Val(grd.Cell(r, 1).Text)))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            Dim SFD As New SaveFileDialog
            SFD.Filter = "Excel files (*.XLS)|*.xls"
            SFD.FileName = "Report"
            If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                grd.ReportTitles.Clear()
                grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New Font("Georgia", 20, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New Font("Times New Roman", 12, FontStyle.Bold), HorizontalAlignment.Center, Color.Black, True, 0))
                grd.ExportToExcel(SFD.FileName, False, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the report on the default printer; a printer's error is shown.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Dim pd As New PrintDocument
            pd.DocumentName = Me.Text
            pd.DefaultPageSettings.Landscape = True
            AddHandler pd.BeginPrint, Sub() PrintRow = 1
            AddHandler pd.PrintPage, Sub(s As Object, ev As PrintPageEventArgs) ev.HasMorePages = DrawPage(ev.Graphics, ev.MarginBounds)
            pd.Print()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the pages as they print, landscape A4 at 100 dots an inch, in frmReportPreview. The
    ''' pages are drawn here rather than through PrintPreviewDialog, which needs an installed printer.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            Dim frm As New frmReportPreview
            frm.Text = "Print Preview - " & Me.Text
            frm.ClientSize = New Size(1210, Math.Min(870, Screen.PrimaryScreen.WorkingArea.Height - 40))
            PrintRow = 1
            Dim More As Boolean = True
            Do While More
                Dim bmp As New Bitmap(1169, 827)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    More = DrawPage(g, New Rectangle(50, 50, 1069, 727))
                End Using
                frm.AddPage(bmp)
            Loop
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the company name, the title and as many grid rows as fit in Bounds, the visible
    ''' columns scaled to its width, from PrintRow on; the header row repeats on every page. True
    ''' when rows are left for another page.
    ''' </summary>
    Private Function DrawPage(ByVal g As Graphics, ByVal Bounds As Rectangle) As Boolean
        Dim fTitle As New Font("Times New Roman", 14, FontStyle.Bold)
        Dim fHead As New Font("Tahoma", 8, FontStyle.Bold)
        Dim fCell As New Font("Tahoma", 8)
        Dim y As Single = Bounds.Top
        g.DrawString(GCompanyName, fTitle, Brushes.Black, Bounds.Left, y)
        y = y + fTitle.GetHeight(g) + 2
        g.DrawString(Me.Text, fHead, Brushes.Black, Bounds.Left, y)
        y = y + fHead.GetHeight(g) + 8

        Dim PrintCols As New List(Of Integer)
        Dim GridWidth As Integer = 0
        For c As Integer = 1 To grd.Cols - 1
            If grd.Column(c).Visible Then PrintCols.Add(c) : GridWidth = GridWidth + grd.Column(c).Width
        Next
        If PrintCols.Count = 0 Then Return False
        Dim sc As Single = CSng(Bounds.Width / GridWidth)
        Dim h As Single = fCell.GetHeight(g) + 4
        Dim fmtRight As New StringFormat With {.Alignment = StringAlignment.Far, .Trimming = StringTrimming.EllipsisCharacter}
        Dim fmtLeft As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter}
        Dim DrawRow = Sub(r As Integer)
                          Dim x As Single = Bounds.Left
                          For Each c As Integer In PrintCols
                              Dim w As Single = grd.Column(c).Width * sc
                              Dim fmt As StringFormat = fmtLeft
                              If r > 0 And grd.Column(c).Alignment = FlexCell.AlignmentEnum.RightCenter Then fmt = fmtRight
                              g.DrawString(grd.Cell(r, c).Text, If(r = 0, fHead, fCell), Brushes.Black, New RectangleF(x + 2, y + 2, w - 4, h - 2), fmt)
                              x = x + w
                          Next
                          g.DrawLine(Pens.Gray, Bounds.Left, y + h, Bounds.Right, y + h)
                          y = y + h
                      End Sub

        DrawRow(0)
        Do While PrintRow <= grd.Rows - 1
            If y + h > Bounds.Bottom Then Return True
            DrawRow(PrintRow)
            PrintRow = PrintRow + 1
        Loop
        Return False
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmReports_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Placed at the top left of the main window's client area: the grid needs the width.
        Me.Location = New Point(0, 0)
    End Sub
End Class
