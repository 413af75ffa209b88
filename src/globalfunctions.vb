Imports Microsoft.Win32

Module globalfunctions


  ' StrFrom truncates the text up to the phrase given and then changes the variable to the rest of it
    Public Function StrFrom(ByRef Text As String, ByVal StartAfter As String) As Boolean
        Dim LenStartAfter As Integer
        Dim FoundStartAfter As Integer


        FoundStartAfter = InStr(Text, StartAfter)

        LenStartAfter = Len(StartAfter)


        If FoundStartAfter > 0 Then
            StrFrom = True
            Text = Mid(Text, FoundStartAfter + LenStartAfter)
        Else
            StrFrom = False
        End If

    End Function


    ' StrUntil truncates the text before the phrase given and then changes the variable to the first part of it
    Public Function StrUntil(ByRef Text As String, ByVal EndBefore As String) As Boolean
        Dim FoundEndBefore As Integer


        FoundEndBefore = InStr(Text, EndBefore)


        If FoundEndBefore > 0 Then
            StrUntil = True
            Text = Mid(Text, 1, FoundEndBefore - 1)
        Else
            StrUntil = False
        End If

    End Function


    ' URLEncode encodes the spaces of a string for use in a URL
    Public Function URLEncode(ByVal StringToEncode As String, Optional ByVal UsePlusRatherThanHexForSpace As Boolean = True) As String

        Dim TempAns As String = ""
        Dim CurChr As Integer
        CurChr = 1

        Do Until CurChr - 1 = Len(StringToEncode)
            Select Case Asc(Mid(StringToEncode, CurChr, 1))
                Case 48 To 57, 65 To 90, 97 To 122
                    TempAns = TempAns & Mid(StringToEncode, CurChr, 1)
                Case 32
                    If UsePlusRatherThanHexForSpace = True Then
                        TempAns = TempAns & "+"
                    Else
                        TempAns = TempAns & "%" & Hex(32)
                    End If
                Case Else
                    TempAns = TempAns & Mid(StringToEncode, CurChr, 1)
            End Select

            CurChr = CurChr + 1
        Loop

        URLEncode = TempAns

    End Function


    ' URLDecode decodes a URLEncoded string to a normal string
    Public Function URLDecode(ByVal txt As String) As String
        URLDecode = ""
        Dim lr As Integer
        Dim i As Integer
        Dim a As String

        lr = Len(txt)
        For i = 1 To lr
            Select Case Mid(txt, i, 1)
                Case "+"
                    URLDecode = URLDecode & " "
                Case "%"
                    If Not i > lr - 2 Then
                        a = Mid(txt, i + 1, 2)
                        URLDecode = URLDecode & Chr("&H" & a)
                        i = i + 2
                    Else
                        URLDecode = URLDecode & Mid$(txt, i, 1)
                    End If
                Case Else
                    URLDecode = URLDecode & Mid$(txt, i, 1)
            End Select
        Next i
    End Function


    ' RegisterSoftware adds the username and password to the registry
    Public Sub RegisterSoftware(ByVal userName As String, ByVal Password As String)
        Registry.CurrentUser.OpenSubKey("Software\TYC", True).SetValue("u", userName)
        Registry.CurrentUser.OpenSubKey("Software\TYC", True).SetValue("p", Password)
    End Sub

End Module
