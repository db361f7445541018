Imports Microsoft.VisualBasic.CompilerServices
Imports System.Windows.Forms.Clipboard

Imports System
Imports System.Data.OleDb

Imports DalvaBexClassLibrary
Imports sumw = DalvaBexClassLibrary.dalvabexcom
Imports uint = System.UInt32


Partial Module Mod_Main
    ''' <summary>
    ''' These flags start as False, so licence and registration read as invalid until something sets
    ''' them.
    ''' </summary>
    Public DalvaBexTrue As Boolean       '软件授权是否正常
    Public SoftRegTrue As Boolean       '软件是否注册
    Public SoftRegVer As String         '软件注册版本

    Public S_DalvaBexPassWord As String  '密码
    Public S_UserCode As String         '授权用户代码
    Public S_UserKey As String          '用户密钥
    Public S_UserInt As Short           '每个密钥使用用户数量
    Public S_KeyNum As Short            '用户卡点序号

    Public UserConfig_FilePath As String    '软件配置文件路径
    Public SetupVer As String               '软件版本
    Public txtProxyAddress As String    '代理地址
    Public txtUserName As String        '用户名
    Public txtPassword As String        '用户密码
    Public txtDomain As String          '域
    Public Test_Url As String           '测试路径
    Public Reptile_Name As String       '测试爬虫名
    Public txtProxyPort As Integer      '代理端口
    Public SoftIcoTrue As Boolean       '软件托盘ICO图标是否正常
    Public chkUseProxy As Boolean       '代理勾选
    Public HttpTimeout As Integer       '超时设定
    Public TautologyNum As Integer      '任务量控制数量
    Public ReWebNum As Integer          '打开重复待验证域名网站数量
    Public RuningTaskNum As Integer     '运行任务重复累加
    ''' <summary>
    ''' These four are kept as text and start as Nothing, so readers must parse them.
    ''' </summary>
    Public GetNum As String             '获取数
    Public JianGeTime As String         '间隔时间
    Public ReTime As String             '时间
    Public DataNum As String            '数据条数
    Public T_IFDelAlibabaUrl As Boolean '是否删除带有www.alibaba.com/的数据
    Public T_IFReNum As Boolean         '是否获取失败的再次重新执行 
    Public IFTry As Boolean             '调试模式：输出详细过程，日志不清空
    Public aspcookie As String          '访问网站使用的Cookie

    ''' <summary>
    ''' A module's Sub New runs once, before any member here is first used. Startup is called before
    ''' ReadConfig, so the licensing library starts first.
    ''' </summary>
    Sub New()
        dalvabexcom.Startup()
        ReadConfig()
    End Sub

    ''' <summary>
    ''' Reads the settings file beside the program (Config.xml) into the globals named as its
    ''' elements.
    ''' </summary>
    Private Sub ReadConfig()
        UserConfig_FilePath = Application.StartupPath & "\Config.xml"
        SetupVer = Application.ProductVersion
        Dim xmldoc As New Xml.XmlDocument()
        xmldoc.XmlResolver = Nothing
        xmldoc.Load(UserConfig_FilePath)
        Dim C As Xml.XmlElement = xmldoc.Item("Config")
        HttpTimeout = C.Item("HttpTimeout").InnerText
        chkUseProxy = C.Item("chkUseProxy").InnerText
        txtProxyAddress = C.Item("txtProxyAddress").InnerText
        txtProxyPort = C.Item("txtProxyPort").InnerText
        txtUserName = C.Item("txtUserName").InnerText
        txtPassword = C.Item("txtPassword").InnerText
        txtDomain = C.Item("txtDomain").InnerText
        ReWebNum = C.Item("ReWebNum").InnerText
        GetNum = C.Item("GetNum").InnerText
        JianGeTime = C.Item("JianGeTime").InnerText
        DataNum = C.Item("DataNum").InnerText
        T_IFDelAlibabaUrl = C.Item("T_IFDelAlibabaUrl").InnerText
        T_IFReNum = C.Item("T_IFReNum").InnerText
        IFTry = C.Item("IFTry").InnerText
    End Sub

    ''' <summary>
    ''' Rewrites the TaskState of a task file: 0 stopped, 1 running, 2 finished, 3 unreachable.
    ''' </summary>
    Public Sub EditTaskState(ByVal TaskFilePath As String, ByVal TaskState As Integer)
        Try
            Dim xmldoc As Xml.XmlDocument
            xmldoc = New Xml.XmlDocument()
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(TaskFilePath)
            xmldoc.Item("Task").Item("TaskState").InnerText = TaskState
            xmldoc.Save(TaskFilePath)
            xmldoc = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "非法操作", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Module
