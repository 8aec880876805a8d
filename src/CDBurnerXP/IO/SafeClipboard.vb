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

        ''' <summary>
        ''' Files copied in a file manager reach Mono as file:// addresses, one a line, and its FileDrop
        ''' data is then Nothing; the local paths are taken from the text instead.
        ''' </summary>
        Public Shared Function GetData(ByVal format As String) As Object
            Try
                Dim data As Object = Clipboard.GetData(format)
                If data Is Nothing AndAlso format = DataFormats.FileDrop AndAlso Clipboard.ContainsText() Then
                    Return Clipboard.GetText().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(line) New Uri(line).LocalPath).ToArray()
                End If
                Return data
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
