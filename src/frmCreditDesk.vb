Option Strict Off
Option Explicit On

' The credit desk of a sales bill, opened by frmSales.SaveBill for a Credit bill when GCashDesk is
' on: the bill, the party's previous balance and the balance after it. What the party pays now is
' typed as a quick receipt; OK puts it into the bill's txtQuickReceipt, which the save stores as
' [QuickReceipt]. The save goes on either way.
Public Class frmCreditDesk
    Inherits System.Windows.Forms.Form
    Dim Caller As frmSales
    Dim BillTotal, PrevBalance As Double

    Public Sub LoadWindow(ByVal _Caller As frmSales, ByVal _BillTotal As Double, ByVal _PrevBalance As Double, ByVal _QuickReceipt As Double)
        Caller = _Caller
        BillTotal = _BillTotal
        PrevBalance = _PrevBalance
        lblBillAmount.Text = BillTotal.ToString("0.00")
        lblPrevBalance.Text = PrevBalance.ToString("0.00")
        txtQuickReceipt.Text = _QuickReceipt.ToString("0.00")
        ShowBalance()
    End Sub

    Private Sub ShowBalance()
        lblNewBalance.Text = (PrevBalance + BillTotal - Val(txtQuickReceipt.Text)).ToString("0.00")
    End Sub

    Private Sub txtQuickReceipt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuickReceipt.TextChanged
        ShowBalance()
    End Sub

    Private Sub txtQuickReceipt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuickReceipt.KeyPress
        If Not (IsNumeric(txtQuickReceipt.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtQuickReceipt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuickReceipt.Enter
        txtQuickReceipt.SelectAll()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Caller.txtQuickReceipt.Text = Val(txtQuickReceipt.Text).ToString("0.00")
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCreditDesk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
