Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

' The 80 mm roll print of a voucher of frmSales, frmPurchase or frmStockJournal in the
' ThermalWSPrint layout (clsVoucherPrint draws it): one page as long as the bill. Opened as
' frmSTDPrint is: LoadWindow, then Print or PrintPreview, or as the window of "Print Design".
Public Class frmRollPrint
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
    ''' Draws the whole bill on a roll 315 hundredths of an inch (80 mm) wide and returns the length
    ''' it takes.
    ''' </summary>
    Private Function Draw(ByVal g As Graphics) As Integer
        Dim Used As Single
        Voucher.Reset()
        Voucher.DrawPage(g, New Rectangle(8, 8, 299, 9980), Used)
        Return CInt(Used) + 16
    End Function

    Private Sub ShowPages()
        ' The old pictures go before their images, so none is painted with a disposed image.
        Do While pnlPage.Controls.Count > 0
            pnlPage.Controls(0).Dispose()
        Loop
        For Each bmp As Bitmap In Pages
            bmp.Dispose()
        Next
        Pages.Clear()
        Dim Roll As New Bitmap(315, 10000)
        Roll.SetResolution(100, 100)
        Dim h As Integer
        Using g As Graphics = Graphics.FromImage(Roll)
            g.Clear(Color.White)
            h = Draw(g)
        End Using
        Dim Page As Bitmap = Roll.Clone(New Rectangle(0, 0, 315, Math.Min(h, 10000)), Roll.PixelFormat)
        Roll.Dispose()
        Pages.Add(Page)
        Dim pic As New PictureBox
        pic.Image = Page
        pic.SizeMode = PictureBoxSizeMode.AutoSize
        pic.BorderStyle = BorderStyle.FixedSingle
        pic.Location = New Point(10, 10)
        pnlPage.Controls.Add(pic)
    End Sub

    ''' <summary>
    ''' Prints on the printer asked for. A printer's error goes to the caller: the voucher forms let
    ''' it pass when they print after a save, and report it when asked to print on their own.
    ''' </summary>
    Public Sub Print()
        If PrinterName <> "" Then pd.PrinterSettings.PrinterName = PrinterName
        pd.DocumentName = Voucher.Caller.Text & " " & Voucher.Caller.txtInvNo.Text
        ' The paper is as long as the bill: measured by drawing it once off the printer.
        Dim h As Integer
        Using bmp As New Bitmap(10, 10)
            bmp.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                h = Draw(g)
            End Using
        End Using
        pd.DefaultPageSettings.PaperSize = New PaperSize("Roll", 315, h)
        pd.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
        pd.Print()
    End Sub

    Public Sub PrintPreview()
        ' The layout is changed only through Print Design.
        pnlDesign.Visible = False
        btnSave.Visible = False
        btnClose.Left = btnSave.Left
        lblTemplate.Left = btnSave.Left + btnClose.Width + 11
        Me.ClientSize = New Size(360, Math.Min(Me.ClientSize.Height, Screen.PrimaryScreen.WorkingArea.Height - 40))
        Me.ShowDialog()
    End Sub

    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pd.PrintPage
        Draw(e.Graphics)
        e.HasMorePages = False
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

    Private Sub frmRollPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.P And e.Control Then btnPrint.PerformClick()
    End Sub
End Class
