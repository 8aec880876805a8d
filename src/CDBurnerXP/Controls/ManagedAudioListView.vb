Namespace Controls

    ''' <summary>
    ''' The track list of an audio compilation. Its rows are made by the AudioLayoutManager it is given
    ''' to; the list itself tells when tracks are copied out of it.
    ''' </summary>
    Public Class ManagedAudioListView
        Inherits ObjectListView

        Public Event CopyingToClipboard(ByVal sender As Object, ByVal e As CopyingToClipboardEventArgs)

        Friend Manager As AudioLayoutManager

        Protected Overrides Function CreateItem(ByVal model As Object) As ListViewItem
            Return Manager.CreateItem(DirectCast(model, AudioTrack))
        End Function

        Friend Sub OnCopyingToClipboard(ByVal e As CopyingToClipboardEventArgs)
            RaiseEvent CopyingToClipboard(Me, e)
        End Sub

    End Class

End Namespace
