' Stand-in for the maker's page-fetching and text helpers (SumGetCls), written from the calls that
' the program makes: plain HTTP GETs through the default proxy, and text cutting by markers.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Public Class SumGetCls

    ''' <summary>
    ''' GET through the default proxy (Mono takes it from http_proxy). Returns the body decoded in
    ''' Charset whatever the status, or "" when no response comes.
    ''' </summary>
    Public Function GetHtmlCode(ByVal Url As String, ByVal Charset As String, ByVal Cookie As String, ByVal Referer As String) As String
        Return Fetch(Url, Charset, Cookie, Referer, 100000, Nothing)
    End Function

    ''' <summary>
    ''' The same with a timeout in milliseconds and, when UseProxy is set, the given proxy.
    ''' </summary>
    Public Function GetPageCode(ByVal Url As String, ByVal Charset As String, ByVal Timeout As Integer, ByVal UseProxy As Boolean, ByVal ProxyAddress As String, ByVal ProxyPort As Integer, ByVal UserName As String, ByVal Password As String, ByVal Domain As String, ByVal Cookie As String) As String
        Dim Proxy As WebProxy = Nothing
        If UseProxy Then
            Proxy = New WebProxy(ProxyAddress, ProxyPort)
            Proxy.Credentials = New NetworkCredential(UserName, Password, Domain)
        End If
        Return Fetch(Url, Charset, Cookie, "", Timeout, Proxy)
    End Function

    Private Function Fetch(ByVal Url As String, ByVal Charset As String, ByVal Cookie As String, ByVal Referer As String, ByVal Timeout As Integer, ByVal Proxy As IWebProxy) As String
        Dim Response As WebResponse
        Try
            Dim Request As HttpWebRequest = CType(WebRequest.Create(Url), HttpWebRequest)
            If Timeout > 0 Then Request.Timeout = Timeout
            If Proxy IsNot Nothing Then Request.Proxy = Proxy
            If Not String.IsNullOrEmpty(Cookie) Then Request.Headers(HttpRequestHeader.Cookie) = Cookie
            If Not String.IsNullOrEmpty(Referer) Then Request.Referer = Referer
            Response = Request.GetResponse()
        Catch ex As WebException
            Response = ex.Response
        Catch ex As Exception
            Response = Nothing
        End Try
        If Response Is Nothing Then Return ""
        Try
            Dim Enc As Encoding = If(Charset = "utf8", Encoding.UTF8, Encoding.GetEncoding(Charset))
            Using Reader As New StreamReader(Response.GetResponseStream(), Enc)
                Return Reader.ReadToEnd()
            End Using
        Catch ex As Exception
            Return ""
        Finally
            Response.Close()
        End Try
    End Function

    ''' <summary>
    ''' The text between the first StartStr and the next EndStr, markers left out; "" when either is
    ''' missing. Mode 0 is the only one the program uses.
    ''' </summary>
    Public Function GetContent(ByVal Str As String, ByVal StartStr As String, ByVal EndStr As String, ByVal Mode As Integer) As String
        If String.IsNullOrEmpty(Str) Then Return ""
        Dim First As Integer = Str.IndexOf(StartStr, StringComparison.Ordinal)
        If First < 0 Then Return ""
        First += StartStr.Length
        Dim Last As Integer = Str.IndexOf(EndStr, First, StringComparison.Ordinal)
        If Last < 0 Then Return ""
        Return Str.Substring(First, Last - First)
    End Function

    Public Function DELHtml(ByVal Str As String) As String
        If Str Is Nothing Then Return ""
        Return Regex.Replace(Str, "<[^>]*>", "")
    End Function

    Public Function DELSpace(ByVal Str As String) As String
        If Str Is Nothing Then Return ""
        Return Str.Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "").Trim()
    End Function

    Public Function GetRegValue(ByVal Str As String, ByVal Pattern As String) As String
        If Str Is Nothing Then Return ""
        Return Regex.Match(Str, Pattern).Value
    End Function

End Class
