Namespace Controls.OLV

    ''' <summary>
    ''' A column of an ObjectListView; the list remembers its sort and group columns as these.
    ''' </summary>
    Public Class OLVColumn
        Inherits ColumnHeader
    End Class

End Namespace
