Imports System.Text

Public NotInheritable Class Utility

    Private Sub New()
    End Sub

    ''' <summary>Encodes a value for an application/x-www-form-urlencoded body.</summary>
    Public Shared Function UrlEncode(ByVal value As String) As String
        Return Uri.EscapeDataString(If(value, "")).Replace("%20", "+")
    End Function

    ''' <summary>The time span cut to whole seconds, for showing burn times.</summary>
    Public Shared Function TimeSpanSeconds(ByVal span As TimeSpan) As TimeSpan
        Return TimeSpan.FromSeconds(Math.Floor(span.TotalSeconds))
    End Function

End Class
