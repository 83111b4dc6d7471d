Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Cost center master (tblCostCenter). The list holds the cost centers: a click on one loads it for
' editing, New clears the field.
Public Class frmCostCenter
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One connection object serves every query and command of this form.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' True while a loaded cost center is being edited: Save then checks the Update permission and
    ''' runs UPDATE, instead of checking Save and running INSERT.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' The CostCenterId being edited, 0 for a new entry. The duplicate-name check leaves this row
    ''' out.
    ''' </summary>
    Dim RefId As Integer

    ''' <summary>
    ''' Permission, empty name and duplicate name are checked in that order, and each failure stops
    ''' the save. A successful write resets the form for a new entry.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("CostCenter", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("CostCenter", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            ' The name is trimmed before this check and before it is stored, so spaces alone count
            ' as empty.
            If txtCostCenter.Text.Trim = "" Then
                MsgBox("Please Enter Cost Center", MsgBoxStyle.Information)
                txtCostCenter.Focus()
                Exit Sub
            End If

            ' With RefId 0 in new mode, the <>@CostCenterId clause leaves out no row, so any equal
            ' name is refused. When editing row 4, its own name is left out.
            Dim CostCenter As String = txtCostCenter.Text.Trim
            ' A name another row already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [CostCenterId] FROM [tblCostCenter] WHERE [CostCenter]=@CostCenter AND [CostCenterId]<>@CostCenterId", False, _
                                New SqlParameter("@CostCenter", CostCenter), New SqlParameter("@CostCenterId", RefId)).Rows.Count > 0 Then
                MsgBox("Cost Center already Exist", MsgBoxStyle.Information)
                txtCostCenter.Focus()
                Exit Sub
            End If

            Dim ID As Integer
            Dim Rows As Integer
            If EditMode = True Then
                ID = RefId
                Rows = obj.ExecuteQuery("UPDATE [tblCostCenter] SET [CostCenter]=@CostCenter WHERE [CostCenterId]=@CostCenterId", _
                                        New SqlParameter("@CostCenter", CostCenter), _
                                        New SqlParameter("@CostCenterId", ID))
            Else
                ' The new ID comes from GetMaxID on CostCenterId before the insert. A new cost
                ' center always starts Active.
                ID = obj.GetMaxID("[CostCenterId]", "[tblCostCenter]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblCostCenter]([CostCenterId],[CostCenter],[Active]) VALUES(@CostCenterId,@CostCenter,'True')", _
                                        New SqlParameter("@CostCenterId", ID), _
                                        New SqlParameter("@CostCenter", CostCenter))
            End If
            ' When no row is written, the form stays as it is and shows no message.
            If Rows <= 0 Then Exit Sub

            ' NewEntry reloads the list so the saved name shows, and returns the form to new mode.
            NewEntry()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The list is rebuilt from scratch in name order. Each item's Value is the CostCenterId that
    ''' the selection handler passes to LoadData.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstCostCenter.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] ORDER BY [CostCenter]", False).Rows
                lstCostCenter.Items.Add(New ValueDescriptionPair(dr("CostCenterId"), dr("CostCenter").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mode and RefId are reset first, so the next Save inserts.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        txtCostCenter.Text = ""
        txtCostCenter.Focus()
    End Sub

    Public Sub LoadData(ByVal Id As Integer)
        Try
            ' An Id with no row changes nothing, leaving the previous mode and text in place.
            Dim dt As DataTable = obj.GetDataTable("SELECT [CostCenter] FROM [tblCostCenter] WHERE [CostCenterId]=@CostCenterId", False, New SqlParameter("@CostCenterId", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtCostCenter.Text = row("CostCenter").ToString
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstCostCenter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCostCenter.SelectedIndexChanged
        ' A change that leaves nothing selected is ignored.
        If lstCostCenter.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstCostCenter.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCostCenter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the same handler as the Save button.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmCostCenter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditMode and RefId come from LoadWindow. The edit path fills the list itself because
        ' NewEntry, which otherwise does it, is not called.
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmCostCenter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Each resize recentres the form over frmMain's outer size.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtCostCenter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCostCenter.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, because Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0)
        EditMode = _EditMode
        ' Must be called before the form loads; RefId is read by Load only when _EditMode is True.
        RefId = _RefId
    End Sub
End Class
