Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Unit master (tblUnit: an id and the unit's name, as the item master's units are written).
' The list holds the units: a click on one loads it for editing, New clears the field.
Public Class frmUnit
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' EditMode and RefId tell Save whether to update unit RefId or insert. RefId is 0 in new mode.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                ' Update is checked when editing and Save when adding.
                If CheckPermission("Unit", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Unit", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            If txtUnit.Text.Trim = "" Then
                MsgBox("Please Enter Unit", MsgBoxStyle.Information)
                txtUnit.Focus()
                Exit Sub
            End If

            Dim Unit As String = txtUnit.Text.Trim
            ' A name another row already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [UnitID] FROM [tblUnit] WHERE [Unit]=@Unit AND [UnitID]<>@UnitID", False, _
                                New SqlParameter("@Unit", Unit), New SqlParameter("@UnitID", RefId)).Rows.Count > 0 Then
                MsgBox("Unit already Exist", MsgBoxStyle.Information)
                txtUnit.Focus()
                Exit Sub
            End If

            Dim ID As Integer
            Dim Rows As Integer
            If EditMode = True Then
                ID = RefId
                Rows = obj.ExecuteQuery("UPDATE [tblUnit] SET [Unit]=@Unit WHERE [UnitID]=@UnitID", _
                                        New SqlParameter("@Unit", Unit), _
                                        New SqlParameter("@UnitID", ID))
            Else
                ' A new unit takes its id from GetMaxID.
                ID = obj.GetMaxID("[UnitID]", "[tblUnit]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblUnit]([UnitID],[Unit]) VALUES(@UnitID,@Unit)", _
                                        New SqlParameter("@UnitID", ID), _
                                        New SqlParameter("@Unit", Unit))
            End If
            ' When no row was affected the form stays as it is, with no message.
            If Rows <= 0 Then Exit Sub

            NewEntry()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each entry pairs UnitID with the name, in name order. The selection handler reads the id
    ''' back from Value.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstUnit.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [UnitID],[Unit] FROM [tblUnit] ORDER BY [Unit]", False).Rows
                lstUnit.Items.Add(New ValueDescriptionPair(dr("UnitID"), dr("Unit").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        ' Reloading the list here makes a just-saved unit appear.
        LoadList()
        txtUnit.Text = ""
        txtUnit.Focus()
    End Sub

    ''' <summary>
    ''' Edit mode is set only when the id exists. An unknown id leaves the mode, RefId and text as
    ''' they were.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [Unit] FROM [tblUnit] WHERE [UnitID]=@UnitID", False, New SqlParameter("@UnitID", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtUnit.Text = row("Unit").ToString
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUnit.SelectedIndexChanged
        ' Clearing the list can raise this with no selection; the check keeps that from reaching
        ' LoadData.
        If lstUnit.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstUnit.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmUnit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In edit mode the list is filled and unit RefId loaded; otherwise the form starts blank.
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmUnit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.KeyDown
        SetFocus(e)
    End Sub
End Class
