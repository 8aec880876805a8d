Namespace IO

    ''' <summary>File and folder helpers that report failure instead of throwing.</summary>
    Public NotInheritable Class PathEx

        Private Sub New()
        End Sub

        ''' <summary>Where files from removable media are cached while a compilation uses them.</summary>
        Public Shared ReadOnly Property RemoveableMediaCache() As String
            Get
                Return System.IO.Path.Combine(System.IO.Path.GetTempPath(), "CDBurnerXP-MediaCache")
            End Get
        End Property

        ''' <summary>Hidden files are shown by the explorer panes; there is no system switch to read here.</summary>
        Public Shared ReadOnly Property IsShowHiddenFilesEnabled() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Shared Function TryDeleteDirectory(ByVal path As String) As Boolean
            Try
                If System.IO.Directory.Exists(path) Then System.IO.Directory.Delete(path, True)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Shared Function TryDeleteFiles(ByVal files() As String) As Boolean
            Dim allDeleted As Boolean = True
            For Each file As String In files
                Try
                    System.IO.File.Delete(file)
                Catch ex As Exception
                    allDeleted = False
                End Try
            Next
            Return allDeleted
        End Function

        ''' <summary>The file's size, or 0 when it cannot be read.</summary>
        Public Shared Function TryGetFileSize(ByVal path As String) As Long
            Try
                Return New System.IO.FileInfo(path).Length
            Catch ex As Exception
                Return 0
            End Try
        End Function

    End Class

End Namespace
