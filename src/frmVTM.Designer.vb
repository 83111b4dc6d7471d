<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVTM
    Inherits frmTTM

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmVTM
        '
        Me.Name = "frmVTM"
        Me.Text = "Voucher Transformation Model"
        Me.ResumeLayout(False)

    End Sub
End Class
