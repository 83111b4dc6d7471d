Option Strict Off
Option Explicit On

' The cash desk of a sales bill, opened by frmSales.SaveBill: "Card" for a Mixed bill (cash, card
' and UPI with their bank ledgers), "Cash" for a Cash bill when GCashDesk is on (the cash handed
' over). OK writes the amounts, the change and the bank ledgers into the bill's labels, which the
' save and VoucherInsert read, and sets isCashDesk; Esc or Close leaves isCashDesk False, so the
' bill is not saved.
Public Class frmCashDesk
    Inherits System.Windows.Forms.Form
    Dim obj As New clsdbConnect("")
    Dim Caller As frmSales
    Dim BillTotal As Double
    Dim Mode As String = "Cash"

    Public Sub LoadWindow(ByVal _BillTotal As Double, ByVal _EditMode As Boolean, ByVal _Mode As String, ByVal _Caller As frmSales, ByVal _Cash As Double, ByVal _CardAmount As Double, ByVal _Balance As Double, ByVal _UPIAmount As Double, ByVal _PayMethod As String)
        Try
            BillTotal = _BillTotal
            Mode = _Mode
            Caller = _Caller
            lblBillAmount.Text = BillTotal.ToString("0.00")
            ' Card and UPI are taken only on a Mixed bill.
            txtCardAmount.Enabled = (Mode = "Card")
            cboBank.Enabled = (Mode = "Card")
            txtUPIAmount.Enabled = (Mode = "Card")
            cboUPIBank.Enabled = (Mode = "Card")
            ' A bill opened again brings its saved amounts; a new one starts with the whole bill
            ' in cash.
            If _Cash = 0 Then _Cash = Math.Max(BillTotal - _CardAmount - _UPIAmount, 0)
            txtCash.Text = _Cash.ToString("0.00")
            txtCardAmount.Text = _CardAmount.ToString("0.00")
            txtUPIAmount.Text = _UPIAmount.ToString("0.00")
            FillBanks(cboBank, Caller.lblBankLedger.Tag)
            FillBanks(cboUPIBank, Caller.lblUPIBankLedger.Tag)
            ShowBalance()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The bank ledgers (account group 16) that frmSales loaded into dtBankList, read here when its
    ''' background load has not finished; the bill's current ledger is selected.
    ''' </summary>
    Private Sub FillBanks(ByVal cbo As ComboBox, ByVal LedgerId As Object)
        Dim dt As DataTable = Caller.dtBankList
        If dt Is Nothing Then dt = obj.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=16", False)
        cbo.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cbo.Items.Add(New ValueDescriptionPair(dr("LedgerID").ToString, dr("LedgerName").ToString))
            If dr("LedgerID").ToString = LedgerId & "" Then cbo.SelectedIndex = cbo.Items.Count - 1
        Next
        If cbo.SelectedIndex < 0 And cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The change to hand back: what was taken in cash, card and UPI less the bill.
    ''' </summary>
    Private Sub ShowBalance()
        lblBalance.Text = (Val(txtCash.Text) + Val(txtCardAmount.Text) + Val(txtUPIAmount.Text) - BillTotal).ToString("0.00")
    End Sub

    Private Sub Amount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCash.TextChanged, txtCardAmount.TextChanged, txtUPIAmount.TextChanged
        ShowBalance()
    End Sub

    Private Sub Amount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCash.KeyPress, txtCardAmount.KeyPress, txtUPIAmount.KeyPress
        ' Digits, one decimal point and backspace only, as frmSales' amount boxes take them.
        If Not (IsNumeric(sender.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Amount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCash.Enter, txtCardAmount.Enter, txtUPIAmount.Enter
        sender.SelectAll()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim Cash As Double = Val(txtCash.Text)
            Dim Card As Double = Val(txtCardAmount.Text)
            Dim UPI As Double = Val(txtUPIAmount.Text)
            If Cash + Card + UPI < BillTotal Then
                MsgBox("Please Enter the Full Bill Amount", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Card and UPI go to the bank in full and the cash ledger keeps the rest of the bill,
            ' so they cannot be more than the bill.
            If Card + UPI > BillTotal Then
                MsgBox("Please Enter Card and UPI within the Bill Amount", MsgBoxStyle.Information)
                Exit Sub
            End If
            Caller.lblCash.Text = Cash.ToString("0.00")
            Caller.lblCardAmount.Text = Card.ToString("0.00")
            Caller.lblUPIAmount.Text = UPI.ToString("0.00")
            Caller.lblBalance.Text = lblBalance.Text
            If cboBank.SelectedIndex >= 0 Then
                Caller.lblBankLedger.Text = cboBank.Text
                Caller.lblBankLedger.Tag = CType(cboBank.SelectedItem, ValueDescriptionPair).Value
            End If
            If cboUPIBank.SelectedIndex >= 0 Then
                Caller.lblUPIBankLedger.Text = cboUPIBank.Text
                Caller.lblUPIBankLedger.Tag = CType(cboUPIBank.SelectedItem, ValueDescriptionPair).Value
            End If
            If Card > 0 Then
                Caller.lblPayMethod.Text = "Card"
            ElseIf UPI > 0 Then
                Caller.lblPayMethod.Text = "UPI"
            Else
                Caller.lblPayMethod.Text = "Cash"
            End If
            Caller.isCashDesk = True
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCashDesk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
