' Stand-in for the trade website, which can't be reached from here: an HTTP proxy on 127.0.0.1 that
' answers every request from a folder of pages. A plain "GET http://host/path" is answered at once;
' "CONNECT host:443" is answered with TLS (site.pfx, which names localhost and the site's hosts)
' and the request inside is answered the same way. The page is <pages>/<host>/<path> (query left
' out, "/" is index.html) as text/html UTF-8, else 404 with <pages>/404.html if present.
' Usage: SiteStandIn <port> <pages folder>
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Public Module SiteStandIn

    Sub Main(ByVal args As String())
        Serve(CInt(args(0)), args(1))
        Console.WriteLine("SiteStandIn: proxy on 127.0.0.1:" & args(0) & ", pages from " & args(1))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Starts answering on 127.0.0.1:Port (0 takes a free port) and returns the listener.
    ''' </summary>
    Public Function Serve(ByVal Port As Integer, ByVal Pages As String) As TcpListener
        Dim Certificate As New X509Certificate2(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "site.pfx"), "standin")
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Dim Acceptor As New Thread(
            Sub()
                Do
                    Dim Client As TcpClient = Listener.AcceptTcpClient()
                    Dim Worker As New Thread(Sub() Answer(Client, Certificate, Pages))
                    Worker.IsBackground = True
                    Worker.Start()
                Loop
            End Sub)
        Acceptor.IsBackground = True
        Acceptor.Start()
        Return Listener
    End Function

    Private Sub Answer(ByVal Client As TcpClient, ByVal Certificate As X509Certificate2, ByVal Pages As String)
        Try
            Using Client
                Dim Stream As Stream = Client.GetStream()
                Dim Target As String = ReadRequest(Stream)
                If Target Is Nothing Then Exit Sub
                Dim Url As Uri
                If Target.StartsWith("CONNECT ") Then
                    Dim Host As String = Target.Split(" "c)(1).Split(":"c)(0)
                    Dim Reply As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    Stream.Write(Reply, 0, Reply.Length)
                    Dim Tls As New SslStream(Stream)
                    Tls.AuthenticateAsServer(Certificate)
                    Stream = Tls
                    Target = ReadRequest(Stream)
                    If Target Is Nothing Then Exit Sub
                    Url = New Uri("https://" & Host & Target.Split(" "c)(1))
                Else
                    Url = New Uri(Target.Split(" "c)(1))
                End If
                WritePage(Stream, Url, Pages)
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("SiteStandIn: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a request's head and returns its first line, or Nothing when the peer closed.
    ''' </summary>
    Private Function ReadRequest(ByVal Stream As Stream) As String
        Dim Head As New StringBuilder()
        Do Until Head.ToString().EndsWith(vbCrLf & vbCrLf)
            Dim B As Integer = Stream.ReadByte()
            If B < 0 Then Return Nothing
            Head.Append(ChrW(B))
        Loop
        Return Head.ToString().Split(New String() {vbCrLf}, StringSplitOptions.None)(0)
    End Function

    Private Sub WritePage(ByVal Stream As Stream, ByVal Url As Uri, ByVal Pages As String)
        Dim LocalPath As String = Uri.UnescapeDataString(Url.AbsolutePath)
        If LocalPath.EndsWith("/") Then LocalPath &= "index.html"
        Dim FileName As String = Path.Combine(Pages, Url.Host & LocalPath.Replace("/"c, Path.DirectorySeparatorChar))
        Dim Status As String = "200 OK"
        Dim Body As Byte() = New Byte() {}
        If Not File.Exists(FileName) Then
            Status = "404 Not Found"
            FileName = Path.Combine(Pages, "404.html")
        End If
        If File.Exists(FileName) Then Body = File.ReadAllBytes(FileName)
        Dim Head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & Status & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & Body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Stream.Write(Head, 0, Head.Length)
        Stream.Write(Body, 0, Body.Length)
        Stream.Flush()
    End Sub

End Module
