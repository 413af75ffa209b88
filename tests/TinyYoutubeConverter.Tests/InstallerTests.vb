''' <summary>
''' Runs Installer.Uninstall with the process-wide web proxy pointed at a loopback server and
''' answers both prompts from a timer. The first prompt picks a reason and the second enters a
''' comment. The test then checks the single report request, with the reason and comment in its
''' query.
''' </summary>
Public Class InstallerTests

    <Fact>
    Public Sub UninstallReportsTheChosenReasonAndComment()
        ' An empty body answers every request, so the report succeeds whatever its path.
        Using server As New LoopbackServer(Function(r) "")
            Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
            ' The proxy receives the full vendor address, which is why the recorded request is
            ' absolute; the old proxy is put back in Finally because all tests share it.
            WebRequest.DefaultWebProxy = New WebProxy(server.Address)
            Dim question As String = Nothing
            ' With Nothing as the main form, every visible form is handed to the answerer.
            Dim answering As Timer = AnswerDialogs(Nothing, Sub(d)
                                                                If TypeOf d Is dlgUninstall Then
                                                                    ' The fourth reason shows up in the report as
                                                                    ' "|Lacking features".
                                                                    CType(d, dlgUninstall).RadioButton4.Checked = True
                                                                    ClickButton(d, "OK")
                                                                Else
                                                                    ' The InputBox that asks for a comment.
                                                                    question = FindControl(Of Label)(d, Function(l) l.Text <> "").Text
                                                                    FindControl(Of TextBox)(d, Function(t) True).Text = "more formats"
                                                                    ClickButton(d, "OK")
                                                                End If
                                                            End Sub)
            Try
                Dim uninstaller As New Installer
                uninstaller.Uninstall(New Hashtable)
            Finally
                answering.Stop()
                WebRequest.DefaultWebProxy = proxy
            End Try
            Assert.Equal("What features would you like to see?", question)
            ' Single also checks that the uninstall reports exactly once; spaces in the reason and
            ' comment arrive as "+".
            Assert.Equal("http://www.vendor.example/uninstalled.php?reasons=%7CLacking+features&comments=more+formats", server.RequestsTo("/uninstalled.php").Single())
        End Using
    End Sub
End Class
