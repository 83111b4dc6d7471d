<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCashDesk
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
        Me.lblBillAmount1 = New System.Windows.Forms.Label()
        Me.lblBillAmount = New System.Windows.Forms.Label()
        Me.lblCash = New System.Windows.Forms.Label()
        Me.txtCash = New System.Windows.Forms.TextBox()
        Me.lblCard = New System.Windows.Forms.Label()
        Me.txtCardAmount = New System.Windows.Forms.TextBox()
        Me.cboBank = New System.Windows.Forms.ComboBox()
        Me.lblUPI = New System.Windows.Forms.Label()
        Me.txtUPIAmount = New System.Windows.Forms.TextBox()
        Me.cboUPIBank = New System.Windows.Forms.ComboBox()
        Me.lblBalance1 = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblBillAmount1
        '
        Me.lblBillAmount1.AutoSize = True
        Me.lblBillAmount1.Location = New System.Drawing.Point(20, 22)
        Me.lblBillAmount1.Name = "lblBillAmount1"
        Me.lblBillAmount1.Size = New System.Drawing.Size(68, 13)
        Me.lblBillAmount1.TabIndex = 0
        Me.lblBillAmount1.Text = "Bill Amount :"
        '
        'lblBillAmount
        '
        Me.lblBillAmount.BackColor = System.Drawing.Color.Black
        Me.lblBillAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblBillAmount.ForeColor = System.Drawing.Color.Lime
        Me.lblBillAmount.Location = New System.Drawing.Point(100, 14)
        Me.lblBillAmount.Name = "lblBillAmount"
        Me.lblBillAmount.Size = New System.Drawing.Size(150, 28)
        Me.lblBillAmount.TabIndex = 1
        Me.lblBillAmount.Text = "0.00"
        Me.lblBillAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCash
        '
        Me.lblCash.AutoSize = True
        Me.lblCash.Location = New System.Drawing.Point(20, 60)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Size = New System.Drawing.Size(37, 13)
        Me.lblCash.TabIndex = 2
        Me.lblCash.Text = "Cash :"
        '
        'txtCash
        '
        Me.txtCash.Location = New System.Drawing.Point(100, 57)
        Me.txtCash.Name = "txtCash"
        Me.txtCash.Size = New System.Drawing.Size(150, 20)
        Me.txtCash.TabIndex = 3
        Me.txtCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCard
        '
        Me.lblCard.AutoSize = True
        Me.lblCard.Location = New System.Drawing.Point(20, 90)
        Me.lblCard.Name = "lblCard"
        Me.lblCard.Size = New System.Drawing.Size(35, 13)
        Me.lblCard.TabIndex = 4
        Me.lblCard.Text = "Card :"
        '
        'txtCardAmount
        '
        Me.txtCardAmount.Location = New System.Drawing.Point(100, 87)
        Me.txtCardAmount.Name = "txtCardAmount"
        Me.txtCardAmount.Size = New System.Drawing.Size(150, 20)
        Me.txtCardAmount.TabIndex = 5
        Me.txtCardAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboBank
        '
        Me.cboBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBank.Location = New System.Drawing.Point(256, 87)
        Me.cboBank.Name = "cboBank"
        Me.cboBank.Size = New System.Drawing.Size(130, 21)
        Me.cboBank.TabIndex = 6
        '
        'lblUPI
        '
        Me.lblUPI.AutoSize = True
        Me.lblUPI.Location = New System.Drawing.Point(20, 120)
        Me.lblUPI.Name = "lblUPI"
        Me.lblUPI.Size = New System.Drawing.Size(31, 13)
        Me.lblUPI.TabIndex = 7
        Me.lblUPI.Text = "UPI :"
        '
        'txtUPIAmount
        '
        Me.txtUPIAmount.Location = New System.Drawing.Point(100, 117)
        Me.txtUPIAmount.Name = "txtUPIAmount"
        Me.txtUPIAmount.Size = New System.Drawing.Size(150, 20)
        Me.txtUPIAmount.TabIndex = 8
        Me.txtUPIAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboUPIBank
        '
        Me.cboUPIBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUPIBank.Location = New System.Drawing.Point(256, 117)
        Me.cboUPIBank.Name = "cboUPIBank"
        Me.cboUPIBank.Size = New System.Drawing.Size(130, 21)
        Me.cboUPIBank.TabIndex = 9
        '
        'lblBalance1
        '
        Me.lblBalance1.AutoSize = True
        Me.lblBalance1.Location = New System.Drawing.Point(20, 158)
        Me.lblBalance1.Name = "lblBalance1"
        Me.lblBalance1.Size = New System.Drawing.Size(52, 13)
        Me.lblBalance1.TabIndex = 10
        Me.lblBalance1.Text = "Balance :"
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.Black
        Me.lblBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblBalance.ForeColor = System.Drawing.Color.Yellow
        Me.lblBalance.Location = New System.Drawing.Point(100, 150)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(150, 28)
        Me.lblBalance.TabIndex = 11
        Me.lblBalance.Text = "0.00"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(100, 196)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        Me.ToolTip.SetToolTip(Me.btnOK, "Enter To Save the Bill")
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(181, 196)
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
        'frmCashDesk
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(404, 236)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.lblBalance1)
        Me.Controls.Add(Me.cboUPIBank)
        Me.Controls.Add(Me.txtUPIAmount)
        Me.Controls.Add(Me.lblUPI)
        Me.Controls.Add(Me.cboBank)
        Me.Controls.Add(Me.txtCardAmount)
        Me.Controls.Add(Me.lblCard)
        Me.Controls.Add(Me.txtCash)
        Me.Controls.Add(Me.lblCash)
        Me.Controls.Add(Me.lblBillAmount)
        Me.Controls.Add(Me.lblBillAmount1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCashDesk"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cash Desk"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBillAmount1 As System.Windows.Forms.Label
    Friend WithEvents lblBillAmount As System.Windows.Forms.Label
    Friend WithEvents lblCash As System.Windows.Forms.Label
    Friend WithEvents txtCash As System.Windows.Forms.TextBox
    Friend WithEvents lblCard As System.Windows.Forms.Label
    Friend WithEvents txtCardAmount As System.Windows.Forms.TextBox
    Friend WithEvents cboBank As System.Windows.Forms.ComboBox
    Friend WithEvents lblUPI As System.Windows.Forms.Label
    Friend WithEvents txtUPIAmount As System.Windows.Forms.TextBox
    Friend WithEvents cboUPIBank As System.Windows.Forms.ComboBox
    Friend WithEvents lblBalance1 As System.Windows.Forms.Label
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
