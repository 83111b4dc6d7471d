Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Voucher types (tblVchType). A new type belongs to a parent voucher family (Sales, Purchase,
' Receipt ...): MenuLoad lists it in the Transactions menu at the next login and MenuItem_Click
' opens it in its parent's form, which reads this row for the prefix of its numbers, the mode of
' pay and price list it starts with (locked if asked), its cost center, round off and, when
' "Only these Sales Men" is on, the sales men it offers. A click on one in the list loads it for
' editing; the name a type was saved under stays, as its vouchers carry it.
Public Class frmVchType
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Every query and statement of the form goes through this one helper.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' True while a loaded row is being edited: Save then updates row RefId instead of inserting,
    ''' and asks for the Update permission rather than Save.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' The VchTypeId of the row in edit, or 0 for a new entry; with 0 the duplicate check compares
    ''' against every row whose id is not 0.
    ''' </summary>
    Dim RefId As Integer

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' The permission asked depends on the mode, and a refusal ends the save before any
            ' field is checked.
            If EditMode = True Then
                If CheckPermission("VoucherType", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("VoucherType", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            ' Name, type and parent are required and checked in that order; the first empty one
            ' gets the focus and nothing is written.
            If txtVoucherName.Text.Trim = "" Then
                MsgBox("Please Enter Voucher Name", MsgBoxStyle.Information)
                txtVoucherName.Focus()
                Exit Sub
            End If
            If txtVchType.Text.Trim = "" Then
                MsgBox("Please Enter Voucher Type", MsgBoxStyle.Information)
                txtVchType.Focus()
                Exit Sub
            End If
            If cboParentVoucher.SelectedIndex < 0 Then
                MsgBox("Please Select Parent Voucher", MsgBoxStyle.Information)
                cboParentVoucher.Focus()
                Exit Sub
            End If

            Dim VchType As String = txtVchType.Text.Trim
            ' A type name another row already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [VchTypeId] FROM [tblVchType] WHERE [VchType]=@VchType AND [VchTypeId]<>@VchTypeId", False, _
                                New SqlParameter("@VchType", VchType), New SqlParameter("@VchTypeId", RefId)).Rows.Count > 0 Then
                MsgBox("Voucher Type already Exist", MsgBoxStyle.Information)
                txtVchType.Focus()
                Exit Sub
            End If

            ' The sales men offered are kept as their EmpIDs joined by commas, as the vouchers split them.
            Dim SalesManIds As String = ""
            ' Checking the sales men with EmpIDs 4 and 7, in that list order, gives "4,7"; with
            ' none checked the string stays empty.
            For Each item As ValueDescriptionPair In clbSalesMan.CheckedItems
                If SalesManIds <> "" Then SalesManIds = SalesManIds & ","
                SalesManIds = SalesManIds & item.Value.ToString
            Next
            Dim ShortCut As String = txtShortCut.Text.Trim
            ' An empty shortcut is stored as the word NONE, and LoadData turns NONE back into an
            ' empty box, so the two must change together.
            If ShortCut = "" Then ShortCut = "NONE"
            ' Cost center id 1 is written when nothing is selected, which happens when
            ' tblCostCenter has no active rows to list.
            Dim CostCenterId As Integer = 1
            If cboCostCenter.SelectedItem IsNot Nothing Then CostCenterId = CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

            Dim ID As Integer
            ' An edit keeps its id; a new row takes the id GetMaxID gives for tblVchType.
            If EditMode = True Then
                ID = RefId
            Else
                ID = obj.GetMaxID("[VchTypeId]", "[tblVchType]")
            End If
            ' One parameter array serves both statements. The UPDATE does not use @VchType or
            ' @ParentVoucher, so this form never changes a saved type's name or parent. Val reads
            ' the leading number of the order box, so "12a" saves as 12 and "abc" as 0. MOP, price
            ' list and cost center name are stored as their shown text, which LoadData later
            ' matches.
            Dim Params() As SqlParameter = {New SqlParameter("@VchTypeId", ID), _
                                            New SqlParameter("@VchType", VchType), _
                                            New SqlParameter("@VoucherName", txtVoucherName.Text.Trim), _
                                            New SqlParameter("@ParentVoucher", cboParentVoucher.Text), _
                                            New SqlParameter("@Prefix", txtPrefix.Text.Trim), _
                                            New SqlParameter("@VchOrder", CInt(Val(txtVchOrder.Text))), _
                                            New SqlParameter("@ShortCut", ShortCut), _
                                            New SqlParameter("@MOP", cboMOP.Text), _
                                            New SqlParameter("@MOPLock", chkMOPLock.Checked), _
                                            New SqlParameter("@PriceList", cboPriceList.Text), _
                                            New SqlParameter("@PLLock", chkPLLock.Checked), _
                                            New SqlParameter("@SalesMan", chkSalesMan.Checked), _
                                            New SqlParameter("@SalesManIds", SalesManIds), _
                                            New SqlParameter("@CostCenterId", CostCenterId), _
                                            New SqlParameter("@CostCenter", cboCostCenter.Text), _
                                            New SqlParameter("@AutoRoundoff", chkAutoRoundoff.Checked), _
                                            New SqlParameter("@Active", chkActive.Checked)}
            Dim Rows As Integer
            If EditMode = True Then
                Rows = obj.ExecuteQuery("UPDATE [tblVchType] SET [VoucherName]=@VoucherName,[Prefix]=@Prefix,[VchOrder]=@VchOrder,[ShortCut]=@ShortCut," & _
                                        "[MOP]=@MOP,[MOPLock]=@MOPLock,[PriceList]=@PriceList,[PLLock]=@PLLock,[SalesMan]=@SalesMan,[SalesManIds]=@SalesManIds," & _
                                        "[CostCenterId]=@CostCenterId,[CostCenter]=@CostCenter,[AutoRoundoff]=@AutoRoundoff,[Active]=@Active WHERE [VchTypeId]=@VchTypeId", Params)
            Else
                Rows = obj.ExecuteQuery("INSERT INTO [tblVchType]([VchTypeId],[VchType],[VoucherName],[ParentVoucher],[Prefix],[VchOrder],[ShortCut],[MOP],[MOPLock]," & _
                                        "[PriceList],[PLLock],[SalesMan],[SalesManIds],[CostCenterId],[CostCenter],[AutoRoundoff],[Active]) " & _
                                        "VALUES(@VchTypeId,@VchType,@VoucherName,@ParentVoucher,@Prefix,@VchOrder,@ShortCut,@MOP,@MOPLock," & _
                                        "@PriceList,@PLLock,@SalesMan,@SalesManIds,@CostCenterId,@CostCenter,@AutoRoundoff,@Active)", Params)
            End If
            ' When the statement touched no row the form stays as it is and shows no message;
            ' otherwise NewEntry clears it and reloads the list so the saved type appears.
            If Rows <= 0 Then Exit Sub

            NewEntry()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Public Sub LoadList()
        Try
            lstVchType.Items.Clear()
            ' Listed by VchOrder, with ties broken by id; each item carries the id that the
            ' selection handler passes to LoadData.
            For Each dr As DataRow In obj.GetDataTable("SELECT [VchTypeId],[VoucherName] FROM [tblVchType] ORDER BY [VchOrder],[VchTypeId]", False).Rows
                lstVchType.Items.Add(New ValueDescriptionPair(dr("VchTypeId"), dr("VoucherName").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The parents (the families MenuItem_Click routes: the types that are their own parent),
    ''' price lists, cost centers and sales men to choose from.
    ''' </summary>
    Public Sub SetWindow()
        Try
            cboParentVoucher.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [VchType] FROM [tblVchType] WHERE [VchType]=[ParentVoucher] ORDER BY [VchOrder]", False).Rows
                cboParentVoucher.Items.Add(dr("VchType").ToString)
            Next
            cboPriceList.Items.Clear()
            ' <NONE> at index 0 is the price list a new entry starts with, and LoadData falls back
            ' to it when the saved name is not found.
            cboPriceList.Items.Add(New ValueDescriptionPair(0, "<NONE>"))
            For Each dr As DataRow In obj.GetDataTable("SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True'", False).Rows
                cboPriceList.Items.Add(New ValueDescriptionPair(dr("PriceListID"), dr("PriceList").ToString))
            Next
            FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterID]", True)
            ' <DEFAULT> (EmpID 1) is always offered by the vouchers, so it is not listed.
            clbSalesMan.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN' AND [EmpID]<>1 ORDER BY [EmpCode]", False).Rows
                clbSalesMan.Items.Add(New ValueDescriptionPair(dr("EmpID"), dr("EmpCode").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        ' Back to new-entry state first: RefId 0 makes the next save insert, and its duplicate
        ' check covers every row.
        EditMode = False
        RefId = 0
        ' NewEntry runs after each successful save, so this also refreshes the list with the saved
        ' type.
        LoadList()
        txtVoucherName.Text = ""
        txtVchType.Text = ""
        ' Only a new row may set the type name and parent, so both become editable again here.
        txtVchType.ReadOnly = False
        cboParentVoucher.Enabled = True
        cboParentVoucher.SelectedIndex = -1
        txtPrefix.Text = ""
        ' The order box is prefilled with what GetMaxID gives for VchOrder; the user may overwrite
        ' it.
        txtVchOrder.Text = obj.GetMaxID("[VchOrder]", "[tblVchType]")
        txtShortCut.Text = ""
        cboMOP.SelectedIndex = 0
        chkMOPLock.Checked = False
        ' Index 0 is <NONE>, added by SetWindow, so a new type starts with no price list.
        cboPriceList.SelectedIndex = 0
        chkPLLock.Checked = False
        ' Guarded because the cost-center list can be empty.
        If cboCostCenter.Items.Count > 0 Then cboCostCenter.SelectedIndex = 0
        chkAutoRoundoff.Checked = False
        chkActive.Checked = True
        chkSalesMan.Checked = False
        For i As Integer = 0 To clbSalesMan.Items.Count - 1
            clbSalesMan.SetItemChecked(i, False)
        Next
        txtVoucherName.Focus()
    End Sub

    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchType],[VoucherName],[ParentVoucher],[Prefix],[VchOrder],[ShortCut],[MOP],[MOPLock],[PriceList],[PLLock]," & _
                                                   "[SalesMan],[SalesManIds],[CostCenter],[AutoRoundoff],[Active] FROM [tblVchType] WHERE [VchTypeId]=@VchTypeId", False, New SqlParameter("@VchTypeId", Id))
            ' The loop runs at most once for an existing id; an unknown id matches no row and
            ' leaves both the form and EditMode unchanged.
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtVoucherName.Text = row("VoucherName").ToString
                txtVchType.Text = row("VchType").ToString
                ' Type name and parent are locked while editing, because Save's UPDATE does not
                ' write them.
                txtVchType.ReadOnly = True
                ' FindStringExact gives -1 when the saved parent is no longer listed as a parent,
                ' and that leaves the combo with no selection.
                cboParentVoucher.SelectedIndex = cboParentVoucher.FindStringExact(row("ParentVoucher").ToString)
                cboParentVoucher.Enabled = False
                txtPrefix.Text = row("Prefix").ToString
                txtVchOrder.Text = row("VchOrder").ToString
                txtShortCut.Text = IIf(row("ShortCut").ToString = "NONE", "", row("ShortCut").ToString)
                cboMOP.Text = row("MOP").ToString
                ' A NULL flag reads as unchecked; AndAlso stops CBool from ever seeing DBNull.
                chkMOPLock.Checked = Not IsDBNull(row("MOPLock")) AndAlso CBool(row("MOPLock"))
                ' Math.Max turns a price list that is not found (-1) into <NONE> at index 0.
                cboPriceList.SelectedIndex = Math.Max(0, cboPriceList.FindStringExact(row("PriceList").ToString))
                chkPLLock.Checked = Not IsDBNull(row("PLLock")) AndAlso CBool(row("PLLock"))
                ' The cost center is found by its saved name, while Save takes the id from the
                ' selected item.
                cboCostCenter.Text = row("CostCenter").ToString
                chkAutoRoundoff.Checked = Not IsDBNull(row("AutoRoundoff")) AndAlso CBool(row("AutoRoundoff"))
                chkActive.Checked = Not IsDBNull(row("Active")) AndAlso CBool(row("Active"))
                chkSalesMan.Checked = Not IsDBNull(row("SalesMan")) AndAlso CBool(row("SalesMan"))
                ' "4,7" splits into {"4","7"}, and each listed sales man is ticked exactly when
                ' its EmpID text is in that array. Ids that are not in the list are dropped at the
                ' next save. An empty value splits into {""}, which ticks none.
                Dim Ids() As String = row("SalesManIds").ToString.Split(",")
                For i As Integer = 0 To clbSalesMan.Items.Count - 1
                    clbSalesMan.SetItemChecked(i, Ids.Contains(CType(clbSalesMan.Items(i), ValueDescriptionPair).Value.ToString))
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstVchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstVchType.SelectedIndexChanged
        ' A change to no selection loads nothing. Any pick from the list switches the form to edit
        ' mode for that row.
        If lstVchType.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstVchType.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmVchType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the full save, permission checks included; Escape closes without saving.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmVchType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetWindow fills the combos before LoadData or NewEntry selects in them; with the order
        ' reversed those lookups would find nothing to select.
        SetWindow()
        ' In edit mode NewEntry, and with it LoadList, does not run, so the list is loaded here
        ' before the row.
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmVchType_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the form centred on frmMain, less fixed offsets, at every resize.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' One handler serves all the entry fields and passes each key to SetFocus.
    ''' </summary>
    Private Sub txtVoucherName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVoucherName.KeyDown, txtVchType.KeyDown, cboParentVoucher.KeyDown, txtPrefix.KeyDown, txtVchOrder.KeyDown, txtShortCut.KeyDown, cboMOP.KeyDown, cboPriceList.KeyDown, cboCostCenter.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, because Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub
End Class
