<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBarcodePrint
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
        Me.dgvLabels = New System.Windows.Forms.DataGridView()
        Me.colBatchCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMRP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCopies = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgvLabels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvLabels
        '
        Me.dgvLabels.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBatchCode, Me.colItemName, Me.colMRP, Me.colCopies})
        Me.dgvLabels.AllowUserToDeleteRows = True
        Me.dgvLabels.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvLabels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLabels.Location = New System.Drawing.Point(12, 12)
        Me.dgvLabels.Name = "dgvLabels"
        Me.dgvLabels.RowHeadersWidth = 24
        Me.dgvLabels.Size = New System.Drawing.Size(560, 300)
        Me.dgvLabels.TabIndex = 0
        '
        'colBatchCode
        '
        Me.colBatchCode.HeaderText = "Batch Code"
        Me.colBatchCode.Name = "BatchCode"
        Me.colBatchCode.Width = 130
        '
        'colItemName
        '
        Me.colItemName.HeaderText = "Item Name"
        Me.colItemName.Name = "ItemName"
        Me.colItemName.ReadOnly = True
        Me.colItemName.Width = 230
        '
        'colMRP
        '
        Me.colMRP.HeaderText = "MRP"
        Me.colMRP.Name = "MRP"
        Me.colMRP.ReadOnly = True
        Me.colMRP.Width = 80
        '
        'colCopies
        '
        Me.colCopies.HeaderText = "Copies"
        Me.colCopies.Name = "Copies"
        Me.colCopies.Width = 70
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreview.Location = New System.Drawing.Point(254, 324)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 23)
        Me.btnPreview.TabIndex = 1
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        Me.ToolTip.SetToolTip(Me.btnPreview, "F5 To Preview")
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Location = New System.Drawing.Point(335, 324)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Location = New System.Drawing.Point(416, 324)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(497, 324)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        '
        'ToolTip
        '
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ShowAlways = True
        Me.ToolTip.ToolTipTitle = "Short Key"
        '
        'frmBarcodePrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 359)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.dgvLabels)
        Me.KeyPreview = True
        Me.Name = "frmBarcodePrint"
        Me.Text = "Barcode Print"
        CType(Me.dgvLabels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvLabels As System.Windows.Forms.DataGridView
    Friend WithEvents colBatchCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMRP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCopies As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
