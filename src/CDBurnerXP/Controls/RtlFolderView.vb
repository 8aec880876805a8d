Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' The explorer pane's folder tree, mirrored for right-to-left languages.
    ''' </summary>
    Public Class RtlFolderView
        Inherits LogicNP.FolderViewControl.FolderView

        ''' <summary>
        ''' Reads back only RightToLeftLayout. The setter changes RightToLeft too, because WinForms
        ''' mirrors the layout only when RightToLeft is Yes.
        ''' </summary>
        <DefaultValue(False)> _
        Public Property Mirror As Boolean
            Get
                Return Me.RightToLeftLayout
            End Get
            Set(ByVal value As Boolean)
                Me.RightToLeft = If(value, RightToLeft.Yes, RightToLeft.No)
                Me.RightToLeftLayout = value
            End Set
        End Property
    End Class

End Namespace
