<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEOY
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEOY))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.dtpFyStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dtpFyEndDate = New System.Windows.Forms.DateTimePicker()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.txtNewCompanyCode = New System.Windows.Forms.TextBox()
        Me.txtCompanyCode = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtFySDate = New System.Windows.Forms.TextBox()
        Me.txtFyEDate = New System.Windows.Forms.TextBox()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chkSplitData = New System.Windows.Forms.CheckBox()
        Me.dtpSplitDate = New System.Windows.Forms.DateTimePicker()
        Me.pb2 = New System.Windows.Forms.ProgressBar()
        Me.pbar = New System.Windows.Forms.ProgressBar()
        Me.chkAvoidNegativeBatch = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(274, 303)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 27)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(145, 303)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(85, 27)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Text = "Year End"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'dtpFyStartDate
        '
        Me.dtpFyStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFyStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFyStartDate.Location = New System.Drawing.Point(83, 137)
        Me.dtpFyStartDate.Name = "dtpFyStartDate"
        Me.dtpFyStartDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpFyStartDate.TabIndex = 6
        Me.dtpFyStartDate.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(200, 121)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 13)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Ending :"
        '
        'dtpFyEndDate
        '
        Me.dtpFyEndDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFyEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFyEndDate.Location = New System.Drawing.Point(202, 137)
        Me.dtpFyEndDate.Name = "dtpFyEndDate"
        Me.dtpFyEndDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpFyEndDate.TabIndex = 8
        Me.dtpFyEndDate.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(81, 121)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(49, 13)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Starting :"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(23, 38)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.ReadOnly = True
        Me.txtCompanyName.Size = New System.Drawing.Size(220, 20)
        Me.txtCompanyName.TabIndex = 0
        '
        'txtNewCompanyCode
        '
        Me.txtNewCompanyCode.Location = New System.Drawing.Point(83, 166)
        Me.txtNewCompanyCode.Name = "txtNewCompanyCode"
        Me.txtNewCompanyCode.Size = New System.Drawing.Size(220, 20)
        Me.txtNewCompanyCode.TabIndex = 9
        '
        'txtCompanyCode
        '
        Me.txtCompanyCode.Location = New System.Drawing.Point(23, 68)
        Me.txtCompanyCode.Name = "txtCompanyCode"
        Me.txtCompanyCode.ReadOnly = True
        Me.txtCompanyCode.Size = New System.Drawing.Size(220, 20)
        Me.txtCompanyCode.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(23, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(325, 106)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "New Company"
        '
        'txtFySDate
        '
        Me.txtFySDate.Location = New System.Drawing.Point(247, 38)
        Me.txtFySDate.Name = "txtFySDate"
        Me.txtFySDate.ReadOnly = True
        Me.txtFySDate.Size = New System.Drawing.Size(100, 20)
        Me.txtFySDate.TabIndex = 2
        '
        'txtFyEDate
        '
        Me.txtFyEDate.Location = New System.Drawing.Point(247, 68)
        Me.txtFyEDate.Name = "txtFyEDate"
        Me.txtFyEDate.ReadOnly = True
        Me.txtFyEDate.Size = New System.Drawing.Size(100, 20)
        Me.txtFyEDate.TabIndex = 3
        '
        'bw
        '
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(72, 263)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 13
        '
        'chkSplitData
        '
        Me.chkSplitData.AutoSize = True
        Me.chkSplitData.Location = New System.Drawing.Point(32, 214)
        Me.chkSplitData.Name = "chkSplitData"
        Me.chkSplitData.Size = New System.Drawing.Size(72, 17)
        Me.chkSplitData.TabIndex = 18
        Me.chkSplitData.Text = "Split Data"
        Me.chkSplitData.UseVisualStyleBackColor = True
        '
        'dtpSplitDate
        '
        Me.dtpSplitDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpSplitDate.Enabled = False
        Me.dtpSplitDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSplitDate.Location = New System.Drawing.Point(108, 212)
        Me.dtpSplitDate.Name = "dtpSplitDate"
        Me.dtpSplitDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpSplitDate.TabIndex = 17
        Me.dtpSplitDate.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'pb2
        '
        Me.pb2.Location = New System.Drawing.Point(23, 262)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(324, 14)
        Me.pb2.Step = 1
        Me.pb2.TabIndex = 20
        Me.pb2.Visible = False
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(23, 283)
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(324, 14)
        Me.pbar.Step = 1
        Me.pbar.TabIndex = 19
        Me.pbar.Visible = False
        '
        'chkAvoidNegativeBatch
        '
        Me.chkAvoidNegativeBatch.AutoSize = True
        Me.chkAvoidNegativeBatch.Location = New System.Drawing.Point(219, 215)
        Me.chkAvoidNegativeBatch.Name = "chkAvoidNegativeBatch"
        Me.chkAvoidNegativeBatch.Size = New System.Drawing.Size(130, 17)
        Me.chkAvoidNegativeBatch.TabIndex = 21
        Me.chkAvoidNegativeBatch.Text = "Avoid Negative Batch"
        Me.chkAvoidNegativeBatch.UseVisualStyleBackColor = True
        '
        'frmEOY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 358)
        Me.Controls.Add(Me.chkAvoidNegativeBatch)
        Me.Controls.Add(Me.pb2)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.chkSplitData)
        Me.Controls.Add(Me.dtpSplitDate)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtFyEDate)
        Me.Controls.Add(Me.txtFySDate)
        Me.Controls.Add(Me.txtCompanyCode)
        Me.Controls.Add(Me.txtNewCompanyCode)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.dtpFyStartDate)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.dtpFyEndDate)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEOY"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "END OF YEAR"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents dtpFyStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dtpFyEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents txtNewCompanyCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFySDate As System.Windows.Forms.TextBox
    Friend WithEvents txtFyEDate As System.Windows.Forms.TextBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkSplitData As System.Windows.Forms.CheckBox
    Friend WithEvents dtpSplitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pb2 As System.Windows.Forms.ProgressBar
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents chkAvoidNegativeBatch As System.Windows.Forms.CheckBox
End Class
