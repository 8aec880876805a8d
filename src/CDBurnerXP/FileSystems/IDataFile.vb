Namespace FileSystems

    ''' <summary>
    ''' An entry of a data compilation: its name on the disc and the file on this machine it comes from.
    ''' </summary>
    Public Interface IDataFile
        ReadOnly Property Name As String
        ''' <summary>
        ''' The source on this machine; empty for a folder made in the layout or an entry of an imported session.
        ''' </summary>
        ReadOnly Property Path As String
    End Interface

End Namespace
