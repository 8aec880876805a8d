Namespace FileSystems

    ''' <summary>
    ''' A file of the layout. Size and date are read when the file is added or the layout is updated.
    ''' </summary>
    Friend Class DataFile
        Implements IDataFile

        Public Sub New(ByVal name As String, ByVal sourcePath As String, ByVal size As Long, ByVal modified As Date)
            Me.Name = name
            Me.Path = sourcePath
            Me.Size = size
            Me.Modified = modified
        End Sub

        Public Property Name As String Implements IDataFile.Name
        Public Property Path As String Implements IDataFile.Path
        Public Property Size As Long
        Public Property Modified As Date
    End Class

End Namespace
