<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountGroup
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
        Me.lstAccountGroup = New System.Windows.Forms.ListBox()
        Me.lblAccountGroup = New System.Windows.Forms.Label()
        Me.txtAccountGroup = New System.Windows.Forms.TextBox()
        Me.lblNature = New System.Windows.Forms.Label()
        Me.cboNature = New System.Windows.Forms.ComboBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lstAccountGroup
        '
        Me.lstAccountGroup.FormattingEnabled = True
        Me.lstAccountGroup.Location = New System.Drawing.Point(12, 12)
        Me.lstAccountGroup.Name = "lstAccountGroup"
        Me.lstAccountGroup.Size = New System.Drawing.Size(200, 186)
        Me.lstAccountGroup.TabIndex = 0
        '
        'lblAccountGroup
        '
        Me.lblAccountGroup.AutoSize = True
        Me.lblAccountGroup.Location = New System.Drawing.Point(225, 19)
        Me.lblAccountGroup.Name = "lblAccountGroup"
        Me.lblAccountGroup.Size = New System.Drawing.Size(83, 13)
        Me.lblAccountGroup.TabIndex = 1
        Me.lblAccountGroup.Text = "Account Group :"
        '
        'txtAccountGroup
        '
        Me.txtAccountGroup.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccountGroup.Location = New System.Drawing.Point(314, 16)
        Me.txtAccountGroup.Name = "txtAccountGroup"
        Me.txtAccountGroup.Size = New System.Drawing.Size(180, 20)
        Me.txtAccountGroup.TabIndex = 2
        '
        'lblNature
        '
        Me.lblNature.AutoSize = True
        Me.lblNature.Location = New System.Drawing.Point(225, 48)
        Me.lblNature.Name = "lblNature"
        Me.lblNature.Size = New System.Drawing.Size(45, 13)
        Me.lblNature.TabIndex = 3
        Me.lblNature.Text = "Nature :"
        '
        'cboNature
        '
        Me.cboNature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNature.FormattingEnabled = True
        Me.cboNature.Location = New System.Drawing.Point(314, 45)
        Me.cboNature.Name = "cboNature"
        Me.cboNature.Size = New System.Drawing.Size(180, 21)
        Me.cboNature.TabIndex = 4
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Location = New System.Drawing.Point(257, 175)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 5
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(338, 175)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(419, 175)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 7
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
        'frmAccountGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(506, 210)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.cboNature)
        Me.Controls.Add(Me.lblNature)
        Me.Controls.Add(Me.txtAccountGroup)
        Me.Controls.Add(Me.lblAccountGroup)
        Me.Controls.Add(Me.lstAccountGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccountGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Account Group"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstAccountGroup As System.Windows.Forms.ListBox
    Friend WithEvents lblAccountGroup As System.Windows.Forms.Label
    Friend WithEvents txtAccountGroup As System.Windows.Forms.TextBox
    Friend WithEvents lblNature As System.Windows.Forms.Label
    Friend WithEvents cboNature As System.Windows.Forms.ComboBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
