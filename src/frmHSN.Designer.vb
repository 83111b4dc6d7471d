<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHSN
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
        Me.lstHSN = New System.Windows.Forms.ListBox()
        Me.lblHSNCode = New System.Windows.Forms.Label()
        Me.txtHSNCode = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblGSTPer = New System.Windows.Forms.Label()
        Me.txtGSTPer = New System.Windows.Forms.TextBox()
        Me.lblCessPer = New System.Windows.Forms.Label()
        Me.txtCessPer = New System.Windows.Forms.TextBox()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.colFrom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGSTPer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstHSN
        '
        Me.lstHSN.FormattingEnabled = True
        Me.lstHSN.Location = New System.Drawing.Point(12, 12)
        Me.lstHSN.Name = "lstHSN"
        Me.lstHSN.Size = New System.Drawing.Size(150, 302)
        Me.lstHSN.TabIndex = 0
        '
        'lblHSNCode
        '
        Me.lblHSNCode.AutoSize = True
        Me.lblHSNCode.Location = New System.Drawing.Point(174, 18)
        Me.lblHSNCode.Name = "lblHSNCode"
        Me.lblHSNCode.Size = New System.Drawing.Size(60, 13)
        Me.lblHSNCode.TabIndex = 1
        Me.lblHSNCode.Text = "HSN Code :"
        '
        'txtHSNCode
        '
        Me.txtHSNCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtHSNCode.Location = New System.Drawing.Point(270, 15)
        Me.txtHSNCode.MaxLength = 20
        Me.txtHSNCode.Name = "txtHSNCode"
        Me.txtHSNCode.Size = New System.Drawing.Size(120, 20)
        Me.txtHSNCode.TabIndex = 2
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(174, 47)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(78, 13)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Text = "Description :"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(270, 44)
        Me.txtDescription.MaxLength = 250
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(200, 20)
        Me.txtDescription.TabIndex = 4
        '
        'lblGSTPer
        '
        Me.lblGSTPer.AutoSize = True
        Me.lblGSTPer.Location = New System.Drawing.Point(174, 76)
        Me.lblGSTPer.Name = "lblGSTPer"
        Me.lblGSTPer.Size = New System.Drawing.Size(42, 13)
        Me.lblGSTPer.TabIndex = 5
        Me.lblGSTPer.Text = "GST % :"
        '
        'txtGSTPer
        '
        Me.txtGSTPer.Location = New System.Drawing.Point(270, 73)
        Me.txtGSTPer.MaxLength = 10
        Me.txtGSTPer.Name = "txtGSTPer"
        Me.txtGSTPer.Size = New System.Drawing.Size(60, 20)
        Me.txtGSTPer.TabIndex = 6
        '
        'lblCessPer
        '
        Me.lblCessPer.AutoSize = True
        Me.lblCessPer.Location = New System.Drawing.Point(174, 105)
        Me.lblCessPer.Name = "lblCessPer"
        Me.lblCessPer.Size = New System.Drawing.Size(48, 13)
        Me.lblCessPer.TabIndex = 7
        Me.lblCessPer.Text = "Cess % :"
        '
        'txtCessPer
        '
        Me.txtCessPer.Location = New System.Drawing.Point(270, 102)
        Me.txtCessPer.MaxLength = 10
        Me.txtCessPer.Name = "txtCessPer"
        Me.txtCessPer.Size = New System.Drawing.Size(60, 20)
        Me.txtCessPer.TabIndex = 8
        '
        'dgv
        '
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFrom, Me.colTo, Me.colGSTPer})
        Me.dgv.Location = New System.Drawing.Point(174, 131)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.RowHeadersVisible = False
        Me.dgv.Size = New System.Drawing.Size(296, 150)
        Me.dgv.TabIndex = 9
        '
        'colFrom
        '
        Me.colFrom.HeaderText = "Rate From"
        Me.colFrom.Name = "colFrom"
        Me.colFrom.Width = 90
        '
        'colTo
        '
        Me.colTo.HeaderText = "Rate To"
        Me.colTo.Name = "colTo"
        Me.colTo.Width = 90
        '
        'colGSTPer
        '
        Me.colGSTPer.HeaderText = "GST %"
        Me.colGSTPer.Name = "colGSTPer"
        Me.colGSTPer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Location = New System.Drawing.Point(233, 291)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 10
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(314, 291)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(395, 291)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 12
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
        'frmHSN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 326)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.txtCessPer)
        Me.Controls.Add(Me.lblCessPer)
        Me.Controls.Add(Me.txtGSTPer)
        Me.Controls.Add(Me.lblGSTPer)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtHSNCode)
        Me.Controls.Add(Me.lblHSNCode)
        Me.Controls.Add(Me.lstHSN)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmHSN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "HSN Code"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstHSN As System.Windows.Forms.ListBox
    Friend WithEvents lblHSNCode As System.Windows.Forms.Label
    Friend WithEvents txtHSNCode As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblGSTPer As System.Windows.Forms.Label
    Friend WithEvents txtGSTPer As System.Windows.Forms.TextBox
    Friend WithEvents lblCessPer As System.Windows.Forms.Label
    Friend WithEvents txtCessPer As System.Windows.Forms.TextBox
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents colFrom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGSTPer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
