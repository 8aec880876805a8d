' Stand-in for the Windows user32.dll window calls the program makes. There is no user32 here, so each
' call does the same through Windows Forms where it has an equivalent, and nothing where it has none.
Namespace Microsoft.Win32

    Public NotInheritable Class User32

        Private Const SW_HIDE As Integer = 0

        Private Sub New()
        End Sub

        ''' <summary>Shows or hides the window; every other command shows it.</summary>
        Public Shared Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
            Dim window As Control = Control.FromHandle(hWnd)
            If window Is Nothing Then Return False
            Dim wasVisible As Boolean = window.Visible
            window.Visible = nCmdShow <> SW_HIDE
            Return wasVisible
        End Function

        ''' <summary>Window styles have no Windows Forms equivalent; the call changes nothing.</summary>
        Public Shared Function SetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As IntPtr) As IntPtr
            Return IntPtr.Zero
        End Function

    End Class

End Namespace
