Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Counter master (tblCounter). A new counter starts closed (Status 2, as frmCounterManger writes it)
' until frmCounterManger opens it. A click on one in the list loads it for editing, New clears
' the field.
Public Class frmCounter
    Inherits System.Windows.Forms.Form
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' True only after LoadData has found the row. It picks the Update or the Save permission and
    ''' the UPDATE or the INSERT in btnSave_Click. NewEntry sets it back to False.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' Id of the row being edited. It is 0 while a new entry is typed, so the duplicate check then
    ''' skips only a row whose CounterId is 0.
    ''' </summary>
    Dim RefId As Integer

    ''' <summary>
    ''' F2 also runs this. The order is permission for the current mode, then a non-blank name, then
    ''' no duplicate name, then the write. A successful write returns the form to a fresh entry with
    ''' the list reloaded.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Counter", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Counter", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            ' A name of only spaces counts as blank, because it is trimmed first.
            If txtCounter.Text.Trim = "" Then
                MsgBox("Please Enter Counter", MsgBoxStyle.Information)
                txtCounter.Focus()
                Exit Sub
            End If

            ' The trimmed text is what is both checked and stored, so " Main " and "Main" clash as
            ' duplicates.
            Dim Counter As String = txtCounter.Text.Trim
            ' A name another row already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [CounterId] FROM [tblCounter] WHERE [Counter]=@Counter AND [CounterId]<>@CounterId", False, _
                                New SqlParameter("@Counter", Counter), New SqlParameter("@CounterId", RefId)).Rows.Count > 0 Then
                MsgBox("Counter already Exist", MsgBoxStyle.Information)
                txtCounter.Focus()
                Exit Sub
            End If

            Dim ID As Integer
            Dim Rows As Integer
            If EditMode = True Then
                ID = RefId
                Rows = obj.ExecuteQuery("UPDATE [tblCounter] SET [Counter]=@Counter WHERE [CounterId]=@CounterId", _
                                        New SqlParameter("@Counter", Counter), _
                                        New SqlParameter("@CounterId", ID))
            Else
                ID = obj.GetMaxID("[CounterId]", "[tblCounter]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblCounter]([CounterId],[Counter],[Status],[Active]) VALUES(@CounterId,@Counter,2,'True')", _
                                        New SqlParameter("@CounterId", ID), _
                                        New SqlParameter("@Counter", Counter))
            End If
            ' If no row was affected, for example because the edited row no longer exists, the
            ' form keeps the typed name and its mode.
            If Rows <= 0 Then Exit Sub

            ' NewEntry reloads the list, so a new or renamed counter shows at once in its
            ' alphabetical place.
            NewEntry()

        Catch ex As Exception
            ' Any database error is only shown, and the form's mode and text stay as they were.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each list item carries the CounterId as its Value, which the selection handler passes to
    ''' LoadData. The list is sorted by name.
    ''' </summary>
    Public Sub LoadList()
        Try
            ' The list is cleared first, so repeated calls after each save do not add the entries
            ' twice.
            lstCounter.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [CounterId],[Counter] FROM [tblCounter] ORDER BY [Counter]", False).Rows
                lstCounter.Items.Add(New ValueDescriptionPair(dr("CounterId"), dr("Counter").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The mode is reset before the list reloads, so a later save inserts rather than updates the
    ''' last row selected.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        txtCounter.Text = ""
        txtCounter.Focus()
    End Sub

    ''' <summary>
    ''' Edit mode and RefId are set inside the loop. An id with no row therefore leaves the form in
    ''' whatever mode it was in, with its text unchanged.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [Counter] FROM [tblCounter] WHERE [CounterId]=@CounterId", False, New SqlParameter("@CounterId", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtCounter.Text = row("Counter").ToString
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstCounter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCounter.SelectedIndexChanged
        ' The handler ignores a change that leaves nothing selected.
        If lstCounter.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstCounter.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' EditMode can only be True here if LoadData was called before the form was shown. In that
    ''' case the list is filled and the row loaded again; otherwise the form opens blank for a new
    ''' entry.
    ''' </summary>
    Private Sub frmCounter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmCounter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The form is centred on frmMain, shifted 7 left and 42 up. For example, with frmMain 1000
        ' wide and this form 400 wide, Left = 500 - 200 - 7 = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCounter.KeyDown
        SetFocus(e)
    End Sub
End Class
