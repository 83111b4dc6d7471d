Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

' The A4 print of a voucher of frmSales, frmPurchase or frmStockJournal in the STANDARD or RETAIL
' layout (clsVoucherPrint draws it). The voucher forms create it, call LoadWindow, then Print or
' PrintPreview; their "Print Design" shows the default instance as a window of the main form, where
' the layout's columns can be changed and saved as the template of the voucher type. The window
' shows the pages as they print, drawn at the printer's 1/100 inch, so the preview needs no printer.
Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form
    Dim PrinterName As String = ""
    Friend Voucher As clsVoucherPrint
    Friend Pages As New List(Of Bitmap)

    Public Sub LoadWindow(ByVal Caller As Form, ByVal Scheme As String, ByVal _PrinterName As String)
        Try
            Voucher = New clsVoucherPrint(Caller, Scheme)
            PrinterName = _PrinterName
            ' With no printer asked for, the one chosen on the voucher's own window is used.
            If PrinterName = "" Then PrinterName = CallByName(CallByName(Caller, "cboPrinter", CallType.Get), "Text", CallType.Get) & ""
            Me.Text = "Print - " & Caller.Text & " - " & Scheme
            dgvLayout.DataSource = Voucher.Layout
            ShowTemplate()
            ShowPages()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ShowTemplate()
        If System.IO.File.Exists(Voucher.TemplateFile) Then
            lblTemplate.Text = Voucher.TemplateFile
        Else
            lblTemplate.Text = "Default layout"
        End If
    End Sub

    ''' <summary>
    ''' Draws the pages on A4 (827 x 1169 hundredths of an inch, half-inch margins) and shows them one
    ''' under another.
    ''' </summary>
    Private Sub ShowPages()
        ' The old pictures go before their images, so none is painted with a disposed image.
        Do While pnlPage.Controls.Count > 0
            pnlPage.Controls(0).Dispose()
        Loop
        For Each bmp As Bitmap In Pages
            bmp.Dispose()
        Next
        Pages.Clear()
        Voucher.Reset()
        Dim More As Boolean = True
        Dim y As Integer = 10
        Do While More And Pages.Count < 100
            Dim bmp As New Bitmap(827, 1169)
            bmp.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                More = Voucher.DrawPage(g, New Rectangle(50, 50, 727, 1069))
            End Using
            Pages.Add(bmp)
            Dim pic As New PictureBox
            pic.Image = bmp
            pic.SizeMode = PictureBoxSizeMode.AutoSize
            pic.BorderStyle = BorderStyle.FixedSingle
            pic.Location = New Point(10, y)
            pnlPage.Controls.Add(pic)
            y = y + bmp.Height + 10
        Loop
    End Sub

    ''' <summary>
    ''' Prints on the printer asked for. A printer's error goes to the caller: the voucher forms let
    ''' it pass when they print after a save, and report it when asked to print on their own.
    ''' </summary>
    Public Sub Print()
        If PrinterName <> "" Then pd.PrinterSettings.PrinterName = PrinterName
        pd.DocumentName = Voucher.Caller.Text & " " & Voucher.Caller.txtInvNo.Text
        pd.Print()
    End Sub

    Public Sub PrintPreview()
        ' The layout is changed only through Print Design.
        pnlDesign.Visible = False
        btnSave.Visible = False
        btnClose.Left = btnSave.Left
        lblTemplate.Left = btnSave.Left + btnClose.Width + 11
        ' As wide as a page, as high as the screen allows.
        Me.ClientSize = New Size(870, Math.Min(Me.ClientSize.Height, Screen.PrimaryScreen.WorkingArea.Height - 40))
        Me.ShowDialog()
    End Sub

    Private Sub pd_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles pd.BeginPrint
        Voucher.Reset()
    End Sub

    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pd.PrintPage
        e.HasMorePages = Voucher.DrawPage(e.Graphics, e.MarginBounds)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If CheckPermission(Voucher.Caller.VchType, 5, True) = False Then Exit Sub
        Try
            Print()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            dgvLayout.EndEdit()
            Voucher.SaveLayout()
            ShowTemplate()
            ShowPages()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dgvLayout_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLayout.CellEndEdit
        ShowPages()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSTDPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.P And e.Control Then btnPrint.PerformClick()
    End Sub
End Class
