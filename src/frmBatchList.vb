''' <summary>
''' Shows a pick list of active batches for one item, ordered by expiry date, and writes the chosen
''' batch code back into a calling form's grid. LoadWindow must run before the form loads, because
''' Load builds its query from ItemID. A cell click or Return picks a row. Submit then writes the
''' code into the caller's grid and calls the caller's BatchListLoad before closing.
''' </summary>
Public Class frmBatchList
    Dim frm As Object
    Dim ItemID As Integer, index As Integer
    Public Const BCo = 1, EXD = 2

    Private Sub frmBatchList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As New clsdbConnect("")
        Dim dt As DataTable = cn.GetDataTable("SELECT [BatchId],[BatchCode],[ExpDate] FROM [tblBatch] WHERE [Active]='True' AND [ItemID]=" & ItemID & " ORDER BY [ExpDate]", False), n As Integer = 0
        For Each dr As DataRow In dt.Rows
            ' n matches the index of the row just added, since rows are added only here.
            dgv.Rows.Add()
            dgv.Rows(n).Cells("BatchCode").Value = dr("BatchCode").ToString
            dgv.Rows(n).Cells("Expiry").Value = dr("ExpDate").ToString
            n = n + 1
        Next
    End Sub

    Private Sub frmBatchList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        '' Add script to Centralize Form call
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub

    Private Sub frmBatchList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Call Me.Close()

        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Return Then
            ' Down from outside the grid selects the first row.
            If e.KeyCode = Keys.Down Then If Not dgv.Focused Then If dgv.RowCount > 0 Then dgv.Rows().Item(0).Selected = True
            If e.KeyCode = Keys.Return Then
                Try
                    Dim bl As Boolean, rw As Integer
                    ' If several rows are selected, the last one wins; with none, Return falls
                    ' back to row 0.
                    For i As Integer = 0 To dgv.Rows.Count - 1
                        If dgv.Rows.Item(i).Selected = True Then bl = True : rw = i
                    Next
                    If bl = True Then
                        Call Submit(rw)
                    Else
                        If dgv.Rows.Count > 0 Then Call Submit(0)
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub dgv_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick
        ' A header click gives RowIndex -1, so the lookup in Submit throws and is caught, and the
        ' form stays open.
        Call Submit(e.RowIndex)
    End Sub

    Public Sub LoadWindow(ByVal _frm As Object, ByVal _ItemID As Integer, ByVal _index As Integer)
        frm = _frm
        ItemID = _ItemID
        index = _index
    End Sub

    Public Sub Submit(ByVal i As Integer)
        Try
            ' iLoad is True while the cell is written and BatchListLoad runs. Finally clears it
            ' even if either call throws.
            frm.iLoad = True
            Try
                ' BCo is read from the caller's form through late binding, not from this class's
                ' constant.
                frm.grd.Cell(index, frm.BCo).Text = dgv.Rows(i).Cells("BatchCode").Value
                frm.BatchListLoad(index)
            Finally
                frm.iLoad = False
            End Try
            System.Windows.Forms.Application.DoEvents()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
