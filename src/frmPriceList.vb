' Maintains price lists: header rows in tblPriceList and per-item rates in tblPriceListDetail.
' LoadList fills the dgv list, and clicking a list row loads it into the edit fields used by
' Update and Remove, with the chosen ID kept in txtPriceList.Tag. btnShow fills the FlexCell grid
' grd with active items and overlays the selected list's saved rates. The user then edits the Rate
' column, and btnSave writes every grid row back. In grd, row 0 is the header, rows 1 to Rows-2
' hold items, and the last row is always left blank, so every loop and key handler stays inside
' that range.
Imports FlexCell

Public Class frmPriceList
    ''' <summary>
    ''' Column indexes into grd. IId is hidden but its cell is read by btnSave and btnShow to build
    ''' queries.
    ''' </summary>
    Public Const SNo = 0, IId = 1, ICo = 2, INa = 3, PRat = 4, SRat = 5, Rat = 6
    Public Const CId = 1, CNa = 2, RPer = 3
    ''' <summary>
    ''' Single database helper shared by every query on the form.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim i As Integer
        Try
            If CheckPermission("PriceList", Privilege.Modify, True) = False Then Exit Sub
            ' Two rows means only the header and the trailing blank row exist, so no items are
            ' loaded.
            If grd.Rows <= 2 Then
                MsgBox("Please Load Items", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Index 0 of cboPriceList is a plain string placeholder rather than a
            ' ValueDescriptionPair, so the text is checked before any cast of SelectedItem.
            If cboPriceList.Text = "<PRICE LIST>" Then
                MsgBox("Please Select Price List", MsgBoxStyle.Information)
                Exit Sub
            Else
                Dim minrate As Boolean = False
                Dim minprofit As Boolean = False
                Dim dset As DataSet = obj.ExcuteSelectQuery("SELECT [FixedRate],[CategoryPer] FROM [tblPriceList] WHERE [PriceListID]=" & CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value, False)
                For Each row In dset.Tables(0).Rows
                    ' The stored value is the text True or False, which VB converts implicitly to
                    ' Boolean. Rates can only be saved for fixed-rate or category-percent lists,
                    ' and percentage-rate lists are rejected below.
                    minrate = row("FixedRate").ToString
                    If Not IsDBNull(row("CategoryPer")) Then minprofit = row("CategoryPer").ToString
                Next
                If minrate = False And minprofit = False Then
                    MsgBox("This Price List is not Fixed Rate or Category Per", MsgBoxStyle.Information)
                    Exit Sub
                End If

            End If
            Dim Qry As String = ""
            ' Runs over item rows 1 to Rows-2, skipping the header and the trailing blank row.
            For i = 1 To grd.Rows - 2
                ' Deleting and then inserting each item replaces any earlier rate, so an item
                ' saved twice keeps one detail row.
                Qry = "DELETE FROM [tblPriceListDetail] WHERE [PriceListID]=" & CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & grd.Cell(i, IId).Text
                obj.ExecuteQuery(Qry)
                ' Val turns an empty or non-numeric Rate cell into 0, so items left blank are
                ' stored with a rate of 0.
                Qry = "INSERT INTO [tblPriceListDetail]([PriceListId],[ItemId],[ItemCode],[ItemName],[PRate],[SRate],[Rate]) VALUES (" & CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value & "," & grd.Cell(i, IId).Text & ",'" & Replace(grd.Cell(i, ICo).Text, "'", "''") & "','" & Replace(grd.Cell(i, INa).Text, "'", "''") & "'," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, SRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & ")"
                obj.ExecuteQuery(Qry)
            Next
            MsgBox("Price Updated")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmPriceList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
    End Sub

    Private Sub frmPriceList_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Centers the form over frmMain with fixed offsets. The Double result is converted to
        ' Integer on assignment.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 30
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 50
    End Sub

    Private Sub frmPriceList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F2 reuses the Save button's handler, including its permission check and validation.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The combo boxes get their placeholders at index 0 after filling, so selecting index 0 shows
    ''' the placeholder. LoadList fills cboPriceList again.
    ''' </summary>
    Private Sub frmPriceList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboBase.SelectedIndex = 0
        FillItemData(cboPriceList, "SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True'", True)
        cboPriceList.Items.Insert(0, "<PRICE LIST>")
        cboPriceList.SelectedIndex = 0

        FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [Active]='True'", True)
        cboCategory.Items.Insert(0, "<CATEGORY>")
        cboCategory.SelectedIndex = 0
        SetWindow()
        LoadList()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Percentage-rate mode disables the gbIL group and lets the user type a percentage and pick a
    ''' base.
    ''' </summary>
    Private Sub rdoVar_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoPerRate.CheckedChanged
        gbIL.Enabled = False
        txtRatePer.ReadOnly = False
        cboBase.Enabled = True
    End Sub

    ''' <summary>
    ''' Fixed-rate mode forces the percentage to 0 and locks it, and disables the base choice.
    ''' </summary>
    Private Sub rdoFix_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoFix.CheckedChanged
        gbIL.Enabled = True
        txtRatePer.Text = "0"
        txtRatePer.ReadOnly = True
        cboBase.Enabled = False
    End Sub
    ''' <summary>
    ''' Category-percent mode also zeroes and locks the percentage, but keeps the base choice
    ''' enabled.
    ''' </summary>
    Private Sub rdoCategoryPer_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoCategoryPer.CheckedChanged
        gbIL.Enabled = True
        txtRatePer.Text = "0"
        txtRatePer.ReadOnly = True
        cboBase.Enabled = True
    End Sub
    ''' <summary>
    ''' Sets the grd headers and column rules. Code, name and both item rates are locked, which
    ''' leaves Rate as the only editable column, limited to 10 characters and 2 decimals.
    ''' </summary>
    Sub SetWindow()
        Try
            With grd
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, SRat).Text = "S.Rate"
                .Cell(0, Rat).Text = "Rate"
            End With
            With grd
                .Column(ICo).Width = 200
                .Column(INa).Width = 150
                .Column(Rat).Width = 100
                .Column(IId).Visible = False
                .Column(ICo).Locked = True
                .Column(INa).Locked = True
                .Column(PRat).Locked = True
                .Column(SRat).Locked = True
                .Column(Rat).MaxLength = 10
                .Column(Rat).Mask = CType(6, MaskEnum)
                .Column(Rat).DecimalLength = 2
                .Column(PRat).Alignment = CType(10, AlignmentEnum)
                .Column(SRat).Alignment = CType(10, AlignmentEnum)
                .Column(Rat).Alignment = CType(10, AlignmentEnum)

            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim Qry As String, DuplicateRecord As Boolean
        Dim ID As Integer
        Try
            If CheckPermission("PriceList", Privilege.Add, True) = False Then Exit Sub
            ' The name is checked for duplicates before the empty check, with quotes doubled so
            ' the name embeds in the SQL literal.
            If obj.isExist("SELECT [PriceList] FROM [tblPriceList] WHERE [PriceList] ='" & Replace(txtPriceList.Text, "'", "''") & "'") Then MsgBox("Price List already Exist") : Exit Sub
            If txtPriceList.Text = "" Then MsgBox("You please enter Price List", MsgBoxStyle.Information) : txtPriceList.Focus() : Exit Sub
            ' The new ID comes from GetMaxID on the PriceListID column.
            ID = obj.GetMaxID("[PriceListID]", "[tblPriceList]")
            ' Each Checked value is written as the text True or False. For example, with rdoFix
            ' selected the row stores FixedRate True, RatePercent False and CategoryPer False. New
            ' lists are always created active.
            Qry = "INSERT INTO [tblPriceList]  ([PriceListID],[PriceList],[FixedRate],[RatePercent],[CategoryPer],[RatePer],[Base],[Active]) VALUES  (" & ID & ",'" & Replace(txtPriceList.Text, "'", "''") & "','" & rdoFix.Checked & "','" & rdoPerRate.Checked & "','" & rdoCategoryPer.Checked & "'," & Val(txtRatePer.Text) & ",'" & cboBase.Text & "','True')"
            ' A zero result from ExecuteQuery is treated as a failed insert, and the form is then
            ' neither reset nor reloaded.
            If obj.ExecuteQuery(Qry) = 0 Then DuplicateRecord = True
            If DuplicateRecord = False Then
                Reset()
                LoadList()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim Qry As String, DuplicateRecord As Boolean
        Try
            If CheckPermission("PriceList", Privilege.Modify, True) = False Then Exit Sub
            If txtPriceList.Text = "" Then MsgBox("You please enter Price List", MsgBoxStyle.Information) : txtPriceList.Focus() : Exit Sub
            ' The row to update is identified by txtPriceList.Tag, which dgv_CellClick sets. After
            ' Reset the Tag is empty, Val gives 0, and the WHERE targets ID 0.
            Qry = "UPDATE [tblPriceList]  SET [PriceList] ='" & Replace(txtPriceList.Text, "'", "''") & "',[FixedRate] = '" & rdoFix.Checked & "',[RatePercent] = '" & rdoPerRate.Checked & "',[CategoryPer]='" & rdoCategoryPer.Checked & "',[RatePer]=" & Val(txtRatePer.Text) & ",[Base]='" & cboBase.Text & "' WHERE [PriceListID]=" & Val(txtPriceList.Tag)
            If obj.ExecuteQuery(Qry) = 0 Then DuplicateRecord = True
            If DuplicateRecord = False Then
                MsgBox("Price List Updated")
                LoadList()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Lists every price list, including inactive ones, while cboPriceList is refilled with active
    ''' lists only and returned to its placeholder.
    ''' </summary>
    Sub LoadList()
        Dim dset As DataSet
        Try
            dset = obj.ExcuteSelectQuery("SELECT [PriceListId],[PriceList] FROM [tblPriceList]", False)
            dgv.Rows.Clear()
            For Each row In dset.Tables(0).Rows
                dgv.Rows.Add()
                dgv.Rows(dgv.Rows.Count - 1).Cells("PriceListId").Value = row("PriceListId").ToString
                dgv.Rows(dgv.Rows.Count - 1).Cells("PriceList").Value = row.Item("PriceList").ToString
            Next
            FillItemData(cboPriceList, "SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True'", True)
            cboPriceList.Items.Insert(0, "<PRICE LIST>")
            cboPriceList.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick
        Dim dset As DataSet
        Try
            ' A RowIndex below 0 is the column header row, which holds no price list.
            If e.RowIndex < 0 Then Exit Sub
            dset = obj.ExcuteSelectQuery("SELECT [PriceListID],[PriceList],[FixedRate],[RatePercent],[CategoryPer],[RatePer],[Base],[Active] FROM [tblPriceList] WHERE [PriceListID]=" & dgv.Rows(e.RowIndex).Cells("PriceListID").Value, False)
            For Each row In dset.Tables(0).Rows
                txtPriceList.Tag = row("PriceListID").ToString
                txtPriceList.Text = row.Item("PriceList").ToString
                ' Setting a radio button fires its CheckedChanged handler, and the rdoFix handler
                ' resets txtRatePer to 0. RatePer is therefore assigned after these two buttons so
                ' the stored value is shown.
                rdoFix.Checked = row.Item("FixedRate").ToString
                rdoPerRate.Checked = row.Item("RatePercent").ToString
                cboBase.Text = row.Item("Base").ToString
                txtRatePer.Text = row.Item("RatePer").ToString
                If Not IsDBNull(row("CategoryPer")) Then rdoCategoryPer.Checked = row("CategoryPer").ToString
                btnUpdate.Enabled = True
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim DuplicateRecord As Boolean, DeleteItem As Boolean
        Try
            If CheckPermission("PriceList", Privilege.Remove, True) = False Then Exit Sub
            ' The Tag is empty until a list is clicked, and Val of empty text is 0.
            If Val(txtPriceList.Tag) = 0 Then MsgBox("Please select Price List", MsgBoxStyle.Information) : Exit Sub

            ' A price list referenced by any sale in tblSales cannot be removed.
            If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [PriceListId]=" & Val(txtPriceList.Tag)) Then DuplicateRecord = True

            If DuplicateRecord = False Then
                ' The header row is deleted first, then all of its item detail rows.
                Dim Qry As String = "DELETE FROM [tblPriceList] WHERE [PriceListID]=" & Val(txtPriceList.Tag)
                If obj.ExecuteQuery(Qry) = 0 Then DeleteItem = True
                Qry = "DELETE FROM [tblPriceListDetail] WHERE [PriceListID]=" & Val(txtPriceList.Tag)
                obj.ExecuteQuery(Qry)
            Else
                MsgBox("You Can't Delete this Price List,which associated some vouchers", MsgBoxStyle.Information)
            End If

            If DeleteItem = False Then LoadList()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShow.Click
        Dim Cond = ""
        Try
            Cond = ""
            ' When a category is chosen, it is added as an extra AND filter on the item query.
            If cboCategory.Text <> "<CATEGORY>" Then Cond = " AND [CategoryId]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value
            ' Setting Rows to 1 and then 2 discards all item rows and leaves the header plus one
            ' blank row to fill.
            grd.Rows = 1
            grd.Rows = 2
            Dim qry As String = ""
            Dim dt As DataTable = obj.GetDataTable("SELECT [tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[SRate],[tblItemMaster].[PRate] FROM [tblItemMaster] WHERE [tblItemMaster].[Active]='True'" & Cond, False)
            For Each row As Object In dt.Rows
                ' Each item is written into the current last row, then Rows grows by one, which
                ' keeps a blank row at the end. For example, 3 items take Rows from 2 to 5, with
                ' items in rows 1 to 3 and row 4 blank.
                grd.Cell(grd.Rows - 1, IId).Text = row("ItemID").ToString
                grd.Cell(grd.Rows - 1, ICo).Text = row.Item("ItemCode").ToString
                grd.Cell(grd.Rows - 1, INa).Text = row.Item("ItemName").ToString
                ' Both item rates are rounded to GPriceRound places and formatted with FixPFormat,
                ' and saved rates below get the same treatment.
                grd.Cell(grd.Rows - 1, SRat).Text = Math.Round(Val(row.Item("SRate")), GPriceRound).ToString(FixPFormat)
                grd.Cell(grd.Rows - 1, PRat).Text = Math.Round(Val(row.Item("PRate")), GPriceRound).ToString(FixPFormat)
                grd.Rows = grd.Rows + 1
            Next
            ' Cond is rebuilt here so the category filter does not leak into the price-list detail
            ' query.
            Cond = ""
            If cboPriceList.Text <> "<PRICE LIST>" Then
                Cond = Cond & " AND [PriceListID]=" & CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value
                For i As Integer = 1 To grd.Rows - 2
                    ' One query runs per item row to fetch that item's saved rate in the selected
                    ' list.
                    Dim dt1 As DataTable = obj.GetDataTable("SELECT [Rate] FROM [tblPriceListDetail] WHERE [ItemID]=" & grd.Cell(i, IId).Text & "" & Cond, False)
                    For Each row As Object In dt1.Rows
                        ' Null or zero saved rates leave the Rate cell empty instead of showing 0.
                        If Not IsDBNull(row("Rate")) Then If Val(row("Rate")) <> 0 Then grd.Cell(i, Rat).Text = Math.Round(Val(row.Item("Rate")), GPriceRound).ToString(FixPFormat)
                    Next
                Next
            Else

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Setfocus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPriceList.KeyDown, btnClose.KeyDown, btnSave.KeyDown, cboBase.KeyDown, cboPriceList.KeyDown, btnShow.KeyDown, btnAdd.KeyDown, btnRemove.KeyDown, rdoFix.KeyDown, rdoPerRate.KeyDown, txtRatePer.KeyDown
        SetFocus(e)
    End Sub
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        ' Enter in the Rate column moves to the same column in the next row. The last item row
        ' (Rows-2) is excluded, so focus never lands on the blank row. SuppressKeyPress stops the
        ' grid's own Enter handling.
        If e.KeyValue = Keys.Enter Then
            If grd.ActiveCell.Col = Rat Then
                If grd.ActiveCell.Row < grd.Rows - 2 Then
                    grd.Cell(grd.ActiveCell.Row + 1, Rat).SetFocus()
                    e.SuppressKeyPress = True
                End If
            End If
        End If

        If e.KeyCode = Keys.F8 Then
            ' F8 deletes only item rows, never the header or the trailing blank row.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                grd.Row(grd.ActiveCell.Row).Delete()
            End If
        End If
        ' VB evaluates the comparison first, so this reads as Shift held together with Down. It
        ' copies the current Rate into the row below, within item rows only.
        If (e.Shift And e.KeyCode = Keys.Down) Then
            If grd.ActiveCell.Col = Rat Then
                If grd.ActiveCell.Row < grd.Rows - 2 Then
                    grd.Cell(grd.ActiveCell.Row + 1, Rat).Text = grd.Cell(grd.ActiveCell.Row, Rat).Text
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the Tag leaves Update and Remove with no selected list. Checking rdoPerRate runs
    ''' its handler, which re-enables the percentage box.
    ''' </summary>
    Sub Reset()
        txtPriceList.Tag = ""
        txtPriceList.Text = ""
        txtPriceList.Focus()
        rdoPerRate.Checked = True
        txtRatePer.Text = "0"
        cboBase.SelectedIndex = 0
        EditMode = False
        btnAdd.Text = "Save"
    End Sub
    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcel.Click
        Try
            Dim SaveFD As New SaveFileDialog
            SaveFD.Filter = "Excel files (*.XLS)|*.xls"
            SaveFD.FileName = "PriceList"
            If SaveFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strFileName As String = SaveFD.FileName
                ' Exports the whole grd grid through FlexCell to the chosen .xls path.
                grd.ExportToExcel(strFileName, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub btnApplyAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApplyAll.Click
        Dim i As Integer
        For i = 1 To grd.Rows - 2
            ' Every item row gets the same rate. For example, a txtRate of 12.5 writes 12.5 in
            ' each row, and non-numeric text writes 0. The value is not passed through FixPFormat.
            grd.Cell(i, Rat).Text = Val(txtRate.Text)
        Next
    End Sub

End Class
