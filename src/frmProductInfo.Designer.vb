<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductInfo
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
        Me.lblAuthCodeCaption = New System.Windows.Forms.Label()
        Me.lblAuthCode = New System.Windows.Forms.Label()
        Me.lblRoleCaption = New System.Windows.Forms.Label()
        Me.lblRole = New System.Windows.Forms.Label()
        Me.lblStatusCaption = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblServerCaption = New System.Windows.Forms.Label()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.lblDatabaseCaption = New System.Windows.Forms.Label()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAuthCodeCaption
        '
        Me.lblAuthCodeCaption.Location = New System.Drawing.Point(12, 20)
        Me.lblAuthCodeCaption.Name = "lblAuthCodeCaption"
        Me.lblAuthCodeCaption.Size = New System.Drawing.Size(120, 16)
        Me.lblAuthCodeCaption.TabIndex = 0
        Me.lblAuthCodeCaption.Text = "Authentication Code :"
        Me.lblAuthCodeCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAuthCode
        '
        Me.lblAuthCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAuthCode.Location = New System.Drawing.Point(138, 20)
        Me.lblAuthCode.Name = "lblAuthCode"
        Me.lblAuthCode.Size = New System.Drawing.Size(220, 16)
        Me.lblAuthCode.TabIndex = 1
        '
        'lblRoleCaption
        '
        Me.lblRoleCaption.Location = New System.Drawing.Point(12, 46)
        Me.lblRoleCaption.Name = "lblRoleCaption"
        Me.lblRoleCaption.Size = New System.Drawing.Size(120, 16)
        Me.lblRoleCaption.TabIndex = 2
        Me.lblRoleCaption.Text = "Role :"
        Me.lblRoleCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRole
        '
        Me.lblRole.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRole.Location = New System.Drawing.Point(138, 46)
        Me.lblRole.Name = "lblRole"
        Me.lblRole.Size = New System.Drawing.Size(220, 16)
        Me.lblRole.TabIndex = 3
        '
        'lblStatusCaption
        '
        Me.lblStatusCaption.Location = New System.Drawing.Point(12, 72)
        Me.lblStatusCaption.Name = "lblStatusCaption"
        Me.lblStatusCaption.Size = New System.Drawing.Size(120, 16)
        Me.lblStatusCaption.TabIndex = 4
        Me.lblStatusCaption.Text = "Status :"
        Me.lblStatusCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(138, 72)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(220, 16)
        Me.lblStatus.TabIndex = 5
        '
        'lblServerCaption
        '
        Me.lblServerCaption.Location = New System.Drawing.Point(12, 98)
        Me.lblServerCaption.Name = "lblServerCaption"
        Me.lblServerCaption.Size = New System.Drawing.Size(120, 16)
        Me.lblServerCaption.TabIndex = 6
        Me.lblServerCaption.Text = "Server :"
        Me.lblServerCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblServer
        '
        Me.lblServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblServer.Location = New System.Drawing.Point(138, 98)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(220, 16)
        Me.lblServer.TabIndex = 7
        '
        'lblDatabaseCaption
        '
        Me.lblDatabaseCaption.Location = New System.Drawing.Point(12, 124)
        Me.lblDatabaseCaption.Name = "lblDatabaseCaption"
        Me.lblDatabaseCaption.Size = New System.Drawing.Size(120, 16)
        Me.lblDatabaseCaption.TabIndex = 8
        Me.lblDatabaseCaption.Text = "Database :"
        Me.lblDatabaseCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDatabase
        '
        Me.lblDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDatabase.Location = New System.Drawing.Point(138, 124)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(220, 16)
        Me.lblDatabase.TabIndex = 9
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(283, 152)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmProductInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(370, 187)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblAuthCode)
        Me.Controls.Add(Me.lblAuthCodeCaption)
        Me.Controls.Add(Me.lblRole)
        Me.Controls.Add(Me.lblRoleCaption)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblStatusCaption)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.lblServerCaption)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.lblDatabaseCaption)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProductInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Product Info"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAuthCodeCaption As System.Windows.Forms.Label
    Friend WithEvents lblAuthCode As System.Windows.Forms.Label
    Friend WithEvents lblRoleCaption As System.Windows.Forms.Label
    Friend WithEvents lblRole As System.Windows.Forms.Label
    Friend WithEvents lblStatusCaption As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblServerCaption As System.Windows.Forms.Label
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseCaption As System.Windows.Forms.Label
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
