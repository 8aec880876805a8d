''' <summary>
''' Runs the xunit console runner (its path is the first argument) inside this program, so that the
''' entry assembly is this one: the program's forms read their strings from the entry assembly.
''' </summary>
Public Module TestHost

    Public Function Main(ByVal args() As String) As Integer
        Dim runnerArgs As New List(Of String) From {GetType(TestHost).Assembly.Location}
        runnerArgs.AddRange(args.Skip(1))
        Return AppDomain.CurrentDomain.ExecuteAssembly(args(0), runnerArgs.ToArray())
    End Function

End Module
