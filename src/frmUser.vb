Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Settings > User > User: the users of tblUser that frmLogin checks, each in a group of
''' tblUserGroup.
''' </summary>
Public Class frmUser
    ''' <summary>
    ''' EditMode with RefId decides update or insert. RefId is 0 for a new user.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer

    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Groups are filled before NewEntry, which needs them to preselect the first group.
            cboUserGroup.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [UserGroupId],[UserGroup] FROM [tblUserGroup] ORDER BY [UserGroupId]", False).Rows
                cboUserGroup.Items.Add(New ValueDescriptionPair(dr("UserGroupId"), dr("UserGroup").ToString))
            Next
            LoadUsers()
            NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub LoadUsers()
        Try
            lstUser.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [UserId],[UserName] FROM [tblUser] ORDER BY [UserId]", False).Rows
                lstUser.Items.Add(New ValueDescriptionPair(dr("UserId"), dr("UserName").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets to a new user: fields empty, the first group chosen when any exist, and Active
    ''' checked.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        ' This can raise the list's selection event with no item; the handler then exits.
        lstUser.SelectedIndex = -1
        txtUserName.Text = ""
        txtPassword.Text = ""
        txtDisplayName.Text = ""
        cboUserGroup.SelectedIndex = IIf(cboUserGroup.Items.Count > 0, 0, -1)
        chkActive.Checked = True
        txtUserName.Focus()
    End Sub

    ''' <summary>
    ''' Selecting a user switches to edit mode and fills the fields, the stored password included.
    ''' An unknown id changes nothing.
    ''' </summary>
    Private Sub lstUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUser.SelectedIndexChanged
        Try
            If lstUser.SelectedItem Is Nothing Then Exit Sub
            Dim dt As DataTable = obj.GetDataTable("SELECT [UserName],[Password],[DisplayName],[UserGroupId],[Active] FROM [tblUser] WHERE [UserId]=@Id", False, New SqlParameter("@Id", CType(lstUser.SelectedItem, ValueDescriptionPair).Value))
            If dt.Rows.Count = 0 Then Exit Sub
            Dim dr As DataRow = dt.Rows(0)
            EditMode = True
            RefId = CType(lstUser.SelectedItem, ValueDescriptionPair).Value
            txtUserName.Text = dr("UserName").ToString
            txtPassword.Text = dr("Password").ToString
            txtDisplayName.Text = dr("DisplayName").ToString
            cboUserGroup.SelectedIndex = -1
            ' Groups match by id as text. With no match none stays selected, so Save asks for a
            ' group.
            For i As Integer = 0 To cboUserGroup.Items.Count - 1
                If CType(cboUserGroup.Items(i), ValueDescriptionPair).Value.ToString = dr("UserGroupId").ToString Then cboUserGroup.SelectedIndex = i
            Next
            ' A null Active shows unchecked.
            chkActive.Checked = Not IsDBNull(dr("Active")) AndAlso CBool(dr("Active"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim UName As String = txtUserName.Text.Trim
            If UName = "" Then
                MsgBox("Please Enter User Name", MsgBoxStyle.Information)
                txtUserName.Focus()
                Exit Sub
            End If
            ' The password is not trimmed, so spaces alone pass this check.
            If txtPassword.Text = "" Then
                MsgBox("Please Enter Password", MsgBoxStyle.Information)
                txtPassword.Focus()
                Exit Sub
            End If
            If cboUserGroup.SelectedItem Is Nothing Then
                MsgBox("Please Select User Group", MsgBoxStyle.Information)
                cboUserGroup.Focus()
                Exit Sub
            End If
            ' RefId is 0 in new mode, so the duplicate check covers every row whose id is not 0.
            If obj.GetDataTable("SELECT [UserId] FROM [tblUser] WHERE [UserName]=@Name AND [UserId]<>@Id", False, New SqlParameter("@Name", UName), New SqlParameter("@Id", RefId)).Rows.Count > 0 Then
                MsgBox("User Name already Exist", MsgBoxStyle.Information)
                txtUserName.Focus()
                Exit Sub
            End If
            ' An empty display name becomes the user name in capitals; e.g. "admin" gives "ADMIN".
            Dim Display As String = IIf(txtDisplayName.Text.Trim = "", UName.ToUpper, txtDisplayName.Text.Trim)
            ' Value comes from the UserGroupId read in Load.
            Dim GroupId As Integer = CType(cboUserGroup.SelectedItem, ValueDescriptionPair).Value
            If EditMode = True Then
                obj.ExecuteQuery("UPDATE [tblUser] SET [UserName]=@Name,[Password]=@Password,[DisplayName]=@Display,[UserGroupId]=@GroupId,[Active]=@Active WHERE [UserId]=@Id", _
                                 New SqlParameter("@Name", UName), New SqlParameter("@Password", txtPassword.Text), New SqlParameter("@Display", Display), _
                                 New SqlParameter("@GroupId", GroupId), New SqlParameter("@Active", chkActive.Checked), New SqlParameter("@Id", RefId))
            Else
                Dim ID As Integer = obj.GetMaxID("[UserId]", "[tblUser]")
                obj.ExecuteQuery("INSERT INTO [tblUser]([UserId],[UserName],[Password],[DisplayName],[UserGroupId],[Active]) VALUES(@Id,@Name,@Password,@Display,@GroupId,@Active)", _
                                 New SqlParameter("@Id", ID), New SqlParameter("@Name", UName), New SqlParameter("@Password", txtPassword.Text), _
                                 New SqlParameter("@Display", Display), New SqlParameter("@GroupId", GroupId), New SqlParameter("@Active", chkActive.Checked))
            End If
            ' The list is reloaded so a new or renamed user shows, then the form resets.
            LoadUsers()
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

    Private Sub frmUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmUser_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' Key handling for the four entry controls goes through SetFocus.
    ''' </summary>
    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown, txtPassword.KeyDown, txtDisplayName.KeyDown, cboUserGroup.KeyDown
        SetFocus(e)
    End Sub
End Class
