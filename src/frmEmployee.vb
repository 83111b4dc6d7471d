Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Employee master (tblEmployeeMaster): every employee with a designation; those of designation
' SALES MAN are the sales men the vouchers list (frmSalesMan keeps only those). A click on one in
' the list loads it for editing, New clears the fields.
Public Class frmEmployee
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One database helper serves every query and command on this form.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' True only after LoadData has found the employee. It decides both the permission checked and
    ''' whether the save updates or inserts. NewEntry sets it back to False.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' The EmpID being edited. It is 0 for a new entry, so the duplicate check then only skips a
    ''' row whose EmpID is 0.
    ''' </summary>
    Dim RefId As Integer

    ''' <summary>
    ''' F2 also runs this. The order is permission for the mode, then a non-blank name, then no
    ''' duplicate EmpCode, then the write. The designation is not checked and may be saved blank.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Employee", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Employee", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            ' The name is trimmed first, so a name of only spaces counts as blank.
            If txtEmployee.Text.Trim = "" Then
                MsgBox("Please Enter Employee", MsgBoxStyle.Information)
                txtEmployee.Focus()
                Exit Sub
            End If

            ' The trimmed text is both checked and stored as EmpCode, so " Ravi" and "Ravi" clash
            ' as duplicates.
            Dim Employee As String = txtEmployee.Text.Trim
            ' A name another row already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [EmpID] FROM [tblEmployeeMaster] WHERE [EmpCode]=@EmpCode AND [EmpID]<>@EmpID", False, _
                                New SqlParameter("@EmpCode", Employee), New SqlParameter("@EmpID", RefId)).Rows.Count > 0 Then
                MsgBox("Employee already Exist", MsgBoxStyle.Information)
                txtEmployee.Focus()
                Exit Sub
            End If

            Dim ID As Integer
            Dim Rows As Integer
            If EditMode = True Then
                ID = RefId
                ' The designation is saved exactly as typed, after trimming. A new one typed here
                ' appears in the combo's choices after the next LoadList.
                Rows = obj.ExecuteQuery("UPDATE [tblEmployeeMaster] SET [EmpCode]=@EmpCode,[Designation]=@Designation WHERE [EmpID]=@EmpID", _
                                        New SqlParameter("@EmpCode", Employee), _
                                        New SqlParameter("@Designation", cboDesignation.Text.Trim), _
                                        New SqlParameter("@EmpID", ID))
            Else
                ' New rows take their id from GetMaxID and are always stored with Active 'True'.
                ID = obj.GetMaxID("[EmpID]", "[tblEmployeeMaster]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblEmployeeMaster]([EmpID],[EmpCode],[Designation],[Active]) VALUES(@EmpID,@EmpCode,@Designation,'True')", _
                                        New SqlParameter("@EmpID", ID), _
                                        New SqlParameter("@EmpCode", Employee), _
                                        New SqlParameter("@Designation", cboDesignation.Text.Trim))
            End If
            ' If no row was affected, the typed values and mode stay on screen.
            If Rows <= 0 Then Exit Sub

            ' NewEntry clears the fields and reloads both the employee list and the designation
            ' choices.
            NewEntry()

        Catch ex As Exception
            ' Any database error is only shown, and the form keeps its state.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each list item carries EmpID as its Value for LoadData, sorted by EmpCode. Both lists are
    ''' cleared before refilling, so repeated calls do not duplicate entries.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstEmployee.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] ORDER BY [EmpCode]", False).Rows
                lstEmployee.Items.Add(New ValueDescriptionPair(dr("EmpID"), dr("EmpCode").ToString))
            Next
            ' The designations already given are offered; a new one can be typed.
            cboDesignation.Items.Clear()
            ' DISTINCT gives each designation once, and the WHERE leaves out empty and NULL
            ' designations.
            For Each dr As DataRow In obj.GetDataTable("SELECT DISTINCT [Designation] FROM [tblEmployeeMaster] WHERE [Designation]<>'' ORDER BY [Designation]", False).Rows
                cboDesignation.Items.Add(dr("Designation").ToString)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The mode is reset first, so the next save inserts. Both text fields are then cleared.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        txtEmployee.Text = ""
        cboDesignation.Text = ""
        txtEmployee.Focus()
    End Sub

    ''' <summary>
    ''' Edit mode and RefId are only set inside the loop. An EmpID with no row leaves the form as it
    ''' was.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [EmpCode],[Designation] FROM [tblEmployeeMaster] WHERE [EmpID]=@EmpID", False, New SqlParameter("@EmpID", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtEmployee.Text = row("EmpCode").ToString
                cboDesignation.Text = row("Designation").ToString
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstEmployee_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEmployee.SelectedIndexChanged
        ' The handler ignores a change that leaves nothing selected.
        If lstEmployee.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstEmployee.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' EditMode can only be True here if LoadData ran before the form was shown. In that case the
    ''' lists are filled and that employee reloaded; otherwise the form opens blank.
    ''' </summary>
    Private Sub frmEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmEmployee_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The form is centred on frmMain, shifted 7 left and 42 up. For example, with frmMain 800
        ' high and this form 300 high, Top = 400 - 150 - 42 = 208.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' Both the name box and the designation combo pass their keys to SetFocus.
    ''' </summary>
    Private Sub txtEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmployee.KeyDown, cboDesignation.KeyDown
        SetFocus(e)
    End Sub
End Class
