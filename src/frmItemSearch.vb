Imports System.Data.SqlClient

Public Class frmItemSearch
    ''' <summary>
    ''' Late-bound, so the caller must expose ItemLoad(ItemID). It stays Nothing when the menu opens
    ''' the window, which then only looks items up.
    ''' </summary>
    Dim frm As Object
    Dim obj As New clsdbConnect("")

    Private Sub frmItemSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillList()
    End Sub

    ''' <summary>
    ''' Called before Show by frmSales, frmPurchase, frmStockJournal and frmScheme with the letter or
    ''' digit the user typed in the item-code column; it starts the search text.
    ''' </summary>
    Public Sub Search(ByVal FirstChar As Char, ByVal Caller As Form, ByVal Source As String)
        frm = Caller
        If Char.IsLetterOrDigit(FirstChar) Then txtSearch.Text = FirstChar Else txtSearch.Text = ""
        txtSearch.SelectionStart = txtSearch.Text.Length
        FillList()
    End Sub

    ''' <summary>
    ''' Active items whose code or name contains the search text, by name.
    ''' </summary>
    Private Sub FillList()
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [ItemID],[ItemCode],[ItemName],[MRP],[SRate] FROM [tblItemMaster] WHERE [Active]='True' AND ([ItemCode] LIKE @Key OR [ItemName] LIKE @Key) ORDER BY [ItemName]", False, New SqlParameter("@Key", "%" & txtSearch.Text & "%"))
            dgv.Rows.Clear()
            For Each dr As DataRow In dt.Rows
                dgv.Rows.Add(dr("ItemID").ToString, dr("ItemCode").ToString, dr("ItemName").ToString, Val(dr("MRP").ToString).ToString("0.00"), Val(dr("SRate").ToString).ToString("0.00"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        FillList()
    End Sub

    Private Sub frmItemSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Down And txtSearch.Focused And dgv.RowCount > 0 Then
            dgv.Focus()
            dgv.CurrentCell = dgv.Rows(0).Cells("ItemCode")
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
    ''' Hands the item to the caller's row and closes; from the menu there is no caller and the
    ''' window stays open.
    ''' </summary>
    Private Sub Submit(ByVal i As Integer)
        If frm Is Nothing Then Exit Sub
        Try
            frm.ItemLoad(CInt(dgv.Rows(i).Cells("ItemID").Value))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Close()
    End Sub

    Private Sub frmItemSearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub
End Class
