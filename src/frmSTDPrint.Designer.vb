<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSTDPrint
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
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.pnlDesign = New System.Windows.Forms.Panel()
        Me.dgvLayout = New System.Windows.Forms.DataGridView()
        Me.lblLayout = New System.Windows.Forms.Label()
        Me.pnlPage = New System.Windows.Forms.Panel()
        Me.pd = New System.Drawing.Printing.PrintDocument()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.pnlDesign.SuspendLayout()
        CType(Me.dgvLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblTemplate)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Controls.Add(Me.btnSave)
        Me.pnlTop.Controls.Add(Me.btnPrint)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1180, 36)
        Me.pnlTop.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Location = New System.Drawing.Point(8, 6)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "Print"
        Me.ToolTip.SetToolTip(Me.btnPrint, "Ctrl+P To Print")
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(89, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "Save the Layout")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(170, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Location = New System.Drawing.Point(256, 11)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(0, 13)
        Me.lblTemplate.TabIndex = 3
        '
        'pnlDesign
        '
        Me.pnlDesign.Controls.Add(Me.dgvLayout)
        Me.pnlDesign.Controls.Add(Me.lblLayout)
        Me.pnlDesign.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDesign.Location = New System.Drawing.Point(0, 36)
        Me.pnlDesign.Name = "pnlDesign"
        Me.pnlDesign.Size = New System.Drawing.Size(290, 684)
        Me.pnlDesign.TabIndex = 1
        '
        'lblLayout
        '
        Me.lblLayout.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLayout.Location = New System.Drawing.Point(0, 0)
        Me.lblLayout.Name = "lblLayout"
        Me.lblLayout.Size = New System.Drawing.Size(290, 20)
        Me.lblLayout.TabIndex = 0
        Me.lblLayout.Text = "Columns (Field = the voucher's column heading) :"
        '
        'dgvLayout
        '
        Me.dgvLayout.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvLayout.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLayout.Location = New System.Drawing.Point(0, 20)
        Me.dgvLayout.Name = "dgvLayout"
        Me.dgvLayout.RowHeadersWidth = 24
        Me.dgvLayout.Size = New System.Drawing.Size(290, 664)
        Me.dgvLayout.TabIndex = 1
        '
        'pnlPage
        '
        Me.pnlPage.AutoScroll = True
        Me.pnlPage.BackColor = System.Drawing.Color.Gray
        Me.pnlPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPage.Location = New System.Drawing.Point(290, 36)
        Me.pnlPage.Name = "pnlPage"
        Me.pnlPage.Size = New System.Drawing.Size(890, 684)
        Me.pnlPage.TabIndex = 2
        '
        'pd
        '
        Me.pd.DocumentName = "Bill"
        '
        'ToolTip
        '
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ShowAlways = True
        Me.ToolTip.ToolTipTitle = "Short Key"
        '
        'frmSTDPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1180, 720)
        Me.Controls.Add(Me.pnlPage)
        Me.Controls.Add(Me.pnlDesign)
        Me.Controls.Add(Me.pnlTop)
        Me.ForeColor = System.Drawing.Color.Black
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmSTDPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlDesign.ResumeLayout(False)
        CType(Me.dgvLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents pnlDesign As System.Windows.Forms.Panel
    Friend WithEvents lblLayout As System.Windows.Forms.Label
    Friend WithEvents dgvLayout As System.Windows.Forms.DataGridView
    Friend WithEvents pnlPage As System.Windows.Forms.Panel
    Friend WithEvents pd As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
