Imports System.Net
''' <summary>
''' Downloads with either a blocking call or a background thread; both report through the events
''' below.
''' </summary>
Public Class WebFileDownloader

    ''Events Declaration
    Public Event AmountDownloadedChanged(ByVal iNewProgress As Long)
    Public Event FileDownloadSizeObtained(ByVal iFileSize As Long)
    ''end events declaration

    ''Public declarations 
    Public StopDL As Boolean = False
    ''end Public

    ''Private declarations
#Region "Private declarations"
    Private trd As System.Threading.Thread
    Private URL As String
    Private Location As String
#End Region

#Region "General error handler "
    Public Event FileDownloadComplete()
    Public Event FileDownloadFailed(ByVal ex As Exception)  ''This catches all errors

#End Region

    ''File location property
    Private mCurrentFile As String = String.Empty
    Public ReadOnly Property CurrentFile() As String
        Get
            Return mCurrentFile
        End Get
    End Property

    ''' <summary>
    ''' Blocks the caller until done; any error raises FileDownloadFailed and returns False instead
    ''' of throwing.
    ''' </summary>
    Public Function DownloadFile(ByVal URL As String, ByVal Location As String) As Boolean
        ''will lock the UI until it has finished
        Try
            mCurrentFile = GetFileName(URL)

            Dim web As New WebClient
            web.DownloadFile(URL, Location)


            RaiseEvent FileDownloadComplete()
            Return True

        Catch ex As Exception
            RaiseEvent FileDownloadFailed(ex)
            Return False
        End Try
    End Function

    ''got this out of my own head =)
    Private Function GetFileName(ByVal URL As String) As String
        ''simply strips up the slashes and returns the file in the URL
        Try
            ' With no slash LastIndexOf gives -1, so +1 yields 0 and the whole URL is returned.
            Return URL.Substring(URL.LastIndexOf("/") + 1)
        Catch ex As Exception
            Return URL
        End Try
    End Function

    Public Sub DownloadFileWithProgress(ByVal lURL As String, ByVal lLocation As String)
        URL = lURL
        Location = lLocation

        ' Reset so a stop from an earlier download does not end this one at once.
        StopDL = False

        ''defone the thread
        trd = New System.Threading.Thread(AddressOf DL_Thread)

        ''set to background thread
        trd.IsBackground = True
        trd.Start()
    End Sub

    Public Sub StopDownload()
        StopDL = True

        ''lets kill this thread
        trd.Abort()
        trd = Nothing
    End Sub

    ''this sub will download the file in X k chunks to allow the 
    ''amount downloaded to be shown to the user 
    Private Sub DL_Thread()
        Dim fs As System.IO.FileStream = Nothing
        Dim strmResponse As System.IO.Stream = Nothing
        Try


        ''we'll use this to show the currently downloading file
        mCurrentFile = GetFileName(URL)

        ''ok so this is similar to the current download, but it allows us to figure out
        ''the size of the file we are trying to get and work with that accordingly
        ''this gets the file down in 1000 byte chunks and stuffs it all together...
        ''work out the size of the file and then decide if we should push it raw through
        ''our filestream, or if we can keep the whole thing in memory...
        Dim bBuffer As Byte() = New Byte(1000) {}

        ''get the file into the filestream
        fs = New System.IO.FileStream(Location, IO.FileMode.Create, IO.FileAccess.Write)

        ''ok lets try reading the file chunk by chunk
        Dim WebReq As System.Net.WebRequest
        Dim WebResp As System.Net.WebResponse
        Dim lCntr, lTotal, lSize As Long

        WebReq = System.Net.WebRequest.Create(URL)
        WebResp = WebReq.GetResponse()

        ' Always reports 100, the scale of the percent values raised by AmountDownloadedChanged.
        RaiseEvent FileDownloadSizeObtained(100)

        ''the file size is different depending on the kind of file downloaded 
        lSize = WebResp.ContentLength

        ''lets see if we can simply use a stream to copy the file across...
        strmResponse = WebResp.GetResponseStream

        Application.DoEvents()

        ''this loop reads a chunk, then writes it into the filestream
        Do
            Application.DoEvents()

            ''catch the dl being stopped by the user
            If (StopDL = True) Then
                strmResponse.Close()
                fs.Close()
                fs = Nothing
                strmResponse = Nothing
                Exit Sub
            End If

            ' Read returns 0 only at end of stream, which also ends the loop.
            lCntr = strmResponse.Read(bBuffer, 0, 1000)

            ' Write only the bytes read, as Read may fill less than the buffer.
            fs.Write(bBuffer, 0, CInt(lCntr))

            lTotal += lCntr

            ' Once all the bytes the server announced have arrived (or more, or it announced none),
            ' progress stays at 100.
            If (WebResp.ContentLength <= lTotal) Then
                ''DEAL WITH IT

                RaiseEvent AmountDownloadedChanged(100)
            Else
                ' Example: 500 of 2000 bytes gives CInt(100 * 500 / 2000) = 25.
                RaiseEvent AmountDownloadedChanged(CInt((100 * lTotal) / lSize))

            End If

        Loop While lCntr <> 0

        strmResponse.Close()
        fs.Close()

        RaiseEvent FileDownloadComplete()
        Catch ex As Threading.ThreadAbortException
            ' StopDownload ended the thread; that is no failure.
        Catch ex As Exception
            RaiseEvent FileDownloadFailed(ex)
        Finally
            ' Also reached when StopDownload aborts the thread, so the file is never left open.
            If strmResponse IsNot Nothing Then strmResponse.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Example: 1536 gives "1.50KB"; 2048000 gives "1.95MB"; sizes of 10,000,000 KB and up keep the
    ''' plain number.
    ''' </summary>
    Public Shared Function FormatFileSize(ByVal Size As Long) As String
        ''this function will format the filesize into a readable format =)

        Dim strSize As String = Size.ToString()

        Try

            Dim KB As Integer = 1024
            Dim MB As Integer = KB * KB

            ''return size of file in kilobytes
            If (Size < KB) Then
                strSize = Size.ToString("D") + " bytes"
            Else


                Dim nSize As Double = (Size / KB)

                ''size between 1k-1000k show in Kb
                If (nSize < 1000) Then
                    strSize = (Size / KB).ToString("N") + "KB"
                Else
                    ''size between 1M and 1000M
                    If (nSize < 1000000) Then
                        strSize = (Size / MB).ToString("N") + "MB"
                    Else
                        ''size between 1G and 10G
                        If (nSize < 10000000) Then
                            strSize = (Size / MB / KB).ToString("N") + "GB"
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            strSize = Size.ToString()
        End Try
        Return strSize
    End Function

End Class
