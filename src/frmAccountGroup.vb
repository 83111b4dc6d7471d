Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Account groups (tblAccountGroup). The nature puts a group's ledgers in the profit and loss
''' account (Income, Expenses) or in the balance sheet (Assets, Liabilities). Picking a group in
''' the list edits it; New goes back to a new one.
''' </summary>
Public Class frmAccountGroup
    ''' <summary>
    ''' Works on the current company database. RefId is the id of the group being edited (0 for a
    ''' new one), and EditMode chooses both the permission checked and UPDATE versus INSERT on save.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer

    ''' <summary>
    ''' The natures are added in a fixed order, so NewEntry's index 0 makes a new group default to
    ''' Assets.
    ''' </summary>
    Private Sub frmAccountGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboNature.Items.Clear()
        cboNature.Items.AddRange(New Object() {"Assets", "Liabilities", "Income", "Expenses"})
        LoadList()
        NewEntry()
    End Sub

    ''' <summary>
    ''' Each item carries the group's id with its name, sorted by name, and SelectedIndexChanged
    ''' reads that id back.
    ''' </summary>
    Sub LoadList()
        Try
            lstAccountGroup.Items.Clear()
            Dim dt As DataTable = obj.GetDataTable("SELECT [AccountGroupID],[AccountGroup] FROM [tblAccountGroup] ORDER BY [AccountGroup]", False)
            For Each row As DataRow In dt.Rows
                lstAccountGroup.Items.Add(New ValueDescriptionPair(row("AccountGroupID"), row("AccountGroup").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets only the entry fields and the mode; it leaves the list selection as it is, so btnNew
    ''' clears the selection first.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        txtAccountGroup.Text = ""
        cboNature.SelectedIndex = 0
        txtAccountGroup.Focus()
    End Sub

    Private Sub lstAccountGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAccountGroup.SelectedIndexChanged
        ' Items.Clear in LoadList and ClearSelected in btnNew leave the index at -1, and this exit
        ' keeps them from loading a group.
        If lstAccountGroup.SelectedIndex < 0 Then Exit Sub
        Try
            RefId = CInt(CType(lstAccountGroup.SelectedItem, ValueDescriptionPair).Value)
            Dim dt As DataTable = obj.GetDataTable("SELECT [AccountGroup],[Nature] FROM [tblAccountGroup] WHERE [AccountGroupID]=@ID", False, New SqlParameter("@ID", RefId))
            For Each row As DataRow In dt.Rows
                txtAccountGroup.Text = row("AccountGroup").ToString
                cboNature.Text = row("Nature").ToString
            Next
            ' EditMode is set even when no row came back, so saving then updates by RefId with
            ' whatever text the fields still hold.
            EditMode = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("AccountGroup", AccessTypes.Update, True) = False Then Exit Sub
            Else
                If CheckPermission("AccountGroup", AccessTypes.Save, True) = False Then Exit Sub
            End If
            If txtAccountGroup.Text.Trim = "" Then
                MsgBox("Please Enter Account Group", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Only a new group is checked for a duplicate name; an edited group is saved without
            ' this check.
            If EditMode = False Then
                If obj.GetDataTable("SELECT [AccountGroupID] FROM [tblAccountGroup] WHERE [AccountGroup]=@Name", False, New SqlParameter("@Name", txtAccountGroup.Text.Trim)).Rows.Count > 0 Then
                    MsgBox("Account Group already Exist")
                    Exit Sub
                End If
            End If

            If EditMode = True Then
                obj.ExecuteQuery("UPDATE [tblAccountGroup] SET [AccountGroup]=@Name,[Nature]=@Nature WHERE [AccountGroupID]=@ID", _
                    New SqlParameter("@Name", txtAccountGroup.Text.Trim), New SqlParameter("@Nature", cboNature.Text), New SqlParameter("@ID", RefId))
                ' Ledgers keep the group's name beside its id, so a renamed group renames it there too.
                obj.ExecuteQuery("UPDATE [tblLedger] SET [AccountGroup]=@Name WHERE [AccountGroupID]=@ID", New SqlParameter("@Name", txtAccountGroup.Text.Trim), New SqlParameter("@ID", RefId))
            Else
                ' GetMaxID returns MAX + 1, so ids 1, 2 and 5 give 6. An empty table gives 1, and
                ' a failed query gives 0.
                Dim ID As Integer = obj.GetMaxID("[AccountGroupID]", "[tblAccountGroup]")
                obj.ExecuteQuery("INSERT INTO [tblAccountGroup] ([AccountGroupID],[AccountGroup],[Nature]) VALUES (@ID,@Name,@Nature)", _
                    New SqlParameter("@ID", ID), New SqlParameter("@Name", txtAccountGroup.Text.Trim), New SqlParameter("@Nature", cboNature.Text))
            End If
            ' The list is reloaded first so a new or renamed group shows at once, then the form
            ' returns to a blank new entry.
            LoadList()
            NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Clearing the selection first makes SelectedIndexChanged exit at index -1 instead of
        ' loading a group over the reset fields.
        lstAccountGroup.ClearSelected()
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAccountGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the same permission, empty-name and duplicate checks as the Save
        ' button.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txtAccountGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccountGroup.KeyDown, cboNature.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Centres the form over frmMain the same way as the About box, rounding with CInt. With
    ''' frmMain 1024x768 and this form 400x300 it lands at 305, 192.
    ''' </summary>
    Private Sub frmAccountGroup_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7)
        Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42)
    End Sub
End Class
