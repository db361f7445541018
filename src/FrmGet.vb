Imports System.Threading
Imports System.Xml
Imports System.Text
Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Task window that runs one saved collection task. On load it reads the task XML, then either
''' replays the rows already stored in the task's Jet database or starts a background thread that
''' walks the search list pages, fetches each supplier's contact and profile pages, saves a row and
''' reports it back. The worker never touches controls itself: every update goes through AddItem1 or
''' AddData, which marshal onto the UI thread. The TaskState value in the task file acts as the stop
''' signal. TimerState polls it and clears SearchTrue, which the worker checks between steps.
''' </summary>
Public Class FrmGet

    ''' <summary>
    ''' Set by the opener before Load. False makes GetGo run a live collection through SearchStart.
    ''' True makes it only load the rows already in the database through LoadData.
    ''' </summary>
    Public VTrue As Boolean 'True为已开始工作，False等待开始工作

    ''' <summary>
    ''' Path of the task XML. It is the key used to find this task's row in FrmSetup.Lv_List
    ''' (compared with each item's Tag) and in FrmSetup.TaskHash. It is also the file that
    ''' EditTaskXml, EditTaskState and TimerState_Tick read and write.
    ''' </summary>
    Public TaskFilePath As String  '任务文件名

    ''' <summary>
    ''' Jet connection string built in Load from XML_DbPath. Every database method opens and closes
    ''' its own connection with it, so no connection is held between calls.
    ''' </summary>
    Private strConTask As String    '任务数据库
    ''' <summary>
    ''' Holds whichever worker GetGo started, either the collector or the loader; FormClosing aborts
    ''' it.
    ''' </summary>
    Private t As Threading.Thread   '线程变量

    ''' <summary>
    ''' The XML_ fields mirror the task file as read once by ReadXml. XML_AllNum and XML_FinishNum
    ''' stay strings and are converted implicitly whenever they are compared with or divided by
    ''' numbers.
    ''' </summary>
    Private XML_TaskName As String
    Private XML_AllNum As String
    Private XML_FinishNum As String
    Private XML_Plan As String
    Private XML_LossTime As String
    Private XML_ItemContext As String
    Private XML_SoUrl As String
    Private XML_DbPath As String
    Private XML_TaskState As Integer
    Private XML_PageNum As Integer
    Private XML_InfoNum As Integer
    Private XML_AllPage As Integer
    ''' <summary>
    ''' After ReadXml this is True only for the "企业版" registration. It decides the extra grid
    ''' columns, the extra SELECT and INSERT columns, and whether profile pages are fetched, so all
    ''' of these stay consistent with each other.
    ''' </summary>
    Private XML_IfGetCompanyInfo As Boolean


    Private CXTLink_Xnl As System.Xml.XmlNodeList
    Private PTLink_Xnl As System.Xml.XmlNodeList
    Private CompanyCXT_Xnl As System.Xml.XmlNodeList
    Private CompanyPT_Xnl As System.Xml.XmlNodeList
    ''' <summary>
    ''' Search URL template from the task. SearchList substitutes the current page number into it on
    ''' every call.
    ''' </summary>
    Private PageUrl As String  ' 当前列表页
    ''' <summary>
    ''' 1-based list page being processed. It is persisted as PageNum with each saved record, so a
    ''' restarted task resumes on the same page.
    ''' </summary>
    Private PageID As Integer  ' 当前列表页数
    ''' <summary>
    ''' Index of the last item handled in the current page's split array. It is persisted as InfoNum
    ''' and used by SearchList to skip items already done when resuming.
    ''' </summary>
    Private InfoID As Integer  '  当前列表页的信息ID
    ''' <summary>
    ''' Running total of saved records for the whole task, seeded from FinishNum. It drives the
    ''' progress percentage and the stop test against XML_AllNum.
    ''' </summary>
    Private GetAllNum As Integer  '当前总信息ID
    ''' <summary>
    ''' Grid row counter for this session. It starts at 0 and is raised before each save, so the new
    ''' row's index is GetInfoNum - 1. It is reset to 1 when the grid is cleared at DataNum rows.
    ''' </summary>
    Private GetInfoNum As Integer '当前信息ID
    ''' <summary>
    ''' Pages opened since the last pause; OpenWeb compares it with GetNum.
    ''' </summary>
    Private OpenWebNum As Integer
    ''' <summary>
    ''' Pages opened since the last successful save. SearchInfo resets it to 0 on every saved
    ''' record, and OpenWeb checks it against ReWebNum.
    ''' </summary>
    Private ErrNum As Integer
    '================ 计时器变量 =========================
    Private h, m, sec As Integer
    ''' <summary>
    ''' Elapsed time as "hh:mm:ss", rebuilt each second by TimerRun_Tick from h, m and sec. It is
    ''' written back to the task as LossTime, and ReadXml seeds it, and h, m and sec, from that value
    ''' on the next run.
    ''' </summary>
    Private DoTimes As String
    ''' <summary>
    ''' Run flag for the worker. GetGo sets it before starting the thread. TimerState_Tick and the
    ''' verification case clear it, and SearchList and SearchInfo return as soon as they see it
    ''' False.
    ''' </summary>
    Private SearchTrue As Boolean = False
    Private TWeb As Boolean = False

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Single dispatcher for all worker feedback: Str picks the action and Str2 carries the text or
    ''' record. A call from the worker re-enters through Invoke, which is synchronous, so the worker
    ''' waits until the UI work is finished, including any message box. On Error Resume Next skips a
    ''' failing statement and still runs the rest of the case.
    ''' </summary>
    Private Sub AddItem1(ByVal Str As String, ByVal Str2 As String)
        On Error Resume Next
        If Me.TextBox1.InvokeRequired Then
            Dim d As New AddItemCallback(AddressOf AddItem1)
            Me.Invoke(d, New Object() {Str, Str2})
            Exit Sub
        End If

        Select Case Str

            Case "完成"
                ' The log box is cleared once it passes 25000 characters, unless IFTry is set, so
                ' the box stays bounded during long runs.
                If Me.TextBox1.TextLength > 25000 Then
                    If Not IFTry Then
                        Me.TextBox1.Clear()
                    End If
                End If
                Me.TextBox1.AppendText(vbCrLf & Str2)
                ' Completion stops the elapsed clock and writes state 2 to the task file.
                ' TimerState_Tick then reads 2 and switches itself off. The task also leaves
                ' TaskHash and its list icon becomes image 2.
                Me.TimerRun.Enabled = False
                EditTaskState(TaskFilePath, 2)
                FrmSetup.TaskHash.Remove(TaskFilePath)
                For I As Integer = 0 To FrmSetup.Lv_List.Items.Count - 1
                    If FrmSetup.Lv_List.Items(I).Tag = TaskFilePath Then
                        FrmSetup.Lv_List.Items(I).ImageIndex = 2
                    End If
                Next
                ' The final "100%" progress is written only when both registration flags are set.
                If SoftRegTrue And DalvaBexTrue Then
                    EditTaskXml(GetAllNum, "100%", DoTimes, PageID, InfoID)
                End If

            Case "保存"
                ' Once the grid holds more than DataNum rows it is emptied and numbering restarts
                ' at 1. The rows are already in the database, so only the on-screen copy is
                ' dropped.
                If DataGridView1.RowCount > DataNum Then
                    Me.TextBox1.AppendText(vbCrLf & Now & " 临时表达到最大 " & DataNum & " 条，自动清空数据(所有数据已经保存到数据库，待采集完成后，即可全部导出。)")
                    DataGridView1.Rows.Clear()
                    GetInfoNum = 1
                End If
                ' The row index is GetInfoNum - 1. Its first two cells get GetInfoNum: column 0
                ' keeps it as the sequence number, and column 1 is overwritten by the company name
                ' just below.
                DataGridView1.Rows.Add(GetInfoNum, GetInfoNum)
                ' Str2 is the "||" record built in SearchInfo, and element K goes to column K + 1
                ' because column 0 is the sequence number. In company mode its 29 elements fill
                ' columns 1 to 29. Otherwise K1 = 16 stops at the Email column (17), which is the
                ' last of the 18 base columns.
                Dim Sstr() As String = Split(Str2, "||")
                Dim K1 As Integer
                If XML_IfGetCompanyInfo Then
                    K1 = UBound(Sstr)
                Else
                    K1 = 16
                End If
                For K As Integer = 0 To K1
                    DataGridView1.Rows(GetInfoNum - 1).Cells(K + 1).Value = Sstr(K)
                Next
                DataGridView1.FirstDisplayedScrollingRowIndex = GetInfoNum - 1
                For I As Integer = 0 To FrmSetup.Lv_List.Items.Count - 1
                    If FrmSetup.Lv_List.Items(I).Tag = TaskFilePath Then
                        FrmSetup.Lv_List.Items(I).SubItems(2).Text = GetAllNum
                        ' Progress is rounded to two decimals. For example, GetAllNum 37 against
                        ' XML_AllNum "200" gives 37 / 200 * 100 = 18.5, shown as "18.5%".
                        FrmSetup.Lv_List.Items(I).SubItems(3).Text = Math.Round(GetAllNum / XML_AllNum * 100, 2) & "%"
                    End If
                Next
                ' Progress is saved after every record, together with PageID and InfoID, so a stop
                ' at any point resumes from the last saved item.
                EditTaskXml(GetAllNum, Math.Round(GetAllNum / XML_AllNum * 100, 2) & "%", DoTimes, PageID, InfoID)

            Case "状态"
                If Me.TextBox1.TextLength > 25000 Then
                    If Not IFTry Then
                        Me.TextBox1.Clear()
                    End If
                End If
                Me.TextBox1.AppendText(vbCrLf & Str2)

            Case "出错"
                If Me.TextBox2.TextLength > 25000 Then
                    If Not IFTry Then
                        Me.TextBox2.Clear()
                    End If
                End If
                Me.TextBox2.AppendText(vbCrLf & Str2)

            ' Verification case: the task is set to state 0, removed from TaskHash and given icon
            ' 0. The modal message then holds the worker, which is waiting inside Invoke, until
            ' the user closes it.
            Case "验证码"
                If Me.TextBox2.TextLength > 25000 Then
                    If Not IFTry Then
                        Me.TextBox2.Clear()
                    End If
                End If
                EditTaskState(TaskFilePath, 0)
                FrmSetup.TaskHash.Remove(TaskFilePath)
                For I As Integer = 0 To FrmSetup.Lv_List.Items.Count - 1
                    If FrmSetup.Lv_List.Items(I).Tag = TaskFilePath Then
                        FrmSetup.Lv_List.Items(I).ImageIndex = 0
                    End If
                Next
                MessageBox.Show("请在弹出的浏览器窗口中输入验证，然后按确定，再重新开始搜索。" & vbCrLf & vbCrLf & "若是长时间挂机搜索，请在软件【选项】中设置【时间间隔】相应参数【搜索10页，暂停60秒】。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                ' Clearing the flag makes the worker unwind after the message instead of fetching
                ' more pages.
                SearchTrue = False
                Me.TextBox2.AppendText(vbCrLf & Str2)
                Dim S As New SumGetCls
                Dim HTMLurl As String = S.GetContent(Str2, "....", vbCrLf, 0)
                ' Opens FrmIE on that address, with IFTaskTrue 3 and owned by FrmSetup, so the user
                ' can complete the check in the browser before restarting the task.
                FrmIE.IFTaskTrue = 3
                FrmIE.Owner = FrmSetup
                FrmIE.Show()
                FrmIE.WebBrowser1.Navigate(HTMLurl)

            ' Trial-limit case. Unlike the other cases it clears a long log without the IFTry
            ' test. It sets state 0 and icon 0 and puts the notice in FrmSetup's status bar.
            Case "未注册"
                If Me.TextBox1.TextLength > 25000 Then
                    Me.TextBox1.Clear()
                End If
                Me.TextBox1.AppendText(vbCrLf & Str2)
                EditTaskState(TaskFilePath, 0)
                FrmSetup.TaskHash.Remove(TaskFilePath)
                For I As Integer = 0 To FrmSetup.Lv_List.Items.Count - 1
                    If FrmSetup.Lv_List.Items(I).Tag = TaskFilePath Then
                        FrmSetup.Lv_List.Items(I).ImageIndex = 0
                    End If
                Next
                FrmSetup.TxtBar.Text = "未注册(不保存进度)只能采集100条数据，请注册使用。"

            ' Unreachable case: state 3 and icon 3, with the clock stopped. The text is reassigned
            ' rather than appended, so the caret is moved to the end to keep the newest line in
            ' view.
            Case "无法访问"
                If Me.TextBox1.TextLength > 25000 Then
                    If Not IFTry Then
                        Me.TextBox1.Clear()
                    End If
                End If
                Me.TextBox1.Text = Me.TextBox1.Text + vbCrLf + Str2
                Me.TextBox1.SelectionStart = Me.TextBox1.Text.Length
                Me.TextBox1.ScrollToCaret()
                Me.TimerRun.Enabled = False
                EditTaskState(TaskFilePath, 3)
                FrmSetup.TaskHash.Remove(TaskFilePath)
                For I As Integer = 0 To FrmSetup.Lv_List.Items.Count - 1
                    If FrmSetup.Lv_List.Items(I).Tag = TaskFilePath Then
                        FrmSetup.Lv_List.Items(I).ImageIndex = 3
                    End If
                Next

        End Select
    End Sub

    ''' <summary>
    ''' Used only by LoadData. Str is the 1-based row number as text. Str2 is "i||field1||…", in
    ''' which element 0 is skipped and element K goes to column K, matching the SELECT column order.
    ''' The "完成" call replaces the log with the row-count summary.
    ''' </summary>
    Private Sub AddData(ByVal Str As String, ByVal Str2 As String) '委托覆盖
        On Error Resume Next
        If Me.DataGridView1.InvokeRequired Then
            Dim d As New AddDataCallback(AddressOf AddData)
            Me.Invoke(d, New Object() {Str, Str2})
            Exit Sub
        End If
        If Str = "完成" Then
            Me.TextBox1.Text = Str2
        Else
            Me.TextBox1.Text = "正在输出 " & Str
            Me.DataGridView1.Rows.Add(Str, Str)
            Dim Sstrss() As String = Split(Str2, "||")
            For K As Integer = 1 To UBound(Sstrss)
                Me.DataGridView1.Rows(CInt(Str) - 1).Cells(K).Value = Sstrss(K)
            Next
        End If
    End Sub

    Private Sub FrmGet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Ends the worker when the tab closes. If GetGo returned before creating a thread, t is
        ' Nothing and the error is swallowed.
        t.Abort()
    End Sub

    Private Sub FrmGet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' ReadXml must run first: the connection string needs XML_DbPath, and the grid columns
        ' need XML_IfGetCompanyInfo.
        ReadXml(TaskFilePath)
        strConTask = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source =" & XML_DbPath
        LoadDataGridView()
        GetGo()
    End Sub

    Private Sub GetGo()

        ' A live run is chosen only when VTrue is False; otherwise the stored rows are loaded on a
        ' background thread.
        If Not VTrue Then
            ' This gate fires only when both registration flags are False and the task already
            ' holds 100 or more records. It then parks the task in state 0 without starting a
            ' thread.
            If Not SoftRegTrue And Not DalvaBexTrue And XML_FinishNum >= 100 Then
                Me.TextBox1.Text = "未注册用户只能采集100条记录。"
                For I As Integer = 0 To FrmSetup.Lv_List.Items.Count - 1
                    If FrmSetup.Lv_List.Items(I).Tag = TaskFilePath Then
                        FrmSetup.Lv_List.Items(I).ImageIndex = 0
                    End If
                Next
                FrmSetup.TxtBar.Text = "未注册(不保存进度)只能采集100条数据且不能导出，请注册使用。"
                EditTaskState(TaskFilePath, 0)
                FrmSetup.TaskHash.Remove(TaskFilePath)
                Exit Sub
            End If
            Me.TextBox1.Text = Now & " 开始采集..."
            ' SearchTrue is set before the thread starts so that SearchList does not return at
            ' once. TimerState begins polling the task file so that an external state change can
            ' stop the run.
            SearchTrue = True
            TimerState.Enabled = True
            TimerRun.Enabled = True
            t = New Thread(AddressOf SearchStart)     '初始化线程，使函数与线程关联
            ' A background thread does not keep the process alive after the forms close.
            t.IsBackground = True                          '完全独立执行
            t.Start()
        Else
            t = New Thread(AddressOf LoadData)     '初始化线程，使函数与线程关联
            t.IsBackground = True
            t.Start()
        End If
    End Sub

    ''' <summary>
    ''' Column order must match both the "||" layout filled by AddItem1 and the SELECT in LoadData,
    ''' because both write cells by position.
    ''' </summary>
    Private Sub LoadDataGridView()
        On Error Resume Next
        Me.DataGridView1.Columns.Add("ID", "序号")
        Me.DataGridView1.Columns.Add("CompanyName", "公司名称")
        Me.DataGridView1.Columns.Add("AlibabaID", "会员帐号")
        Me.DataGridView1.Columns.Add("MemberType", "会员类型")
        Me.DataGridView1.Columns.Add("Province", "省份")
        Me.DataGridView1.Columns.Add("City", "城市")
        Me.DataGridView1.Columns.Add("LinkMan", "联系人")
        Me.DataGridView1.Columns.Add("Sex", "称呼")
        Me.DataGridView1.Columns.Add("Duty", "职务-部门")
        Me.DataGridView1.Columns.Add("Mobile", "手机")
        Me.DataGridView1.Columns.Add("Phone", "电话")
        Me.DataGridView1.Columns.Add("Fax", "传真")
        Me.DataGridView1.Columns.Add("Address", "地址")
        Me.DataGridView1.Columns.Add("PostCode", "邮编")
        Me.DataGridView1.Columns.Add("SiteUrl", "网址")
        Me.DataGridView1.Columns.Add("Country", "国家")
        Me.DataGridView1.Columns.Add("GsBadgeYear", "诚信通年数")
        Me.DataGridView1.Columns.Add("Email", "电子邮箱")
        ' Twelve profile columns (18 to 29) exist only in company mode, which is why the widths of
        ' columns 19 and 24 are set inside this block.
        If XML_IfGetCompanyInfo And SoftRegVer = "企业版" Then
            Me.DataGridView1.Columns.Add("CompanyContext", "公司介绍")
            Me.DataGridView1.Columns.Add("Product", "主要产品或服务")
            Me.DataGridView1.Columns.Add("CompanyType", "企业类型")
            Me.DataGridView1.Columns.Add("Employee", "员工人数")
            Me.DataGridView1.Columns.Add("RegDate", "成立年份")
            Me.DataGridView1.Columns.Add("MainMarkets", "主要市场")
            Me.DataGridView1.Columns.Add("ExportPercentage", "总收入")
            Me.DataGridView1.Columns.Add("Corporation", "法定代表人")
            Me.DataGridView1.Columns.Add("t1", "注册地址")
            Me.DataGridView1.Columns.Add("t2", "经营地址")
            Me.DataGridView1.Columns.Add("t3", "注册资本")
            Me.DataGridView1.Columns.Add("t4", "阿里会员申请人")
            Me.DataGridView1.Columns(19).Width = 220
            Me.DataGridView1.Columns(24).Width = 220
        End If
        ' Columns 0, 1 and 17 belong to the base set, so these widths always apply.
        Me.DataGridView1.Columns(0).Width = 60
        Me.DataGridView1.Columns(1).Width = 150
        Me.DataGridView1.Columns(17).Width = 220
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Each stored row is turned into a "||" string and sent through
    ''' AddData, which costs one synchronous Invoke per row.
    ''' </summary>
    Private Sub LoadData()
        On Error Resume Next
        Dim dbcon As New OleDbConnection(strConTask)
        dbcon.Open()
        Dim i, n As Integer
        Dim sqlStr As String
        ' The column list matches LoadDataGridView for the same XML_IfGetCompanyInfo value. The
        ' leading ID column is skipped by the j loop, which starts at 1.
        If XML_IfGetCompanyInfo Then
            sqlStr = "select ID,CompanyName,AlibabaID,MemberType,Province,City, LinkMan, Sex,Duty, Mobile, Phone, Fax, Address, PostCode, SiteUrl,Country,GsBadgeYear,Email,CompanyContext, Product, CompanyType, Employee,RegDate, MainMarkets,ExportPercentage,Corporation,t1,t2,t3,t4 from [DataList]"
        Else
            sqlStr = "select ID,CompanyName,AlibabaID,MemberType,Province,City, LinkMan, Sex,Duty, Mobile, Phone,Fax, Address, PostCode, SiteUrl,Country,GsBadgeYear,Email from [DataList]"
        End If
        Dim da As New OleDbDataAdapter(sqlStr, dbcon)
        Dim ds As New DataSet
        da.Fill(ds, "DataList")
        Dim dt As New DataTable
        dt = ds.Tables("DataList")
        Dim dv As New DataView
        dv.Table = dt
        ' With an empty table n is -1, so the loop does not run and the summary reports 0 records.
        n = dv.Count - 1
        For i = 0 To n
            Dim str As String = ""
            str = CStr(i)
            For j As Integer = 1 To dv.Table.Columns.Count - 1
                str = str + "||" + dv.Item(i).Row(j).ToString
            Next
            AddData(i + 1, str)
        Next
        dbcon.Close()
        dbcon.Dispose()
        AddData("完成", "共有数据 " & n + 1 & " 条")

    End Sub

    ''' <summary>
    ''' Loads the task file once into the XML_ fields and the elapsed-time counters. Nodes are read
    ''' by fixed paths under the Task root.
    ''' </summary>
    Private Sub ReadXml(ByVal fileName As String)
        Try
            Dim xmldoc As XmlDocument
            xmldoc = New XmlDocument()
            ' With no resolver, external references in the task file are not fetched while
            ' loading.
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(fileName)
            XML_TaskName = xmldoc.SelectSingleNode("Task/TaskName").InnerText
            XML_AllNum = xmldoc.SelectSingleNode("Task/AllNum").InnerText
            ' Numeric fields are converted implicitly. A missing node or a non-numeric value
            ' throws, the Catch exits, and every field after the failing one keeps its default.
            XML_AllPage = xmldoc.SelectSingleNode("Task/AllPage").InnerText
            XML_FinishNum = xmldoc.SelectSingleNode("Task/FinishNum").InnerText
            XML_Plan = xmldoc.SelectSingleNode("Task/Plan").InnerText
            XML_LossTime = xmldoc.SelectSingleNode("Task/LossTime").InnerText
            DoTimes = XML_LossTime
            XML_ItemContext = xmldoc.SelectSingleNode("Task/ItemContext").InnerText
            XML_SoUrl = xmldoc.SelectSingleNode("Task/SoUrl").InnerText
            XML_IfGetCompanyInfo = xmldoc.SelectSingleNode("Task/IfGetCompanyInfo").InnerText
            XML_TaskState = xmldoc.SelectSingleNode("Task/TaskState").InnerText
            XML_PageNum = xmldoc.SelectSingleNode("Task/PageNum").InnerText
            XML_InfoNum = xmldoc.SelectSingleNode("Task/InfoNum").InnerText
            ' The database path comes from the task name: StartupPath\Data\<TaskName>.mdb.
            XML_DbPath = Application.StartupPath + "\Data\" & XML_TaskName & ".mdb"
            ' Without the "企业版" registration, profile collection is forced off whatever the task
            ' file says.
            If SoftRegVer <> "企业版" Then
                XML_IfGetCompanyInfo = False
            End If
            ' LossTime is "h:m:s". For example, "01:05:09" seeds h=1, m=5, sec=9, so the clock
            ' continues from the saved elapsed time.
            Dim LossTimeParts As String() = Split(XML_LossTime, ":")
            h = LossTimeParts(0)
            m = LossTimeParts(1)
            sec = LossTimeParts(2)

            AddItem1("状态", Now & " 加载任务成功,请稍等......")
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the five progress nodes of the task file and saves it. It is called on the UI
    ''' thread after each saved record and at completion. The Task root and all five child elements
    ''' must already exist, or Item returns Nothing and the Catch shows the message.
    ''' </summary>
    Public Sub EditTaskXml(ByVal FinishNum_Str As String, ByVal Plan_str As String, ByVal LossTime_Str As String, ByVal PageNum_Str As String, ByVal InfoNum_str As String)
        Try
            Dim xmldoc As XmlDocument
            xmldoc = New XmlDocument()
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(TaskFilePath)
            xmldoc.Item("Task").Item("FinishNum").InnerText = FinishNum_Str
            xmldoc.Item("Task").Item("Plan").InnerText = Plan_str
            xmldoc.Item("Task").Item("LossTime").InnerText = LossTime_Str
            xmldoc.Item("Task").Item("PageNum").InnerText = PageNum_Str
            xmldoc.Item("Task").Item("InfoNum").InnerText = InfoNum_str
            xmldoc.Save(TaskFilePath)
            xmldoc = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "非法操作.0090", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Seeds the resume position from the task file and enters the page loop. An empty search URL
    ''' ends the thread without changing the task state.
    ''' </summary>
    Private Sub SearchStart()
        On Error Resume Next
        '================= 开始采集 ============================
        PageUrl = XML_SoUrl
        If PageUrl = "" Then Exit Sub
        PageID = XML_PageNum
        InfoID = XML_InfoNum
        GetAllNum = XML_FinishNum
        SearchList()
    End Sub

    ''' <summary>
    ''' Processes one list page per call and then calls itself for the next page. Each page
    ''' therefore adds one nested call until a stop condition, a block page or SearchTrue = False
    ''' ends the chain.
    ''' </summary>
    Private Sub SearchList()
        On Error Resume Next
        If Not SearchTrue Then Exit Sub
        '================= 采集列表页 ============================
        If GetAllNum >= XML_AllNum Or PageID > XML_AllPage Then
            AddItem1("完成", XML_TaskName & "任务采集完成")
            Exit Sub
        End If
        ' A new task stores PageNum 0, which becomes page 1.
        If PageID < 1 Then PageID = 1
        Dim Companyt As String
        Dim SearchListHtml As String
        Dim SearchListHtml_tmp As String
        Dim SearchListArray() As String
        Dim MemberType As String
        Dim MemberType_t As String
        Dim I, j, IFInt As Integer
        Dim AlibabaIDt As String
        Dim S_PageUrl As String
        Dim JianGeJS As Integer
        ' The template's page-2 marker is replaced with the current page. With PageID 5, "…2.html"
        ' becomes "…5.html", "page=2" becomes "page=5" and "{page}" becomes "5". A URL ending in
        ' "_2" has every "_2" replaced by "_5". Replace changes every occurrence, not only the
        ' last.
        If InStr(PageUrl, "2.html") > 0 Then
            S_PageUrl = Replace(PageUrl, "2.html", PageID & ".html")
        ElseIf InStr(PageUrl, "page=2") > 0 Then
            S_PageUrl = Replace(PageUrl, "page=2", "page=" & PageID)
        ElseIf InStr(PageUrl, "{page}") > 0 Then
            S_PageUrl = Replace(PageUrl, "{page}", PageID)
        ElseIf PageUrl.Substring(PageUrl.Length - 2, 2) = "_2" Then
            S_PageUrl = Replace(PageUrl, "_2", "_" & PageID)
        Else
            S_PageUrl = PageUrl
        End If
        ' Entity-encoded ampersands from the task file are turned back into real query separators
        ' before fetching.
        S_PageUrl = Replace(S_PageUrl, "&amp;", "&")

        If InStr(S_PageUrl, "http://") > 0 Then S_PageUrl = Replace(S_PageUrl, "http://", "https://")

        Dim S As New SumGetCls
        ' The first fetch uses the shared cookie. If it returns nothing, a second fetch uses the
        ' timeout and proxy settings. If both are empty, the run stops here through the
        ' unreachable case.
        SearchListHtml_tmp = S.GetHtmlCode(S_PageUrl, "utf8", aspcookie, S_PageUrl)
        If SearchListHtml_tmp = "" Then
            SearchListHtml_tmp = S.GetPageCode(S_PageUrl, "utf8", HttpTimeout, chkUseProxy, txtProxyAddress, txtProxyPort, txtUserName, txtPassword, txtDomain, aspcookie)
            If SearchListHtml_tmp = "" Then
                AddItem1("出错", " 采集不到网页内容，可能原因是MSXML运行组件没有安装，请访问以下链接下载：" & vbCrLf & "http://www.microsoft.com/zh-cn/download/details.aspx?id=15697" & vbCrLf & "，若已经安装好MSXML组件，请使用浏览器访问测试网址：" & S_PageUrl)
                AddItem1("无法访问", "")
                Exit Sub
            End If
        End If

        ' Block pages stop the run through the unreachable case without advancing PageID, so the
        ' same page is retried on the next start.
        If InStr(SearchListHtml_tmp, "<title>509 unused</title>") > 0 Then
            AddItem1("无法访问", vbCrLf & Now & " 访问被中断,请使用浏览器访问http://www.alibaba.com,确定是否能正常访问。")
            Exit Sub
        End If
        If InStr(SearchListHtml_tmp, "502 Bad Gateway") > 0 Then
            AddItem1("无法访问", vbCrLf & Now & " 访问被中断,请使用浏览器访问http://www.alibaba.com,确定是否能正常访问。")
            Exit Sub
        End If
        ' A verification page on the list hands control to the user through the verification case.
        If InStr(SearchListHtml_tmp, "Please input captcha") > 0 Then
            AddItem1("验证码", "阿里网站列表页需输入验证码,请在上方弹出的网页中输入验证码...." & S_PageUrl & "?time=" & Now & vbCrLf)
            Exit Sub
        End If
        If InStr(SearchListHtml_tmp, "<title>CheckCode</title>") > 0 Then
            AddItem1("验证码", "阿里网站列表页需输入验证码,请在上方弹出的网页中输入验证码...." & S_PageUrl & "?time=" & Now & vbCrLf)
            Exit Sub
        End If
        AddItem1("状态", vbCrLf & vbCrLf & PageID & ". >> 获取列表 成功" & vbCrLf & S_PageUrl)
        CompanyCXT_Xnl = Nothing
        CompanyPT_Xnl = Nothing
        SearchListHtml = ""
        AlibabaIDt = ""
        IFInt = 0

        ' The list is split on a series of item markers, tried in order until one is found.
        ' Element 0 is the page text before the first item, so the items are 1 to UBound. UBound 0
        ' means the marker was absent. IFInt records which marker matched (0 to 6) for the debug
        ' log.
        SearchListArray = Split(SearchListHtml_tmp, "<div class=""item-main"">")
        JianGeJS = UBound(SearchListArray)

        If JianGeJS = 0 Then
            SearchListArray = Split(SearchListHtml_tmp, "<div class=""list-items")
            JianGeJS = UBound(SearchListArray)
            IFInt = 1
        End If
        If JianGeJS = 0 Then
            SearchListArray = Split(SearchListHtml_tmp, "<div class=""corp"">")
            JianGeJS = UBound(SearchListArray)
            IFInt = 2
        End If
        If JianGeJS = 0 Then
            SearchListArray = Split(SearchListHtml_tmp, "<div class=""J-list-item list-items")
            JianGeJS = UBound(SearchListArray)  '===首页
            IFInt = 3
        End If
        If JianGeJS = 0 Then
            SearchListArray = Split(SearchListHtml_tmp, "<div class= ""list-items")
            JianGeJS = UBound(SearchListArray)
            IFInt = 4
        End If

        If JianGeJS = 0 Then
            SearchListArray = Split(SearchListHtml_tmp, "<div class=""itemBox")
            JianGeJS = UBound(SearchListArray)
            IFInt = 5
        End If
        If JianGeJS = 0 Then
            SearchListArray = Split(SearchListHtml_tmp, "<div class=""item-title"">")
            JianGeJS = UBound(SearchListArray)
            IFInt = 6
        End If
        ' If no marker matches, the whole page is dumped to the log. JianGeJS stays 0, so the item
        ' loop runs zero times and the code moves on to the next page.
        If JianGeJS = 0 Then
            AddItem1("状态", vbCrLf & I & ". >> 出错，获取不到下一层数据..." & JianGeJS & "..." & IFInt & "..." & vbCrLf & vbCrLf & SearchListHtml_tmp & vbCrLf & vbCrLf)
        End If

        If IFTry Then AddItem1("状态", "采用第" & IFInt & "分隔符，共有下一层：" & JianGeJS)
        ' Resume rule: with InfoID 7 on a page of 20 items, collection restarts at item 8. An
        ' InfoID of 0 or 1, or one not below the item count, starts from item 1.
        If InfoID > 1 And InfoID < JianGeJS Then '如果已经采集1层并且下一层序列大于1
            j = InfoID + 1
        Else
            j = 1  '否则下一藏序列从1开始
        End If
        '=========================== 开始采集 SearchListArray下一层数组 =============================
        For I = j To JianGeJS
            ' Checked before each item so that a stop takes effect between suppliers.
            If Not SearchTrue Then Exit Sub
            SearchListHtml = SearchListArray(I)
            ' Each item's title block carries the company link and name and is the input for
            ' classification.
            SearchListHtml_tmp = S.GetContent(SearchListHtml, "<h2 class=""title ellipsis"">", "</h2>", 0)
            MemberType = 0
            ' Classification: a gold-supplier badge gives "Gold Supplier", unless the link points
            ' at a trustpass host, which gives "Trustpass". A trustpass icon or host also gives
            ' "Trustpass", and anything else is "Free Member". The resulting text picks the host
            ' used in SearchInfo.
            If InStr(SearchListArray(I), "title=""What is Gold Supplier?""") > 0 Then
                MemberType = 0
                If InStr(SearchListHtml_tmp, "trustpass.alibaba.com") > 0 Then
                    MemberType_t = "Trustpass"
                Else
                    MemberType_t = "Gold Supplier"
                End If
                Companyt = S.GetContent(SearchListHtml_tmp, "title=""", """", 0)
                ' The member ID is the text between href="// and the first dot, which is the first
                ' host label of the storefront link. The plain http form is tried next.
                AlibabaIDt = S.GetContent(SearchListHtml_tmp, "href=""//", ".", 0)
                If AlibabaIDt = "" Then AlibabaIDt = S.GetContent(SearchListHtml_tmp, "href=""http://", ".", 0)
            ElseIf InStr(SearchListHtml_tmp, "icon_trustpass.gif") > 0 Then
                MemberType = 1
                MemberType_t = "Trustpass"
                Companyt = S.GetContent(SearchListHtml_tmp, "title=""", """ target=", 0)
                AlibabaIDt = S.GetContent(SearchListHtml_tmp, "href=""http://", ".", 0)
            ElseIf InStr(SearchListHtml_tmp, "trustpass.alibaba.com") > 0 Then
                MemberType = 2
                MemberType_t = "Trustpass"
                Companyt = S.GetContent(SearchListHtml_tmp, "title=""", """ target=", 0)
                AlibabaIDt = S.GetContent(SearchListHtml_tmp, "href=""http://", ".", 0)
            Else
                MemberType = 3
                MemberType_t = "Free Member"
                Companyt = S.GetContent(SearchListHtml_tmp, "title=""", """ target=", 0)
                If Companyt = "" Then Companyt = S.GetContent(SearchListHtml_tmp, "title=""", """", 0)
                ' Free members are identified from their member URL. Failing that, their company
                ' page is fetched and its heading link is searched. As a last resort the first
                ' host label is used and the member is treated as a gold supplier.
                AlibabaIDt = S.GetContent(SearchListHtml_tmp, "//www.alibaba.com/member/", "/company_profile.html", 0)
                If AlibabaIDt = "" Then
                    Dim CompanyUrl As String = S.GetContent(SearchListHtml_tmp, "href=""", """", 0)
                    Dim CompanyZstr As String = S.GetHtmlCode(CompanyUrl, "utf8", aspcookie, CompanyUrl)
                    AlibabaIDt = S.GetContent(CompanyZstr, "<h1><a href=""//www.alibaba.com/member/", ".html", 0)
                    If AlibabaIDt = "" Then
                        AlibabaIDt = S.GetContent(CompanyZstr, "<h1><a href=""//www.alibaba.com/company/", ".html", 0)
                    End If
                    If AlibabaIDt = "" Then
                        AlibabaIDt = S.GetContent(SearchListHtml_tmp, "http://", ".", 0)
                        MemberType_t = "Gold Supplier"
                    End If
                End If
            End If
            Companyt = S.DELSpace(S.DELHtml(Companyt))
            AddItem1("状态", vbCrLf & I & ". >> 开始采集数据...")
            If IFTry Then AddItem1("状态", "============== " & vbCrLf & "IFint:" & MemberType & vbCrLf & "开始采集会员：zwwAlibabaID:" & AlibabaIDt & vbCrLf & vbCrLf & "Company:" & Companyt & vbCrLf & vbCrLf & "MemberType:" & MemberType_t & vbCrLf & "============== ")
            ' Fetches, parses and stores this supplier. Province and City are passed empty and
            ' filled inside from the contact page.
            SearchInfo(AlibabaIDt, Companyt, MemberType_t, "", "")  '=============== 开始采集会员的联系信息
            ' The item position is recorded after each supplier and persisted with the next saved
            ' record.
            InfoID = I
            ' Trial cap: if either flag is False, the run stops once this session has saved 100
            ' records (GetInfoNum above 99).
            If (Not SoftRegTrue Or Not DalvaBexTrue) And GetInfoNum > 99 Then
                AddItem1("未注册", "未注册(不保存进度)只能采集100条数据,请联系示例软件公司注册（在线QQ:10000001、10000002）或登录网址查看联系方式：http://www.vendor.example")
                Exit Sub
            End If
        Next
        ' The list page itself counts toward the pause and error thresholds.
        OpenWeb()  '==========


        ' The next page is handled by a nested call, and starts from its first item.
        PageID = PageID + 1  ' 开始采集下一页列表
        InfoID = 0
        SearchList()

    End Sub  ' 采集列表页结束

    ''' <summary>
    ''' Builds one supplier record from several pages: the contact page, a contact-info response
    ''' keyed by the account id, and, for gold and trustpass members, the company and trustpass
    ''' profile pages. It normalises the fields, saves the row and reports it through AddItem1 "保存".
    ''' A record is produced only if a company name is found on the contact page.
    ''' </summary>
    Private Sub SearchInfo(ByVal AlibabaID As String, ByVal Company As String, ByVal MemberType As String, ByVal Province As String, ByVal City As String)
        On Error Resume Next

        '================= 采集列表页的会员联系信息 ============================
        '================= 参数：AlibabaID 会员帐号 ========================
        If Not SearchTrue Then Exit Sub
        Dim LinkManst, Sex, Duty, Mobile, Phone, Fax, Address, PostCode, SiteUrl, Country As String
        Dim CompanyContext, ProductSt, CompanyTypest, Employeest, RegDateSt, GsBadgeYear As String
        Dim MainMarkets, TurnOver, Product, CompanyType, MostlyClient, Brand As String
        Dim Employee, RegDate, Corporation, TradeName_NO As String
        Dim TradeName_EN As String
        Dim t1, t2, t3, t4 As String
        Dim ZuHtml As String
        Dim SearchListHtml_tmp As String
        Dim Companyt As String
        Dim DZurl As String
        Dim S As New SumGetCls
        Dim ComPanyurl As String
        Dim ComP_sou As String

        Dim CXT_Duty As String
        Dim SearchInfo_Url As String

        '===========取会员资料首页===============================
        If MemberType = "Gold Supplier" Then
            SearchInfo_Url = "https://" & AlibabaID & ".en.alibaba.com/contactinfo.html"
        ElseIf MemberType = "Trustpass" Then
            SearchInfo_Url = "https://" & AlibabaID & ".trustpass.alibaba.com/contactinfo.html"
        Else
            SearchInfo_Url = "https://" & AlibabaID & ".fm.alibaba.com/contactinfo.html"
        End If
        AddItem1("状态", "获取联系信息:" & SearchInfo_Url)
        SearchListHtml_tmp = S.GetHtmlCode(SearchInfo_Url, "utf8", aspcookie, SearchInfo_Url)


        ' If the storefront contact page is empty, the company page is fetched, and its
        ' contact-person link is followed with the proxy-aware fetch.
        If SearchListHtml_tmp = "" Then
            Dim Companyurl1 As String
            Dim Companyurl2 As String
            Companyurl2 = "https://www.alibaba.com/company/" & AlibabaID & ".html"
            Companyurl1 = S.GetPageCode(Companyurl2, "utf8", HttpTimeout, chkUseProxy, txtProxyAddress, txtProxyPort, txtUserName, txtPassword, txtDomain, aspcookie)
            Companyurl2 = S.GetContent(Companyurl1, "<a class=""contact-person"" href=""", """", 0)
            SearchListHtml_tmp = S.GetPageCode(Companyurl2, "utf8", HttpTimeout, chkUseProxy, txtProxyAddress, txtProxyPort, txtUserName, txtPassword, txtDomain, aspcookie)
        End If

        ' Counted once per supplier whether or not the page arrived.
        OpenWeb() ' =========
        ' An empty page skips this supplier and leaves InfoID to advance normally in SearchList.
        If SearchListHtml_tmp = "" Then
            AddItem1("出错", SearchInfo_Url & " 采集不到网页,继续下一条...")
            Exit Sub
        End If

        If InStr(SearchListHtml_tmp, "<title>CheckCode</title>") > 0 Then
            AddItem1("验证码", "阿里会员网页需输入验证码,请在上方弹出的网页中输入验证码后，即可采集...." & SearchInfo_Url & "?time=" & Now & vbCrLf)
            Exit Sub
        End If
        If InStr(SearchListHtml_tmp, "Sorry, the page you're looking for cannot be found") > 0 Then
            AddItem1("出错", "该会员网页已经被删除:" & SearchInfo_Url)
            Exit Sub
        End If
        ' The account id is taken from a data attribute or, failing that, from its URL-encoded
        ' form. It is appended to the host-specific contact-info address, and that response
        ' (content1) is checked first for mobile, phone and fax.
        Dim content_com As String = S.GetContent(SearchListHtml_tmp, "data-account-id=""", """ data-domdot", 0)
        If content_com = "" Then content_com = S.GetContent(SearchListHtml_tmp, "encryptAccountId%22%3A%22", "%22%", 0)
        If MemberType = "Gold Supplier" Then
            content_com = "https://" & AlibabaID & ".en.alibaba.com/event/app/contactPerson/showContactInfo.htm?encryptAccountId=" & content_com
        ElseIf MemberType = "Trustpass" Then
            content_com = "https://" & AlibabaID & ".trustpass.alibaba.com/event/app/contactPerson/showContactInfo.htm?encryptAccountId=" & content_com
        Else
            content_com = "https://" & AlibabaID & ".fm.alibaba.com/event/app/contactPerson/showContactInfo.htm?encryptAccountId=" & content_com
        End If

        Dim content1 As String = S.GetHtmlCode(content_com, "utf8", aspcookie, content_com)

        ' All fields start empty so that a missing label yields "" rather than leaving the
        ' variable uninitialised. Profile fields stay empty when company info is off.
        Companyt = ""
        LinkManst = ""
        Sex = ""
        Duty = ""
        Mobile = ""
        Phone = ""
        Fax = ""
        Address = ""
        PostCode = ""
        SiteUrl = ""
        CompanyContext = ""
        ProductSt = ""
        Product = ""
        CompanyTypest = ""
        CompanyType = ""
        Employee = ""
        RegDate = ""
        Employeest = ""
        RegDateSt = ""
        Corporation = ""
        MostlyClient = ""
        TradeName_NO = ""
        TradeName_EN = ""
        Brand = ""
        Country = ""
        MainMarkets = ""
        TurnOver = ""
        GsBadgeYear = ""
        t1 = ""
        t2 = ""
        t3 = ""
        t4 = ""

        ' Gold and trustpass members share one parser. Each field tries the page layouts in a
        ' fixed order, and the first non-empty result wins.
        If MemberType = "Gold Supplier" Or MemberType = "Trustpass" Then
            Companyt = S.GetContent(SearchListHtml_tmp, "Company Name:", "</td>", 0)
            Companyt = S.DELHtml(Companyt).Trim
            Companyt = Replace(Companyt, "&amp;", "")
            Companyt = Replace(Companyt, "&nbsp;", "")

            LinkManst = S.GetContent(SearchListHtml_tmp, "<h1 class=""name"">", "</h1>", 0)
            If LinkManst = "" Then
                LinkManst = S.GetContent(SearchListHtml_tmp, "<div class=""contact-name"">", "</div>", 0)
            End If
            If LinkManst = "" Then
                LinkManst = S.GetContent(SearchListHtml_tmp, "accountDisplayName%22%3A%22", "%22%", 0)
            End If
            LinkManst = S.DELHtml(LinkManst).Trim
            LinkManst = Replace(LinkManst, "&amp;", "")
            LinkManst = Replace(LinkManst, "&nbsp;", "")
            ' Honorific: "Mrs" counts as Ms. Any other name containing "Mr" is tagged Mr, and
            ' everything else Ms. The tag and all dots are then removed, so "Mr. X" leaves "X".
            LinkManst = Replace(LinkManst, "Mrs", "Ms")
            If InStr(LinkManst, "Mr") > 0 Then
                Sex = "Mr"
            Else
                Sex = "Ms"
            End If
            LinkManst = Replace(LinkManst, Sex, "")
            LinkManst = Replace(LinkManst, ".", "").Trim

            ' Job title and department are joined with "-", for example "Manager" and "Sales" give
            ' "Manager-Sales". Without a title only the department is kept.
            Duty = S.GetContent(SearchListHtml_tmp, "<dt>Job Title:</dt><dd>", "</dd>", 0)
            If Duty <> "" Then
                Duty = Duty & "-" & S.GetContent(SearchListHtml_tmp, "<dt>Department:</dt><dd>", "</dd>", 0)
            Else
                Duty = S.GetContent(SearchListHtml_tmp, "<dt>Department:</dt><dd>", "</dd>", 0)
            End If

            ' Mobile, phone and fax come from the contact-info response first, then from the table
            ' layout, and last from URL-encoded account data. Asterisks are stripped from that
            ' last form.
            Mobile = S.GetContent(content1, "accountMobileNo"":""", """", 0)
            If Mobile = "" Then
                Mobile = S.GetContent(SearchListHtml_tmp, "Mobile Phone:</th><td>", "</td>", 0)
            End If
            If Mobile = "" Then
                Mobile = S.GetContent(SearchListHtml_tmp, "accountMobileNo%22%3A%22", "%22%", 0)
                Mobile = Replace(Mobile, "*", "")
            End If
            Phone = S.GetContent(content1, "accountPhone"":""", """", 0)
            If Phone = "" Then
                Phone = S.GetContent(SearchListHtml_tmp, "Telephone:</th><td>", "</td>", 0)
            End If
            If Phone = "" Then
                Phone = S.GetContent(SearchListHtml_tmp, "accountPhone%22%3A%22", "%22%", 0)
                Phone = Replace(Phone, "*", "")
            End If
            Fax = S.GetContent(content1, "accountFax"":""", """", 0)
            If Fax = "" Then
                Fax = S.GetContent(SearchListHtml_tmp, "Fax:</th><td>", "</td>", 0)
            End If
            If Fax = "" Then
                Fax = S.GetContent(SearchListHtml_tmp, "accountFax%22%3A%22", "%22%", 0)
                Fax = Replace(Fax, "*", "")
            End If
            Address = S.GetContent(SearchListHtml_tmp, "Address:</dt>", "</dd>", 0)
            If Address = "" Then
                Address = S.GetContent(SearchListHtml_tmp, "Address:</th><td>", "</td>", 0)
            End If
            If Address = "" Then
                Address = S.GetContent(SearchListHtml_tmp, "accountAddress%22%3A%22", "%22%", 0)
                Address = Replace(Address, "*", "")
            End If
            Address = S.DELHtml(Address).Trim
            Address = Replace(Address, "&amp;", "")
            ' Tag and space stripping applies only to the first zip source. The later fallbacks
            ' are kept as found.
            PostCode = S.GetContent(SearchListHtml_tmp, "Zip:</dt>", "</dd>", 0)
            PostCode = S.DELSpace(S.DELHtml(PostCode))
            If PostCode = "" Then PostCode = S.GetContent(SearchListHtml_tmp, "Zip:</th><td>", "</td>", 0)
            If PostCode = "" Then PostCode = S.GetContent(SearchListHtml_tmp, "accountZip%22%3A%22", "%22%", 0) 'fm
            SiteUrl = S.GetContent(SearchListHtml_tmp, "Website:</th>", "</td>", 0)
            ' With T_IFDelAlibabaUrl set, a storefront link is cut out of the Website cell by
            ' regex.
            If T_IFDelAlibabaUrl Then SiteUrl = Replace(SiteUrl, S.GetRegValue(SiteUrl, ">.*.en.alibaba.com<"), "><")
            Province = S.GetContent(SearchListHtml_tmp, "Province/State:</dt>", "</dd>", 0)
            If Province = "" Then
                Province = S.GetContent(SearchListHtml_tmp, "Province/State:</dt>", "</dd>", 0)
            End If
            If Province = "" Then
                Province = S.GetContent(SearchListHtml_tmp, "Province/State:</th><td>", "</td>", 0)
            End If
            Province = S.DELSpace(S.DELHtml(Province))
            City = S.GetContent(SearchListHtml_tmp, "City:</dt>", "</dd>", 0)
            If City = "" Then
                City = S.GetContent(SearchListHtml_tmp, "City:</th><td>", "</td>", 0)
            End If
            City = S.DELSpace(S.DELHtml(City))
            Country = S.GetContent(SearchListHtml_tmp, "Country/Region:</dt>", "</dd>", 0)
            If Country = "" Then
                Country = S.GetContent(SearchListHtml_tmp, "Country/Region:</th><td>", "</td>", 0)
            End If
            If Country = "" Then
                Country = S.GetContent(SearchListHtml_tmp, "accountCountry%22%3A%22", "%22%", 0)
                ' Only %28 and %29 are decoded, to "(" and ")". Any other escape stays in the
                ' country text.
                Country = Replace(Country, "%28", "(")
                Country = Replace(Country, "%29", ")")
            End If
            Country = S.DELSpace(S.DELHtml(Country))
            GsBadgeYear = S.GetContent(SearchListHtml_tmp, "<span class=""gs-badge-year-digit"">", "</span>", 0)
            If GsBadgeYear = "" Then
                GsBadgeYear = S.GetContent(SearchListHtml_tmp, "<span class=""join-year""><span class=""value"">", "</span>", 0)
            End If

            ' Profile block, run only in company mode. A label that is absent on the page stores a
            ' single space, while a label that is present but has no content stores "".
            If XML_IfGetCompanyInfo Then
                AddItem1("状态", " >> 开始获取企业介绍...")
                Dim ComP2 As String
                If MemberType = "Gold Supplier" Then
                    ComP2 = "https://" & AlibabaID & ".en.alibaba.com/company_profile.html"
                Else
                    ComP2 = "https://" & AlibabaID & ".trustpass.alibaba.com/company_profile.html"
                End If
                ComP_sou = S.GetHtmlCode(ComP2, "utf8", aspcookie, ComP2)

                OpenWeb() '========

                If SiteUrl = "" Then
                    SiteUrl = S.GetContent(ComP_sou, "Company Website URL:</th>", "</td>", 0)
                    If T_IFDelAlibabaUrl Then SiteUrl = Replace(SiteUrl, S.GetRegValue(SiteUrl, "://.*.en.alibaba.com<"), "><")
                End If

                CompanyContext = S.GetContent(ComP_sou, "<div class=""company-description company-description-full"">", "<div class=""less"">", 0)
                If CompanyContext = "" Then CompanyContext = S.GetContent(ComP_sou, "<p class=""company-intro-all"">", "</p>", 0)
                If CompanyContext = "" Then CompanyContext = S.GetContent(ComP_sou, "<p class=""company-intro-brief"">", "</p>", 0)
                CompanyContext = S.DELHtml(CompanyContext)
                CompanyContext = Replace(CompanyContext, "&amp;", "")
                CompanyContext = Replace(CompanyContext, "&nbsp;", "").Trim
                ' Main products: the row is located first, then the text up to the first link end
                ' inside it, with "..." removed.
                ProductSt = S.GetContent(ComP_sou, "<tr data-role=""supplierMainProducts"">", "</tr>", 0)
                ProductSt = S.GetContent(ProductSt, "<td class=""col-value"">", "</a>", 0)
                ProductSt = S.DELHtml(ProductSt)
                ProductSt = Replace(ProductSt, "...", "")
                ProductSt = Replace(ProductSt, "&amp;", "")
                ProductSt = Replace(ProductSt, "&nbsp;", "").Trim
                If InStr(ComP_sou, "Business Type") > 0 Then
                    CompanyTypest = S.GetContent(ComP_sou, "Business Type:", "</td>", 0)
                    CompanyTypest = S.DELHtml(CompanyTypest)
                    CompanyTypest = Replace(CompanyTypest, "&amp;", "")
                    CompanyTypest = Replace(CompanyTypest, "&nbsp;", "").Trim
                Else
                    CompanyTypest = " "
                End If
                If InStr(ComP_sou, "Total Employees:") > 0 Then
                    Employeest = S.GetContent(ComP_sou, "Total Employees:", "</td>", 0)
                    Employeest = S.DELSpace(S.DELHtml(Employeest)).Trim
                Else
                    Employeest = " "
                End If
                If InStr(ComP_sou, "Year Established") > 0 Then
                    RegDateSt = S.GetContent(ComP_sou, "Year Established:", "</td>", 0)
                    RegDateSt = S.DELSpace(S.DELHtml(RegDateSt)).Trim
                Else
                    RegDateSt = " "
                End If
                ' This fills Corporation with product certifications, but the trustpass profile
                ' step below always reassigns Corporation in this branch.
                If InStr(ComP_sou, "Product Certifications") > 0 Then
                    Corporation = S.GetContent(ComP_sou, "Product Certifications:", "</td>", 0)
                    Corporation = S.DELHtml(Corporation)
                    Corporation = Replace(Corporation, "&amp;", "")
                    Corporation = Replace(Corporation, "&nbsp;", "").Trim
                Else
                    Corporation = " "
                End If
                If InStr(ComP_sou, "Main Markets") > 0 Then
                    ' Main markets: everything from the label to the end of the table body is
                    ' taken, and cell ends become ";" before tags are stripped, so the markets
                    ' come out semicolon-separated.
                    MainMarkets = S.GetContent(ComP_sou, "Main Markets", "</tbody>", 0)
                    MainMarkets = Replace(MainMarkets, "</td>", ";")
                    MainMarkets = S.DELSpace(S.DELHtml(MainMarkets))
                    MainMarkets = Replace(MainMarkets, "&amp;", "")
                    MainMarkets = Replace(MainMarkets, "&nbsp;", "").Trim
                Else
                    MainMarkets = " "
                End If

                If InStr(ComP_sou, "Total Annual Revenue") > 0 Then
                    TurnOver = S.GetContent(ComP_sou, "Total Annual Revenue:", "</td>", 0)
                    TurnOver = S.DELSpace(S.DELHtml(TurnOver)).Trim
                Else
                    TurnOver = " "
                End If

            End If

            ' This profile fetch runs for every gold or trustpass member, in company mode or not,
            ' and always on the en host. It counts toward the OpenWeb thresholds.
            DZurl = ""
            ComP_sou = ""
            DZurl = "https://" & AlibabaID & ".en.alibaba.com/company_profile/trustpass_profile.html"
            ComP_sou = S.GetHtmlCode(DZurl, "utf8", aspcookie, DZurl)
            OpenWeb()  '======

            ' Corporation becomes the legal representative (empty if the label is missing). t1 to
            ' t4 take the registered address, operational address, registered capital and
            ' applicant name, in that order.
            Corporation = S.GetContent(ComP_sou, "<dt>Legal Representative/CEO:</dt>", "</dd>", 0)
            Corporation = Replace(Corporation, "<dd>", "").Trim
            t1 = S.GetContent(ComP_sou, "<dt>Registered address:</dt>", "</dd>", 0)
            t1 = Replace(t1, "<dd>", "").Trim
            t2 = S.GetContent(ComP_sou, "<th>Operational Address:</th>", "</td>", 0)
            t2 = Replace(t2, "<td>", "").Trim
            t3 = S.GetContent(ComP_sou, "<dt>Registered Capital:</dt>", "</dd>", 0)
            t3 = Replace(t3, "<dd>", "").Trim
            t4 = S.GetContent(ComP_sou, "<dt>Name:</dt>", "</dd>", 0)
            t4 = Replace(t4, "<dd>", "").Trim

        ElseIf MemberType = "Free Member" Then
            Companyt = S.GetContent(SearchListHtml_tmp, "Company Name:", "</td>", 0)
            Companyt = S.DELHtml(Companyt).Trim
            Companyt = Replace(Companyt, "&amp;", "")
            Companyt = Replace(Companyt, "&nbsp;", "")
            LinkManst = S.GetContent(SearchListHtml_tmp, "<h1 class=""name"">", "</h1>", 0)
            If LinkManst = "" Then
                LinkManst = S.GetContent(SearchListHtml_tmp, "<div class=""contact-name"">", "</div>", 0)
            End If
            If LinkManst = "" Then
                LinkManst = S.GetContent(SearchListHtml_tmp, "accountDisplayName%22%3A%22", "%22%", 0)
            End If
            LinkManst = S.DELHtml(LinkManst).Trim
            LinkManst = Replace(LinkManst, "&amp;", "")
            LinkManst = Replace(LinkManst, "&nbsp;", "")
            LinkManst = Replace(LinkManst, "Mrs", "Ms")
            If InStr(LinkManst, "Mr") > 0 Then
                Sex = "Mr"
            Else
                Sex = "Ms"
            End If
            LinkManst = Replace(LinkManst, Sex, "")
            LinkManst = Replace(LinkManst, ".", "").Trim

            CXT_Duty = S.GetContent(SearchListHtml_tmp, "<dt>Job Title:</dt><dd>", "</dd>", 0)
            If CXT_Duty <> "" Then
                Duty = CXT_Duty & "-" & S.GetContent(SearchListHtml_tmp, "<dt>Department:</dt><dd>", "</dd>", 0)
            Else
                Duty = S.GetContent(SearchListHtml_tmp, "<dt>Department:</dt><dd>", "</dd>", 0)
            End If

            Mobile = S.GetContent(content1, "accountMobileNo"":""", """", 0)
            If Mobile = "" Then
                Mobile = S.GetContent(SearchListHtml_tmp, "Mobile Phone:</th><td>", "</td>", 0)
            End If
            If Mobile = "" Then
                Mobile = S.GetContent(SearchListHtml_tmp, "accountMobileNo%22%3A%22", "%22%", 0)
            End If
            Phone = S.GetContent(content1, "accountPhone"":""", """", 0)
            If Phone = "" Then
                Phone = S.GetContent(SearchListHtml_tmp, "Telephone:</th><td>", "</td>", 0)
            End If
            If Phone = "" Then
                Phone = S.GetContent(SearchListHtml_tmp, "accountPhone%22%3A%22", "%22%", 0)
            End If
            Fax = S.GetContent(content1, "accountFax"":""", """", 0)
            If Fax = "" Then
                Fax = S.GetContent(SearchListHtml_tmp, "Fax:</th><td>", "</td>", 0)
            End If
            If Fax = "" Then
                Fax = S.GetContent(SearchListHtml_tmp, "accountFax%22%3A%22", "%22%", 0)
            End If
            Address = S.GetContent(SearchListHtml_tmp, "Address:</dt>", "</dd>", 0)
            If Address = "" Then
                Address = S.GetContent(SearchListHtml_tmp, "Address:</th><td>", "</td>", 0)
            End If
            If Address = "" Then
                Address = S.GetContent(SearchListHtml_tmp, "accountAddress%22%3A%22", "%22%", 0)
            End If
            Address = S.DELHtml(Address).Trim
            Address = Replace(Address, "&amp;", "")
            PostCode = S.GetContent(SearchListHtml_tmp, "Zip:</dt>", "</dd>", 0)
            PostCode = S.DELSpace(S.DELHtml(PostCode))
            If PostCode = "" Then PostCode = S.GetContent(SearchListHtml_tmp, "Zip:</th><td>", "</td>", 0)
            If PostCode = "" Then PostCode = S.GetContent(SearchListHtml_tmp, "accountZip%22%3A%22", "%22%", 0) 'fm
            SiteUrl = S.GetContent(SearchListHtml_tmp, "Website:</th>", "</td>", 0)
            If T_IFDelAlibabaUrl Then SiteUrl = Replace(SiteUrl, S.GetRegValue(SiteUrl, ">.*.en.alibaba.com<"), "><")
            Province = S.GetContent(SearchListHtml_tmp, "Province/State:</dt>", "</dd>", 0)
            If Province = "" Then
                Province = S.GetContent(SearchListHtml_tmp, "Province/State:</dt>", "</dd>", 0)
            End If
            If Province = "" Then
                Province = S.GetContent(SearchListHtml_tmp, "Province/State:</th><td>", "</td>", 0)
            End If
            Province = S.DELSpace(S.DELHtml(Province))
            City = S.GetContent(SearchListHtml_tmp, "City:</dt>", "</dd>", 0)
            If City = "" Then
                City = S.GetContent(SearchListHtml_tmp, "City:</th><td>", "</td>", 0)
            End If
            City = S.DELSpace(S.DELHtml(City))
            Country = S.GetContent(SearchListHtml_tmp, "Country/Region:</dt>", "</dd>", 0)
            If Country = "" Then
                Country = S.GetContent(SearchListHtml_tmp, "Country/Region:</th><td>", "</td>", 0)
            End If
            If Country = "" Then
                Country = S.GetContent(SearchListHtml_tmp, "accountCountry%22%3A%22", "%22%", 0)
                Country = Replace(Country, "%28", "(")
                Country = Replace(Country, "%29", ")")
            End If
            Country = S.DELSpace(S.DELHtml(Country))
            GsBadgeYear = "0"
            If XML_IfGetCompanyInfo Then
                AddItem1("状态", " >> 开始获取企业介绍...")
                ' The free-member profile comes from the member about-us page over plain http, and
                ' it uses different labels for products, employees, certifications, markets and
                ' revenue.
                ComPanyurl = "http://www.alibaba.com/member/" & AlibabaID & "/aboutus.html"
                ComP_sou = S.GetHtmlCode(ComPanyurl, "utf8", aspcookie, ComPanyurl)

                OpenWeb() '========
                If SiteUrl = "" Then
                    SiteUrl = S.GetContent(ComP_sou, "Company Website URL:</th>", "</td>", 0)
                    If T_IFDelAlibabaUrl Then SiteUrl = Replace(SiteUrl, S.GetRegValue(SiteUrl, ">http://.*.en.alibaba.com<"), "><")
                End If
                CompanyContext = S.GetContent(ComP_sou, "<div class=""company-description company-description-full"">", "</p>", 0)
                If CompanyContext = "" Then CompanyContext = S.GetContent(ComP_sou, "<p class=""company-intro-all"">", "</p>", 0)
                If CompanyContext = "" Then CompanyContext = S.GetContent(ComP_sou, "<p class=""company-intro-brief"">", "</p>", 0)
                CompanyContext = S.DELHtml(CompanyContext).Trim
                CompanyContext = Replace(CompanyContext, "&amp;", "")
                CompanyContext = Replace(CompanyContext, "&nbsp;", "")
                ProductSt = S.GetContent(ComP_sou, "<th>Main Products:</th>", "</td>", 0)
                ProductSt = S.DELHtml(ProductSt).Trim
                ProductSt = Replace(ProductSt, "&amp;", "")
                ProductSt = Replace(ProductSt, "&nbsp;", "")
                If ProductSt = "" Then
                    ProductSt = S.GetContent(ComP_sou, "<span class=""keywords"">Include:", "</span>", 0)
                    If ProductSt = "" Then ProductSt = S.GetContent(ComP_sou, "<th>Main Products:</th>", "</td>", 0)
                    ProductSt = S.DELHtml(ProductSt).Trim
                    ProductSt = Replace(ProductSt, "...", "")
                    ProductSt = Replace(ProductSt, "&amp;", "")
                    ProductSt = Replace(ProductSt, "&nbsp;", "")
                End If
                If InStr(ComP_sou, "Business Type") > 0 Then
                    CompanyTypest = S.GetContent(ComP_sou, "Business Type:", "</tr>", 0)
                    CompanyTypest = S.DELHtml(CompanyTypest).Trim
                    CompanyTypest = Replace(CompanyTypest, "&amp;", "")
                    CompanyTypest = Replace(CompanyTypest, "&nbsp;", "")
                Else
                    CompanyTypest = " "
                End If
                If InStr(ComP_sou, "Number of Employees") > 0 Then
                    Employeest = S.GetContent(ComP_sou, "Number of Employees:", "</td>", 0)
                    Employeest = S.DELSpace(S.DELHtml(Employeest))
                Else
                    Employeest = " "
                End If
                If InStr(ComP_sou, "Year Established") > 0 Then
                    RegDateSt = S.GetContent(ComP_sou, "Year Established:", "</td>", 0)
                    RegDateSt = S.DELSpace(S.DELHtml(RegDateSt))
                Else
                    RegDateSt = " "
                End If
                If InStr(ComP_sou, "<th>Certifications:</th>") > 0 Then
                    Corporation = S.GetContent(ComP_sou, "<th>Certifications:</th>", "</td>", 0)
                    Corporation = S.DELHtml(Corporation).Trim
                    Corporation = Replace(Corporation, "&amp;", "")
                    Corporation = Replace(Corporation, "&nbsp;", "")
                Else
                    Corporation = " "
                End If
                If InStr(ComP_sou, "Main Markets:</th>") > 0 Then
                    ' Main markets are taken from the text of the trade-capacity link rather than
                    ' from a table.
                    MainMarkets = S.GetContent(ComP_sou, "href=""/company_profile/trade_capacity.html"" target=""_blank"">", "</a></td>", 0)
                    MainMarkets = S.DELHtml(MainMarkets)
                    MainMarkets = Replace(MainMarkets, "&amp;", "")
                    MainMarkets = Replace(MainMarkets, "&nbsp;", "")
                Else
                    MainMarkets = " "
                End If
                If InStr(ComP_sou, "<th>Total Revenue:</th>") > 0 Then
                    TurnOver = S.GetContent(ComP_sou, "<th>Total Revenue:</th>", "</td>", 0)
                    TurnOver = S.DELSpace(S.DELHtml(TurnOver))
                Else
                    TurnOver = " "
                End If
            End If
        End If
        ' Without a company name the supplier is only logged as failed. No row is saved, the
        ' counters stay unchanged, and ErrNum keeps growing toward ReWebNum.
        If Companyt <> "" Then
            SiteUrl = S.DELSpace(S.DELHtml(SiteUrl))

            ' With T_IFDelAlibabaUrl off, a missing website falls back to the contact page URL, so
            ' every saved row has a link.
            If (SiteUrl = "http://" Or SiteUrl = "") And Not T_IFDelAlibabaUrl Then SiteUrl = SearchInfo_Url
            ' Phone and fax go through DoPhone and mobile through DoMobile. Any dashes left in the
            ' mobile are then removed.
            Phone = DoPhone(Phone)
            Fax = DoPhone(Fax)
            Mobile = DoMobile(Mobile)
            Mobile = Replace(Mobile, "-", "")
            Companyt = TrimStr(Companyt)
            AlibabaID = TrimStr(AlibabaID)
            MemberType = TrimStr(MemberType)
            Province = TrimStr(Province)
            City = TrimStr(City)
            LinkManst = TrimStr(LinkManst)
            Sex = TrimStr(Sex)
            Mobile = TrimStr(Mobile)
            Phone = TrimStr(Phone)
            Fax = TrimStr(Fax)
            Address = TrimStr(Address)
            PostCode = TrimStr(PostCode)
            SiteUrl = TrimStr(SiteUrl)
            CompanyContext = TrimStr(CompanyContext)
            ProductSt = TrimStr(ProductSt)
            Employeest = TrimStr(Employeest)
            RegDateSt = TrimStr(RegDateSt)
            Corporation = TrimStr(Corporation)
            MostlyClient = TrimStr(MostlyClient)
            TradeName_NO = TrimStr(TradeName_NO)
            TradeName_EN = TrimStr(TradeName_EN)
            Brand = TrimStr(Brand)
            Country = TrimStr(Country)
            MainMarkets = TrimStr(MainMarkets)
            TurnOver = TrimStr(TurnOver)

            If SiteUrl = "http://" Then SiteUrl = ""
            ' Record layout, 29 fields: positions 0 to 15 are the contact fields, position 16 (the
            ' empty slot between "||||") is the Email column, and 17 to 28 are the profile fields.
            ' This order must match grid columns 1 to 29.
            ZuHtml = Companyt & "||" & AlibabaID & "||" & MemberType & "||" & Province & "||" & City & "||" & LinkManst & "||" & Sex & "||" & Duty & "||" & Mobile & "||" & Phone & "||" & Fax & "||" & Replace(Address, "&#39;", "'") & "||"
            ZuHtml = ZuHtml & PostCode & "||" & SiteUrl & "||" & Country & "||" & GsBadgeYear & "||||" & CompanyContext & "||" & ProductSt & "||" & CompanyTypest & "||"
            ZuHtml = ZuHtml & Employeest & "||" & RegDateSt & "||" & MainMarkets & "||" & TurnOver & "||" & Corporation & "||" & t1 & "||" & t2 & "||" & t3 & "||" & t4
            ' Arguments bind by position. TurnOver lands in the ExportPercentage column, and
            ' TradeName_NO and TradeName_EN reach parameters that neither INSERT uses. Email is
            ' never inserted. A failed insert ends here, so the record is not counted.
            If Not SaveToData(Companyt, AlibabaID, MemberType, Province, City, LinkManst, Sex, Duty, Mobile, Phone, Fax, Address, PostCode, SiteUrl, Country, CompanyContext, ProductSt, CompanyTypest, Employeest, RegDateSt, Corporation, MostlyClient, TradeName_NO, TradeName_EN, Brand, MainMarkets, TurnOver, GsBadgeYear, t1, t2, t3, t4) Then Exit Sub

            ' Both counters rise before the "保存" call, so the row index and the progress figure
            ' include this record. Resetting ErrNum marks a successful page chain.
            GetAllNum = GetAllNum + 1
            GetInfoNum = GetInfoNum + 1
            ErrNum = 0
            AddItem1("保存", ZuHtml)
            AddItem1("状态", " >> 获取联系信息 - 成功")
        Else
            AddItem1("状态", " >> 获取联系信息 - 失败")
        End If


    End Sub
    '延时警告函数
    Private Sub OpenWeb()

        ' Pause rule. With GetNum 10 and JianGeTime 60, calls 1 to 10 pass straight through, and
        ' the 11th sleeps the worker for 60 seconds and restarts the count. A JianGeTime of 0
        ' disables pausing.
        OpenWebNum = OpenWebNum + 1
        If JianGeTime > 0 And OpenWebNum > GetNum Then
            AddItem1("状态", "打开网页达到 " & GetNum & " 个,暂停 " & JianGeTime & " 秒后继续采集")
            Threading.Thread.Sleep(JianGeTime * 1000)   '延时执行
            OpenWebNum = 0
        End If
        ' ErrNum counts every opened page since the last save. Once it passes ReWebNum, both the
        ' unreachable and the verification cases run. The task ends in state 0, and the worker
        ' waits on the verification message.
        ErrNum = ErrNum + 1
        If ErrNum > ReWebNum Then
            AddItem1("无法访问", "连续访问10页,获取不到内容而停止.请检查网络访问是否正常?")
            AddItem1("验证码", "阿里网站列表页需输入验证码,请在上方弹出的网页中输入验证码....")
        End If
    End Sub
    '处理手机
    Private Function DoMobile(ByVal Str As String) As String
        ' Normalises a mobile number. An empty input is returned as is, and with T_IFReNum off
        ' only spaces and the two entities are removed.
        On Error Resume Next
        Dim DoStr As String
        Select Case Str
            Case ""
                DoMobile = ""
                Exit Function
        End Select
        If Not T_IFReNum Then
            DoStr = Replace(Str, " ", "")
            DoStr = Replace(DoStr, "&amp;", "")
            DoStr = Replace(DoStr, "&nbsp;", "")
            DoMobile = DoStr
            Exit Function
        End If
        ' '======以下是转换成标准格式
        Dim ssp As String
        ' Prefixes are replaced from longest to shortest. Doing "86-1" first would turn
        ' "0086-138…" into "00138…", and the longer forms would then no longer match.
        DoStr = Replace(Str, "0086-1", "1")
        DoStr = Replace(DoStr, "086-1", "1")
        DoStr = Replace(DoStr, "86-1", "1")
        DoStr = Replace(DoStr, "-", "")
        Dim S As New SumGetCls
        ' Returns the first mobile-shaped match. For example, "86-13812345678" becomes
        ' "13812345678" and matches. With no match, the dash-free text is returned unchanged.
        ssp = S.GetRegValue(DoStr, "((\(\d{3}\))|(\d{3}\-))?13\d{9}|14[57]\d{8}|15\d{9}|18\d{9}")

        If ssp <> "" Then
            DoMobile = ssp
            Exit Function
        End If
        DoMobile = DoStr
    End Function
    '处理电话
    Private Function DoPhone(ByVal Str As String) As String
        ' Normalises a landline or fax. An empty input is returned as is, and with T_IFReNum off
        ' only spaces and the two entities are removed.
        Dim DoStr As String
        DoStr = Str
        Select Case DoStr
            Case ""
                DoPhone = DoStr
                Exit Function
        End Select
        DoStr = DoStr.Trim()
        If Not T_IFReNum Then
            DoStr = Replace(DoStr, " ", "")
            DoStr = Replace(DoStr, "&amp;", "")
            DoStr = Replace(DoStr, "&nbsp;", "")
            DoPhone = DoStr
            Exit Function
        End If
        ' Dashes become spaces so that the number splits into parts. Part 0 is dropped, and parts
        ' 1 and 2 are joined; any further parts are ignored.
        DoStr = Replace(DoStr, "-", " ")
        Dim Phone1 As String = ""
        Try
            Dim aryStr() As String = Split(DoStr, " ")
            Dim str1 As String = aryStr(1)
            Dim str2 As String = aryStr(2)
            If aryStr(2) <> "" Then
                ' And binds tighter than Or here, so a 2-digit code always gets a leading "0",
                ' while a 3-digit code gets one only if it is not among the listed codes. For
                ' example, "86-571-12345678" gives "057112345678", and "86-010-12345678" gives
                ' "01012345678".
                If Len(str1) = 2 Or Len(str1) = 3 And str1 <> "010" And str1 <> "021" And str1 <> "022" And str1 <> "023" And str1 <> "024" And str1 <> "025" And str1 <> "026" And str1 <> "027" And str1 <> "028" And str1 <> "029" Then
                    Phone1 = "0" & str1 & str2
                Else
                    Phone1 = str1 & str2
                End If
            Else
                ' If the third part is empty, for example because the input ended in a dash, the
                ' result is "".
                Phone1 = ""
            End If
        Catch ex As Exception
            ' Fewer than three parts raises an index error. The spaced text is then returned as it
            ' stands.
            Phone1 = DoStr
        End Try
        DoPhone = Phone1
    End Function

    ''' <summary>
    ''' Inserts one record into DataList using positional "?" parameters, so the order of Values
    ''' must match the column list exactly. Nothing is written unless both registration flags are
    ''' set. Returns False only when the insert fails.
    ''' </summary>
    Private Function SaveToData(ByVal CompanyName As String, ByVal AlibabaID As String, ByVal MemberType As String, ByVal Province As String, ByVal City As String, ByVal LinkMan As String, ByVal Sex As String, ByVal Duty As String, ByVal Mobile As String, ByVal Phone As String, ByVal Fax As String, ByVal Address As String, ByVal PostCode As String, ByVal SiteUrl As String, ByVal Country As String, ByVal CompanyContext As String, ByVal Product As String, ByVal CompanyType As String, ByVal Employee As String, ByVal RegDate As String, ByVal Corporation As String, ByVal MostlyClient As String, ByVal Turnover As String, ByVal DealAddress As String, ByVal Brand As String, ByVal MainMarkets As String, ByVal ExportPercentage As String, ByVal GsBadgeYear As String, ByVal t1C As String, ByVal t2C As String, ByVal t3C As String, ByVal t4C As String) As Boolean
        Try
            If SoftRegTrue And DalvaBexTrue Then
                Using dbcon As New OleDbConnection(strConTask)
                    dbcon.Open()
                    Dim sqlstr As String
                    Dim Values() As String
                    If XML_IfGetCompanyInfo Then
                        sqlstr = "INSERT INTO [DataList] (CompanyName,AlibabaID,MemberType,Province,City, LinkMan, Sex,Duty, Mobile, Phone, Fax, Address, PostCode, SiteUrl,Country,CompanyContext, Product, CompanyType, Employee,RegDate, Corporation,MainMarkets, ExportPercentage,GsBadgeYear,t1,t2,t3,t4) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Values = New String() {CompanyName, AlibabaID, MemberType, Province, City, LinkMan, Sex, Duty, Mobile, Phone, Fax, Address, PostCode, SiteUrl, Country, CompanyContext, Product, CompanyType, Employee, RegDate, Corporation, MainMarkets, ExportPercentage, GsBadgeYear, t1C, t2C, t3C, t4C}
                    Else
                        sqlstr = "INSERT INTO [DataList] (CompanyName,AlibabaID,MemberType,Province,City, LinkMan, Sex,Duty, Mobile, Phone,Fax, Address, PostCode, SiteUrl,Country,GsBadgeYear) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Values = New String() {CompanyName, AlibabaID, MemberType, Province, City, LinkMan, Sex, Duty, Mobile, Phone, Fax, Address, PostCode, SiteUrl, Country, GsBadgeYear}
                    End If
                    Dim dbcmd As New OleDbCommand(sqlstr, dbcon)
                    For Each Value As String In Values
                        ' Nothing becomes "", so no column receives a null.
                        dbcmd.Parameters.AddWithValue("?", If(Value, ""))
                    Next
                    dbcmd.ExecuteNonQuery()
                    dbcmd.Dispose()
                    sqlstr = Nothing
                    dbcon.Close()
                    dbcon.Dispose()
                End Using
                AddItem1("状态", " >> 数据保存 - 成功")
            Else
                AddItem1("状态", " >> 试用版,不保存数据,请注册使用。")
            End If
            SaveToData = True
        Catch ex As Exception
            AddItem1("状态", " >> 数据保存 - 失败" & vbCrLf & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Returns the input trimmed, with "" passed straight back.
    ''' </summary>
    Private Function TrimStr(ByVal Str As String)
        On Error Resume Next
        Dim ZiFu As String

        ZiFu = Str
        Select Case ZiFu
            Case ""
                TrimStr = ZiFu
                Exit Function
        End Select
        ZiFu = Str.Trim
        TrimStr = ZiFu
    End Function

    ''' <summary>
    ''' Advances the elapsed clock once a second (Interval 1000) and shows it in the task's list
    ''' row.
    ''' </summary>
    Private Sub TimerRun_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRun.Tick
        On Error Resume Next
        sec = sec + 1
        If sec = 60 Then
            m = m + 1
            sec = 0
        End If
        If m = 60 Then
            h = h + 1
            m = 0
        End If
        ' Each part is zero-padded to two digits. For example, h=1, m=5, sec=59 ticks to sec 60,
        ' which rolls to m=6, sec=0 and gives "01:06:00".
        If sec > 9 Then
            DoTimes = sec
        Else
            DoTimes = "0" & sec
        End If
        If m > 9 Then
            DoTimes = m & ":" & DoTimes
        Else
            DoTimes = "0" & m & ":" & DoTimes
        End If
        If h > 9 Then
            DoTimes = h & ":" & DoTimes
        Else
            DoTimes = "0" & h & ":" & DoTimes
        End If
        For I As Integer = 0 To FrmSetup.Lv_List.Items.Count - 1
            If FrmSetup.Lv_List.Items(I).Tag = TaskFilePath Then
                FrmSetup.Lv_List.Items(I).SubItems(4).Text = DoTimes
            End If
        Next
    End Sub

    ''' <summary>
    ''' Polls the task file at the timer's default interval (no Interval is set) so that state
    ''' changes made elsewhere reach this form.
    ''' </summary>
    Private Sub TimerState_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerState.Tick
        On Error Resume Next
        Dim xmldoc As XmlDocument
        xmldoc = New XmlDocument()
        xmldoc.XmlResolver = Nothing
        xmldoc.Load(TaskFilePath)
        Dim S As Integer = xmldoc.SelectSingleNode("Task/TaskState").InnerText
        Select Case S
            ' State 1 means keep running. States 0, 2 and 3 clear SearchTrue and stop both timers,
            ' and the worker then returns at its next check.
            Case 1
                Exit Sub
            Case 0, 2, 3
                SearchTrue = False
                Me.TimerRun.Enabled = False
                Me.TimerState.Enabled = False
        End Select
        xmldoc = Nothing
    End Sub

    Private Sub 关闭该任务_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭该任务.Click
        ' Closing is delegated to FrmSetup, which owns the tab.
        FrmSetup.TabPageClose()
    End Sub

    ''' <summary>
    ''' Deletes the selected grid rows and their database records after confirmation.
    ''' </summary>
    Private Sub 删除选定DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除选定DToolStripMenuItem.Click
        On Error Resume Next
        Application.DoEvents()
        If Me.DataGridView1.RowCount = 0 Then Exit Sub
        If Me.DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        If MessageBox.Show("确定删除选中的记录？" & vbCrLf & vbCrLf & "点""确定""将删除所有选中记录，点""取消""返回。", "警告！", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then Exit Sub
        Dim GR As Integer = Me.DataGridView1.RowCount
        ' Rows are walked from the bottom, so RemoveAt never shifts an index that has not been
        ' visited yet.
        For I As Integer = GR - 1 To 0 Step -1
            If Me.DataGridView1.Rows(I).Selected = True Then
                ' Column 2 holds the member ID. It is read before the row is removed, and every
                ' database row with that ID is deleted, duplicates included.
                Dim CId As Object = Me.DataGridView1.Rows(I).Cells(2).Value
                Me.DataGridView1.Rows.RemoveAt(I)
                DelData(CId)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs without its own error handling, but closes its connection either way. Failures surface
    ''' in the calling handler, whose On Error Resume Next swallows them.
    ''' </summary>
    Private Sub DelData(ByVal Str As String)
        Using dbcon As New OleDbConnection(strConTask)
            dbcon.Open()
            Dim sqlstr As String
            sqlstr = "Delete from [DataList] where AlibabaID=?"
            Dim dbcmd As New OleDbCommand(sqlstr, dbcon)
            dbcmd.Parameters.AddWithValue("?", If(Str, ""))
            dbcmd.ExecuteNonQuery()
            dbcmd.Dispose()
            sqlstr = Nothing
            dbcon.Close()
            dbcon.Dispose()
        End Using
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ViewCells()
    End Sub

    ''' <summary>
    ''' Shows the first selected row as "Header:Value" lines in the View form.
    ''' </summary>
    Private Sub ViewCells()
        On Error Resume Next

        If Me.DataGridView1.SelectedRows.Count = 0 Then Exit Sub

        Dim ZuHtml As String = ""
        Dim I As Integer = Me.DataGridView1.SelectedRows(0).Index
        For J As Integer = 0 To Me.DataGridView1.ColumnCount - 1
            ZuHtml = ZuHtml & vbCrLf & Me.DataGridView1.Columns(J).HeaderText & ":" & Me.DataGridView1.Rows(I).Cells(J).Value
        Next

        View.TextBox1.Text = ZuHtml
        View.Owner = Me
        View.Show()
    End Sub

    ''' <summary>
    ''' Passes this grid to the export form, with this window as its owner.
    ''' </summary>
    Private Sub 数据导出OToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 数据导出OToolStripMenuItem.Click
        FrmSaveData.MyDataGridView = Me.DataGridView1
        FrmSaveData.Owner = Me
        FrmSaveData.Show()
    End Sub

    ''' <summary>
    ''' Writes the grid as tab-separated text with an .xls extension. It requires at least one row
    ''' and both registration flags.
    ''' </summary>
    Private Sub SaveToExcelOk()

        On Error Resume Next

        If DataGridView1.RowCount < 1 Then Exit Sub

        If Not SoftRegTrue Or Not DalvaBexTrue Then
            MessageBox.Show("未注册，不能导出！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim MyStream As Stream
        Dim saveFileDialog1 As New SaveFileDialog()

        saveFileDialog1.Title = "导出为Excel工作表..."
        saveFileDialog1.Filter = "Execl files (*.xls)|*.xls"
        If saveFileDialog1.ShowDialog = DialogResult.Cancel Then Exit Sub
        saveFileDialog1.FilterIndex = 0
        saveFileDialog1.RestoreDirectory = True
        saveFileDialog1.CreatePrompt = True
        MyStream = saveFileDialog1.OpenFile()

        ' Encoding.Default is the system's ANSI code page, so the file opens in Excel without a
        ' byte-order mark.
        Dim sWriter As StreamWriter = New StreamWriter(MyStream, System.Text.Encoding.Default)
        Dim sHeaders As String
        sHeaders = ""

        For j As Integer = 0 To DataGridView1.ColumnCount - 1
            If j > 0 Then sHeaders = sHeaders & vbTab
            ' Each header is prefixed with a space; the data rows are not.
            sHeaders = sHeaders & " " & DataGridView1.Columns(j).HeaderText
        Next
        sWriter.WriteLine(sHeaders)

        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim stBuffer As String = ""

            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                If j > 0 Then stBuffer = stBuffer & vbTab
                ' A cell whose Value is Nothing throws on ToString. On Error Resume Next skips
                ' that append, which leaves an empty field after its tab.
                stBuffer = stBuffer & DataGridView1.Rows(i).Cells(j).Value.ToString()
            Next
            sWriter.WriteLine(stBuffer)
        Next

        sWriter.Close()
        MyStream.Close()
        MessageBox.Show("成功导出Excel!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub 快速输出至ExcelEToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 快速输出至ExcelEToolStripMenuItem.Click
        SaveToExcelOk()
    End Sub

    Private Sub 高级导出功能MToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 高级导出功能MToolStripMenuItem.Click
        ' Same export form as the parent menu item, but owned by FrmSetup.
        FrmSaveData.MyDataGridView = Me.DataGridView1
        FrmSaveData.Owner = FrmSetup
        FrmSaveData.Show()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    End Sub

    ''' <summary>
    ''' Signatures used by AddData and AddItem1 to re-enter themselves on the UI thread through
    ''' Invoke.
    ''' </summary>
    Public Delegate Sub AddDataCallback(ByVal Str As String, ByVal Str2 As String)
    Public Delegate Sub AddItemCallback(ByVal Str As String, ByVal Str2 As String)
End Class
