Namespace Forms

    ''' <summary>
    ''' Shows an open-file dialog that starts in the folder last used for the same purpose (the key). A
    ''' remembered folder that is gone is not passed on, so the dialog opens where the system chooses.
    ''' </summary>
    Public NotInheritable Class SafeOpenFileDialog

        Private Const Section As String = "OpenFileDialogs"

        Private Sub New()
        End Sub

        Public Shared Function ShowDialog(ByVal dialog As OpenFileDialog, ByVal owner As IWin32Window, ByVal key As String) As DialogResult
            Dim folder As String = CStr(Settings.GetValue(Section, key, ""))
            If folder <> "" AndAlso System.IO.Directory.Exists(folder) Then dialog.InitialDirectory = folder

            Dim result As DialogResult = dialog.ShowDialog(owner)
            If result = DialogResult.OK AndAlso dialog.FileName <> "" Then
                Settings.SetValue(Section, key, System.IO.Path.GetDirectoryName(dialog.FileName))
            End If
            Return result
        End Function

    End Class

End Namespace
