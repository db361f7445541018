Imports System.IO
Imports System.Net
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Collections.Concurrent
Imports GetEnAlibaba

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's code as the program runs it: on one UI thread, with Config.xml, Task and Data
''' beside Application.StartupPath (which under the test host is the host's folder), and the website
''' stand-in as the default proxy.
''' </summary>
Public Module Harness

    Public ReadOnly Pages As String = Path.Combine(Path.GetTempPath(), "GetEnAlibaba.Tests.pages")
    ''' <summary>
    ''' Jobs queued for the single UI thread. OnUi adds them and the thread runs them in order.
    ''' </summary>
    Private ReadOnly Work As New BlockingCollection(Of Action)

    ''' <summary>
    ''' Runs once, before the module is first used. It starts the page server, points http_proxy at
    ''' it so the program's web requests reach it, copies Config.xml to where the program reads it,
    ''' and starts the UI thread.
    ''' </summary>
    Sub New()
        If Directory.Exists(Pages) Then Directory.Delete(Pages, True)
        ' Port 0 lets the listener pick a free port, which is read back from LocalEndpoint on the
        ' next line.
        Dim Listener = SiteStandIn.SiteStandIn.Serve(0, Pages)
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & CType(Listener.LocalEndpoint, IPEndPoint).Port)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config.xml"), Path.Combine(Application.StartupPath, "Config.xml"), True)
        Dim Ui As New Thread(Sub()
                                 For Each Job As Action In Work.GetConsumingEnumerable()
                                     Job()
                                 Next
                             End Sub)
        ' Windows Forms expects a single-threaded apartment for its controls and dialogs.
        Ui.SetApartmentState(ApartmentState.STA)
        ' A background thread, so the test run can end while this thread still waits on the queue.
        Ui.IsBackground = True
        Ui.Start()
    End Sub

    ''' <summary>
    ''' Runs Body on the UI thread with a new main window over empty Task and Data folders.
    ''' </summary>
    Public Sub OnUi(ByVal Body As Action(Of FrmSetup))
        ' Failure carries an exception from the UI thread back to the test thread, where
        ' ExceptionDispatchInfo rethrows it with its original stack trace.
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Try
                         Body(NewMain())
                     Catch ex As Exception
                         Failure = ex
                     End Try
                     Done.Set()
                 End Sub)
        ' Two minutes bounds a hung UI job, such as a modal box that nobody answered.
        If Not Done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The UI thread did not finish")
        If Failure IsNot Nothing Then ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    Private Function NewMain() As FrmSetup
        ' Every collection window in the old main window's tabs is closed before the main form is
        ' replaced.
        For Each Open As FrmSetup In Application.OpenForms.OfType(Of FrmSetup).ToArray()
            For Each Window As FrmGet In Open.TabControl.TabPages.Cast(Of TabPage).SelectMany(Function(P) P.Controls.OfType(Of FrmGet)).ToArray()
                Window.Close()
            Next
        Next
        ' Setting the default instance to Nothing disposes it, so the read below builds a new
        ' FrmSetup and no form state passes between tests.
        Global.GetEnAlibaba.My.MyProject.Forms.FrmSetup = Nothing
        For Each Folder As String In {"Task", "Data"}
            Dim Full As String = Path.Combine(Application.StartupPath, Folder)
            If Directory.Exists(Full) Then Directory.Delete(Full, True)
        Next
        ' Task, Data and the pages are cleared before the new form is built, so its load finds no
        ' tasks.
        If Directory.Exists(Pages) Then Directory.Delete(Pages, True)
        Dim Main As FrmSetup = Global.GetEnAlibaba.My.MyProject.Forms.FrmSetup
        Main.Show()
        ' DoEvents lets the form's load and show handling run before Body uses it.
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>
    ''' Polls Condition every 20 ms while pumping messages, so timers and UI-thread callbacks keep
    ''' running. It returns the condition's last value, so a condition that is never met serves as a
    ''' pumping pause.
    ''' </summary>
    Public Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 30) As Boolean
        Dim Limit As Date = Now.AddSeconds(Seconds)
        Do Until Condition() OrElse Now > Limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return Condition()
    End Function

    ''' <summary>
    ''' Hands the next modal window to Answer; Seen gets what it said.
    ''' </summary>
    Public Sub OnModal(ByVal Answer As Action(Of Form), Optional ByVal Seen As List(Of String) = Nothing)
        ' A Windows Forms timer ticks on the UI thread, even inside a modal dialog's message loop,
        ' so it can answer a dialog that blocks its caller.
        Dim Timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Timer.Tick, Sub()
                                   ' Picks the most recently opened visible modal form. Until one
                                   ' appears, the tick does nothing.
                                   Dim Modal As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.Modal AndAlso F.Visible)
                                   If Modal Is Nothing Then Exit Sub
                                   ' The timer stops before answering, so each OnModal call
                                   ' handles one dialog, and a second dialog needs another call.
                                   Timer.Stop()
                                   If Seen IsNot Nothing Then Seen.Add(MessageText(Modal))
                                   Answer(Modal)
                               End Sub
        Timer.Start()
    End Sub

    Public Sub Reply(ByVal Box As Form, ByVal Result As DialogResult)
        ' Setting DialogResult on a modal form closes it and makes ShowDialog return that result.
        Box.DialogResult = Result
    End Sub

    Private Function MessageText(ByVal Box As Form) As String
        ' When the form type has a non-public msgbox_text field, its value is the message.
        ' Otherwise the form's caption is used.
        Dim Field = Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(Field Is Nothing, Box.Text, Field.GetValue(Box))
    End Function

    ''' <summary>
    ''' Writes a page of the stand-in site at Url.
    ''' </summary>
    Public Sub Page(ByVal Url As String, ByVal Html As String)
        Dim Address As New Uri(Url)
        ' Host plus path, with the query left out, matching how SiteStandIn looks pages up.
        Dim FileName As String = Path.Combine(Pages, Address.Host & Address.AbsolutePath)
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        File.WriteAllText(FileName, Html)
    End Sub

    ''' <summary>
    ''' A search page listing suppliers, with the counts that the new-task dialog reads.
    ''' </summary>
    Public Sub ListPage(ByVal Url As String, ByVal AllNum As Integer, ByVal AllPage As Integer, ByVal ParamArray Items() As String)
        ' The search-count and total-page spans carry AllNum and AllPage, and Items follow them
        ' unchanged.
        Page(Url, "<span class=""search-count"">" & AllNum & "</span><span class=""total-page"">" & AllPage & "</span>" & String.Concat(Items))
    End Sub

    Public Function GoldItem(ByVal Id As String, ByVal Company As String) As String
        ' Gold item: a scheme-less link to the supplier's en host, plus the anchor that goes with
        ' the Gold Supplier type expected in the grid.
        Return "<div class=""item-main""><h2 class=""title ellipsis""><a href=""//" & Id & ".en.alibaba.com/"" title=""" & Company & """>x</a></h2><a title=""What is Gold Supplier?"">G</a></div>"
    End Function

    Public Function TrustpassItem(ByVal Id As String, ByVal Company As String) As String
        ' Trustpass item: an http link to the trustpass host, plus the trustpass icon.
        Return "<div class=""item-main""><h2 class=""title ellipsis""><a href=""http://" & Id & ".trustpass.alibaba.com/"" title=""" & Company & """ target=""_blank"">x</a><img src=""icon_trustpass.gif""></h2></div>"
    End Function

    Public Function FreeItem(ByVal Id As String, ByVal Company As String) As String
        ' Free item: a member profile path instead of a supplier host. The tests still write its
        ' contact page on the fm host.
        Return "<div class=""item-main""><h2 class=""title ellipsis""><a href=""//www.alibaba.com/member/" & Id & "/company_profile.html"" title=""" & Company & """ target=""_blank"">x</a></h2></div>"
    End Function

    ''' <summary>
    ''' A supplier's contact page on Host (with the contact-info response when Phones is given).
    ''' </summary>
    Public Sub Contact(ByVal Host As String, ByVal Company As String, ByVal Person As String, Optional ByVal Phones As String = Nothing, Optional ByVal Extra As String = "")
        ' The contact page carries an account id, the person's name in the name heading, Extra,
        ' and the company in a labelled table.
        Page("https://" & Host & "/contactinfo.html", "<div data-account-id=""A1"" data-domdot=""x""><h1 class=""name"">" & Person & "</h1></div>" & Extra & "<table><tr><th>Company Name:</th><td>" & Company & "</td></tr></table>")
        ' Phone data comes from a separate reply at showContactInfo.htm, written only when Phones
        ' is given.
        If Phones IsNot Nothing Then Page("https://" & Host & "/event/app/contactPerson/showContactInfo.htm", Phones)
    End Sub

    ''' <summary>
    ''' Makes a task through 新建任务 with the dialog filled as a user fills it.
    ''' </summary>
    Public Function NewTask(ByVal Main As FrmSetup, ByVal Name As String, ByVal Url As String, Optional ByVal Seen As List(Of String) = Nothing) As ListViewItem
        ' Registered before the click, because 新建任务 shows the dialog modally and PerformClick does
        ' not return until the dialog closes.
        OnModal(Sub(Dialog)
                    Dim Add As FrmTaskAdd = Dialog
                    Add.ItemTitle.Text = Name
                    Add.ItemContext.Text = Url
                    ' GetSearchResult is called directly, so the dialog holds the list page's
                    ' counts before OK is pressed.
                    Add.GetSearchResult()
                    ' A second handler answers any box that OK raises and collects its text into
                    ' Seen.
                    If Seen IsNot Nothing Then OnModal(Sub(Box) Reply(Box, DialogResult.OK), Seen)
                    Add.Button1.PerformClick()
                End Sub)
        Main.新建任务.PerformClick()
        ' The new task is found by its name, giving Nothing if the dialog made none.
        Return Main.Lv_List.Items.Cast(Of ListViewItem).FirstOrDefault(Function(I) I.Text = Name)
    End Function

    Public Function TaskValue(ByVal Item As ListViewItem, ByVal Name As String) As String
        Dim Doc As New Xml.XmlDocument()
        ' Tag holds the path of the task's XML file, and each value is a child of its Task
        ' element.
        Doc.Load(Item.Tag)
        Return Doc.Item("Task").Item(Name).InnerText
    End Function

    Public Sub SetTaskValue(ByVal Item As ListViewItem, ByVal Name As String, ByVal Value As String)
        Dim Doc As New Xml.XmlDocument()
        Doc.Load(Item.Tag)
        Doc.Item("Task").Item(Name).InnerText = Value
        ' The change is written back to the same file that the program reads the task from.
        Doc.Save(Item.Tag)
    End Sub

    Public Function DbFile(ByVal Item As ListViewItem) As String
        ' Each task's records live in Data/<name>.mdb, a SQLite file behind the OleDb layer.
        Return Path.Combine(Application.StartupPath, "Data", Item.Text & ".mdb")
    End Function

    Public Sub Sql(ByVal Item As ListViewItem, ByVal Text As String, ByVal ParamArray Values() As String)
        Using Connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DbFile(Item))
            Connection.Open()
            Dim Command As New Mono.Data.Sqlite.SqliteCommand(Text, Connection)
            For Each Value As String In Values
                ' Values are bound unnamed, in order, to the ? marks.
                Command.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = Value})
            Next
            Command.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Count(ByVal Item As ListViewItem, ByVal Where As String) As Integer
        Using Connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DbFile(Item))
            Connection.Open()
            ' Where is spliced into the query text. The value "1" counts every row, and "AlibabaID
            ' = 'b'" counts one account.
            Return New Mono.Data.Sqlite.SqliteCommand("SELECT COUNT(*) FROM DataList WHERE " & Where, Connection).ExecuteScalar()
        End Using
    End Function

    Public Function Grid(ByVal Main As FrmSetup) As FrmGet
        ' The collection window is the first control of the selected tab.
        Return Main.TabControl.SelectedTab.Controls(0)
    End Function

End Module
