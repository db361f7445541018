<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetup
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("文件(&F)")
        Me.退出XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("退出(&X)", My.Resources.Resources._exit)
        Me.TaskTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("任务(&T)")
        Me.newtaskAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("新建任务(&A)", My.Resources.Resources.icon_new)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.开始采集GToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("开始采集(&G)", My.Resources.Resources.player_play)
        Me.停止采集SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("停止采集(&S)", My.Resources.Resources.player_stop)
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.taskdeleteDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("删除任务(&D)", My.Resources.Resources.删除)
        Me.数据DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("数据(&D)")
        Me.查看数据 = New System.Windows.Forms.ToolStripMenuItem("查看数据(&V)", My.Resources.Resources.table_edit)
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.清理重复数据OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("清理重复数据(&O)", My.Resources.Resources.page_delete)
        Me.邮箱填补器EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("邮箱填补器(&E)", My.Resources.Resources.email_go)
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem("查看(&V)")
        Me.显示工具栏ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("显示工具栏")
        Me.显示状态栏ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("显示状态栏")
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.显示任务列表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("显示任务列表")
        Me.帮助HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("帮助(&H)")
        Me.在线帮助HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("在线帮助(&H)", My.Resources.Resources.help)
        Me.意见反馈GToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("意见反馈(&G)", My.Resources.Resources.guestbook)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.SoftRegRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("软件注册(&R)", My.Resources.Resources.key)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.关于软件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("关于软件", My.Resources.Resources.about)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.新建任务 = New System.Windows.Forms.ToolStripButton("新建任务", My.Resources.Resources.icon_new)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.开始 = New System.Windows.Forms.ToolStripButton("开始", My.Resources.Resources.player_play)
        Me.停止 = New System.Windows.Forms.ToolStripButton("停止", My.Resources.Resources.player_stop)
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton("删除", My.Resources.Resources.删除)
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton("查看数据", My.Resources.Resources.table_edit)
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.帮助ToolStripButton2 = New System.Windows.Forms.ToolStripButton("帮助", My.Resources.Resources.help)
        Me.隐藏ToolStripButton2 = New System.Windows.Forms.ToolStripButton("隐藏", My.Resources.Resources.folder_inbox)
        Me.关闭软件ToolStripButton2 = New System.Windows.Forms.ToolStripButton("关闭软件", My.Resources.Resources._exit)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.TxtBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Lv_List = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.Img_Lv_List = New System.Windows.Forms.ImageList(Me.components)
        Me.CMS_Lv_List = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.开始GToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("开始(&G)", My.Resources.Resources.player_play)
        Me.停止SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("停止(&S)", My.Resources.Resources.player_stop)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.新建任务NToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("新建任务(&N)", My.Resources.Resources.icon_new)
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.删除任务DToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem("删除任务(&D)", My.Resources.Resources.删除)
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage("首页")
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.Notifyicon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CMS_Notifyicon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.显示程序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("显示程序")
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.隐藏程序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("隐藏程序")
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem("访问主页", My.Resources.Resources.browser)
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem("退出", My.Resources.Resources._exit)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.CMS_Lv_List.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.CMS_Notifyicon.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileFToolStripMenuItem, Me.TaskTToolStripMenuItem, Me.数据DToolStripMenuItem, Me.ToolStripMenuItem7, Me.帮助HToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.FileFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.退出XToolStripMenuItem})
        Me.TaskTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newtaskAToolStripMenuItem, Me.ToolStripMenuItem3, Me.开始采集GToolStripMenuItem, Me.停止采集SToolStripMenuItem, Me.ToolStripMenuItem6, Me.taskdeleteDToolStripMenuItem})
        Me.数据DToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.查看数据, Me.ToolStripSeparator9, Me.清理重复数据OToolStripMenuItem, Me.邮箱填补器EToolStripMenuItem})
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.显示工具栏ToolStripMenuItem, Me.显示状态栏ToolStripMenuItem, Me.ToolStripSeparator4, Me.显示任务列表ToolStripMenuItem})
        Me.帮助HToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.在线帮助HToolStripMenuItem, Me.意见反馈GToolStripMenuItem, Me.ToolStripMenuItem4, Me.SoftRegRToolStripMenuItem, Me.ToolStripMenuItem5, Me.关于软件ToolStripMenuItem})
        Me.显示工具栏ToolStripMenuItem.Checked = True
        Me.显示工具栏ToolStripMenuItem.CheckOnClick = True
        Me.显示状态栏ToolStripMenuItem.Checked = True
        Me.显示状态栏ToolStripMenuItem.CheckOnClick = True
        Me.显示任务列表ToolStripMenuItem.Checked = True
        Me.显示任务列表ToolStripMenuItem.CheckOnClick = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(16, 16)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建任务, Me.ToolStripSeparator1, Me.开始, Me.停止, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator3, Me.帮助ToolStripButton2, Me.隐藏ToolStripButton2, Me.关闭软件ToolStripButton2})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtBar, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.TxtBar.Name = "TxtBar"
        Me.TxtBar.Text = "就绪"
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.Lv_List)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl)
        Me.SplitContainer1.Size = New System.Drawing.Size(900, 520)
        Me.SplitContainer1.SplitterDistance = 170
        '
        'Lv_List
        '
        Me.Lv_List.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.Lv_List.ContextMenuStrip = Me.CMS_Lv_List
        Me.Lv_List.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lv_List.FullRowSelect = True
        Me.Lv_List.HideSelection = False
        Me.Lv_List.MultiSelect = False
        Me.Lv_List.Name = "Lv_List"
        Me.Lv_List.SmallImageList = Me.Img_Lv_List
        Me.Lv_List.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = "任务名称"
        Me.ColumnHeader1.Width = 150
        Me.ColumnHeader2.Text = "采集总数"
        Me.ColumnHeader2.Width = 80
        Me.ColumnHeader3.Text = "已采集"
        Me.ColumnHeader3.Width = 80
        Me.ColumnHeader4.Text = "进度"
        Me.ColumnHeader4.Width = 70
        Me.ColumnHeader5.Text = "用时"
        Me.ColumnHeader5.Width = 80
        Me.ColumnHeader6.Text = "总页数"
        Me.ColumnHeader6.Width = 70
        Me.ColumnHeader7.Text = "搜索网址"
        Me.ColumnHeader7.Width = 360
        '
        'Img_Lv_List
        '
        Me.Img_Lv_List.Images.AddRange(New System.Drawing.Image() {My.Resources.Resources.停止, My.Resources.Resources.运行, My.Resources.Resources.icon_edit, My.Resources.Resources.cancel})
        '
        'CMS_Lv_List
        '
        Me.CMS_Lv_List.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.开始GToolStripMenuItem, Me.停止SToolStripMenuItem, Me.ToolStripMenuItem2, Me.新建任务NToolStripMenuItem, Me.ToolStripSeparator5, Me.删除任务DToolStripMenuItem1})
        Me.CMS_Lv_List.Name = "CMS_Lv_List"
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Name = "TabControl"
        Me.TabPage1.Controls.Add(Me.WebBrowser1)
        Me.TabPage1.Name = "TabPage1"
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Name = "WebBrowser1"
        '
        'Notifyicon
        '
        Me.Notifyicon.ContextMenuStrip = Me.CMS_Notifyicon
        Me.Notifyicon.Text = "GetEnAlibaba"
        Me.CMS_Notifyicon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.显示程序ToolStripMenuItem, Me.ToolStripSeparator6, Me.隐藏程序ToolStripMenuItem, Me.ToolStripSeparator7, Me.ToolStripMenuItem8, Me.ToolStripSeparator8, Me.ToolStripMenuItem9})
        Me.CMS_Notifyicon.Name = "CMS_Notifyicon"
        '
        'FrmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmSetup"
        Me.Text = "GetEnAlibaba"
        Me.Notifyicon.Icon = Me.Icon
        Me.Notifyicon.Visible = True
        AddHandler Me.退出XToolStripMenuItem.Click, AddressOf ExitSub
        AddHandler Me.newtaskAToolStripMenuItem.Click, AddressOf NewTaskSub2
        AddHandler Me.开始采集GToolStripMenuItem.Click, AddressOf OpenTaskSub2
        AddHandler Me.停止采集SToolStripMenuItem.Click, AddressOf StopTaskSub2
        AddHandler Me.taskdeleteDToolStripMenuItem.Click, AddressOf DeleteTaskSub
        AddHandler Me.查看数据.Click, AddressOf ViewDataSub
        AddHandler Me.清理重复数据OToolStripMenuItem.Click, AddressOf CleanDataSub
        AddHandler Me.邮箱填补器EToolStripMenuItem.Click, AddressOf SearchEmailSub
        AddHandler Me.显示工具栏ToolStripMenuItem.CheckedChanged, AddressOf ShowBarsSub
        AddHandler Me.显示状态栏ToolStripMenuItem.CheckedChanged, AddressOf ShowBarsSub
        AddHandler Me.显示任务列表ToolStripMenuItem.CheckedChanged, AddressOf ShowBarsSub
        AddHandler Me.在线帮助HToolStripMenuItem.Click, AddressOf OpenHelpSub
        AddHandler Me.意见反馈GToolStripMenuItem.Click, AddressOf OpenHomePageSub
        AddHandler Me.SoftRegRToolStripMenuItem.Click, AddressOf SoftRegSub
        AddHandler Me.关于软件ToolStripMenuItem.Click, AddressOf AboutSub
        AddHandler Me.新建任务.Click, AddressOf NewTaskSub
        AddHandler Me.开始.Click, AddressOf OpenTaskSub
        AddHandler Me.停止.Click, AddressOf StopTaskSub
        AddHandler Me.ToolStripButton1.Click, AddressOf DeleteTaskSub3
        AddHandler Me.ToolStripButton2.Click, AddressOf ViewDataSub
        AddHandler Me.帮助ToolStripButton2.Click, AddressOf OpenHelpSub2
        AddHandler Me.隐藏ToolStripButton2.Click, AddressOf HideSub
        AddHandler Me.关闭软件ToolStripButton2.Click, AddressOf CloseAppSub
        AddHandler Me.开始GToolStripMenuItem.Click, AddressOf OpenTaskSub2
        AddHandler Me.停止SToolStripMenuItem.Click, AddressOf StopTaskSub2
        AddHandler Me.新建任务NToolStripMenuItem.Click, AddressOf NewTaskSub2
        AddHandler Me.删除任务DToolStripMenuItem1.Click, AddressOf DeleteTaskSub2
        AddHandler Me.显示程序ToolStripMenuItem.Click, AddressOf ShowSub
        AddHandler Me.隐藏程序ToolStripMenuItem.Click, AddressOf HideSub
        AddHandler Me.ToolStripMenuItem8.Click, AddressOf OpenHomePageSub
        AddHandler Me.ToolStripMenuItem9.Click, AddressOf CloseAppSub2
        AddHandler Me.Notifyicon.MouseDoubleClick, AddressOf Notifyicon_DoubleClick
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.CMS_Lv_List.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.CMS_Notifyicon.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 系统设置IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 退出XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Lv_List As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents 新建任务 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 开始 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 停止 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TaskTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents newtaskAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents taskdeleteDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 数据DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 在线帮助HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 意见反馈GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SoftRegRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 关于软件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Img_Lv_List As System.Windows.Forms.ImageList
    Friend WithEvents TxtBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents 开始采集GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 停止采集SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Notifyicon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 关闭软件ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 帮助ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示工具栏ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示状态栏ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 显示任务列表ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_Lv_List As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 开始GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 停止SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 新建任务NToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 删除任务DToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMS_Notifyicon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 显示程序ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 隐藏程序ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 隐藏ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 查看数据 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 清理重复数据OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Timer_Ckeck As System.Windows.Forms.Timer
    Friend WithEvents 邮箱填补器EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
