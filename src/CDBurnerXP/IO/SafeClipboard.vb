Namespace IO

    ''' <summary>Clipboard access that does not throw when another program holds the clipboard.</summary>
    Public NotInheritable Class SafeClipboard

        Private Sub New()
        End Sub

        Public Shared Function IsDataPresent(ByVal format As String) As Boolean
            Try
                Return Clipboard.ContainsData(format)
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Shared Function GetData(ByVal format As String) As Object
            Try
                Return Clipboard.GetData(format)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Shared Sub SetData(ByVal data As Object, ByVal copy As Boolean)
            Try
                Clipboard.SetDataObject(data, copy)
            Catch ex As Exception
                Debug.LogError(ex)
            End Try
        End Sub

    End Class

End Namespace
