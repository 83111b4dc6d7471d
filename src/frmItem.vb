Imports System.Data.SqlClient

''' <summary>
''' Item master entry for one row of tblItemMaster. Load fills the lookup boxes, clears them with
''' NewEntry and, in edit mode, reads row RefId over those defaults. Save inserts or updates that
''' row, brings the shared item lists up to date, and then either returns the code to a calling
''' voucher, closes, or clears the form for the next item.
''' </summary>
Public Class frmItem
    ''' <summary>
    ''' Database helper used by every query and write on this form.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' True updates the row with ItemID RefId; False inserts a new row. Only LoadWindow sets it, so
    ''' it stays as given for the life of the window.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' When True, a successful save passes the item code to frm and closes the window, whatever
    ''' EditMode is.
    ''' </summary>
    Dim tp As Boolean
    ''' <summary>
    ''' ItemID of the row being edited; left at 0 for a new item.
    ''' </summary>
    Dim RefId As Integer
    ''' <summary>
    ''' Late-bound: with tp, the voucher form that opened the window, which must expose
    ''' ThirdParty(ItemCode).
    ''' </summary>
    Dim frm As Object

    ''' <summary>
    ''' Must be called before the form loads, because Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _frm As Object = Nothing)
        EditMode = _EditMode
        RefId = _RefId
        tp = _tp
        frm = _frm
    End Sub

    ''' <summary>
    ''' The lists are filled before NewEntry so that its SelectedIndex = 0 picks the first category
    ''' and manufacturer; in edit mode the stored values then overwrite those defaults.
    ''' </summary>
    Private Sub frmItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [Active]='True' ORDER BY [CategoryID]", True)
            FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf] WHERE [Active]='True' ORDER BY [MnfID]", True)
            ' The HSN list is ordered by code; btnSave maps the chosen or typed code back to its
            ' HSNId.
            FillItemData(cboHSN, "SELECT [HSNId],[HSNCode] FROM [tblHSN] WHERE [Active]='True' ORDER BY [HSNCode]", False)
            ' Units use the Unit text as both value and description, so the stored Unit string is
            ' all that identifies a unit.
            FillItemData(cboUnit, "SELECT [Unit],[Unit] FROM [tblUnit] ORDER BY [Unit]", False)
            FillItemData(cboSaleUnit, "SELECT [Unit],[Unit] FROM [tblUnit] ORDER BY [Unit]", False)
            NewEntry()
            If EditMode = True Then
                ' If no row has this ItemID, the loop body never runs and the form keeps
                ' NewEntry's blank values while EditMode stays True.
                Dim dt As DataTable = obj.GetDataTable("SELECT [ItemCode],[ItemName],[Category],[Mnf],[Composition],[HSNCode],[IGST],[Cess],[ItemType],[Rack],[MRP],[SRate],[PRate],[CRate],[Unit],[SaleUnit],[CRatio],[DiscountPer],[CommPer],[MinRate],[ROL],[SIncl],[PIncl],[Expiry],[PRS],[Active] FROM [tblItemMaster] WHERE [ItemID]=@ItemID", False, New SqlParameter("@ItemID", RefId))
                For Each dr As DataRow In dt.Rows
                    txtItemCode.Text = dr("ItemCode").ToString
                    txtItemName.Text = dr("ItemName").ToString
                    cboCategory.Text = dr("Category").ToString
                    cboMnf.Text = dr("Mnf").ToString
                    txtComposition.Text = dr("Composition").ToString
                    cboHSN.Text = dr("HSNCode").ToString
                    ' Val turns a null or empty column into 0. Rates and MRP get two decimals,
                    ' while percentages and counts show Val's plain number, e.g. 12 rather than
                    ' 12.00.
                    txtGST.Text = Val(dr("IGST").ToString)
                    txtCess.Text = Val(dr("Cess").ToString)
                    cboItemType.Text = dr("ItemType").ToString
                    txtRack.Text = dr("Rack").ToString
                    txtMRP.Text = Val(dr("MRP").ToString).ToString("0.00")
                    txtSRate.Text = Val(dr("SRate").ToString).ToString("0.00")
                    txtPRate.Text = Val(dr("PRate").ToString).ToString("0.00")
                    txtCRate.Text = Val(dr("CRate").ToString).ToString("0.00")
                    cboUnit.Text = dr("Unit").ToString
                    cboSaleUnit.Text = dr("SaleUnit").ToString
                    txtCRatio.Text = Val(dr("CRatio").ToString)
                    txtDisPer.Text = Val(dr("DiscountPer").ToString)
                    txtCommPer.Text = Val(dr("CommPer").ToString)
                    txtMinRate.Text = Val(dr("MinRate").ToString).ToString("0.00")
                    txtROL.Text = Val(dr("ROL").ToString)
                    ' Bit columns read back as "True" or "False"; a null reads as an empty string
                    ' and leaves the box unchecked.
                    chkSIncl.Checked = dr("SIncl").ToString = "True"
                    chkPIncl.Checked = dr("PIncl").ToString = "True"
                    chkExpiry.Checked = dr("Expiry").ToString = "True"
                    chkPRS.Checked = dr("PRS").ToString = "True"
                    chkActive.Checked = dr("Active").ToString = "True"
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every box to a blank new item. Load calls it, and so does each successful save of a
    ''' new item, so items can be entered one after another. EditMode and RefId are left unchanged.
    ''' </summary>
    Public Sub NewEntry()
        txtItemCode.Text = ""
        txtItemName.Text = ""
        ' Setting SelectedIndex to 0 on an empty combo throws, so the first entry is chosen only
        ' when the list has one.
        If cboCategory.Items.Count > 0 Then cboCategory.SelectedIndex = 0
        If cboMnf.Items.Count > 0 Then cboMnf.SelectedIndex = 0
        txtComposition.Text = ""
        ' HSN and units are cleared to empty text rather than to a first entry, so an item can be
        ' saved with no HSN code (HSNId 0) and no unit.
        cboHSN.Text = ""
        txtGST.Text = "0"
        txtCess.Text = "0"
        cboItemType.SelectedIndex = 0
        txtRack.Text = ""
        txtMRP.Text = "0.00"
        txtSRate.Text = "0.00"
        txtPRate.Text = "0.00"
        txtCRate.Text = "0.00"
        cboUnit.Text = ""
        cboSaleUnit.Text = ""
        ' One sale unit per unit unless the user says otherwise: the vouchers divide rates by it.
        txtCRatio.Text = "1"
        txtDisPer.Text = "0"
        txtCommPer.Text = "0"
        txtMinRate.Text = "0.00"
        txtROL.Text = "0"
        chkSIncl.Checked = False
        chkPIncl.Checked = False
        chkExpiry.Checked = False
        chkPRS.Checked = False
        chkActive.Checked = True
        txtItemCode.Focus()
    End Sub

    ''' <summary>
    ''' Steps run in this order: permission, duplicate-code check for new items, required code and
    ''' name, the single insert or update, list sync, then closing or clearing. Any exception shows
    ''' its message and leaves the form as it is.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("Item", AccessTypes.Update, True) = False Then Exit Sub
            Else
                If CheckPermission("Item", AccessTypes.Save, True) = False Then Exit Sub
                ' Only new entries are checked for a duplicate code; edits skip this check.
                If obj.GetDataTable("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]=@ItemCode", False, New SqlParameter("@ItemCode", txtItemCode.Text.Trim)).Rows.Count > 0 Then
                    MsgBox("Item Code already Exist")
                    Exit Sub
                End If
            End If
            ' Code and name are checked after trimming, so spaces alone count as empty.
            If txtItemCode.Text.Trim = "" Then
                MsgBox("Please Enter Item Code", MsgBoxStyle.Information)
                Exit Sub
            End If
            If txtItemName.Text.Trim = "" Then
                MsgBox("Please Enter Item Name", MsgBoxStyle.Information)
                Exit Sub
            End If

            Dim Id As Integer
            Dim Query As String
            If EditMode = True Then
                Id = RefId
                ' The update rewrites every column, including ItemCode, so an edit can rename the
                ' code of row RefId.
                Query = "UPDATE [tblItemMaster] SET [ItemCode]=@ItemCode,[ItemName]=@ItemName,[CategoryID]=@CategoryID,[Category]=@Category,[Composition]=@Composition,[MRP]=@MRP,[SRate]=@SRate,[PRate]=@PRate,[CRate]=@CRate,[HSNId]=@HSNId,[HSNCode]=@HSNCode,[IGST]=@IGST,[CGST]=@CGST,[SGST]=@SGST,[Cess]=@Cess,[MnfID]=@MnfID,[Mnf]=@Mnf,[ROL]=@ROL,[SIncl]=@SIncl,[PIncl]=@PIncl,[ItemType]=@ItemType,[Unit]=@Unit,[Rack]=@Rack,[Expiry]=@Expiry,[Active]=@Active,[SaleUnit]=@SaleUnit,[CRatio]=@CRatio,[PRS]=@PRS,[CommPer]=@CommPer,[MinRate]=@MinRate,[DiscountPer]=@DiscountPer WHERE [ItemID]=@ItemID"
            Else
                ' A new item's ItemID comes from GetMaxID over tblItemMaster; the same Id is later
                ' passed to IMRowsAdd.
                Id = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
                Query = "INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[CategoryID],[Category],[Composition],[MRP],[SRate],[PRate],[CRate],[HSNId],[HSNCode],[IGST],[CGST],[SGST],[Cess],[MnfID],[Mnf],[ROL],[SIncl],[PIncl],[ItemType],[Unit],[Rack],[Expiry],[Active],[SaleUnit],[CRatio],[PRS],[CommPer],[MinRate],[DiscountPer]) " & _
                        "VALUES (@ItemID,@ItemCode,@ItemName,@CategoryID,@Category,@Composition,@MRP,@SRate,@PRate,@CRate,@HSNId,@HSNCode,@IGST,@CGST,@SGST,@Cess,@MnfID,@Mnf,@ROL,@SIncl,@PIncl,@ItemType,@Unit,@Rack,@Expiry,@Active,@SaleUnit,@CRatio,@PRS,@CommPer,@MinRate,@DiscountPer)"
            End If
            ' The HSN code may be typed; a code not in the list is kept with HSNId 0.
            Dim HSNId As Integer = 0
            ' SelectedItem can still hold an earlier pick after the user types another code, so
            ' the id is taken only while its text matches the box. For example, picking 3004 and
            ' then typing 3005 leaves HSNId at 0 with HSNCode 3005.
            If cboHSN.SelectedItem IsNot Nothing AndAlso cboHSN.SelectedItem.ToString = cboHSN.Text Then HSNId = Val(CType(cboHSN.SelectedItem, ValueDescriptionPair).Value)
            ' The GST rate is IGST; within the state it is split in two halves, as frmPurchase
            ' does for imported items.
            If obj.ExecuteQuery(Query, New SqlParameter("@ItemID", Id), New SqlParameter("@ItemCode", txtItemCode.Text.Trim), New SqlParameter("@ItemName", txtItemName.Text.Trim), _
                                New SqlParameter("@CategoryID", Val(CType(cboCategory.SelectedItem, ValueDescriptionPair).Value)), New SqlParameter("@Category", cboCategory.Text), New SqlParameter("@Composition", txtComposition.Text), _
                                New SqlParameter("@MRP", Val(txtMRP.Text)), New SqlParameter("@SRate", Val(txtSRate.Text)), New SqlParameter("@PRate", Val(txtPRate.Text)), New SqlParameter("@CRate", Val(txtCRate.Text)), _
                                New SqlParameter("@HSNId", HSNId), New SqlParameter("@HSNCode", cboHSN.Text.Trim), _
                                New SqlParameter("@IGST", Val(txtGST.Text)), New SqlParameter("@CGST", Val(txtGST.Text) / 2), New SqlParameter("@SGST", Val(txtGST.Text) / 2), New SqlParameter("@Cess", Val(txtCess.Text)), _
                                New SqlParameter("@MnfID", Val(CType(cboMnf.SelectedItem, ValueDescriptionPair).Value)), New SqlParameter("@Mnf", cboMnf.Text), New SqlParameter("@ROL", Val(txtROL.Text)), _
                                New SqlParameter("@SIncl", chkSIncl.Checked), New SqlParameter("@PIncl", chkPIncl.Checked), New SqlParameter("@ItemType", cboItemType.Text), _
                                New SqlParameter("@Unit", cboUnit.Text.Trim), New SqlParameter("@Rack", txtRack.Text), New SqlParameter("@Expiry", chkExpiry.Checked), New SqlParameter("@Active", chkActive.Checked), _
                                New SqlParameter("@SaleUnit", cboSaleUnit.Text.Trim), New SqlParameter("@CRatio", Val(txtCRatio.Text)), New SqlParameter("@PRS", chkPRS.Checked), _
                                New SqlParameter("@CommPer", Val(txtCommPer.Text)), New SqlParameter("@MinRate", Val(txtMinRate.Text)), New SqlParameter("@DiscountPer", Val(txtDisPer.Text))) = 0 Then Exit Sub

            ' The item lists of the searches and vouchers are kept in step.
            If EditMode = True Then
                ' Both list calls get the trimmed code and name exactly as written to the row,
                ' together with the Active flag.
                IMRowsUpdate(Id, txtItemCode.Text.Trim, txtItemName.Text.Trim, chkActive.Checked)
            Else
                IMRowsAdd(Id, txtItemCode.Text.Trim, txtItemName.Text.Trim, chkActive.Checked)
            End If

            ' Opened from a voucher line: the item goes into that line and the window closes.
            If tp Then
                ' An error from the caller's ThirdParty is ignored: the item is already saved, and
                ' the window closes either way.
                Try
                    frm.ThirdParty(txtItemCode.Text.Trim)
                Catch ex As Exception
                End Try
                Me.Close()
                Exit Sub
            End If
            ' A standalone edit closes after saving; a new entry clears the boxes for the next
            ' item while EditMode stays False.
            If EditMode = True Then
                Me.Close()
            Else
                NewEntry()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' KeyPreview is set on the form, so F2 and Esc reach this handler from any box.
    ''' </summary>
    Private Sub frmItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same save path as the button, including all its checks.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' All entry boxes share one key handler that hands the key to SetFocus; the check boxes are
    ''' not in this list.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyDown, txtItemName.KeyDown, cboCategory.KeyDown, cboMnf.KeyDown, txtComposition.KeyDown, cboHSN.KeyDown, txtGST.KeyDown, txtCess.KeyDown, cboItemType.KeyDown, txtRack.KeyDown, txtMRP.KeyDown, txtSRate.KeyDown, txtPRate.KeyDown, txtCRate.KeyDown, cboUnit.KeyDown, cboSaleUnit.KeyDown, txtCRatio.KeyDown, txtDisPer.KeyDown, txtCommPer.KeyDown, txtMinRate.KeyDown, txtROL.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' An empty name is pre-filled with the code when it gets focus.
    ''' </summary>
    Private Sub txtItemName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemName.GotFocus
        ' Only an empty name is filled, so a typed name or one loaded in edit mode is never
        ' overwritten.
        If txtItemName.Text = "" Then txtItemName.Text = txtItemCode.Text
    End Sub

    Private Sub frmItem_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Recomputed on every resize so the window stays centred on frmMain's outer size, shifted
        ' by fixed offsets.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
End Class
