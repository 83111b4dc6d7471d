' FlexCell stand-in: a small working replacement for the commercial FlexCell grid, written for this
' project from its callers (shared/analysis/flexcell.md). Grid draws its own cells: row 0 is the
' header, column 0 the row number; cells edit in place (text, combo, check box, date, numeric mask).
' The form's key and mouse handlers run before the grid acts on a key or click.
Option Strict On
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace Global.FlexCell

    Public Class Grid
        Inherits Control

        Public Class ComboClickEventArgs
            Inherits EventArgs
            Private ReadOnly mIndex As Integer
            Public Sub New(index As Integer)
                mIndex = index
            End Sub
            ''' <summary>The column of the combo the user picked from.</summary>
            Public ReadOnly Property Index As Integer
                Get
                    Return mIndex
                End Get
            End Property
        End Class

        Public Class CellChangeEventArgs
            Inherits EventArgs
            Private ReadOnly mRow, mCol As Integer
            Public Sub New(row As Integer, col As Integer)
                mRow = row : mCol = col
            End Sub
            Public ReadOnly Property Row As Integer
                Get
                    Return mRow
                End Get
            End Property
            Public ReadOnly Property Col As Integer
                Get
                    Return mCol
                End Get
            End Property
        End Class

        ''' <summary>The user picked an item from a ComboBox column; the cell already holds its text.</summary>
        Public Event ComboClick As EventHandler(Of ComboClickEventArgs)
        ''' <summary>A cell's text changed, by code or by a committed user edit.</summary>
        Public Event CellChange As EventHandler(Of CellChangeEventArgs)

        Private ReadOnly mData As New List(Of CellData())
        Private ReadOnly mColumns As New List(Of GridColumn)
        Private ReadOnly mTitles As New ReportTitleCollection
        Private mActRow As Integer = 1, mActCol As Integer = 1
        Private mFrozen As Integer
        Private mVOff, mHOff, mPageRows As Integer
        Private ReadOnly vsb As New VScrollBar With {.TabStop = False, .Visible = False}
        Private ReadOnly hsb As New HScrollBar With {.TabStop = False, .Visible = False}
        Private mSyncing As Boolean
        ' in-place editing
        Private ReadOnly txtEdit As New CellTextBox
        Private ReadOnly dtpEdit As New CellDatePicker
        Private mEditor As Control, mEditRow, mEditCol As Integer, mOldText As String = ""
        Private mPicked, mComboDropped, mDateTouched As Boolean
        ' mouse
        Private mResizeCol As Integer = -1, mResizeX, mResizeW As Integer
        Private mDownRow As Integer = -1, mDownCol As Integer = -1

        Private mBackColorBkg As Color = SystemColors.AppWorkspace
        Private mBackColor2 As Color = Color.Empty
        Private mBorder As BorderStyleEnum = BorderStyleEnum.FixedSingle
        Private mDefaultFont As Font
        Private mRowHeight As Short = 20
        Private mGridColor As Color = Color.FromArgb(192, 192, 192)
        Private mDisplayRowArrow, mDisplayRowNumber As Boolean
        Private mNullText As String = ""
        Private mForeColor As Color = Color.Empty

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            TabStop = True
            Controls.Add(vsb) : Controls.Add(hsb)
            AddHandler vsb.ValueChanged, AddressOf ScrollMoved
            AddHandler hsb.ValueChanged, AddressOf ScrollMoved
            HookEditor(txtEdit)
            HookEditor(dtpEdit)
            AddHandler dtpEdit.DropDown, Sub() dtpEdit.Dropped = True
            AddHandler dtpEdit.ValueChanged, Sub() mDateTouched = True
            AddHandler dtpEdit.CloseUp, Sub()
                                            dtpEdit.Dropped = False
                                            If mEditor Is dtpEdit Then EndEdit(True)
                                        End Sub
            Cols = 5
            Rows = 2
        End Sub

#Region "Designer properties"
        ''' <summary>Stored for the designer; the grid has no child to validate.</summary>
        Public Property AutoValidate As System.Windows.Forms.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange

        ''' <summary>Colour of the area beyond the last row and column.</summary>
        Public Property BackColorBkg As Color
            Get
                Return mBackColorBkg
            End Get
            Set(value As Color)
                mBackColorBkg = value : Invalidate()
            End Set
        End Property

        ''' <summary>Background of every other data row; Empty or Transparent means none.</summary>
        Public Property BackColor2 As Color
            Get
                Return mBackColor2
            End Get
            Set(value As Color)
                mBackColor2 = value : Invalidate()
            End Set
        End Property

        Public Property BorderStyle As BorderStyleEnum
            Get
                Return mBorder
            End Get
            Set(value As BorderStyleEnum)
                mBorder = value : LayoutChanged()
            End Set
        End Property

        ''' <summary>Glyph of a ticked check-box cell; Nothing draws a plain check box.</summary>
        Public Property CheckedImage As Image
        ''' <summary>Glyph of an unticked check-box cell; Nothing draws a plain check box.</summary>
        Public Property UncheckedImage As Image

        Public Property DateFormat As DateFormatEnum

        ''' <summary>The font of the cells (Control.Font when not set).</summary>
        Public Shadows Property DefaultFont As Font
            Get
                Return If(mDefaultFont, Font)
            End Get
            Set(value As Font)
                mDefaultFont = value : Invalidate()
            End Set
        End Property

        ''' <summary>Height of every row in pixels.</summary>
        Public Property DefaultRowHeight As Short
            Get
                Return mRowHeight
            End Get
            Set(value As Short)
                mRowHeight = Math.Max(CShort(8), value) : LayoutChanged()
            End Set
        End Property

        ''' <summary>Column 0 marks the active row with an arrow.</summary>
        Public Property DisplayRowArrow As Boolean
            Get
                Return mDisplayRowArrow
            End Get
            Set(value As Boolean)
                mDisplayRowArrow = value : Invalidate()
            End Set
        End Property

        ''' <summary>Column 0 shows the row number.</summary>
        Public Property DisplayRowNumber As Boolean
            Get
                Return mDisplayRowNumber
            End Get
            Set(value As Boolean)
                mDisplayRowNumber = value : Invalidate()
            End Set
        End Property

        ''' <summary>Colour of the cell text and of the in-cell editors. Unlike a plain control the grid
        ''' does not take its form's ForeColor (frmParty's is White, which drew white text on the white
        ''' cells): until set it is WindowText.</summary>
        Public Overrides Property ForeColor As Color
            Get
                Return If(mForeColor.IsEmpty, SystemColors.WindowText, mForeColor)
            End Get
            Set(value As Color)
                If value = mForeColor Then Return
                mForeColor = value
                OnForeColorChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return mGridColor
            End Get
            Set(value As Color)
                mGridColor = value : Invalidate()
            End Set
        End Property

        ''' <summary>Stored only: the grid always selects a single cell.</summary>
        Public Property MultiSelect As Boolean

        ''' <summary>Text drawn in an empty data cell.</summary>
        Public Property NullText As String
            Get
                Return mNullText
            End Get
            Set(value As String)
                mNullText = If(value, "") : Invalidate()
            End Set
        End Property
#End Region

#Region "Structure"
        ''' <summary>Row count, header row 0 included. Shrinking drops rows; growing appends blank ones.</summary>
        Public Property Rows As Integer
            Get
                Return mData.Count
            End Get
            Set(value As Integer)
                value = Math.Max(1, value)
                If value < mData.Count Then
                    If mEditor IsNot Nothing Then EndEdit(mEditRow < value)
                    If value < mData.Count Then mData.RemoveRange(value, mData.Count - value)
                End If
                While mData.Count < value
                    mData.Add(NewRow(mColumns.Count))
                End While
                If mActRow >= mData.Count Then mActRow = mData.Count - 1
                If mActRow < 1 AndAlso mData.Count > 1 Then mActRow = 1
                LayoutChanged()
            End Set
        End Property

        ''' <summary>Column count, row-number column 0 included. New columns get default settings.</summary>
        Public Property Cols As Integer
            Get
                Return mColumns.Count
            End Get
            Set(value As Integer)
                value = Math.Max(1, value)
                If mEditor IsNot Nothing Then EndEdit(mEditCol < value)
                While mColumns.Count > value
                    Dim gc = mColumns(mColumns.Count - 1)
                    If gc.Combo IsNot Nothing Then Controls.Remove(gc.Combo) : gc.Combo.Dispose()
                    mColumns.RemoveAt(mColumns.Count - 1)
                End While
                While mColumns.Count < value
                    mColumns.Add(New GridColumn(Me, If(mColumns.Count = 0, 40, 70)))
                End While
                For i = 0 To mData.Count - 1
                    Dim old = mData(i), row = NewRow(value)
                    For c = 0 To Math.Min(old.Length, value) - 1
                        row(c) = old(c)
                    Next
                    mData(i) = row
                Next
                If mActCol >= value Then mActCol = value - 1
                If mActCol < 1 AndAlso value > 1 Then mActCol = 1
                LayoutChanged()
            End Set
        End Property

        ''' <summary>How many columns after column 0 stay put when the grid scrolls sideways.</summary>
        Public Property FrozenCols As Integer
            Get
                Return mFrozen
            End Get
            Set(value As Integer)
                mFrozen = Math.Max(0, value) : LayoutChanged()
            End Set
        End Property

        Public Function Cell(rowIndex As Integer, colIndex As Integer) As GridCell
            CheckCell(rowIndex, colIndex)
            Return New GridCell(Me, rowIndex, colIndex)
        End Function

        Public Function Column(colIndex As Integer) As GridColumn
            CheckCell(0, colIndex)
            Return mColumns(colIndex)
        End Function

        Public Function Row(rowIndex As Integer) As GridRow
            CheckCell(rowIndex, 0)
            Return New GridRow(Me, rowIndex)
        End Function

        ''' <summary>The drop-down list of a column, one per column, made on first use.</summary>
        Public Function ComboBox(colIndex As Integer) As Global.FlexCell.ComboBox
            Dim gc = Column(colIndex)
            If gc.Combo Is Nothing Then
                gc.Combo = New Global.FlexCell.ComboBox
                HookEditor(gc.Combo)
                AddHandler gc.Combo.SelectionChangeCommitted, AddressOf ComboPicked
                AddHandler gc.Combo.DropDown, Sub() mComboDropped = True
                AddHandler gc.Combo.DropDownClosed, AddressOf ComboClosed
            End If
            Return gc.Combo
        End Function

        ''' <summary>The active cell (Row and Col); it keeps its place while the grid is unfocused.</summary>
        Public ReadOnly Property ActiveCell As GridCell
            Get
                Return New GridCell(Me, mActRow, mActCol)
            End Get
        End Property

        ''' <summary>Title lines that ExportToExcel writes above the cells.</summary>
        Public ReadOnly Property ReportTitles As ReportTitleCollection
            Get
                Return mTitles
            End Get
        End Property

        Private Shared Function NewRow(n As Integer) As CellData()
            Dim r(n - 1) As CellData
            For i = 0 To n - 1
                r(i) = New CellData
            Next
            Return r
        End Function

        Private Sub CheckCell(r As Integer, c As Integer)
            If r < 0 OrElse r >= mData.Count Then Throw New ArgumentOutOfRangeException("rowIndex", r, "Row out of range")
            If c < 0 OrElse c >= mColumns.Count Then Throw New ArgumentOutOfRangeException("colIndex", c, "Column out of range")
        End Sub

        Friend Function Data(r As Integer, c As Integer) As CellData
            CheckCell(r, c)
            Return mData(r)(c)
        End Function

        Friend Sub DeleteRow(r As Integer)
            If r < 1 OrElse r >= mData.Count Then Throw New ArgumentOutOfRangeException("rowIndex", r, "Row out of range")
            If mEditor IsNot Nothing Then EndEdit(mEditRow <> r)
            If r >= mData.Count Then Return
            mData.RemoveAt(r)
            If mActRow > r OrElse mActRow >= mData.Count Then mActRow -= 1
            If mActRow < 1 AndAlso mData.Count > 1 Then mActRow = 1
            LayoutChanged()
        End Sub

        Friend Function GetText(r As Integer, c As Integer) As String
            If mEditor IsNot Nothing AndAlso r = mEditRow AndAlso c = mEditCol Then Return EditorText()
            Return Data(r, c).Text
        End Function

        Friend Sub SetText(r As Integer, c As Integer, value As String)
            Dim d = Data(r, c)
            value = If(value, "")
            If mEditor IsNot Nothing AndAlso r = mEditRow AndAlso c = mEditCol AndAlso value <> EditorText() Then
                If mEditor Is dtpEdit Then
                    Dim dt As Date
                    If ParseDate(value, dt) Then dtpEdit.Value = dt
                Else
                    mEditor.Text = value
                End If
            End If
            If d.Text = value Then Return
            d.Text = value
            Invalidate()
            RaiseEvent CellChange(Me, New CellChangeEventArgs(r, c))
        End Sub

        Friend Sub FocusCell(r As Integer, c As Integer)
            CheckCell(r, c)
            If mEditor IsNot Nothing Then EndEdit(True)
            mActRow = Math.Min(r, mData.Count - 1)
            mActCol = Math.Min(c, mColumns.Count - 1)
            EnsureVisible()
            If CanFocus AndAlso Not Focused Then Focus()
            Invalidate()
        End Sub

        Private Sub SetActive(r As Integer, c As Integer)
            mActRow = r : mActCol = c
            EnsureVisible()
            Invalidate()
        End Sub
#End Region

#Region "Layout and scrolling"
        Private Structure Span
            Public Index, Pos, Size As Integer
        End Structure

        Private ReadOnly Property Bw As Integer
            Get
                Return If(mBorder = BorderStyleEnum.None, 0, If(mBorder = BorderStyleEnum.Fixed3D, 2, 1))
            End Get
        End Property

        ''' <summary>The cell area: the client area less the border and the visible scroll bars.</summary>
        Private Function CellArea() As Rectangle
            Dim b = Bw
            Return New Rectangle(b, b, Math.Max(0, ClientSize.Width - 2 * b - If(vsb.Visible, vsb.Width, 0)),
                                 Math.Max(0, ClientSize.Height - 2 * b - If(hsb.Visible, hsb.Height, 0)))
        End Function

        Private Function ScrollCols() As List(Of Integer)
            Dim l As New List(Of Integer)
            For c = mFrozen + 1 To mColumns.Count - 1
                If mColumns(c).Visible Then l.Add(c)
            Next
            Return l
        End Function

        Private Function FixedWidth() As Integer
            Dim w = 0
            For c = 0 To Math.Min(mFrozen, mColumns.Count - 1)
                If mColumns(c).Visible Then w += mColumns(c).Width
            Next
            Return w
        End Function

        ''' <summary>The columns on screen with their x and width.</summary>
        Private Function ShownCols() As List(Of Span)
            Dim a = CellArea(), l As New List(Of Span), x = a.Left
            For c = 0 To Math.Min(mFrozen, mColumns.Count - 1)
                If mColumns(c).Visible Then l.Add(New Span With {.Index = c, .Pos = x, .Size = mColumns(c).Width}) : x += mColumns(c).Width
            Next
            Dim sc = ScrollCols()
            For i = mHOff To sc.Count - 1
                If x >= a.Right Then Exit For
                l.Add(New Span With {.Index = sc(i), .Pos = x, .Size = mColumns(sc(i)).Width}) : x += mColumns(sc(i)).Width
            Next
            Return l
        End Function

        ''' <summary>The rows on screen (header first) with their y and height.</summary>
        Private Function ShownRows() As List(Of Span)
            Dim a = CellArea(), l As New List(Of Span), y = a.Top
            If mData.Count > 0 Then l.Add(New Span With {.Index = 0, .Pos = y, .Size = mRowHeight}) : y += mRowHeight
            For r = 1 + mVOff To mData.Count - 1
                If y >= a.Bottom Then Exit For
                l.Add(New Span With {.Index = r, .Pos = y, .Size = mRowHeight}) : y += mRowHeight
            Next
            Return l
        End Function

        Private Function CellRect(r As Integer, c As Integer) As Rectangle
            For Each cs In ShownCols()
                If cs.Index = c Then
                    For Each rs In ShownRows()
                        If rs.Index = r Then Return New Rectangle(cs.Pos, rs.Pos, cs.Size, rs.Size)
                    Next
                End If
            Next
            Return Rectangle.Empty
        End Function

        ''' <summary>Column widths, visibility, counts or size changed: redo the scroll bars and redraw.</summary>
        Friend Sub LayoutChanged()
            If mSyncing Then Return
            mSyncing = True
            Try
                Dim b = Bw, w = ClientSize.Width - 2 * b, h = ClientSize.Height - 2 * b
                Dim sc = ScrollCols(), fixedW = FixedWidth(), scrollW = 0
                For Each c In sc
                    scrollW += mColumns(c).Width
                Next
                Dim dataRows = mData.Count - 1, allH = mRowHeight * mData.Count
                Dim needV = allH > h, needH = fixedW + scrollW > w - If(needV, vsb.Width, 0)
                If needH AndAlso Not needV Then needV = allH > h - hsb.Height
                Dim availW = w - If(needV, vsb.Width, 0), availH = h - If(needH, hsb.Height, 0)
                mPageRows = Math.Max(1, (availH - mRowHeight) \ mRowHeight)
                Dim maxV = Math.Max(0, dataRows - mPageRows)
                mVOff = If(needV, Math.Min(mVOff, maxV), 0)
                Dim maxH = sc.Count, rest = 0
                While maxH > 0 AndAlso rest + mColumns(sc(maxH - 1)).Width <= availW - fixedW
                    maxH -= 1 : rest += mColumns(sc(maxH)).Width
                End While
                mHOff = If(needH, Math.Min(mHOff, maxH), 0)
                vsb.Visible = needV : hsb.Visible = needH
                If needV Then
                    vsb.SetBounds(b + w - vsb.Width, b, vsb.Width, availH)
                    vsb.Minimum = 0 : vsb.Maximum = Math.Max(0, dataRows - 1)
                    vsb.LargeChange = mPageRows : vsb.SmallChange = 1 : vsb.Value = mVOff
                End If
                If needH Then
                    hsb.SetBounds(b, b + h - hsb.Height, availW, hsb.Height)
                    hsb.Minimum = 0 : hsb.Maximum = Math.Max(0, sc.Count - 1)
                    hsb.LargeChange = Math.Max(1, sc.Count - maxH) : hsb.SmallChange = 1 : hsb.Value = mHOff
                End If
            Finally
                mSyncing = False
            End Try
            PlaceEditor()
            Invalidate()
        End Sub

        Private Sub ScrollMoved(sender As Object, e As EventArgs)
            If mSyncing Then Return
            mVOff = vsb.Value : mHOff = hsb.Value
            PlaceEditor()
            Invalidate()
        End Sub

        ''' <summary>Scrolls the active cell into view.</summary>
        Private Sub EnsureVisible()
            If mActRow >= 1 Then
                If mActRow - 1 < mVOff Then mVOff = mActRow - 1
                If mActRow - 1 >= mVOff + mPageRows Then mVOff = mActRow - mPageRows
            End If
            Dim sc = ScrollCols(), i = sc.IndexOf(mActCol)
            If i >= 0 Then
                If i < mHOff Then mHOff = i
                Dim avail = CellArea().Width - FixedWidth()
                Do
                    Dim x = 0
                    For k = mHOff To i
                        x += mColumns(sc(k)).Width
                    Next
                    If x <= avail OrElse mHOff >= i Then Exit Do
                    mHOff += 1
                Loop
            End If
            LayoutChanged()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutChanged()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If vsb.Visible Then
                mVOff = Math.Max(0, Math.Min(vsb.Maximum - vsb.LargeChange + 1, mVOff - Math.Sign(e.Delta) * 3))
                LayoutChanged()
            End If
        End Sub
