' FlexCell stand-in: a small working replacement for the commercial FlexCell grid, written for this
' project from its callers (shared/analysis/flexcell.md). This file holds the enums, the combo box,
' the cell/column/row handles, the report titles and the private in-cell editors; Grid.vb is the grid.
Option Strict On
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.FlexCell

    ''' <summary>Horizontal alignment of a column's data cells. The callers cast 10 to RightCenter.</summary>
    Public Enum AlignmentEnum
        General = 0
        GeneralRight = 2
        CenterRight = 5
        RightCenter = 10
    End Enum

    ''' <summary>Input filter for typing into a cell. The callers cast 6 to Numeric.</summary>
    Public Enum MaskEnum
        None = 0
        Decimal1 = 1
        Numeric = 6
    End Enum

    ''' <summary>The in-place editor a column uses.</summary>
    Public Enum CellTypeEnum
        TextBox = 0
        ComboBox = 1
        CheckBox = 2
        DateTime = 3
        Calendar = 4
    End Enum

    ''' <summary>The grid's outer border. The designers cast 3 to it.</summary>
    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        Fixed3D = 2
        Flat = 3
    End Enum

    ''' <summary>How date cells write their text: the culture's short date, or dd-MM-yyyy.</summary>
    Public Enum DateFormatEnum
        ShortDate = 0
        DD_MM_YYYY = 1
    End Enum

    ''' <summary>
    ''' The drop-down list of one grid column, shared by every row of it: a click on the cell drops it
    ''' down, while typing in the cell goes to the grid's text editor, which completes from Items.
    ''' Its full type name must stay "FlexCell.ComboBox" (mdlMain.FillItemData).
    ''' </summary>
    Public Class ComboBox
        Inherits System.Windows.Forms.ComboBox

        Friend Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Visible = False
            TabStop = False
        End Sub

        ''' <summary>Typing in the cell completes from Items.</summary>
        Public Property AutoComplete As Boolean

        ''' <summary>The display text of the item at index (an index of -1 throws).</summary>
        Public Overloads Function GetItemText(index As Integer) As String
            Return MyBase.GetItemText(Items(index))
        End Function

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return Grid.IsGridKey(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function
    End Class

    ''' <summary>A handle on one cell, as Cell(r, c) and ActiveCell return it.</summary>
    Public Class GridCell
        Private ReadOnly mGrid As Grid
        Private ReadOnly mRow As Integer
        Private ReadOnly mCol As Integer

        Friend Sub New(grid As Grid, row As Integer, col As Integer)
            mGrid = grid : mRow = row : mCol = col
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

        ''' <summary>The cell's text, never Nothing. A write that changes it raises CellChange.</summary>
        Public Property Text As String
            Get
                Return mGrid.GetText(mRow, mCol)
            End Get
            Set(value As String)
                mGrid.SetText(mRow, mCol, value)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return mGrid.Data(mRow, mCol).Back
            End Get
            Set(value As Color)
                mGrid.Data(mRow, mCol).Back = value
                mGrid.Invalidate()
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return mGrid.Data(mRow, mCol).Locked
            End Get
            Set(value As Boolean)
                mGrid.Data(mRow, mCol).Locked = value
            End Set
        End Property

        ''' <summary>Makes this the active cell at once and gives the grid the keyboard focus.</summary>
        Public Sub SetFocus()
            mGrid.FocusCell(mRow, mCol)
        End Sub
    End Class

    ''' <summary>One column's settings, as Column(c) returns them.</summary>
    Public Class GridColumn
        Private ReadOnly mGrid As Grid
        Private mWidth As Integer = 70
        Private mVisible As Boolean = True
        Friend Combo As ComboBox

        Friend Sub New(grid As Grid, width As Integer)
            mGrid = grid : mWidth = width
        End Sub

        ''' <summary>Width in pixels.</summary>
        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = Math.Max(0, value)
                mGrid.LayoutChanged()
            End Set
        End Property

        ''' <summary>A hidden column keeps its data; it is not drawn and the keys skip it.</summary>
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                mGrid.LayoutChanged()
            End Set
        End Property

        ''' <summary>No user editing; code can still write.</summary>
        Public Property Locked As Boolean
        Public Property Alignment As AlignmentEnum
        Public Property CellType As CellTypeEnum
        Public Property Mask As MaskEnum
        ''' <summary>Most characters the user may type; 0 means no limit.</summary>
        Public Property MaxLength As Integer
        ''' <summary>Most digits the user may type after the point in a masked column.</summary>
        Public Property DecimalLength As Integer
    End Class

    ''' <summary>A handle on one row, as Row(r) returns it.</summary>
    Public Class GridRow
        Private ReadOnly mGrid As Grid
        Private ReadOnly mRow As Integer

        Friend Sub New(grid As Grid, row As Integer)
            mGrid = grid : mRow = row
        End Sub

        ''' <summary>Removes the row; the rows below move up and Rows drops by one.</summary>
        Public Sub Delete()
            mGrid.DeleteRow(mRow)
        End Sub
    End Class

    ''' <summary>A title line written above the cells by ExportToExcel.</summary>
    Public Class ReportTitle
        Public Sub New(text As String, font As Font, alignment As HorizontalAlignment, color As Color, flag As Boolean, value As Integer)
            Me.Text = text : Me.Font = font : Me.Alignment = alignment
            Me.Color = color : Me.Flag = flag : Me.Value = value
        End Sub

        Public Property Text As String
        Public Property Font As Font
        Public Property Alignment As HorizontalAlignment
        Public Property Color As Color
        ''' <summary>Stored only; no caller reads it.</summary>
        Public Property Flag As Boolean
        ''' <summary>Stored only; no caller reads it.</summary>
        Public Property Value As Integer
    End Class

    Public Class ReportTitleCollection
        Inherits System.Collections.ObjectModel.Collection(Of ReportTitle)
        Friend Sub New()
        End Sub
    End Class

    ''' <summary>What one cell holds.</summary>
    Friend Class CellData
        Public Text As String = ""
        Public Back As Color = Color.Empty
        Public Locked As Boolean
    End Class

    ''' <summary>The text cell editor: Enter, Escape and the arrows reach its KeyDown.</summary>
    Friend Class CellTextBox
        Inherits System.Windows.Forms.TextBox

        Public Sub New()
            BorderStyle = System.Windows.Forms.BorderStyle.None
            Visible = False
            TabStop = False
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return Grid.IsGridKey(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function
    End Class

    ''' <summary>The date cell editor.</summary>
    Friend Class CellDatePicker
        Inherits DateTimePicker

        Public Dropped As Boolean

        Public Sub New()
            Format = DateTimePickerFormat.Custom
            Visible = False
            TabStop = False
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return Grid.IsGridKey(keyData) OrElse MyBase.IsInputKey(keyData)
        End Function
    End Class

End Namespace
