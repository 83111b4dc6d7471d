<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEwayBill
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
        Me.lblBill = New System.Windows.Forms.Label()
        Me.cboBill = New System.Windows.Forms.ComboBox()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.lblGSTIN = New System.Windows.Forms.Label()
        Me.lblGSTINNo = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblBillAmt = New System.Windows.Forms.Label()
        Me.lblVehicleNo = New System.Windows.Forms.Label()
        Me.txtVehicleNo = New System.Windows.Forms.TextBox()
        Me.lblTransMode = New System.Windows.Forms.Label()
        Me.txtTransMode = New System.Windows.Forms.TextBox()
        Me.dgvItems = New System.Windows.Forms.DataGridView()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBill
        '
        Me.lblBill.AutoSize = True
        Me.lblBill.Location = New System.Drawing.Point(12, 15)
        Me.lblBill.Name = "lblBill"
        Me.lblBill.TabIndex = 0
        Me.lblBill.Text = "Sales Bill :"
        '
        'cboBill
        '
        Me.cboBill.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBill.Location = New System.Drawing.Point(100, 12)
        Me.cboBill.Name = "cboBill"
        Me.cboBill.Size = New System.Drawing.Size(480, 21)
        Me.cboBill.TabIndex = 1
        '
        'btnShow
        '
        Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShow.Location = New System.Drawing.Point(586, 11)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 23)
        Me.btnShow.TabIndex = 2
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Location = New System.Drawing.Point(12, 44)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.TabIndex = 3
        Me.lblParty.Text = "Party :"
        '
        'lblPartyName
        '
        Me.lblPartyName.Location = New System.Drawing.Point(100, 44)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.Size = New System.Drawing.Size(250, 13)
        Me.lblPartyName.TabIndex = 4
        '
        'lblGSTIN
        '
        Me.lblGSTIN.AutoSize = True
        Me.lblGSTIN.Location = New System.Drawing.Point(360, 44)
        Me.lblGSTIN.Name = "lblGSTIN"
        Me.lblGSTIN.TabIndex = 5
        Me.lblGSTIN.Text = "GSTIN :"
        '
        'lblGSTINNo
        '
        Me.lblGSTINNo.Location = New System.Drawing.Point(420, 44)
        Me.lblGSTINNo.Name = "lblGSTINNo"
        Me.lblGSTINNo.Size = New System.Drawing.Size(160, 13)
        Me.lblGSTINNo.TabIndex = 6
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(12, 68)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.TabIndex = 7
        Me.lblAmount.Text = "Bill Amount :"
        '
        'lblBillAmt
        '
        Me.lblBillAmt.Location = New System.Drawing.Point(100, 68)
        Me.lblBillAmt.Name = "lblBillAmt"
        Me.lblBillAmt.Size = New System.Drawing.Size(120, 13)
        Me.lblBillAmt.TabIndex = 8
        '
        'lblVehicleNo
        '
        Me.lblVehicleNo.AutoSize = True
        Me.lblVehicleNo.Location = New System.Drawing.Point(12, 94)
        Me.lblVehicleNo.Name = "lblVehicleNo"
        Me.lblVehicleNo.TabIndex = 9
        Me.lblVehicleNo.Text = "Vehicle No :"
        '
        'txtVehicleNo
        '
        Me.txtVehicleNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVehicleNo.Location = New System.Drawing.Point(100, 91)
        Me.txtVehicleNo.Name = "txtVehicleNo"
        Me.txtVehicleNo.Size = New System.Drawing.Size(150, 20)
        Me.txtVehicleNo.TabIndex = 10
        '
        'lblTransMode
        '
        Me.lblTransMode.AutoSize = True
        Me.lblTransMode.Location = New System.Drawing.Point(270, 94)
        Me.lblTransMode.Name = "lblTransMode"
        Me.lblTransMode.TabIndex = 11
        Me.lblTransMode.Text = "Transport Mode :"
        '
        'txtTransMode
        '
        Me.txtTransMode.Location = New System.Drawing.Point(370, 91)
        Me.txtTransMode.Name = "txtTransMode"
        Me.txtTransMode.Size = New System.Drawing.Size(150, 20)
        Me.txtTransMode.TabIndex = 12
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToAddRows = False
        Me.dgvItems.AllowUserToDeleteRows = False
        Me.dgvItems.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItems.Location = New System.Drawing.Point(12, 120)
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.ReadOnly = True
        Me.dgvItems.RowHeadersWidth = 24
        Me.dgvItems.Size = New System.Drawing.Size(649, 220)
        Me.dgvItems.TabIndex = 13
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(12, 353)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.TabIndex = 14
        Me.lblFile.Text = "JSON File :"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(100, 350)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(448, 20)
        Me.txtFile.TabIndex = 15
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Location = New System.Drawing.Point(552, 349)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 22)
        Me.btnBrowse.TabIndex = 16
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(505, 380)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 17
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(586, 380)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 18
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
        'frmEwayBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(673, 415)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.dgvItems)
        Me.Controls.Add(Me.txtTransMode)
        Me.Controls.Add(Me.lblTransMode)
        Me.Controls.Add(Me.txtVehicleNo)
        Me.Controls.Add(Me.lblVehicleNo)
        Me.Controls.Add(Me.lblBillAmt)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblGSTINNo)
        Me.Controls.Add(Me.lblGSTIN)
        Me.Controls.Add(Me.lblPartyName)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.cboBill)
        Me.Controls.Add(Me.lblBill)
        Me.KeyPreview = True
        Me.Name = "frmEwayBill"
        Me.Text = "E - Way Bill"
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBill As System.Windows.Forms.Label
    Friend WithEvents cboBill As System.Windows.Forms.ComboBox
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents lblPartyName As System.Windows.Forms.Label
    Friend WithEvents lblGSTIN As System.Windows.Forms.Label
    Friend WithEvents lblGSTINNo As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblBillAmt As System.Windows.Forms.Label
    Friend WithEvents lblVehicleNo As System.Windows.Forms.Label
    Friend WithEvents txtVehicleNo As System.Windows.Forms.TextBox
    Friend WithEvents lblTransMode As System.Windows.Forms.Label
    Friend WithEvents txtTransMode As System.Windows.Forms.TextBox
    Friend WithEvents dgvItems As System.Windows.Forms.DataGridView
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
