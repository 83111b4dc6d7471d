Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Manufacturer master (tblMnf). The list holds the manufacturers: a click on one loads it for
' editing, New clears the fields for a new one. From a caller with tp a new manufacturer is put
' into the caller's cboMnf and the window closes, as frmArea does with frmParty's cboArea.
Public Class frmManufacturer
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' tp marks an opening from another form that wants the new manufacturer back. objItem is that
    ''' form, reached late-bound, so it must expose a cboMnf.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    Dim EditMode As Boolean
    Dim tp As Boolean
    Dim RefId As Integer
    Dim objItem As Object = Nothing

    ''' <summary>
    ''' Rights are checked by mode: Update when editing, Save when new.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Manufacturer", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Manufacturer", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            If txtMnf.Text.Trim = "" Then
                MsgBox("Please Enter Manufacturer", MsgBoxStyle.Information)
                txtMnf.Focus()
                Exit Sub
            End If

            Dim Mnf As String = txtMnf.Text.Trim
            ' A name another manufacturer already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [MnfID] FROM [tblMnf] WHERE [Mnf]=@Mnf AND [MnfID]<>@MnfID", False, _
                                New SqlParameter("@Mnf", Mnf), New SqlParameter("@MnfID", RefId)).Rows.Count > 0 Then
                MsgBox("Manufacturer already Exist", MsgBoxStyle.Information)
                txtMnf.Focus()
                Exit Sub
            End If

            Dim ID As Integer
            Dim Rows As Integer
            ' An edited manufacturer keeps its MnfID. A new one takes GetMaxID's id for MnfID and
            ' starts Active. The description is stored trimmed and may be blank.
            If EditMode = True Then
                ID = RefId
                Rows = obj.ExecuteQuery("UPDATE [tblMnf] SET [Mnf]=@Mnf,[Description]=@Description WHERE [MnfID]=@MnfID", _
                                        New SqlParameter("@Mnf", Mnf), _
                                        New SqlParameter("@Description", txtDescription.Text.Trim), _
                                        New SqlParameter("@MnfID", ID))
            Else
                ID = obj.GetMaxID("[MnfID]", "[tblMnf]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblMnf]([MnfID],[Mnf],[Description],[Active]) VALUES(@MnfID,@Mnf,@Description,'True')", _
                                        New SqlParameter("@MnfID", ID), _
                                        New SqlParameter("@Mnf", Mnf), _
                                        New SqlParameter("@Description", txtDescription.Text.Trim))
            End If
            ' When nothing was written, the window does not close, the caller is not updated and
            ' the fields are not reset.
            If Rows <= 0 Then Exit Sub

            ' Only a new manufacturer is handed back to the caller, through AddItemData with its
            ' id and name; an edited one just closes the window. If objItem has no cboMnf, the
            ' late-bound call throws after the row is saved, and the message box shows it with the
            ' window still open.
            If tp Then
                If EditMode = False AndAlso objItem IsNot Nothing Then
                    AddItemData(objItem.cboMnf, ID, Mnf)
                End If
                Me.Close()
            Else
                NewEntry()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The list is sorted by name, and each entry carries MnfID as its value.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstMnf.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [MnfID],[Mnf] FROM [tblMnf] ORDER BY [Mnf]", False).Rows
                lstMnf.Items.Add(New ValueDescriptionPair(dr("MnfID"), dr("Mnf").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' RefId 0 lets the duplicate check in Save run against every MnfID other than 0.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        txtMnf.Text = ""
        txtDescription.Text = ""
        txtMnf.Focus()
    End Sub

    ''' <summary>
    ''' Edit mode is set only when the MnfID is found; otherwise the fields and the mode are left as
    ''' they were.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [Mnf],[Description] FROM [tblMnf] WHERE [MnfID]=@MnfID", False, New SqlParameter("@MnfID", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtMnf.Text = row("Mnf").ToString
                txtDescription.Text = row("Description").ToString
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstMnf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMnf.SelectedIndexChanged
        ' With nothing selected there is no MnfID to load.
        If lstMnf.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstMnf.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmManufacturer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the button's handler, so the same checks run. Escape closes without
        ' saving.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' After LoadWindow in edit mode, the window opens on that record with the list filled and no
    ''' reset. Otherwise it opens empty in new mode, which is also what happens when LoadWindow was
    ''' never called.
    ''' </summary>
    Private Sub frmManufacturer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmManufacturer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' This centres the window on frmMain, using the same 7- and 42-pixel offsets as the other
        ' masters.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtMnf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMnf.KeyDown, txtDescription.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, because Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _objItem As Object = Nothing)
        ' LoadWindow only stores these values; nothing is read from the database until the Load
        ' event uses them.
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        objItem = _objItem
    End Sub
End Class
