Imports System.Net
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Runtime
Imports System.Runtime.InteropServices

''' <summary>
''' Marked with RunInstaller(True) so installer tools run this class during setup; Install and
''' Uninstall each wrap the base behaviour with COM registration and a web request.
''' </summary>
<RunInstaller(True)> _
Public Class Installer
    Inherits System.Configuration.Install.Installer

#Region " Component Designer generated code "
    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs even if disposing the
        ' components container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()
    End Sub
    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)

        ' Any error from here on skips to the next statement, so a failed base install,
        ' registration or download never makes Install throw.
        On Error Resume Next
        MyBase.Install(stateSaver)

        'Notice the use of a RegistrationServices object and the 
        'RegisterAssembly method of that object.
        Dim rs As RegistrationServices = New RegistrationServices()
        ' SetCodeBase writes the assembly's file location into the COM registration, so COM
        ' clients can load it from where it was installed.
        rs.RegisterAssembly(Me.GetType().Assembly, AssemblyRegistrationFlags.SetCodeBase)

        Dim client As WebClient = New WebClient()
        ' The response is discarded; the request only tells the server that an install happened.
        client.DownloadString("http://www.vendor.example/installed.php")
        client.Dispose()
    End Sub
    Public Overrides Sub Uninstall(ByVal savedState As System.Collections.IDictionary)

        On Error Resume Next

        ' ShowDialog blocks until the dialog closes, and its radio button states are read
        ' afterwards.
        dlgUninstall.ShowDialog()

        Dim client As WebClient
        Dim rs As RegistrationServices
        Dim reasons, comments As String

        ' Both strings start empty, so the query always gets a value, even when no option is
        ' checked.
        comments = ""
        reasons = ""

        ' Each checked option appends "|" plus its caption, so checking options 2 and 5 gives
        ' "|caption2|caption5"; if several prompting options are checked, the last InputBox answer
        ' replaces earlier ones.
        If dlgUninstall.RadioButton1.Checked Then
            reasons &= "|" & dlgUninstall.RadioButton1.Text
            comments = InputBox("Please describe the malfunctions in few words", "What are the bugs?")
        End If
        If dlgUninstall.RadioButton2.Checked Then
            reasons &= "|" & dlgUninstall.RadioButton2.Text
        End If
        If dlgUninstall.RadioButton4.Checked Then
            reasons &= "|" & dlgUninstall.RadioButton4.Text
            comments = InputBox("What features would you like to see?", "Please Answer")
        End If
        If dlgUninstall.RadioButton5.Checked Then
            reasons &= "|" & dlgUninstall.RadioButton5.Text
        End If
        If dlgUninstall.RadioButton6.Checked Then
            reasons &= "|" & dlgUninstall.RadioButton6.Text
            comments = InputBox("What were you looking for?", "Please Answer")
        End If

        client = New Net.WebClient
        ' Both values are URL-encoded so the "|" separators and spaces survive in the query
        ' string.
        client.DownloadString("http://www.vendor.example/uninstalled.php?reasons=" & URLEncode(reasons, True) & "&comments=" & URLEncode(comments, True))
        client.Dispose()

        dlgUninstall.Close()

        rs = New RegistrationServices
        ' The COM registration is removed before the base Uninstall runs.
        rs.UnregisterAssembly(Me.GetType().Assembly)

        MyBase.Uninstall(savedState)

    End Sub

End Class
