Namespace FileSystems

    ''' <summary>
    ''' A folder of a data compilation. Its Files hold both files and subfolders; a subfolder is an IDataFolder.
    ''' </summary>
    Public Interface IDataFolder
        Inherits IDataFile

        ReadOnly Property Files As IEnumerable(Of IDataFile)
    End Interface

End Namespace
