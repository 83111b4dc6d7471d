<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoyaltyCard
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
        Me.lstCardScheme = New System.Windows.Forms.ListBox()
        Me.lblCardScheme = New System.Windows.Forms.Label()
        Me.txtCardScheme = New System.Windows.Forms.TextBox()
        Me.lblRewardType = New System.Windows.Forms.Label()
        Me.cboRewardType = New System.Windows.Forms.ComboBox()
        Me.lblSalesValue = New System.Windows.Forms.Label()
        Me.txtSalesValue = New System.Windows.Forms.TextBox()
        Me.lblTargetPoint = New System.Windows.Forms.Label()
        Me.txtTargetPoint = New System.Windows.Forms.TextBox()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lstCardScheme
        '
        Me.lstCardScheme.FormattingEnabled = True
        Me.lstCardScheme.Location = New System.Drawing.Point(12, 12)
        Me.lstCardScheme.Name = "lstCardScheme"
        Me.lstCardScheme.Size = New System.Drawing.Size(150, 241)
        Me.lstCardScheme.TabIndex = 0
        '
        'lblCardScheme
        '
        Me.lblCardScheme.AutoSize = True
        Me.lblCardScheme.Location = New System.Drawing.Point(174, 18)
        Me.lblCardScheme.Name = "lblCardScheme"
        Me.lblCardScheme.Size = New System.Drawing.Size(78, 13)
        Me.lblCardScheme.TabIndex = 1
        Me.lblCardScheme.Text = "Card Scheme :"
        '
        'txtCardScheme
        '
        Me.txtCardScheme.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCardScheme.Location = New System.Drawing.Point(270, 15)
        Me.txtCardScheme.MaxLength = 50
        Me.txtCardScheme.Name = "txtCardScheme"
        Me.txtCardScheme.Size = New System.Drawing.Size(200, 20)
        Me.txtCardScheme.TabIndex = 2
        '
        'lblRewardType
        '
        Me.lblRewardType.AutoSize = True
        Me.lblRewardType.Location = New System.Drawing.Point(174, 47)
        Me.lblRewardType.Name = "lblRewardType"
        Me.lblRewardType.Size = New System.Drawing.Size(78, 13)
        Me.lblRewardType.TabIndex = 3
        Me.lblRewardType.Text = "Reward Type :"
        '
        'cboRewardType
        '
        Me.cboRewardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRewardType.FormattingEnabled = True
        Me.cboRewardType.Items.AddRange(New Object() {"Points", "Spending"})
        Me.cboRewardType.Location = New System.Drawing.Point(270, 44)
        Me.cboRewardType.Name = "cboRewardType"
        Me.cboRewardType.Size = New System.Drawing.Size(200, 21)
        Me.cboRewardType.TabIndex = 4
        '
        'lblSalesValue
        '
        Me.lblSalesValue.AutoSize = True
        Me.lblSalesValue.Location = New System.Drawing.Point(174, 76)
        Me.lblSalesValue.Name = "lblSalesValue"
        Me.lblSalesValue.Size = New System.Drawing.Size(78, 13)
        Me.lblSalesValue.TabIndex = 5
        Me.lblSalesValue.Text = "Sales Value :"
        '
        'txtSalesValue
        '
        Me.txtSalesValue.Location = New System.Drawing.Point(270, 73)
        Me.txtSalesValue.MaxLength = 10
        Me.txtSalesValue.Name = "txtSalesValue"
        Me.txtSalesValue.Size = New System.Drawing.Size(100, 20)
        Me.txtSalesValue.TabIndex = 6
        '
        'lblTargetPoint
        '
        Me.lblTargetPoint.AutoSize = True
        Me.lblTargetPoint.Location = New System.Drawing.Point(174, 105)
        Me.lblTargetPoint.Name = "lblTargetPoint"
        Me.lblTargetPoint.Size = New System.Drawing.Size(90, 13)
        Me.lblTargetPoint.TabIndex = 7
        Me.lblTargetPoint.Text = "Target Points :"
        '
        'txtTargetPoint
        '
        Me.txtTargetPoint.Location = New System.Drawing.Point(270, 102)
        Me.txtTargetPoint.MaxLength = 10
        Me.txtTargetPoint.Name = "txtTargetPoint"
        Me.txtTargetPoint.Size = New System.Drawing.Size(100, 20)
        Me.txtTargetPoint.TabIndex = 8
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(174, 134)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(60, 13)
        Me.lblDiscount.TabIndex = 9
        Me.lblDiscount.Text = "Discount :"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(270, 131)
        Me.txtDiscount.MaxLength = 10
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(100, 20)
        Me.txtDiscount.TabIndex = 10
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(174, 163)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(72, 13)
        Me.lblStartDate.TabIndex = 11
        Me.lblStartDate.Text = "Start Date :"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(270, 160)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpStartDate.TabIndex = 12
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(174, 192)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(60, 13)
        Me.lblEndDate.TabIndex = 13
        Me.lblEndDate.Text = "End Date :"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(270, 189)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpEndDate.TabIndex = 14
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Location = New System.Drawing.Point(233, 230)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 15
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(314, 230)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(395, 230)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 17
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
        'frmLoyaltyCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 265)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.txtDiscount)
        Me.Controls.Add(Me.lblDiscount)
        Me.Controls.Add(Me.txtTargetPoint)
        Me.Controls.Add(Me.lblTargetPoint)
        Me.Controls.Add(Me.txtSalesValue)
        Me.Controls.Add(Me.lblSalesValue)
        Me.Controls.Add(Me.cboRewardType)
        Me.Controls.Add(Me.lblRewardType)
        Me.Controls.Add(Me.txtCardScheme)
        Me.Controls.Add(Me.lblCardScheme)
        Me.Controls.Add(Me.lstCardScheme)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmLoyaltyCard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Loyalty Card"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstCardScheme As System.Windows.Forms.ListBox
    Friend WithEvents lblCardScheme As System.Windows.Forms.Label
    Friend WithEvents txtCardScheme As System.Windows.Forms.TextBox
    Friend WithEvents lblRewardType As System.Windows.Forms.Label
    Friend WithEvents cboRewardType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSalesValue As System.Windows.Forms.Label
    Friend WithEvents txtSalesValue As System.Windows.Forms.TextBox
    Friend WithEvents lblTargetPoint As System.Windows.Forms.Label
    Friend WithEvents txtTargetPoint As System.Windows.Forms.TextBox
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
