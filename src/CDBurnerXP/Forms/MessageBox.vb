Namespace Forms

    ''' <summary>
    ''' The program's message box. It keeps the owner given, so that the box stays in front of the window
    ''' that asked, and passes the rest on to the Windows Forms message box.
    ''' </summary>
    Public NotInheritable Class MessageBox

        Private Sub New()
        End Sub

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return System.Windows.Forms.MessageBox.Show(owner, text, caption, buttons, icon)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            Return System.Windows.Forms.MessageBox.Show(owner, text, caption, buttons, icon, defaultButton)
        End Function

    End Class

End Namespace
