' Windows form that adds or edits one row of tblDoctor, holding a code and a name. LoadWindow must
' set the edit flag and row id before the form loads, because Load reads them to fill the text
' boxes from the database. Save, run from the button or F2, checks permission and the inputs, then
' builds an UPDATE or an INSERT. It sends that SQL through the shared clsdbConnect instance.
Option Strict Off
Option Explicit On
Public Class frmDoctor
    Inherits System.Windows.Forms.Form
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' True when an existing row, identified by RefId, is being edited; False when a new doctor is
    ''' being added.
    ''' </summary>
    Dim EditMode As Boolean
    Dim tp As Boolean
    Dim RefId As Integer
    Dim objItem As Object = Nothing

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Doctor", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Doctor", AccessTypes.Save, True) = False Then
                    Exit Sub
                Else
                    ' The duplicate-code check runs only when adding, and before the empty-code
                    ' check. Doubling single quotes keeps a value such as O'Neil inside the SQL
                    ' literal as O''Neil.
                    If obj.isExist("SELECT [DoctorCode] FROM [tblDoctor] WHERE [DoctorCode] ='" & Replace(txtDoctorCode.Text, "'", "''") & "'") Then
                        MsgBox("Doctor Code already Exist")
                        Exit Sub
                    End If
                End If
            End If
            If txtDoctorCode.Text.Trim = "" Then
                MsgBox("Please Enter Doctor Code", MsgBoxStyle.Information)
                Exit Sub
            End If
            If txtDoctorName.Text.Trim = "" Then
                MsgBox("Please Enter Doctor Name", MsgBoxStyle.Information)
                Exit Sub
            End If


            Dim Str As String
            Dim success As Boolean

            If EditMode = True Then
                ' Editing keeps DoctorID fixed through the WHERE clause and rewrites the code and
                ' name, trimmed after quote escaping. It also sets Active to 'True'.
                Str = "UPDATE [tblDoctor]" & _
                            "SET [DoctorCode] = '" & Replace(txtDoctorCode.Text, "'", "''").Trim & "'," & _
                                "[DoctorName] = '" & Replace(txtDoctorName.Text, "'", "''").Trim & "',[Active] = 'True' " & _
                            "WHERE [DoctorID] = " & RefId
            Else
                ' The new DoctorID comes from obj.GetMaxID over the DoctorID column, not from the
                ' database on insert.
                Dim ID As Integer = obj.GetMaxID("[DoctorID]", "[tblDoctor]")
                Str = "INSERT INTO [tblDoctor] ([DoctorID],[DoctorCode],[DoctorName],[Active])" & _
                                "VALUES (" & ID & ",'" & Replace(txtDoctorCode.Text, "'", "''").Trim & "','" & _
                                Replace(txtDoctorName.Text, "'", "''").Trim & "','True')"
            End If

            ' success becomes True only when ExecuteQuery returns ExecutionStatus.Success. The
            ' branch below runs only while it stays False.
            If obj.ExecuteQuery(Str) = ExecutionStatus.Success Then success = True
            If success = False Then
                If EditMode Then
                    Me.Close()
                Else
                    NewEntry()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Clears both fields and returns focus to the code box so the next doctor can be typed.
    ''' </summary>
    Public Sub NewEntry()

        txtDoctorCode.Text = ""
        txtDoctorName.Text = ""
        txtDoctorCode.Focus()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same save path as the Save button, including permission checks.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillItemData(txtDoctorCode, "SELECT [DoctorCode] FROM [tblDoctor]", True)
        ' The fields are cleared first. In edit mode the loop then overwrites them from the query,
        ' taking the last matching row if there is more than one.
        NewEntry()
        If EditMode = True Then
            Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [DoctorCode],[DoctorName] FROM [tblDoctor] WHERE [DoctorId]=" & RefId, False)
            Dim row
            For Each row In ds.Tables(0).Rows
                txtDoctorCode.Text = row("DoctorCode").ToString
                txtDoctorName.Text = row("DoctorName").ToString
            Next
        End If

    End Sub

    Private Sub frmEmployee_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form over frmMain with fixed offsets. For example, a main width of 1000 and
        ' a form width of 400 give Left = 500 − 200 − 7 = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
    Private Sub txtEmpName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoctorName.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtEmpCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDoctorName.GotFocus
        ' When the name box gets focus while empty, it takes the code as a default name.
        If txtDoctorName.Text = "" Then
            txtDoctorName.Text = txtDoctorCode.Text
        End If
    End Sub

    Private Sub txtEmpCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoctorCode.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtPhoneNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Stores the mode and ids for later handlers. It has to be called before the form loads, since
    ''' Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _objItem As Object = Nothing)
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        objItem = _objItem
    End Sub

    Private Sub txtSalary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetFocus(e)
    End Sub
End Class
