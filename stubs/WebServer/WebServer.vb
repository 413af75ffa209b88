' Stand-in for the outside web servers the program reads, none of which can be had here: the video
' site (its watch pages and the video files), the promo ad service and the licence server of
' www.songsaver.example, and the vendor's licence, install and uninstall addresses. It answers as
' an HTTP proxy on a loopback port (the start command sets http_proxy), printing one line a request.
' Usage: mono WebServer.exe PORT VIDEOFOLDER

Module WebServer
    Private port As String
    Private videoFolder As String

    Sub Main(ByVal args() As String)
        port = args(0)
        videoFolder = args(1)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Console.WriteLine("Stand-in web server on port " & port & ", videos from " & videoFolder)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(AddressOf Answer, context)
        Loop
    End Sub

    ' The video named ID: the file in the video folder whose name without its extension is ID.
    Private Function FindVideo(ByVal id As String) As String
        If id = "" OrElse Not Directory.Exists(videoFolder) Then Return Nothing
        For Each file As String In Directory.GetFiles(videoFolder)
            If Path.GetFileNameWithoutExtension(file) = id Then Return file
        Next
        Return Nothing
    End Function

    Private Function WatchPage(ByVal id As String) As String
        Dim file As String = FindVideo(id)
        If file Is Nothing Then
            Return "<html><head><title>YouTube - Broadcast Yourself.</title></head><body>This video is unavailable.</body></html>"
        End If
        Dim address As String = "http://127.0.0.1:" & port & "/videos/" & Uri.EscapeDataString(Path.GetFileName(file))
        ' One file, so every format of the map points at it.
        Dim map As String = "34|" & address & ",5|" & address
        Return "<html><head><title>YouTube- " & id & "</title></head><body><script>var swfArgs = {""video_id"": """ & id & _
            """, ""fmt_url_map"": """ & Uri.EscapeDataString(map) & """};</script></body></html>"
    End Function

    Private Sub Answer(ByVal state As Object)
        Dim context As HttpListenerContext = CType(state, HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim response As HttpListenerResponse = context.Response
        Console.WriteLine(request.HttpMethod & " " & request.RawUrl)
        Try
            Dim body As Byte() = Nothing
            Dim localPath As String = request.Url.AbsolutePath
            If localPath = "/watch" Then
                body = Encoding.UTF8.GetBytes(WatchPage(request.QueryString("v")))
            ElseIf localPath.StartsWith("/videos/") Then
                Dim file As String = FindVideo(Path.GetFileNameWithoutExtension(Uri.UnescapeDataString(localPath.Substring(8))))
                If file IsNot Nothing Then
                    response.ContentType = "application/octet-stream"
                    body = System.IO.File.ReadAllBytes(file)
                End If
            ElseIf localPath = "/promo" Then
                body = Encoding.UTF8.GetBytes("<promo><text>More free music converters</text><url>http://www.songsaver.example/</url></promo>")
            ElseIf localPath = "/license/check.php" Then
                ' The licence server always refuses.
                body = Encoding.UTF8.GetBytes("register")
            ElseIf localPath = "/installed.php" OrElse localPath = "/uninstalled.php" Then
                body = New Byte() {}
            End If
            If body Is Nothing Then
                response.StatusCode = 404
                body = Encoding.UTF8.GetBytes("Not found")
            End If
            response.ContentLength64 = body.Length
            response.OutputStream.Write(body, 0, body.Length)
            response.Close()
        Catch ex As Exception
            Console.WriteLine("  " & ex.Message)
        End Try
    End Sub
End Module
