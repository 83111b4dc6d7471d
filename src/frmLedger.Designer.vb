<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLedger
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
        Me.lstLedger = New System.Windows.Forms.ListBox()
        Me.lblLedgerName = New System.Windows.Forms.Label()
        Me.txtLedgerName = New System.Windows.Forms.TextBox()
        Me.lblAliasName = New System.Windows.Forms.Label()
        Me.txtAliasName = New System.Windows.Forms.TextBox()
        Me.lblAccountGroup = New System.Windows.Forms.Label()
        Me.cboAccountGroup = New System.Windows.Forms.ComboBox()
        Me.lblOpBalance = New System.Windows.Forms.Label()
        Me.txtOpBalance = New System.Windows.Forms.TextBox()
        Me.rdoDr = New System.Windows.Forms.RadioButton()
        Me.rdoCr = New System.Windows.Forms.RadioButton()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lstLedger
        '
        Me.lstLedger.FormattingEnabled = True
        Me.lstLedger.Location = New System.Drawing.Point(12, 12)
        Me.lstLedger.Name = "lstLedger"
        Me.lstLedger.Size = New System.Drawing.Size(200, 225)
        Me.lstLedger.TabIndex = 0
        '
        'lblLedgerName
        '
        Me.lblLedgerName.AutoSize = True
        Me.lblLedgerName.Location = New System.Drawing.Point(225, 19)
        Me.lblLedgerName.Name = "lblLedgerName"
        Me.lblLedgerName.Size = New System.Drawing.Size(77, 13)
        Me.lblLedgerName.TabIndex = 1
        Me.lblLedgerName.Text = "Ledger Name :"
        '
        'txtLedgerName
        '
        Me.txtLedgerName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLedgerName.Location = New System.Drawing.Point(314, 16)
        Me.txtLedgerName.Name = "txtLedgerName"
        Me.txtLedgerName.Size = New System.Drawing.Size(200, 20)
        Me.txtLedgerName.TabIndex = 2
        '
        'lblAliasName
        '
        Me.lblAliasName.AutoSize = True
        Me.lblAliasName.Location = New System.Drawing.Point(225, 48)
        Me.lblAliasName.Name = "lblAliasName"
        Me.lblAliasName.Size = New System.Drawing.Size(67, 13)
        Me.lblAliasName.TabIndex = 3
        Me.lblAliasName.Text = "Alias Name :"
        '
        'txtAliasName
        '
        Me.txtAliasName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAliasName.Location = New System.Drawing.Point(314, 45)
        Me.txtAliasName.Name = "txtAliasName"
        Me.txtAliasName.Size = New System.Drawing.Size(200, 20)
        Me.txtAliasName.TabIndex = 4
        '
        'lblAccountGroup
        '
        Me.lblAccountGroup.AutoSize = True
        Me.lblAccountGroup.Location = New System.Drawing.Point(225, 77)
        Me.lblAccountGroup.Name = "lblAccountGroup"
        Me.lblAccountGroup.Size = New System.Drawing.Size(83, 13)
        Me.lblAccountGroup.TabIndex = 5
        Me.lblAccountGroup.Text = "Account Group :"
        '
        'cboAccountGroup
        '
        Me.cboAccountGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountGroup.FormattingEnabled = True
        Me.cboAccountGroup.Location = New System.Drawing.Point(314, 74)
        Me.cboAccountGroup.Name = "cboAccountGroup"
        Me.cboAccountGroup.Size = New System.Drawing.Size(200, 21)
        Me.cboAccountGroup.TabIndex = 6
        '
        'lblOpBalance
        '
        Me.lblOpBalance.AutoSize = True
        Me.lblOpBalance.Location = New System.Drawing.Point(225, 106)
        Me.lblOpBalance.Name = "lblOpBalance"
        Me.lblOpBalance.Size = New System.Drawing.Size(71, 13)
        Me.lblOpBalance.TabIndex = 7
        Me.lblOpBalance.Text = "Op. Balance :"
        '
        'txtOpBalance
        '
        Me.txtOpBalance.Location = New System.Drawing.Point(314, 103)
        Me.txtOpBalance.Name = "txtOpBalance"
        Me.txtOpBalance.Size = New System.Drawing.Size(100, 20)
        Me.txtOpBalance.TabIndex = 8
        Me.txtOpBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rdoDr
        '
        Me.rdoDr.AutoSize = True
        Me.rdoDr.Location = New System.Drawing.Point(424, 104)
        Me.rdoDr.Name = "rdoDr"
        Me.rdoDr.Size = New System.Drawing.Size(38, 17)
        Me.rdoDr.TabIndex = 9
        Me.rdoDr.Text = "Dr"
        Me.rdoDr.UseVisualStyleBackColor = True
        '
        'rdoCr
        '
        Me.rdoCr.AutoSize = True
        Me.rdoCr.Location = New System.Drawing.Point(468, 104)
        Me.rdoCr.Name = "rdoCr"
        Me.rdoCr.Size = New System.Drawing.Size(38, 17)
        Me.rdoCr.TabIndex = 10
        Me.rdoCr.Text = "Cr"
        Me.rdoCr.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Location = New System.Drawing.Point(277, 214)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 11
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(358, 214)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(439, 214)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 13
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
        'frmLedger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(526, 249)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.rdoCr)
        Me.Controls.Add(Me.rdoDr)
        Me.Controls.Add(Me.txtOpBalance)
        Me.Controls.Add(Me.lblOpBalance)
        Me.Controls.Add(Me.cboAccountGroup)
        Me.Controls.Add(Me.lblAccountGroup)
        Me.Controls.Add(Me.txtAliasName)
        Me.Controls.Add(Me.lblAliasName)
        Me.Controls.Add(Me.txtLedgerName)
        Me.Controls.Add(Me.lblLedgerName)
        Me.Controls.Add(Me.lstLedger)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmLedger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ledger"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstLedger As System.Windows.Forms.ListBox
    Friend WithEvents lblLedgerName As System.Windows.Forms.Label
    Friend WithEvents txtLedgerName As System.Windows.Forms.TextBox
    Friend WithEvents lblAliasName As System.Windows.Forms.Label
    Friend WithEvents txtAliasName As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountGroup As System.Windows.Forms.Label
    Friend WithEvents cboAccountGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblOpBalance As System.Windows.Forms.Label
    Friend WithEvents txtOpBalance As System.Windows.Forms.TextBox
    Friend WithEvents rdoDr As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCr As System.Windows.Forms.RadioButton
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
