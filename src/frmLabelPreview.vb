Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

' The labels that frmBarcodePrint and frmLabelPrint print, as frmSTDPrint prints a voucher: the
' caller creates it, calls LoadWindow with one row per label (ItemName, BatchCode, MRP), then Print
' or PrintPreview. A label holds the item, its batch code drawn as a Code 128 bar code with the code
' under it, and the MRP; three labels stand across an A4 page. The window shows the pages as they
' print, drawn at the printer's 1/100 inch, so the preview needs no printer.
Public Class frmLabelPreview
    Inherits System.Windows.Forms.Form
    Dim Labels As DataTable
    Dim Index As Integer
    Friend Pages As New List(Of Bitmap)
    ' Every text drawn on the pages, in order, readable without the image.
    Friend PrintedText As New List(Of String)

    Const LabelsAcross As Integer = 3
    Const LabelHeight As Integer = 125

    Dim fntName As New Font("Arial", 9, FontStyle.Bold)
    Dim fntBody As New Font("Arial", 8)

    Public Sub LoadWindow(ByVal _Labels As DataTable, ByVal Title As String)
        Try
            Labels = _Labels
            Me.Text = "Print Preview - " & Title
            ShowPages()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The labels of a label grid (columns BatchCode, ItemName, MRP, Copies): each row with an item
    ''' as many times as its copies, at least once.
    ''' </summary>
    Public Shared Function LabelTable(ByVal dgv As DataGridView) As DataTable
        Dim dt As New DataTable("Label")
        dt.Columns.Add("ItemName")
        dt.Columns.Add("BatchCode")
        dt.Columns.Add("MRP")
        For Each r As DataGridViewRow In dgv.Rows
            If Not r.IsNewRow AndAlso r.Cells("ItemName").Value & "" <> "" Then
                For i As Integer = 1 To Math.Max(CInt(Val(r.Cells("Copies").Value & "")), 1)
                    dt.Rows.Add(r.Cells("ItemName").Value & "", r.Cells("BatchCode").Value & "", r.Cells("MRP").Value & "")
                Next
            End If
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The bar code of a code: Code 128 with its quiet zone, at least Width pixels wide (a whole
    ''' number of pixels a bar, so Width 1 gives one pixel for the narrowest bar).
    ''' </summary>
    Public Shared Function BarcodeImage(ByVal Code As String, ByVal Width As Integer, ByVal Height As Integer) As Bitmap
        Dim bw As New ZXing.BarcodeWriter
        bw.Format = ZXing.BarcodeFormat.CODE_128
        bw.Options = New ZXing.Common.EncodingOptions With {.Width = Width, .Height = Height, .PureBarcode = True, .Margin = 10}
        Return bw.Write(Code)
    End Function

    ' One label in the rectangle b.
    Private Sub DrawLabel(ByVal g As Graphics, ByVal dr As DataRow, ByVal b As Rectangle)
        g.DrawRectangle(Pens.LightGray, b)
        Dim y As Single = b.Top + 4
        DrawText(g, dr("ItemName").ToString, fntName, New RectangleF(b.Left + 4, y, b.Width - 8, fntName.GetHeight(g)))
        y = y + fntName.GetHeight(g) + 2
        Dim Code As String = dr("BatchCode").ToString
        If Code <> "" Then
            Using bmp As Bitmap = BarcodeImage(Code, 1, 55)
                ' A bar of the narrowest width is two hundredths of an inch where the label has room
                ' for it, else one; drawn pixel for pixel, so no bar is blurred into its neighbour.
                Dim w As Integer = If(bmp.Width * 2 <= b.Width - 8, bmp.Width * 2, bmp.Width)
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                g.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                g.DrawImage(bmp, New Rectangle(b.Left + (b.Width - w) \ 2, CInt(y), w, bmp.Height))
                y = y + bmp.Height + 1
            End Using
        End If
        DrawText(g, Code, fntBody, New RectangleF(b.Left + 4, y, b.Width - 8, fntBody.GetHeight(g)))
        y = y + fntBody.GetHeight(g) + 1
        DrawText(g, "MRP : " & Val(dr("MRP") & "").ToString("0.00"), fntName, New RectangleF(b.Left + 4, y, b.Width - 8, fntName.GetHeight(g)))
    End Sub

    Private Sub DrawText(ByVal g As Graphics, ByVal s As String, ByVal f As Font, ByVal r As RectangleF)
        If s = "" Then Exit Sub
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.Trimming = StringTrimming.EllipsisCharacter
        sf.FormatFlags = StringFormatFlags.NoWrap
        g.DrawString(s, f, Brushes.Black, r, sf)
        PrintedText.Add(s)
    End Sub

    ''' <summary>
    ''' Draws the next labels into b, row by row, and says whether more pages follow.
    ''' </summary>
    Public Function DrawPage(ByVal g As Graphics, ByVal b As Rectangle) As Boolean
        Dim w As Integer = b.Width \ LabelsAcross
        Dim y As Integer = b.Top
        Do While Index < Labels.Rows.Count And y + LabelHeight <= b.Bottom
            For i As Integer = 0 To LabelsAcross - 1
                If Index >= Labels.Rows.Count Then Exit For
                DrawLabel(g, Labels.Rows(Index), New Rectangle(b.Left + i * w, y, w - 4, LabelHeight - 4))
                Index = Index + 1
            Next
            y = y + LabelHeight
        Loop
        Return Index < Labels.Rows.Count
    End Function

    ''' <summary>
    ''' Draws the pages on A4 (827 x 1169 hundredths of an inch, half-inch margins) and shows them one
    ''' under another.
    ''' </summary>
    Private Sub ShowPages()
        Do While pnlPage.Controls.Count > 0
            pnlPage.Controls(0).Dispose()
        Loop
        For Each bmp As Bitmap In Pages
            bmp.Dispose()
        Next
        Pages.Clear()
        PrintedText.Clear()
        Index = 0
        Dim More As Boolean = True
        Dim y As Integer = 10
        Do While More And Pages.Count < 100
            Dim bmp As New Bitmap(827, 1169)
            bmp.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                More = DrawPage(g, New Rectangle(50, 50, 727, 1069))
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
    ''' Prints on the default printer; a printer's error goes to the caller.
    ''' </summary>
    Public Sub Print()
        pd.DocumentName = Me.Text
        pd.Print()
    End Sub

    Public Sub PrintPreview()
        ' As wide as a page, as high as the screen allows.
        Me.ClientSize = New Size(870, Math.Min(Me.ClientSize.Height, Screen.PrimaryScreen.WorkingArea.Height - 40))
        Me.ShowDialog()
    End Sub

    Private Sub pd_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles pd.BeginPrint
        Index = 0
    End Sub

    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles pd.PrintPage
        e.HasMorePages = DrawPage(e.Graphics, e.MarginBounds)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Print()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmLabelPreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.P And e.Control Then btnPrint.PerformClick()
    End Sub
End Class
