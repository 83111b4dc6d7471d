Imports System.Data.SqlClient

Public Class frmBatchRate
    ''' <summary>
    ''' Late-bound, so the caller must expose BatchRateLoad(SRate, MRP, SOH, Row, ExpDate).
    ''' </summary>
    Dim frm As Object
    Dim index As Integer
    Dim obj As New clsdbConnect("")

    ''' <summary>
    ''' The caller and the grid row that gets the chosen rate; called before LoadWindow.
    ''' </summary>
    Public Sub Search(ByVal Caller As Form, ByVal Row As Integer)
        frm = Caller
        index = Row
    End Sub

    ''' <summary>
    ''' Lists the MRP and expiry combinations the manufacturer's batch has in stock history (those
    ''' not deactivated in frmMBR), with their rate and stock.
    ''' </summary>
    Public Sub LoadWindow(ByVal BatchCode As String)
        Try
            Me.Text = "Batch Rate : " & BatchCode
            Dim dt As DataTable = obj.GetDataTable("SELECT [MRP],[ExpDate],MAX([SRate]) AS [SRate],SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) AS [SOH] FROM [tblStockHistory] WHERE [BatchCode]=@BatchCode AND [BatchType]='MNF' AND [deActMBR] IS NULL GROUP BY [MRP],[ExpDate] ORDER BY [MRP],[ExpDate]", False, New SqlParameter("@BatchCode", BatchCode))
            dgv.Rows.Clear()
            For Each dr As DataRow In dt.Rows
                dgv.Rows.Add(Val(dr("MRP").ToString).ToString("0.00"), dr("ExpDate").ToString, Val(dr("SRate").ToString).ToString("0.00"), Val(dr("SOH").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmBatchRate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            ' The highlighted row, else the first one.
            If dgv.RowCount > 0 Then
                If dgv.SelectedRows.Count > 0 Then Submit(dgv.SelectedRows(0).Index) Else Submit(0)
            End If
        End If
    End Sub

    Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
        If e.RowIndex >= 0 Then Submit(e.RowIndex)
    End Sub

    Private Sub Submit(ByVal i As Integer)
        Try
            With dgv.Rows(i)
                frm.BatchRateLoad(Val(.Cells("SRate").Value), Val(.Cells("MRP").Value), Val(.Cells("SOH").Value), index, .Cells("Expiry").Value.ToString)
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Close()
    End Sub

    Private Sub frmBatchRate_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub
End Class
