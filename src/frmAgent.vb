Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Agent master (tblAgent; AgentCode is the name the sales bill lists). The list holds the agents:
' a click on one loads it for editing, New clears the field.
Public Class frmAgent
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Connection helper that every query and update in this form goes through.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' Picks UPDATE over INSERT and the Update permission over Save; LoadData sets it to True and
    ''' NewEntry sets it back to False.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' AgentID of the row being edited, or 0 for a new entry; the duplicate check below also uses
    ''' it to exclude that row.
    ''' </summary>
    Dim RefId As Integer

    ''' <summary>
    ''' Order: permission for the current mode, then blank name, then duplicate name, then the
    ''' write. Each refusal exits with the box and mode unchanged.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Agent", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Agent", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            ' A name of only spaces counts as blank, and the saved name is the trimmed text.
            If txtAgent.Text.Trim = "" Then
                MsgBox("Please Enter Agent", MsgBoxStyle.Information)
                txtAgent.Focus()
                Exit Sub
            End If

            Dim Agent As String = txtAgent.Text.Trim
            ' A name another row already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [AgentID] FROM [tblAgent] WHERE [AgentCode]=@AgentCode AND [AgentID]<>@AgentID", False, _
                                New SqlParameter("@AgentCode", Agent), New SqlParameter("@AgentID", RefId)).Rows.Count > 0 Then
                MsgBox("Agent already Exist", MsgBoxStyle.Information)
                txtAgent.Focus()
                Exit Sub
            End If

            Dim ID As Integer
            Dim Rows As Integer
            If EditMode = True Then
                ID = RefId
                Rows = obj.ExecuteQuery("UPDATE [tblAgent] SET [AgentCode]=@AgentCode WHERE [AgentID]=@AgentID", _
                                        New SqlParameter("@AgentCode", Agent), _
                                        New SqlParameter("@AgentID", ID))
            Else
                ' The ID that GetMaxID returns becomes the new row's AgentID.
                ID = obj.GetMaxID("[AgentID]", "[tblAgent]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblAgent]([AgentID],[AgentCode],[Active]) VALUES(@AgentID,@AgentCode,'True')", _
                                        New SqlParameter("@AgentID", ID), _
                                        New SqlParameter("@AgentCode", Agent))
            End If
            ' When no row was written, the form keeps its text and mode and shows no message.
            If Rows <= 0 Then Exit Sub

            ' Resets to new mode and reloads the list, so an added or renamed agent appears in its
            ' sorted place.
            NewEntry()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list sorted by name. Each item pairs the AgentID (Value) with the name, and the
    ''' selection handler reads the Value back.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstAgent.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [AgentID],[AgentCode] FROM [tblAgent] ORDER BY [AgentCode]", False).Rows
                lstAgent.Items.Add(New ValueDescriptionPair(dr("AgentID"), dr("AgentCode").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        ' Mode and RefId are reset before the list reloads, so a later save inserts rather than
        ' updates the last agent shown.
        EditMode = False
        RefId = 0
        LoadList()
        txtAgent.Text = ""
        txtAgent.Focus()
    End Sub

    ''' <summary>
    ''' Edit mode and RefId are set only inside the loop, so an Id with no row leaves the form in
    ''' whatever state it was in.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [AgentCode] FROM [tblAgent] WHERE [AgentID]=@AgentID", False, New SqlParameter("@AgentID", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtAgent.Text = row("AgentCode").ToString
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstAgent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAgent.SelectedIndexChanged
        ' Covers the times when the list has no selection, such as while LoadList is clearing it.
        If lstAgent.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstAgent.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAgent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the same path as the Save button, permission checks included.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmAgent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditMode has no setter outside this form, so at load it is still False and NewEntry
        ' fills the list and clears the box.
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmAgent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form within frmMain's size, then moves it 7 pixels left and 42 up. For
        ' example, with frmMain 1000 wide and the form 400 wide, Left = 500 - 200 - 7 = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtAgent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAgent.KeyDown
        SetFocus(e)
    End Sub
End Class
