Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Utilities > Barcode Print: the labels of the batches whose codes are typed (or scanned) into the
' grid, each as many times as its copies, shown in print preview or printed through
' frmLabelPreview.
Public Class frmBarcodePrint
    Inherits System.Windows.Forms.Form
    Dim obj As New clsdbConnect("")

    ' A batch code entered fills the item and MRP of its row; an unknown code is cleared.
    Private Sub dgvLabels_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLabels.CellValueChanged
        Try
            If e.RowIndex < 0 OrElse dgvLabels.Columns(e.ColumnIndex).Name <> "BatchCode" Then Exit Sub
            Dim r As DataGridViewRow = dgvLabels.Rows(e.RowIndex)
            Dim Code As String = (r.Cells("BatchCode").Value & "").Trim
            r.Cells("ItemName").Value = ""
            r.Cells("MRP").Value = ""
            If Code = "" Then Exit Sub
            Dim dt As DataTable = obj.GetDataTable("SELECT [ItemName],[MRP] FROM [tblBatch] WHERE [BatchCode]=@BatchCode", False, New SqlParameter("@BatchCode", Code))
            If dt.Rows.Count = 0 Then
                MsgBox("Invalid Batch Code", MsgBoxStyle.Information)
                r.Cells("BatchCode").Value = ""
                Exit Sub
            End If
            r.Cells("ItemName").Value = dt.Rows(0)("ItemName").ToString
            r.Cells("MRP").Value = Val(dt.Rows(0)("MRP") & "").ToString(FixCFormat)
            If Val(r.Cells("Copies").Value & "") <= 0 Then r.Cells("Copies").Value = "1"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' Under Mono a code typed into the new row reaches its cell only after CellValueChanged has
    ' fired: a row left with a code and no item yet is looked up then.
    Private Sub dgvLabels_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLabels.RowLeave
        Dim r As DataGridViewRow = dgvLabels.Rows(e.RowIndex)
        If (r.Cells("ItemName").Value & "") = "" AndAlso (r.Cells("BatchCode").Value & "") <> "" Then dgvLabels_CellValueChanged(sender, New DataGridViewCellEventArgs(r.Cells("BatchCode").ColumnIndex, e.RowIndex))
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            dgvLabels.EndEdit()
            Dim dt As DataTable = frmLabelPreview.LabelTable(dgvLabels)
            If dt.Rows.Count = 0 Then
                MsgBox("Please Enter Batch Code", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim frm As New frmLabelPreview
            frm.LoadWindow(dt, Me.Text)
            frm.PrintPreview()
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            dgvLabels.EndEdit()
            Dim dt As DataTable = frmLabelPreview.LabelTable(dgvLabels)
            If dt.Rows.Count = 0 Then
                MsgBox("Please Enter Batch Code", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim frm As New frmLabelPreview
            frm.LoadWindow(dt, Me.Text)
            frm.Print()
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        dgvLabels.Rows.Clear()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmBarcodePrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then btnPreview.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
