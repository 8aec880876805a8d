' Stand-in for the Windows 7 taskbar extensions (main window handle for the taskbar button, the
' recent-documents list). There is no Windows taskbar here: the calls do nothing.
Namespace Microsoft.Win32.Windows7

    Public NotInheritable Class TaskBarExtensions

        Private Sub New()
        End Sub

        Public Shared Sub SetMainWindowHandle(ByVal handle As IntPtr)
        End Sub

        Public Shared Sub AddToRecent(ByVal path As String)
        End Sub

    End Class

End Namespace
