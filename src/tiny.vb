Imports System.IO
Imports System.Net
Imports System.ComponentModel
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Microsoft.Win32

Partial Public Class tiny

    ''' <summary>
    ''' Starts as the page title cleaned by bgGetFLV_Thread, then becomes the chosen file name
    ''' without ".mp3" in ShowSave; progress text is built as "&lt;percent&gt;% " &amp; glbTitle,
    ''' and the share-link handlers substitute a default when it is empty and empty it afterwards.
    ''' </summary>
    Private glbTitle As String = ""
    ''' <summary>
    ''' Holds the typed page address for bgGetFLV_Thread to read; on success bgGetFLVEvent_Sub
    ''' overwrites it with the extracted media address, which ShowSave passes to DownloadFLV.
    ''' </summary>
    Private glbUrl As String = ""
    ''' <summary>
    ''' Set once per run in btnExecute_Click; both the temporary .dat download and the temporary
    ''' .mp3 built by DoConvertBG use it, so the two names always pair up within a run.
    ''' </summary>
    Private rndNum As String
    Public WithEvents WebDL As New WebFileDownloader
    Private strTMPFLVFILE As String
    ''' <summary>
    ''' True from the button click until a cancel, failure or finished conversion; every WebDL
    ''' handler and DoConvertBGEvent_Sub check it, so events arriving after CancelDL are dropped
    ''' instead of redrawing the idle form.
    ''' </summary>
    Private downloading As Boolean = False

    Private strPromoLink As String = ""
    Private WithEvents wbPromo As New WebClient
    Private WithEvents wbLicense As New WebClient
    ''' <summary>
    ''' Window text restored whenever a run ends, whether by cancel, failure or conversion result.
    ''' </summary>
    Private glbText As String = "Tiny Youtube Converter"
    Public LoggedIn As Boolean = False

    ''' <summary>
    ''' Compared with the registry "val" count in IsMaxDownloads; with the limit at 0, any stored
    ''' count of 0 or more reaches it.
    ''' </summary>
    Private intMaxDownloads As Integer = 0
    Public intMinimumDownloads As Integer = -25

    ''' <summary>
    ''' Declared without a type, so it is a late-bound Object; it starts as an unstarted thread so
    ''' CancelDL can call abort before the first run, and GetFLVURL replaces it each run because a
    ''' started thread can't be started again.
    ''' </summary>
    Private bgGetFLV = New Threading.Thread(AddressOf bgGetFLV_Thread)

    ''' <summary>
    ''' Used with Invoke so the converter thread's result is handled on the form's own thread.
    ''' </summary>
    Public Delegate Sub DoConvertBGEvent(ByVal condition As Boolean)
    ' Err belongs to the thread that converts, so its text is kept here for the UI thread.
    Private strConvertError As String = ""

    ''' <summary>
    ''' Each of these delegates matches one UI-side handler, letting the WebDL event handlers and
    ''' the lookup thread pass their arguments through Invoke.
    ''' </summary>
    Public Delegate Sub bgGetFLVEvent(ByVal condition As Boolean, ByVal strPath As String)
    Public Delegate Sub WDL_AmountDownloadedChanged(ByVal iNewProgress As Long)
    Public Delegate Sub WDL_FileDownloadSizeObtained(ByVal iFileSize As Long)
    ''' <summary>
    ''' Forwards to the UI handler through Invoke, which waits until the handler returns; nothing is
    ''' forwarded once downloading is False.
    ''' </summary>
    Private Sub WebDL_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles WebDL.FileDownloadSizeObtained
        If downloading Then
            Dim d As New WDL_FileDownloadSizeObtained(AddressOf FileDownloadSizeObtained)
            Invoke(d, iFileSize)
        End If
    End Sub
    ''' <summary>
    ''' Resets the progress display for a new download and sizes the bar to the reported byte count;
    ''' Value is zeroed before Maximum changes so it always stays within range.
    ''' </summary>
    Private Sub FileDownloadSizeObtained(ByVal iFileSize As Long)

        ProgBar.Value = 0
        ProgBar.Show()
        lblLoading.Text = "Downloading 0%..."
        Text = "0% " & glbTitle
        btnExecute.Text = "Cancel"
        txtURL.Enabled = False
        downloading = True
        lblLoading.Show()

        ' Convert.ToInt32 throws OverflowException above Int32.MaxValue bytes, and a negative size
        ' makes the Maximum assignment throw.
        ProgBar.Maximum = Convert.ToInt32(iFileSize)

        ' The taskbar button mirrors ProgBar, so it gets the same value and maximum.
        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
            TaskbarManager.Instance.SetProgressValue(ProgBar.Value, ProgBar.Maximum)
        End If

    End Sub
    Public Delegate Sub WDL_FileDownloadComplete()
    Private Sub WebDL_FileDownloadComplete() Handles WebDL.FileDownloadComplete
        If downloading Then
            Dim d As New WDL_FileDownloadComplete(AddressOf FileDownloadComplete)
            Invoke(d)
        End If
    End Sub
    ''' <summary>
    ''' Fills the bar, then starts conversion; doConvert returns at once, so "Converting..." stays
    ''' shown until DoConvertBGEvent_Sub reports the result.
    ''' </summary>
    Private Sub FileDownloadComplete()
        ProgBar.Value = ProgBar.Maximum
        lblLoading.Text = "Downloading 100%..."
        Text = "100% " & glbTitle

        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
            TaskbarManager.Instance.SetProgressValue(ProgBar.Maximum, ProgBar.Maximum)
        End If

        lblLoading.Text = "Converting..."
        doConvert()
    End Sub

    ''' <summary>
    ''' Adds one to the count stored as text under "val"; a missing value reads as Nothing, CInt
    ''' turns that into 0, and so the first success writes "1". It is called only after a successful
    ''' conversion, and IsMaxDownloads reads the same value.
    ''' </summary>
    Private Sub RegistryUsed()
        Dim numSongs As Integer = CInt(Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("val"))
        Registry.CurrentUser.OpenSubKey("Software\TYC", True).SetValue("val", CStr(numSongs + 1))
    End Sub

    Public Delegate Sub WDL_FileDownloadFailed(ByVal ex As Exception)
    ''' <summary>
    ''' Returns the form to its idle state and clears downloading before the message box, so events
    ''' the downloader raises while the box is open are ignored.
    ''' </summary>
    Private Sub FileDownloadFailed(ByVal ex As Exception)
        lblLoading.Text = "Download failed :("
        btnExecute.Text = "Save As MP3"
        ProgBar.Hide()
        Text = glbText

        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
        End If

        txtURL.Enabled = True
        downloading = False

        RaiseError(New String() {"An error has occured during download: " & ex.Message})
    End Sub
    Private Sub WebDL_FileDownloadFailed(ByVal ex As System.Exception) Handles WebDL.FileDownloadFailed
        If downloading Then
            Dim d As New WDL_FileDownloadFailed(AddressOf FileDownloadFailed)
            Invoke(d, ex)
        End If
    End Sub
    ''' <summary>
    ''' The percentage is Value*100.0/Maximum, rounded by CInt; for 512 of 2048 bytes it is 25.
    ''' iNewProgress must lie within 0..Maximum, or the Value assignment throws. DoEvents lets a
    ''' Cancel click be handled between updates.
    ''' </summary>
    Private Sub WebDLAmountChanged(ByVal iNewProgress As Long)
        ProgBar.Value = CInt(iNewProgress)
        lblLoading.Text = "Downloading " & CInt((ProgBar.Value * 100.0) / ProgBar.Maximum) & "%..."
        Text = CInt((ProgBar.Value * 100.0) / ProgBar.Maximum) & "% " & glbTitle

        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressValue(ProgBar.Value, ProgBar.Maximum)
        End If

        Application.DoEvents()
    End Sub
    Private Sub WebDL_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles WebDL.AmountDownloadedChanged
        If downloading Then
            Dim d As New WDL_AmountDownloadedChanged(AddressOf WebDLAmountChanged)
            Invoke(d, iNewProgress)
        End If
    End Sub
    ''' <summary>
    ''' Deletes the whole per-user application data folder with its contents, which is where the
    ''' temporary .dat and .mp3 files of every run are kept.
    ''' </summary>
    Private Sub tiny_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Computer.FileSystem.DeleteDirectory(Application.LocalUserAppDataPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
    End Sub

    ''' <summary>
    ''' A left press in the top band hands a caption click to Windows, which then moves the window;
    ''' afterwards ResizeForm starts a resize when MouseMove has marked the bottom-right corner.
    ''' </summary>
    Private Sub tiny_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            If e.Y < intTopBlueBarHeight Then
                ReleaseCapture()
                SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
            End If
            ResizeForm(resizeDir)
        End If
    End Sub

    ''' <summary>
    ''' Shows the bar and starts the download into strLocalPath; the bar's range is set later, when
    ''' FileDownloadSizeObtained receives the file size.
    ''' </summary>
    Public Function DownloadFLV(ByVal strURL As String, ByVal strLocalPath As String) As Boolean
        ProgBar.Value = 0
        ProgBar.Show()

        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
            TaskbarManager.Instance.SetProgressValue(ProgBar.Value, ProgBar.Maximum)
        End If

        WebDL.DownloadFileWithProgress(strURL, strLocalPath)
    End Function

    ''' <summary>
    ''' Strips an opening punctuation or whitespace character, drops any character equal to the one
    ''' just before it along with tabs and line feeds, and turns the listed punctuation into spaces.
    ''' For "a||b" this gives "a", then a space for the first "|", skips the repeated "|", and ends
    ''' with "a b". An empty input returns "".
    ''' </summary>
    Public Function UniqueChars(ByVal OrigString As String) As String
        Dim strTemp As String
        Dim intCnt As Integer
        Dim Pos As Integer
        strTemp = ""
        Pos = 1
        Select Case Mid$(OrigString, 1, 1)
            Case "|", "/", "\", ",", "!", "~", "@", "#", "$", "%", "^", "&", "*", ";", ":", "?", "{", "}", "[", "]", """", "'", vbTab, vbLf, " "
            Case Else : strTemp = strTemp & Mid$(OrigString, 1, 1)
        End Select
        ' Pos always trails intCnt by one, so each character is compared with its original
        ' neighbour, not with the text built so far.
        For intCnt = 2 To OrigString.Length
            If Mid$(OrigString, intCnt, 1) <> Mid$(OrigString, Pos, 1) And Asc(Mid$(OrigString, intCnt, 1)) <> 9 And Asc(Mid$(OrigString, intCnt, 1)) <> 10 Then
                Select Case Mid$(OrigString, intCnt, 1)
                    Case "|", "/", "\", ",", "!", "~", "@", "#", "$", "%", "^", "&", "*", ";", ":", "?", "{", "}", "[", "]", """", "'" : strTemp = strTemp & " "
                    Case Else : strTemp = strTemp & Mid$(OrigString, intCnt, 1)
                End Select
            End If
            Pos = intCnt
        Next
        UniqueChars = strTemp
    End Function

    ''' <summary>
    ''' Runs on the UI thread. Success stores the media address and opens the save dialog, which
    ''' starts the download; failure ends the run with a message in the label.
    ''' </summary>
    Private Sub bgGetFLVEvent_Sub(ByVal condition As Boolean, ByVal strPath As String)
        If condition Then
            lblLoading.Text = "Choose where to save"
            Application.DoEvents()
            glbUrl = strPath
            ShowSave()
        Else
            CancelDL("Bad youtube link")
        End If
    End Sub

    ''' <summary>
    ''' Runs on a background thread: it downloads the page, cuts a title from it, then looks for the
    ''' map first as a quoted key and then as a bare key followed by "=" and "&amp;"; strFLVURL
    ''' stays empty unless every step of one chain returns True.
    ''' </summary>
    Private Sub bgGetFLV_Thread()

        Dim wbGetFLV As New WebClient
        Dim strWebPage As String = ""
        ' A page that can't be read (no address, no server) has no map either: a bad link.
        Try
            strWebPage = wbGetFLV.DownloadString(glbUrl)
        Catch ex As Exception
        End Try
        Dim strFLVURL As String
        Dim strTitle As String = strWebPage

        strFLVURL = ""

        StrFrom(strTitle, "<title>")
        StrUntil(strTitle, "</title>")
        ' Two passes are needed because punctuation next to a space leaves two spaces after the
        ' first pass: "a, b" becomes "a  b", and the second pass collapses it to "a b".
        strTitle = UniqueChars(strTitle)
        strTitle = UniqueChars(strTitle)
        strTitle = Replace(strTitle, "YouTube- ", "")

        ' Written from this thread; the UI thread reads it only after the Invoke below hands
        ' control back to it.
        glbTitle = strTitle

        If StrFrom(strWebPage, """fmt_url_map""") Then

            If StrFrom(strWebPage, """") Then

                If StrUntil(strWebPage, """") Then

                    ' Decoding happens before the "|" search, so only decoded separators are
                    ' matched.
                    strWebPage = URLDecode(strWebPage)

                    If StrFrom(strWebPage, "|") Then

                        ' With a second "|", the value is cut again at "|" and ","; with only one,
                        ' the rest after the first "|" is used as it stands.
                        If StrFrom(strWebPage, "|") Then
                            StrUntil(strWebPage, "|")
                            StrUntil(strWebPage, ",")
                        End If
                        strFLVURL = strWebPage
                    End If

                End If

            End If

        Else

            If StrFrom(strWebPage, "fmt_url_map") Then
                If StrFrom(strWebPage, "=") Then
                    If StrUntil(strWebPage, "&") Then
                        strWebPage = URLDecode(strWebPage)

                        If StrFrom(strWebPage, "|") Then

                            If StrFrom(strWebPage, "|") Then
                                StrUntil(strWebPage, "|")
                                StrUntil(strWebPage, ",")
                            End If
                            strFLVURL = strWebPage

                        End If
                    End If
                End If
            End If

        End If

        ' Invoke blocks this thread until bgGetFLVEvent_Sub returns, which includes the time the
        ' save dialog is open.
        If strFLVURL <> "" Then
            Dim d As New bgGetFLVEvent(AddressOf bgGetFLVEvent_Sub)
            Invoke(d, True, strFLVURL)
        Else
            Dim d As New bgGetFLVEvent(AddressOf bgGetFLVEvent_Sub)
            Invoke(d, False, strFLVURL)
        End If

    End Sub

    ''' <summary>
    ''' Clears downloading first, so pending WebDL and converter results are ignored, then signals
    ''' the downloader, aborts the lookup thread and restores the idle form; strMsg becomes the
    ''' label text, so "" empties it.
    ''' </summary>
    Private Sub CancelDL(ByVal strMsg As String)
        downloading = False
        WebDL.StopDL = True

        btnExecute.Text = "Save As MP3"

        bgGetFLV.abort()
        txtURL.Enabled = True

        ProgBar.Visible = False
        ProgBar.Value = 0

        Text = glbText

        lblLoading.Text = strMsg
    End Sub

    ''' <summary>
    ''' A new thread is made for every run; IsBackground keeps it from holding the process open at
    ''' exit.
    ''' </summary>
    Public Sub GetFLVURL()
        bgGetFLV = New Threading.Thread(AddressOf bgGetFLV_Thread)
        bgGetFLV.IsBackground = True
        bgGetFLV.Start()
    End Sub

    ''' <summary>
    ''' Returns True for any argument.
    ''' </summary>
    Private Function overWrite(ByVal str As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Resets the login form's countdown state (Skip disabled, counter at the wait time, timer
    ''' running) before showing it modally.
    ''' </summary>
    Private Sub LoginShow()
        login.btnSkip.Enabled = False
        login.intCounter = login.intWaitTime
        login.tmrWait.Start()
        login.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads the "val" count, so the Software\TYC key must exist, which tiny_Load ensures. At or
    ''' over the limit, ppc is shown modally, and the run is blocked unless ppc.Completed is True
    ''' when the dialog closes.
    ''' </summary>
    Private Function IsMaxDownloads() As Boolean
        Dim numSongs As Integer = CInt(Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("val"))
        If numSongs >= intMaxDownloads Then
            Dim blnReturn As Boolean = True
            ppc.Completed = False
            ppc.Start()
            ppc.ShowDialog(Me)
            If ppc.Completed Then
                blnReturn = False
            End If
            Return blnReturn
        End If
        Return False
    End Function

    ''' <summary>
    ''' Starts a run when idle; otherwise the same button acts as Cancel.
    ''' </summary>
    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        If downloading = False Then
            If IsMaxDownloads() Then
                Exit Sub
            End If
            ' This Assign A Random number to string,  
            Dim rand As New Random
            ' Random.Next excludes its upper bound, so the number is between 100000 and 999998 and
            ' always has six digits.
            rndNum = rand.Next(100000, 999999).ToString()
            strTMPFLVFILE = Application.LocalUserAppDataPath & Path.DirectorySeparatorChar & "temp" & rndNum & ".dat"

            lblLoading.Show()
            lblLoading.Text = "Checking Link..."

            txtURL.Enabled = False

            btnExecute.Text = "Cancel"
            ' Repaints the label and button before the lookup thread begins.
            Application.DoEvents()


            glbUrl = txtURL.Text

            ' Set before the thread starts, so the WebDL handlers accept the events that follow.
            downloading = True

            ' tiny_Load reads this value back into txtURL on the next start.
            Registry.CurrentUser.OpenSubKey("Software\TYC", True).SetValue("url", txtURL.Text)
            GetFLVURL()

        Else
            ' The bar is visible only once a download is under way, so only then is confirmation
            ' asked; during the link lookup the cancel is immediate.
            If ProgBar.Visible Then
                If MsgBox("Are you sure you want to cancel?", MsgBoxStyle.YesNo, "Download In Progress") = MsgBoxResult.Yes Then

                    CancelDL("")

                End If
            Else

                CancelDL("")

            End If
        End If
    End Sub

    ''' <summary>
    ''' On OK, InStrRev gives the 1-based position of the last separator, which as a 0-based
    ''' Substring start skips it: "C:\Music\Song.mp3" has its last "\" at 9, Substring(9) is
    ''' "Song.mp3", and the Replace leaves "Song". With no separator the whole name is kept.
    ''' </summary>
    Public Sub ShowSave()
        SaveFileDialog.FileName = glbTitle

        Dim ret As DialogResult = SaveFileDialog.ShowDialog()

        lblLoading.Hide()
        If ret = System.Windows.Forms.DialogResult.OK Then
            glbTitle = SaveFileDialog.FileName.Substring(InStrRev(SaveFileDialog.FileName, Path.DirectorySeparatorChar))
            glbTitle = glbTitle.Replace(".mp3", "")
            Text = glbTitle
            DownloadFLV(glbUrl, strTMPFLVFILE)
        Else
            CancelDL("")

        End If
    End Sub

    ''' <summary>
    ''' Starts the conversion thread and returns at once without setting a result.
    ''' </summary>
    Public Function doConvert() As Boolean

        Dim BgConvert As New Threading.Thread(AddressOf DoConvertBG)
        BgConvert.IsBackground = True
        BgConvert.Start()

    End Function

    ''' <summary>
    ''' On Error routes any failure to ErrorHandle, and the success path falls through to the same
    ''' label with Err.Number at 0, so exactly one Invoke reports the outcome.
    ''' </summary>
    Private Sub DoConvertBG()
        On Error GoTo ErrorHandle
        Dim strMP3File As String = Application.LocalUserAppDataPath & Path.DirectorySeparatorChar & "temp" & rndNum & ".mp3"

        ' A leftover .mp3 with this run's name is removed before conversion writes it again.
        If My.Computer.FileSystem.FileExists(strMP3File) Then
            My.Computer.FileSystem.DeleteFile(strMP3File)
        End If

        Dim p As New Process

        Dim psi As New ProcessStartInfo
        psi.UseShellExecute = False
        psi.RedirectStandardError = True
        psi.RedirectStandardOutput = True
        psi.CreateNoWindow = True
        psi.FileName = "ffmpeg.exe"
        ' Converts the downloaded .dat to an MP3 at 128 kbit/s, 44100 Hz, 2 channels; the paths
        ' are quoted so spaces in them survive.
        psi.Arguments = "-i """ & strTMPFLVFILE & """ -ab 128k -ar 44100 -ac 2 """ & strMP3File & """"
        p.StartInfo = psi
        p.Start()

        Dim strError As System.IO.StreamReader = p.StandardError
        Dim strOutput As System.IO.StreamReader = p.StandardOutput
        ' Standard error is read to its end before standard output, and only then does the thread
        ' wait for exit.
        Dim strErrors As String = strError.ReadToEnd()
        strErrors &= vbCrLf & vbCrLf & strOutput.ReadToEnd()
        p.WaitForExit()
        p.Close()

        ' CopyFile without the overwrite flag throws when the target exists, so an existing file
        ' of the chosen name is removed first.
        If My.Computer.FileSystem.FileExists(SaveFileDialog.FileName) Then
            My.Computer.FileSystem.DeleteFile(SaveFileDialog.FileName)
        End If

        'rename the file
        My.Computer.FileSystem.CopyFile(strMP3File, SaveFileDialog.FileName)
        'delete the temp files now that the MP3 has been copied
        My.Computer.FileSystem.DeleteFile(strMP3File)
        My.Computer.FileSystem.DeleteFile(strTMPFLVFILE)
ErrorHandle:
        ' Err.Description is saved in a field because Err is per thread, and the UI-side handler
        ' couldn't see it.
        If Err.Number > 0 Then
            strConvertError = Err.Description
            Dim d As New DoConvertBGEvent(AddressOf DoConvertBGEvent_Sub)
            Invoke(d, False)
        Else
            Dim d As New DoConvertBGEvent(AddressOf DoConvertBGEvent_Sub)
            Invoke(d, True)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when a cancel cleared downloading during conversion, so the count isn't
    ''' increased and CancelDL's message stays; otherwise it reports, counts a success, and restores
    ''' the idle form.
    ''' </summary>
    Private Sub DoConvertBGEvent_Sub(ByVal Condition As Boolean)
        If downloading Then
            If Condition Then
                lblLoading.Text = "MP3 File Saved"
                RegistryUsed()



            Else
                RaiseError(New String() {strConvertError})
                lblLoading.Text = "This video can't be converted to MP3 :("

            End If
            btnExecute.Text = "Save As MP3"
            txtURL.Enabled = True
            downloading = False
            ProgBar.Hide()
            Text = glbText

            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If

        End If
    End Sub

    ''' <summary>
    ''' One modal box per string, shown in array order.
    ''' </summary>
    Public Sub RaiseError(ByVal strError() As String)
        For Each strVal As String In strError
            MsgBox(strVal, MsgBoxStyle.Information, "Error")
        Next
    End Sub

    ''' <summary>
    ''' Pumps messages until the one-shot timer fires; AutoReset False disables it after the first
    ''' Elapsed, which ends the loop. 2 seconds gives an Interval of 2000 ms; 0 makes the Interval
    ''' assignment throw.
    ''' </summary>
    Public Sub Wait(ByVal intSeconds)

        Dim timer1 As New System.Timers.Timer
        timer1.AutoReset = False
        timer1.Interval = intSeconds * 1000
        timer1.Start()
        Do While timer1.Enabled
            Application.DoEvents()
        Loop
        timer1.Dispose()

    End Sub

    Private Sub DeployTheme()
    End Sub

    ''' <summary>
    ''' Creates Software\TYC on first start; every later OpenSubKey("Software\TYC") depends on it
    ''' and returns Nothing without it. A missing "url" reads as Nothing, which VB treats as equal
    ''' to "", so the box keeps its text.
    ''' </summary>
    Private Sub tiny_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Registry.CurrentUser.OpenSubKey("Software\TYC") Is Nothing Then
            Registry.CurrentUser.OpenSubKey("Software", True).CreateSubKey("TYC")
        Else
            If Not Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("url") = "" Then
                txtURL.Text = Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("url")
            End If
        End If

        ' Both requests are asynchronous; their results come back through the two
        ' DownloadStringCompleted handlers.
        GetPromo()
        CheckLicenseAsync()
    End Sub
    Private Sub GetPromo()
        wbPromo.DownloadStringAsync(New Uri("http://www.songsaver.example/promo"))
    End Sub

    ''' <summary>
    ''' Sends a request only when both "u" and "p" are non-empty; LoggedIn is set to True before the
    ''' reply, and wbLicense_DownloadStringCompleted may reset it.
    ''' </summary>
    Public Sub CheckLicenseAsync()

        If Not Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("u") = "" Then
            Dim strUsername As String = Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("u")
            Dim strPassword As String

            If Not Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("p") = "" Then
                strPassword = Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("p")
                LoggedIn = True
                wbLicense.DownloadStringAsync(New Uri("http://www.songsaver.example/license/check.php?u=" & URLEncode(strUsername, True) & "&p=" & URLEncode(strPassword, True)))
            End If
        End If


    End Sub

    ''' <summary>
    ''' Blocking form of the check with a local WebClient that hides the field; it returns True only
    ''' for the exact reply "valid", returns False without touching LoggedIn when a stored value is
    ''' empty, and lets network exceptions propagate.
    ''' </summary>
    Public Function CheckLicense() As Boolean
        If Not Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("u") = "" Then
            Dim strUsername As String = Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("u")
            Dim strPassword As String

            If Not Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("p") = "" Then
                strPassword = Registry.CurrentUser.OpenSubKey("Software\TYC").GetValue("p")
                LoggedIn = True
                Dim strRes As String
                Dim wbLicense As New WebClient

                strRes = wbLicense.DownloadString(New Uri("http://www.songsaver.example/license/check.php?u=" & URLEncode(strUsername, True) & "&p=" & URLEncode(strPassword, True)))

                If strRes = "valid" Then
                    CheckLicense = True
                    LoggedIn = True
                Else
                    CheckLicense = False
                    LoggedIn = False
                End If
            End If
        End If
    End Function

    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimize.Click
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' End stops the process without running more Visual Basic code, so tiny_FormClosed's folder
    ''' cleanup doesn't run on this path.
    ''' </summary>
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        If downloading Then
            If MsgBox("Tiny Youtube Converter is downloading a song for you" & vbCrLf & vbCrLf & "Are you sure you want cancel and quit?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                End
            End If
        Else
            'close the program
            End
        End If
    End Sub

    ''' <summary>
    ''' The minimize and close buttons swap among three images: pressed, hovered, and normal on
    ''' leave.
    ''' </summary>
    Private Sub btnMinimize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMinimize.MouseDown
        btnMinimize.Image = My.Resources._3
    End Sub

    Private Sub btnMinimize_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinimize.MouseEnter
        btnMinimize.Image = My.Resources._2
    End Sub

    Private Sub btnMinimize_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinimize.MouseLeave
        btnMinimize.Image = My.Resources._1
    End Sub

    Private Sub btnX_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnX.MouseDown
        btnX.Image = My.Resources.x3
    End Sub

    Private Sub btnX_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnX.MouseEnter
        btnX.Image = My.Resources.x2
    End Sub

    Private Sub btnX_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnX.MouseLeave
        btnX.Image = My.Resources.x1
    End Sub

    ''' <summary>
    ''' Forwards the press as a caption click so the borderless window can be dragged by its title
    ''' label.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    ''' <summary>
    ''' Opens the link with the shell's default handler only for http and https; any other value is
    ''' ignored.
    ''' </summary>
    Private Sub lnkPromo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPromo.LinkClicked
        If strPromoLink <> "" Then
            If strPromoLink.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Or strPromoLink.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                System.Diagnostics.Process.Start(strPromoLink)
            End If
        End If
    End Sub

    Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub

    Private Sub lblLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lblLimit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    ''' <summary>
    ''' e.Result throws when the request failed, and the Catch then hides the link. Text and URL
    ''' both start as the full reply, each is cut to its own tag, and the link is shown only when
    ''' all four cuts succeed.
    ''' </summary>
    Private Sub wbPromo_DownloadStringCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadStringCompletedEventArgs) Handles wbPromo.DownloadStringCompleted
        Try
            If e.Result <> "" Then
                Dim strText As String = e.Result
                Dim strUrl As String = e.Result

                If StrFrom(strText, "<text>") Then
                    If StrUntil(strText, "</text>") Then
                        If StrFrom(strUrl, "<url>") Then
                            If StrUntil(strUrl, "</url>") Then
                                lnkPromo.Text = strText
                                strPromoLink = strUrl
                                lnkPromo.Show()
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            lnkPromo.Hide()
        End Try

    End Sub

    ''' <summary>
    ''' The window is drawn without a standard title bar, so each assignment to Text in this class
    ''' is shown through lblTitle.
    ''' </summary>
    Private Sub tiny_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        lblTitle.Text = Me.Text
    End Sub
    ''' <summary>
    ''' Sending a nonclient left-button-down with a hit-test code makes Windows run its own move or
    ''' resize loop for the window.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2

    Private Declare Sub ReleaseCapture Lib "user32" ()
    Private Declare Sub SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)

    ''' <summary>
    ''' Presses above this many pixels start a window drag in tiny_MouseDown, independent of the
    ''' title bar image's height.
    ''' </summary>
    Private Const intTopBlueBarHeight As Integer = 30
    ''' <summary>
    ''' Stretches the title bar image across the width at (1,1), right-aligns the second image just
    ''' below it, and draws a 1-pixel gray frame on all four edges.
    ''' </summary>
    Private Sub tiny_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim gfx As Graphics = e.Graphics

        'This Is the Graphics Objects that allow us paint Stuff to the screen (or print)

        ' Each read of a resource makes a new bitmap: read each once, and free both after.
        Dim titlebar As Bitmap = My.Resources.titlebar
        Dim rainbow As Bitmap = My.Resources.rainbow

        gfx.DrawImage(titlebar, 1, 1, Me.Width - 1, titlebar.Height)

        gfx.DrawImage(rainbow, Me.Width - rainbow.Width - 1, titlebar.Height + 1, rainbow.Width, rainbow.Height)

        gfx.DrawLine(Pens.Gray, 0, 0, Me.Width - 1, 0)
        gfx.DrawLine(Pens.Gray, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)
        gfx.DrawLine(Pens.Gray, 0, 0, 0, Me.Height - 1)
        gfx.DrawLine(Pens.Gray, Me.Width - 1, 0, Me.Width - 1, Me.Height - 1)

        titlebar.Dispose()
        rainbow.Dispose()

    End Sub

    Private Sub minimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Const BorderWidth As Integer = 15

    ''' <summary>
    ''' Only BottomRight is ever set by MouseMove and acted on by ResizeForm; the other values
    ''' change only the cursor.
    ''' </summary>
    Public Enum ResizeDirection
        None
        Left
        TopLeft
        Top
        TopRight
        Right
        BottomRight
        Bottom
        BottomLeft
    End Enum

    Dim _resizeDir As ResizeDirection = ResizeDirection.None
    ''' <summary>
    ''' The setter also picks the matching cursor: opposite edges and opposite corners share one,
    ''' and None restores the default.
    ''' </summary>
    Public Property resizeDir() As ResizeDirection
        Get
            Return _resizeDir
        End Get
        Set(ByVal newVal As ResizeDirection)
            _resizeDir = newVal
            Select Case newVal
                Case ResizeDirection.Left, ResizeDirection.Right
                    Me.Cursor = Cursors.SizeWE
                Case ResizeDirection.Top, ResizeDirection.Bottom
                    Me.Cursor = Cursors.SizeNS
                Case ResizeDirection.BottomLeft, ResizeDirection.TopRight
                    Me.Cursor = Cursors.SizeNESW
                Case ResizeDirection.BottomRight, ResizeDirection.TopLeft
                    Me.Cursor = Cursors.SizeNWSE
                Case Else
                    Me.Cursor = Cursors.Default
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Only the bottom-right 15-pixel corner is detected: on a 400x300 form, (390, 290) is past 385
    ''' and 285 and gives BottomRight, while (390, 200) gives None.
    ''' </summary>
    Private Sub tiny_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        If e.X > Me.Width - BorderWidth And _
           e.Y > Me.Height - BorderWidth Then
            resizeDir = ResizeDirection.BottomRight
        Else
            resizeDir = ResizeDirection.None
        End If
    End Sub

    ''' <summary>
    ''' Windows hit-test codes; ResizeForm uses only HTBOTTOMRIGHT.
    ''' </summary>
    Private Const HTBORDER As Integer = 18
    Private Const HTBOTTOM As Integer = 15
    Private Const HTBOTTOMLEFT As Integer = 16
    Private Const HTBOTTOMRIGHT As Integer = 17
    Private Const HTLEFT As Integer = 10
    Private Const HTRIGHT As Integer = 11
    Private Const HTTOP As Integer = 12
    Private Const HTTOPLEFT As Integer = 13
    Private Const HTTOPRIGHT As Integer = 14

    ''' <summary>
    ''' Maps the direction to a hit-test code; every direction but BottomRight leaves intDir at -1,
    ''' so no message is sent.
    ''' </summary>
    Private Sub ResizeForm(ByVal direction As ResizeDirection)
        Dim intDir As Integer = -1

        Select Case direction
            Case ResizeDirection.BottomRight
                intDir = HTBOTTOMRIGHT
            Case ResizeDirection.Left
            Case ResizeDirection.TopLeft
            Case ResizeDirection.Top
            Case ResizeDirection.TopRight
            Case ResizeDirection.Right
            Case ResizeDirection.Bottom
            Case ResizeDirection.BottomLeft
        End Select

        If intDir <> -1 Then
            ReleaseCapture()
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, intDir, 0)
        End If
    End Sub

    ''' <summary>
    ''' Swaps the button's background for pressed, hovered and normal states; MouseUp restores the
    ''' normal image.
    ''' </summary>
    Private Sub btnExecute_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnExecute.MouseDown
        btnExecute.BackgroundImage = My.Resources.btn_down
    End Sub

    Private Sub btnExecute_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExecute.MouseEnter
        btnExecute.BackgroundImage = My.Resources.btn_hover
    End Sub

    Private Sub btnExecute_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExecute.MouseLeave
        btnExecute.BackgroundImage = My.Resources.btn_normal
    End Sub

    Private Sub btnExecute_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnExecute.MouseUp
        btnExecute.BackgroundImage = My.Resources.btn_normal
    End Sub


    ''' <summary>
    ''' The box text is appended raw to the share page address, and that whole address is then
    ''' encoded once as the shared value.
    ''' </summary>
    Private Sub lnkFacebook_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFacebook.LinkClicked
        System.Diagnostics.Process.Start("http://www.facebook.com/sharer.php?u=" & URLEncode("http://www.songsaver.example/share.php?t=" & txtURL.Text, True))
    End Sub

    ''' <summary>
    ''' When glbTitle is empty the default name stands in, and glbTitle is emptied afterwards, so
    ''' the next share falls back to the default unless a new title has been set.
    ''' </summary>
    Private Sub lnkTwitter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTwitter.LinkClicked
        If glbTitle = "" Then
            glbTitle = "Tiny Youtube Converter"
        End If
        System.Diagnostics.Process.Start("http://twitter.com/home?status=" & URLEncode(glbTitle, True) & URLEncode(" download from here http://www.songsaver.example/" & "share.php?t=" & txtURL.Text, True))
        glbTitle = ""
    End Sub

    ''' <summary>
    ''' Only the box text is encoded, as the t parameter of the e-mail share page.
    ''' </summary>
    Private Sub lnkEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmail.LinkClicked
        System.Diagnostics.Process.Start("http://www.songsaver.example/" & "emailshare.php?t=" & URLEncode(txtURL.Text, True))
    End Sub

    ''' <summary>
    ''' Title, caption and share address each go through URLEncode on their own; glbTitle follows
    ''' the same default-and-empty rule as the Twitter link.
    ''' </summary>
    Private Sub lnkMyspace_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMyspace.LinkClicked
        If glbTitle = "" Then
            glbTitle = "Tiny Youtube Converter"
        End If
        System.Diagnostics.Process.Start("http://www.myspace.com/index.cfm?fuseaction=postto&t=" & URLEncode(glbTitle, True) & "&c= " & URLEncode("currently downloading it with tiny youtube converter", True) & "&u=" & URLEncode("http://www.songsaver.example/" & "share.php?t=" & txtURL.Text, True))
        glbTitle = ""
    End Sub


    ''' <summary>
    ''' "valid" keeps LoggedIn True; "expired" and "register" clear it and open the login dialog;
    ''' any other reply leaves LoggedIn as CheckLicenseAsync set it. e.Result rethrows the request's
    ''' error when the download failed, and this handler has no Catch.
    ''' </summary>
    Private Sub wbLicense_DownloadStringCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadStringCompletedEventArgs) Handles wbLicense.DownloadStringCompleted
        Dim strRes As String = e.Result

        If strRes = "valid" Then
            LoggedIn = True
        ElseIf strRes = "expired" Then
            LoggedIn = False
            LoginShow()
        ElseIf strRes = "register" Then
            LoggedIn = False
            LoginShow()
        End If

    End Sub
End Class
