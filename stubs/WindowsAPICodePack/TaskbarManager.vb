' Stand-in for the Windows API Code Pack's taskbar part (Microsoft.WindowsAPICodePack.Taskbar),
' which drives the progress shown on a Windows 7 taskbar button. This host has no Windows taskbar,
' so IsPlatformSupported answers False and the program skips these calls, as the real library
' does off Windows. Only the members the program calls are here.

Public Enum TaskbarProgressBarState
    NoProgress
    Indeterminate
End Enum

Public Class TaskbarManager
    Private Shared ReadOnly mInstance As New TaskbarManager

    Public Shared ReadOnly Property IsPlatformSupported() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Shared ReadOnly Property Instance() As TaskbarManager
        Get
            Return mInstance
        End Get
    End Property

    Public Sub SetProgressState(ByVal state As TaskbarProgressBarState)
    End Sub

    Public Sub SetProgressValue(ByVal currentValue As Integer, ByVal maximumValue As Integer)
    End Sub
End Class
