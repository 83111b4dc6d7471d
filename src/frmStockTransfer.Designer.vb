<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockTransfer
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
        Me.lblVchNo = New System.Windows.Forms.Label
        Me.txtVchNo = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.lblFromCostCenter = New System.Windows.Forms.Label
        Me.cboFromCostCenter = New System.Windows.Forms.ComboBox
        Me.lblToCostCenter = New System.Windows.Forms.Label
        Me.cboToCostCenter = New System.Windows.Forms.ComboBox
        Me.grd = New FlexCell.Grid
        Me.lblTotalCaption = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblVchNo
        '
        Me.lblVchNo.AutoSize = True
        Me.lblVchNo.Location = New System.Drawing.Point(12, 16)
        Me.lblVchNo.Name = "lblVchNo"
        Me.lblVchNo.Size = New System.Drawing.Size(67, 13)
        Me.lblVchNo.TabIndex = 0
        Me.lblVchNo.Text = "Voucher No :"
        '
        'txtVchNo
        '
        Me.txtVchNo.Location = New System.Drawing.Point(85, 12)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.ReadOnly = True
        Me.txtVchNo.Size = New System.Drawing.Size(80, 20)
        Me.txtVchNo.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(190, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(36, 13)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date :"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(232, 12)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpDate.TabIndex = 3
        '
        'lblFromCostCenter
        '
        Me.lblFromCostCenter.AutoSize = True
        Me.lblFromCostCenter.Location = New System.Drawing.Point(350, 16)
        Me.lblFromCostCenter.Name = "lblFromCostCenter"
        Me.lblFromCostCenter.Size = New System.Drawing.Size(36, 13)
        Me.lblFromCostCenter.TabIndex = 4
        Me.lblFromCostCenter.Text = "From :"
        '
        'cboFromCostCenter
        '
        Me.cboFromCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFromCostCenter.FormattingEnabled = True
        Me.cboFromCostCenter.Location = New System.Drawing.Point(392, 12)
        Me.cboFromCostCenter.Name = "cboFromCostCenter"
        Me.cboFromCostCenter.Size = New System.Drawing.Size(150, 21)
        Me.cboFromCostCenter.TabIndex = 5
        '
        'lblToCostCenter
        '
        Me.lblToCostCenter.AutoSize = True
        Me.lblToCostCenter.Location = New System.Drawing.Point(560, 16)
        Me.lblToCostCenter.Name = "lblToCostCenter"
        Me.lblToCostCenter.Size = New System.Drawing.Size(26, 13)
        Me.lblToCostCenter.TabIndex = 6
        Me.lblToCostCenter.Text = "To :"
        '
        'cboToCostCenter
        '
        Me.cboToCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboToCostCenter.FormattingEnabled = True
        Me.cboToCostCenter.Location = New System.Drawing.Point(592, 12)
        Me.cboToCostCenter.Name = "cboToCostCenter"
        Me.cboToCostCenter.Size = New System.Drawing.Size(150, 21)
        Me.cboToCostCenter.TabIndex = 7
        '
        'grd
        '
        Me.grd.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.grd.Cols = 10
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(12, 44)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(836, 340)
        Me.grd.TabIndex = 8
        '
        'lblTotalCaption
        '
        Me.lblTotalCaption.AutoSize = True
        Me.lblTotalCaption.Location = New System.Drawing.Point(12, 398)
        Me.lblTotalCaption.Name = "lblTotalCaption"
        Me.lblTotalCaption.Size = New System.Drawing.Size(37, 13)
        Me.lblTotalCaption.TabIndex = 9
        Me.lblTotalCaption.Text = "Total :"
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.Location = New System.Drawing.Point(55, 396)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(120, 18)
        Me.lblTotal.TabIndex = 10
        Me.lblTotal.Text = "0.00"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(692, 392)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(773, 392)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmStockTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 428)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblTotalCaption)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.cboToCostCenter)
        Me.Controls.Add(Me.lblToCostCenter)
        Me.Controls.Add(Me.cboFromCostCenter)
        Me.Controls.Add(Me.lblFromCostCenter)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.lblVchNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmStockTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stock Transfer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVchNo As System.Windows.Forms.Label
    Friend WithEvents txtVchNo As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFromCostCenter As System.Windows.Forms.Label
    Friend WithEvents cboFromCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents lblToCostCenter As System.Windows.Forms.Label
    Friend WithEvents cboToCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents grd As FlexCell.Grid
    Friend WithEvents lblTotalCaption As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
