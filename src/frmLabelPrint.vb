Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Utilities > Label Print (shown when Label Printing is on): the labels of the goods of a purchase
' bill, one for each unit received (the copies can be changed), shown in print preview or printed
' through frmLabelPreview as frmBarcodePrint prints them.
Public Class frmLabelPrint
    Inherits System.Windows.Forms.Form
    Dim obj As New clsdbConnect("")

    Private Sub frmLabelPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only bills whose ParentVoucher is 'Purchase' are offered, highest VchID first, so
            ' index 0 is the latest bill; each entry keeps VchID as its Value and shows the
            ' number, party and date as dd-MM-yyyy.
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchID],[VchNo],[VchDate],[Party] FROM [tblPurchase] WHERE [ParentVoucher]='Purchase' ORDER BY [VchID] DESC", False)
            cboPurchase.Items.Clear()
            For Each dr As DataRow In dt.Rows
                cboPurchase.Items.Add(New ValueDescriptionPair(dr("VchID"), dr("VchNo").ToString & " - " & dr("Party").ToString & " - " & CDate(dr("VchDate")).ToString("dd-MM-yyyy")))
            Next
            ' An empty table leaves nothing selected, and Show then asks for a bill instead of
            ' loading one.
            If cboPurchase.Items.Count > 0 Then cboPurchase.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Try
            If cboPurchase.SelectedItem Is Nothing Then
                MsgBox("Please Select Purchase Bill", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim VchID As Integer = CType(cboPurchase.SelectedItem, ValueDescriptionPair).Value
            Dim dt As DataTable = obj.GetDataTable("SELECT [BatchCode],[ItemName],[MRP],[Qty] FROM [tblPurchaseDetails] WHERE [VchID]=@VchID ORDER BY [SlNo]", False, New SqlParameter("@VchID", VchID))
            dgvLabels.Rows.Clear()
            For Each dr As DataRow In dt.Rows
                ' The values go in by position (BatchCode, ItemName, MRP, Qty), so the grid's
                ' column order must match; the received Qty becomes the Copies column that
                ' LabelTable reads by name, where a blank or non-numeric value still gives one
                ' label.
                dgvLabels.Rows.Add(dr("BatchCode").ToString, dr("ItemName").ToString, Val(dr("MRP") & "").ToString(FixCFormat), Val(dr("Qty") & ""))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            ' Commits a Copies value still being typed; without it LabelTable would read the value
            ' the cell had before the edit.
            dgvLabels.EndEdit()
            Dim dt As DataTable = frmLabelPreview.LabelTable(dgvLabels)
            ' An empty table means no row with an item name, such as before Show has filled the
            ' grid.
            If dt.Rows.Count = 0 Then
                MsgBox("Please Select Purchase Bill", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim frm As New frmLabelPreview
            frm.LoadWindow(dt, Me.Text)
            frm.PrintPreview()
            ' ShowDialog returns only when the preview closes, so the form is done with and is
            ' released here.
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
                MsgBox("Please Select Purchase Bill", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim frm As New frmLabelPreview
            frm.LoadWindow(dt, Me.Text)
            ' A printer's error is thrown out of Print and reported by the Catch below, so the
            ' form is not disposed on that path.
            frm.Print()
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmLabelPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then btnPreview.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