#End Region

#Region "Drawing"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(mBackColorBkg)
            Dim a = CellArea(), cols = ShownCols(), rows = ShownRows(), f = DefaultFont
            g.SetClip(a)
            Using pen As New Pen(mGridColor), fixedPen As New Pen(SystemColors.ControlDark),
                  sf As New StringFormat(StringFormatFlags.NoWrap) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                For Each rs In rows
                    For Each cs In cols
                        Dim r = rs.Index, c = cs.Index, rc As New Rectangle(cs.Pos, rs.Pos, cs.Size, rs.Size)
                        Dim fixedCell = r = 0 OrElse c = 0, d = mData(r)(c), txt = d.Text
                        Dim back = SystemColors.Window
                        If fixedCell Then
                            back = SystemColors.Control
                        ElseIf d.Back <> Color.Empty Then
                            back = d.Back
                        ElseIf r Mod 2 = 0 AndAlso mBackColor2.A = 255 Then
                            back = mBackColor2
                        End If
                        Using br As New SolidBrush(back)
                            g.FillRectangle(br, rc)
                        End Using
                        Dim p = If(fixedCell, fixedPen, pen)
                        g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                        g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                        sf.Alignment = StringAlignment.Near
                        If fixedCell Then
                            sf.Alignment = StringAlignment.Center
                            If c = 0 AndAlso r > 0 AndAlso mDisplayRowNumber Then txt = r.ToString()
                            If c = 0 AndAlso r = mActRow AndAlso mDisplayRowArrow Then
                                Dim my = rc.Top + rc.Height \ 2
                                g.FillPolygon(Brushes.Black, {New Point(rc.Left + 3, my - 4), New Point(rc.Left + 7, my), New Point(rc.Left + 3, my + 4)})
                            End If
                        ElseIf mColumns(c).CellType = CellTypeEnum.CheckBox Then
                            Dim img = If(IsTicked(txt), CheckedImage, UncheckedImage)
                            Dim box As New Rectangle(rc.Left + (rc.Width - 13) \ 2, rc.Top + (rc.Height - 13) \ 2, 13, 13)
                            If img IsNot Nothing Then
                                g.DrawImage(img, rc.Left + (rc.Width - img.Width) \ 2, rc.Top + (rc.Height - img.Height) \ 2)
                            Else
                                ControlPaint.DrawCheckBox(g, box, If(IsTicked(txt), ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
                            End If
                            txt = ""
                        Else
                            If txt = "" Then txt = mNullText
                            If IsRight(mColumns(c).Alignment) Then sf.Alignment = StringAlignment.Far
                        End If
                        If txt <> "" Then
                            Dim tr = Rectangle.Inflate(rc, -3, 0)
                            tr.Width -= 1
                            Using tb As New SolidBrush(If(Enabled, ForeColor, SystemColors.GrayText))
                                g.DrawString(txt, f, tb, tr, sf)
                            End Using
                        End If
                        If r = mActRow AndAlso c = mActCol AndAlso r > 0 AndAlso mEditor Is Nothing Then
                            Using ap As New Pen(If(Focused, SystemColors.Highlight, SystemColors.ControlDark), 2)
                                g.DrawRectangle(ap, rc.Left + 1, rc.Top + 1, rc.Width - 3, rc.Height - 3)
                            End Using
                        End If
                    Next
                Next
            End Using
            g.ResetClip()
            If vsb.Visible AndAlso hsb.Visible Then g.FillRectangle(SystemBrushes.Control, vsb.Left, hsb.Top, vsb.Width, hsb.Height)
            Dim outer As New Rectangle(0, 0, ClientSize.Width, ClientSize.Height)
            Select Case mBorder
                Case BorderStyleEnum.Fixed3D : ControlPaint.DrawBorder3D(g, outer, Border3DStyle.Sunken)
                Case BorderStyleEnum.FixedSingle, BorderStyleEnum.Flat : ControlPaint.DrawBorder(g, outer, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End Select
            MyBase.OnPaint(e)
        End Sub

        Private Shared Function IsRight(a As AlignmentEnum) As Boolean
            Return a = AlignmentEnum.GeneralRight OrElse a = AlignmentEnum.CenterRight OrElse a = AlignmentEnum.RightCenter
        End Function

        Private Shared Function IsTicked(t As String) As Boolean
            Return t = "1" OrElse String.Equals(t, "True", StringComparison.OrdinalIgnoreCase)
        End Function

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e) : Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e) : Invalidate()
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            If Not Enabled AndAlso mEditor IsNot Nothing Then EndEdit(True)
            MyBase.OnEnabledChanged(e) : Invalidate()
        End Sub
#End Region

#Region "Editing"
        ''' <summary>Runs a step after the current message, unless the grid has gone meanwhile.</summary>
        Private Sub Later(action As Action)
            If IsHandleCreated AndAlso Not IsDisposed AndAlso Not Disposing Then
                BeginInvoke(New MethodInvoker(Sub() If Not IsDisposed AndAlso Not Disposing Then action()))
            End If
        End Sub

        Private Sub HookEditor(ed As Control)
            Controls.Add(ed)
            AddHandler ed.KeyDown, Sub(s, e) If s Is mEditor Then OnKeyDown(e)
            AddHandler ed.KeyPress, Sub(s, e) If s Is mEditor Then OnKeyPress(e)
            AddHandler ed.KeyUp, Sub(s, e) If s Is mEditor Then OnKeyUp(e)
            AddHandler ed.LostFocus, AddressOf EditorLostFocus
        End Sub

        Private Sub EditorLostFocus(sender As Object, e As EventArgs)
            If sender IsNot mEditor OrElse dtpEdit.Dropped OrElse mComboDropped Then Return
            ' Focus may move into the editor's own parts (the combo's text box); commit only when it left.
            Later(Sub()
                      If sender Is mEditor AndAlso Not mEditor.ContainsFocus AndAlso Not dtpEdit.Dropped AndAlso Not mComboDropped Then EndEdit(True)
                  End Sub)
        End Sub

        Private Function IsEditable(r As Integer, c As Integer) As Boolean
            Return Enabled AndAlso r >= 1 AndAlso c >= 1 AndAlso r < mData.Count AndAlso c < mColumns.Count AndAlso
                   mColumns(c).Visible AndAlso Not mColumns(c).Locked AndAlso Not mData(r)(c).Locked
        End Function

        Private Function DateFmt() As String
            Return If(DateFormat = DateFormatEnum.DD_MM_YYYY, "dd-MM-yyyy", CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
        End Function

        Private Function ParseDate(s As String, ByRef d As Date) As Boolean
            Return Date.TryParseExact(s, DateFmt(), CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParseExact(s, {"dd-MM-yyyy", "dd/MM/yyyy", "dd-MM-yyyy HH:mm:ss", "dd/MM/yyyy HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"},
                                      CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d)
        End Function

        Private Function EditorText() As String
            If mEditor Is dtpEdit Then Return dtpEdit.Value.ToString(DateFmt(), CultureInfo.CurrentCulture)
            Return If(mEditor.Text, "")
        End Function

        ''' <summary>Opens the editor of the active cell; typed is the character that started it. A combo
        ''' cell opens its drop-down list when dropList (a click), else a text box that completes from Items.</summary>
        Private Sub BeginEdit(typed As String, Optional dropList As Boolean = False)
            Dim r = mActRow, c = mActCol
            If mEditor IsNot Nothing OrElse Not IsEditable(r, c) Then Return
            Dim gc = mColumns(c), txt = mData(r)(c).Text
            Select Case If(gc.CellType = CellTypeEnum.ComboBox AndAlso Not dropList, CellTypeEnum.TextBox, gc.CellType)
                Case CellTypeEnum.CheckBox
                    SetText(r, c, If(IsTicked(txt), "0", "1"))
                    Return
                Case CellTypeEnum.ComboBox
                    Dim cb = ComboBox(c)
                    cb.SelectedIndex = cb.FindStringExact(txt)
                    mEditor = cb
                Case CellTypeEnum.DateTime, CellTypeEnum.Calendar
                    Dim d As Date
                    dtpEdit.CustomFormat = DateFmt()
                    dtpEdit.Value = If(ParseDate(txt, d), d, Date.Today)
                    mEditor = dtpEdit
                Case Else
                    txtEdit.MaxLength = If(gc.MaxLength > 0, gc.MaxLength, 32767)
                    txtEdit.TextAlign = If(IsRight(gc.Alignment), HorizontalAlignment.Right, HorizontalAlignment.Left)
                    txtEdit.Text = If(typed, txt)
                    mEditor = txtEdit
            End Select
            mEditRow = r : mEditCol = c : mOldText = txt : mPicked = False : mComboDropped = False : mDateTouched = False
            mEditor.Font = DefaultFont
            PlaceEditor()
            mEditor.Visible = True
            mEditor.BringToFront()
            mEditor.Focus()
            If mEditor Is txtEdit Then
                If typed Is Nothing Then txtEdit.SelectAll() Else txtEdit.SelectionStart = txtEdit.Text.Length
                If typed IsNot Nothing Then AutoCompleteCell()
            ElseIf dropList Then
                DirectCast(mEditor, Global.FlexCell.ComboBox).DroppedDown = True
            End If
            Invalidate()
        End Sub

        Private Sub PlaceEditor()
            If mEditor Is Nothing Then Return
            Dim rc = CellRect(mEditRow, mEditCol)
            If rc.IsEmpty Then
                mEditor.Bounds = New Rectangle(-1000, -1000, 10, 10)
            ElseIf mEditor Is txtEdit Then
                mEditor.Bounds = New Rectangle(rc.Left + 2, rc.Top + Math.Max(0, (rc.Height - txtEdit.PreferredHeight) \ 2), rc.Width - 4, Math.Min(rc.Height - 2, txtEdit.PreferredHeight))
            Else
                mEditor.Bounds = New Rectangle(rc.Left, rc.Top, rc.Width, rc.Height)
            End If
        End Sub

        ''' <summary>Closes the editor, storing its text when commit is True (which raises CellChange, then
        ''' ComboClick for a combo pick). The grid state is consistent before any event is raised.</summary>
        Private Sub EndEdit(commit As Boolean)
            Dim ed = mEditor
            If ed Is Nothing Then Return
            Dim r = mEditRow, c = mEditCol, txt = EditorText(), pick = False
            mEditor = Nothing
            mComboDropped = False
            ' A date picker the user left untouched keeps the cell as it was (Enter accepts what it shows).
            If ed Is dtpEdit AndAlso Not mDateTouched Then txt = mOldText
            If commit AndAlso c < mColumns.Count AndAlso mColumns(c).CellType = CellTypeEnum.ComboBox Then
                Dim cb = ComboBox(c)
                If ed Is cb Then
                    txt = If(cb.SelectedIndex >= 0, cb.GetItemText(cb.SelectedIndex), mOldText)
                Else
                    Dim i = cb.FindStringExact(txt)
                    If i >= 0 AndAlso (cb.SelectedIndex < 0 OrElse cb.GetItemText(cb.SelectedIndex) <> cb.GetItemText(i)) Then cb.SelectedIndex = i
                    If i >= 0 Then txt = cb.GetItemText(i)
                End If
                pick = cb.SelectedIndex >= 0 AndAlso cb.GetItemText(cb.SelectedIndex) = txt AndAlso (mPicked OrElse txt <> mOldText)
            End If
            If ed.ContainsFocus AndAlso Not IsDisposed AndAlso CanFocus Then Focus()
            ed.Visible = False
            Invalidate()
            If commit AndAlso r < mData.Count AndAlso c < mColumns.Count Then SetText(r, c, txt)
            If pick Then RaiseEvent ComboClick(Me, New ComboClickEventArgs(c))
        End Sub

        Private Sub ComboPicked(sender As Object, e As EventArgs)
            If sender Is mEditor Then mPicked = True
        End Sub

        Private Sub ComboClosed(sender As Object, e As EventArgs)
            If sender IsNot mEditor Then Return
            mComboDropped = False
            If mPicked Then Later(Sub() If sender Is mEditor AndAlso mPicked Then FinishPick())
        End Sub

        Private Sub FinishPick()
            EndEdit(True)
        End Sub

        ''' <summary>In a combo column with AutoComplete, appends the rest of the first item that starts
        ''' with the typed text, selected, so the next key replaces it.</summary>
        Private Sub AutoCompleteCell()
            If mEditor IsNot txtEdit OrElse mColumns(mEditCol).CellType <> CellTypeEnum.ComboBox Then Return
            Dim cb = ComboBox(mEditCol), typed = txtEdit.Text.Substring(0, txtEdit.SelectionStart)
            If Not cb.AutoComplete OrElse typed = "" OrElse txtEdit.SelectionStart + txtEdit.SelectionLength < txtEdit.Text.Length Then Return
            For i = 0 To cb.Items.Count - 1
                Dim it = cb.GetItemText(i)
                If it.StartsWith(typed, StringComparison.CurrentCultureIgnoreCase) Then
                    txtEdit.Text = typed & it.Substring(typed.Length)
                    txtEdit.Select(typed.Length, it.Length - typed.Length)
                    Return
                End If
            Next
        End Sub

        ''' <summary>Whether the typed character fits the column's numeric mask.</summary>
        Private Function MaskAllows(gc As GridColumn, ch As Char, current As String, selStart As Integer, selLen As Integer) As Boolean
            If gc.Mask = MaskEnum.None OrElse Char.IsControl(ch) Then Return True
            If Not (Char.IsDigit(ch) OrElse ch = "."c OrElse ch = "-"c) Then Return False
            Dim t = current.Substring(0, selStart) & ch & current.Substring(Math.Min(current.Length, selStart + selLen))
            If t.IndexOf("-"c, 1) >= 0 Then Return False
            Dim p = t.IndexOf("."c)
            If p >= 0 AndAlso (t.IndexOf("."c, p + 1) >= 0 OrElse t.Length - p - 1 > gc.DecimalLength) Then Return False
            Return gc.MaxLength <= 0 OrElse t.Length <= gc.MaxLength
        End Function
#End Region

#Region "Keys"
        ''' <summary>Keys the grid and its editors take for themselves rather than the dialog keys.</summary>
        Friend Shared Function IsGridKey(keyData As Keys) As Boolean
            If (keyData And Keys.Alt) = Keys.Alt Then Return False
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Escape, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return False
        End Function

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return IsGridKey(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Raises KeyDown (for the grid and its editors) and then acts on the key unless a
        ''' handler set Handled or SuppressKeyPress.</summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            Dim r = mActRow, c = mActCol
            MyBase.OnKeyDown(e)
            If e.Handled OrElse e.SuppressKeyPress OrElse IsDisposed OrElse Disposing Then Return
            Dim editing = mEditor IsNot Nothing, textEd = mEditor Is txtEdit
            Select Case e.KeyCode
                Case Keys.Enter
                    e.SuppressKeyPress = True
                    mDateTouched = True
                    If editing Then EndEdit(True)
                    If r = mActRow AndAlso c = mActCol AndAlso mEditor Is Nothing Then MoveNext()
                Case Keys.Escape
                    If editing Then EndEdit(False)
                Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown
                    If editing AndAlso Not textEd Then Return
                    If editing Then EndEdit(True)
                    If r <> mActRow OrElse c <> mActCol OrElse mData.Count < 2 Then Return
                    Dim n = If(e.KeyCode = Keys.Up, -1, If(e.KeyCode = Keys.Down, 1, If(e.KeyCode = Keys.PageUp, -mPageRows, mPageRows)))
                    SetActive(Math.Max(1, Math.Min(mData.Count - 1, mActRow + n)), mActCol)
                    e.Handled = True
                Case Keys.Left, Keys.Right, Keys.Home, Keys.End
                    If editing Then Return
                    Dim nc = -1
                    Select Case e.KeyCode
                        Case Keys.Left : nc = NextCol(mActCol, -1)
                        Case Keys.Right : nc = NextCol(mActCol, 1)
                        Case Keys.Home : nc = NextCol(0, 1)
                        Case Keys.End : nc = NextCol(mColumns.Count, -1)
                    End Select
                    If nc >= 1 AndAlso mActRow >= 1 Then SetActive(mActRow, nc)
                    e.Handled = True
                Case Keys.Space
                    If Not editing AndAlso IsEditable(mActRow, mActCol) AndAlso mColumns(mActCol).CellType = CellTypeEnum.CheckBox Then
                        BeginEdit(Nothing) : e.SuppressKeyPress = True
                    End If
            End Select
        End Sub

        ''' <summary>Raises KeyPress, then starts an edit with the typed character or filters it through the mask.</summary>
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse IsDisposed OrElse Disposing Then Return
            If mEditor Is txtEdit Then
                e.Handled = Not MaskAllows(mColumns(mEditCol), e.KeyChar, txtEdit.Text, txtEdit.SelectionStart, txtEdit.SelectionLength)
                If Not e.Handled AndAlso Not Char.IsControl(e.KeyChar) AndAlso mColumns(mEditCol).CellType = CellTypeEnum.ComboBox Then
                    txtEdit.SelectedText = e.KeyChar.ToString()
                    e.Handled = True
                    AutoCompleteCell()
                End If
            ElseIf mEditor Is Nothing AndAlso Not Char.IsControl(e.KeyChar) AndAlso IsEditable(mActRow, mActCol) AndAlso Not OtherWindowActivated() Then
                Dim gc = mColumns(mActCol)
                If gc.CellType = CellTypeEnum.CheckBox OrElse Not MaskAllows(gc, e.KeyChar, "", 0, 0) Then Return
                e.Handled = True
                BeginEdit(If(gc.CellType = CellTypeEnum.DateTime OrElse gc.CellType = CellTypeEnum.Calendar, Nothing, e.KeyChar.ToString()))
            End If
        End Sub

        ''' <summary>A KeyPress handler that opened another window for the key (a search) leaves the key
        ''' to that window: the cell does not start editing and take the focus back.</summary>
        Private Function OtherWindowActivated() As Boolean
            Dim f = FindForm()
            Return f IsNot Nothing AndAlso f.IsMdiChild AndAlso f.MdiParent.ActiveMdiChild IsNot Nothing AndAlso f.MdiParent.ActiveMdiChild IsNot f
        End Function

        Private Function NextCol(c As Integer, dir As Integer) As Integer
            c += dir
            While c >= 1 AndAlso c < mColumns.Count
                If mColumns(c).Visible Then Return c
                c += dir
            End While
            Return -1
        End Function

        ''' <summary>Enter: the next visible column to the right (locked ones too), else the next row's first.</summary>
        Private Sub MoveNext()
            If mActRow < 1 Then Return
            Dim nc = NextCol(mActCol, 1)
            If nc >= 1 Then
                SetActive(mActRow, nc)
            ElseIf mActRow < mData.Count - 1 AndAlso NextCol(0, 1) >= 1 Then
                SetActive(mActRow + 1, NextCol(0, 1))
            End If
        End Sub
#End Region

#Region "Mouse"
        Private Function HitTest(x As Integer, y As Integer, ByRef r As Integer, ByRef c As Integer) As Boolean
            r = -1 : c = -1
            For Each rs In ShownRows()
                If y >= rs.Pos AndAlso y < rs.Pos + rs.Size Then r = rs.Index
            Next
            For Each cs In ShownCols()
                If x >= cs.Pos AndAlso x < cs.Pos + cs.Size Then c = cs.Index
            Next
            Return r >= 0 AndAlso c >= 0
        End Function

        Private Function ResizeTarget(x As Integer, y As Integer) As Integer
            If y < CellArea().Top OrElse y >= CellArea().Top + mRowHeight Then Return -1
            For Each cs In ShownCols()
                If Math.Abs(x - (cs.Pos + cs.Size)) <= 3 Then Return cs.Index
            Next
            Return -1
        End Function

        ''' <summary>Moves the active cell before MouseDown, Click, MouseClick and MouseDoubleClick are raised.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus AndAlso Not ContainsFocus Then Focus()
            mDownRow = -1 : mDownCol = -1
            Dim r, c As Integer
            If e.Button = MouseButtons.Left AndAlso ResizeTarget(e.X, e.Y) >= 0 Then
                mResizeCol = ResizeTarget(e.X, e.Y) : mResizeX = e.X : mResizeW = mColumns(mResizeCol).Width
            ElseIf HitTest(e.X, e.Y, r, c) AndAlso r >= 1 Then
                If c = 0 Then c = Math.Max(0, NextCol(0, 1))
                If mEditor IsNot Nothing AndAlso (r <> mEditRow OrElse c <> mEditCol) Then EndEdit(True)
                If r < mData.Count AndAlso c < mColumns.Count Then SetActive(r, c) : mDownRow = r : mDownCol = c
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If mResizeCol >= 0 Then
                mColumns(mResizeCol).Width = Math.Max(4, mResizeW + e.X - mResizeX)
            Else
                Cursor = If(ResizeTarget(e.X, e.Y) >= 0, Cursors.VSplit, Cursors.Default)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        ''' <summary>After the form's Click handlers have run (they may refill a combo), a left click on an
        ''' editable combo, date or check-box cell opens its editor or ticks it.</summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            mResizeCol = -1
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left OrElse mDownRow < 1 Then Return
            Dim r = mDownRow, c = mDownCol
            mDownRow = -1
            Later(Sub()
                      If mEditor Is Nothing AndAlso r = mActRow AndAlso c = mActCol AndAlso IsEditable(r, c) AndAlso
                         mColumns(c).CellType <> CellTypeEnum.TextBox Then BeginEdit(Nothing, True)
                  End Sub)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If e.Button = MouseButtons.Left AndAlso mEditor Is Nothing AndAlso IsEditable(mActRow, mActCol) AndAlso
               mColumns(mActCol).CellType = CellTypeEnum.TextBox Then BeginEdit(Nothing)
        End Sub
#End Region

#Region "Export"
        ''' <summary>Writes the visible columns as an Excel 2003 XML workbook (Excel opens it under an .xls
        ''' name): the report titles first when includeTitles, then the header row and the data rows (the
        ''' trailing blank rows left out). includeFixedCol also writes column 0.</summary>
        Public Sub ExportToExcel(fileName As String, includeFixedCol As Boolean, includeTitles As Boolean)
            If mEditor IsNot Nothing Then EndEdit(True)
            Dim cols As New List(Of Integer)
            For c = If(includeFixedCol, 0, 1) To mColumns.Count - 1
                If mColumns(c).Visible Then cols.Add(c)
            Next
            Dim last = mData.Count - 1
            While last > 0 AndAlso cols.TrueForAll(Function(c) c = 0 OrElse mData(last)(c).Text.Trim() = "")
                last -= 1
            End While
            Dim xs As New System.Xml.XmlWriterSettings With {.Indent = True, .Encoding = New System.Text.UTF8Encoding(False)}
            Using w = System.Xml.XmlWriter.Create(fileName, xs), bold As New Font(DefaultFont, FontStyle.Bold)
                w.WriteStartDocument()
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                XEl(w, "Workbook")
                w.WriteAttributeString("xmlns", "ss", Nothing, XNs)
                XEl(w, "Styles")
                WriteStyle(w, "h", "Center", bold, Color.Black)
                For i = 0 To If(includeTitles, mTitles.Count - 1, -1)
                    Dim t = mTitles(i)
                    WriteStyle(w, "t" & i, If(t.Alignment = HorizontalAlignment.Center, "Center", If(t.Alignment = HorizontalAlignment.Right, "Right", "Left")), t.Font, t.Color)
                Next
                w.WriteEndElement()
                XEl(w, "Worksheet", "Name", "Sheet1")
                XEl(w, "Table")
                For Each c In cols
                    XEl(w, "Column", "Width", (mColumns(c).Width * 0.75).ToString(CultureInfo.InvariantCulture))
                    w.WriteEndElement()
                Next
                For i = 0 To If(includeTitles, mTitles.Count - 1, -1)
                    XEl(w, "Row")
                    XEl(w, "Cell", "StyleID", "t" & i)
                    If cols.Count > 1 Then w.WriteAttributeString("ss", "MergeAcross", XNs, (cols.Count - 1).ToString())
                    WriteData(w, If(mTitles(i).Text, ""), False)
                    w.WriteEndElement() : w.WriteEndElement()
                Next
                For r = 0 To last
                    XEl(w, "Row")
                    For Each c In cols
                        XEl(w, "Cell")
                        If r = 0 Then w.WriteAttributeString("ss", "StyleID", XNs, "h")
                        WriteData(w, If(c = 0 AndAlso r > 0 AndAlso mDisplayRowNumber, r.ToString(), mData(r)(c).Text), r > 0 AndAlso (c = 0 OrElse IsRight(mColumns(c).Alignment)))
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                Next
                w.WriteEndDocument()
            End Using
        End Sub

        Private Const XNs = "urn:schemas-microsoft-com:office:spreadsheet"

        ''' <summary>Opens a SpreadsheetML element (no prefix), with one ss: attribute when given.</summary>
        Private Shared Sub XEl(w As System.Xml.XmlWriter, name As String, Optional attr As String = Nothing, Optional value As String = Nothing)
            w.WriteStartElement("", name, XNs)
            If attr IsNot Nothing Then w.WriteAttributeString("ss", attr, XNs, value)
        End Sub

        Private Shared Sub WriteStyle(w As System.Xml.XmlWriter, id As String, align As String, f As Font, color As Color)
            XEl(w, "Style", "ID", id)
            XEl(w, "Alignment", "Horizontal", align)
            w.WriteEndElement()
            XEl(w, "Font")
            If f IsNot Nothing Then
                w.WriteAttributeString("ss", "FontName", XNs, If(String.IsNullOrEmpty(f.OriginalFontName), f.Name, f.OriginalFontName))
                w.WriteAttributeString("ss", "Size", XNs, f.SizeInPoints.ToString(CultureInfo.InvariantCulture))
                If f.Bold Then w.WriteAttributeString("ss", "Bold", XNs, "1")
            End If
            w.WriteAttributeString("ss", "Color", XNs, String.Format("#{0:X2}{1:X2}{2:X2}", color.R, color.G, color.B))
            w.WriteEndElement()
            w.WriteEndElement()
        End Sub

        ''' <summary>Writes a cell's value: a Number when numeric and the text parses, else a String.</summary>
        Private Shared Sub WriteData(w As System.Xml.XmlWriter, t As String, numeric As Boolean)
            If t = "" Then Return
            Dim d As Double
            Dim isNum = numeric AndAlso Double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, d)
            XEl(w, "Data", "Type", If(isNum, "Number", "String"))
            w.WriteString(If(isNum, d.ToString("R", CultureInfo.InvariantCulture), t))
            w.WriteEndElement()
        End Sub
#End Region

    End Class

End Namespace
