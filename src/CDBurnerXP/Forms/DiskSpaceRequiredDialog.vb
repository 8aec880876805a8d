Imports CDBurnerXP.IO

Namespace Forms

    ''' <summary>
    ''' Checks that the drive of a target folder has room for a file to be written there, and asks the user
    ''' what to do if not: free some space and retry, write anyway, or stop.
    ''' </summary>
    Public NotInheritable Class DiskSpaceRequiredDialog

        Private Sub New()
        End Sub

        ''' <summary>True when the work may go on. Without a target the temporary folder is checked.</summary>
        Public Shared Function Show(ByVal owner As IWin32Window, ByVal requiredBytes As Long, Optional ByVal targetPath As String = "") As Boolean
            If String.IsNullOrEmpty(targetPath) Then targetPath = System.IO.Path.GetTempPath()
            Do
                Dim free As Long = FreeBytes(targetPath)
                If free < 0 OrElse free >= requiredBytes Then Return True

                Dim text As String = BaseForm.FormatTranslation("There is not enough free disk space for {0}: {1} are needed, {2} are free.",
                    targetPath, FormatFileSize.Format(requiredBytes), FormatFileSize.Format(free))
                Select Case MessageBox.Show(owner, text, Application.ProductName, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Warning)
                    Case DialogResult.Retry
                        Continue Do
                    Case DialogResult.Ignore
                        Return True
                    Case Else
                        Return False
                End Select
            Loop
        End Function

        ''' <summary>Free bytes on the drive holding path; -1 when that cannot be told.</summary>
        Private Shared Function FreeBytes(ByVal path As String) As Long
            Try
                Dim folder As String = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(path))
                If System.IO.Directory.Exists(path) Then folder = System.IO.Path.GetFullPath(path)
                Dim best As System.IO.DriveInfo = Nothing
                ' The drive is the one with the longest root that the folder lies in (a mount point on Unix).
                For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
                    If drive.IsReady AndAlso folder.StartsWith(drive.RootDirectory.FullName, StringComparison.OrdinalIgnoreCase) Then
                        If best Is Nothing OrElse drive.RootDirectory.FullName.Length > best.RootDirectory.FullName.Length Then best = drive
                    End If
                Next
                Return If(best Is Nothing, -1, best.AvailableFreeSpace)
            Catch ex As Exception When TypeOf ex Is System.IO.IOException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is UnauthorizedAccessException
                Return -1
            End Try
        End Function

    End Class

End Namespace
