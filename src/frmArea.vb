Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Area master (tblArea). From frmParty (F3 in cboArea) it is opened with tp: a new area is put
' into the caller's cboArea and the window closes, as frmParty does with its own caller.
Public Class frmArea
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection helper for every query and write in this form.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' LoadWindow sets these four fields. Load reads EditMode and RefId, and the save reads all
    ''' four.
    ''' </summary>
    Dim EditMode As Boolean
    Dim tp As Boolean
    Dim RefId As Integer
    ''' <summary>
    ''' Caller form, late-bound; with Option Strict Off, objItem.cboArea is resolved at run time, so
    ''' the caller must have a cboArea.
    ''' </summary>
    Dim objItem As Object = Nothing

    ''' <summary>
    ''' Checks run in order (permission for the mode, blank name, duplicate name), and any refusal
    ''' leaves the form open with its text.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Area", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Area", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            If txtArea.Text.Trim = "" Then
                MsgBox("Please Enter Area", MsgBoxStyle.Information)
                txtArea.Focus()
                Exit Sub
            End If

            Dim AreaName As String = txtArea.Text.Trim
            ' A name another area already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [AreaID] FROM [tblArea] WHERE [Area]=@Area AND [AreaID]<>@AreaID", False, _
                                New SqlParameter("@Area", AreaName), New SqlParameter("@AreaID", RefId)).Rows.Count > 0 Then
                MsgBox("Area already Exist", MsgBoxStyle.Information)
                txtArea.Focus()
                Exit Sub
            End If

            Dim ID As Integer
            Dim Rows As Integer
            If EditMode = True Then
                ID = RefId
                Rows = obj.ExecuteQuery("UPDATE [tblArea] SET [Area]=@Area,[Description]=@Description WHERE [AreaID]=@AreaID", _
                                        New SqlParameter("@Area", AreaName), _
                                        New SqlParameter("@Description", txtDescription.Text.Trim), _
                                        New SqlParameter("@AreaID", ID))
            Else
                ' The same ID is written to the row and handed to AddItemData, so the caller's
                ' combo item carries the new AreaID.
                ID = obj.GetMaxID("[AreaID]", "[tblArea]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblArea]([AreaID],[Area],[Description],[Active]) VALUES(@AreaID,@Area,@Description,'True')", _
                                        New SqlParameter("@AreaID", ID), _
                                        New SqlParameter("@Area", AreaName), _
                                        New SqlParameter("@Description", txtDescription.Text.Trim))
            End If
            ' When nothing was written, the form neither closes nor clears.
            If Rows <= 0 Then Exit Sub

            ' Opened from a caller, a new area goes into the caller's cboArea and the window
            ' closes, while an edit just closes. Without a caller, an edit closes and a new entry
            ' clears the boxes for the next area.
            If tp Then
                If EditMode = False AndAlso objItem IsNot Nothing Then
                    AddItemData(objItem.cboArea, ID, AreaName)
                End If
                Me.Close()
            ElseIf EditMode = True Then
                Me.Close()
            Else
                NewEntry()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Clears only the two boxes; EditMode, RefId, tp and objItem keep their values.
    ''' </summary>
    Public Sub NewEntry()

        txtArea.Text = ""
        txtDescription.Text = ""
        txtArea.Focus()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmArea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Clears first, so in edit mode an AreaID with no row leaves both boxes empty.
            NewEntry()
            If EditMode = True Then
                Dim dt As DataTable = obj.GetDataTable("SELECT [Area],[Description] FROM [tblArea] WHERE [AreaID]=@AreaID", False, New SqlParameter("@AreaID", RefId))
                For Each row As DataRow In dt.Rows
                    txtArea.Text = row("Area").ToString
                    ' A null Description reads as an empty string here, because ToString on DBNull
                    ' gives "".
                    txtDescription.Text = row("Description").ToString
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmArea_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' One handler serves both boxes, so they share the same key handling.
    ''' </summary>
    Private Sub txtArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtArea.KeyDown, txtDescription.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, because Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _objItem As Object = Nothing)
        ' Only stores the values, so calling it after the form has loaded has no effect on what
        ' Load already read.
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        objItem = _objItem
    End Sub
End Class
