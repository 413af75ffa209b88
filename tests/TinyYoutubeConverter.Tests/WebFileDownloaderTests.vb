''' <summary>
''' Tests WebFileDownloader against a loopback server that serves a 2503-character file and an empty
''' one, and answers 404 to anything else. DownloadFile works on the calling thread, returns whether
''' it succeeded and raises FileDownloadComplete or FileDownloadFailed. DownloadFileWithProgress
''' ends on another thread, so those tests wait on a ManualResetEvent. StopDownload must let go of
''' the target file.
''' </summary>
Public Class WebFileDownloaderTests

    ''' <summary>
    ''' 2500 "x" then "end", 2503 characters, so a lost tail shows up in the content compare.
    ''' </summary>
    Private ReadOnly content As String = New String("x"c, 2500) & "end"

    Private Function Serve() As LoopbackServer
        ' Any other path gets Nothing, which the server turns into a 404.
        Return New LoopbackServer(Function(r) If(r.Url.AbsolutePath = "/files/song.flv", content, If(r.Url.AbsolutePath = "/files/empty.flv", "", Nothing)))
    End Function

    <Fact>
    Public Sub DownloadFileWritesTheFileOrReportsTheFailure()
        Using server As LoopbackServer = Serve()
            Dim downloader As New WebFileDownloader
            Dim completed As Boolean = False
            Dim failure As Exception = Nothing
            AddHandler downloader.FileDownloadComplete, Sub() completed = True
            AddHandler downloader.FileDownloadFailed, Sub(ex) failure = ex
            Dim target As String = Path.GetTempFileName()

            Assert.True(downloader.DownloadFile(server.Address & "/files/song.flv", target))
            Assert.True(completed)
            ' CurrentFile is the last segment of the address.
            Assert.Equal("song.flv", downloader.CurrentFile)
            Assert.Equal(content, File.ReadAllText(target))

            ' A 404 gives False and reaches FileDownloadFailed as a WebException.
            Assert.False(downloader.DownloadFile(server.Address & "/files/missing.flv", target))
            Assert.IsType(Of WebException)(failure)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadFileWithProgressReportsPercentsAndWritesEveryByte()
        Using server As LoopbackServer = Serve()
            Dim downloader As New WebFileDownloader
            Dim sizes As New List(Of Long)
            Dim progress As New List(Of Long)
            Dim done As New Threading.ManualResetEvent(False)
            AddHandler downloader.FileDownloadSizeObtained, Sub(size) sizes.Add(size)
            AddHandler downloader.AmountDownloadedChanged, Sub(amount) progress.Add(amount)
            AddHandler downloader.FileDownloadComplete, Sub() done.Set()
            Dim target As String = Path.GetTempFileName()

            downloader.DownloadFileWithProgress(server.Address & "/files/song.flv", target)

            Assert.True(done.WaitOne(20000))
            ' The size comes once, as 100 rather than 2503, so the progress amounts are
            ' percentages.
            Assert.Equal(New Long() {100}, sizes)
            ' Comparing the list with its sorted copy proves the amounts never go back.
            Assert.Equal(progress.OrderBy(Function(p) p), progress)
            Assert.Equal(100L, progress.Last())
            Assert.Equal(content, File.ReadAllText(target))

            ' A length of zero is a whole file too, not a failure.
            done.Reset()
            downloader.DownloadFileWithProgress(server.Address & "/files/empty.flv", target)
            Assert.True(done.WaitOne(20000))
            ' The target still held the earlier 2503 characters, so length zero shows it is
            ' overwritten, not appended to.
            Assert.Equal(0L, New FileInfo(target).Length)
        End Using
    End Sub

    <Fact>
    Public Sub StopDownloadClosesTheFile()
        Using server As LoopbackServer = Serve()
            Dim downloader As New WebFileDownloader
            Dim failure As Exception = Nothing
            Dim started As New Threading.ManualResetEvent(False)
            AddHandler downloader.FileDownloadFailed, Sub(ex) failure = ex
            AddHandler downloader.AmountDownloadedChanged, Sub(amount)
                                                               started.Set()
                                                               ' Blocks the download thread after its first
                                                               ' progress report, so StopDownload runs while the
                                                               ' file is still half written.
                                                               Threading.Thread.Sleep(Threading.Timeout.Infinite)
                                                           End Sub
            Dim target As String = Path.GetTempFileName()

            downloader.DownloadFileWithProgress(server.Address & "/files/song.flv", target)
            Assert.True(started.WaitOne(20000))
            downloader.StopDownload()

            ' Opening the file alone works once the download thread has let go of it.
            Assert.True(Pump(Function()
                                 Try
                                     ' FileShare.None fails with an IOException while the download
                                     ' thread holds the file; Pump retries for up to 5 seconds.
                                     File.Open(target, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
                                     Return True
                                 Catch ex As IOException
                                     Return False
                                 End Try
                             End Function, 5))
            ' A stop is not reported as a failure.
            Assert.Null(failure)
        End Using
    End Sub

    <Fact>
    Public Sub FormatFileSizeNamesTheUnit()
        Assert.Equal("500 bytes", WebFileDownloader.FormatFileSize(500))
        ' 1536 / 1024 = 1.5, with two decimals.
        Assert.Equal("1.50KB", WebFileDownloader.FormatFileSize(1536))
        ' 2048000 / 1048576 = 1.953…, which shows as 1.95.
        Assert.Equal("1.95MB", WebFileDownloader.FormatFileSize(2048000))
        Assert.Equal("5.00GB", WebFileDownloader.FormatFileSize(5L * 1024 * 1024 * 1024))
        ' A size this large comes back as bare digits with no unit, though in GB it would be about
        ' 18626.
        Assert.Equal("20000000000000", WebFileDownloader.FormatFileSize(20000000000000))
    End Sub
End Class
