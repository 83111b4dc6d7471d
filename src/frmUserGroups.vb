Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Settings > User > User Group: the groups of tblUserGroup and, for the chosen group, its
''' tblUserPermissions rows, one per item that CheckPermission is asked about: every voucher type
''' (by VchType) and the names the forms pass to it.
''' </summary>
Public Class frmUserGroups
    Dim obj As New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer
    ''' <summary>
    ''' Grid columns. PView to PPrint map to PerCols by c − PView, so column 2 is VIEW and column 7
    ''' is PRINT.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const Per As Integer = 1
    Public Const PView As Integer = 2
    Public Const PCreate As Integer = 3
    Public Const PUpdate As Integer = 4
    Public Const PDelete As Integer = 5
    Public Const PCancel As Integer = 6
    Public Const PPrint As Integer = 7
    ' The names the forms pass to CheckPermission besides the voucher types (frmParty passes its
    ' Customer/Supplier mode).
    Shared ReadOnly FormItems() As String = {"Customer", "Supplier", "Daybook", "Doctor", "GraphicalReport", "OrderReport", "PriceList", "SalesReport", "Scheme", "StockReport", "Agent", "Area", "Category", "CostCenter", "Counter", "Employee", "HSN", "Item", "LoyaltyCard", "Manufacturer", "Offer", "SalesMan", "Unit", "VoucherType", "AccountGroup", "Ledger"}
    ' Column of grd for each permission column of tblUserPermissions.
    Shared ReadOnly PerCols() As String = {"VIEW", "CREATE", "UPDATE", "DELETE", "CANCEL", "PRINT"}

    Private Sub frmUserGroups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Grid columns must exist before NewEntry fills permission rows.
        SetWindow()
        LoadGroups()
        NewEntry()
    End Sub

    Public Sub SetWindow()
        With grd
            .Cols = 8
            .Cell(0, SNo).Text = "SlNo"
            .Cell(0, Per).Text = "Permission"
            .Column(Per).Width = 160
            .Column(Per).Locked = True
            For c As Integer = PView To PPrint
                ' Headers come from PerCols in proper case, e.g. "VIEW" gives "View".
                .Cell(0, c).Text = StrConv(PerCols(c - PView), VbStrConv.ProperCase)
                .Column(c).Width = 55
                .Column(c).CellType = FlexCell.CellTypeEnum.CheckBox
            Next
        End With
        grd.Rows = 1
    End Sub

    Public Sub LoadGroups()
        Try
            lstUserGroup.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [UserGroupId],[UserGroup] FROM [tblUserGroup] ORDER BY [UserGroupId]", False).Rows
                lstUserGroup.Items.Add(New ValueDescriptionPair(dr("UserGroupId"), dr("UserGroup").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The voucher types, the forms' names, then any other name already stored, each once.
    ''' </summary>
    Private Function PermissionItems() As List(Of String)
        Dim Items As New List(Of String)
        ' Empty names are skipped and duplicates are compared ignoring case, so the first spelling
        ' seen is kept; "Sales" after "sales" adds nothing.
        Dim Add = Sub(s As String)
                      If s <> "" AndAlso Not Items.Exists(Function(x) String.Equals(x, s, StringComparison.OrdinalIgnoreCase)) Then Items.Add(s)
                  End Sub
        For Each dr As DataRow In obj.GetDataTable("SELECT [VchType] FROM [tblVchType] ORDER BY [VchOrder],[VchTypeId]", False).Rows
            Add(dr("VchType").ToString)
        Next
        For Each s As String In FormItems
            Add(s)
        Next
        ' Stored names missing from both lists still get a row, so the delete and reinsert on save
        ' keeps them.
        For Each dr As DataRow In obj.GetDataTable("SELECT DISTINCT [Permission] FROM [tblUserPermissions]", False).Rows
            Add(dr("Permission").ToString)
        Next
        Return Items
    End Function

    ''' <summary>
    ''' One grid row per permission item. Each row takes its checks from the group's stored row of
    ''' the same name, ignoring case; with none, all boxes are unchecked.
    ''' </summary>
    Public Sub LoadPermissions(ByVal GroupId As Integer)
        Try
            Dim Items As List(Of String) = PermissionItems()
            Dim dt As DataTable = obj.GetDataTable("SELECT [Permission],[VIEW],[CREATE],[UPDATE],[DELETE],[CANCEL],[PRINT] FROM [tblUserPermissions] WHERE [UserGroupId]=@Id", False, New SqlParameter("@Id", GroupId))
            grd.Rows = 1
            grd.Rows = Items.Count + 1
            For i As Integer = 0 To Items.Count - 1
                grd.Cell(i + 1, SNo).Text = i + 1
                grd.Cell(i + 1, Per).Text = Items(i)
                Dim dr As DataRow = Nothing
                For Each r As DataRow In dt.Rows
                    ' When several stored rows match, the last one wins.
                    If String.Equals(r("Permission").ToString, Items(i), StringComparison.OrdinalIgnoreCase) Then dr = r
                Next
                For c As Integer = PView To PPrint
                    Dim v As Object = If(dr Is Nothing, DBNull.Value, dr(PerCols(c - PView)))
                    ' Check boxes hold "1" or "0", and a null column shows as "0". Save writes
                    ' True only for "1".
                    grd.Cell(i + 1, c).Text = IIf(Not IsDBNull(v) AndAlso CBool(v), "1", "0")
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        lstUserGroup.SelectedIndex = -1
        txtUserGroup.Text = ""
        ' Group 0 is used for a new group, so the grid shows every item with whatever rows are
        ' stored under id 0.
        LoadPermissions(0)
        txtUserGroup.Focus()
    End Sub

    Private Sub lstUserGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUserGroup.SelectedIndexChanged
        If lstUserGroup.SelectedItem Is Nothing Then Exit Sub
        Dim vp As ValueDescriptionPair = lstUserGroup.SelectedItem
        EditMode = True
        ' The list's Value is the group id and its Description the name.
        RefId = vp.Value
        txtUserGroup.Text = vp.Description
        LoadPermissions(RefId)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim GroupName As String = txtUserGroup.Text.Trim
            If GroupName = "" Then
                MsgBox("Please Enter User Group", MsgBoxStyle.Information)
                txtUserGroup.Focus()
                Exit Sub
            End If
            ' RefId is 0 in new mode, so the check covers every group whose id is not 0.
            If obj.GetDataTable("SELECT [UserGroupId] FROM [tblUserGroup] WHERE [UserGroup]=@Name AND [UserGroupId]<>@Id", False, New SqlParameter("@Name", GroupName), New SqlParameter("@Id", RefId)).Rows.Count > 0 Then
                MsgBox("User Group already Exist", MsgBoxStyle.Information)
                txtUserGroup.Focus()
                Exit Sub
            End If
            If EditMode = True Then
                obj.ExecuteQuery("UPDATE [tblUserGroup] SET [UserGroup]=@Name WHERE [UserGroupId]=@Id", New SqlParameter("@Name", GroupName), New SqlParameter("@Id", RefId))
            Else
                ' The new id stays in RefId so the permission rows below are written under it.
                RefId = obj.GetMaxID("[UserGroupId]", "[tblUserGroup]")
                obj.ExecuteQuery("INSERT INTO [tblUserGroup]([UserGroupId],[UserGroup]) VALUES(@Id,@Name)", New SqlParameter("@Id", RefId), New SqlParameter("@Name", GroupName))
            End If
            ' The group's rows are replaced by the grid's.
            obj.ExecuteQuery("DELETE FROM [tblUserPermissions] WHERE [UserGroupId]=@Id", New SqlParameter("@Id", RefId))
            For i As Integer = 1 To grd.Rows - 1
                ' Rows without a permission name are not stored.
                If grd.Cell(i, Per).Text = "" Then Continue For
                obj.ExecuteQuery("INSERT INTO [tblUserPermissions]([UserGroupId],[Permission],[VIEW],[CREATE],[UPDATE],[DELETE],[CANCEL],[PRINT]) VALUES(@Id,@Permission,@View,@Create,@Update,@Delete,@Cancel,@Print)", _
                                 New SqlParameter("@Id", RefId), New SqlParameter("@Permission", grd.Cell(i, Per).Text), _
                                 New SqlParameter("@View", grd.Cell(i, PView).Text = "1"), New SqlParameter("@Create", grd.Cell(i, PCreate).Text = "1"), _
                                 New SqlParameter("@Update", grd.Cell(i, PUpdate).Text = "1"), New SqlParameter("@Delete", grd.Cell(i, PDelete).Text = "1"), _
                                 New SqlParameter("@Cancel", grd.Cell(i, PCancel).Text = "1"), New SqlParameter("@Print", grd.Cell(i, PPrint).Text = "1"))
            Next
            ' The list is reloaded before NewEntry, so a new or renamed group shows.
            LoadGroups()
            NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmUserGroups_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the button's path.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmUserGroups_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
End Class
