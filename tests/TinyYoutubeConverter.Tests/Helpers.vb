' The tests share Mono's registry (HKCU\Software\TYC) and the program's default forms: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A web server on a loopback port that records each request and answers through Answer.</summary>
Public Class LoopbackServer
    Implements IDisposable

    Public Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    Public ReadOnly Address As String
    Public ReadOnly Requests As New List(Of String)
    Private ReadOnly listener As New HttpListener
    Private ReadOnly answer As Func(Of HttpListenerRequest, String)

    ' answer gives the body, or Nothing for a 404.
    Public Sub New(ByVal answer As Func(Of HttpListenerRequest, String))
        Me.answer = answer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Address = "http://127.0.0.1:" & port
        ' A proxied request names another host, so the prefix takes any.
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Dim loopThread As New Threading.Thread(AddressOf Serve)
        loopThread.IsBackground = True
        loopThread.Start()
    End Sub

    Private Sub Serve()
        Try
            Do
                Dim context As HttpListenerContext = listener.GetContext()
                SyncLock Requests
                    Requests.Add(context.Request.RawUrl)
                End SyncLock
                Dim body As String = answer(context.Request)
                If body Is Nothing Then
                    context.Response.StatusCode = 404
                    body = ""
                End If
                ' Latin-1 gives each character one byte, so a file read as Latin-1 text goes out as it is.
                Dim bytes As Byte() = Latin1.GetBytes(body)
                context.Response.ContentLength64 = bytes.Length
                context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                context.Response.Close()
            Loop
        Catch ex As Exception
            ' The listener was stopped.
        End Try
    End Sub

    Public Function RequestsTo(ByVal path As String) As List(Of String)
        SyncLock Requests
            Return Requests.FindAll(Function(r) r.Contains(path))
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class

Public Module UI
    ''' <summary>Runs the message loop until done gives True or the seconds run out.</summary>
    Public Function Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until done()
            If Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>While it runs, hands each other open form (a dialog the code shows) to answer, as a person would.</summary>
    Public Function AnswerDialogs(ByVal main As Form, ByVal answer As Action(Of Form)) As System.Windows.Forms.Timer
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f IsNot main AndAlso f.Visible Then answer(f)
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    Public Function FindControl(Of T As Control)(ByVal parent As Control, ByVal fits As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso fits(CType(c, T)) Then Return CType(c, T)
            Dim inner As T = FindControl(c, fits)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Sub ClickButton(ByVal dialog As Form, ByVal text As String)
        FindControl(Of Button)(dialog, Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>Answers a save dialog with a file name.</summary>
    Public Sub AnswerSave(ByVal dialog As Form, ByVal fileName As String)
        FindControl(Of ComboBox)(dialog, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
        ClickButton(dialog, "Save")
    End Sub

    Public Function TycKey() As RegistryKey
        Return Registry.CurrentUser.CreateSubKey("Software\TYC")
    End Function
End Module
