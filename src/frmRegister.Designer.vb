<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegister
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
        Me.lblAuthCodeCaption = New System.Windows.Forms.Label()
        Me.txtAuthCode = New System.Windows.Forms.TextBox()
        Me.lblPKey = New System.Windows.Forms.Label()
        Me.txtPKey = New System.Windows.Forms.TextBox()
        Me.lblSKey = New System.Windows.Forms.Label()
        Me.txtSKey = New System.Windows.Forms.TextBox()
        Me.lblAC = New System.Windows.Forms.Label()
        Me.txtAC = New System.Windows.Forms.TextBox()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblAuthCodeCaption
        '
        Me.lblAuthCodeCaption.Location = New System.Drawing.Point(12, 28)
        Me.lblAuthCodeCaption.Name = "lblAuthCodeCaption"
        Me.lblAuthCodeCaption.Size = New System.Drawing.Size(110, 16)
        Me.lblAuthCodeCaption.TabIndex = 0
        Me.lblAuthCodeCaption.Text = "Authentication Code :"
        Me.lblAuthCodeCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAuthCode
        '
        Me.txtAuthCode.ReadOnly = True
        Me.txtAuthCode.TabStop = False
        Me.txtAuthCode.Location = New System.Drawing.Point(128, 25)
        Me.txtAuthCode.Name = "txtAuthCode"
        Me.txtAuthCode.Size = New System.Drawing.Size(220, 20)
        Me.txtAuthCode.TabIndex = 1
        '
        'lblPKey
        '
        Me.lblPKey.Location = New System.Drawing.Point(12, 57)
        Me.lblPKey.Name = "lblPKey"
        Me.lblPKey.Size = New System.Drawing.Size(110, 16)
        Me.lblPKey.TabIndex = 2
        Me.lblPKey.Text = "PKey :"
        Me.lblPKey.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPKey
        '
        Me.txtPKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPKey.MaxLength = 100
        Me.txtPKey.Location = New System.Drawing.Point(128, 54)
        Me.txtPKey.Name = "txtPKey"
        Me.txtPKey.Size = New System.Drawing.Size(220, 20)
        Me.txtPKey.TabIndex = 3
        '
        'lblSKey
        '
        Me.lblSKey.Location = New System.Drawing.Point(12, 86)
        Me.lblSKey.Name = "lblSKey"
        Me.lblSKey.Size = New System.Drawing.Size(110, 16)
        Me.lblSKey.TabIndex = 4
        Me.lblSKey.Text = "SKey :"
        Me.lblSKey.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSKey
        '
        Me.txtSKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSKey.MaxLength = 100
        Me.txtSKey.Location = New System.Drawing.Point(128, 83)
        Me.txtSKey.Name = "txtSKey"
        Me.txtSKey.Size = New System.Drawing.Size(220, 20)
        Me.txtSKey.TabIndex = 5
        '
        'lblAC
        '
        Me.lblAC.Location = New System.Drawing.Point(12, 115)
        Me.lblAC.Name = "lblAC"
        Me.lblAC.Size = New System.Drawing.Size(110, 16)
        Me.lblAC.TabIndex = 6
        Me.lblAC.Text = "AC :"
        Me.lblAC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAC
        '
        Me.txtAC.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAC.MaxLength = 100
        Me.txtAC.Location = New System.Drawing.Point(128, 112)
        Me.txtAC.Name = "txtAC"
        Me.txtAC.Size = New System.Drawing.Size(220, 20)
        Me.txtAC.TabIndex = 7
        '
        'btnRegister
        '
        Me.btnRegister.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRegister.Location = New System.Drawing.Point(192, 147)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(75, 23)
        Me.btnRegister.TabIndex = 8
        Me.btnRegister.Text = "Register"
        Me.ToolTip.SetToolTip(Me.btnRegister, "F2 To Save")
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(273, 147)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 9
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
        'frmRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(360, 182)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.txtAC)
        Me.Controls.Add(Me.lblAC)
        Me.Controls.Add(Me.txtSKey)
        Me.Controls.Add(Me.lblSKey)
        Me.Controls.Add(Me.txtPKey)
        Me.Controls.Add(Me.lblPKey)
        Me.Controls.Add(Me.txtAuthCode)
        Me.Controls.Add(Me.lblAuthCodeCaption)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmRegister"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Register"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAuthCodeCaption As System.Windows.Forms.Label
    Friend WithEvents txtAuthCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPKey As System.Windows.Forms.Label
    Friend WithEvents txtPKey As System.Windows.Forms.TextBox
    Friend WithEvents lblSKey As System.Windows.Forms.Label
    Friend WithEvents txtSKey As System.Windows.Forms.TextBox
    Friend WithEvents lblAC As System.Windows.Forms.Label
    Friend WithEvents txtAC As System.Windows.Forms.TextBox
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
