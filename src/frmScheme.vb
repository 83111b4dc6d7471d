''' <summary>
''' Edits one discount scheme: either a bill-level discount percentage or a list of items with a
''' rate and maximum quantity, saved to tblScheme and tblSchemeItems. A caller sets the mode and
''' record id through LoadWindow before the form loads. Load then resets the fields, formats the
''' grid and date pickers, fills the item-code combo unless AdvancedSearch is set, and reloads the
''' stored scheme when editing. Items enter the grid from the combo or through ItemLoad with an item
''' ID. The grid keeps a header row plus one trailing empty row, which is why saving, validation and
''' deletion skip the last row. Save writes the header and item rows inside one transaction.
''' </summary>
Public Class frmScheme

    ''' <summary>
    ''' Column indexes into grd. Row 0 is the header, so data rows start at 1. IId is a hidden
    ''' column that carries the ItemID used when saving.
    ''' </summary>
    Public Const SNo As Int32 = 0
    Public Const IId As Int32 = 1
    Public Const ICo As Int32 = 2
    Public Const INa As Int32 = 3
    Public Const BCo As Int32 = 4
    Public Const MQt As Int32 = 5
    Public Const Dis As Int32 = 6
    Public Const Rat As Int32 = 7

    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' EditMode and RefId are set only by LoadWindow and must be set before Load runs, because Load
    ''' reads them.
    ''' </summary>
    Dim EditMode As Boolean
    Dim RefId As Int32
    Dim dt As New DataTable
    Dim RowIndex As Int32
    Dim blnBind As Boolean

    Private Sub frmScheme_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' NewEntry runs first so the grid is reduced to a header plus one empty row before it is
        ' formatted and any stored rows are appended.
        NewEntry()
        SetWindow()
        ' In advanced-search mode item codes are picked through frmItemSearch from grd_KeyPress,
        ' so the combo list is not filled.
        If AdvancedSearch = False Then
            FillItemData(grd.ComboBox(ICo), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
        End If
        If EditMode = True Then
            LoadData(RefId)
        End If
    End Sub

    Sub SetWindow()
        Try
            With grd
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, BCo).Text = "BatchCode"
                .Cell(0, Dis).Text = "Dis(%)"
                .Cell(0, Rat).Text = "Rate"
                .Cell(0, MQt).Text = "Max.Qty"
            End With

            With grd
                .Column(ICo).Width = 200
                .Column(INa).Width = 150
                ' Batch code and discount are hidden further down but are still written by the
                ' save, so the hidden cells must keep their values.
                .Column(IId).Visible = False
                If AdvancedSearch = False Then
                    .Column(ICo).CellType = FlexCell.CellTypeEnum.ComboBox
                    .ComboBox(ICo).AutoComplete = True
                End If
                .Column(INa).Locked = True
                .Column(Rat).MaxLength = 10
                .Column(Rat).Mask = FlexCell.MaskEnum.Numeric
                .Column(Rat).DecimalLength = 2
                .Column(Rat).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(BCo).Visible = False
                .Column(Dis).Visible = False
                .Column(MQt).MaxLength = 10
                .Column(MQt).Mask = FlexCell.MaskEnum.Numeric
                .Column(MQt).DecimalLength = 2
                .Column(MQt).Alignment = FlexCell.AlignmentEnum.RightCenter
            End With

            ' Each picker gets MinDate, then Value, then MaxDate, so every assignment stays inside
            ' the picker's current range. A Value outside that range throws, and the inner handler
            ' only shows the message.
            Try
                dtpStartDate.MinDate = FyStartDate
                dtpStartDate.Value = FyStartDate
                dtpStartDate.MaxDate = FyEndDate
                dtpEndDate.MinDate = FyStartDate
                dtpEndDate.Value = FyEndDate
                dtpEndDate.MaxDate = FyEndDate
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the header controls from tblScheme, then appends the stored item rows. With no
    ''' matching row the fields stay as NewEntry left them.
    ''' </summary>
    Sub LoadData(ByVal Id As Int32)
        NewEntry()
        Dim Query As String
        Query = "SELECT [VchNo],[Scheme],[SchemeType],[FromDate],[ToDate],[BillAmt],[DiscountPer],[Active] " _
                & "FROM [tblScheme] WHERE [VchId]=" & Id
        Dim ds As DataSet = obj.ExcuteSelectQuery(Query, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            txtScheme.Text = dr("Scheme").ToString
            cboSchemeType.Text = dr("SchemeType").ToString
            Dim FromDate As Date = CDate(dr("FromDate").ToString)
            Dim ToDate As Date = CDate(dr("ToDate").ToString)
            ' A stored date outside the financial year widens the picker range first, so the Value
            ' assignment does not throw. For example, a scheme starting before FyStartDate lowers
            ' MinDate to that start date.
            If FromDate < dtpStartDate.MinDate Then dtpStartDate.MinDate = FromDate
            If FromDate > dtpStartDate.MaxDate Then dtpStartDate.MaxDate = FromDate
            dtpStartDate.Value = FromDate
            If ToDate < dtpEndDate.MinDate Then dtpEndDate.MinDate = ToDate
            If ToDate > dtpEndDate.MaxDate Then dtpEndDate.MaxDate = ToDate
            dtpEndDate.Value = ToDate
            txtBillAmt.Text = dr("BillAmt").ToString
            txtDiscountPer.Text = dr("DiscountPer").ToString
            ' Active holds the text of chkActive.Checked written by the save, which CBool turns
            ' back into a Boolean.
            chkActive.Checked = CBool(dr("Active").ToString)
        Next

        ' Items are read for RefId in SlNo order. Each one fills the trailing empty row and then
        ' appends a new one, so n items leave the grid with n+2 rows.
        Query = "SELECT [ItemId],[ItemCode],[ItemName],[BatchCode],[Rate],[MaxQty] FROM [tblSchemeItems] WHERE [VchId]=" & RefId & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(Query, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            With grd
                .Cell(grd.Rows - 1, IId).Text = dr("ItemId").ToString
                .Cell(grd.Rows - 1, ICo).Text = dr("ItemCode").ToString
                .Cell(grd.Rows - 1, INa).Text = dr("ItemName").ToString
                .Cell(grd.Rows - 1, BCo).Text = dr("BatchCode").ToString
                .Cell(grd.Rows - 1, Rat).Text = dr("Rate").ToString
                .Cell(grd.Rows - 1, MQt).Text = dr("MaxQty").ToString
                grd.Rows = grd.Rows + 1
            End With
        Next
    End Sub
    ''' <summary>
    ''' The selected combo entry's Value is taken as the ItemID, and that item's name and batch code
    ''' fill the active row. Max quantity defaults to 1. A new row is added when the active row was
    ''' the last, so an empty trailing row always remains. Focus then moves to Rate for entry.
    ''' </summary>
    Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            ' DirectCast requires the combo items to be ValueDescriptionPair objects, as
            ' FillItemData is asked to load them from ItemID and ItemCode.
            Dim ItemId As Int32 = DirectCast(grd.ComboBox(ICo).Items(grd.ComboBox(ICo).SelectedIndex), ValueDescriptionPair).Value
            Dim Query As String = "SELECT [ItemName],[MRP],[SRate],[BatchCode] FROM [tblItemMaster] WHERE [ItemID]=" & ItemId
            Dim dt As DataTable = obj.GetDataTable(Query, False)
            For Each dr As DataRow In dt.Rows()
                grd.Cell(grd.ActiveCell.Row, IId).Text = ItemId.ToString
                grd.Cell(grd.ActiveCell.Row, INa).Text = dr("ItemName").ToString
                grd.Cell(grd.ActiveCell.Row, BCo).Text = dr("BatchCode").ToString
                grd.Cell(grd.ActiveCell.Row, MQt).Text = "1"
                If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                grd.Cell(grd.ActiveCell.Row, Rat).SetFocus()
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Editing checks the Edit permission and a new entry checks Add. A refusal ends the save
    ''' before anything is validated.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If EditMode = True Then
            If CheckPermission("Scheme", ActiveStatus.Edit, True) = False Then Exit Sub
        Else
            If CheckPermission("Scheme", ActiveStatus.Add, True) = False Then Exit Sub
        End If

        Dim blnerror As Boolean

        ' Val yields 0 for blank or non-numeric text, so an empty discount fails the Bill check.
        ' For Item, fewer than 3 rows means only the header and the empty trailing row exist, that
        ' is, no items.
        If txtScheme.Text = "" Then
            MsgBox("Please Enter Scheme Name", MsgBoxStyle.Information)
            Exit Sub
        ElseIf cboSchemeType.Text = "Bill" Then
            If Val(txtDiscountPer.Text) = 0 Then
                MsgBox("Please Enter Discount(%)", MsgBoxStyle.Information)
                Exit Sub
            End If
        ElseIf cboSchemeType.Text = "Item" Then
            If grd.Rows < 3 Then
                MsgBox("Please Enter Items", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If

        ' The end date is pushed to 23:59:59 so the scheme covers the whole last day; for example,
        ' 31 March becomes 31 March 23:59:59. The start date is stored at midnight.
        Dim _Date As DateTime = dtpEndDate.Value.Date
        _Date = _Date.AddHours(23)
        _Date = _Date.AddMinutes(59)
        _Date = _Date.AddSeconds(59)

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Trans is begun on cn here and is committed or rolled back below, on both the normal
            ' and the exception paths.
            Trans = cn.BeginTransaction

            Dim Query As String
            Dim Id As Int32
            If EditMode = True Then
                Id = RefId
                ' Dates use an invariant ISO-like format so the text does not depend on the
                ' machine's culture. Single quotes in the name are doubled to keep the SQL literal
                ' intact.
                Query = "UPDATE [tblScheme]SET [Scheme]='" & Replace(txtScheme.Text, "'", "''") & "',[FromDate]= '" & dtpStartDate.Value.Date.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) _
                        & "',[ToDate]= '" & _Date.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',[SchemeType]= '" & cboSchemeType.Text _
                        & "',[BillAmt]=" & Val(txtBillAmt.Text) & ",[DiscountPer]=" & Val(txtDiscountPer.Text) _
                        & ",[Active]='" & chkActive.Checked & "' WHERE [VchId] = " & RefId
            Else
                ' The new Id is used both for the header row and as VchId for every item row
                ' inserted below.
                Id = obj.GetMaxID("VchId", "tblScheme")
                Query = "INSERT INTO [tblScheme] ([VchId],[Scheme],[FromDate],[ToDate],[SchemeType],[BillAmt],[DiscountPer],[Active],[UserId],[Date]) " _
                        & "VALUES  (" & Id & ",'" & Replace(txtScheme.Text, "'", "''") & "','" & dtpStartDate.Value.Date.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','" & _Date.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) _
                        & "','" & cboSchemeType.Text & "'," & Val(txtBillAmt.Text) & "," & Val(txtDiscountPer.Text) _
                        & ",'" & chkActive.Checked & "'," & UserID & ",'" & Date.Now.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "')"
            End If
            ' Any update or insert that affects no rows marks the save as failed, and every
            ' statement of this save is rolled back together.
            If obj.ExecuteQuery(Query) = 0 Then blnerror = True

            ' When editing, items are replaced by deleting and re-inserting them. The delete's row
            ' count is not checked, since a Bill scheme may have no items.
            If EditMode = True Then
                Query = "DELETE FROM [tblSchemeItems] WHERE [VchId]=" & Id
                obj.ExecuteQuery(Query)
            End If

            If cboSchemeType.Text = "Item" Then
                ' Rows 1 to Rows-2 skip the header and the empty trailing row; for example, 3
                ' items give Rows = 5 and i = 1..3. The grid row index becomes SlNo, which
                ' LoadData orders by.
                For i As Int32 = 1 To grd.Rows - 2
                    Query = "INSERT INTO [tblSchemeItems] ([VchId],[SlNo],[ItemId],[ItemCode],[ItemName],[BatchCode],[DisPer],[MaxQty],[Rate]) VALUES" _
                            & "(" & Id & "," & i & "," & Val(grd.Cell(i, IId).Text) & ",'" & Replace(grd.Cell(i, ICo).Text, "'", "''") _
                            & "','" & Replace(grd.Cell(i, INa).Text, "'", "''") & "','" & Replace(grd.Cell(i, BCo).Text, "'", "''") _
                            & "'," & Val(grd.Cell(i, Dis).Text) & "," & Val(grd.Cell(i, MQt).Text) _
                            & "," & Val(grd.Cell(i, Rat).Text) & ")"
                    If obj.ExecuteQuery(Query) = 0 Then blnerror = True
                Next
            End If

            If blnerror = False Then
                Trans.Commit()
            Else
                Trans.Rollback()
                Me.Cursor = Cursors.Default
                MsgBox("Scheme could not be saved", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' After a successful edit the form closes. A new entry instead resets the form for the
            ' next scheme.
            If EditMode = True Then
                Me.Close()
                Exit Sub
            End If

            NewEntry()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The rollback is wrapped in its own handler so a failing rollback does not replace
            ' the original error message shown next.
            Try
                Trans.Rollback()
            Catch
            End Try
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' In advanced-search mode, typing a letter or digit in the item-code column opens
    ''' frmItemSearch and passes it the typed character, this form and the "Scheme" label.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        If AdvancedSearch = True Then
            If grd.ActiveCell.Col = ICo Then
                If Char.IsLetterOrDigit(e.KeyChar) = True Then
                    frmItemSearch.MdiParent = Me.MdiParent
                    frmItemSearch.Search(e.KeyChar, Me, "Scheme")
                    frmItemSearch.Show()
                    frmItemSearch.Activate()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching to Bill disables the grid and clears it. Setting Rows to 1 removes every data row,
    ''' and setting it to 2 restores one blank row. Item re-enables the grid and disables the
    ''' discount field.
    ''' </summary>
    Private Sub cboSchemeType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSchemeType.SelectedIndexChanged
        If cboSchemeType.Text = "Bill" Then
            grd.Enabled = False
            txtDiscountPer.Enabled = True
            grd.Rows = 1
            grd.Rows = 2
        End If
        If cboSchemeType.Text = "Item" Then
            grd.Enabled = True
            txtDiscountPer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' F8 deletes the active row, but never the header row or the trailing empty row.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.F8 Then
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then grd.Row(grd.ActiveCell.Row).Delete()
        End If
    End Sub

    ''' <summary>
    ''' Resets the grid and text fields for a new scheme. The dates and the Active check box keep
    ''' their current values.
    ''' </summary>
    Sub NewEntry()
        grd.Rows = 1
        grd.Rows = 2
        txtScheme.Text = ""
        txtBillAmt.Text = ""
        txtDiscountPer.Text = ""
        cboSchemeType.SelectedIndex = 0
        txtScheme.Focus()
    End Sub

    ''' <summary>
    ''' Works like grd_ComboClick but takes the ItemID directly and also writes the item code, since
    ''' in search mode the code is not chosen from the combo.
    ''' </summary>
    Sub ItemLoad(ByVal Id As Int32)
        Try
            Dim Query As String = "SELECT [ItemCode],[ItemName],[MRP],[SRate],[BatchCode] FROM [tblItemMaster] WHERE [ItemID]=" & Id
            Dim dt As DataTable = obj.GetDataTable(Query, False)
            For Each dr As DataRow In dt.Rows()
                grd.Cell(grd.ActiveCell.Row, IId).Text = Id.ToString
                grd.Cell(grd.ActiveCell.Row, ICo).Text = dr("ItemCode").ToString
                grd.Cell(grd.ActiveCell.Row, INa).Text = dr("ItemName").ToString
                grd.Cell(grd.ActiveCell.Row, BCo).Text = dr("BatchCode").ToString
                grd.Cell(grd.ActiveCell.Row, MQt).Text = "1"
                If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                grd.Cell(grd.ActiveCell.Row, Rat).SetFocus()
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Recentres the form within frmMain's size, shifted up and left by fixed offsets. A minimized
    ''' form is left in place.
    ''' </summary>
    Private Sub frmScheme_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            Me.Left = ((frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 60
            Me.Top = ((frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 45
        End If
    End Sub

    ''' <summary>
    ''' F2 runs the same save as the Save button, including its permission and validation checks.
    ''' Escape closes the form.
    ''' </summary>
    Private Sub frmScheme_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' An omitted _RefId becomes 0 for Int32. It is only used to load and update a record when
    ''' _EditMode is True.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Int32 = Nothing)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

End Class
