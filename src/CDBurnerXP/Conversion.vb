''' <summary>Lenient conversions of stored setting values.</summary>
Public NotInheritable Class Conversion

    ''' <summary>
    ''' All members are shared, so no instance is ever made.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Function ToBoolean(ByVal value As Object) As Boolean
        Dim result As Boolean
        ' Text is parsed without regard to case, so "true" and "False" work. Anything else, "yes"
        ' and Nothing included, gives False.
        If TypeOf value Is Boolean Then Return CBool(value)
        If value IsNot Nothing AndAlso Boolean.TryParse(value.ToString(), result) Then Return result
        Return False
    End Function

    Public Shared Function ToInt(ByVal value As Object) As Integer
        Dim result As Integer
        ' "12" gives 12, while "1.5", an empty value or Nothing gives 0.
        If value IsNot Nothing AndAlso Integer.TryParse(value.ToString(), result) Then Return result
        Return 0
    End Function

End Class
