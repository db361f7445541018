Imports System.IO
Imports GetEnAlibaba

''' <summary>
''' The main window's jobs, through its own menus and buttons.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Address stored as each test task's SoUrl. Row text and stored task values are compared
    ''' against it. The listing page itself is registered under the https form in Task.
    ''' </summary>
    Private Const Search As String = "http://www.alibaba.com/main/2.html"

    Private Function Task(ByVal Main As FrmSetup, Optional ByVal Name As String = "LED") As ListViewItem
        ' The 5 and 2 passed here come back in later checks. They appear as AllNum "5" and AllPage
        ' "2" in the task file, and as the "5" and "2" cells of the list row.
        ListPage("https://www.alibaba.com/main/2.html", 5, 2)
        Return NewTask(Main, Name, Search)
    End Function

    ''' <summary>
    ''' A task whose search address is empty: it starts, and its worker ends at once.
    ''' </summary>
    Private Function IdleTask(ByVal Main As FrmSetup) As ListViewItem
        ' Task leaves the row unselected, so IdleTask selects it. That lets the Start, Delete and
        ' Close commands act on this row.
        Dim Item As ListViewItem = Task(Main)
        SetTaskValue(Item, "SoUrl", "")
        Item.Selected = True
        Return Item
    End Function

    <Fact>
    Public Sub LoadListsEachTaskFileWithItsStateAsIcon()
        ' OnUi passes the main form to the body. Every check in these tests runs inside such a
        ' body.
        OnUi(Sub(Main)
                 Assert.True(Directory.Exists(Path.Combine(Application.StartupPath, "Data")))
                 SetTaskValue(Task(Main), "TaskState", "3")
                 ' Clearing the My.Forms default instance makes the next access build a new
                 ' FrmSetup. That new form reloads the task list from the files on disk rather
                 ' than reusing the old rows.
                 Global.GetEnAlibaba.My.MyProject.Forms.FrmSetup = Nothing
                 Dim Again As FrmSetup = Global.GetEnAlibaba.My.MyProject.Forms.FrmSetup
                 Again.Show()
                 Dim Item As ListViewItem = Again.Lv_List.Items(0)
                 ' Cells in order: the name, AllNum 5, two zero progress values, an empty elapsed
                 ' time, AllPage 2 and the search address.
                 Assert.Equal({"LED", "5", "0", "0%", "00:00:00", "2", Search}, Item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(S) S.Text).ToArray())
                 ' The stored TaskState "3" becomes the row's icon index 3.
                 Assert.Equal(3, Item.ImageIndex)
                 ' Loading a task, even one whose state is not zero, does not register it in
                 ' TaskHash. Only Start adds entries.
                 Assert.Equal(0, Again.TaskHash.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub NewTaskWritesTheTaskFileTheDatabaseAndTheRow()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = Task(Main)
                 Assert.Equal("5", TaskValue(Item, "AllNum"))
                 Assert.Equal("2", TaskValue(Item, "AllPage"))
                 Assert.Equal(Search, TaskValue(Item, "SoUrl"))
                 Assert.Equal("0", TaskValue(Item, "TaskState"))
                 ' The filter "1" matches every row, so a zero count means the new database starts
                 ' with no records.
                 Assert.Equal(0, Count(Item, "1"))
                 Assert.Equal(0, Item.ImageIndex)
             End Sub)
    End Sub

    <Fact>
    Public Sub NewTaskRefusesAnEmptyNameAUsedNameAndNoResult()
        OnUi(Sub(Main)
                 Task(Main)
                 Dim Seen As New List(Of String)
                 ' Each refused attempt appends its message box text to Seen, in call order. So
                 ' Seen(0), Seen(1) and Seen(2) line up with these three calls.
                 NewTask(Main, " ", Search, Seen)
                 NewTask(Main, "LED", Search, Seen)
                 ' This address has no listing page registered, so the search finds nothing.
                 NewTask(Main, "Other", "http://www.alibaba.com/missing/2.html", Seen)
                 Assert.Equal(3, Seen.Count)
                 Assert.Contains("名称", Seen(0))
                 Assert.Contains("已存在", Seen(1))
                 Assert.Contains("搜索结果", Seen(2))
                 ' None of the refused attempts added a row or wrote a task file. The list still
                 ' holds only the first "LED" task.
                 Assert.Equal(1, Main.Lv_List.Items.Count)
                 Assert.False(File.Exists(Path.Combine(Application.StartupPath, "Task", "Other.xml")))
             End Sub)
    End Sub

    <Fact>
    Public Sub StartShowsTheTaskInATabAndStopEndsIt()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = IdleTask(Main)
                 ' Starting sets TaskState to "1" and the icon to 1. It also maps the task file
                 ' path in Item.Tag to its FrmGet and opens a tab named after the task.
                 Main.开始.PerformClick()
                 Assert.Equal("1", TaskValue(Item, "TaskState"))
                 Assert.Equal(1, Item.ImageIndex)
                 Dim Running As FrmGet = Main.TaskHash(Item.Tag)
                 Assert.Equal("LED", Main.TabControl.SelectedTab.Text)
                 ' Starting the same task again from the home tab adds no second tab. It brings
                 ' back the tab showing the same FrmGet, which the tab count of 2 and Assert.Same
                 ' confirm.
                 Main.TabControl.SelectedIndex = 0
                 Main.开始.PerformClick()
                 Assert.Equal(2, Main.TabControl.TabCount)
                 Assert.Same(Running, Grid(Main))
                 ' Stop writes the state back to "0" and drops the TaskHash entry.
                 Main.停止.PerformClick()
                 Assert.Equal("0", TaskValue(Item, "TaskState"))
                 Assert.Equal(0, Item.ImageIndex)
                 Assert.False(Main.TaskHash.ContainsKey(Item.Tag))
                 ' The worker's timer is checked by polling, since it is not asserted to be off
                 ' the moment Stop returns.
                 Assert.True(WaitFor(Function() Not Running.TimerState.Enabled))
             End Sub)
    End Sub

    <Fact>
    Public Sub ViewRecordsShowsTheStoredRowsWithoutStartingTheTask()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = Task(Main)
                 Dim Empty As ListViewItem = Task(Main, "Empty")
                 ' Two rows are written straight into the task's database. Viewing then has
                 ' something to show without the task ever running.
                 Sql(Item, "INSERT INTO [DataList] (CompanyName, AlibabaID) VALUES (?, ?)", "Alpha Ltd", "alpha")
                 Sql(Item, "INSERT INTO [DataList] (CompanyName, AlibabaID) VALUES (?, ?)", "Beta Ltd", "beta")
                 Item.Selected = True
                 Main.ToolStripButton2.PerformClick()
                 Dim View As FrmGet = Grid(Main)
                 Assert.True(WaitFor(Function() View.TextBox1.Text = "共有数据 2 条"))
                 ' Rows(1) is the second inserted record, "Beta Ltd".
                 Assert.Equal("Beta Ltd", View.DataGridView1.Rows(1).Cells(1).Value)
                 ' Viewing records leaves the task stopped and keeps it out of TaskHash.
                 Assert.Equal("0", TaskValue(Item, "TaskState"))
                 Assert.Equal(0, Main.TaskHash.Count)
                 Empty.Selected = True
                 ' The menu item reaches the same view as the toolbar button. For a task with an
                 ' empty database it reports zero rows.
                 Main.查看数据.PerformClick()
                 Assert.True(WaitFor(Function() Grid(Main).TextBox1.Text = "共有数据 0 条"))
             End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAsksThenStopsTheTaskAndRemovesItsFiles()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = IdleTask(Main)
                 Main.开始.PerformClick()
                 ' OnModal answers the next message box. Cancel here must leave the task file in
                 ' place.
                 OnModal(Sub(Box) Reply(Box, DialogResult.Cancel))
                 Main.ToolStripButton1.PerformClick()
                 Assert.True(File.Exists(Item.Tag))
                 OnModal(Sub(Box) Reply(Box, DialogResult.OK))
                 ' With OK, the task is stopped and deleted. Its task file, database, list row,
                 ' TaskHash entry and tab all go.
                 Main.ToolStripButton1.PerformClick()
                 Assert.False(File.Exists(Item.Tag))
                 Assert.False(File.Exists(DbFile(Item)))
                 Assert.Equal(0, Main.Lv_List.Items.Count)
                 Assert.Equal(0, Main.TaskHash.Count)
                 Assert.Equal(1, Main.TabControl.TabCount)
             End Sub)
    End Sub

    <Fact>
    Public Sub CloseTabStopsItsTaskAndKeepsTheHomeTab()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = IdleTask(Main)
                 Main.开始.PerformClick()
                 ' After Start the task's tab is selected, so closing it stops the task and resets
                 ' its state to "0".
                 Main.TabPageClose()
                 Assert.Equal(1, Main.TabControl.TabCount)
                 Assert.Equal("0", TaskValue(Item, "TaskState"))
                 Assert.Equal(0, Main.TaskHash.Count)
                 ' With only the home tab left, closing again removes nothing. TabPage1 stays
                 ' first.
                 Main.TabPageClose()
                 Assert.Same(Main.TabPage1, Main.TabControl.TabPages(0))
             End Sub)
    End Sub

    <Fact>
    Public Sub CleanDuplicatesKeepsTheFirstRecordOfEachAccount()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = Task(Main)
                 ' Worked example: these six inserts get IDs 1 to 6. The first record of each
                 ' account is a=1, b=2 and c=4, so cleaning removes 3, 5 and 6. That leaves
                 ' exactly IDs 1, 2 and 4, and the message includes "3".
                 For Each Account As String In {"a", "b", "a", "c", "b", "a"}
                     Sql(Item, "INSERT INTO [DataList] (AlibabaID) VALUES (?)", Account)
                 Next
                 Item.Selected = True
                 Dim Seen As New List(Of String)
                 OnModal(Sub(Box) Reply(Box, DialogResult.OK), Seen)
                 Main.清理重复数据OToolStripMenuItem.PerformClick()
                 Assert.Equal(3, Count(Item, "ID IN (1, 2, 4)"))
                 Assert.Equal(3, Count(Item, "1"))
                 Assert.Contains("3", Seen(0))
             End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationAboutAndTheMailFillerShowTheirWindows()
        OnUi(Sub(Main)
                 Dim Seen As New List(Of String)
                 OnModal(Sub(Box) Reply(Box, DialogResult.OK), Seen)
                 ' Each OnModal call collects one message, so Seen(0) is the registration text and
                 ' Seen(1) is the About text.
                 Main.SoftRegRToolStripMenuItem.PerformClick()
                 OnModal(Sub(Box) Reply(Box, DialogResult.OK), Seen)
                 Main.关于软件ToolStripMenuItem.PerformClick()
                 ' The registration box reports the software as unregistered. The About box
                 ' includes SetupVer.
                 Assert.Contains("未注册", Seen(0))
                 Assert.Contains(SetupVer, Seen(1))
                 Main.邮箱填补器EToolStripMenuItem.PerformClick()
                 ' The mail filler opens exactly one SearchEmail form. It is closed here so no
                 ' window outlives the test.
                 Application.OpenForms.OfType(Of SearchEmail).Single().Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub HideShowAndTheViewToggles()
        OnUi(Sub(Main)
                 ' The toolbar hide button and the tray menu's hide item each hide the main form.
                 ' The show item brings it back.
                 Main.隐藏ToolStripButton2.PerformClick()
                 Assert.False(Main.Visible)
                 Main.显示程序ToolStripMenuItem.PerformClick()
                 Assert.True(Main.Visible)
                 Main.隐藏程序ToolStripMenuItem.PerformClick()
                 Assert.False(Main.Visible)
                 Main.显示程序ToolStripMenuItem.PerformClick()
                 ' Each view item toggles once, so one click hides the toolbar, the status bar and
                 ' the task list panel. A second click on the toolbar item shows it again.
                 Main.显示工具栏ToolStripMenuItem.PerformClick()
                 Main.显示状态栏ToolStripMenuItem.PerformClick()
                 Main.显示任务列表ToolStripMenuItem.PerformClick()
                 Assert.False(Main.ToolStrip1.Visible)
                 Assert.False(Main.StatusStrip1.Visible)
                 Assert.True(Main.SplitContainer1.Panel1Collapsed)
                 Main.显示工具栏ToolStripMenuItem.PerformClick()
                 Assert.True(Main.ToolStrip1.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub CloseSoftwareSetsRunningTasksBackToStopped()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = IdleTask(Main)
                 Main.开始.PerformClick()
                 ' Closing the software writes every running task's state back to "0" and hides
                 ' the tray icon.
                 Main.关闭软件ToolStripButton2.PerformClick()
                 Assert.Equal("0", TaskValue(Item, "TaskState"))
                 Assert.False(Main.Notifyicon.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub TaskCommandsWithNoRowSelectedDoNothing()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = Task(Main)
                 ' No row is selected here, since Task does not select one. So Start, Stop,
                 ' Delete, View and Clean must open no tab, change no state and delete no file.
                 For Each Command As ToolStripItem In {Main.开始, Main.停止, Main.ToolStripButton1, Main.ToolStripButton2, Main.清理重复数据OToolStripMenuItem}
                     Command.PerformClick()
                 Next
                 Assert.Equal(1, Main.TabControl.TabCount)
                 Assert.Equal("0", TaskValue(Item, "TaskState"))
                 Assert.True(File.Exists(Item.Tag))
             End Sub)
    End Sub

End Class
