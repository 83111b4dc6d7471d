Imports System.Data.SqlClient

Public Class frmPartySearch
    ''' <summary>
    ''' Late-bound, so the caller must expose LedgerLoad(LedgerID, LedgerName). It stays Nothing when
    ''' the menu opens the window, which then only looks parties up.
    ''' </summary>
    Dim frm As Object
    Dim PartyType As String = "Customer"
    Dim obj As New clsdbConnect("")

    Private Sub frmPartySearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillList()
    End Sub

    ''' <summary>
    ''' "Customer" or "Supplier": the ledgers of that account group, and those marked to act as
    ''' both (CS).
    ''' </summary>
    Public Sub LoadWindow(ByVal _PartyType As String)
        PartyType = _PartyType
        Me.Text = PartyType & " Search"
    End Sub

    ''' <summary>
    ''' Called before Show with the letter or digit typed in the caller's party box (Chr(0) or
    ''' Nothing for an empty start).
    ''' </summary>
    Public Sub Search(ByVal FirstChar As Char, ByVal Caller As Form)
        frm = Caller
        If Char.IsLetterOrDigit(FirstChar) Then txtSearch.Text = FirstChar Else txtSearch.Text = ""
        txtSearch.SelectionStart = txtSearch.Text.Length
        FillList()
    End Sub

    ''' <summary>
    ''' Active parties whose name, alias or mobile number contains the search text, by name.
    ''' </summary>
    Private Sub FillList()
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [LedgerID],[LedgerName],[MobileNo],[Address] FROM [tblLedger] WHERE [Active]='True' AND ([AccountGroup]=@Group OR [CS]='True') AND ([LedgerName] LIKE @Key OR [AliasName] LIKE @Key OR [MobileNo] LIKE @Key) ORDER BY [LedgerName]", False, New SqlParameter("@Group", UCase(PartyType)), New SqlParameter("@Key", "%" & txtSearch.Text & "%"))
            dgv.Rows.Clear()
            For Each dr As DataRow In dt.Rows
                dgv.Rows.Add(dr("LedgerID").ToString, dr("LedgerName").ToString, dr("MobileNo").ToString, dr("Address").ToString)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        FillList()
    End Sub

    Private Sub frmPartySearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Down And txtSearch.Focused And dgv.RowCount > 0 Then
            dgv.Focus()
            dgv.CurrentCell = dgv.Rows(0).Cells("LedgerName")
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
    ''' Hands the party to the caller and closes; from the menu there is no caller and the window
    ''' stays open.
    ''' </summary>
    Private Sub Submit(ByVal i As Integer)
        If frm Is Nothing Then Exit Sub
        Try
            frm.LedgerLoad(CInt(dgv.Rows(i).Cells("LedgerID").Value), dgv.Rows(i).Cells("LedgerName").Value.ToString)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Close()
    End Sub

    Private Sub frmPartySearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub
End Class
