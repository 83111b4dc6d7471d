<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOffer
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
        Me.lstOffer = New System.Windows.Forms.ListBox()
        Me.lblOfferType = New System.Windows.Forms.Label()
        Me.cboOfferType = New System.Windows.Forms.ComboBox()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.cboItem = New System.Windows.Forms.ComboBox()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.lblFree = New System.Windows.Forms.Label()
        Me.txtFree = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblOfferItem = New System.Windows.Forms.Label()
        Me.cboOfferItem = New System.Windows.Forms.ComboBox()
        Me.lblBatchCode = New System.Windows.Forms.Label()
        Me.cboBatchCode = New System.Windows.Forms.ComboBox()
        Me.lblOfferFree = New System.Windows.Forms.Label()
        Me.txtOfferFree = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.colOfferItemId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOfferItemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBatchCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFree = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstOffer
        '
        Me.lstOffer.FormattingEnabled = True
        Me.lstOffer.Location = New System.Drawing.Point(12, 12)
        Me.lstOffer.Name = "lstOffer"
        Me.lstOffer.Size = New System.Drawing.Size(150, 407)
        Me.lstOffer.TabIndex = 0
        '
        'lblOfferType
        '
        Me.lblOfferType.AutoSize = True
        Me.lblOfferType.Location = New System.Drawing.Point(174, 18)
        Me.lblOfferType.Name = "lblOfferType"
        Me.lblOfferType.Size = New System.Drawing.Size(72, 13)
        Me.lblOfferType.TabIndex = 1
        Me.lblOfferType.Text = "Offer Type :"
        '
        'cboOfferType
        '
        Me.cboOfferType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOfferType.FormattingEnabled = True
        Me.cboOfferType.Items.AddRange(New Object() {"Same Item", "Other Item"})
        Me.cboOfferType.Location = New System.Drawing.Point(270, 15)
        Me.cboOfferType.Name = "cboOfferType"
        Me.cboOfferType.Size = New System.Drawing.Size(120, 21)
        Me.cboOfferType.TabIndex = 2
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Location = New System.Drawing.Point(174, 47)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(36, 13)
        Me.lblItem.TabIndex = 3
        Me.lblItem.Text = "Item :"
        '
        'cboItem
        '
        Me.cboItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItem.FormattingEnabled = True
        Me.cboItem.Location = New System.Drawing.Point(270, 44)
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(200, 21)
        Me.cboItem.TabIndex = 4
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Location = New System.Drawing.Point(174, 76)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(30, 13)
        Me.lblQty.TabIndex = 5
        Me.lblQty.Text = "Qty :"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(270, 73)
        Me.txtQty.MaxLength = 10
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(60, 20)
        Me.txtQty.TabIndex = 6
        '
        'lblFree
        '
        Me.lblFree.AutoSize = True
        Me.lblFree.Location = New System.Drawing.Point(174, 105)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(36, 13)
        Me.lblFree.TabIndex = 7
        Me.lblFree.Text = "Free :"
        '
        'txtFree
        '
        Me.txtFree.Location = New System.Drawing.Point(270, 102)
        Me.txtFree.MaxLength = 10
        Me.txtFree.Name = "txtFree"
        Me.txtFree.Size = New System.Drawing.Size(60, 20)
        Me.txtFree.TabIndex = 8
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(174, 134)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(72, 13)
        Me.lblStartDate.TabIndex = 9
        Me.lblStartDate.Text = "Start Date :"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(270, 131)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpStartDate.TabIndex = 10
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(174, 163)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(60, 13)
        Me.lblEndDate.TabIndex = 11
        Me.lblEndDate.Text = "End Date :"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(270, 160)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpEndDate.TabIndex = 12
        '
        'lblOfferItem
        '
        Me.lblOfferItem.AutoSize = True
        Me.lblOfferItem.Location = New System.Drawing.Point(174, 192)
        Me.lblOfferItem.Name = "lblOfferItem"
        Me.lblOfferItem.Size = New System.Drawing.Size(66, 13)
        Me.lblOfferItem.TabIndex = 13
        Me.lblOfferItem.Text = "Free Item :"
        '
        'cboOfferItem
        '
        Me.cboOfferItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOfferItem.FormattingEnabled = True
        Me.cboOfferItem.Location = New System.Drawing.Point(270, 189)
        Me.cboOfferItem.Name = "cboOfferItem"
        Me.cboOfferItem.Size = New System.Drawing.Size(200, 21)
        Me.cboOfferItem.TabIndex = 14
        '
        'lblBatchCode
        '
        Me.lblBatchCode.AutoSize = True
        Me.lblBatchCode.Location = New System.Drawing.Point(174, 221)
        Me.lblBatchCode.Name = "lblBatchCode"
        Me.lblBatchCode.Size = New System.Drawing.Size(42, 13)
        Me.lblBatchCode.TabIndex = 15
        Me.lblBatchCode.Text = "Batch :"
        '
        'cboBatchCode
        '
        Me.cboBatchCode.FormattingEnabled = True
        Me.cboBatchCode.Location = New System.Drawing.Point(270, 218)
        Me.cboBatchCode.MaxLength = 50
        Me.cboBatchCode.Name = "cboBatchCode"
        Me.cboBatchCode.Size = New System.Drawing.Size(120, 21)
        Me.cboBatchCode.TabIndex = 16
        '
        'lblOfferFree
        '
        Me.lblOfferFree.AutoSize = True
        Me.lblOfferFree.Location = New System.Drawing.Point(174, 250)
        Me.lblOfferFree.Name = "lblOfferFree"
        Me.lblOfferFree.Size = New System.Drawing.Size(60, 13)
        Me.lblOfferFree.TabIndex = 17
        Me.lblOfferFree.Text = "Free Qty :"
        '
        'txtOfferFree
        '
        Me.txtOfferFree.Location = New System.Drawing.Point(270, 247)
        Me.txtOfferFree.MaxLength = 10
        Me.txtOfferFree.Name = "txtOfferFree"
        Me.txtOfferFree.Size = New System.Drawing.Size(60, 20)
        Me.txtOfferFree.TabIndex = 18
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(340, 246)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(60, 23)
        Me.btnAdd.TabIndex = 25
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Location = New System.Drawing.Point(405, 246)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(65, 23)
        Me.btnRemove.TabIndex = 26
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOfferItemId, Me.colOfferItemName, Me.colBatchCode, Me.colFree})
        Me.dgv.Location = New System.Drawing.Point(174, 276)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.RowHeadersVisible = False
        Me.dgv.Size = New System.Drawing.Size(296, 110)
        Me.dgv.TabIndex = 27
        '
        'colOfferItemId
        '
        Me.colOfferItemId.HeaderText = "ItemID"
        Me.colOfferItemId.Name = "colOfferItemId"
        Me.colOfferItemId.Visible = False
        Me.colOfferItemId.Width = 50
        '
        'colOfferItemName
        '
        Me.colOfferItemName.HeaderText = "Free Item"
        Me.colOfferItemName.Name = "colOfferItemName"
        Me.colOfferItemName.ReadOnly = True
        Me.colOfferItemName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'colBatchCode
        '
        Me.colBatchCode.HeaderText = "Batch"
        Me.colBatchCode.Name = "colBatchCode"
        Me.colBatchCode.ReadOnly = True
        Me.colBatchCode.Width = 90
        '
        'colFree
        '
        Me.colFree.HeaderText = "Free"
        Me.colFree.Name = "colFree"
        Me.colFree.ReadOnly = True
        Me.colFree.Width = 60
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Location = New System.Drawing.Point(233, 396)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 28
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(314, 396)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 29
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(395, 396)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 30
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
        'frmOffer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 431)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtOfferFree)
        Me.Controls.Add(Me.lblOfferFree)
        Me.Controls.Add(Me.cboBatchCode)
        Me.Controls.Add(Me.lblBatchCode)
        Me.Controls.Add(Me.cboOfferItem)
        Me.Controls.Add(Me.lblOfferItem)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.txtFree)
        Me.Controls.Add(Me.lblFree)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.cboItem)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.cboOfferType)
        Me.Controls.Add(Me.lblOfferType)
        Me.Controls.Add(Me.lstOffer)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmOffer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Item Offer"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstOffer As System.Windows.Forms.ListBox
    Friend WithEvents lblOfferType As System.Windows.Forms.Label
    Friend WithEvents cboOfferType As System.Windows.Forms.ComboBox
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents cboItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents lblFree As System.Windows.Forms.Label
    Friend WithEvents txtFree As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblOfferItem As System.Windows.Forms.Label
    Friend WithEvents cboOfferItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblBatchCode As System.Windows.Forms.Label
    Friend WithEvents cboBatchCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblOfferFree As System.Windows.Forms.Label
    Friend WithEvents txtOfferFree As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents colOfferItemId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOfferItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBatchCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFree As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
