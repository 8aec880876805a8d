Namespace Net

    ''' <summary>
    ''' The program's web addresses are written in the code with the maker's hosts. One base
    ''' address, from the environment or the settings, moves all of them to another server (a test
    ''' server, say) while each keeps its own path.
    ''' </summary>
    Public Class WebAddress

        ''' <summary>
        ''' The environment variable wins over the setting, so that a start command can point one
        ''' run of the program at another server without changing the user's settings.
        ''' </summary>
        Public Shared Function Resolve(ByVal url As String) As String
            Dim sBase As String = Environment.GetEnvironmentVariable("CDBXP_WEB_URL")
            If String.IsNullOrEmpty(sBase) Then sBase = ApplicationSettings.WebServiceUrl
            If String.IsNullOrEmpty(sBase) Then Return url

            Return New Uri(New Uri(sBase), New Uri(url).PathAndQuery).ToString()
        End Function

    End Class

End Namespace
