Option Strict Off
Option Explicit On

' The offers a sales bill qualifies for, listed by frmSales.Offer while the bill is saved (GOffer):
' ItemID, ItemName, Free, ISO ("Same": the free quantity already stands in that line's Free
' column; "Other": another item is given free) and BatchCode. OK adds each "Other" item to the
' bill as a line of its free quantity, the way a user enters a line; Close adds nothing.
Public Class frmShowOffer
    Inherits System.Windows.Forms.Form
    Dim Offers As DataTable
    Dim Caller As frmSales

    Public Sub LoadWindow(ByVal _Offers As DataTable, ByVal _Caller As frmSales)
        Offers = _Offers
        Caller = _Caller
        dgv.DataSource = Offers
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            For Each dr As DataRow In Offers.Rows
                If dr("ISO").ToString = "Other" Then
                    ' The free item goes into the blank entry row at the foot of the grid.
                    Dim r As Integer = Caller.grd.Rows - 1
                    Caller.grd.Cell(r, frmSales.BCo).SetFocus()
                    If dr("BatchCode").ToString <> "" Then
                        ' Written as a scanned batch code is, so the bill's CellChange loads the
                        ' batch into the row.
                        Caller.grd.Cell(r, frmSales.BCo).Text = dr("BatchCode").ToString
                    Else
                        Caller.ItemLoad(CInt(Val(dr("ItemID"))))
                    End If
                    If Val(Caller.grd.Cell(r, frmSales.IId).Text) <> 0 Then
                        Caller.grd.Cell(r, frmSales.Qty).Text = "0"
                        Caller.grd.Cell(r, frmSales.Free).Text = Val(dr("Free")).ToString
                        Caller.Calculation(r)
                    End If
                End If
            Next
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmShowOffer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
