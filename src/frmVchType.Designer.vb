<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchType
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
        Me.lstVchType = New System.Windows.Forms.ListBox()
        Me.lblVoucherName = New System.Windows.Forms.Label()
        Me.txtVoucherName = New System.Windows.Forms.TextBox()
        Me.lblVchType = New System.Windows.Forms.Label()
        Me.txtVchType = New System.Windows.Forms.TextBox()
        Me.lblParentVoucher = New System.Windows.Forms.Label()
        Me.cboParentVoucher = New System.Windows.Forms.ComboBox()
        Me.lblPrefix = New System.Windows.Forms.Label()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.lblVchOrder = New System.Windows.Forms.Label()
        Me.txtVchOrder = New System.Windows.Forms.TextBox()
        Me.lblShortCut = New System.Windows.Forms.Label()
        Me.txtShortCut = New System.Windows.Forms.TextBox()
        Me.lblMOP = New System.Windows.Forms.Label()
        Me.cboMOP = New System.Windows.Forms.ComboBox()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.lblCostCenter = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.chkAutoRoundoff = New System.Windows.Forms.CheckBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.chkSalesMan = New System.Windows.Forms.CheckBox()
        Me.chkMOPLock = New System.Windows.Forms.CheckBox()
        Me.chkPLLock = New System.Windows.Forms.CheckBox()
        Me.clbSalesMan = New System.Windows.Forms.CheckedListBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lstVchType
        '
        Me.lstVchType.FormattingEnabled = True
        Me.lstVchType.Location = New System.Drawing.Point(12, 12)
        Me.lstVchType.Name = "lstVchType"
        Me.lstVchType.Size = New System.Drawing.Size(150, 445)
        Me.lstVchType.TabIndex = 0
        '
        'lblVoucherName
        '
        Me.lblVoucherName.AutoSize = True
        Me.lblVoucherName.Location = New System.Drawing.Point(174, 18)
        Me.lblVoucherName.Name = "lblVoucherName"
        Me.lblVoucherName.Size = New System.Drawing.Size(84, 13)
        Me.lblVoucherName.TabIndex = 1
        Me.lblVoucherName.Text = "Voucher Name :"
        '
        'txtVoucherName
        '
        Me.txtVoucherName.Location = New System.Drawing.Point(270, 15)
        Me.txtVoucherName.MaxLength = 50
        Me.txtVoucherName.Name = "txtVoucherName"
        Me.txtVoucherName.Size = New System.Drawing.Size(200, 20)
        Me.txtVoucherName.TabIndex = 2
        '
        'lblVchType
        '
        Me.lblVchType.AutoSize = True
        Me.lblVchType.Location = New System.Drawing.Point(174, 47)
        Me.lblVchType.Name = "lblVchType"
        Me.lblVchType.Size = New System.Drawing.Size(84, 13)
        Me.lblVchType.TabIndex = 3
        Me.lblVchType.Text = "Voucher Type :"
        '
        'txtVchType
        '
        Me.txtVchType.Location = New System.Drawing.Point(270, 44)
        Me.txtVchType.MaxLength = 50
        Me.txtVchType.Name = "txtVchType"
        Me.txtVchType.Size = New System.Drawing.Size(200, 20)
        Me.txtVchType.TabIndex = 4
        '
        'lblParentVoucher
        '
        Me.lblParentVoucher.AutoSize = True
        Me.lblParentVoucher.Location = New System.Drawing.Point(174, 76)
        Me.lblParentVoucher.Name = "lblParentVoucher"
        Me.lblParentVoucher.Size = New System.Drawing.Size(96, 13)
        Me.lblParentVoucher.TabIndex = 5
        Me.lblParentVoucher.Text = "Parent Voucher :"
        '
        'cboParentVoucher
        '
        Me.cboParentVoucher.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParentVoucher.FormattingEnabled = True
        Me.cboParentVoucher.Location = New System.Drawing.Point(270, 73)
        Me.cboParentVoucher.Name = "cboParentVoucher"
        Me.cboParentVoucher.Size = New System.Drawing.Size(200, 21)
        Me.cboParentVoucher.TabIndex = 6
        '
        'lblPrefix
        '
        Me.lblPrefix.AutoSize = True
        Me.lblPrefix.Location = New System.Drawing.Point(174, 105)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(48, 13)
        Me.lblPrefix.TabIndex = 7
        Me.lblPrefix.Text = "Prefix :"
        '
        'txtPrefix
        '
        Me.txtPrefix.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPrefix.Location = New System.Drawing.Point(270, 102)
        Me.txtPrefix.MaxLength = 20
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(80, 20)
        Me.txtPrefix.TabIndex = 8
        '
        'lblVchOrder
        '
        Me.lblVchOrder.AutoSize = True
        Me.lblVchOrder.Location = New System.Drawing.Point(174, 134)
        Me.lblVchOrder.Name = "lblVchOrder"
        Me.lblVchOrder.Size = New System.Drawing.Size(42, 13)
        Me.lblVchOrder.TabIndex = 9
        Me.lblVchOrder.Text = "Order :"
        '
        'txtVchOrder
        '
        Me.txtVchOrder.Location = New System.Drawing.Point(270, 131)
        Me.txtVchOrder.MaxLength = 5
        Me.txtVchOrder.Name = "txtVchOrder"
        Me.txtVchOrder.Size = New System.Drawing.Size(50, 20)
        Me.txtVchOrder.TabIndex = 10
        '
        'lblShortCut
        '
        Me.lblShortCut.AutoSize = True
        Me.lblShortCut.Location = New System.Drawing.Point(174, 163)
        Me.lblShortCut.Name = "lblShortCut"
        Me.lblShortCut.Size = New System.Drawing.Size(102, 13)
        Me.lblShortCut.TabIndex = 11
        Me.lblShortCut.Text = "Short Cut Ctrl+ :"
        '
        'txtShortCut
        '
        Me.txtShortCut.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtShortCut.Location = New System.Drawing.Point(270, 160)
        Me.txtShortCut.MaxLength = 1
        Me.txtShortCut.Name = "txtShortCut"
        Me.txtShortCut.Size = New System.Drawing.Size(30, 20)
        Me.txtShortCut.TabIndex = 12
        '
        'lblMOP
        '
        Me.lblMOP.AutoSize = True
        Me.lblMOP.Location = New System.Drawing.Point(174, 192)
        Me.lblMOP.Name = "lblMOP"
        Me.lblMOP.Size = New System.Drawing.Size(78, 13)
        Me.lblMOP.TabIndex = 13
        Me.lblMOP.Text = "Mode of Pay :"
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit", "Mixed"})
        Me.cboMOP.Location = New System.Drawing.Point(270, 189)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(120, 21)
        Me.cboMOP.TabIndex = 14
        '
        'lblPriceList
        '
        Me.lblPriceList.AutoSize = True
        Me.lblPriceList.Location = New System.Drawing.Point(174, 221)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(72, 13)
        Me.lblPriceList.TabIndex = 15
        Me.lblPriceList.Text = "Price List :"
        '
        'cboPriceList
        '
        Me.cboPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceList.FormattingEnabled = True
        Me.cboPriceList.Location = New System.Drawing.Point(270, 218)
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(120, 21)
        Me.cboPriceList.TabIndex = 16
        '
        'lblCostCenter
        '
        Me.lblCostCenter.AutoSize = True
        Me.lblCostCenter.Location = New System.Drawing.Point(174, 250)
        Me.lblCostCenter.Name = "lblCostCenter"
        Me.lblCostCenter.Size = New System.Drawing.Size(78, 13)
        Me.lblCostCenter.TabIndex = 17
        Me.lblCostCenter.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(270, 247)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(200, 21)
        Me.cboCostCenter.TabIndex = 18
        '
        'chkAutoRoundoff
        '
        Me.chkAutoRoundoff.Location = New System.Drawing.Point(270, 276)
        Me.chkAutoRoundoff.Name = "chkAutoRoundoff"
        Me.chkAutoRoundoff.Size = New System.Drawing.Size(200, 20)
        Me.chkAutoRoundoff.TabIndex = 19
        Me.chkAutoRoundoff.Text = "Auto Round off"
        Me.chkAutoRoundoff.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(270, 305)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(200, 20)
        Me.chkActive.TabIndex = 20
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'chkSalesMan
        '
        Me.chkSalesMan.Location = New System.Drawing.Point(270, 334)
        Me.chkSalesMan.Name = "chkSalesMan"
        Me.chkSalesMan.Size = New System.Drawing.Size(200, 20)
        Me.chkSalesMan.TabIndex = 21
        Me.chkSalesMan.Text = "Only these Sales Men :"
        Me.chkSalesMan.UseVisualStyleBackColor = True
        '
        'chkMOPLock
        '
        Me.chkMOPLock.Location = New System.Drawing.Point(400, 189)
        Me.chkMOPLock.Name = "chkMOPLock"
        Me.chkMOPLock.Size = New System.Drawing.Size(70, 20)
        Me.chkMOPLock.TabIndex = 31
        Me.chkMOPLock.Text = "Lock"
        Me.chkMOPLock.UseVisualStyleBackColor = True
        '
        'chkPLLock
        '
        Me.chkPLLock.Location = New System.Drawing.Point(400, 218)
        Me.chkPLLock.Name = "chkPLLock"
        Me.chkPLLock.Size = New System.Drawing.Size(70, 20)
        Me.chkPLLock.TabIndex = 32
        Me.chkPLLock.Text = "Lock"
        Me.chkPLLock.UseVisualStyleBackColor = True
        '
        'clbSalesMan
        '
        Me.clbSalesMan.CheckOnClick = True
        Me.clbSalesMan.FormattingEnabled = True
        Me.clbSalesMan.Location = New System.Drawing.Point(270, 360)
        Me.clbSalesMan.Name = "clbSalesMan"
        Me.clbSalesMan.Size = New System.Drawing.Size(200, 64)
        Me.clbSalesMan.TabIndex = 33
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Location = New System.Drawing.Point(233, 434)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 34
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(314, 434)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 35
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(395, 434)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 36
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
        'frmVchType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 469)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.clbSalesMan)
        Me.Controls.Add(Me.chkPLLock)
        Me.Controls.Add(Me.chkMOPLock)
        Me.Controls.Add(Me.chkSalesMan)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.chkAutoRoundoff)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.lblCostCenter)
        Me.Controls.Add(Me.cboPriceList)
        Me.Controls.Add(Me.lblPriceList)
        Me.Controls.Add(Me.cboMOP)
        Me.Controls.Add(Me.lblMOP)
        Me.Controls.Add(Me.txtShortCut)
        Me.Controls.Add(Me.lblShortCut)
        Me.Controls.Add(Me.txtVchOrder)
        Me.Controls.Add(Me.lblVchOrder)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.lblPrefix)
        Me.Controls.Add(Me.cboParentVoucher)
        Me.Controls.Add(Me.lblParentVoucher)
        Me.Controls.Add(Me.txtVchType)
        Me.Controls.Add(Me.lblVchType)
        Me.Controls.Add(Me.txtVoucherName)
        Me.Controls.Add(Me.lblVoucherName)
        Me.Controls.Add(Me.lstVchType)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmVchType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Voucher Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstVchType As System.Windows.Forms.ListBox
    Friend WithEvents lblVoucherName As System.Windows.Forms.Label
    Friend WithEvents txtVoucherName As System.Windows.Forms.TextBox
    Friend WithEvents lblVchType As System.Windows.Forms.Label
    Friend WithEvents txtVchType As System.Windows.Forms.TextBox
    Friend WithEvents lblParentVoucher As System.Windows.Forms.Label
    Friend WithEvents cboParentVoucher As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents lblVchOrder As System.Windows.Forms.Label
    Friend WithEvents txtVchOrder As System.Windows.Forms.TextBox
    Friend WithEvents lblShortCut As System.Windows.Forms.Label
    Friend WithEvents txtShortCut As System.Windows.Forms.TextBox
    Friend WithEvents lblMOP As System.Windows.Forms.Label
    Friend WithEvents cboMOP As System.Windows.Forms.ComboBox
    Friend WithEvents lblPriceList As System.Windows.Forms.Label
    Friend WithEvents cboPriceList As System.Windows.Forms.ComboBox
    Friend WithEvents lblCostCenter As System.Windows.Forms.Label
    Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoRoundoff As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalesMan As System.Windows.Forms.CheckBox
    Friend WithEvents chkMOPLock As System.Windows.Forms.CheckBox
    Friend WithEvents chkPLLock As System.Windows.Forms.CheckBox
    Friend WithEvents clbSalesMan As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
