Namespace IO

    ''' <summary>The program's error log, written when logging is enabled in the options.</summary>
    Public NotInheritable Class Debug

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property LogFileName() As String
            Get
                Return System.IO.Path.Combine(System.IO.Path.GetTempPath(), "CDBurnerXP.log")
            End Get
        End Property

        Public Shared Sub LogError(ByVal ex As Exception)
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            If Not ApplicationSettings.LoggingEnabled Then Return
            Try
                System.IO.File.AppendAllText(LogFileName, DateTime.Now.ToString("s") & " " & ex.ToString() & Environment.NewLine)
            Catch logEx As Exception
                ' The log is a help, not a duty: a log that cannot be written is left alone.
            End Try
        End Sub

    End Class

End Namespace
