Imports System.Data.SqlClient

''' <summary>
''' The sales (bill amounts of the sales invoices) of every month of a period, listed in the grid
''' and drawn as a bar chart.
''' </summary>
Public Class frmGraphicalReport
    ''' <summary>
    ''' Every query ChartShow runs goes through this database helper.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ' The month list the chart draws: first day of the month, bill amount.
    Dim Months As New List(Of KeyValuePair(Of Date, Double))

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Call ChartShow()
    End Sub

    ''' <summary>
    ''' Reads the non-cancelled sales, POS and service invoices of the whole months the pickers
    ''' span. It totals their bill amounts month by month into Months, fills the grid from Months
    ''' with a total row, then has the panel repaint.
    ''' </summary>
    Sub ChartShow()
        Try
            ' Both ends widen to whole months. A From on the 15th starts at the 1st of that month,
            ' and tDate is one second before the 1st of the month after To, which is the last
            ' second of To's month.
            Dim fDate As Date = New Date(dtpFrom.Value.Year, dtpFrom.Value.Month, 1)
            Dim tDate As Date = New Date(dtpTo.Value.Year, dtpTo.Value.Month, 1).AddMonths(1).AddSeconds(-1)
            Dim dt As DataTable = obj.GetDataTable("SELECT [InvDate],[BillAmt] FROM [tblSales] WHERE [Cancelled]='False' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service') AND [InvDate] BETWEEN @FromDate AND @ToDate", False, _
                                                   New SqlParameter("@FromDate", fDate), New SqlParameter("@ToDate", tDate))
            Months.Clear()
            Dim m As Date = fDate
            ' Every month from fDate to tDate gets an entry, with 0 when it has no invoices; From
            ' on the 15th and To on the 10th two months later give three entries.
            Do While m <= tDate
                Dim MonthStart As Date = m
                Dim Amount As Double = 0
                ' Each month scans all the fetched rows and keeps those of its own year and month.
                For Each dr As DataRow In dt.Rows
                    Dim d As Date = CDate(dr("InvDate"))
                    ' Val reads the amount's text, and text that does not start with a number
                    ' counts as 0.
                    If d.Year = MonthStart.Year And d.Month = MonthStart.Month Then Amount = Amount + Val(dr("BillAmt").ToString)
                Next
                Months.Add(New KeyValuePair(Of Date, Double)(MonthStart, Amount))
                m = m.AddMonths(1)
            Loop

            ' Cutting the grid to one row drops the previous run's rows before the header is
            ' written.
            grd.Rows = 1
            grd.Cols = 3
            grd.Cell(0, 1).Text = "Month"
            grd.Cell(0, 2).Text = "Sales"
            grd.Column(1).Width = 100
            grd.Column(2).Width = 120
            grd.Column(2).Alignment = FlexCell.AlignmentEnum.RightCenter
            grd.Column(1).Locked = True
            grd.Column(2).Locked = True
            ' The header is in row 0, then one row per month, then the total in the last row:
            ' twelve months give 14 rows, with the total in row 13.
            grd.Rows = Months.Count + 2
            Dim Total As Double = 0
            For i As Integer = 0 To Months.Count - 1
                grd.Cell(i + 1, 1).Text = Months(i).Key.ToString("MMM-yyyy")
                ' Rows follow the order of Months, so the grid and the chart agree.
                grd.Cell(i + 1, 2).Text = Months(i).Value.ToString(FixCFormat)
                Total = Total + Months(i).Value
            Next
            grd.Cell(Months.Count + 1, 1).Text = "Total"
            grd.Cell(Months.Count + 1, 2).Text = Total.ToString(FixCFormat)
            ' Raises pnlChart_Paint, which draws from the Months just filled.
            pnlChart.Invalidate()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' One bar per month, its height in proportion to the largest month, the amount above it and
    ''' the month below.
    ''' </summary>
    Private Sub pnlChart_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlChart.Paint
        ' Months is empty until ChartShow fills it, and Max needs at least one item.
        If Months.Count = 0 Then Exit Sub
        Dim g As Graphics = e.Graphics
        Dim f As New Font("Tahoma", 8)
        Dim MaxAmount As Double = Months.Max(Function(p) p.Value)
        ' The base line sits 30 px above the panel's bottom, leaving room for the month names. The
        ' tallest bar reaches y = 40, leaving room for its amount above it.
        Dim BaseLine As Integer = pnlChart.Height - 30
        Dim ChartHeight As Integer = BaseLine - 40
        ' Each month gets an equal slot across the width less the 10 px margins: a 620 px panel
        ' with 12 months gives 50 px slots.
        Dim Slot As Single = CSng((pnlChart.Width - 20) / Months.Count)
        g.DrawLine(Pens.Black, 10, BaseLine, pnlChart.Width - 10, BaseLine)
        For i As Integer = 0 To Months.Count - 1
            Dim x As Single = 10 + i * Slot
            Dim h As Single = 0
            ' Bars scale to the largest month: ChartHeight 200, a month of 50,000 and a largest
            ' month of 100,000 give a 100 px bar. With no month above 0, every bar keeps height 0.
            If MaxAmount > 0 Then h = CSng(ChartHeight * Months(i).Value / MaxAmount)
            ' Each bar takes the middle 70% of its slot, with 15% on each side: 35 px wide in a 50
            ' px slot.
            g.FillRectangle(Brushes.SteelBlue, x + Slot * 0.15F, BaseLine - h, Slot * 0.7F, h)
            g.DrawString(Months(i).Key.ToString("MMM"), f, Brushes.Black, x + Slot * 0.15F, BaseLine + 4)
            ' The amount is rounded to whole units and drawn 16 px above the top of the bar.
            g.DrawString(Months(i).Value.ToString("0"), f, Brushes.Black, x + Slot * 0.15F, BaseLine - h - 16)
        Next
    End Sub

    Private Sub frmGraphicalReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The pickers open on the whole financial year.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = FyStartDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = FyEndDate
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        ' This runs after the Try, so the chart loads even when setting the pickers fails.
        Call ChartShow()
    End Sub

    Private Sub frmGraphicalReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F5 redraws from the current pickers.
        If e.KeyCode = Keys.F5 Then Call ChartShow()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmGraphicalReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form on frmMain with a 50 px upward offset; CInt rounds away the halves.
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub
End Class
