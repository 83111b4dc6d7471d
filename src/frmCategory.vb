Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Category master (tblCategories). A category sits under a parent (ParentID 0, '<PARENT>' for a
' top category) one level (lvl) below it; the sales and stock reports take a category together
' with the categories whose ParentID it is. The list holds the categories: a click on one loads it
' for editing, New clears the fields. From a caller with tp a new category is put into the
' caller's cboCategory and the window closes, as frmArea does with frmParty's cboArea.
Public Class frmCategory
    Inherits System.Windows.Forms.Form
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' True while a loaded category is being edited: Save then checks the Update permission and
    ''' runs UPDATE, instead of checking Save and running INSERT.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' Set only through LoadWindow. When True, Save hands a new category back to objItem and
    ''' closes, instead of clearing the form for the next entry.
    ''' </summary>
    Dim tp As Boolean
    ''' <summary>
    ''' The CategoryID being edited, 0 for a new entry. The duplicate-name check also uses it, so
    ''' that a category is not compared against its own name.
    ''' </summary>
    Dim RefId As Integer
    ''' <summary>
    ''' The calling form, held late bound so that its cboCategory member is looked up at run time.
    ''' </summary>
    Dim objItem As Object = Nothing

    ''' <summary>
    ''' The steps run in order and each failure exits early: permission, empty name, duplicate name,
    ''' parent and level, the write, and last the hand-back or the reset.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Category", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Category", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            ' The name is trimmed before this check and before it is stored, so a name of only
            ' spaces counts as empty.
            If txtCategory.Text.Trim = "" Then
                MsgBox("Please Enter Category", MsgBoxStyle.Information)
                txtCategory.Focus()
                Exit Sub
            End If

            ' RefId is 0 in new mode, so the CategoryID<>@CategoryID clause below leaves out no
            ' row. Editing category 7 and keeping its name passes, because row 7 is left out.
            Dim Category As String = txtCategory.Text.Trim
            ' A name another category already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [CategoryID] FROM [tblCategories] WHERE [Category]=@Category AND [CategoryID]<>@CategoryID", False, _
                                New SqlParameter("@Category", Category), New SqlParameter("@CategoryID", RefId)).Rows.Count > 0 Then
                MsgBox("Category already Exist", MsgBoxStyle.Information)
                txtCategory.Focus()
                Exit Sub
            End If

            ' A top category has ParentID 0 and lvl 0; a sub category is one level below its parent.
            Dim ParentID As Integer = 0
            Dim Parent As String = "<PARENT>"
            Dim lvl As Integer = 0
            ' FillParent puts '<PARENT>' with Value 0 at index 0, so choosing it gives the same
            ' ParentID 0 and Parent text as having no selection.
            If cboParent.SelectedItem IsNot Nothing Then
                ParentID = CType(cboParent.SelectedItem, ValueDescriptionPair).Value
                Parent = cboParent.Text
            End If
            ' The level is one more than the parent's stored lvl, so a parent at lvl 2 gives 3.
            ' With no matching row lvl stays 0. A blank lvl on the parent reads as 0 through Val,
            ' giving 1.
            For Each dr As DataRow In obj.GetDataTable("SELECT [lvl] FROM [tblCategories] WHERE [CategoryID]=@ParentID", False, New SqlParameter("@ParentID", ParentID)).Rows
                lvl = Val(dr("lvl").ToString) + 1
            Next

            Dim ID As Integer
            Dim Rows As Integer
            If EditMode = True Then
                ID = RefId
                ' ParentID and the Parent text are stored together, so the parent's name is
                ' written as cboParent shows it at the time of saving.
                Rows = obj.ExecuteQuery("UPDATE [tblCategories] SET [Category]=@Category,[Description]=@Description,[ParentID]=@ParentID,[Parent]=@Parent,[lvl]=@lvl WHERE [CategoryID]=@CategoryID", _
                                        New SqlParameter("@Category", Category), _
                                        New SqlParameter("@Description", txtDescription.Text.Trim), _
                                        New SqlParameter("@ParentID", ParentID), _
                                        New SqlParameter("@Parent", Parent), _
                                        New SqlParameter("@lvl", lvl), _
                                        New SqlParameter("@CategoryID", ID))
            Else
                ' The new ID comes from GetMaxID on CategoryID before the insert, and the same ID
                ' is later passed to the caller's combo. A new category always starts Active.
                ID = obj.GetMaxID("[CategoryID]", "[tblCategories]")
                Rows = obj.ExecuteQuery("INSERT INTO [tblCategories]([CategoryID],[Category],[Description],[Active],[ParentID],[Parent],[lvl]) VALUES(@CategoryID,@Category,@Description,'True',@ParentID,@Parent,@lvl)", _
                                        New SqlParameter("@CategoryID", ID), _
                                        New SqlParameter("@Category", Category), _
                                        New SqlParameter("@Description", txtDescription.Text.Trim), _
                                        New SqlParameter("@ParentID", ParentID), _
                                        New SqlParameter("@Parent", Parent), _
                                        New SqlParameter("@lvl", lvl))
            End If
            ' When no row is written, the form stays as it is and shows no message.
            If Rows <= 0 Then Exit Sub

            If tp Then
                ' Only a newly inserted category is added to the caller's cboCategory. An edit
                ' opened from a caller just closes the window.
                If EditMode = False AndAlso objItem IsNot Nothing Then
                    AddItemData(objItem.cboCategory, ID, Category)
                End If
                Me.Close()
            Else
                ' Otherwise NewEntry reloads the list so the saved name shows, and returns the
                ' form to new mode.
                NewEntry()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The list is rebuilt from scratch in name order. Each item carries its CategoryID as Value,
    ''' which the list's selection handler passes to LoadData.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstCategory.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [CategoryID],[Category] FROM [tblCategories] ORDER BY [Category]", False).Rows
                lstCategory.Items.Add(New ValueDescriptionPair(dr("CategoryID"), dr("Category").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The parents offered: '&lt;PARENT&gt;' (a top category) and every other category.
    ''' </summary>
    Public Sub FillParent(ByVal ExceptId As Integer)
        ' ExceptId drops the category being edited so it cannot be picked as its own parent.
        ' NewEntry passes 0 to offer every category.
        Try
            cboParent.Items.Clear()
            cboParent.Items.Add(New ValueDescriptionPair(0, "<PARENT>"))
            For Each dr As DataRow In obj.GetDataTable("SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [CategoryID]<>@CategoryID ORDER BY [Category]", False, New SqlParameter("@CategoryID", ExceptId)).Rows
                cboParent.Items.Add(New ValueDescriptionPair(dr("CategoryID"), dr("Category").ToString))
            Next
            ' A freshly filled list starts on '<PARENT>'; LoadData then moves the selection to the
            ' stored parent.
            cboParent.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mode and RefId are reset before the list and the parent combo are refilled, so the next Save
    ''' inserts.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        txtCategory.Text = ""
        txtDescription.Text = ""
        FillParent(0)
        txtCategory.Focus()
    End Sub

    Public Sub LoadData(ByVal Id As Integer)
        Try
            ' An Id with no row changes nothing, so the form keeps its previous mode and fields.
            Dim dt As DataTable = obj.GetDataTable("SELECT [Category],[Description],[ParentID] FROM [tblCategories] WHERE [CategoryID]=@CategoryID", False, New SqlParameter("@CategoryID", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtCategory.Text = row("Category").ToString
                txtDescription.Text = row("Description").ToString
                ' The parent combo is refilled without this category before the stored parent is
                ' selected in it.
                FillParent(Id)
                ' Values and ParentID are compared as text, so their data types need not agree.
                ' When no item matches, the selection stays on '<PARENT>' as FillParent left it.
                For i As Integer = 0 To cboParent.Items.Count - 1
                    If CType(cboParent.Items(i), ValueDescriptionPair).Value.ToString = row("ParentID").ToString Then cboParent.SelectedIndex = i
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCategory.SelectedIndexChanged
        ' A change that leaves no item selected is ignored.
        If lstCategory.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstCategory.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the same handler as the Save button.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EditMode and RefId come from LoadWindow. The edit path fills the list itself because
        ' NewEntry, which otherwise does it, is not called.
        If EditMode = True Then
            LoadList()
            LoadData(RefId)
        Else
            NewEntry()
        End If
    End Sub

    Private Sub frmCategory_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Each resize recentres the form over frmMain's outer size.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCategory.KeyDown, txtDescription.KeyDown, cboParent.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, because Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _objItem As Object = Nothing)
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        ' objItem is used only when _tp is True and the entry is new, and it must then have a
        ' cboCategory member.
        objItem = _objItem
    End Sub
End Class
