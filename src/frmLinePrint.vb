Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

' The line-printer print of a voucher of frmSales, frmPurchase or frmStockJournal: plain text lines
' 80 characters wide (clsVoucherPrint.TextLines) in a fixed-pitch font. The voucher forms create it,
' call LoadWindow and Print; "Print Design" shows the default instance with the lines as they print.
Public Class frmLinePrint
    Inherits System.Windows.Forms.Form
    Dim Caller As Object
    Dim PrinterName As String = ""
    Friend Lines As New List(Of String)
    Dim LineNo As Integer

    Public Sub LoadWindow(ByVal _Caller As Form)
        Try
            Caller = _Caller
            PrinterName = CallByName(CallByName(Caller, "cboPrinter", CallType.Get), "Text", CallType.Get) & ""
            Lines = New clsVoucherPrint(Caller, "Line Print").TextLines(80)
            txtLines.Text = String.Join(vbCrLf, Lines)
            Me.Text = "Line Print - " & Caller.Text
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints on the printer asked for. A printer's error goes to the caller: the voucher forms let
    ''' it pass when they print after a save, and report it when asked to print on their own.
    ''' </summary>
    Public Sub Print()
        If PrinterName <> "" Then pd.PrinterSettings.PrinterName = PrinterName
        pd.DocumentName = Caller.Text & " " & Caller.txtInvNo.Text
        pd.Print()
    End Sub

    Private Sub pd_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles pd.BeginPrint
        LineNo = 0
    End Sub

    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pd.PrintPage
        Using f As New Font("Courier New", 10)
            Dim y As Single = e.MarginBounds.Top
            Do While LineNo < Lines.Count And y + f.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                e.Graphics.DrawString(Lines(LineNo), f, Brushes.Black, e.MarginBounds.Left, y)
                y = y + f.GetHeight(e.Graphics)
                LineNo = LineNo + 1
            Loop
        End Using
        e.HasMorePages = LineNo < Lines.Count
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If CheckPermission(Caller.VchType, 5, True) = False Then Exit Sub
        Try
            Print()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmLinePrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.P And e.Control Then btnPrint.PerformClick()
    End Sub
End Class
