Option Strict Off
Option Explicit On

' Utilities > Query Analyser (shown to the users dealer and trader only): runs the SQL typed into
' the box against the company database. A SELECT shows its rows in the grid; any other statement
' shows the number of rows it changed. A statement the server refuses shows its error.
Public Class frmControlPanel
    Inherits System.Windows.Forms.Form
    Dim obj As New clsdbConnect("")

    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        Try
            Dim Query As String = txtQuery.Text.Trim
            If Query = "" Then
                MsgBox("Please Enter Query", MsgBoxStyle.Information)
                txtQuery.Focus()
                Exit Sub
            End If
            dgvResult.DataSource = Nothing
            lblStatus.Text = ""
            Me.Cursor = Cursors.WaitCursor
            If Query.ToUpper.StartsWith("SELECT") Then
                Dim dt As DataTable = obj.GetDataTable(Query, False)
                dgvResult.DataSource = dt
                lblStatus.Text = dt.Rows.Count & " row(s)"
            Else
                lblStatus.Text = obj.ExecuteQuery(Query) & " row(s) affected"
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmControlPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then btnExecute.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
