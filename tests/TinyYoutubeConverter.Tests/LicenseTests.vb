''' <summary>
''' Checks that the tiny form asks the licence server only when an account is stored. Without one it
''' fetches the promo and sends no /license/ request. After RegisterSoftware it sends one check,
''' gets "register", shows the login dialog with its countdown, and stays logged out.
''' </summary>
Public Class LicenseTests

    <Fact>
    Public Sub TheStartAsksTheLicenceServerOnlyForAStoredAccount()
        ' The licence server refuses, as its stand-in does.
        Using server As New LoopbackServer(Function(r) If(r.Url.AbsolutePath = "/license/check.php", "register", Nothing))
            Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
            WebRequest.DefaultWebProxy = New WebProxy(server.Address)
            Try
                TycKey().DeleteValue("u", False)
                Using form As New tiny
                    form.Show()
                    ' The promo request shows that the start has reached its network calls; the
                    ' extra second catches a licence request that comes later.
                    Pump(Function() server.RequestsTo("/promo").Count > 0)
                    Pump(Function() False, 1)
                    Assert.Empty(server.RequestsTo("/license/"))
                End Using

                ' Stores the account as the "u" value; Finally deletes it so later tests start
                ' without one.
                RegisterSoftware("user name", "secret")
                Dim wait As String = Nothing
                Using form As New tiny
                    Dim answering As Timer = AnswerDialogs(form, Sub(d)
                                                                     Dim dialog As login = TryCast(d, login)
                                                                     If dialog Is Nothing Then Return
                                                                     ' The wait text is taken only while Skip is
                                                                     ' disabled, that is, during the countdown, and any
                                                                     ' login dialog is then closed.
                                                                     If Not dialog.btnSkip.Enabled Then wait = dialog.lblWait.Text
                                                                     dialog.Close()
                                                                 End Sub)
                    form.Show()
                    Dim shown As Boolean = Pump(Function() wait IsNot Nothing)
                    answering.Stop()
                    Assert.True(shown)
                    Assert.StartsWith("you can skip this message in ... ", wait)
                    Assert.False(form.LoggedIn)
                End Using
                ' The space in the user name is sent as "+".
                Assert.Equal("http://www.songsaver.example/license/check.php?u=user+name&p=secret", server.RequestsTo("/license/").Single())
            Finally
                WebRequest.DefaultWebProxy = proxy
                TycKey().DeleteValue("u", False)
            End Try
        End Using
    End Sub
End Class
