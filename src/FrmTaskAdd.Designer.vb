<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTaskAdd
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.ItemTitle = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ItemContext = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.IfGetCompanyInfo = New System.Windows.Forms.CheckBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SoUrl = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.AllNum = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.AllPage = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "任务名称:"
        Me.ItemTitle.Location = New System.Drawing.Point(90, 12)
        Me.ItemTitle.Size = New System.Drawing.Size(380, 21)
        Me.ItemTitle.TabIndex = 0
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Text = "搜索网址:"
        Me.ItemContext.Location = New System.Drawing.Point(90, 42)
        Me.ItemContext.Size = New System.Drawing.Size(380, 21)
        Me.ItemContext.TabIndex = 1
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 68)
        Me.Label3.Text = "搜索结果第2页的网址，或含 {page} 的网址"
        Me.IfGetCompanyInfo.AutoSize = True
        Me.IfGetCompanyInfo.Location = New System.Drawing.Point(90, 90)
        Me.IfGetCompanyInfo.Text = "采集公司介绍(企业版)"
        Me.IfGetCompanyInfo.TabIndex = 2
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(380, 92)
        Me.LinkLabel1.Text = "获取搜索结果"
        Me.LinkLabel1.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.SoUrl)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.AllNum)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.AllPage)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox1.Size = New System.Drawing.Size(458, 90)
        Me.GroupBox1.Text = "搜索结果"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 22)
        Me.Label4.Text = "网址:"
        Me.SoUrl.Location = New System.Drawing.Point(80, 22)
        Me.SoUrl.Size = New System.Drawing.Size(370, 14)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 44)
        Me.Label5.Text = "采集总数:"
        Me.AllNum.AutoSize = True
        Me.AllNum.Location = New System.Drawing.Point(80, 44)
        Me.AllNum.Text = "0"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 66)
        Me.Label6.Text = "总页数:"
        Me.AllPage.AutoSize = True
        Me.AllPage.Location = New System.Drawing.Point(80, 66)
        Me.AllPage.Text = "0"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Location = New System.Drawing.Point(300, 220)
        Me.Button1.Text = "添加"
        Me.Button1.TabIndex = 4
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(390, 220)
        Me.Button2.Text = "取消"
        Me.Button2.TabIndex = 5
        '
        'FrmTaskAdd
        '
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(484, 256)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ItemTitle, Me.Label2, Me.ItemContext, Me.Label3, Me.IfGetCompanyInfo, Me.LinkLabel1, Me.GroupBox1, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTaskAdd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "新建任务"
        AddHandler Me.Button1.Click, AddressOf AddButton_Click
        AddHandler Me.GroupBox1.Enter, AddressOf GroupBox1_Enter
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents SoUrl As System.Windows.Forms.Label
    Friend WithEvents AllNum As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ItemContext As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ItemTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IfGetCompanyInfo As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AllPage As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
