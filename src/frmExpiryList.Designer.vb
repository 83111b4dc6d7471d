<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExpiryList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExpiryList))
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.grd = New FlexCell.Grid()
        Me.cboSupplier = New System.Windows.Forms.ComboBox()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboVchType = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(47, 9)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(97, 20)
        Me.dtpFrom.TabIndex = 14
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(180, 9)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(97, 20)
        Me.dtpTo.TabIndex = 16
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(150, 13)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(26, 13)
        Me.lblTo.TabIndex = 15
        Me.lblTo.Text = "To :"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(7, 13)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 13
        Me.lblFrom.Text = "From :"
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(287, 8)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 23)
        Me.btnShow.TabIndex = 17
        Me.btnShow.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.btnShow, "F5 to Show")
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(907, 8)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(75, 23)
        Me.btnExcel.TabIndex = 20
        Me.btnExcel.Text = "Excel"
        Me.ToolTip1.SetToolTip(Me.btnExcel, "F5 to Show")
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnReturn
        '
        Me.btnReturn.Location = New System.Drawing.Point(778, 8)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(85, 23)
        Me.btnReturn.TabIndex = 29
        Me.btnReturn.Text = "Return"
        Me.ToolTip1.SetToolTip(Me.btnReturn, "F5 to Show")
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(0, 37)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(995, 536)
        Me.grd.TabIndex = 1
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'cboSupplier
        '
        Me.cboSupplier.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSupplier.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(422, 9)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(200, 21)
        Me.cboSupplier.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(368, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Supplier :"
        '
        'cboVchType
        '
        Me.cboVchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVchType.FormattingEnabled = True
        Me.cboVchType.Location = New System.Drawing.Point(641, 9)
        Me.cboVchType.Name = "cboVchType"
        Me.cboVchType.Size = New System.Drawing.Size(131, 21)
        Me.cboVchType.TabIndex = 31
        '
        'frmExpiryList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 572)
        Me.Controls.Add(Me.cboVchType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.cboSupplier)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmExpiryList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Expiry List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grd As FlexCell.Grid
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents cboSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboVchType As System.Windows.Forms.ComboBox
End Class
