' Stand-in for Microsoft.WindowsAPICodePack.Taskbar (the progress shown on a window's taskbar
' button by the Windows shell), which no registry here serves and which has no taskbar here: it
' takes the calls the program makes and shows nothing.
Namespace Microsoft.WindowsAPICodePack.Taskbar

    Public Enum TaskbarProgressBarState
        NoProgress = 0
        Indeterminate = 1
        Normal = 2
    End Enum

    Public Class TaskbarManager
        Public Shared ReadOnly Property Instance As New TaskbarManager()

        Public Sub SetProgressState(ByVal state As TaskbarProgressBarState, ByVal windowHandle As IntPtr)
        End Sub

        Public Sub SetProgressValue(ByVal currentValue As Integer, ByVal maximumValue As Integer, ByVal windowHandle As IntPtr)
        End Sub
    End Class

End Namespace
