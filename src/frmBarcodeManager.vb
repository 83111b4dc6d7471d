Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Utilities > Barcode Manager: the batches and their codes, found by a part of the item name, item
' code or batch code; the code of the chosen batch is shown as the bar code its label carries.
Public Class frmBarcodeManager
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection helper for the batch search.
    ''' </summary>
    Dim obj As New clsdbConnect("")

    Private Sub frmBarcodeManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadBatches()
    End Sub

    ''' <summary>
    ''' Re-queried on every change to the search box. The text is wrapped in % for a contains match,
    ''' so an empty box lists every active batch, and a typed % or _ acts as a LIKE wildcard. The
    ''' column aliases are the names that the Cells and Columns lookups use.
    ''' </summary>
    Private Sub LoadBatches()
        Try
            Dim Find As String = "%" & txtSearch.Text.Trim & "%"
            dgvBatch.DataSource = obj.GetDataTable("SELECT [BatchCode] AS [Batch Code],[ItemCode] AS [Item Code],[ItemName] AS [Item Name],[MRP],[SRate] AS [S.Rate],[BatchType] AS [Batch Type] FROM [tblBatch] " & _
                                                   "WHERE [Active]='True' AND ([ItemName] LIKE @Find OR [ItemCode] LIKE @Find OR [BatchCode] LIKE @Find) ORDER BY [ItemName],[BatchCode]", False, New SqlParameter("@Find", Find))
            dgvBatch.Columns("Item Name").Width = 200
            ' Rebinding can move or clear the current row, so the picture is redrawn for whatever
            ' row is current now.
            ShowBarcode()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The old image is disposed before it is replaced. With no current row or an empty code, the
    ''' picture and label stay blank.
    ''' </summary>
    Private Sub ShowBarcode()
        If picBarcode.Image IsNot Nothing Then
            picBarcode.Image.Dispose()
            picBarcode.Image = Nothing
        End If
        lblCode.Text = ""
        If dgvBatch.CurrentRow Is Nothing Then Exit Sub
        ' Appending "" turns a missing cell value into an empty string, which the next line treats
        ' as no code.
        Dim Code As String = dgvBatch.CurrentRow.Cells("Batch Code").Value & ""
        If Code = "" Then Exit Sub
        ' Drawn at the picture box's own size.
        picBarcode.Image = frmLabelPreview.BarcodeImage(Code, picBarcode.Width, picBarcode.Height)
        lblCode.Text = Code
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        LoadBatches()
    End Sub

    Private Sub dgvBatch_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvBatch.CurrentCellChanged
        Try
            ShowBarcode()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmBarcodeManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Esc is the only key this form handles.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
