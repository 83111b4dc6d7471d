Imports System.Data.SqlClient

Public Class frmBatchSearch
    ''' <summary>
    ''' Late-bound, so the caller must expose BatchSearchLoad(BatchCode). It stays Nothing when the
    ''' menu opens the window, which then only looks batches up.
    ''' </summary>
    Dim frm As Object
    Dim obj As New clsdbConnect("")

    Private Sub frmBatchSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillList()
    End Sub

    ''' <summary>
    ''' Called before Show by the voucher forms when a space is typed in the item-code column; a
    ''' letter or digit starts the search text.
    ''' </summary>
    Public Sub Search(ByVal FirstChar As Char, ByVal Caller As Form, ByVal Source As String)
        frm = Caller
        If Char.IsLetterOrDigit(FirstChar) Then txtSearch.Text = FirstChar Else txtSearch.Text = ""
        txtSearch.SelectionStart = txtSearch.Text.Length
        FillList()
    End Sub

    ''' <summary>
    ''' Active batches whose code or item name contains the search text, by item and expiry.
    ''' </summary>
    Private Sub FillList()
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [tblBatch].[BatchCode],[tblItemMaster].[ItemName],[tblBatch].[MRP],[tblBatch].[ExpDate] FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblBatch].[Active]='True' AND ([tblBatch].[BatchCode] LIKE @Key OR [tblItemMaster].[ItemName] LIKE @Key) ORDER BY [tblItemMaster].[ItemName],[tblBatch].[ExpDate]", False, New SqlParameter("@Key", "%" & txtSearch.Text & "%"))
            dgv.Rows.Clear()
            For Each dr As DataRow In dt.Rows
                Dim Expiry As String = ""
                If Not IsDBNull(dr("ExpDate")) Then Expiry = CDate(dr("ExpDate")).ToString("dd-MM-yyyy")
                dgv.Rows.Add(dr("BatchCode").ToString, dr("ItemName").ToString, Val(dr("MRP").ToString).ToString("0.00"), Expiry)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        FillList()
    End Sub

    Private Sub frmBatchSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Down And txtSearch.Focused And dgv.RowCount > 0 Then
            dgv.Focus()
            dgv.CurrentCell = dgv.Rows(0).Cells("BatchCode")
            e.Handled = True
        End If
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

    ''' <summary>
    ''' Hands the batch code to the caller's row and closes; from the menu there is no caller and
    ''' the window stays open.
    ''' </summary>
    Private Sub Submit(ByVal i As Integer)
        If frm Is Nothing Then Exit Sub
        Try
            frm.BatchSearchLoad(dgv.Rows(i).Cells("BatchCode").Value.ToString)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Close()
    End Sub

    Private Sub frmBatchSearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub
End Class
