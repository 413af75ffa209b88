Imports System.Net
''' <summary>
''' Login form that checks the entered credentials against the server and offers a Skip button once
''' its countdown reaches zero.
''' </summary>
Public Class login
    Private strWaitMessage As String = "you can skip this message in ... "
    ''' <summary>
    ''' Public so the caller can set the countdown before showing the form; at 0, the first tick
    ''' enables Skip.
    ''' </summary>
    Public intCounter As Integer = 0
    Public intWaitTime As Integer = 30

    ''' <summary>
    ''' Each tick lowers the counter until it reaches zero, then enables Skip; a start of 2 shows 1,
    ''' then 0, and the third tick enables the button.
    ''' </summary>
    Private Sub tmrWait_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrWait.Tick

        If intCounter = 0 Then
            btnSkip.Enabled = True
        Else
            intCounter = intCounter - 1
        End If
        lblWait.Text = strWaitMessage & intCounter
    End Sub

    Private Sub login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the starting count before the first tick fires.
        lblWait.Text = strWaitMessage & intCounter
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click

        Dim lic As New WebClient
        ' The server replies with a single word, compared case-insensitively; any other reply
        ' matches no case and leaves the form open.
        Dim checksite As String = lic.DownloadString("http://www.vendor.example/license/check.php?u=" & URLEncode(UsernameTextBox.Text, True) & "&p=" & URLEncode(PasswordTextBox.Text, True))
        Select Case LCase(checksite)
            Case "valid"
                RegisterSoftware(UsernameTextBox.Text, PasswordTextBox.Text)
                tiny.LoggedIn = True
                Me.Close()
            Case "expired"
                MsgBox("Your account had been expired", MsgBoxStyle.Critical, "Expired Account")
                Process.Start("http://www.vendor.example/license/expired.php?u=" & URLEncode(UsernameTextBox.Text, True) & "&p=" & URLEncode(PasswordTextBox.Text, True))
            Case "register"
                RegisterSoftware(UsernameTextBox.Text, PasswordTextBox.Text)
                Process.Start("http://www.vendor.example/license/register.php?u=" & URLEncode(UsernameTextBox.Text, True) & "&p=" & URLEncode(PasswordTextBox.Text, True))
                ' Keeps prompting while the user clicks OK and tiny.CheckLicense() is False;
                ' Cancel ends the loop with the form still open.
                While MsgBox("After you have registered your account, Click ""OK"".", MsgBoxStyle.OkCancel, "Account Validation") = MsgBoxResult.Ok
                    If tiny.CheckLicense() Then
                        Me.Close()
                        Exit While
                    End If
                End While
        End Select

    End Sub

    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        Me.Close()
    End Sub
End Class
