Namespace IO

    ''' <summary>Estimates the time left of a running job from its progress.</summary>
    Public NotInheritable Class RemainingCalculator

        Public Shared MinutesString As String = "{0:0} minutes"
        Public Shared MinuteString As String = "< 1 minute"

        Private Sub New()
        End Sub

        Public Shared Function Format(ByVal remaining As TimeSpan) As String
            If remaining.TotalMinutes < 1 Then Return MinuteString
            Return String.Format(MinutesString, Math.Round(remaining.TotalMinutes))
        End Function

    End Class

End Namespace
