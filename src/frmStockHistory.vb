Imports System.Data.SqlClient

''' <summary>
''' The movements of one item, or of one of its batches, in a period, with the running balance
''' from the stock it had before the period.
''' </summary>
Public Class frmStockHistory
    ''' <summary>
    ''' Database helper that all of this form's queries go through.
    ''' </summary>
    Dim obj As New clsdbConnect("")

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Call HistoryShow()
    End Sub

    ''' <summary>
    ''' Reads the opening stock (everything dated before the From date) and the movements within the
    ''' period for the chosen item, then fills the grid with a running balance. Both the Show button
    ''' and F5 arrive here.
    ''' </summary>
    Sub HistoryShow()
        Try
            If cboItem.SelectedItem Is Nothing Then
                MsgBox("Please Enter Item", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim fDate As Date = dtpFrom.Value.Date
            ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
            Dim tDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
            Dim ItemID As Integer = CInt(CType(cboItem.SelectedItem, ValueDescriptionPair).Value)
            Dim sBatch As String = ""
            ' Either "<ALL>" or an empty batch box means all batches are taken, so no batch
            ' condition is added.
            If cboBatch.Text <> "<ALL>" And cboBatch.Text <> "" Then sBatch = " AND [BatchCode]=@BatchCode"
            ' Free quantities count toward stock just as paid ones do. VchDate < From date takes
            ' every earlier movement, with no lower date limit.
            Dim dtOpening As DataTable = obj.GetDataTable("SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) FROM [tblStockHistory] WHERE [ItemID]=@ItemID AND [VchDate]<@FromDate" & sBatch, False, _
                                                          New SqlParameter("@ItemID", ItemID), New SqlParameter("@FromDate", fDate), New SqlParameter("@BatchCode", cboBatch.Text))
            ' Within a day, movements come in StockHisId order, and the running balance follows
            ' that order. In and Out each include the free quantity.
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchDate],[VchType],[BatchCode],[QtyIN]+[FreeQtyIN] AS [QtyIn],[QtyOut]+[FreeQtyOut] AS [QtyOut] FROM [tblStockHistory] WHERE [ItemID]=@ItemID AND [VchDate] BETWEEN @FromDate AND @ToDate" & sBatch & " ORDER BY [VchDate],[StockHisId]", False, _
                                                   New SqlParameter("@ItemID", ItemID), New SqlParameter("@FromDate", fDate), New SqlParameter("@ToDate", tDate), New SqlParameter("@BatchCode", cboBatch.Text))
            Dim Balance As Double = 0
            ' SUM over no rows gives one row holding NULL. Val of its empty text is 0, so an item
            ' with no earlier movement opens at 0.
            If dtOpening.Rows.Count > 0 Then Balance = Val(dtOpening.Rows(0)(0).ToString)

            ' Row 1 is the opening balance, then one row per movement.
            grd.Rows = 1
            ' Column 0 has no caption. Columns 1 to 6 are locked and 100 wide, the quantity
            ' columns 4 to 6 are right-aligned, and Voucher is then widened to 150.
            grd.Cols = 7
            Dim Caption() As String = {"", "Date", "Voucher", "Batch Code", "In", "Out", "Balance"}
            For i As Integer = 1 To 6
                grd.Cell(0, i).Text = Caption(i)
                grd.Column(i).Locked = True
                grd.Column(i).Width = 100
                If i >= 4 Then grd.Column(i).Alignment = FlexCell.AlignmentEnum.RightCenter
            Next
            grd.Column(2).Width = 150
            ' One header row, one opening row, then one row per movement, so 3 movements give 5
            ' rows.
            grd.Rows = dt.Rows.Count + 2
            grd.Cell(1, 2).Text = "Opening"
            grd.Cell(1, 6).Text = Balance.ToString(FixQFormat)
            For i As Integer = 0 To dt.Rows.Count - 1
                ' Each balance is the previous one plus In minus Out. For example, an opening of
                ' 10 followed by In 5 and Out 3 gives 12.
                Balance = Balance + Val(dt.Rows(i)("QtyIn").ToString) - Val(dt.Rows(i)("QtyOut").ToString)
                ' The date is shown as day, short month name and four-digit year.
                grd.Cell(i + 2, 1).Text = Convert.ToDateTime(dt.Rows(i)("VchDate")).ToString("dd-MMM-yyyy")
                grd.Cell(i + 2, 2).Text = dt.Rows(i)("VchType").ToString
                grd.Cell(i + 2, 3).Text = dt.Rows(i)("BatchCode").ToString
                ' Quantities use FixQFormat, the same format as the balance column.
                grd.Cell(i + 2, 4).Text = Val(dt.Rows(i)("QtyIn").ToString).ToString(FixQFormat)
                grd.Cell(i + 2, 5).Text = Val(dt.Rows(i)("QtyOut").ToString).ToString(FixQFormat)
                grd.Cell(i + 2, 6).Text = Balance.ToString(FixQFormat)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The batch box offers the batches the chosen item has moved in.
    ''' </summary>
    Private Sub cboItem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboItem.SelectedIndexChanged
        Try
            cboBatch.Items.Clear()
            ' "<ALL>" always comes first.
            cboBatch.Items.Add("<ALL>")
            If cboItem.SelectedItem IsNot Nothing Then
                ' Batches are read from the history with no date limit, so every batch the item
                ' has ever moved in is offered.
                Dim dt As DataTable = obj.GetDataTable("SELECT DISTINCT [BatchCode] FROM [tblStockHistory] WHERE [ItemID]=@ItemID ORDER BY [BatchCode]", False, New SqlParameter("@ItemID", CInt(CType(cboItem.SelectedItem, ValueDescriptionPair).Value)))
                For Each dr As DataRow In dt.Rows
                    cboBatch.Items.Add(dr("BatchCode").ToString)
                Next
            End If
            ' The first entry is selected, so a new item starts with all batches, even when no
            ' item is selected.
            cboBatch.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmStockHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillItemData(cboItem, "SELECT [ItemID],[ItemName] FROM [tblItemMaster] WHERE [Active]='True' ORDER BY [ItemName]", True)
            ' From defaults to the financial year's start and To to the login date. Both pickers
            ' are held within the financial year.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = FyStartDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmStockHistory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F5 refreshes the history exactly as the Show button does.
        If e.KeyCode = Keys.F5 Then Call HistoryShow()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmStockHistory_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the form centred on frmMain's size, shifted by fixed offsets, whenever it is
        ' resized.
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub
End Class
