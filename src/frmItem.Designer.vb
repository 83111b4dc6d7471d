<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItem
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
        Me.lblItemCode = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lblMnf = New System.Windows.Forms.Label()
        Me.cboMnf = New System.Windows.Forms.ComboBox()
        Me.lblComposition = New System.Windows.Forms.Label()
        Me.txtComposition = New System.Windows.Forms.TextBox()
        Me.lblHSN = New System.Windows.Forms.Label()
        Me.cboHSN = New System.Windows.Forms.ComboBox()
        Me.lblGST = New System.Windows.Forms.Label()
        Me.txtGST = New System.Windows.Forms.TextBox()
        Me.lblCess = New System.Windows.Forms.Label()
        Me.txtCess = New System.Windows.Forms.TextBox()
        Me.lblItemType = New System.Windows.Forms.Label()
        Me.cboItemType = New System.Windows.Forms.ComboBox()
        Me.lblRack = New System.Windows.Forms.Label()
        Me.txtRack = New System.Windows.Forms.TextBox()
        Me.lblMRP = New System.Windows.Forms.Label()
        Me.txtMRP = New System.Windows.Forms.TextBox()
        Me.lblSRate = New System.Windows.Forms.Label()
        Me.txtSRate = New System.Windows.Forms.TextBox()
        Me.lblPRate = New System.Windows.Forms.Label()
        Me.txtPRate = New System.Windows.Forms.TextBox()
        Me.lblCRate = New System.Windows.Forms.Label()
        Me.txtCRate = New System.Windows.Forms.TextBox()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.cboUnit = New System.Windows.Forms.ComboBox()
        Me.lblSaleUnit = New System.Windows.Forms.Label()
        Me.cboSaleUnit = New System.Windows.Forms.ComboBox()
        Me.lblCRatio = New System.Windows.Forms.Label()
        Me.txtCRatio = New System.Windows.Forms.TextBox()
        Me.lblDisPer = New System.Windows.Forms.Label()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.lblCommPer = New System.Windows.Forms.Label()
        Me.txtCommPer = New System.Windows.Forms.TextBox()
        Me.lblMinRate = New System.Windows.Forms.Label()
        Me.txtMinRate = New System.Windows.Forms.TextBox()
        Me.lblROL = New System.Windows.Forms.Label()
        Me.txtROL = New System.Windows.Forms.TextBox()
        Me.chkSIncl = New System.Windows.Forms.CheckBox()
        Me.chkPIncl = New System.Windows.Forms.CheckBox()
        Me.chkExpiry = New System.Windows.Forms.CheckBox()
        Me.chkPRS = New System.Windows.Forms.CheckBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblItemCode
        '
        Me.lblItemCode.Location = New System.Drawing.Point(12, 15)
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.Size = New System.Drawing.Size(95, 13)
        Me.lblItemCode.TabIndex = 0
        Me.lblItemCode.Text = "Item Code :"
        Me.lblItemCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtItemCode
        '
        Me.txtItemCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemCode.Location = New System.Drawing.Point(110, 12)
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(200, 20)
        Me.txtItemCode.TabIndex = 1
        '
        'lblItemName
        '
        Me.lblItemName.Location = New System.Drawing.Point(12, 41)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(95, 13)
        Me.lblItemName.TabIndex = 2
        Me.lblItemName.Text = "Item Name :"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtItemName
        '
        Me.txtItemName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemName.Location = New System.Drawing.Point(110, 38)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(200, 20)
        Me.txtItemName.TabIndex = 3
        '
        'lblCategory
        '
        Me.lblCategory.Location = New System.Drawing.Point(12, 67)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(95, 13)
        Me.lblCategory.TabIndex = 4
        Me.lblCategory.Text = "Category :"
        Me.lblCategory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(110, 64)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(200, 20)
        Me.cboCategory.TabIndex = 5
        '
        'lblMnf
        '
        Me.lblMnf.Location = New System.Drawing.Point(12, 93)
        Me.lblMnf.Name = "lblMnf"
        Me.lblMnf.Size = New System.Drawing.Size(95, 13)
        Me.lblMnf.TabIndex = 6
        Me.lblMnf.Text = "Manufacturer :"
        Me.lblMnf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMnf
        '
        Me.cboMnf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMnf.FormattingEnabled = True
        Me.cboMnf.Location = New System.Drawing.Point(110, 90)
        Me.cboMnf.Name = "cboMnf"
        Me.cboMnf.Size = New System.Drawing.Size(200, 20)
        Me.cboMnf.TabIndex = 7
        '
        'lblComposition
        '
        Me.lblComposition.Location = New System.Drawing.Point(12, 119)
        Me.lblComposition.Name = "lblComposition"
        Me.lblComposition.Size = New System.Drawing.Size(95, 13)
        Me.lblComposition.TabIndex = 8
        Me.lblComposition.Text = "Composition :"
        Me.lblComposition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtComposition
        '
        Me.txtComposition.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtComposition.Location = New System.Drawing.Point(110, 116)
        Me.txtComposition.Name = "txtComposition"
        Me.txtComposition.Size = New System.Drawing.Size(200, 20)
        Me.txtComposition.TabIndex = 9
        '
        'lblHSN
        '
        Me.lblHSN.Location = New System.Drawing.Point(12, 145)
        Me.lblHSN.Name = "lblHSN"
        Me.lblHSN.Size = New System.Drawing.Size(95, 13)
        Me.lblHSN.TabIndex = 10
        Me.lblHSN.Text = "HSN Code :"
        Me.lblHSN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboHSN
        '
        Me.cboHSN.FormattingEnabled = True
        Me.cboHSN.Location = New System.Drawing.Point(110, 142)
        Me.cboHSN.Name = "cboHSN"
        Me.cboHSN.Size = New System.Drawing.Size(200, 20)
        Me.cboHSN.TabIndex = 11
        '
        'lblGST
        '
        Me.lblGST.Location = New System.Drawing.Point(12, 171)
        Me.lblGST.Name = "lblGST"
        Me.lblGST.Size = New System.Drawing.Size(95, 13)
        Me.lblGST.TabIndex = 12
        Me.lblGST.Text = "GST (%) :"
        Me.lblGST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGST
        '
        Me.txtGST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtGST.Location = New System.Drawing.Point(110, 168)
        Me.txtGST.Name = "txtGST"
        Me.txtGST.Size = New System.Drawing.Size(80, 20)
        Me.txtGST.TabIndex = 13
        '
        'lblCess
        '
        Me.lblCess.Location = New System.Drawing.Point(12, 197)
        Me.lblCess.Name = "lblCess"
        Me.lblCess.Size = New System.Drawing.Size(95, 13)
        Me.lblCess.TabIndex = 14
        Me.lblCess.Text = "Cess (%) :"
        Me.lblCess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCess
        '
        Me.txtCess.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCess.Location = New System.Drawing.Point(110, 194)
        Me.txtCess.Name = "txtCess"
        Me.txtCess.Size = New System.Drawing.Size(80, 20)
        Me.txtCess.TabIndex = 15
        '
        'lblItemType
        '
        Me.lblItemType.Location = New System.Drawing.Point(12, 223)
        Me.lblItemType.Name = "lblItemType"
        Me.lblItemType.Size = New System.Drawing.Size(95, 13)
        Me.lblItemType.TabIndex = 16
        Me.lblItemType.Text = "Item Type :"
        Me.lblItemType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboItemType
        '
        Me.cboItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItemType.FormattingEnabled = True
        Me.cboItemType.Items.AddRange(New Object() {"STOCK ITEM", "SERVICE ITEM"})
        Me.cboItemType.Location = New System.Drawing.Point(110, 220)
        Me.cboItemType.Name = "cboItemType"
        Me.cboItemType.Size = New System.Drawing.Size(200, 20)
        Me.cboItemType.TabIndex = 17
        '
        'lblRack
        '
        Me.lblRack.Location = New System.Drawing.Point(12, 249)
        Me.lblRack.Name = "lblRack"
        Me.lblRack.Size = New System.Drawing.Size(95, 13)
        Me.lblRack.TabIndex = 18
        Me.lblRack.Text = "Rack :"
        Me.lblRack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRack
        '
        Me.txtRack.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRack.Location = New System.Drawing.Point(110, 246)
        Me.txtRack.Name = "txtRack"
        Me.txtRack.Size = New System.Drawing.Size(200, 20)
        Me.txtRack.TabIndex = 19
        '
        'lblMRP
        '
        Me.lblMRP.Location = New System.Drawing.Point(330, 15)
        Me.lblMRP.Name = "lblMRP"
        Me.lblMRP.Size = New System.Drawing.Size(95, 13)
        Me.lblMRP.TabIndex = 20
        Me.lblMRP.Text = "MRP :"
        Me.lblMRP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMRP
        '
        Me.txtMRP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMRP.Location = New System.Drawing.Point(428, 12)
        Me.txtMRP.Name = "txtMRP"
        Me.txtMRP.Size = New System.Drawing.Size(100, 20)
        Me.txtMRP.TabIndex = 21
        '
        'lblSRate
        '
        Me.lblSRate.Location = New System.Drawing.Point(330, 41)
        Me.lblSRate.Name = "lblSRate"
        Me.lblSRate.Size = New System.Drawing.Size(95, 13)
        Me.lblSRate.TabIndex = 22
        Me.lblSRate.Text = "Sales Rate :"
        Me.lblSRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSRate
        '
        Me.txtSRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSRate.Location = New System.Drawing.Point(428, 38)
        Me.txtSRate.Name = "txtSRate"
        Me.txtSRate.Size = New System.Drawing.Size(100, 20)
        Me.txtSRate.TabIndex = 23
        '
        'lblPRate
        '
        Me.lblPRate.Location = New System.Drawing.Point(330, 67)
        Me.lblPRate.Name = "lblPRate"
        Me.lblPRate.Size = New System.Drawing.Size(95, 13)
        Me.lblPRate.TabIndex = 24
        Me.lblPRate.Text = "Purchase Rate :"
        Me.lblPRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPRate
        '
        Me.txtPRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPRate.Location = New System.Drawing.Point(428, 64)
        Me.txtPRate.Name = "txtPRate"
        Me.txtPRate.Size = New System.Drawing.Size(100, 20)
        Me.txtPRate.TabIndex = 25
        '
        'lblCRate
        '
        Me.lblCRate.Location = New System.Drawing.Point(330, 93)
        Me.lblCRate.Name = "lblCRate"
        Me.lblCRate.Size = New System.Drawing.Size(95, 13)
        Me.lblCRate.TabIndex = 26
        Me.lblCRate.Text = "Cost Rate :"
        Me.lblCRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCRate
        '
        Me.txtCRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCRate.Location = New System.Drawing.Point(428, 90)
        Me.txtCRate.Name = "txtCRate"
        Me.txtCRate.Size = New System.Drawing.Size(100, 20)
        Me.txtCRate.TabIndex = 27
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(330, 119)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(95, 13)
        Me.lblUnit.TabIndex = 28
        Me.lblUnit.Text = "Unit :"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboUnit
        '
        Me.cboUnit.FormattingEnabled = True
        Me.cboUnit.Location = New System.Drawing.Point(428, 116)
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.Size = New System.Drawing.Size(100, 20)
        Me.cboUnit.TabIndex = 29
        '
        'lblSaleUnit
        '
        Me.lblSaleUnit.Location = New System.Drawing.Point(330, 145)
        Me.lblSaleUnit.Name = "lblSaleUnit"
        Me.lblSaleUnit.Size = New System.Drawing.Size(95, 13)
        Me.lblSaleUnit.TabIndex = 30
        Me.lblSaleUnit.Text = "Sale Unit :"
        Me.lblSaleUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSaleUnit
        '
        Me.cboSaleUnit.FormattingEnabled = True
        Me.cboSaleUnit.Location = New System.Drawing.Point(428, 142)
        Me.cboSaleUnit.Name = "cboSaleUnit"
        Me.cboSaleUnit.Size = New System.Drawing.Size(100, 20)
        Me.cboSaleUnit.TabIndex = 31
        '
        'lblCRatio
        '
        Me.lblCRatio.Location = New System.Drawing.Point(330, 171)
        Me.lblCRatio.Name = "lblCRatio"
        Me.lblCRatio.Size = New System.Drawing.Size(95, 13)
        Me.lblCRatio.TabIndex = 32
        Me.lblCRatio.Text = "Conv. Ratio :"
        Me.lblCRatio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCRatio
        '
        Me.txtCRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCRatio.Location = New System.Drawing.Point(428, 168)
        Me.txtCRatio.Name = "txtCRatio"
        Me.txtCRatio.Size = New System.Drawing.Size(100, 20)
        Me.txtCRatio.TabIndex = 33
        '
        'lblDisPer
        '
        Me.lblDisPer.Location = New System.Drawing.Point(330, 197)
        Me.lblDisPer.Name = "lblDisPer"
        Me.lblDisPer.Size = New System.Drawing.Size(95, 13)
        Me.lblDisPer.TabIndex = 34
        Me.lblDisPer.Text = "Discount (%) :"
        Me.lblDisPer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDisPer
        '
        Me.txtDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDisPer.Location = New System.Drawing.Point(428, 194)
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(100, 20)
        Me.txtDisPer.TabIndex = 35
        '
        'lblCommPer
        '
        Me.lblCommPer.Location = New System.Drawing.Point(330, 223)
        Me.lblCommPer.Name = "lblCommPer"
        Me.lblCommPer.Size = New System.Drawing.Size(95, 13)
        Me.lblCommPer.TabIndex = 36
        Me.lblCommPer.Text = "Comm. (%) :"
        Me.lblCommPer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCommPer
        '
        Me.txtCommPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommPer.Location = New System.Drawing.Point(428, 220)
        Me.txtCommPer.Name = "txtCommPer"
        Me.txtCommPer.Size = New System.Drawing.Size(100, 20)
        Me.txtCommPer.TabIndex = 37
        '
        'lblMinRate
        '
        Me.lblMinRate.Location = New System.Drawing.Point(330, 249)
        Me.lblMinRate.Name = "lblMinRate"
        Me.lblMinRate.Size = New System.Drawing.Size(95, 13)
        Me.lblMinRate.TabIndex = 38
        Me.lblMinRate.Text = "Min. Rate :"
        Me.lblMinRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMinRate
        '
        Me.txtMinRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMinRate.Location = New System.Drawing.Point(428, 246)
        Me.txtMinRate.Name = "txtMinRate"
        Me.txtMinRate.Size = New System.Drawing.Size(100, 20)
        Me.txtMinRate.TabIndex = 39
        '
        'lblROL
        '
        Me.lblROL.Location = New System.Drawing.Point(330, 275)
        Me.lblROL.Name = "lblROL"
        Me.lblROL.Size = New System.Drawing.Size(95, 13)
        Me.lblROL.TabIndex = 40
        Me.lblROL.Text = "Re-order Level :"
        Me.lblROL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtROL
        '
        Me.txtROL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtROL.Location = New System.Drawing.Point(428, 272)
        Me.txtROL.Name = "txtROL"
        Me.txtROL.Size = New System.Drawing.Size(100, 20)
        Me.txtROL.TabIndex = 41
        '
        'chkSIncl
        '
        Me.chkSIncl.AutoSize = True
        Me.chkSIncl.Location = New System.Drawing.Point(24, 304)
        Me.chkSIncl.Name = "chkSIncl"
        Me.chkSIncl.TabIndex = 42
        Me.chkSIncl.Text = "S.Rate incl. Tax"
        Me.chkSIncl.UseVisualStyleBackColor = True
        '
        'chkPIncl
        '
        Me.chkPIncl.AutoSize = True
        Me.chkPIncl.Location = New System.Drawing.Point(144, 304)
        Me.chkPIncl.Name = "chkPIncl"
        Me.chkPIncl.TabIndex = 43
        Me.chkPIncl.Text = "P.Rate incl. Tax"
        Me.chkPIncl.UseVisualStyleBackColor = True
        '
        'chkExpiry
        '
        Me.chkExpiry.AutoSize = True
        Me.chkExpiry.Location = New System.Drawing.Point(264, 304)
        Me.chkExpiry.Name = "chkExpiry"
        Me.chkExpiry.TabIndex = 44
        Me.chkExpiry.Text = "Expiry"
        Me.chkExpiry.UseVisualStyleBackColor = True
        '
        'chkPRS
        '
        Me.chkPRS.AutoSize = True
        Me.chkPRS.Location = New System.Drawing.Point(344, 304)
        Me.chkPRS.Name = "chkPRS"
        Me.chkPRS.TabIndex = 45
        Me.chkPRS.Text = "PRS"
        Me.chkPRS.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(414, 304)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.TabIndex = 46
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(370, 334)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 47
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(453, 334)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 48
        Me.btnClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ShowAlways = True
        Me.ToolTip.ToolTipTitle = "Short Key"
        '
        'frmItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(540, 368)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.chkPRS)
        Me.Controls.Add(Me.chkExpiry)
        Me.Controls.Add(Me.chkPIncl)
        Me.Controls.Add(Me.chkSIncl)
        Me.Controls.Add(Me.txtROL)
        Me.Controls.Add(Me.lblROL)
        Me.Controls.Add(Me.txtMinRate)
        Me.Controls.Add(Me.lblMinRate)
        Me.Controls.Add(Me.txtCommPer)
        Me.Controls.Add(Me.lblCommPer)
        Me.Controls.Add(Me.txtDisPer)
        Me.Controls.Add(Me.lblDisPer)
        Me.Controls.Add(Me.txtCRatio)
        Me.Controls.Add(Me.lblCRatio)
        Me.Controls.Add(Me.cboSaleUnit)
        Me.Controls.Add(Me.lblSaleUnit)
        Me.Controls.Add(Me.cboUnit)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.txtCRate)
        Me.Controls.Add(Me.lblCRate)
        Me.Controls.Add(Me.txtPRate)
        Me.Controls.Add(Me.lblPRate)
        Me.Controls.Add(Me.txtSRate)
        Me.Controls.Add(Me.lblSRate)
        Me.Controls.Add(Me.txtMRP)
        Me.Controls.Add(Me.lblMRP)
        Me.Controls.Add(Me.txtRack)
        Me.Controls.Add(Me.lblRack)
        Me.Controls.Add(Me.cboItemType)
        Me.Controls.Add(Me.lblItemType)
        Me.Controls.Add(Me.txtCess)
        Me.Controls.Add(Me.lblCess)
        Me.Controls.Add(Me.txtGST)
        Me.Controls.Add(Me.lblGST)
        Me.Controls.Add(Me.cboHSN)
        Me.Controls.Add(Me.lblHSN)
        Me.Controls.Add(Me.txtComposition)
        Me.Controls.Add(Me.lblComposition)
        Me.Controls.Add(Me.cboMnf)
        Me.Controls.Add(Me.lblMnf)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.txtItemCode)
        Me.Controls.Add(Me.lblItemCode)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Item Master"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblItemCode As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblMnf As System.Windows.Forms.Label
    Friend WithEvents cboMnf As System.Windows.Forms.ComboBox
    Friend WithEvents lblComposition As System.Windows.Forms.Label
    Friend WithEvents txtComposition As System.Windows.Forms.TextBox
    Friend WithEvents lblHSN As System.Windows.Forms.Label
    Friend WithEvents cboHSN As System.Windows.Forms.ComboBox
    Friend WithEvents lblGST As System.Windows.Forms.Label
    Friend WithEvents txtGST As System.Windows.Forms.TextBox
    Friend WithEvents lblCess As System.Windows.Forms.Label
    Friend WithEvents txtCess As System.Windows.Forms.TextBox
    Friend WithEvents lblItemType As System.Windows.Forms.Label
    Friend WithEvents cboItemType As System.Windows.Forms.ComboBox
    Friend WithEvents lblRack As System.Windows.Forms.Label
    Friend WithEvents txtRack As System.Windows.Forms.TextBox
    Friend WithEvents lblMRP As System.Windows.Forms.Label
    Friend WithEvents txtMRP As System.Windows.Forms.TextBox
    Friend WithEvents lblSRate As System.Windows.Forms.Label
    Friend WithEvents txtSRate As System.Windows.Forms.TextBox
    Friend WithEvents lblPRate As System.Windows.Forms.Label
    Friend WithEvents txtPRate As System.Windows.Forms.TextBox
    Friend WithEvents lblCRate As System.Windows.Forms.Label
    Friend WithEvents txtCRate As System.Windows.Forms.TextBox
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents cboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents lblSaleUnit As System.Windows.Forms.Label
    Friend WithEvents cboSaleUnit As System.Windows.Forms.ComboBox
    Friend WithEvents lblCRatio As System.Windows.Forms.Label
    Friend WithEvents txtCRatio As System.Windows.Forms.TextBox
    Friend WithEvents lblDisPer As System.Windows.Forms.Label
    Friend WithEvents txtDisPer As System.Windows.Forms.TextBox
    Friend WithEvents lblCommPer As System.Windows.Forms.Label
    Friend WithEvents txtCommPer As System.Windows.Forms.TextBox
    Friend WithEvents lblMinRate As System.Windows.Forms.Label
    Friend WithEvents txtMinRate As System.Windows.Forms.TextBox
    Friend WithEvents lblROL As System.Windows.Forms.Label
    Friend WithEvents txtROL As System.Windows.Forms.TextBox
    Friend WithEvents chkSIncl As System.Windows.Forms.CheckBox
    Friend WithEvents chkPIncl As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpiry As System.Windows.Forms.CheckBox
    Friend WithEvents chkPRS As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
