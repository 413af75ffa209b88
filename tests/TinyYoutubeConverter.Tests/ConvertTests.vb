''' <summary>
''' Drives the tiny form end to end against a loopback video site, answering its dialogs from a
''' timer as a user would. It then checks what the form left behind: the saved MP3, the title the
''' save dialog offered, the status label and the counter and address under HKCU\Software\TYC.
''' VideoSite supplies the watch page and the video bytes, and SaveAsMp3 plays the user. The
''' constructor resets the registry before each test, since xUnit builds a new instance per test.
''' </summary>
Public Class ConvertTests

    ''' <summary>
    ''' A new random folder per instance, so each test writes its clip and MP3 apart from the
    ''' others.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Set only when a save dialog appears, to the name it suggested; it stays Nothing when no save
    ''' dialog was shown, which the bad-link test relies on.
    ''' </summary>
    Private suggested As String

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' The count as a completed offer leaves it, and no stored account.
        TycKey().SetValue("val", "-25")
        ' Passing False makes the delete quiet when no account is stored.
        TycKey().DeleteValue("u", False)
    End Sub

    ' The video site: the page of "song" maps two formats, and only the second one's address is served.
    Private Function VideoSite(ByVal video As String) As LoopbackServer
        ' Declared first so the lambda can read server.Address; the lambda only runs on a request,
        ' after the constructor has returned and server is set.
        Dim server As LoopbackServer = Nothing
        server = New LoopbackServer(Function(r)
                                        ' Passing Nothing for the video makes this address answer
                                        ' 404, which gives the failed-download case.
                                        If r.Url.AbsolutePath = "/fmt5" Then Return video
                                        ' Any other video id, and any request without v such as
                                        ' /fmt34, gets the page the site shows for a missing
                                        ' video.
                                        If r.QueryString("v") <> "song" Then Return "<html><title>YouTube - Broadcast Yourself.</title></html>"
                                        Dim map As String = "34|" & server.Address & "/fmt34,5|" & server.Address & "/fmt5"
                                        ' The double space in the title checks the repeat
                                        ' dropping: "My  song" must come out of the save dialog as
                                        ' "My song".
                                        Return "<html><head><title>YouTube- My  song</title></head><script>var a = {""fmt_url_map"": """ & Uri.EscapeDataString(map) & """};</script></html>"
                                    End Function)
        Return server
    End Function

    ' Pastes the address, presses Save As MP3 and answers the save dialog and any message, as a person would.
    Private Function SaveAsMp3(ByVal url As String, ByVal target As String) As tiny
        Dim form As New tiny
        form.Show()
        ' Started before the click because the dialogs are modal and open inside the click; the
        ' timer still ticks in their message loop every 200 ms.
        Dim answering As Timer = AnswerDialogs(form, Sub(d)
                                                         ' The file-name box of a save dialog is its editable
                                                         ' (DropDown) combo; a dialog without one is taken as
                                                         ' a message box and closed with OK.
                                                         Dim name As ComboBox = FindControl(Of ComboBox)(d, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                                         If name Is Nothing Then
                                                             ClickButton(d, "OK")
                                                         Else
                                                             suggested = name.Text
                                                             AnswerSave(d, target)
                                                         End If
                                                     End Sub)
        form.txtURL.Text = url
        form.btnExecute.PerformClick()
        ' The button gets its caption back when the form has finished; Pump gives up after 30
        ' seconds and the asserts then fail.
        Pump(Function() form.btnExecute.Text = "Save As MP3")
        ' Stopped so it cannot answer dialogs shown after this save.
        answering.Stop()
        Return form
    End Function

    <Fact>
    Public Sub SaveAsMp3ConvertsTheVideoAndCountsIt()
        Dim video As String = Path.Combine(folder, "clip.wav")
        ' ffmpeg, run from PATH, writes a one-second sine tone to use as the video; waiting for it
        ' makes sure the file is complete before it is read.
        Process.Start(New ProcessStartInfo("ffmpeg", "-v error -f lavfi -i sine=duration=1 -y """ & video & """") With {.UseShellExecute = False}).WaitForExit()
        Dim target As String = Path.Combine(folder, "saved.mp3")
        ' Read as Latin-1 so that the server's Latin-1 encoding sends every byte back unchanged.
        Using server As LoopbackServer = VideoSite(File.ReadAllText(video, LoopbackServer.Latin1))
            Using form As tiny = SaveAsMp3(server.Address & "/watch?v=song", target)
                Assert.Equal("MP3 File Saved", form.lblLoading.Text)
                Assert.Equal("My song", suggested)
                ' An MP3 with an ID3v2 tag starts with the bytes "ID3".
                Assert.Equal("ID3", LoopbackServer.Latin1.GetString(File.ReadAllBytes(target), 0, 3))
                ' One successful save moves the counter from -25 to -24.
                Assert.Equal("-24", TycKey().GetValue("val"))
                Assert.Equal(server.Address & "/watch?v=song", TycKey().GetValue("url"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ABadLinkOrAFailedDownloadSavesNothingAndSaysWhy()
        Dim target As String = Path.Combine(folder, "saved.mp3")
        Using server As LoopbackServer = VideoSite(Nothing)
            ' The unknown id gets the missing-video page, so no save dialog opens and suggested
            ' stays Nothing.
            Using form As tiny = SaveAsMp3(server.Address & "/watch?v=unknown", target)
                Assert.Equal("Bad youtube link", form.lblLoading.Text)
                Assert.Null(suggested)
            End Using
            Using form As tiny = SaveAsMp3("no link here", target)
                Assert.Equal("Bad youtube link", form.lblLoading.Text)
            End Using
            ' The page is valid, but /fmt5 answers 404, so the download fails and the address box
            ' is enabled again for another try.
            Using form As tiny = SaveAsMp3(server.Address & "/watch?v=song", target)
                Assert.Equal("Download failed :(", form.lblLoading.Text)
                Assert.True(form.txtURL.Enabled)
            End Using
        End Using
        Assert.False(File.Exists(target))
        ' Failed attempts leave the counter at -25.
        Assert.Equal("-25", TycKey().GetValue("val"))
    End Sub

    <Fact>
    Public Sub UniqueCharsDropsRepeatsAndBlanksMarks()
        Using form As New tiny
            ' Runs of a repeated character keep one ("Helllo" to "Helo", two spaces to one). The
            ' leading quote is dropped, and the marks before "Mix" and the trailing "!!" end as
            ' blanks.
            Assert.Equal("Helo World  Mix ", form.UniqueChars("""Helllo  World:" & vbTab & " Mix!!"))
        End Using
    End Sub
End Class
