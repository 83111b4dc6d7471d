Imports System.Data.SqlClient

''' <summary>
''' The analysis window: the vouchers of one voucher type in a period, with their total, in its
''' own grid; a double-click on one opens it in its voucher form in edit mode.
''' </summary>
Public Class frmEditWindow
    ''' <summary>
    ''' One database helper serves every query on this window.
    ''' </summary>
    Dim obj As New clsdbConnect("")

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Call VoucherShow()
    End Sub

    ''' <summary>
    ''' Called by Show, by F5 and on load. Nothing happens without a voucher type. The parent
    ''' voucher of the selected type chooses the query through frmVoucherReport.ListQuery, and the
    ''' grid is rebuilt from scratch each time.
    ''' </summary>
    Sub VoucherShow()
        Try
            If cboVchType.SelectedItem Is Nothing Then
                MsgBox("Please Enter Voucher Type", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim Vch As VTListItem = CType(cboVchType.SelectedItem, VTListItem)
            ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
            Dim tDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
            ' The From date is taken from midnight. The query's fields are read by position below,
            ' so it must return at least seven of them, with the date third and the amount
            ' seventh.
            Dim dt As DataTable = obj.GetDataTable(frmVoucherReport.ListQuery(Vch.ParentVoucher), False, New SqlParameter("@VchType", Vch.VchType), New SqlParameter("@FromDate", dtpFrom.Value.Date), New SqlParameter("@ToDate", tDate))
            ' Column 0 is the grid's header column, so field i goes to column i + 1: 1 the voucher
            ' id, 2 its type, 7 the bill amount.
            grd.Rows = 1
            ' One extra column holds the header column. For example, a query with 7 fields gives 8
            ' grid columns.
            grd.Cols = dt.Columns.Count + 1
            For i As Integer = 0 To dt.Columns.Count - 1
                grd.Cell(0, i + 1).Text = dt.Columns(i).ColumnName
                grd.Column(i + 1).Locked = True
                grd.Column(i + 1).Width = 100
            Next
            ' The id and type columns are hidden but still filled, because the double-click reads
            ' them to open the voucher.
            grd.Column(1).Visible = False
            grd.Column(2).Visible = False
            grd.Column(5).Width = 250
            grd.Column(7).Alignment = FlexCell.AlignmentEnum.RightCenter
            ' Row 0 is the caption row, so n vouchers need n + 1 rows.
            grd.Rows = dt.Rows.Count + 1
            Dim Total As Double = 0
            For i As Integer = 0 To dt.Rows.Count - 1
                grd.Cell(i + 1, 1).Text = dt.Rows(i)(0).ToString
                grd.Cell(i + 1, 2).Text = dt.Rows(i)(1).ToString
                ' A date that cannot be converted throws, and the catch shows the message with the
                ' grid only partly filled.
                grd.Cell(i + 1, 3).Text = Convert.ToDateTime(dt.Rows(i)(2)).ToString("dd-MMM-yyyy")
                grd.Cell(i + 1, 4).Text = dt.Rows(i)(3).ToString
                grd.Cell(i + 1, 5).Text = dt.Rows(i)(4).ToString
                grd.Cell(i + 1, 6).Text = dt.Rows(i)(5).ToString
                ' Val of the text turns a blank or non-numeric amount into 0, and the same value
                ' goes into the total. For example, amounts 100, 250.5 and blank total 350.5.
                grd.Cell(i + 1, 7).Text = Val(dt.Rows(i)(6).ToString).ToString(FixCFormat)
                Total = Total + Val(dt.Rows(i)(6).ToString)
            Next
            ' For example, "3 Vouchers   Total : " followed by 350.5 in FixCFormat.
            lblTotal.Text = dt.Rows.Count & " Vouchers   Total : " & Total.ToString(FixCFormat)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        Try
            Dim r As Integer = grd.ActiveCell.Row
            ' A double-click on the caption row opens nothing.
            If r < 1 Then Exit Sub
            ' The hidden type and id cells are used. A blank id becomes 0 through Val.
            frmReports.OpenVoucher(grd.Cell(r, 2).Text, CInt(Val(grd.Cell(r, 1).Text)))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmEditWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            frmVoucherReport.FillVchTypes(cboVchType)
            ' The pickers are limited to the financial year. A LoginDate outside it makes the
            ' Value assignment throw, and the error is shown.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = LoginDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        ' The list is shown even if the setup failed. With no type selected, it only asks for one.
        Call VoucherShow()
    End Sub

    Private Sub frmEditWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then Call VoucherShow()
        ' F5 refreshes the list and Escape closes the window.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmEditWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The window is centred on frmMain, shifted 7 left and 50 up, and CInt rounds the halves.
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub
End Class
