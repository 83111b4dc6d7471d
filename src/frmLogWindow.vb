Imports System.Data.SqlClient

''' <summary>
''' The audit rows clsdbConnect.Log writes (voucher created, edited, cancelled) in a period.
''' </summary>
Public Class frmLogWindow
    Dim obj As New clsdbConnect("")

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Call LogShow()
    End Sub

    Sub LogShow()
        Try
            ' The From date starts at midnight; BETWEEN takes in both ends.
            Dim fDate As Date = dtpFrom.Value.Date
            ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
            Dim tDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
            Dim ds As New DataSet
            ' LogDate is selected twice, as Date and as Time, so the loop below can format each
            ' alias its own way.
            ds.Tables.Add(obj.GetDataTable("SELECT [LogDate] AS [Date],[LogDate] AS [Time],[UserName] AS [User],[Action],[Description],[SystemName] AS [System] FROM [tblLog] WHERE [LogDate] BETWEEN @FromDate AND @ToDate ORDER BY [LogDate]", False, _
                                           New SqlParameter("@FromDate", fDate), New SqlParameter("@ToDate", tDate)))
            ' Column 0 is the grid's header column, so field i goes to column i + 1.
            grd.Cols = 2
            ' x counts rows since the window last handled its messages.
            Dim i, x As Integer
            For i = 0 To ds.Tables(0).Columns.Count - 1
                grd.Cell(0, i + 1).Text = ds.Tables(0).Columns(i).Caption
                grd.Column(i + 1).Locked = True
                ' The grid starts at 2 columns and gains one per field, so six fields end with 8
                ' columns, one past the last field.
                grd.Cols = grd.Cols + 1
            Next
            ' Setting Rows back to 2 drops the rows of any earlier Show before the new rows are
            ' written.
            grd.Rows = 2
            ' Widths are set by position and fit the SELECT order: 1 Date, 3 User, 5 Description,
            ' 6 System.
            grd.Column(1).Width = 90
            grd.Column(3).Width = 120
            grd.Column(5).Width = 450
            grd.Column(6).Width = 120

            x = 0
            For i = 0 To ds.Tables(0).Rows.Count - 1
                For j As Integer = 0 To ds.Tables(0).Columns.Count - 1
                    ' The format is chosen by the column alias, so renaming Date or Time in the
                    ' query would show the raw value.
                    If ds.Tables(0).Columns(j).ColumnName = "Date" Then
                        grd.Cell(i + 1, j + 1).Text = Convert.ToDateTime(ds.Tables(0).Rows(i)(j)).ToString("dd-MMM-yyyy")
                    ElseIf ds.Tables(0).Columns(j).ColumnName = "Time" Then
                        ' hh is the 12-hour clock with AM or PM, as in 03:45 PM.
                        grd.Cell(i + 1, j + 1).Text = Convert.ToDateTime(ds.Tables(0).Rows(i)(j)).ToString("hh:mm tt")
                    Else
                        grd.Cell(i + 1, j + 1).Text = ds.Tables(0).Rows(i)(j).ToString
                    End If
                Next
                ' Each row adds one more row, leaving a blank last row, so Rows is always the
                ' number of data rows + 2.
                grd.Rows = grd.Rows + 1
                ' x passes 10 first on the 12th row and then on every 11th row, so DoEvents keeps
                ' the window drawn during a long load.
                If x > 10 Then
                    x = 0
                    Application.DoEvents()
                End If
                x = x + 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmLogWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub

    Private Sub frmLogWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            Call LogShow()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmLogWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both pickers are held to the financial year and start on the login date.
        dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = LoginDate
        dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
        ' The window opens on the login day's log.
        Call LogShow()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            Dim SFD As New SaveFileDialog
            SFD.Filter = "Excel files (*.XLS)|*.xls"
            SFD.FileName = "Excel"
            If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim StrFileName As String = SFD.FileName
                ' Cancel in the dialog exports nothing.
                grd.ExportToExcel(StrFileName, False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
End Class
