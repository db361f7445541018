Imports GetEnAlibaba

''' <summary>
''' The collection window's jobs, started from the main window against the website stand-in.
''' </summary>
Public Class CollectionTests

    ''' <summary>
    ''' Contact-page body for the gold supplier. Row 0 in the first test expects its labelled values
    ''' in this order: job title and department joined as Manager-Sales, then address, zip, website,
    ''' province, city and country, and the badge digit 5 as the last of the sixteen columns.
    ''' </summary>
    Private Const GoldPage As String = "<dl><dt>Job Title:</dt><dd>Manager</dd><dt>Department:</dt><dd>Sales</dd></dl><span class=""gs-badge-year-digit"">5</span><table><tr><th>Address:</th><td>8 Light Road</td></tr><tr><th>Zip:</th><td>518000</td></tr><tr><th>Website:</th><td><a href=""#"">http://gold.example</a></td></tr><tr><th>Province/State:</th><td>Guangdong</td></tr><tr><th>City:</th><td>Shenzhen</td></tr><tr><th>Country/Region:</th><td>China</td></tr></table>"

    ''' <summary>
    ''' Makes a task on the search address Url (its page 1 is written by the caller), selects it
    ''' and starts it.
    ''' </summary>
    Private Function Start(ByVal Main As FrmSetup, ByVal Url As String, Optional ByVal Change As Action(Of ListViewItem) = Nothing) As ListViewItem
        ' NewTask returns once the new-task dialog has been answered, so the task file already
        ' exists and Change can rewrite stored values before the run begins, as the resume test
        ' does with PageNum and InfoNum.
        Dim Item As ListViewItem = NewTask(Main, "T", Url)
        If Change IsNot Nothing Then Change(Item)
        Item.Selected = True
        ' The start button acts on the selected item, so the selection comes first. The run then
        ' goes on through timers and web replies, so callers poll with WaitFor.
        Main.开始.PerformClick()
        Return Item
    End Function

    Private Function Cells(ByVal Window As FrmGet, ByVal Row As Integer) As String()
        ' Returns columns 1 to 16 of one row as strings, leaving out column 0, so index 0 of the
        ' result is the company name.
        Return Enumerable.Range(1, 16).Select(Function(C) CStr(Window.DataGridView1.Rows(Row).Cells(C).Value)).ToArray()
    End Function

    <Fact>
    Public Sub CollectFillsOneRowPerSupplierAndEndsFinished()
        OnUi(Sub(Main)
                 ' Page 2 holds more items than page 1, and starts from its first.
                 ListPage("https://www.alibaba.com/led/1.html", 5, 2, GoldItem("gold", "Gold LED"), TrustpassItem("tp", "TP Shop"))
                 ' Both list pages declare 5 suppliers over 2 pages. Page 1 lists 2 and page 2
                 ' lists 3, so the five rows expected below come from both pages even though the
                 ' task address names page 2.
                 ListPage("https://www.alibaba.com/led/2.html", 5, 2, FreeItem("free", "Free One"), GoldItem("two", "Two Lamp"), FreeItem("three", "Three"))
                 ' Only the gold and free suppliers get phone data. The gold one gets it through
                 ' the JSON contact-info reply, and the free one through the percent-encoded
                 ' accountPhone text in its page, which the third row expects as 86-20-3.
                 Contact("gold.en.alibaba.com", "Gold LED", "Mr. David Wang", "{""accountMobileNo"":""86-13812345678"",""accountPhone"":""86-755-12345678"",""accountFax"":""86-755-1""}", GoldPage)
                 Contact("tp.trustpass.alibaba.com", "TP Shop", "Ms. Anna Li")
                 Contact("free.fm.alibaba.com", "Free One", "Lily Chen", Extra:="accountPhone%22%3A%2286-20-3%22%")
                 Contact("two.en.alibaba.com", "Two Lamp", "Mr. Tom")
                 Contact("three.fm.alibaba.com", "Three", "Mr. Three")
                 Dim Item As ListViewItem = Start(Main, "http://www.alibaba.com/led/2.html")
                 Dim Window As FrmGet = Grid(Main)
                 ' TaskState 2 is the finished state that this test and the later walking tests
                 ' wait for. State 0 follows a stop and state 3 follows a blocked list page.
                 Assert.True(WaitFor(Function() TaskValue(Item, "TaskState") = "2"))
                 ' Worked example of the field rules: the name Mr. David Wang splits into David
                 ' Wang and the title Mr. The mobile 86-13812345678 loses its dash, while the
                 ' phone and fax keep theirs.
                 Assert.Equal({"Gold LED", "gold", "Gold Supplier", "Guangdong", "Shenzhen", "David Wang", "Mr", "Manager-Sales", "8613812345678", "86-755-12345678", "86-755-1", "8 Light Road", "518000", "http://gold.example", "China", "5"}, Cells(Window, 0))
                 ' The trustpass row has no phone data, so its empty cells are dropped before its
                 ' first five values are compared.
                 Assert.Equal({"TP Shop", "tp", "Trustpass", "Anna Li", "Ms"}, Cells(Window, 1).Where(Function(S) S <> "").Take(5).ToArray())
                 ' The filter removes the cells this assertion leaves unchecked, which leaves
                 ' company, ID, member type and phone in column order.
                 Assert.Equal({"Free One", "free", "Free Member", "86-20-3"}, Cells(Window, 2).Where(Function(S) S <> "" And S <> "Ms" And S <> "Lily Chen" And S <> "0" And Not S.StartsWith("https")).ToArray())
                 Assert.Equal({"Two Lamp", "Three"}, {Cells(Window, 3)(0), Cells(Window, 4)(0)})
                 ' SubItems 2 and 3 show the finished count and the progress: 5 of the 5 declared
                 ' suppliers gives 100%.
                 Assert.Equal({"5", "100%"}, {Item.SubItems(2).Text, Item.SubItems(3).Text})
                 Assert.Equal(2, Item.ImageIndex)
                 Assert.Equal({"5", "2", "2"}, {TaskValue(Item, "FinishNum"), TaskValue(Item, "PageNum"), TaskValue(Item, "InfoNum")})
                 ' LossTime holds the elapsed time as two-digit hours, minutes and seconds.
                 Assert.Matches("^\d\d:\d\d:\d\d$", TaskValue(Item, "LossTime"))
                 ' The trial notice in the log and an empty DataList table show that an
                 ' unregistered run fills the grid without storing records. Count with the
                 ' condition 1 counts every row.
                 Assert.Contains("试用版,不保存数据", Window.TextBox1.Text)
                 Assert.Equal(0, Count(Item, "1"))
             End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsTheWorkerBetweenSuppliersAfterItsPauses()
        ' GetNum and JianGeTime are shared settings read by the collector. They are saved here and
        ' restored in Finally so the value 1 does not carry into the other tests, which run one at
        ' a time on the same UI thread.
        Dim Saved As String() = {GetNum, JianGeTime}
        Try
            ' A 1-second pause after each opened page puts a wait between suppliers, which gives
            ' the stop click a gap to land in.
            GetNum = "1"
            JianGeTime = "1"
            OnUi(Sub(Main)
                     ListPage("https://www.alibaba.com/slow/1.html", 6, 1, Enumerable.Range(1, 6).Select(Function(N) FreeItem("s" & N, "S" & N)).ToArray())
                     For N As Integer = 1 To 6
                         Contact("s" & N & ".fm.alibaba.com", "S" & N, "Mr. S")
                     Next
                     Dim Item As ListViewItem = Start(Main, "http://www.alibaba.com/slow/1.html")
                     Dim Window As FrmGet = Grid(Main)
                     ' Waits for the first supplier's company name, so the worker is known to be
                     ' mid-run before it is stopped.
                     Assert.True(WaitFor(Function() Window.DataGridView1.Rows(0).Cells(1).Value IsNot Nothing))
                     Main.停止.PerformClick()
                     ' A condition that is never true turns WaitFor into a 4-second pause that
                     ' still pumps messages, so the worker can reach its stop.
                     WaitFor(Function() False, 4)
                     Assert.Equal("0", TaskValue(Item, "TaskState"))
                     ' With six suppliers and a one-second pause after each, at most three are
                     ' expected to finish before the stop takes effect.
                     Assert.InRange(CInt(TaskValue(Item, "FinishNum")), 1, 3)
                     Assert.Contains("打开网页达到 1 个,暂停 1 秒后继续采集", Window.TextBox1.Text)
                 End Sub)
        Finally
            GetNum = Saved(0)
            JianGeTime = Saved(1)
        End Try
    End Sub

    <Fact>
    Public Sub AVerificationPageStopsTheTaskAndOpensTheBrowser()
        ' Two verification cases: a list page that itself asks for a captcha, and a normal list
        ' whose supplier contact page has the CheckCode title.
        For Each Site As String() In {New String() {"Please input captcha", ""}, New String() {FreeItem("m", "M"), "<title>CheckCode</title>"}}
            OnUi(Sub(Main)
                     ListPage("https://www.alibaba.com/check/1.html", 5, 1, Site(0))
                     Page("https://m.fm.alibaba.com/contactinfo.html", Site(1))
                     Dim Item As ListViewItem = Start(Main, "http://www.alibaba.com/check/1.html")
                     Dim Seen As New List(Of String)
                     ' Registered after Start because the verification notice comes later, from
                     ' the running task. NewTask's own OnModal timer has already stopped after the
                     ' new-task dialog.
                     OnModal(Sub(Box) Reply(Box, DialogResult.OK), Seen)
                     Assert.True(WaitFor(Function() Seen.Count = 1))
                     ' The notice tells the user to complete the check in the browser window, and
                     ' the task is left stopped, with state 0 and image 0.
                     Assert.Contains("请在弹出的浏览器窗口中输入验证", Seen(0))
                     Assert.Equal("0", TaskValue(Item, "TaskState"))
                     Assert.Equal(0, Item.ImageIndex)
                     ' Single requires exactly one browser window, owned by the main form. Closing
                     ' it keeps the next loop pass and later tests from finding a leftover window.
                     Dim Browser As FrmIE = Application.OpenForms.OfType(Of FrmIE).Single()
                     Assert.Same(Main, Browser.Owner)
                     Browser.Close()
                 End Sub)
        Next
    End Sub

    <Fact>
    Public Sub ABlockedListPageMarksTheTaskUnreachable()
        ' Either marker in the list page, a 509 title or a 502 text, is expected to mark the task
        ' as unreachable.
        For Each Block As String In {"<title>509 unused</title>", "502 Bad Gateway"}
            OnUi(Sub(Main)
                     ' Written with Page rather than ListPage, so the page carries only the search
                     ' count and no total-page span.
                     Page("https://www.alibaba.com/blocked/1.html", "<span class=""search-count"">5</span>" & Block)
                     Dim Item As ListViewItem = Start(Main, "http://www.alibaba.com/blocked/1.html")
                     Assert.True(WaitFor(Function() TaskValue(Item, "TaskState") = "3"))
                     Assert.Equal(3, Item.ImageIndex)
                     ' TimerRun must be off in the collection window, so nothing goes on
                     ' collecting after state 3.
                     Assert.False(Grid(Main).TimerRun.Enabled)
                 End Sub)
        Next
    End Sub

    <Fact>
    Public Sub TheTrialStopsAfterOneHundredRecordsAndWillNotStartPastThem()
        OnUi(Sub(Main)
                 ' 102 suppliers on one page is two more than the trial limit of 100, so the stop
                 ' comes from the limit and not from running out of suppliers.
                 ListPage("https://www.alibaba.com/many/1.html", 500, 1, Enumerable.Range(1, 102).Select(Function(N) FreeItem("f" & N, "F" & N)).ToArray())
                 For N As Integer = 1 To 102
                     Contact("f" & N & ".fm.alibaba.com", "F" & N, "Mr. F")
                 Next
                 Dim Item As ListViewItem = Start(Main, "http://www.alibaba.com/many/1.html")
                 ' Waits up to 120 seconds because a hundred contact pages are fetched one after
                 ' another. Status-bar text beginning with 未注册 marks the trial stop.
                 Assert.True(WaitFor(Function() Main.TxtBar.Text.StartsWith("未注册"), 120))
                 Assert.Equal("0", TaskValue(Item, "TaskState"))
                 Assert.Equal("100", TaskValue(Item, "FinishNum"))
                 Assert.Contains("未注册(不保存进度)只能采集100条数据", Grid(Main).TextBox1.Text)
                 ' After the tab is closed, a second start must be refused outright: the log holds
                 ' only the limit notice, the task stays stopped and TaskHash gets no entry.
                 Main.TabPageClose()
                 Main.开始.PerformClick()
                 Assert.Equal("未注册用户只能采集100条记录。", Grid(Main).TextBox1.Text)
                 Assert.Equal("0", TaskValue(Item, "TaskState"))
                 Assert.Equal(0, Main.TaskHash.Count)
             End Sub)
    End Sub

    ''' <summary>
    ''' A viewed task with three stored records.
    ''' </summary>
    Private Function Viewed(ByVal Main As FrmSetup) As ListViewItem
        ' The dialog in NewTask reads counts from this page, so the page must exist even though
        ' the task is never run.
        ListPage("https://www.alibaba.com/view/1.html", 5, 1)
        Dim Item As ListViewItem = NewTask(Main, "V", "http://www.alibaba.com/view/1.html")
        For Each Account As String In {"a", "b", "c"}
            ' Rows go straight into the task's database file, without any collection, using the
            ' same positional parameters the program uses.
            Sql(Item, "INSERT INTO [DataList] (CompanyName, AlibabaID) VALUES (?, ?)", Account & " Ltd", Account)
        Next
        Item.Selected = True
        ' ToolStripButton2 opens the stored records in a collection tab. The log line 共有数据 3 条
        ' confirms that all three rows loaded.
        Main.ToolStripButton2.PerformClick()
        Assert.True(WaitFor(Function() Grid(Main).TextBox1.Text = "共有数据 3 条"))
        ' Row 1 holds account b, the row that the delete and view tests act on.
        Grid(Main).DataGridView1.Rows(1).Selected = True
        Return Item
    End Function

    <Fact>
    Public Sub DeleteSelectedRowsLeavesTheGridAndTheDatabase()
        OnUi(Sub(Main)
                 Dim Item As ListViewItem = Viewed(Main)
                 Dim Window As FrmGet = Grid(Main)
                 ' Row 0 may also be selected when the grid loads, so it is cleared to leave b as
                 ' the only selected row.
                 Window.DataGridView1.Rows(0).Selected = False
                 ' Queues an OK answer for the delete confirmation before the menu click blocks on
                 ' it.
                 OnModal(Sub(Box) Reply(Box, DialogResult.OK))
                 Window.删除选定DToolStripMenuItem.PerformClick()
                 ' Column 2 is the account ID, and the grid's new-row placeholder is skipped.
                 Assert.Equal({"a", "c"}, Window.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(R) Not R.IsNewRow).Select(Function(R) CStr(R.Cells(2).Value)).ToArray())
                 ' The database must lose exactly the b row: no row with AlibabaID b, and two rows
                 ' in all.
                 Assert.Equal(0, Count(Item, "AlibabaID = 'b'"))
                 Assert.Equal(2, Count(Item, "1"))
             End Sub)
    End Sub

    <Fact>
    Public Sub ViewARowListsEachHeaderWithItsValue()
        OnUi(Sub(Main)
                 Viewed(Main)
                 ' Clears row 0 as in the delete test, so the view shows row b.
                 Grid(Main).DataGridView1.Rows(0).Selected = False
                 Grid(Main).ToolStripMenuItem1.PerformClick()
                 Dim Shown As View = Application.OpenForms.OfType(Of View).Single()
                 ' Each header is followed by a colon and the cell value, with one header per
                 ' line.
                 Assert.Contains("公司名称:b Ltd" & vbCrLf & "会员帐号:b", Shown.TextBox1.Text)
                 Shown.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub BothExportsRefuseTheUnregisteredUser()
        OnUi(Sub(Main)
                 Viewed(Main)
                 Dim Seen As New List(Of String)
                 OnModal(Sub(Box) Reply(Box, DialogResult.OK), Seen)
                 ' The quick export shows its refusal in a modal box, which the first OnModal
                 ' answers before its timer stops.
                 Grid(Main).快速输出至ExcelEToolStripMenuItem.PerformClick()
                 Grid(Main).高级导出功能MToolStripMenuItem.PerformClick()
                 ' The advanced export window opens without blocking, so it can be found among the
                 ' open forms.
                 Dim Export As FrmSaveData = Application.OpenForms.OfType(Of FrmSaveData).Single()
                 ' Its load adds every grid column as a checked item. Eighteen items with 公司名称
                 ' second means the list matches the grid's headers.
                 Assert.Equal(18, Export.CheckedListBox1.CheckedItems.Count)
                 Assert.Equal("公司名称", Export.CheckedListBox1.Items(1))
                 ' A second OnModal is needed because each call answers a single dialog.
                 OnModal(Sub(Box) Reply(Box, DialogResult.OK), Seen)
                 Export.Button1.PerformClick()
                 ' Both exports refuse with the same unregistered message, in click order.
                 Assert.Equal({"未注册，不能导出！", "未注册，不能导出！"}, Seen)
                 Export.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub CloseTheTaskClosesItsTab()
        OnUi(Sub(Main)
                 Viewed(Main)
                 Grid(Main).关闭该任务.PerformClick()
                 ' One tab remains after the close, so the task's own tab was removed.
                 Assert.Equal(1, Main.TabControl.TabCount)
             End Sub)
    End Sub

    <Fact>
    Public Sub TheSearchAddressFormsWalkEachPage()
        ' Three address forms, each listed with the two addresses expected in the log: a page
        ' query, a {page} placeholder and a trailing _N number. For example, /u/led_2 is walked as
        ' /u/led_1 and then /u/led_2.
        For Each Form As String() In {New String() {"http://www.alibaba.com/q/x?page=2", "page=1", "page=2"}, New String() {"http://www.alibaba.com/b/{page}.html", "/b/1.html", "/b/2.html"}, New String() {"http://www.alibaba.com/u/led_2", "/u/led_1", "/u/led_2"}}
            OnUi(Sub(Main)
                     For Each Address As String In {Form(0), Form(1), Form(2)}
                         ' Path-form addresses get one list file each. The full address in Form(0)
                         ' is skipped because it starts with http.
                         If Address.StartsWith("/") Then ListPage("https://www.alibaba.com" & Address, 9, 2)
                     Next
                     ' The query form needs only this one file, because the local server drops the
                     ' query and answers both ?page=1 and ?page=2 from /q/x.
                     ListPage("https://www.alibaba.com/q/x", 9, 2)
                     Dim Item As ListViewItem = Start(Main, Form(0))
                     Assert.True(WaitFor(Function() TaskValue(Item, "TaskState") = "2"))
                     Dim Log As String = Grid(Main).TextBox1.Text
                     ' The log pairs each page number with the fetched address, which is expected
                     ' on https even though the task address uses http.
                     Assert.Contains("1. >> 获取列表 成功" & vbCrLf & "https://www.alibaba.com" & If(Form(1).StartsWith("/"), Form(1), "/q/x?" & Form(1)), Log)
                     Assert.Contains("2. >> 获取列表 成功" & vbCrLf & "https://www.alibaba.com" & If(Form(2).StartsWith("/"), Form(2), "/q/x?" & Form(2)), Log)
                 End Sub)
        Next
    End Sub

    <Fact>
    Public Sub AStoppedTaskResumesAfterItsLastSupplier()
        OnUi(Sub(Main)
                 ListPage("https://www.alibaba.com/r/2.html", 9, 2, FreeItem("r1", "R1"), FreeItem("r2", "R2"), FreeItem("r3", "R3"))
                 For N As Integer = 1 To 3
                     Contact("r" & N & ".fm.alibaba.com", "R" & N, "Mr. R")
                 Next
                 ' Stored progress of PageNum 2 and InfoNum 2 is written before the start, so the
                 ' run resumes inside page 2 after its second supplier.
                 Dim Item As ListViewItem = Start(Main, "http://www.alibaba.com/r/2.html", Sub(Task)
                                                                                            SetTaskValue(Task, "PageNum", "2")
                                                                                            SetTaskValue(Task, "InfoNum", "2")
                                                                                        End Sub)
                 Assert.True(WaitFor(Function() TaskValue(Item, "TaskState") = "2"))
                 Dim Window As FrmGet = Grid(Main)
                 ' R3 in the first row shows that r1 and r2 were skipped, and the log never
                 ' mentions page 1.
                 Assert.Equal("R3", Window.DataGridView1.Rows(0).Cells(1).Value)
                 Assert.Equal(2, Window.DataGridView1.RowCount)
                 Assert.DoesNotContain("/r/1.html", Window.TextBox1.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub TooManyPagesWithoutARecordStopTheTask()
        ' ReWebNum is a shared limit on failed pages, saved and restored like the pause settings
        ' above.
        Dim Saved As Integer = ReWebNum
        Try
            ' With a limit of 1, the single supplier whose contact page is never written, and so
            ' returns 404, is enough to stop the task.
            ReWebNum = 1
            OnUi(Sub(Main)
                     ListPage("https://www.alibaba.com/e/1.html", 5, 1, FreeItem("gone", "Gone"))
                     Dim Item As ListViewItem = Start(Main, "http://www.alibaba.com/e/1.html")
                     Dim Seen As New List(Of String)
                     OnModal(Sub(Box) Reply(Box, DialogResult.OK), Seen)
                     Assert.True(WaitFor(Function() Seen.Count = 1))
                     Assert.Contains("连续访问10页,获取不到内容而停止", Grid(Main).TextBox1.Text)
                     Assert.Equal("0", TaskValue(Item, "TaskState"))
                     ' Besides the message box, the stop opens a browser window, which is closed
                     ' here so later tests find none.
                     Application.OpenForms.OfType(Of FrmIE).Single().Close()
                 End Sub)
        Finally
            ReWebNum = Saved
        End Try
    End Sub

    <Fact>
    Public Sub TheNumberRulesNormalisePhonesAndMobiles()
        ' T_IFReNum switches on the number rules. It is shared, so it is saved and restored.
        Dim Saved As Boolean = T_IFReNum
        Try
            T_IFReNum = True
            OnUi(Sub(Main)
                     ListPage("https://www.alibaba.com/n/1.html", 2, 1, GoldItem("n1", "N1"), GoldItem("n2", "N2"))
                     ' Worked examples: 0086-13812345678 becomes 13812345678, 86-571-12345678
                     ' becomes 057112345678, and 86-20-33334444 becomes 02033334444. The country
                     ' code is dropped and a leading 0 is added to the area code.
                     Contact("n1.en.alibaba.com", "N1", "Mr. N", "{""accountMobileNo"":""0086-13812345678"",""accountPhone"":""86-571-12345678"",""accountFax"":""86-20-33334444""}")
                     ' Second set: +86 159-1234-5678 becomes 15912345678, and 86-010-12345678
                     ' becomes 01012345678 with a single leading 0. The five-digit fax 12345 is
                     ' kept as given.
                     Contact("n2.en.alibaba.com", "N2", "Mr. N", "{""accountMobileNo"":""+86 159-1234-5678"",""accountPhone"":""86-010-12345678"",""accountFax"":""12345""}")
                     Dim Item As ListViewItem = Start(Main, "http://www.alibaba.com/n/1.html")
                     Assert.True(WaitFor(Function() TaskValue(Item, "TaskState") = "2"))
                     ' Skip(8) moves past company, ID, member type, province, city, name, title
                     ' and job, which leaves mobile, phone and fax.
                     Assert.Equal({"13812345678", "057112345678", "02033334444"}, Cells(Grid(Main), 0).Skip(8).Take(3).ToArray())
                     Assert.Equal({"15912345678", "01012345678", "12345"}, Cells(Grid(Main), 1).Skip(8).Take(3).ToArray())
                 End Sub)
        Finally
            T_IFReNum = Saved
        End Try
    End Sub

End Class
