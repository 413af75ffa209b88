Imports System.Net
Imports Microsoft.Win32

Public Class ppc
    Public Completed As Boolean
    Private intEvent As Integer = EVNT_OFFER_NOT_SHOWN

    Private strURL As String = "http://www.offer-page.example/games.html"
    Private Const EVNT_OFFER_NOT_SHOWN As Integer = 0
    Private Const EVNT_NAVIGATED_TO_OFFER As Integer = 1
    Private Const EVNT_CLICKED_ON_OFFER As Integer = 2
    Private Const EVNT_COMPLETED As Integer = 3
    Private Sub AutomatedDownload()
        For Each e As HtmlElement In wb.Document.GetElementsByTagName("IMG")
            If e.GetAttribute("src") = "http://ak.imgfarm.com/images/installer/iwg/airhockey/submitBtn.gif" Then
                e.InvokeMember("click")
            End If
        Next
    End Sub
    Private Sub wb_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wb.DocumentCompleted
        If e.Url.ToString = strURL And intEvent = EVNT_OFFER_NOT_SHOWN Then
            intEvent = EVNT_NAVIGATED_TO_OFFER
        ElseIf intEvent = EVNT_NAVIGATED_TO_OFFER Then
            intEvent = EVNT_CLICKED_ON_OFFER
        End If
    End Sub
    Public Sub Start()
        intEvent = EVNT_OFFER_NOT_SHOWN
        wb.Navigate(strURL)

    End Sub
   
    Private Sub ppc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim blnCancel As Boolean = True
        Select Case intEvent
            Case EVNT_OFFER_NOT_SHOWN
                MsgBox("Please wait for the page to load")
            Case EVNT_CLICKED_ON_OFFER, EVNT_NAVIGATED_TO_OFFER
                'if the user has clicked somewhere, at any time
                Dim r As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\MyWebSearch")
                If r IsNot Nothing Then
                    'if the user has installed the game
                    intEvent = EVNT_COMPLETED
                    Completed = True
                    Registry.CurrentUser.OpenSubKey("Software\TYC", True).SetValue("val", CStr(tiny.intMinimumDownloads))
                    Dim w As New WebClient
                    w.DownloadString("http://www.app-home.example/offer.php?id=" & URLEncode(strURL, True))
                    w.Dispose()
                    blnCancel = False
                Else
                    Dim x As MsgBoxResult = MsgBox("You haven't installed the game yet." & vbNewLine & _
                    "Please download the game to continue" & vbNewLine & vbNewLine & _
                    "If you click 'No', you will not be able to convert youtube to mp3", MsgBoxStyle.YesNo)
                    If x = MsgBoxResult.No Then
                        'dont cancel the close, let the user go on
                        blnCancel = False
                    Else
                        AutomatedDownload()
                    End If
                End If

            Case EVNT_COMPLETED
                blnCancel = False
        End Select
        e.Cancel = blnCancel

    End Sub

    Private Sub ppc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
