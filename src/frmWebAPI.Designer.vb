<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebAPI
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
        Me.lblFTPUrl = New System.Windows.Forms.Label()
        Me.txtFTPUrl = New System.Windows.Forms.TextBox()
        Me.lblFTPUser = New System.Windows.Forms.Label()
        Me.txtFTPUser = New System.Windows.Forms.TextBox()
        Me.lblFTPPassword = New System.Windows.Forms.Label()
        Me.txtFTPPassword = New System.Windows.Forms.TextBox()
        Me.lblLiveAppUrl = New System.Windows.Forms.Label()
        Me.txtLiveAppUrl = New System.Windows.Forms.TextBox()
        Me.btnSync = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblFTPUrl
        '
        Me.lblFTPUrl.AutoSize = True
        Me.lblFTPUrl.Location = New System.Drawing.Point(12, 15)
        Me.lblFTPUrl.Name = "lblFTPUrl"
        Me.lblFTPUrl.TabIndex = 0
        Me.lblFTPUrl.Text = "FTP Url :"
        '
        'txtFTPUrl
        '
        Me.txtFTPUrl.Location = New System.Drawing.Point(110, 12)
        Me.txtFTPUrl.Name = "txtFTPUrl"
        Me.txtFTPUrl.Size = New System.Drawing.Size(300, 20)
        Me.txtFTPUrl.TabIndex = 1
        '
        'lblFTPUser
        '
        Me.lblFTPUser.AutoSize = True
        Me.lblFTPUser.Location = New System.Drawing.Point(12, 41)
        Me.lblFTPUser.Name = "lblFTPUser"
        Me.lblFTPUser.TabIndex = 2
        Me.lblFTPUser.Text = "FTP User :"
        '
        'txtFTPUser
        '
        Me.txtFTPUser.Location = New System.Drawing.Point(110, 38)
        Me.txtFTPUser.Name = "txtFTPUser"
        Me.txtFTPUser.Size = New System.Drawing.Size(180, 20)
        Me.txtFTPUser.TabIndex = 3
        '
        'lblFTPPassword
        '
        Me.lblFTPPassword.AutoSize = True
        Me.lblFTPPassword.Location = New System.Drawing.Point(12, 67)
        Me.lblFTPPassword.Name = "lblFTPPassword"
        Me.lblFTPPassword.TabIndex = 4
        Me.lblFTPPassword.Text = "FTP Password :"
        '
        'txtFTPPassword
        '
        Me.txtFTPPassword.Location = New System.Drawing.Point(110, 64)
        Me.txtFTPPassword.Name = "txtFTPPassword"
        Me.txtFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPassword.Size = New System.Drawing.Size(180, 20)
        Me.txtFTPPassword.TabIndex = 5
        '
        'lblLiveAppUrl
        '
        Me.lblLiveAppUrl.AutoSize = True
        Me.lblLiveAppUrl.Location = New System.Drawing.Point(12, 93)
        Me.lblLiveAppUrl.Name = "lblLiveAppUrl"
        Me.lblLiveAppUrl.TabIndex = 6
        Me.lblLiveAppUrl.Text = "Live App Url :"
        '
        'txtLiveAppUrl
        '
        Me.txtLiveAppUrl.Location = New System.Drawing.Point(110, 90)
        Me.txtLiveAppUrl.Name = "txtLiveAppUrl"
        Me.txtLiveAppUrl.Size = New System.Drawing.Size(300, 20)
        Me.txtLiveAppUrl.TabIndex = 7
        '
        'btnSync
        '
        Me.btnSync.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSync.Location = New System.Drawing.Point(110, 124)
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Size = New System.Drawing.Size(100, 23)
        Me.btnSync.TabIndex = 8
        Me.btnSync.Text = "Sync Now"
        Me.btnSync.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(254, 124)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(335, 124)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 10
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
        'frmWebAPI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 159)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnSync)
        Me.Controls.Add(Me.txtLiveAppUrl)
        Me.Controls.Add(Me.lblLiveAppUrl)
        Me.Controls.Add(Me.txtFTPPassword)
        Me.Controls.Add(Me.lblFTPPassword)
        Me.Controls.Add(Me.txtFTPUser)
        Me.Controls.Add(Me.lblFTPUser)
        Me.Controls.Add(Me.txtFTPUrl)
        Me.Controls.Add(Me.lblFTPUrl)
        Me.KeyPreview = True
        Me.Name = "frmWebAPI"
        Me.Text = "Live App API"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFTPUrl As System.Windows.Forms.Label
    Friend WithEvents txtFTPUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblFTPUser As System.Windows.Forms.Label
    Friend WithEvents txtFTPUser As System.Windows.Forms.TextBox
    Friend WithEvents lblFTPPassword As System.Windows.Forms.Label
    Friend WithEvents txtFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblLiveAppUrl As System.Windows.Forms.Label
    Friend WithEvents txtLiveAppUrl As System.Windows.Forms.TextBox
    Friend WithEvents btnSync As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
