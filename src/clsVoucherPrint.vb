Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO

' The printed form of a voucher of frmSales, frmPurchase or frmStockJournal, for frmSTDPrint (A4),
' frmRollPrint (80 mm roll) and frmLinePrint (plain text lines). The caller is read late-bound
' through the public members the three share: grd, txtInvNo, dtpDate, txtParty, cboMOP, VchType
' and the totals. Grid columns are found by their header text, so one layout serves all three.
' A layout is a table of columns (Field = grid header, Caption, Width in parts of the line), read
' from the template Resources\<company>\<VchType>_<scheme>.xml that frmSales writes when there is
' one, else the scheme's default; a layout column the caller's grid lacks is left out.
Public Class clsVoucherPrint
    Public Caller As Object
    Public Scheme As String
    Public Layout As DataTable
    ' Every text drawn on the pages, in order: what the preview shows, readable without the image.
    Public PrintedText As New List(Of String)

    Dim Company, CompanyAddress, CompanyGSTIN As String
    ' The bill message of Utilities > Message, printed under the bill while Print Message is on.
    Dim Message As String = ""
    Dim Cols As New List(Of Object())
    Dim Row, PageNo As Integer
    Dim fntTitle, fntHead, fntBody, fntBold As Font

    Public Sub New(ByVal _Caller As Object, ByVal _Scheme As String)
        Caller = _Caller
        Scheme = _Scheme
        Dim Narrow As Boolean = (Scheme = "ThermalWSPrint")
        fntTitle = New Font("Arial", If(Narrow, 10, 16), FontStyle.Bold)
        fntHead = New Font("Arial", If(Narrow, 8, 11), FontStyle.Bold)
        fntBody = New Font("Arial", If(Narrow, 7, 9))
        fntBold = New Font("Arial", If(Narrow, 7, 9), FontStyle.Bold)
        Company = GCompanyName
        CompanyAddress = ""
        CompanyGSTIN = ""
        Try
            Dim dt As DataTable = New clsdbConnect("").GetDataTable("SELECT [CompanyName],[Address],[GSTIN] FROM [tblCompanyMaster] WHERE [CompanyCode]=@Code", False, New SqlParameter("@Code", GCompanyCode))
            For Each dr As DataRow In dt.Rows
                If dr("CompanyName").ToString <> "" Then Company = dr("CompanyName").ToString
                CompanyAddress = dr("Address").ToString
                CompanyGSTIN = dr("GSTIN").ToString
            Next
        Catch ex As Exception
        End Try
        If GPrintMessage Then Message = GetSettings("Message")
        LoadLayout()
    End Sub

    Public ReadOnly Property TemplateFile As String
        Get
            Return TemplateFolder & "\" & Caller.VchType & "_" & Scheme & ".xml"
        End Get
    End Property

    Private ReadOnly Property TemplateFolder As String
        Get
            Return Application.StartupPath & "\Resources\" & GCompanyCode
        End Get
    End Property

    Public Sub LoadLayout()
        Layout = Nothing
        Try
            If File.Exists(TemplateFile) Then
                Dim ds As New DataSet
                ds.ReadXml(TemplateFile)
                If ds.Tables.Contains("Column") Then
                    If ds.Tables("Column").Columns.Contains("Field") And ds.Tables("Column").Columns.Contains("Caption") And ds.Tables("Column").Columns.Contains("Width") Then Layout = ds.Tables("Column")
                End If
            End If
        Catch ex As Exception
        End Try
        If Layout Is Nothing Then Layout = DefaultLayout()
    End Sub

    ''' <summary>
    ''' Writes the layout as the template of this voucher type and scheme.
    ''' </summary>
    Public Sub SaveLayout()
        If Not Directory.Exists(TemplateFolder) Then Directory.CreateDirectory(TemplateFolder)
        Dim ds As New DataSet("Layout")
        Dim dt As DataTable = Layout.Copy()
        dt.TableName = "Column"
        ds.Tables.Add(dt)
        ds.WriteXml(TemplateFile)
    End Sub

    ' A purchase prints its P.Rate and a stock journal its Qty IN / Qty Out, as their grids name
    ' them; each caller has only one of the alternatives.
    Private Function DefaultLayout() As DataTable
        Dim dt As New DataTable("Column")
        dt.Columns.Add("Field")
        dt.Columns.Add("Caption")
        dt.Columns.Add("Width")
        Dim Items As String
        If Scheme = "ThermalWSPrint" Then
            Items = "Item Name,Item,44;Qty,Qty,14;Qty IN,Qty,14;Qty Out,Qty,14;Rate,Rate,20;P.Rate,Rate,20;Net Amount,Amount,22"
        ElseIf Scheme = "RETAIL" Then
            Items = "SlNo,No,6;Item Name,Item,46;Qty,Qty,10;Qty IN,Qty,10;Qty Out,Qty,10;Rate,Rate,14;P.Rate,Rate,14;Net Amount,Amount,18"
        Else
            Items = "SlNo,No,6;Item Name,Item,34;HSN Code,HSN,10;Qty,Qty,8;Qty IN,Qty,8;Qty Out,Qty,8;MRP,MRP,12;Rate,Rate,12;P.Rate,Rate,12;Net Amount,Amount,16"
        End If
        For Each s As String In Items.Split(";")
            dt.Rows.Add(s.Split(","))
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Starts a new print: the layout columns found in the caller's grid, as (grid column, caption,
    ''' share of the line), and the first line and page.
    ''' </summary>
    Public Sub Reset()
        PrintedText.Clear()
        Row = 1
        PageNo = 0
        Cols.Clear()
        Dim Total As Double = 0
        For Each dr As DataRow In Layout.Rows
            Dim c As Integer = -1
            If dr("Field").ToString = "SlNo" Then c = 0
            For i As Integer = 1 To Caller.grd.Cols - 1
                If c = -1 And Caller.grd.Cell(0, i).Text.Trim.ToUpper = dr("Field").ToString.Trim.ToUpper Then c = i
            Next
            If c >= 0 And Val(dr("Width")) > 0 Then
                Cols.Add(New Object() {c, dr("Caption").ToString, Val(dr("Width"))})
                Total = Total + Val(dr("Width"))
            End If
        Next
        For Each col As Object() In Cols
            col(2) = col(2) / Total
        Next
    End Sub

    ' The text of a caller's control, or "" when the caller has no such control.
    Private Function Field(ByVal Name As String) As String
        Try
            Return CallByName(CallByName(Caller, Name, CallType.Get), "Text", CallType.Get) & ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function Cell(ByVal r As Integer, ByVal c As Integer) As String
        If c = 0 Then Return r.ToString
        Return Caller.grd.Cell(r, c).Text
    End Function

    Private Function Party() As String
        If Field("txtParty") = "" Then Return "CASH"
        Return Field("txtParty")
    End Function

    ' The totals under the lines: the bill total always, the rest when they are not zero.
    Private Function Totals() As List(Of String())
        Dim t As New List(Of String())
        For Each s As String In "Tax Amount,lblTaxAmt;CGST,lblCGSTAmt;SGST,lblSGSTAmt;IGST,lblIGSTAmt;Cess,lblCessAmt;Net Amount,lblNetAmt;Other Expense,txtOtherExpense;Freight,txtFreightCharge;Discount,txtDiscount;Round Off,txtRoundOff".Split(";")
            Dim p() As String = s.Split(",")
            If Val(Field(p(1))) <> 0 Then t.Add(New String() {p(0), Val(Field(p(1))).ToString("0.00")})
        Next
        t.Add(New String() {"Total", Val(Field("lblTotal")).ToString("0.00")})
        Return t
    End Function

    ''' <summary>
    ''' Draws one piece of text into r and keeps it in PrintedText.
    ''' </summary>
    Private Sub Text(ByVal g As Graphics, ByVal s As String, ByVal f As Font, ByVal r As RectangleF, ByVal Align As StringAlignment)
        If s = "" Then Exit Sub
        Dim sf As New StringFormat
        sf.Alignment = Align
        sf.Trimming = StringTrimming.EllipsisCharacter
        sf.FormatFlags = StringFormatFlags.NoWrap
        g.DrawString(s, f, Brushes.Black, r, sf)
        PrintedText.Add(s)
    End Sub

    ' One line of text across the page, left, centre or right; returns the y below it (an empty
    ' text takes no line).
    Private Function Line(ByVal g As Graphics, ByVal s As String, ByVal f As Font, ByVal b As Rectangle, ByVal y As Single, ByVal Align As StringAlignment) As Single
        If s = "" Then Return y
        Text(g, s, f, New RectangleF(b.Left, y, b.Width, f.GetHeight(g)), Align)
        Return y + f.GetHeight(g) + 2
    End Function

    Private Function Rule(ByVal g As Graphics, ByVal b As Rectangle, ByVal y As Single) As Single
        g.DrawLine(Pens.Black, b.Left, y + 2, b.Right, y + 2)
        Return y + 6
    End Function

    ' The columns of one grid row (or of the header when r = 0) across the line.
    Private Function GridLine(ByVal g As Graphics, ByVal b As Rectangle, ByVal y As Single, ByVal r As Integer) As Single
        Dim x As Single = b.Left
        Dim f As Font = If(r = 0, fntBold, fntBody)
        For Each col As Object() In Cols
            Dim w As Single = b.Width * col(2)
            Dim s As String = If(r = 0, col(1), Cell(r, col(0)))
            ' Numbers (and their headers) stand right, names left.
            Dim AlignRight As Boolean = Caller.grd.Rows > 2 And col(0) <> 0
            If AlignRight Then AlignRight = IsNumeric(Cell(Math.Max(r, 1), col(0)))
            Text(g, s, f, New RectangleF(x + 1, y, w - 2, f.GetHeight(g)), If(AlignRight, StringAlignment.Far, StringAlignment.Near))
            x = x + w
        Next
        Return y + f.GetHeight(g) + 3
    End Function

    ' Company, voucher title, party and number/date: the head of the first page.
    Private Function Head(ByVal g As Graphics, ByVal b As Rectangle, ByVal y As Single) As Single
        Dim Narrow As Boolean = (Scheme = "ThermalWSPrint")
        y = Line(g, Company, fntTitle, b, y, StringAlignment.Center)
        y = Line(g, CompanyAddress, fntBody, b, y, StringAlignment.Center)
        If CompanyGSTIN <> "" Then y = Line(g, "GSTIN : " & CompanyGSTIN, fntBody, b, y, StringAlignment.Center)
        y = Line(g, Caller.Text, fntHead, b, y, StringAlignment.Center)
        y = Rule(g, b, y)
        Dim PartyText As New List(Of String)
        Dim VchText As New List(Of String)
        PartyText.Add("To : " & Party())
        If Field("txtAddress") <> "" Then PartyText.Add(Field("txtAddress"))
        If Field("txtPartyGSTIN") <> "" Then PartyText.Add("GSTIN : " & Field("txtPartyGSTIN"))
        VchText.Add("No : " & Field("txtInvNo"))
        VchText.Add("Date : " & CDate(Caller.dtpDate.Value).ToString("dd-MMM-yyyy"))
        If Field("cboMOP") <> "" Then VchText.Add("MOP : " & Field("cboMOP"))
        If Narrow Then
            ' The roll is too narrow for two blocks side by side.
            For Each s As String In VchText.Concat(PartyText)
                y = Line(g, s, fntBody, b, y, StringAlignment.Near)
            Next
        Else
            Dim h As Single = fntBody.GetHeight(g) + 2
            For i As Integer = 0 To Math.Max(PartyText.Count, VchText.Count) - 1
                If i < PartyText.Count Then Text(g, PartyText(i), fntBody, New RectangleF(b.Left, y, b.Width * 0.6, h), StringAlignment.Near)
                If i < VchText.Count Then Text(g, VchText(i), fntBody, New RectangleF(b.Left + b.Width * 0.6, y, b.Width * 0.4, h), StringAlignment.Far)
                y = y + h
            Next
        End If
        Return Rule(g, b, y)
    End Function

    ' Totals, the total in words, the bill message and the signature line under the last line of
    ' the bill.
    Private Function Foot(ByVal g As Graphics, ByVal b As Rectangle, ByVal y As Single) As Single
        y = Rule(g, b, y)
        Dim h As Single = fntBody.GetHeight(g) + 2
        Text(g, "Qty : " & Field("lblQty"), fntBody, New RectangleF(b.Left, y, b.Width / 2, h), StringAlignment.Near)
        For Each t As String() In Totals()
            Dim f As Font = If(t(0) = "Total", fntHead, fntBody)
            Text(g, t(0) & " :", f, New RectangleF(b.Left + b.Width * 0.4, y, b.Width * 0.35, f.GetHeight(g)), StringAlignment.Far)
            Text(g, t(1), f, New RectangleF(b.Left + b.Width * 0.75, y, b.Width * 0.25, f.GetHeight(g)), StringAlignment.Far)
            y = y + f.GetHeight(g) + 2
        Next
        y = Rule(g, b, y)
        y = Line(g, InWords(Val(Field("lblTotal"))), fntBody, b, y, StringAlignment.Near)
        If Field("txtNarration") <> "" Then y = Line(g, Field("txtNarration"), fntBody, b, y, StringAlignment.Near)
        For Each s As String In MessageLines()
            y = Line(g, s, fntBody, b, y, StringAlignment.Center)
        Next
        y = y + h
        Return Line(g, "For " & Company, fntBold, b, y, StringAlignment.Far)
    End Function

    ''' <summary>
    ''' Draws the next page into b and says whether more pages follow. The head stands on the first
    ''' page, the column heads on every page with lines, the totals after the last line.
    ''' </summary>
    Public Function DrawPage(ByVal g As Graphics, ByVal b As Rectangle, Optional ByRef Used As Single = 0) As Boolean
        PageNo = PageNo + 1
        Dim y As Single = b.Top
        If PageNo = 1 Then y = Head(g, b, y)
        Dim Last As Integer = Caller.grd.Rows - 2
        Dim RowH As Single = fntBody.GetHeight(g) + 3
        Dim FootH As Single = (Totals().Count + 6 + MessageLines().Length) * (fntHead.GetHeight(g) + 2)
        Dim Printed As Integer = 0
        If Row <= Last Then y = GridLine(g, b, y, 0)
        Do While Row <= Last
            If y + RowH > b.Bottom And Printed > 0 Then Exit Do
            ' The last line goes over to a new page when the totals would not fit under it.
            If Row = Last And y + RowH + FootH > b.Bottom And Printed > 0 Then Exit Do
            y = GridLine(g, b, y, Row)
            Row = Row + 1
            Printed = Printed + 1
        Loop
        If Row <= Last Then
            Used = y
            Return True
        End If
        y = Foot(g, b, y)
        Used = y
        Return False
    End Function

    ''' <summary>
    ''' The voucher as plain text lines of the given width, for a line printer.
    ''' </summary>
    Public Function TextLines(ByVal Width As Integer) As List(Of String)
        Dim l As New List(Of String)
        Dim Centre = Function(s As String) Space(Math.Max((Width - s.Length) \ 2, 0)) & s
        Dim Pad = Function(s As String, w As Integer, AlignRight As Boolean) If(s.Length > w, s.Substring(0, w), If(AlignRight, s.PadLeft(w), s.PadRight(w)))
        Reset()
        l.Add(Centre(Company))
        If CompanyAddress <> "" Then l.Add(Centre(CompanyAddress))
        If CompanyGSTIN <> "" Then l.Add(Centre("GSTIN : " & CompanyGSTIN))
        l.Add(Centre(Caller.Text))
        l.Add(New String("-"c, Width))
        l.Add(Pad("No : " & Field("txtInvNo"), Width \ 2, False) & Pad("Date : " & CDate(Caller.dtpDate.Value).ToString("dd-MM-yyyy"), Width - Width \ 2, True))
        l.Add("To : " & Party())
        l.Add(New String("-"c, Width))
        ' Item name takes what the four number columns leave.
        Dim Num As Integer = 12
        l.Add(Pad("No", 4, False) & Pad("Item", Width - 4 - 4 * Num, False) & Pad("Qty", Num, True) & Pad("Rate", Num, True) & Pad("MRP", Num, True) & Pad("Amount", Num, True))
        l.Add(New String("-"c, Width))
        Dim cItem As Integer = HeadCol("Item Name"), cQty As Integer = HeadCol("Qty"), cRate As Integer = HeadCol("Rate"), cMRP As Integer = HeadCol("MRP"), cNet As Integer = HeadCol("Net Amount")
        If cQty < 0 Then cQty = HeadCol("Qty Out")
        If cQty < 0 Then cQty = HeadCol("Qty IN")
        If cRate < 0 Then cRate = HeadCol("P.Rate")
        For r As Integer = 1 To Caller.grd.Rows - 2
            l.Add(Pad(r.ToString, 4, False) & Pad(GridText(r, cItem), Width - 4 - 4 * Num, False) & Pad(GridText(r, cQty), Num, True) & Pad(GridText(r, cRate), Num, True) & Pad(GridText(r, cMRP), Num, True) & Pad(GridText(r, cNet), Num, True))
        Next
        l.Add(New String("-"c, Width))
        For Each t As String() In Totals()
            l.Add(Pad(t(0) & " : " & t(1), Width, True))
        Next
        l.Add(New String("-"c, Width))
        l.Add(InWords(Val(Field("lblTotal"))))
        If Field("txtNarration") <> "" Then l.Add(Field("txtNarration"))
        For Each s As String In MessageLines()
            If s <> "" Then l.Add(Centre(s))
        Next
        Return l
    End Function

    Private Function MessageLines() As String()
        Return Message.Replace(vbCr, "").Split(vbLf)
    End Function

    Private Function HeadCol(ByVal Header As String) As Integer
        For i As Integer = 1 To Caller.grd.Cols - 1
            If Caller.grd.Cell(0, i).Text.Trim.ToUpper = Header.ToUpper Then Return i
        Next
        Return -1
    End Function

    Private Function GridText(ByVal r As Integer, ByVal c As Integer) As String
        If c < 0 Then Return ""
        Return Caller.grd.Cell(r, c).Text
    End Function
End Class
