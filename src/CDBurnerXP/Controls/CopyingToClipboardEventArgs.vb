Namespace Controls

    ''' <summary>
    ''' Raised before tracks leave the list by copying or dragging, so the window can add what other
    ''' programs understand (a file list) to the data.
    ''' </summary>
    Public Class CopyingToClipboardEventArgs
        Inherits EventArgs

        Public Sub New(ByVal objectsToCopy As IEnumerable, ByVal dataObject As DataObject)
            Me.ObjectsToCopy = objectsToCopy
            Me.DataObject = dataObject
        End Sub

        Public ReadOnly Property ObjectsToCopy As IEnumerable
        Public ReadOnly Property DataObject As DataObject

    End Class

End Namespace
