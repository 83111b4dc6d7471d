<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCounterManger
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCounterManger))
        Me.cboCounter = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboLedger = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.txtOpenAmt = New System.Windows.Forms.TextBox()
        Me.dtpOpenCounterTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpOpenCounterDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCloseAmt = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dtpCloseCounterTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpCloseCounterDate = New System.Windows.Forms.DateTimePicker()
        Me.txtSales = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.CounterId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Counter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboCounter
        '
        Me.cboCounter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCounter.FormattingEnabled = True
        Me.cboCounter.Location = New System.Drawing.Point(116, 20)
        Me.cboCounter.Name = "cboCounter"
        Me.cboCounter.Size = New System.Drawing.Size(174, 21)
        Me.cboCounter.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(62, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Counter :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(333, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "User Ledger :"
        '
        'cboLedger
        '
        Me.cboLedger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLedger.FormattingEnabled = True
        Me.cboLedger.Location = New System.Drawing.Point(409, 20)
        Me.cboLedger.Name = "cboLedger"
        Me.cboLedger.Size = New System.Drawing.Size(200, 21)
        Me.cboLedger.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(45, 319)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Amount :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(59, 288)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Date :"
        '
        'btnOpen
        '
        Me.btnOpen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.ForeColor = System.Drawing.Color.White
        Me.btnOpen.Location = New System.Drawing.Point(99, 356)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(111, 27)
        Me.btnOpen.TabIndex = 10
        Me.btnOpen.Text = "Open"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'txtOpenAmt
        '
        Me.txtOpenAmt.Location = New System.Drawing.Point(100, 316)
        Me.txtOpenAmt.Name = "txtOpenAmt"
        Me.txtOpenAmt.Size = New System.Drawing.Size(111, 20)
        Me.txtOpenAmt.TabIndex = 7
        Me.txtOpenAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dtpOpenCounterTime
        '
        Me.dtpOpenCounterTime.CustomFormat = "hh:mm tt"
        Me.dtpOpenCounterTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOpenCounterTime.Location = New System.Drawing.Point(212, 286)
        Me.dtpOpenCounterTime.Name = "dtpOpenCounterTime"
        Me.dtpOpenCounterTime.Size = New System.Drawing.Size(83, 20)
        Me.dtpOpenCounterTime.TabIndex = 6
        '
        'dtpOpenCounterDate
        '
        Me.dtpOpenCounterDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpOpenCounterDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOpenCounterDate.Location = New System.Drawing.Point(99, 286)
        Me.dtpOpenCounterDate.Name = "dtpOpenCounterDate"
        Me.dtpOpenCounterDate.Size = New System.Drawing.Size(111, 20)
        Me.dtpOpenCounterDate.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(359, 320)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Amount :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(370, 287)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Date :"
        '
        'txtCloseAmt
        '
        Me.txtCloseAmt.Location = New System.Drawing.Point(412, 317)
        Me.txtCloseAmt.Name = "txtCloseAmt"
        Me.txtCloseAmt.Size = New System.Drawing.Size(111, 20)
        Me.txtCloseAmt.TabIndex = 9
        Me.txtCloseAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnClose
        '
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(412, 354)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(111, 27)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'dtpCloseCounterTime
        '
        Me.dtpCloseCounterTime.CustomFormat = "hh:mm tt"
        Me.dtpCloseCounterTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCloseCounterTime.Location = New System.Drawing.Point(525, 285)
        Me.dtpCloseCounterTime.Name = "dtpCloseCounterTime"
        Me.dtpCloseCounterTime.Size = New System.Drawing.Size(83, 20)
        Me.dtpCloseCounterTime.TabIndex = 8
        '
        'dtpCloseCounterDate
        '
        Me.dtpCloseCounterDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpCloseCounterDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCloseCounterDate.Location = New System.Drawing.Point(412, 285)
        Me.dtpCloseCounterDate.Name = "dtpCloseCounterDate"
        Me.dtpCloseCounterDate.Size = New System.Drawing.Size(111, 20)
        Me.dtpCloseCounterDate.TabIndex = 7
        '
        'txtSales
        '
        Me.txtSales.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSales.Location = New System.Drawing.Point(11, 45)
        Me.txtSales.Multiline = True
        Me.txtSales.Name = "txtSales"
        Me.txtSales.Size = New System.Drawing.Size(291, 109)
        Me.txtSales.TabIndex = 9
        Me.txtSales.Text = "Cash Sales   : 0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "------------------------------" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Credit Sales : 0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "------------------------------" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Card Sales   : 0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "------------------------------"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnShow)
        Me.GroupBox3.Controls.Add(Me.txtSales)
        Me.GroupBox3.ForeColor = System.Drawing.Color.White
        Me.GroupBox3.Location = New System.Drawing.Point(325, 50)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(315, 168)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Sales Summary "
        '
        'btnShow
        '
        Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShow.ForeColor = System.Drawing.Color.White
        Me.btnShow.Location = New System.Drawing.Point(173, 16)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(111, 23)
        Me.btnShow.TabIndex = 11
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(328, 231)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(315, 168)
        Me.Label8.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Helvetica", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(328, 231)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(315, 35)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Close Counter"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 231)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(315, 168)
        Me.Label9.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Helvetica", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(8, 231)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(315, 35)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Open Counter"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CounterId, Me.Counter, Me.Status})
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.Location = New System.Drawing.Point(12, 57)
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.RowTemplate.Height = 20
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(296, 161)
        Me.dgv.TabIndex = 18
        '
        'CounterId
        '
        Me.CounterId.HeaderText = "CounterId"
        Me.CounterId.Name = "CounterId"
        Me.CounterId.ReadOnly = True
        Me.CounterId.Visible = False
        '
        'Counter
        '
        Me.Counter.HeaderText = "Counter"
        Me.Counter.Name = "Counter"
        Me.Counter.ReadOnly = True
        Me.Counter.Width = 200
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Width = 80
        '
        'frmCounterManger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(652, 421)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dtpOpenCounterTime)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpCloseCounterTime)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dtpOpenCounterDate)
        Me.Controls.Add(Me.txtOpenAmt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtCloseAmt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpCloseCounterDate)
        Me.Controls.Add(Me.cboLedger)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboCounter)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmCounterManger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Counter Manger"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboCounter As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboLedger As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents txtOpenAmt As System.Windows.Forms.TextBox
    Friend WithEvents dtpOpenCounterTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpOpenCounterDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCloseAmt As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dtpCloseCounterTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCloseCounterDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSales As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents CounterId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Counter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
