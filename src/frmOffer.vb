Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Item offers (tblItemOffer with its free items in tblItemOfferDetails), which the sales bill
' reads when GOffer is on (frmSales.Offer) for a bill dated from Start Date to End Date: a "Same
' Item" offer gives Free of the item itself once a line of it reaches Qty; an "Other Item" offer
' gives the free items listed below (item, batch, free qty). A click on one in the list loads it
' for editing, New clears the fields.
Public Class frmOffer
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' RefId is the VchId of the offer being edited, or 0 for a new one. EditMode decides whether
    ''' Save updates or inserts.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Offer", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("Offer", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            If cboItem.SelectedItem Is Nothing Then
                MsgBox("Please Select Item", MsgBoxStyle.Information)
                cboItem.Focus()
                Exit Sub
            End If
            ' What is required depends on the type. A Same Item offer needs Free above 0, and an
            ' Other Item offer needs at least one free-item row in the grid. The applying item is
            ' required for both.
            If cboOfferType.Text = "Same Item" And Val(txtFree.Text) <= 0 Then
                MsgBox("Please Enter Free", MsgBoxStyle.Information)
                txtFree.Focus()
                Exit Sub
            End If
            If cboOfferType.Text = "Other Item" And dgv.Rows.Count = 0 Then
                MsgBox("Please Add Free Item", MsgBoxStyle.Information)
                cboOfferItem.Focus()
                Exit Sub
            End If

            ' The item's code is read from tblItemMaster so the offer stores id, code and name
            ' together. If no row matches, ItemCode keeps its initial value. The name saved is the
            ' combo's display text.
            Dim ItemID As Integer = CType(cboItem.SelectedItem, ValueDescriptionPair).Value
            Dim ItemCode As String = ""
            For Each dr As DataRow In obj.GetDataTable("SELECT [ItemCode] FROM [tblItemMaster] WHERE [ItemID]=@ItemID", False, New SqlParameter("@ItemID", ItemID)).Rows
                ItemCode = dr("ItemCode").ToString
            Next

            ' An edited offer keeps its VchId; a new one takes GetMaxID's id over VchId.
            Dim ID As Integer
            If EditMode = True Then
                ID = RefId
            Else
                ID = obj.GetMaxID("[VchId]", "[tblItemOffer]")
            End If
            ' Qty and Free pass through Val, so "2.5kg" gives 2.5 and plain text gives 0. Both
            ' dates lose their time part. The same array serves the UPDATE and the INSERT.
            Dim Params() As SqlParameter = {New SqlParameter("@VchId", ID), _
                                            New SqlParameter("@OfferType", cboOfferType.Text), _
                                            New SqlParameter("@AppItemID", ItemID), _
                                            New SqlParameter("@AppItemCode", ItemCode), _
                                            New SqlParameter("@AppItemName", cboItem.Text), _
                                            New SqlParameter("@Qty", Val(txtQty.Text)), _
                                            New SqlParameter("@Free", Val(txtFree.Text)), _
                                            New SqlParameter("@OfferStartDate", dtpStartDate.Value.Date), _
                                            New SqlParameter("@OfferEndDate", dtpEndDate.Value.Date)}
            Dim Rows As Integer
            If EditMode = True Then
                Rows = obj.ExecuteQuery("UPDATE [tblItemOffer] SET [OfferType]=@OfferType,[AppItemID]=@AppItemID,[AppItemCode]=@AppItemCode,[AppItemName]=@AppItemName," & _
                                        "[Qty]=@Qty,[Free]=@Free,[OfferStartDate]=@OfferStartDate,[OfferEndDate]=@OfferEndDate WHERE [VchId]=@VchId", Params)
            Else
                ' A new offer starts Active, and editing leaves Active as it is.
                Rows = obj.ExecuteQuery("INSERT INTO [tblItemOffer]([VchId],[OfferType],[AppItemID],[AppItemCode],[AppItemName],[Qty],[Free],[OfferStartDate],[OfferEndDate],[Active]) " & _
                                        "VALUES(@VchId,@OfferType,@AppItemID,@AppItemCode,@AppItemName,@Qty,@Free,@OfferStartDate,@OfferEndDate,'True')", Params)
            End If
            ' When no header row was written, the existing detail rows are left untouched.
            If Rows <= 0 Then Exit Sub

            ' The free items are written again as the grid holds them; a Same Item offer has none.
            obj.ExecuteQuery("DELETE FROM [tblItemOfferDetails] WHERE [VchId]=@VchId", New SqlParameter("@VchId", ID))
            ' Each grid row becomes one detail row under the offer's VchId, in grid order, and a
            ' blank id or free cell yields 0 through Val. A Same Item offer ends with no detail
            ' rows, even if the grid still holds rows from an earlier choice of type.
            If cboOfferType.Text = "Other Item" Then
                For Each r As DataGridViewRow In dgv.Rows
                    obj.ExecuteQuery("INSERT INTO [tblItemOfferDetails]([VchId],[OfferItemId],[OfferItemName],[BatchCode],[Free]) VALUES(@VchId,@OfferItemId,@OfferItemName,@BatchCode,@Free)", _
                                     New SqlParameter("@VchId", ID), _
                                     New SqlParameter("@OfferItemId", CInt(Val(r.Cells(colOfferItemId.Index).Value & ""))), _
                                     New SqlParameter("@OfferItemName", r.Cells(colOfferItemName.Index).Value & ""), _
                                     New SqlParameter("@BatchCode", r.Cells(colBatchCode.Index).Value & ""), _
                                     New SqlParameter("@Free", Val(r.Cells(colFree.Index).Value & "")))
                Next
            End If

            ' The form resets for a new offer and reloads the list, so the saved offer shows in
            ' it.
            NewEntry()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' A free item needs an item and a free qty above 0; the batch may stay blank. The qty is kept
    ''' as Val's number turned back into text, so "2.50" is kept as "2.5". Nothing stops the same
    ''' item and batch being added twice, and each one becomes its own detail row. The item stays
    ''' chosen for the next line, and only the qty is cleared.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If cboOfferItem.SelectedItem Is Nothing Then
            MsgBox("Please Select Free Item", MsgBoxStyle.Information)
            cboOfferItem.Focus()
            Exit Sub
        End If
        If Val(txtOfferFree.Text) <= 0 Then
            MsgBox("Please Enter Free Qty", MsgBoxStyle.Information)
            txtOfferFree.Focus()
            Exit Sub
        End If
        dgv.Rows.Add(CType(cboOfferItem.SelectedItem, ValueDescriptionPair).Value.ToString, cboOfferItem.Text, cboBatchCode.Text.Trim, Val(txtOfferFree.Text).ToString)
        txtOfferFree.Text = ""
        cboOfferItem.Focus()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' This removes the row the cursor is on; with no current row, nothing happens.
        If dgv.CurrentRow IsNot Nothing Then dgv.Rows.Remove(dgv.CurrentRow)
    End Sub

    ' The free items are given only for an Other Item offer.
    Private Sub cboOfferType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOfferType.SelectedIndexChanged
        ' Switching to Same Item only disables the free-item controls. Rows already in the grid
        ' stay there, and Save ignores them for that type.
        Dim Other As Boolean = (cboOfferType.Text = "Other Item")
        cboOfferItem.Enabled = Other
        cboBatchCode.Enabled = Other
        txtOfferFree.Enabled = Other
        btnAdd.Enabled = Other
        btnRemove.Enabled = Other
        dgv.Enabled = Other
    End Sub

    ' The batches of the chosen free item are offered; the first is taken unless another is chosen.
    Private Sub cboOfferItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOfferItem.SelectedIndexChanged
        Try
            ' Clearing first means that a deselected item, as NewEntry sets, leaves no batches.
            ' DISTINCT keeps each batch code once, and with no ORDER BY the batches come in
            ' whatever order the database returns.
            cboBatchCode.Items.Clear()
            cboBatchCode.Text = ""
            If cboOfferItem.SelectedItem Is Nothing Then Exit Sub
            For Each dr As DataRow In obj.GetDataTable("SELECT DISTINCT [BatchCode] FROM [tblBatch] WHERE [ItemID]=@ItemID", False, _
                                                      New SqlParameter("@ItemID", CType(cboOfferItem.SelectedItem, ValueDescriptionPair).Value)).Rows
                cboBatchCode.Items.Add(dr("BatchCode").ToString)
            Next
            If cboBatchCode.Items.Count > 0 Then cboBatchCode.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The list is ordered by VchId. Each entry shows the applying item's name and the offer type,
    ''' with VchId as its value.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstOffer.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [VchId],[AppItemName],[OfferType] FROM [tblItemOffer] ORDER BY [VchId]", False).Rows
                lstOffer.Items.Add(New ValueDescriptionPair(dr("VchId"), dr("AppItemName").ToString & " - " & dr("OfferType").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A new offer defaults to a Qty of 1 and runs from LoginDate to FyEndDate. Setting the
    ''' free-item combo to -1 also empties the batch list through its change handler.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        cboOfferType.SelectedIndex = 0
        cboItem.SelectedIndex = -1
        txtQty.Text = "1"
        txtFree.Text = ""
        dtpStartDate.Value = LoginDate
        dtpEndDate.Value = FyEndDate
        cboOfferItem.SelectedIndex = -1
        txtOfferFree.Text = ""
        dgv.Rows.Clear()
        cboOfferType.Focus()
    End Sub

    ''' <summary>
    ''' Edit mode is set only when the offer exists. Setting cboOfferType's text to a listed type
    ''' selects it, which switches the free-item controls on or off.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [OfferType],[AppItemID],[Qty],[Free],[OfferStartDate],[OfferEndDate] FROM [tblItemOffer] WHERE [VchId]=@VchId", False, New SqlParameter("@VchId", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                cboOfferType.Text = row("OfferType").ToString
                ' The applying item is found by comparing ids as text. An item no longer in the
                ' combo, which holds only active items, leaves nothing selected, and Save then
                ' asks for an item.
                cboItem.SelectedIndex = -1
                For i As Integer = 0 To cboItem.Items.Count - 1
                    If CType(cboItem.Items(i), ValueDescriptionPair).Value.ToString = row("AppItemID").ToString Then cboItem.SelectedIndex = i
                Next
                txtQty.Text = row("Qty").ToString
                txtFree.Text = row("Free").ToString
                If Not IsDBNull(row("OfferStartDate")) Then dtpStartDate.Value = row("OfferStartDate")
                If Not IsDBNull(row("OfferEndDate")) Then dtpEndDate.Value = row("OfferEndDate")
                ' The grid is refilled from tblItemOfferDetails whatever the offer type, so it
                ' shows exactly the rows stored for this VchId.
                dgv.Rows.Clear()
                For Each dr As DataRow In obj.GetDataTable("SELECT [OfferItemId],[OfferItemName],[BatchCode],[Free] FROM [tblItemOfferDetails] WHERE [VchId]=@VchId", False, New SqlParameter("@VchId", Id)).Rows
                    dgv.Rows.Add(dr("OfferItemId").ToString, dr("OfferItemName").ToString, dr("BatchCode").ToString, dr("Free").ToString)
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstOffer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstOffer.SelectedIndexChanged
        ' With nothing selected there is no VchId to load.
        If lstOffer.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstOffer.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmOffer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves through the button's handler, so the same checks run. Escape closes without
        ' saving.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmOffer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both item combos hold only active items sorted by name. They are filled once per
        ' opening, so an item added elsewhere while this window is open appears only after it is
        ' reopened.
        FillItemData(cboItem, "SELECT [ItemID],[ItemName] FROM [tblItemMaster] WHERE [Active]='True' ORDER BY [ItemName]", False)
        FillItemData(cboOfferItem, "SELECT [ItemID],[ItemName] FROM [tblItemMaster] WHERE [Active]='True' ORDER BY [ItemName]", False)
        NewEntry()
    End Sub

    Private Sub frmOffer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The window is centred on frmMain, offset 7 pixels left and 42 up.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' Every entry field shares this handler, which passes its key on to SetFocus.
    ''' </summary>
    Private Sub cboOfferType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboOfferType.KeyDown, cboItem.KeyDown, txtQty.KeyDown, txtFree.KeyDown, dtpStartDate.KeyDown, dtpEndDate.KeyDown, cboOfferItem.KeyDown, cboBatchCode.KeyDown
        SetFocus(e)
    End Sub
End Class
