Option Strict Off
Option Explicit On

Imports FlexCell
Imports System
Imports System.Data
Imports System.Drawing.Color
Imports System.Globalization
Imports System.Math


Public Class frmParty
    ''' <summary>
    ''' Column indexes 1 to 7 of the opening-balance grid `grd`. Row 0 holds the headers set in
    ''' SetWindow. The last row is always left blank for new input. The two ID columns are hidden
    ''' and are filled from the combo selections in grd_ComboClick.
    ''' </summary>
    Public Const CCId As Integer = 1
    Public Const CC As Integer = 2
    Public Const SMId As Integer = 3
    Public Const SM As Integer = 4
    Public Const VD As Integer = 5
    Public Const Dr As Integer = 6
    Public Const Cr As Integer = 7
    ''' <summary>
    ''' "Customer" selects the customer captions, account group and Dr default. Any other value is
    ''' treated as a supplier.
    ''' </summary>
    Dim Party As String
    Dim EditMode As Boolean
    ''' <summary>
    ''' When True, btnSave_Click sends the saved ledger back to the caller form `frm` through
    ''' late-bound calls, then closes.
    ''' </summary>
    Dim tp As Boolean
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' LedgerID of the record being edited. It is 0 for new entries unless the caller passes one.
    ''' </summary>
    Dim RefId As Integer
    Dim frm As Object


    ''' <summary>
    ''' F2 runs the same path as the Save button, including its permission check. Escape closes the
    ''' form without saving.
    ''' </summary>
    Private Sub frmParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads Party, EditMode and RefId, so LoadWindow must have been called before the form loads.
    ''' NewEntry clears all input first; in edit mode the stored ledger values are then written over
    ''' the cleared fields. Any exception raised outside the two opening-balance queries stops the
    ''' load and is shown in a message box.
    ''' </summary>
    Private Sub frmParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As DataTable
        Try
            ' Starts collapsed at width 385. btnExpand_Click switches between this width and 760.
            Me.Size = New Size(385, Me.Height)
            If GArea Then
                cboArea.Enabled = True
                FillItemData(cboArea, "SELECT [AreaID],[Area] FROM [tblArea] ORDER BY [AreaID]", True)
            Else
                ' With areas switched off, one "<NONE>" pair with value "1" is the only choice.
                ' This keeps the ValueDescriptionPair cast on SelectedItem in btnSave_Click
                ' working, and AreaID 1 is then saved.
                cboArea.Items.Add(New ValueDescriptionPair("1", "<NONE>"))
                cboArea.SelectedIndex = 0
            End If
            SetWindow()
            FillItemData(grd.ComboBox(CC), "SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True'", True)
            FillItemData(grd.ComboBox(SM), "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Active]='True'", True)

            If GPriceList = True Then
                FillItemData(cboPriceList, "SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True' ORDER BY [PriceListID]", True)
            End If
            
            ' The plain "<NONE>" string goes at index 0, in front of any loaded pairs.
            ' btnSave_Click only casts SelectedItem to ValueDescriptionPair when the text differs
            ' from "<NONE>", so this entry is never cast.
            cboPriceList.Items.Insert(0, "<NONE>")
            cboPriceList.SelectedIndex = 0
            cboPriceList.Enabled = GPriceList
            txtName.AutoCompleteCustomSource = ascLM
            If Party = "Customer" Then
                FillItemData(cboAccountGroup, "SELECT [AccountGroupID],[AccountGroup] FROM [tblAccountGroup] WHERE [AccountGroup]='CUSTOMER'", True)
                rdoDr.Checked = True
                Me.Text = "Customer"
                lblPartyName.Text = "Cust. Name :"
                lblPartyCode.Text = "Cust. Code :"
                chkCS.Text = "Act As Supplier"
                If GLoyaltyCard Then
                    chkRewardPoints.Visible = True
                    ' Narrows the price list so the reward-points check box, shown only for
                    ' customers with loyalty cards, fits beside it.
                    cboPriceList.Width = 115
                End If
                lblMnf.Enabled = True
            Else
                FillItemData(cboAccountGroup, "SELECT [AccountGroupID],[AccountGroup] FROM [tblAccountGroup] WHERE [AccountGroup]='SUPPLIER'", True)
                rdoCr.Checked = True
                Me.Text = "Supplier"
                lblPartyName.Text = "Supp. Name :"
                lblPartyCode.Text = "Supp. Code :"
                chkCS.Text = "Act As Customer"
                cboPriceList.Enabled = False
                chkRewardPoints.Visible = False
                cboPriceList.Width = 240
            End If
            cboCountry.SelectedIndex = 0
            cboState.Text = "Kerala - 32"
            ' Fills the cost-center checklist with every active cost center, ordered by ID and all
            ' unchecked. In edit mode the stored CostCenterIds list then checks the matching
            ' entries.
            dt = obj.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterId]", False)
            For Each row As DataRow In dt.Rows
                clbCostCenter.Items.Add(New ValueDescriptionPair(row("CostCenterId"), row("CostCenter").ToString), False)
            Next
            ' Runs before the edit-mode load so that fields with no stored value keep the defaults
            ' set in NewEntry.
            NewEntry()
            If EditMode Then
                ' Defaults to "1" so that a ledger with a null CostCenterIds column still gets the
                ' cost center whose value is "1" checked.
                Dim ccIdList As String = "1"
                Dim SqlSelect As String = "SELECT [LedgerName],[AliasName],[Type],[OpBalance],[Address],[Country],[State],[PhoneNo],[MobileNo],[EmailId],[CreditLimit],[CreditDays],[DiscountPer],[GSTIN],[Area],[PriceList],[CS],[RewardPoints],[CostCenterIds],[COP],[DrugsLicense] FROM [tblLedger] WHERE [LedgerID]=" & RefId
                Dim ds As DataSet = obj.ExcuteSelectQuery(SqlSelect, False)
                For Each row As DataRow In ds.Tables(0).Rows
                    ' AliasName fills the name box and LedgerName fills the code box.
                    ' btnSave_Click writes them back in the same way.
                    txtName.Text = row("AliasName").ToString
                    txtCode.Text = row("LedgerName").ToString
                    txtOpBalance.Text = row("OpBalance").ToString
                    txtAddress.Text = row("Address").ToString
                    cboCountry.Text = row("Country").ToString
                    cboState.Text = row("State").ToString
                    txtPhoneNo.Text = row("PhoneNo").ToString
                    txtMobileNo.Text = row("MobileNo").ToString
                    txtEmailId.Text = row("EmailId").ToString
                    txtCreditDays.Text = row("CreditDays").ToString
                    txtCreditLimit.Text = row("CreditLimit").ToString
                    txtOpBalance.Text = row("OpBalance").ToString
                    cboGSTIN.Text = row("GSTIN").ToString
                    cboArea.Text = row("Area").ToString
                    cboPriceList.Text = row("PriceList").ToString
                    If row("Type").ToString = "Dr" Then
                        rdoDr.Checked = True
                        rdoCr.Checked = False
                    Else
                        rdoDr.Checked = False
                        rdoCr.Checked = True
                    End If

                    If Not IsDBNull(row("CS")) Then
                        ' The flag columns hold the "True"/"False" text that btnSave_Click builds
                        ' by concatenating Checked. CBool turns that text back into a Boolean.
                        chkCS.Checked = CBool(row("CS").ToString)
                    End If
                    If Not IsDBNull(row("DiscountPer")) Then
                        txtDisPer.Text = Val(row("DiscountPer")).ToString
                    End If
                    If Not IsDBNull(row("RewardPoints")) Then
                        chkRewardPoints.Checked = CBool(row("RewardPoints").ToString)
                    End If

                    If Not IsDBNull(row("CostCenterIds")) Then
                        ccIdList = row("CostCenterIds").ToString
                    End If
                    If Not IsDBNull(row("COP")) Then
                        chkCOP.Checked = CBool(row("COP").ToString)
                    End If
                    If Not IsDBNull(row("DrugsLicense")) Then
                        txtDrugsLicenseNo.Text = row("DrugsLicense").ToString
                    End If
                Next
                ' Setting Rows to 1 and then 2 drops every data row, leaving the header and one
                ' blank input row.
                grd.Rows = 1
                grd.Rows = 2
                ' Without the cost-center option, one net balance is shown: total debit minus
                ' total credit over the OpeningBalance rows whose DrLID is this ledger. Abs drops
                ' the sign, and the Dr/Cr radio buttons come from the Type column instead. For
                ' example, a stored Cr pair of 1000 sums to -1000 and is shown as 1000. A failed
                ' query is ignored and the box keeps its stored OpBalance.
                If chkCOP.Checked = False Then
                    Try
                        dt = obj.GetDataTable("SELECT SUM([tblAccounts].[AmountD])-SUM([tblAccounts].[AmountC]) AS Balance FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblAccounts].[TrType] = 'OpeningBalance' AND [tblLedger].[LedgerId]=" & RefId, False)
                        For Each row As DataRow In dt.Rows
                            txtOpBalance.Text = Math.Abs(Val(row("Balance")))
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        Dim SqlSelect1 As String
                        ' With the cost-center option, the OpeningBalance rows are grouped by cost
                        ' center, date and salesman, giving one grid row per group. Names are
                        ' looked up separately by ID for the visible combo columns.
                        SqlSelect1 = "SELECT [tblAccounts].[CostCenterId],[tblAccounts].[TrDate],[tblAccounts].[SalesManID],SUM([tblAccounts].[AmountD]) AS [Debit],SUM([tblAccounts].[AmountC]) AS [Credit]  FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblAccounts].[TrType] = 'OpeningBalance' AND [tblLedger].[LedgerId]=" & RefId & " GROUP BY [tblAccounts].[CostCenterId],[tblAccounts].[TrDate],[tblAccounts].[SalesManID]"
                        dt = obj.GetDataTable(SqlSelect1, False)
                        For Each row As DataRow In dt.Rows
                            ' Each group is written into the current last row, the blank one, and
                            ' then one row is added. The grid therefore always ends with a blank
                            ' row, which the save loop skips.
                            grd.Cell(grd.Rows - 1, CCId).Text = row("CostCenterID").ToString
                            SqlSelect1 = "SELECT [CostCenter] FROM [tblCostCenter] WHERE [CostCenterId]=" & row("CostCenterID").ToString
                            Dim dtct As DataTable = obj.GetDataTable(SqlSelect1, False)
                            For Each rw As DataRow In dtct.Rows
                                grd.Cell(grd.Rows - 1, CC).Text = rw("CostCenter").ToString
                            Next
                            grd.Cell(grd.Rows - 1, SMId).Text = row("SalesManID").ToString

                            SqlSelect1 = "SELECT [EmpCode] FROM [tblEmployeeMaster] WHERE [EmpID]=" & row("SalesManID").ToString
                            Dim dtC As DataTable = obj.GetDataTable(SqlSelect1, False)
                            For Each rw As DataRow In dtC.Rows
                                grd.Cell(grd.Rows - 1, SM).Text = rw("EmpCode").ToString
                            Next
                            ' Uses the dd-MM-yyyy format that btnSave_Click expects in ParseExact.
                            ' A different format here would make saving fail after any edit.
                            grd.Cell(grd.Rows - 1, VD).Text = Convert.ToDateTime(row("TrDate")).ToString("dd-MM-yyyy")
                            grd.Cell(grd.Rows - 1, Dr).Text = Val(row("Debit")).ToString("0.00")
                            grd.Cell(grd.Rows - 1, Cr).Text = Val(row("Credit")).ToString("0.00")
                            grd.Rows += 1
                        Next
                    Catch ex As Exception
                    End Try
                End If

                If ccIdList <> "" Then
                    ' Splits the comma-joined IDs that btnSave_Click stores. Each ID is compared
                    ' as text with each checklist value, so "3" checks the item whose value is
                    ' "3".
                    Dim parts As String() = ccIdList.Split(",")
                    For Each sp As String In parts
                        For i As Integer = 0 To clbCostCenter.Items.Count - 1
                            If sp = CType(clbCostCenter.Items(i), ValueDescriptionPair).Value Then
                                clbCostCenter.SetItemChecked(i, True)
                            End If
                        Next

                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
        End Try
    End Sub
    ''' <summary>
    ''' Fixes the grid layout. The visible cost-center and salesman columns are auto-complete
    ''' combos, and the date column is a date cell. Debit and credit are right-aligned decimal masks
    ''' with 2 decimals and at most 10 characters.
    ''' </summary>
    Sub SetWindow()
        Try
            With grd
                .Cell(0, CCId).Text = "CostCenterID"
                .Cell(0, CC).Text = "Cost Center"
                .Cell(0, SMId).Text = "SalesManId"
                .Cell(0, SM).Text = "SalesMan"
                .Cell(0, VD).Text = "VchDate"
                .Cell(0, Dr).Text = "Debit"
                .Cell(0, Cr).Text = "Credit"
            End With

            With grd
                .Column(CC).Width = 100
                .Column(SM).Width = 100
                .Column(CCId).Visible = False
                .Column(SMId).Visible = False
                .Column(Cr).MaxLength = 10
                .Column(Cr).Mask = MaskEnum.Decimal1
                .Column(Cr).DecimalLength = 2
                .Column(Dr).MaxLength = 10
                .Column(Dr).Mask = MaskEnum.Decimal1
                .Column(Dr).DecimalLength = 2
                .Column(VD).CellType = CellTypeEnum.DateTime
                .Column(CC).CellType = CellTypeEnum.ComboBox
                .ComboBox(CC).AutoComplete = True
                .Column(SM).CellType = CellTypeEnum.ComboBox
                .ComboBox(SM).AutoComplete = True
                .Column(Cr).Alignment = AlignmentEnum.CenterRight
                .Column(Dr).Alignment = AlignmentEnum.CenterRight
            End With
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
        End Try
    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, because frmParty_Load reads these fields. `_frm` is
    ''' only used when `_tp` is True. It is called late-bound, so it needs a txtParty text box and a
    ''' LedgerLoad(id, name) method.
    ''' </summary>
    Sub LoadWindow(ByVal _Party As String, ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _frm As Object = Nothing)
        Party = _Party
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        frm = _frm
    End Sub

    Private Sub frmParty_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Centres the form over frmMain, with fixed offsets of 7 and 42 pixels. For example, a
        ' 1000-pixel-wide main form and a 385-pixel form give 500 - 192.5 - 7 = 300.5, which CInt
        ' rounds to 300.
        Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7)
        Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42)
    End Sub


    ''' <summary>
    ''' Saves the ledger row, replaces the opening-balance detail and account rows, and then either
    ''' returns to the caller, closes, or clears the form for the next entry. Editing is checked
    ''' with permission code 2 and adding with code 1.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If EditMode = True Then
            If Not CheckPermission(Party, 2, True) Then Exit Sub
        Else
            If Not CheckPermission(Party, 1, True) Then Exit Sub
        End If
        ' Builds the checked cost-center values as a comma list with no trailing comma, for
        ' example "1,3". This is the form that the load routine splits.
        Dim CCids As String = ""
        Dim TP_Plgr As Boolean = False
        For i As Integer = 0 To clbCostCenter.Items.Count - 1
            If clbCostCenter.GetItemChecked(i) Then
                If CCids = "" Then
                    CCids = CType(clbCostCenter.Items(i), ValueDescriptionPair).Value
                Else
                    CCids = CCids & "," & CType(clbCostCenter.Items(i), ValueDescriptionPair).Value
                End If
                TP_Plgr = True
            End If
        Next
        Dim AType As String
        If rdoCr.Checked = True Then
            AType = "Cr"
        Else
            AType = "Dr"
        End If
        Dim SqlInsert, SqlSelect, TNs As String
        ' Name and code must be non-blank. The code usually comes from txtName_LostFocus when left
        ' empty.
        If txtName.Text.Trim = "" Then
            MsgBox("You Must Enter Name", vbInformation)
            Exit Sub
        ElseIf txtCode.Text.Trim = "" Then
            MsgBox("You Must Enter Code", vbInformation)
            Exit Sub
        End If
        Try
            If EditMode Then

            Else
                ' The duplicate check runs only for new entries and compares on LedgerName, the
                ' code box. An edit may rename a ledger without this check.
                SqlSelect = "SELECT [LedgerName] FROM [tblLedger] WHERE [LedgerName] ='" & Replace(txtCode.Text, "'", "''") & "'"
                If obj.isExist(SqlSelect) Then
                    MsgBox("Party already Exist")
                    Exit Sub
                End If
            End If
            ' An area typed into the combo that does not exist yet is inserted with the next ID.
            ' The combo is then refilled and its text restored so that SelectedItem becomes the
            ' new pair, which the ledger SQL below casts for AreaID.
            If obj.isExist("SELECT [Area] FROM [tblArea] WHERE [Area] ='" & Replace(cboArea.Text, "'", "''") & "'") Then
            Else
                Dim iid As Integer = obj.GetMaxID("[AreaID]", "[tblArea]")
                SqlInsert = "INSERT INTO [tblArea] ([AreaID],[Area],[Description],[Active]) VALUES(" & iid & ",'" & Replace(cboArea.Text, "'", "''") & "','','True')"
                TNs = cboArea.Text
                If obj.ExecuteQuery(SqlInsert) Then
                    FillItemData(cboArea, "SELECT [AreaID],[Area] FROM [tblArea]", True)
                    cboArea.Text = TNs
                End If
            End If

            Dim PLID As Integer
            PLID = 0
            Dim PL As String
            PL = "<NONE>"

            ' With no price list chosen, ID 0 and the text "<NONE>" are stored.
            If cboPriceList.Text <> "<NONE>" Then
                PLID = CInt(CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value)
                PL = cboPriceList.Text
            End If

            Dim Id As Integer
            If EditMode Then
                Id = RefId
                SqlInsert = "UPDATE [tblLedger] SET [LedgerName] = '" & Replace(txtCode.Text, "'", "''").Trim & "',[AliasName] ='" & Replace(txtName.Text, "'", "''").Trim & "',[AccountGroup] ='" & cboAccountGroup.Text & "',[Type] ='" & AType & "',[OpBalance] = " & Val(txtOpBalance.Text) & ",[Address] = '" & Replace(txtAddress.Text, "'", "''") & "',[Country]='" & cboCountry.Text & "',[State]='" & cboState.Text & "',[PhoneNo] = '" & Replace(txtPhoneNo.Text, "'", "''") & "',[DrugsLicense]='" & Replace(txtDrugsLicenseNo.Text, "'", "''") & "',[CreditLimit] = " & Val(txtCreditLimit.Text) & ",[CreditDays]=" & Val(txtCreditDays.Text) & ",[DiscountPer] =" & Val(txtDisPer.Text) & ",[MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "',[EmailId]='" & Replace(txtEmailId.Text, "'", "''") & "',[AccountGroupID] = " & CType(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value & ",[GSTIN] ='" & Replace(cboGSTIN.Text, "'", "''") & "'" & ",[AreaID]=" & CType(cboArea.SelectedItem, ValueDescriptionPair).Value & ",[Area]='" & Replace(cboArea.Text, "'", "''") & "',[PriceListID]=" & PLID & ",[PriceList]='" & Replace(PL, "'", "''") & "',[CS]='" & chkCS.Checked & "',[RewardPoints]='" & chkRewardPoints.Checked & "',[CostCenterIds]='" & CCids & "',[COP]='" & chkCOP.Checked & "' WHERE [LedgerID]=" & RefId
                ' Keeps the shared ledger list in step with the new code, name, account group and
                ' customer/supplier flag. The add branch does the same through LMRowsAdd.
                LMRowsUpdate(RefId, txtCode.Text, txtName.Text, CInt(CType(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value), cboAccountGroup.Text, chkCS.Checked)
            Else
                ' A new ledger takes the next ID from GetMaxID. The same Id is used for the detail
                ' rows and as VchId on the account rows.
                Id = obj.GetMaxID("LedgerID", "tblLedger")
                SqlInsert = "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[Type],[OpBalance],[Address],[Country],[State],[DrugsLicense],[PhoneNo],[CreditLimit],[CreditDays],[DiscountPer],[GSTIN],[AccountGroupID],[AreaID],[Area],[MobileNo],[EmailId],[PriceListID],[PriceList],[CS],[RewardPoints],[Active],[CostCenterIds],[COP]) VALUES(" & Id & ",'" & Replace(txtCode.Text, "'", "''").Trim & "','" & Replace(txtName.Text, "'", "''").Trim & "','" & cboAccountGroup.Text & "','" & AType & "'," & Val(txtOpBalance.Text) & ",'" & Replace(txtAddress.Text, "'", "''") & "','" & cboCountry.Text & "','" & cboState.Text & "','" & Replace(txtDrugsLicenseNo.Text, "'", "''") & "','" & Replace(txtPhoneNo.Text, "'", "''") & "'," & Val(txtCreditLimit.Text) & "," & Val(txtCreditDays.Text) & "," & Val(txtDisPer.Text) & ",'" & Replace(cboGSTIN.Text, "'", "''") & "'," & CType(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value & "," & CType(cboArea.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboArea.Text, "'", "''") & "','" & Replace(txtMobileNo.Text, "'", "''") & "','" & Replace(txtEmailId.Text, "'", "''") & "'," & PLID & ",'" & Replace(PL, "'", "''") & "','" & chkCS.Checked & "','" & chkRewardPoints.Checked & "','True','" & CCids & "','" & chkCOP.Checked & "')"
                LMRowsAdd(Id, txtCode.Text, txtName.Text, CInt(CType(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value), cboAccountGroup.Text, chkCS.Checked)
            End If
            ' The later voucher and caller steps run only when this result is nonzero.
            Dim Rtn As Integer = obj.ExecuteQuery(SqlInsert)
            If EditMode Then
                ' In edit mode, all detail rows and the OpeningBalance account rows for this
                ' ledger are deleted first. The grid and opening balance are then written again
                ' from scratch. VoucherInsertOPD and VoucherInsert both store the ledger ID as
                ' VchId, which is what the second delete matches.
                SqlInsert = "DELETE FROM [tblLedgerDetails] WHERE [LedgerID]=" & Id
                obj.ExecuteQuery(SqlInsert)
            End If
            If EditMode Then
                SqlInsert = "DELETE FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [VchId]=" & RefId
                obj.ExecuteQuery(SqlInsert)
            End If

            ' Rows 1 to Rows-2 skip the header and the trailing blank row. For example, Rows = 4
            ' saves rows 1 and 2. A fresh grid (Rows = 2) saves nothing.
            For i As Integer = 1 To grd.Rows - 2
                ' Blank cells fall back to defaults: the financial-year start date, cost center 1
                ' "MAIN" and salesman 1 "<DEFAULT>".
                Dim varDate As Date = FyStartDate
                If grd.Cell(i, VD).Text.Trim <> "" Then
                    varDate = DateTime.ParseExact(grd.Cell(i, VD).Text, "dd-MM-yyyy", CultureInfo.InvariantCulture)
                End If
                Dim CostCenterName As String = "MAIN"
                Dim CostCenterNo As Integer = 1
                If grd.Cell(i, CC).Text.Trim <> "" Then
                    CostCenterNo = CInt(Val(grd.Cell(i, CCId).Text))
                    CostCenterName = grd.Cell(i, CC).Text
                End If
                Dim SalesManName As String = "<DEFAULT>"
                Dim SalesManNo As Integer = 1
                If grd.Cell(i, SM).Text.Trim <> "" Then
                    SalesManNo = CInt(Val(grd.Cell(i, SMId).Text))
                    SalesManName = grd.Cell(i, SM).Text
                End If


                SqlInsert = "INSERT INTO [tblLedgerDetails]([LedgerID],[SlNo],[CostCenterID],[Costcenter],[SalesManID],[SalesMan],[VchDate],[Debit],[Credit]) VALUES (" & Id & "," & i & "," & CostCenterNo & ",'" & Replace(CostCenterName, "'", "''") & "'," & SalesManNo & ",'" & Replace(SalesManName, "'", "''") & "','" & varDate & "'," & Val(grd.Cell(i, Dr).Text) & "," & Val(grd.Cell(i, Cr).Text) & ")"
                obj.ExecuteQuery(SqlInsert)

                ' Each grid row gets a detail row and also a mirrored pair of account rows
                ' carrying its own date, cost center and salesman.
                VoucherInsertOPD(Id, varDate, CostCenterNo, SalesManNo, Val(grd.Cell(i, Dr).Text), Val(grd.Cell(i, Cr).Text))
            Next
            ' The single opening balance from the text box is posted only when it is above zero
            ' and the ledger statement reported success.
            If Val(txtOpBalance.Text) > 0 Then
                If Rtn Then
                    VoucherInsert(Id)
                End If
            End If

            If Rtn Then
                ' Pushes the saved ledger into the calling form. Edit mode reuses the caller's own
                ' txtParty.Tag ID. New mode looks the new ID up by code. Errors from the
                ' late-bound calls are ignored and the form still closes.
                If tp Then
                    Try
                        If EditMode Then
                            frm.txtParty.Text = txtCode.Text
                            frm.LedgerLoad(Val(frm.txtParty.Tag), txtCode.Text)
                        Else
                            Dim PlgrId As Integer = obj.GetID("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(txtCode.Text, "'", "''") & "'")
                            frm.LedgerLoad(PlgrId, txtCode.Text)
                        End If
                    Catch ex As Exception
                    End Try
                    Me.Close()
                End If
                ' Edits close the form. New entries clear it so another party can be entered.
                If EditMode = True Then
                    Me.Close()
                Else
                    NewEntry()
                    txtName.AutoCompleteCustomSource.Add(txtName.Text)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes two mirrored tblAccounts rows, with ledger 1 as the counterpart. In the first row
    ''' ledger 1 is DrLID and the amounts are swapped. In the second row this ledger is DrLID and
    ''' the amounts are unchanged. For example, a grid debit of 500 gives row one AmountD 0, AmountC
    ''' 500 and row two AmountD 500, AmountC 0. The load query then sums row two as 500 - 0 = 500.
    ''' </summary>
    Function VoucherInsertOPD(ByVal ID As Integer, ByVal VchDate As Date, ByVal CostCenterId As Integer, ByVal SalesManID As Integer, ByVal AmountD As Double, ByVal AmountC As Double) As Boolean
        Dim SqlInsert, TRType, ParentVoucher As String
        Dim DrLID, CrLID, AccountId As Integer
        Dim RetValue As Boolean
        TRType = "Opening Balance"
        ParentVoucher = "To " + txtCode.Text
        DrLID = 1
        CrLID = ID
        ' The two rows take consecutive IDs, starting from the current maximum.
        AccountId = obj.GetMaxID("[AccountID]", "[tblAccounts]")
        ' The TrType text 'OpeningBalance' is what the edit-mode delete and the load queries
        ' match. The spaced "Opening Balance" only goes into Particulars and Particulars2.
        SqlInsert = "INSERT INTO [tblAccounts]([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[AmountC],[VchId],[Set],[Particulars2],[CostCenterId],[SalesManID],[VchTypeID],[RefId]) VALUES(" & AccountId & ",'','OpeningBalance','OpeningBalance','" & VchDate & "'," & DrLID & ",'Dr'," & CrLID & ",'" & Replace(ParentVoucher, "'", "''") & "','" & Replace(txtCode.Text, "'", "''") & "'," & AmountC & "," & AmountD & "," & ID & ",0,'" & TRType & "'," & CostCenterId & "," & SalesManID & ",0,0)"
        ' RetValue is set when either ExecuteQuery call returns 0.
        If obj.ExecuteQuery(SqlInsert) = 0 Then RetValue = True
        AccountId += 1
        SqlInsert = "INSERT INTO [tblAccounts]([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[AmountC],[VchId],[Set],[Particulars2],[CostCenterId],[SalesManID],[VchTypeID],[RefId]) VALUES(" & AccountId & ",'','OpeningBalance','OpeningBalance','" & VchDate & "'," & CrLID & ",'Cr'," & DrLID & ",'" & TRType & "','" & Replace(txtCode.Text, "'", "''") & "'," & AmountD & "," & AmountC & "," & ID & ",0,'" & TRType & "'," & CostCenterId & "," & SalesManID & ",0,0)"
        If obj.ExecuteQuery(SqlInsert) = 0 Then RetValue = True

        Return RetValue

    End Function
    ''' <summary>
    ''' These fields, and the single-field handlers below, pass the key to the shared SetFocus
    ''' routine for keyboard navigation.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown, txtCreditLimit.KeyDown, txtMobileNo.KeyDown, txtEmailId.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.LostFocus
        ' A blank code defaults to the name. That code is what the duplicate check and LedgerName
        ' use.
        If txtCode.Text.Trim = "" Then txtCode.Text = txtName.Text
    End Sub
    Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboAccountGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAccountGroup.KeyDown
        SetFocus(e)
    End Sub
    Private Sub rdoCr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rdoCr.KeyDown
        SetFocus(e)
    End Sub
    Private Sub rdoDr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rdoDr.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyDown
    End Sub
    Private Sub txtCreditDays_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCreditDays.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtOpBalance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpBalance.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtPhoneNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhoneNo.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtTaxRegNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboGSTIN.KeyDown
        SetFocus(e)
    End Sub
    Dim Expand As Boolean
    Private Sub btnExpand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExpand.Click
        ' Expand starts False, so the first click widens the form to 760 and shows "<". The next
        ' click shrinks it back to 385.
        If Expand Then
            btnExpand.Text = ">"
            Me.Size = New Size(385, Me.Height)
        Else
            btnExpand.Text = "<"
            Me.Size = New Size(760, Me.Height)
        End If
        If Expand Then
            Expand = False
        Else
            Expand = True
        End If
    End Sub
    ''' <summary>
    ''' Clears the text inputs, the reward-points box, the grid and the cost-center checks. Area,
    ''' price list, account group, country/state, Dr/Cr, the CS and COP boxes and the drugs-license
    ''' number keep their values between entries.
    ''' </summary>
    Sub NewEntry()
        txtAddress.Text = ""
        txtCode.Text = ""
        txtCreditDays.Text = "0"
        txtCreditLimit.Text = "0.00"
        txtMobileNo.Text = ""
        txtEmailId.Text = ""
        txtName.Text = ""
        txtOpBalance.Text = "0.00"
        txtPhoneNo.Text = ""
        cboGSTIN.Text = ""
        txtDisPer.Text = "0"
        chkRewardPoints.Checked = False
        txtName.Focus()
        grd.Rows = 1
        grd.Rows = 2
        For i As Integer = 0 To clbCostCenter.Items.Count - 1
            clbCostCenter.SetItemChecked(i, False)
        Next
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns on either the single opening-balance group or the per-cost-center grid, never both.
    ''' The value in the disabled one is not cleared.
    ''' </summary>
    Private Sub chkCOP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCOP.CheckedChanged
        If chkCOP.Checked = True Then
            gbOPB.Enabled = False
            grd.Enabled = True
        Else
            gbOPB.Enabled = True
            grd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the discount form for this ledger's RefId and code as a sibling MDI child. Load
    ''' enables the link only for customers. For a new, unsaved ledger RefId is 0.
    ''' </summary>
    Private Sub lblMnf_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMnf.LinkClicked
        Dim frm As New frmMnfCustomerDiscount
        frm.MdiParent = Me.MdiParent
        frm.LoadWindow(RefId, txtCode.Text)
        frm.Show()
        frm.Activate()
    End Sub
    ''' <summary>
    ''' Posts the text-box opening balance as a mirrored pair dated at the financial-year start,
    ''' with cost center 1 and salesman 1. Unlike VoucherInsertOPD, each row fills only one amount
    ''' column.
    ''' </summary>
    Function VoucherInsert(ByVal ID As Integer) As Boolean

        Dim SqlInsert, TRType, ParentVoucher As String
        Dim DrLID, CrLID As Integer
        Dim RetValue As Boolean
        TRType = "Opening Balance"
        ParentVoucher = "To " + txtCode.Text

        DrLID = 1
        CrLID = ID

        ' These local strings hide the class's Dr and Cr column constants inside this function.
        ' They name the amount column for the first row (ledger 1 as DrLID) and the second row
        ' (this ledger as DrLID). For example, Dr 1000 puts AmountD 1000 on the ledger's row, so
        ' the load sum is +1000. Cr 1000 puts AmountC there, giving -1000, which load shows as
        ' 1000 with Cr taken from Type.
        Dim Dr, Cr As String
        If rdoCr.Checked Then
            Dr = "[AmountD]"
            Cr = "[AmountC]"
        Else
            Dr = "[AmountC]"
            Cr = "[AmountD]"
        End If

        Dim AccountId As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
        SqlInsert = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[CrLID],[Particulars],[Particulars1]," & Dr & ",[VchId],[Set],[Particulars2],[CostCenterId],[SalesManId],[VchTypeID],[RefId]) VALUES(" & AccountId & ",'','OpeningBalance','OpeningBalance','" & FyStartDate.Date & "'," & DrLID & "," & CrLID & ",'" & Replace(ParentVoucher, "'", "''") & "','" & Replace(txtCode.Text, "'", "''") & "'," & Val(txtOpBalance.Text) & "," & ID & ",0,'" + TRType + "',1,1,0,0)"
        If obj.ExecuteQuery(SqlInsert) = 0 Then RetValue = True
        AccountId += 1
        SqlInsert = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[CrLID],[Particulars],[Particulars1]," & Cr & ",[VchId],[Set],[Particulars2],[CostCenterId],[SalesManId],[VchTypeID],[RefId]) VALUES(" & AccountId & ",'','OpeningBalance','OpeningBalance','" & FyStartDate.Date & "'," & CrLID & "," & DrLID & ",'" + TRType + "','" + Replace(txtCode.Text, "'", "''") + "'," & Val(txtOpBalance.Text) & "," & ID & ",0,'" + TRType + "',1,1,0,0)"
        If obj.ExecuteQuery(SqlInsert) = 0 Then RetValue = True

        Return RetValue

    End Function

    Private Sub cboArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboArea.KeyDown
        ' F3 opens the area form as a child of frmMain and passes this form to it.
        If e.KeyCode = Keys.F3 Then
            Dim frm As New frmArea
            frm.MdiParent = frmMain
            frm.LoadWindow(False, 0, True, Me)
            frm.Show()
            frm.Activate()
        End If


    End Sub

    ''' <summary>
    ''' `e.Index` is the grid column clicked. Choosing a cost center or salesman copies the pair's
    ''' Value into the hidden ID column of the same row, and save reads that ID. Exceptions, such as
    ''' no selected item, are ignored.
    ''' </summary>
    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try

            If e.Index = CC Then
                grd.Cell(grd.ActiveCell.Row, CCId).Text = CType(grd.ComboBox(CC).Items(grd.ComboBox(CC).SelectedIndex), ValueDescriptionPair).Value
                ' Choosing a cost center in the blank last row adds a new blank row, so the grid
                ' still ends with an empty input row.
                If grd.ActiveCell.Row = grd.Rows - 1 Then
                    grd.Rows += 1
                End If
                grd.Cell(grd.ActiveCell.Row, SM).SetFocus()
            End If

            If e.Index = SM Then
                grd.Cell(grd.ActiveCell.Row, SMId).Text = CType(grd.ComboBox(SM).Items(grd.ComboBox(SM).SelectedIndex), ValueDescriptionPair).Value
                grd.Cell(grd.ActiveCell.Row, VD).SetFocus()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.F8 Then
            ' F8 deletes the active row, except the header row and the trailing blank row that the
            ' save loop relies on.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then grd.Row(grd.ActiveCell.Row).Delete()
        End If
    End Sub


End Class
