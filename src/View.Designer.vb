<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class View
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'View
        '
        Me.ClientSize = New System.Drawing.Size(500, 500)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "View"
        Me.Text = "查看内容"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
