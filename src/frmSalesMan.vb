Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Sales man master: the employees (tblEmployeeMaster) of designation SALES MAN, whose EmpCode the
' vouchers list as their sales men. A click on one in the list loads it for editing, New clears
' the field.
Public Class frmSalesMan
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Database helper that every query of this form goes through.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' True while an existing sales man is loaded; Save then updates row RefId instead of inserting
    ''' a new one.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' EmpID of the loaded row; it is 0 in new mode.
    ''' </summary>
    Dim RefId As Integer

    ''' <summary>
    ''' Checks the Update or Save permission according to the mode, refuses an empty or duplicate
    ''' name, and writes the row. On success it returns to a blank entry with the list reloaded.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("SalesMan", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("SalesMan", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            If txtSalesMan.Text.Trim = "" Then
                MsgBox("Please Enter Sales Man", MsgBoxStyle.Information)
                txtSalesMan.Focus()
                Exit Sub
            End If

            ' The trimmed text is what gets checked and stored, so a name typed with surrounding
            ' spaces matches its trimmed form. The duplicate check below looks at every row of
            ' tblEmployeeMaster, whatever its designation.
            Dim SalesMan As String = txtSalesMan.Text.Trim
            ' A name another row already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [EmpID] FROM [tblEmployeeMaster] WHERE [EmpCode]=@EmpCode AND [EmpID]<>@EmpID", False, _
                                New SqlParameter("@EmpCode", SalesMan), New SqlParameter("@EmpID", RefId)).Rows.Count > 0 Then
                MsgBox("Sales Man already Exist", MsgBoxStyle.Information)
                txtSalesMan.Focus()
                Exit Sub
            End If

            Dim ID As Integer
            Dim Rows As Integer
            If EditMode = True Then
                ID = RefId
                Rows = obj.ExecuteQuery("UPDATE [tblEmployeeMaster] SET [EmpCode]=@EmpCode WHERE [EmpID]=@EmpID", _
                                        New SqlParameter("@EmpCode", SalesMan), _
                                        New SqlParameter("@EmpID", ID))
            Else
                ' A new row takes its ID from GetMaxID and is always stored with designation SALES
                ' MAN and Active 'True'. LoadList filters on that designation.
                ID = obj.GetMaxID("[EmpID]", "[tblEmployeeMaster]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblEmployeeMaster]([EmpID],[EmpCode],[Designation],[Active]) VALUES(@EmpID,@EmpCode,'SALES MAN','True')", _
                                        New SqlParameter("@EmpID", ID), _
                                        New SqlParameter("@EmpCode", SalesMan))
            End If
            ' When no row is affected, the entry, the mode and the list stay as they were.
            If Rows <= 0 Then Exit Sub

            NewEntry()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Refills the list with every SALES MAN row, active or not, ordered by name. Each item carries
    ''' its EmpID, which lstSalesMan_SelectedIndexChanged reads back.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstSalesMan.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN' ORDER BY [EmpCode]", False).Rows
                lstSalesMan.Items.Add(New ValueDescriptionPair(dr("EmpID"), dr("EmpCode").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets to new mode. With RefId at 0, the duplicate check compares the name against every
    ''' existing row.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        txtSalesMan.Text = ""
        txtSalesMan.Focus()
    End Sub

    ''' <summary>
    ''' Enters edit mode only when the EmpID is found. An unknown Id leaves the mode, RefId and the
    ''' text unchanged.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [EmpCode] FROM [tblEmployeeMaster] WHERE [EmpID]=@EmpID", False, New SqlParameter("@EmpID", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtSalesMan.Text = row("EmpCode").ToString
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstSalesMan_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSalesMan.SelectedIndexChanged
        ' Nothing is selected after the list is cleared or refilled, and then there is nothing to
        ' load.
        If lstSalesMan.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstSalesMan.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves exactly as the Save button does, with the same permission and name checks.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' If LoadData ran before the form was shown, EditMode is already True, so that record stays
    ''' loaded next to a fresh list. Otherwise the form opens blank in new mode.
    ''' </summary>
    Private Sub frmSalesMan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmSalesMan_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the form centred on frmMain's size, shifted by fixed offsets, whenever it is
        ' resized.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesMan.KeyDown
        SetFocus(e)
    End Sub
End Class
