Namespace FileSystems

    ''' <summary>
    ''' A folder of the layout below the root (the root itself is the GenericDataBurner).
    ''' </summary>
    Friend Class DataFolder
        Implements IDataFolder

        Private ReadOnly m_Items As New List(Of IDataFile)

        Public Sub New(ByVal name As String, Optional ByVal sourcePath As String = "")
            Me.Name = name
            Me.Path = sourcePath
        End Sub

        Public Property Name As String Implements IDataFile.Name

        ''' <summary>
        ''' The folder on this machine it was added from, so that an update can pick up new files; empty for
        ''' a folder made in the layout.
        ''' </summary>
        Public Property Path As String Implements IDataFile.Path

        Public ReadOnly Property Items As List(Of IDataFile)
            Get
                Return m_Items
            End Get
        End Property

        Public ReadOnly Property Files As IEnumerable(Of IDataFile) Implements IDataFolder.Files
            Get
                Return m_Items
            End Get
        End Property
    End Class

End Namespace
