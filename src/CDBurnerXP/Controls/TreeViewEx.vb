Namespace Controls

    ''' <summary>
    ''' The tree of the information windows. It paints without flicker while it is filled again on every
    ''' refresh.
    ''' </summary>
    Public Class TreeViewEx
        Inherits TreeView

        Public Sub New()
            DoubleBuffered = True
        End Sub

    End Class

End Namespace
