<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParty
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParty))
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblPartyCode = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cboAccountGroup = New System.Windows.Forms.ComboBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.txtPhoneNo = New System.Windows.Forms.TextBox()
        Me.txtCreditDays = New System.Windows.Forms.TextBox()
        Me.cboGSTIN = New System.Windows.Forms.TextBox()
        Me.gbOPB = New System.Windows.Forms.GroupBox()
        Me.rdoDr = New System.Windows.Forms.RadioButton()
        Me.rdoCr = New System.Windows.Forms.RadioButton()
        Me.txtOpBalance = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCreditLimit = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.txtEmailId = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.cboArea = New System.Windows.Forms.ComboBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.lblDisPer = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkCS = New System.Windows.Forms.CheckBox()
        Me.chkRewardPoints = New System.Windows.Forms.CheckBox()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.clbCostCenter = New System.Windows.Forms.CheckedListBox()
        Me.btnExpand = New System.Windows.Forms.Button()
        Me.grd = New FlexCell.Grid()
        Me.chkCOP = New System.Windows.Forms.CheckBox()
        Me.lblMnf = New System.Windows.Forms.LinkLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDrugsLicenseNo = New System.Windows.Forms.TextBox()
        Me.gbOPB.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Black
        Me.btnSave.Location = New System.Drawing.Point(130, 425)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 25)
        Me.btnSave.TabIndex = 25
        Me.btnSave.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save[F2]")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblPartyCode
        '
        Me.lblPartyCode.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyCode.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyCode.ForeColor = System.Drawing.Color.Black
        Me.lblPartyCode.Location = New System.Drawing.Point(1, 57)
        Me.lblPartyCode.Name = "lblPartyCode"
        Me.lblPartyCode.Size = New System.Drawing.Size(100, 16)
        Me.lblPartyCode.TabIndex = 2
        Me.lblPartyCode.Text = "Party Code :"
        Me.lblPartyCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPartyName
        '
        Me.lblPartyName.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyName.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.Black
        Me.lblPartyName.Location = New System.Drawing.Point(1, 26)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.Size = New System.Drawing.Size(100, 19)
        Me.lblPartyName.TabIndex = 0
        Me.lblPartyName.Text = "Party Name :"
        Me.lblPartyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.ForeColor = System.Drawing.Color.Black
        Me.txtCode.Location = New System.Drawing.Point(106, 54)
        Me.txtCode.MaxLength = 50
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(240, 21)
        Me.txtCode.TabIndex = 3
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.Black
        Me.txtName.Location = New System.Drawing.Point(106, 24)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(240, 21)
        Me.txtName.TabIndex = 1
        '
        'cboAccountGroup
        '
        Me.cboAccountGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountGroup.ForeColor = System.Drawing.Color.Black
        Me.cboAccountGroup.FormattingEnabled = True
        Me.cboAccountGroup.Location = New System.Drawing.Point(106, 88)
        Me.cboAccountGroup.Name = "cboAccountGroup"
        Me.cboAccountGroup.Size = New System.Drawing.Size(240, 21)
        Me.cboAccountGroup.TabIndex = 5
        '
        'txtAddress
        '
        Me.txtAddress.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.ForeColor = System.Drawing.Color.Black
        Me.txtAddress.Location = New System.Drawing.Point(106, 84)
        Me.txtAddress.MaxLength = 200
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(240, 50)
        Me.txtAddress.TabIndex = 7
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.ForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.Location = New System.Drawing.Point(105, 291)
        Me.txtPhoneNo.MaxLength = 20
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(115, 21)
        Me.txtPhoneNo.TabIndex = 18
        '
        'txtCreditDays
        '
        Me.txtCreditDays.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditDays.ForeColor = System.Drawing.Color.Black
        Me.txtCreditDays.Location = New System.Drawing.Point(187, 157)
        Me.txtCreditDays.Name = "txtCreditDays"
        Me.txtCreditDays.Size = New System.Drawing.Size(75, 21)
        Me.txtCreditDays.TabIndex = 11
        Me.txtCreditDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboGSTIN
        '
        Me.cboGSTIN.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGSTIN.ForeColor = System.Drawing.Color.Black
        Me.cboGSTIN.Location = New System.Drawing.Point(105, 250)
        Me.cboGSTIN.MaxLength = 20
        Me.cboGSTIN.Name = "cboGSTIN"
        Me.cboGSTIN.Size = New System.Drawing.Size(240, 21)
        Me.cboGSTIN.TabIndex = 16
        '
        'gbOPB
        '
        Me.gbOPB.BackColor = System.Drawing.Color.Transparent
        Me.gbOPB.Controls.Add(Me.rdoDr)
        Me.gbOPB.Controls.Add(Me.rdoCr)
        Me.gbOPB.Controls.Add(Me.txtOpBalance)
        Me.gbOPB.ForeColor = System.Drawing.Color.Black
        Me.gbOPB.Location = New System.Drawing.Point(97, 362)
        Me.gbOPB.Name = "gbOPB"
        Me.gbOPB.Size = New System.Drawing.Size(249, 50)
        Me.gbOPB.TabIndex = 24
        Me.gbOPB.TabStop = False
        Me.gbOPB.Text = "Opening Balance "
        '
        'rdoDr
        '
        Me.rdoDr.AutoSize = True
        Me.rdoDr.Location = New System.Drawing.Point(62, 22)
        Me.rdoDr.Name = "rdoDr"
        Me.rdoDr.Size = New System.Drawing.Size(36, 17)
        Me.rdoDr.TabIndex = 1
        Me.rdoDr.Text = "Dr"
        Me.rdoDr.UseVisualStyleBackColor = True
        '
        'rdoCr
        '
        Me.rdoCr.AutoSize = True
        Me.rdoCr.Checked = True
        Me.rdoCr.Location = New System.Drawing.Point(17, 22)
        Me.rdoCr.Name = "rdoCr"
        Me.rdoCr.Size = New System.Drawing.Size(35, 17)
        Me.rdoCr.TabIndex = 0
        Me.rdoCr.TabStop = True
        Me.rdoCr.Text = "Cr"
        Me.rdoCr.UseVisualStyleBackColor = True
        '
        'txtOpBalance
        '
        Me.txtOpBalance.Location = New System.Drawing.Point(109, 19)
        Me.txtOpBalance.Name = "txtOpBalance"
        Me.txtOpBalance.Size = New System.Drawing.Size(110, 20)
        Me.txtOpBalance.TabIndex = 2
        Me.txtOpBalance.Text = "0.00"
        Me.txtOpBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(38, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Address :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(105, 275)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Phone No :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(52, 254)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "GSTIN :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(187, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Credit Days :"
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditLimit.ForeColor = System.Drawing.Color.Black
        Me.txtCreditLimit.Location = New System.Drawing.Point(106, 157)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(75, 21)
        Me.txtCreditLimit.TabIndex = 9
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(107, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Credit Limit :"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobileNo.ForeColor = System.Drawing.Color.Black
        Me.txtMobileNo.Location = New System.Drawing.Point(231, 291)
        Me.txtMobileNo.MaxLength = 20
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(115, 21)
        Me.txtMobileNo.TabIndex = 20
        '
        'txtEmailId
        '
        Me.txtEmailId.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailId.ForeColor = System.Drawing.Color.Black
        Me.txtEmailId.Location = New System.Drawing.Point(105, 321)
        Me.txtEmailId.MaxLength = 30
        Me.txtEmailId.Name = "txtEmailId"
        Me.txtEmailId.Size = New System.Drawing.Size(240, 21)
        Me.txtEmailId.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(231, 275)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Mobile No :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(42, 324)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 14)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Email ID :"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(231, 425)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 26
        Me.btnClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.btnClose, "ESC")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cboPriceList
        '
        Me.cboPriceList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPriceList.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPriceList.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPriceList.ForeColor = System.Drawing.Color.Black
        Me.cboPriceList.FormattingEnabled = True
        Me.cboPriceList.Location = New System.Drawing.Point(384, 23)
        Me.cboPriceList.MaxLength = 50
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(240, 23)
        Me.cboPriceList.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.cboPriceList, "CREATE [F3] ")
        '
        'cboArea
        '
        Me.cboArea.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboArea.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboArea.Enabled = False
        Me.cboArea.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboArea.ForeColor = System.Drawing.Color.Black
        Me.cboArea.FormattingEnabled = True
        Me.cboArea.Location = New System.Drawing.Point(385, 215)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(240, 23)
        Me.cboArea.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.cboArea, "CREATE [F3] ")
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.ForeColor = System.Drawing.Color.Black
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Items.AddRange(New Object() {"India"})
        Me.cboCountry.Location = New System.Drawing.Point(105, 192)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(240, 21)
        Me.cboCountry.TabIndex = 25
        '
        'cboState
        '
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboState.ForeColor = System.Drawing.Color.Black
        Me.cboState.FormattingEnabled = True
        Me.cboState.Items.AddRange(New Object() {"Jammu and Kashmir - 1", "Himachal Pradesh - 2", "Punjab - 3", "Chandigarh - 4", "Uttarakhand - 5", "Haryana - 6", "Delhi - 7", "Rajasthan - 8", "Uttar Pradesh - 9", "Bihar - 10", "Sikkim - 11", "Arunachal Pradesh - 12", "Nagaland - 13", "Manipur - 14", "Mizoram - 15", "Tripura - 16", "Meghalaya - 17", "Assam - 18", "West Bengal - 19", "Jharkhand - 20", "Odisha - 21", "Chattisgarh - 22", "Madhya Pradesh - 23", "Gujarat - 24", "Daman and diu - 25", "Dadra and nagar haveli - 26", "Maharashtra - 27", "Andhra pradesh(before division) - 28", "Karnataka	- 29", "Goa - 30", "Lakshwadeep - 31", "Kerala - 32", "Tamil nadu - 33", "Puducherry - 34", "Andaman and nicobar islands - 35", "Telangana - 36", "Andhra pradesh (new) - 37"})
        Me.cboState.Location = New System.Drawing.Point(105, 191)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(240, 23)
        Me.cboState.TabIndex = 14
        '
        'txtDisPer
        '
        Me.txtDisPer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisPer.ForeColor = System.Drawing.Color.Black
        Me.txtDisPer.Location = New System.Drawing.Point(270, 156)
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(75, 21)
        Me.txtDisPer.TabIndex = 13
        Me.txtDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDisPer
        '
        Me.lblDisPer.AutoSize = True
        Me.lblDisPer.BackColor = System.Drawing.Color.Transparent
        Me.lblDisPer.ForeColor = System.Drawing.Color.Black
        Me.lblDisPer.Location = New System.Drawing.Point(268, 141)
        Me.lblDisPer.Name = "lblDisPer"
        Me.lblDisPer.Size = New System.Drawing.Size(69, 13)
        Me.lblDisPer.TabIndex = 12
        Me.lblDisPer.Text = "Discount(%) :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(59, 321)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 16)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Area :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(382, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Price List :"
        '
        'chkCS
        '
        Me.chkCS.AutoSize = True
        Me.chkCS.ForeColor = System.Drawing.Color.Black
        Me.chkCS.Location = New System.Drawing.Point(384, 58)
        Me.chkCS.Name = "chkCS"
        Me.chkCS.Size = New System.Drawing.Size(104, 17)
        Me.chkCS.TabIndex = 33
        Me.chkCS.Text = "Act As Customer"
        Me.chkCS.UseVisualStyleBackColor = True
        '
        'chkRewardPoints
        '
        Me.chkRewardPoints.AutoSize = True
        Me.chkRewardPoints.ForeColor = System.Drawing.Color.Black
        Me.chkRewardPoints.Location = New System.Drawing.Point(529, 58)
        Me.chkRewardPoints.Name = "chkRewardPoints"
        Me.chkRewardPoints.Size = New System.Drawing.Size(95, 17)
        Me.chkRewardPoints.TabIndex = 34
        Me.chkRewardPoints.Text = "Reward Points"
        Me.chkRewardPoints.UseVisualStyleBackColor = True
        Me.chkRewardPoints.Visible = False
        '
        'lblArea
        '
        Me.lblArea.AutoSize = True
        Me.lblArea.BackColor = System.Drawing.Color.Transparent
        Me.lblArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArea.ForeColor = System.Drawing.Color.Black
        Me.lblArea.Location = New System.Drawing.Point(384, 197)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(38, 15)
        Me.lblArea.TabIndex = 28
        Me.lblArea.Text = "Area :"
        '
        'clbCostCenter
        '
        Me.clbCostCenter.CheckOnClick = True
        Me.clbCostCenter.ForeColor = System.Drawing.Color.Black
        Me.clbCostCenter.FormattingEnabled = True
        Me.clbCostCenter.Location = New System.Drawing.Point(384, 83)
        Me.clbCostCenter.Name = "clbCostCenter"
        Me.clbCostCenter.Size = New System.Drawing.Size(240, 109)
        Me.clbCostCenter.TabIndex = 30
        '
        'btnExpand
        '
        Me.btnExpand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExpand.ForeColor = System.Drawing.Color.Black
        Me.btnExpand.Location = New System.Drawing.Point(317, 425)
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(29, 25)
        Me.btnExpand.TabIndex = 27
        Me.btnExpand.Text = ">"
        Me.btnExpand.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.grd.BackColor2 = System.Drawing.Color.Transparent
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.grd.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 8
        Me.grd.DateFormat = FlexCell.DateFormatEnum.DD_MM_YYYY
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grd.DefaultRowHeight = CType(20, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(384, 271)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(348, 176)
        Me.grd.TabIndex = 35
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'chkCOP
        '
        Me.chkCOP.AutoSize = True
        Me.chkCOP.ForeColor = System.Drawing.Color.Black
        Me.chkCOP.Location = New System.Drawing.Point(292, 348)
        Me.chkCOP.Name = "chkCOP"
        Me.chkCOP.Size = New System.Drawing.Size(54, 17)
        Me.chkCOP.TabIndex = 36
        Me.chkCOP.Text = "C.O.P"
        Me.chkCOP.UseVisualStyleBackColor = True
        '
        'lblMnf
        '
        Me.lblMnf.AutoSize = True
        Me.lblMnf.Enabled = False
        Me.lblMnf.ForeColor = System.Drawing.Color.Black
        Me.lblMnf.LinkColor = System.Drawing.Color.Black
        Me.lblMnf.Location = New System.Drawing.Point(384, 248)
        Me.lblMnf.Name = "lblMnf"
        Me.lblMnf.Size = New System.Drawing.Size(189, 13)
        Me.lblMnf.TabIndex = 38
        Me.lblMnf.TabStop = True
        Me.lblMnf.Text = "Manufacturer Wise Customer Discount"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(9, 226)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 14)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Drugs License :"
        '
        'txtDrugsLicenseNo
        '
        Me.txtDrugsLicenseNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrugsLicenseNo.ForeColor = System.Drawing.Color.Black
        Me.txtDrugsLicenseNo.Location = New System.Drawing.Point(105, 223)
        Me.txtDrugsLicenseNo.MaxLength = 20
        Me.txtDrugsLicenseNo.Name = "txtDrugsLicenseNo"
        Me.txtDrugsLicenseNo.Size = New System.Drawing.Size(240, 21)
        Me.txtDrugsLicenseNo.TabIndex = 40
        '
        'frmParty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(744, 471)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtDrugsLicenseNo)
        Me.Controls.Add(Me.lblMnf)
        Me.Controls.Add(Me.chkCOP)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.btnExpand)
        Me.Controls.Add(Me.clbCostCenter)
        Me.Controls.Add(Me.lblArea)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.chkCS)
        Me.Controls.Add(Me.cboState)
        Me.Controls.Add(Me.lblDisPer)
        Me.Controls.Add(Me.txtDisPer)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtEmailId)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCreditLimit)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblPartyName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gbOPB)
        Me.Controls.Add(Me.cboGSTIN)
        Me.Controls.Add(Me.txtCreditDays)
        Me.Controls.Add(Me.txtPhoneNo)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblPartyCode)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cboAccountGroup)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.cboArea)
        Me.Controls.Add(Me.chkRewardPoints)
        Me.Controls.Add(Me.cboPriceList)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmParty"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Party"
        Me.gbOPB.ResumeLayout(False)
        Me.gbOPB.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblPartyCode As System.Windows.Forms.Label
    Friend WithEvents lblPartyName As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cboAccountGroup As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCreditDays As System.Windows.Forms.TextBox
    Friend WithEvents cboGSTIN As System.Windows.Forms.TextBox
    Friend WithEvents gbOPB As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDr As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCr As System.Windows.Forms.RadioButton
    Friend WithEvents txtOpBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCreditLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMobileNo As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailId As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents cboState As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtDisPer As System.Windows.Forms.TextBox
    Friend WithEvents lblDisPer As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents cboPriceList As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents chkCS As System.Windows.Forms.CheckBox
    Friend WithEvents chkRewardPoints As System.Windows.Forms.CheckBox
    Friend WithEvents lblArea As System.Windows.Forms.Label
    Friend WithEvents clbCostCenter As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnExpand As System.Windows.Forms.Button
    Public WithEvents grd As FlexCell.Grid
    Friend WithEvents chkCOP As System.Windows.Forms.CheckBox
    Friend WithEvents lblMnf As System.Windows.Forms.LinkLabel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDrugsLicenseNo As System.Windows.Forms.TextBox
End Class
