<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditDesk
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
        Me.lblPrevBalance1 = New System.Windows.Forms.Label()
        Me.lblPrevBalance = New System.Windows.Forms.Label()
        Me.lblQuickReceipt = New System.Windows.Forms.Label()
        Me.txtQuickReceipt = New System.Windows.Forms.TextBox()
        Me.lblNewBalance1 = New System.Windows.Forms.Label()
        Me.lblNewBalance = New System.Windows.Forms.Label()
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
        Me.lblBillAmount.Location = New System.Drawing.Point(120, 14)
        Me.lblBillAmount.Name = "lblBillAmount"
        Me.lblBillAmount.Size = New System.Drawing.Size(150, 28)
        Me.lblBillAmount.TabIndex = 1
        Me.lblBillAmount.Text = "0.00"
        Me.lblBillAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPrevBalance1
        '
        Me.lblPrevBalance1.AutoSize = True
        Me.lblPrevBalance1.Location = New System.Drawing.Point(20, 58)
        Me.lblPrevBalance1.Name = "lblPrevBalance1"
        Me.lblPrevBalance1.Size = New System.Drawing.Size(93, 13)
        Me.lblPrevBalance1.TabIndex = 2
        Me.lblPrevBalance1.Text = "Previous Balance :"
        '
        'lblPrevBalance
        '
        Me.lblPrevBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrevBalance.Location = New System.Drawing.Point(120, 54)
        Me.lblPrevBalance.Name = "lblPrevBalance"
        Me.lblPrevBalance.Size = New System.Drawing.Size(150, 20)
        Me.lblPrevBalance.TabIndex = 3
        Me.lblPrevBalance.Text = "0.00"
        Me.lblPrevBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQuickReceipt
        '
        Me.lblQuickReceipt.AutoSize = True
        Me.lblQuickReceipt.Location = New System.Drawing.Point(20, 88)
        Me.lblQuickReceipt.Name = "lblQuickReceipt"
        Me.lblQuickReceipt.Size = New System.Drawing.Size(80, 13)
        Me.lblQuickReceipt.TabIndex = 4
        Me.lblQuickReceipt.Text = "Quick Receipt :"
        '
        'txtQuickReceipt
        '
        Me.txtQuickReceipt.Location = New System.Drawing.Point(120, 85)
        Me.txtQuickReceipt.Name = "txtQuickReceipt"
        Me.txtQuickReceipt.Size = New System.Drawing.Size(150, 20)
        Me.txtQuickReceipt.TabIndex = 5
        Me.txtQuickReceipt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNewBalance1
        '
        Me.lblNewBalance1.AutoSize = True
        Me.lblNewBalance1.Location = New System.Drawing.Point(20, 124)
        Me.lblNewBalance1.Name = "lblNewBalance1"
        Me.lblNewBalance1.Size = New System.Drawing.Size(77, 13)
        Me.lblNewBalance1.TabIndex = 6
        Me.lblNewBalance1.Text = "New Balance :"
        '
        'lblNewBalance
        '
        Me.lblNewBalance.BackColor = System.Drawing.Color.Black
        Me.lblNewBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblNewBalance.ForeColor = System.Drawing.Color.Yellow
        Me.lblNewBalance.Location = New System.Drawing.Point(120, 116)
        Me.lblNewBalance.Name = "lblNewBalance"
        Me.lblNewBalance.Size = New System.Drawing.Size(150, 28)
        Me.lblNewBalance.TabIndex = 7
        Me.lblNewBalance.Text = "0.00"
        Me.lblNewBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(120, 160)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.ToolTip.SetToolTip(Me.btnOK, "Enter To Save the Bill")
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(201, 160)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 9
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
        'frmCreditDesk
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(296, 200)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblNewBalance)
        Me.Controls.Add(Me.lblNewBalance1)
        Me.Controls.Add(Me.txtQuickReceipt)
        Me.Controls.Add(Me.lblQuickReceipt)
        Me.Controls.Add(Me.lblPrevBalance)
        Me.Controls.Add(Me.lblPrevBalance1)
        Me.Controls.Add(Me.lblBillAmount)
        Me.Controls.Add(Me.lblBillAmount1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreditDesk"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Credit Desk"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBillAmount1 As System.Windows.Forms.Label
    Friend WithEvents lblBillAmount As System.Windows.Forms.Label
    Friend WithEvents lblPrevBalance1 As System.Windows.Forms.Label
    Friend WithEvents lblPrevBalance As System.Windows.Forms.Label
    Friend WithEvents lblQuickReceipt As System.Windows.Forms.Label
    Friend WithEvents txtQuickReceipt As System.Windows.Forms.TextBox
    Friend WithEvents lblNewBalance1 As System.Windows.Forms.Label
    Friend WithEvents lblNewBalance As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
