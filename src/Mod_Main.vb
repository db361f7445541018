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

    ''' <summary>
    ''' A module's Sub New runs once, before any member here is first used. Startup is called before
    ''' old_acctor_mc, so the licensing library starts first.
    ''' </summary>
    Sub New()
        dalvabexcom.Startup()
        old_acctor_mc()
    End Sub

End Module
