Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Public Class FrmSetup

    Private strtaskno As String
    ''' <summary>
    ''' Maps each running task's file path to its FrmGet. ShowTask adds only windows opened with
    ''' VTrue False, so data-view windows are never keys. StopRunning removes entries.
    ''' </summary>
    Public TaskHash As Collections.Hashtable
    Dim Startli As Boolean

    ''' <summary>
    ''' The shared constructor runs once, before the first FrmSetup is created or any shared member
    ''' is used, so dalvabexcom.Startup has been called before the form is built.
    ''' </summary>
    Shared Sub New()
        dalvabexcom.Startup()
    End Sub

    '--------------------------------------------
    Private Sub NewTaskSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Call NewTask()
    End Sub

    Private Sub ExitSub(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Application.Exit closes all forms and ends the message loop without going through
        ' ExitApp, unlike CloseAppSub.
        Application.Exit()
    End Sub

    Private Sub CloseSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    Private Sub OpenTaskSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Call OpenTask()
    End Sub

    Private Sub OpenHelpSub(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Process.Start with a URL hands it to the default browser.
        Process.Start("http://www.helpdesk.example/GetEnAlibaba/help.htm")
    End Sub

    Private Sub OpenHelpSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Process.Start("http://www.helpdesk.example/GetEnAlibaba/help.htm")
    End Sub

    Private Sub OpenHomePageSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Process.Start("http://www.helpdesk.example")
    End Sub

    Private Sub StopTaskSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Call StopTask()
    End Sub

    Private Sub NewTaskSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Call NewTask()
    End Sub

    Private Sub OpenTaskSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Call OpenTask()
    End Sub

    Private Sub StopTaskSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Call StopTask()
    End Sub

    Private Sub ExitSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    Private Sub DeleteTaskSub(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteTask()
    End Sub

    Private Sub DeleteTaskSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteTask()
    End Sub

    Private Sub Notifyicon_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The state is set before Show so the window comes back maximized, even if it was
        ' minimized when hidden to the tray.
        Me.WindowState = FormWindowState.Maximized
        Me.Show()
    End Sub

    Private Sub DeleteTaskSub3(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteTask()
    End Sub

    Private Sub CloseAppSub(ByVal sender As Object, ByVal e As System.EventArgs)
        ExitApp()
    End Sub

    Private Sub CloseAppSub2(ByVal sender As Object, ByVal e As System.EventArgs)
        ExitApp()
    End Sub

    '--------------------------------------------
    ''' <summary>
    ''' Creates TaskHash, the Task and Data folders when missing, and one row per task file.
    ''' </summary>
    Private Sub FrmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TaskHash = New Collections.Hashtable
        ' CreateDirectory does nothing when the folder already exists, so every start can call it
        ' safely. A first run gets both empty folders, and the loop below then adds no rows.
        IO.Directory.CreateDirectory(Application.StartupPath & "\Task")
        IO.Directory.CreateDirectory(Application.StartupPath & "\Data")
        For Each TaskPath As String In IO.Directory.GetFiles(Application.StartupPath & "\Task", "*.xml")
            AddTaskItem(TaskPath)
        Next
    End Sub

    ''' <summary>
    ''' One Lv_List row for a task file: its columns, its state as the icon and its path as the Tag.
    ''' </summary>
    Private Sub AddTaskItem(ByVal TaskPath As String)
        Dim xmldoc As New Xml.XmlDocument()
        ' With no resolver, the loaded task file cannot pull in external DTDs or entities. Only
        ' the file itself is parsed.
        xmldoc.XmlResolver = Nothing
        xmldoc.Load(TaskPath)
        ' Item returns Nothing when a child element is missing. Any task file lacking one of the
        ' elements read below throws a NullReferenceException here or in the next lines.
        Dim T As Xml.XmlElement = xmldoc.Item("Task")
        Dim Item As ListViewItem = Lv_List.Items.Add(T.Item("TaskName").InnerText)
        ' These values are appended after the name column in a fixed order. That order must stay
        ' in step with the columns defined for Lv_List.
        Item.SubItems.AddRange(New String() {T.Item("AllNum").InnerText, T.Item("FinishNum").InnerText, T.Item("Plan").InnerText, T.Item("LossTime").InnerText, T.Item("AllPage").InnerText, T.Item("SoUrl").InnerText})
        ' TaskState text is converted implicitly to the image index: "0" is the stopped icon and
        ' "1" the running icon, as OpenTask and StopRunning set them.
        Item.ImageIndex = T.Item("TaskState").InnerText
        Item.Tag = TaskPath
    End Sub

    Private Function DbPath(ByVal TaskName As String) As String
        ' The database is keyed by the task name, not the file path. NewTask, DeleteTask and
        ' CleanDataSub all reach the same file through this function.
        Return Application.StartupPath & "\Data\" & TaskName & ".mdb"
    End Function

    Private Sub NewTask()
        Dim Dlg As New FrmTaskAdd
        ' Cancelling the dialog leaves at once. Nothing is written and no row is added.
        If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim TaskName As String = Dlg.ItemTitle.Text.Trim
        Dim TaskPath As String = Application.StartupPath & "\Task\" & TaskName & ".xml"
        If TaskName = "" Then
            MessageBox.Show("请输入任务名称。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf IO.File.Exists(TaskPath) Then
            MessageBox.Show("任务名称已存在，请换一个名称。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Dlg.SoUrl.Text = "" Or Val(Dlg.AllNum.Text) = 0 Then
            MessageBox.Show("没有获取到搜索结果，请先点击""获取搜索结果""。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' The task file is written before the database is created. A name that fails
            ' validation therefore leaves no file behind.
            Using W As Xml.XmlWriter = Xml.XmlWriter.Create(TaskPath, New Xml.XmlWriterSettings With {.Indent = True})
                W.WriteStartElement("Task")
                W.WriteElementString("TaskName", TaskName)
                W.WriteElementString("ItemContext", Dlg.ItemContext.Text)
                W.WriteElementString("SoUrl", Dlg.SoUrl.Text)
                W.WriteElementString("AllNum", Dlg.AllNum.Text)
                W.WriteElementString("AllPage", Dlg.AllPage.Text)
                ' The Boolean Checked value is converted to the text "True" or "False" in the XML.
                W.WriteElementString("IfGetCompanyInfo", Dlg.IfGetCompanyInfo.Checked)
                W.WriteElementString("FinishNum", "0")
                W.WriteElementString("Plan", "0%")
                W.WriteElementString("LossTime", "00:00:00")
                ' A new task starts stopped with zero progress, so AddTaskItem shows it with icon
                ' 0.
                W.WriteElementString("TaskState", "0")
                W.WriteElementString("PageNum", "0")
                W.WriteElementString("InfoNum", "0")
                W.WriteEndElement()
            End Using
            Dim strCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbPath(TaskName)
            ' ADOX creates the empty Jet .mdb file named by DbPath. The table is then added over a
            ' normal OLE DB connection.
            CreateObject("ADOX.Catalog").Create(strCon)
            Dim dbcon As New OleDb.OleDbConnection(strCon)
            dbcon.Open()
            ' The table has 30 columns: an auto-number ID, 28 text fields of up to 255 characters,
            ' and one MEMO field for long company text.
            Dim dbcmd As New OleDb.OleDbCommand("CREATE TABLE [DataList] (ID COUNTER PRIMARY KEY, CompanyName TEXT(255), AlibabaID TEXT(255), MemberType TEXT(255), Province TEXT(255), City TEXT(255), LinkMan TEXT(255), Sex TEXT(255), Duty TEXT(255), Mobile TEXT(255), Phone TEXT(255), Fax TEXT(255), Address TEXT(255), PostCode TEXT(255), SiteUrl TEXT(255), Country TEXT(255), GsBadgeYear TEXT(255), Email TEXT(255), Product TEXT(255), CompanyType TEXT(255), Employee TEXT(255), RegDate TEXT(255), MainMarkets TEXT(255), ExportPercentage TEXT(255), Corporation TEXT(255), t1 TEXT(255), t2 TEXT(255), t3 TEXT(255), t4 TEXT(255), CompanyContext MEMO)", dbcon)
            dbcmd.ExecuteNonQuery()
            dbcmd.Dispose()
            dbcon.Close()
            dbcon.Dispose()
            ' The row is added last, so it appears only after both the task file and its database
            ' exist.
            AddTaskItem(TaskPath)
        End If
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Shows a new FrmGet for the row's task in a tab named after the task.
    ''' </summary>
    Private Sub ShowTask(ByVal Item As ListViewItem, ByVal VTrue As Boolean)
        Dim F As New FrmGet
        F.TaskFilePath = Item.Tag
        F.VTrue = VTrue
        ' A Form must stop being top-level before it can be added to another control's Controls
        ' collection. Otherwise Controls.Add throws.
        F.TopLevel = False
        F.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        F.Dock = DockStyle.Fill
        Dim Page As New TabPage(Item.Text)
        Page.Controls.Add(F)
        TabControl.TabPages.Add(Page)
        TabControl.SelectedTab = Page
        ' Hashtable.Add throws on a key that is already present. OpenTask checks ContainsKey first
        ' so a task is never added twice.
        If Not VTrue Then TaskHash.Add(F.TaskFilePath, F)
        ' The handle is made before Load starts the worker, which invokes back on it at once.
        F.Handle.ToString()
        F.Show()
    End Sub

    Private Sub OpenTask()
        If Lv_List.SelectedItems.Count = 0 Then Exit Sub
        Dim Item As ListViewItem = Lv_List.SelectedItems(0)
        ' A task already running is not started again. Its existing tab, the FrmGet's parent page,
        ' is brought forward instead.
        If TaskHash.ContainsKey(Item.Tag) Then
            TabControl.SelectedTab = TaskHash(Item.Tag).Parent
            Exit Sub
        End If
        ' The file state and the row icon are both set to running before the window is shown.
        EditTaskState(Item.Tag, 1)
        Item.ImageIndex = 1
        ShowTask(Item, False)
    End Sub

    ''' <summary>
    ''' State 0 in the task file, which the running FrmGet's TimerState reads and stops on.
    ''' </summary>
    Private Sub StopRunning(ByVal TaskPath As String)
        EditTaskState(TaskPath, 0)
        TaskHash.Remove(TaskPath)
        ' Every row whose Tag equals the path gets the stopped icon.
        For Each Item As ListViewItem In Lv_List.Items
            If Item.Tag = TaskPath Then Item.ImageIndex = 0
        Next
    End Sub

    Private Sub StopTask()
        If Lv_List.SelectedItems.Count = 0 Then Exit Sub
        StopRunning(Lv_List.SelectedItems(0).Tag)
    End Sub

    Private Sub DeleteTask()
        If Lv_List.SelectedItems.Count = 0 Then Exit Sub
        Dim Item As ListViewItem = Lv_List.SelectedItems(0)
        If MessageBox.Show("确定删除任务""" & Item.Text & """及其全部数据？", "警告！", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Exit Sub
        ' A running window is closed and its task stopped before its files are deleted.
        If TaskHash.ContainsKey(Item.Tag) Then CloseTask(TaskHash(Item.Tag))
        IO.File.Delete(Item.Tag)
        ' The database is found through the row's text, which AddTaskItem took from TaskName, the
        ' same name NewTask used to build DbPath.
        IO.File.Delete(DbPath(Item.Text))
        Lv_List.Items.Remove(Item)
    End Sub

    ''' <summary>
    ''' Closes a task's FrmGet, stopping the task if it runs, and removes its tab.
    ''' </summary>
    Private Sub CloseTask(ByVal F As FrmGet)
        Dim Page As TabPage = F.Parent
        ' The Hashtable indexer returns Nothing for a missing key. A view-only window, or a second
        ' window on a task running elsewhere, fails this test, so closing it does not stop the
        ' task.
        If TaskHash(F.TaskFilePath) Is F Then StopRunning(F.TaskFilePath)
        F.Close()
        TabControl.TabPages.Remove(Page)
        Page.Dispose()
    End Sub

    ''' <summary>
    ''' Closes the selected tab's task window; the home tab stays.
    ''' </summary>
    Public Sub TabPageClose()
        If TabControl.SelectedTab Is TabPage1 Then Exit Sub
        ' The only control on a task tab is the FrmGet that ShowTask placed there.
        CloseTask(TabControl.SelectedTab.Controls(0))
    End Sub

    ''' <summary>
    ''' Sets every running task back to state 0, hides the tray icon and exits.
    ''' </summary>
    Private Sub ExitApp()
        ' Each running task's file is set back to state 0, so the next start shows it as stopped.
        For Each TaskPath As String In New ArrayList(TaskHash.Keys)
            EditTaskState(TaskPath, 0)
        Next
        ' Hiding the tray icon first keeps it from lingering in the notification area after the
        ' process ends.
        Notifyicon.Visible = False
        Application.Exit()
    End Sub

    Private Sub ViewDataSub(ByVal sender As Object, ByVal e As System.EventArgs)
        If Lv_List.SelectedItems.Count = 0 Then Exit Sub
        ' With VTrue True the window is not registered in TaskHash and no state is changed. A task
        ' can be viewed while it runs or while it is stopped.
        ShowTask(Lv_List.SelectedItems(0), True)
    End Sub

    ''' <summary>
    ''' Deletes each record whose AlibabaID repeats one with a lower ID.
    ''' </summary>
    Private Sub CleanDataSub(ByVal sender As Object, ByVal e As System.EventArgs)
        If Lv_List.SelectedItems.Count = 0 Then Exit Sub
        Dim dbcon As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbPath(Lv_List.SelectedItems(0).Text))
        dbcon.Open()
        ' Only the lowest ID of each AlibabaID is kept. For IDs 3, 7 and 9 sharing one AlibabaID,
        ' rows 7 and 9 go and N is 2. Rows whose AlibabaID is Null never match the equality and
        ' are all kept.
        Dim dbcmd As New OleDb.OleDbCommand("DELETE FROM [DataList] WHERE EXISTS (SELECT 1 FROM [DataList] AS D WHERE D.AlibabaID = [DataList].AlibabaID AND D.ID < [DataList].ID)", dbcon)
        Dim N As Integer = dbcmd.ExecuteNonQuery()
        dbcmd.Dispose()
        dbcon.Close()
        dbcon.Dispose()
        MessageBox.Show("共清理重复数据 " & N & " 条。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub SearchEmailSub(ByVal sender As Object, ByVal e As System.EventArgs)
        SearchEmail.Show()
    End Sub

    Private Sub SoftRegSub(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The registered message is shown only when both flags are True. Otherwise the
        ' unregistered notice is shown.
        If SoftRegTrue And DalvaBexTrue Then
            MessageBox.Show("已注册：" & SoftRegVer, "软件注册", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("未注册(不保存进度)只能采集100条数据，请注册使用。", "软件注册", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub AboutSub(ByVal sender As Object, ByVal e As System.EventArgs)
        MessageBox.Show("版本：" & SetupVer, "关于软件", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ShowSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Show()
    End Sub

    Private Sub HideSub(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    Private Sub ShowBarsSub(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStrip1.Visible = 显示工具栏ToolStripMenuItem.Checked
        StatusStrip1.Visible = 显示状态栏ToolStripMenuItem.Checked
        ' The task list panel collapses when its menu item is unchecked, hence the Not.
        SplitContainer1.Panel1Collapsed = Not 显示任务列表ToolStripMenuItem.Checked
    End Sub
End Class
