Imports System.ComponentModel
Imports System.IO
Imports CDBurnerXP.IO
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Windows.Forms

Namespace Controls

    ''' <summary>
    ''' Holds the tracks of an audio compilation in burn order and shows them in its list view: adding
    ''' files and folders (also by drag and drop and from the clipboard), moving, sorting, shuffling and
    ''' removing tracks, the CD-Text, and saving and loading the compilation as an .axp file. Every
    ''' change raises CompilationChanged.
    ''' </summary>
    Public Class AudioLayoutManager
        Inherits Component

        Public Enum UIText
            Album
            ColTrackNr
            ColType
            ColDuration
            ColBitrate
            ColArtist
            KBitPerSecond
            NoFutureCD
            SortingTitle
            ColTitle
            SortingSuccess
            TagTrackNr
            FullPath
        End Enum

        ''' <summary>
        ''' Rips tracks of an audio CD (".cda" paths) to files and returns their paths, fewer or none
        ''' when ripping was cancelled.
        ''' </summary>
        Public Delegate Function CdaRipperHandler(ByVal paths As String()) As String()

        ''' <summary>The data format under which tracks are dragged between windows of the program.</summary>
        Public Const TrackDataFormat As String = "AudioTrack[]"

        Private Shared ReadOnly m_Translation As New Dictionary(Of UIText, String)

        ''' <summary>
        ''' The program sets these texts in its own language at start; untranslated ones show the key.
        ''' </summary>
        Public Shared Property Translation(ByVal key As UIText) As String
            Get
                Dim text As String = Nothing
                If m_Translation.TryGetValue(key, text) Then Return text
                Return key.ToString()
            End Get
            Set(ByVal value As String)
                m_Translation(key) = value
            End Set
        End Property

        ''' <summary>The columns of the list; the first, edited in place, is the track's CD-Text title.</summary>
        Private Shared ReadOnly Columns As UIText() = {UIText.ColTitle, UIText.ColTrackNr, UIText.ColArtist, UIText.ColDuration, UIText.ColBitrate, UIText.ColType, UIText.Album, UIText.TagTrackNr, UIText.FullPath}

        Private ReadOnly m_Tracks As New List(Of AudioTrack)
        Private WithEvents m_ListView As ManagedAudioListView
        Private m_SortColumn As Integer = -1
        Private m_SortAscending As Boolean

        Public Event CompilationChanged As EventHandler

        Public Property CdaRipper As CdaRipperHandler
        Public Property CDTextArtist As String = String.Empty
        Public Property CDTextTitle As String = String.Empty

        ''' <summary>True after a change that was not yet saved or loaded.</summary>
        Public Property IsUnsaved As Boolean

        Public Property ListView() As ManagedAudioListView
            Get
                Return m_ListView
            End Get
            Set(ByVal value As ManagedAudioListView)
                m_ListView = value
                If value Is Nothing Then Return
                value.Manager = Me
                value.Columns.Clear()
                For Each col As UIText In Columns
                    value.Columns.Add(Translation(col), If(col = UIText.FullPath, 300, 100))
                Next
                RefreshList()
            End Set
        End Property

        Public ReadOnly Property Tracks() As AudioTrack()
            Get
                Return m_Tracks.ToArray()
            End Get
        End Property

        ''' <summary>The length of each track on disc, in burn order, for the size bar.</summary>
        Public ReadOnly Property TrackTimes() As TimeSpan()
            Get
                Return m_Tracks.Select(Function(t) t.DiscDuration).ToArray()
            End Get
        End Property

        ''' <summary>
        ''' The play time of all tracks. With asOnDisc, each track counts with the whole sectors it
        ''' takes on the disc.
        ''' </summary>
        Public Function GetTotalLength(ByVal asOnDisc As Boolean) As TimeSpan
            Dim total As TimeSpan = TimeSpan.Zero
            For Each track As AudioTrack In m_Tracks
                total += If(asOnDisc, track.DiscDuration, track.Duration)
            Next
            Return total
        End Function

#Region "Changing the track list"

        ''' <summary>
        ''' Adds audio files, and the audio files inside folders, at insertIndex (-1 appends). Tracks of
        ''' an audio CD are ripped first through CdaRipper. Returns the files that could not be added,
        ''' each with the reason.
        ''' </summary>
        Public Function AddFiles(ByVal paths As String(), ByVal insertIndex As Integer) As List(Of KeyValuePair(Of String, String))
            Dim errors As New List(Of KeyValuePair(Of String, String))
            Dim files As New List(Of String)
            For Each path As String In paths
                If Directory.Exists(path) Then
                    ' Inside a folder only the known audio types are taken; other files there are
                    ' not an error.
                    files.AddRange(Directory.GetFiles(path, "*", SearchOption.AllDirectories).Where(Function(f) Playlists.IsAudioFile(f)).OrderBy(Function(f) f, StringComparer.OrdinalIgnoreCase))
                Else
                    files.Add(path)
                End If
            Next

            Dim cdTracks As String() = files.Where(Function(f) Playlists.IsCda(f)).ToArray()
            If cdTracks.Length > 0 Then
                Dim ripped As String() = New String() {}
                If CdaRipper IsNot Nothing Then ripped = CdaRipper(cdTracks)
                Dim nextRipped As Integer = 0
                For i As Integer = 0 To files.Count - 1
                    If Playlists.IsCda(files(i)) Then
                        If ripped IsNot Nothing AndAlso nextRipped < ripped.Length Then
                            files(i) = ripped(nextRipped)
                        Else
                            files(i) = Nothing
                        End If
                        nextRipped += 1
                    End If
                Next
                files.RemoveAll(Function(f) f Is Nothing)
            End If

            If insertIndex < 0 OrElse insertIndex > m_Tracks.Count Then insertIndex = m_Tracks.Count
            Dim added As Integer = 0
            For Each file As String In files
                Try
                    m_Tracks.Insert(insertIndex + added, New AudioTrack(file))
                    added += 1
                Catch ex As AudioTrack.TrackInvalidException
                    errors.Add(New KeyValuePair(Of String, String)(file, ex.Message))
                Catch ex As IOException
                    errors.Add(New KeyValuePair(Of String, String)(file, ex.Message))
                Catch ex As UnauthorizedAccessException
                    errors.Add(New KeyValuePair(Of String, String)(file, ex.Message))
                End Try
            Next

            If added > 0 Then
                ' With automatic CD-Text (an option), the disc's CD-Text starts out as the album and
                ' album artist (else artist) of the first tagged track.
                Dim tagged As AudioTrack = m_Tracks.FirstOrDefault(Function(t) t.Album <> "")
                If ApplicationSettings.AudioAutoCDText AndAlso tagged IsNot Nothing Then
                    If CDTextTitle = "" Then CDTextTitle = tagged.Album
                    If CDTextArtist = "" Then CDTextArtist = If(tagged.AlbumArtist <> "", tagged.AlbumArtist, tagged.Artist)
                End If
                Changed(Enumerable.Range(insertIndex, added))
            End If
            Return errors
        End Function

        Public Sub Clear()
            m_Tracks.Clear()
            CDTextArtist = String.Empty
            CDTextTitle = String.Empty
            Changed(Nothing)
        End Sub

        Public Sub RemoveSelected()
            Dim selected As Integer() = SelectedIndices()
            If selected.Length = 0 Then Return
            For i As Integer = selected.Length - 1 To 0 Step -1
                m_Tracks.RemoveAt(selected(i))
            Next
            Changed(Nothing)
        End Sub

        ''' <summary>
        ''' Moves the selected tracks one place up (-1) or down (1). A selected track at the edge stays,
        ''' and so do the selected tracks held up by it. moved holds where the selected tracks now are.
        ''' </summary>
        Public Sub MoveSelected(ByVal offset As Integer)
            Dim selected As List(Of Integer) = SelectedIndices().ToList()
            If selected.Count = 0 Then Return
            Dim order As IEnumerable(Of Integer) = If(offset < 0, selected, selected.AsEnumerable().Reverse())
            Dim moved As New List(Of Integer)
            For Each i As Integer In order
                Dim target As Integer = i + offset
                If target < 0 OrElse target >= m_Tracks.Count OrElse moved.Contains(target) Then
                    moved.Add(i)
                    Continue For
                End If
                Dim t As AudioTrack = m_Tracks(i)
                m_Tracks(i) = m_Tracks(target)
                m_Tracks(target) = t
                moved.Add(target)
            Next
            Changed(moved)
        End Sub

        Public Sub RandomizeTracks()
            Dim rnd As New Random()
            For i As Integer = m_Tracks.Count - 1 To 1 Step -1
                Dim j As Integer = rnd.Next(i + 1)
                Dim t As AudioTrack = m_Tracks(i)
                m_Tracks(i) = m_Tracks(j)
                m_Tracks(j) = t
            Next
            Changed(Nothing)
        End Sub

        ''' <summary>
        ''' Sorts the tracks by a column; the same column again reverses the order. The sort changes
        ''' the burn order, which the user is told once (the message can be turned off).
        ''' </summary>
        Public Sub SortByColumn(ByVal column As Integer)
            If column < 0 OrElse column >= Columns.Length Then Return
            m_SortAscending = Not (column = m_SortColumn AndAlso m_SortAscending)
            m_SortColumn = column
            Dim keyOf As Func(Of AudioTrack, IComparable) =
                Function(t)
                    Select Case Columns(column)
                        Case UIText.ColTrackNr : Return m_Tracks.IndexOf(t)
                        Case UIText.ColDuration : Return t.Duration
                        Case UIText.ColBitrate : Return t.Bitrate
                        Case UIText.TagTrackNr
                            Dim number As Integer
                            Integer.TryParse(t.TagTrackNumber, number)
                            Return number
                        Case Else : Return CellText(t, Columns(column))
                    End Select
                End Function
            Dim sorted As List(Of AudioTrack) = If(m_SortAscending, m_Tracks.OrderBy(keyOf), m_Tracks.OrderByDescending(keyOf)).ToList()
            m_Tracks.Clear()
            m_Tracks.AddRange(sorted)
            Changed(Nothing)
            TaskDialog.ShowOptionalMessageBox(m_ListView, "AudioTracksSorted", Application.ProductName, Translation(UIText.SortingSuccess), Translation(UIText.SortingTitle), eTaskDialogButtons.OK, eSysIcons.Information, DialogResult.None)
        End Sub

        ''' <summary>Moves the given tracks, in their present order, to stand before insertIndex.</summary>
        Private Sub MoveTracks(ByVal moving As AudioTrack(), ByVal insertIndex As Integer)
            If insertIndex < 0 OrElse insertIndex > m_Tracks.Count Then insertIndex = m_Tracks.Count
            Dim before As AudioTrack = If(insertIndex < m_Tracks.Count, m_Tracks(insertIndex), Nothing)
            Dim ordered As AudioTrack() = m_Tracks.Where(Function(t) moving.Contains(t)).ToArray()
            ' Dropping onto one of the dragged tracks leaves the order as it is.
            If ordered.Length = 0 OrElse ordered.Contains(before) Then Return
            m_Tracks.RemoveAll(Function(t) ordered.Contains(t))
            Dim index As Integer = If(before Is Nothing, m_Tracks.Count, m_Tracks.IndexOf(before))
            m_Tracks.InsertRange(index, ordered)
            Changed(Enumerable.Range(index, ordered.Length))
        End Sub

        Private Sub Changed(ByVal selection As IEnumerable(Of Integer))
            IsUnsaved = True
            RefreshList()
            If selection IsNot Nothing AndAlso m_ListView IsNot Nothing Then
                For Each i As Integer In selection
                    m_ListView.Items(i).Selected = True
                Next
            End If
            RaiseEvent CompilationChanged(Me, EventArgs.Empty)
        End Sub

#End Region

#Region "Saving and loading"

        ''' <summary>
        ''' An .axp file is UTF-8 text, one record per line with tab-separated fields: first
        ''' "CDText", artist, title of the disc; then one "Track", file, title, artist per track in
        ''' burn order.
        ''' </summary>
        Public Sub SaveCompilation(ByVal fileName As String)
            Dim lines As New List(Of String)
            lines.Add(String.Join(vbTab, "CDText", Clean(CDTextArtist), Clean(CDTextTitle)))
            For Each track As AudioTrack In m_Tracks
                lines.Add(String.Join(vbTab, "Track", track.FileName, Clean(track.Title), Clean(track.Artist)))
            Next
            File.WriteAllLines(fileName, lines, System.Text.Encoding.UTF8)
            IsUnsaved = False
        End Sub

        ''' <summary>
        ''' Replaces the compilation with the one in the file. Returns the track files that could not
        ''' be added again, each with the reason.
        ''' </summary>
        Public Function LoadCompilation(ByVal fileName As String) As List(Of KeyValuePair(Of String, String))
            Dim records As List(Of String()) = File.ReadAllLines(fileName, System.Text.Encoding.UTF8).Select(Function(l) l.Split(CChar(vbTab))).ToList()
            m_Tracks.Clear()
            Dim errors As New List(Of KeyValuePair(Of String, String))
            For Each record As String() In records.Where(Function(x) x(0) = "Track" AndAlso x.Length >= 2)
                Try
                    Dim track As New AudioTrack(record(1))
                    If record.Length > 2 Then track.Title = record(2)
                    If record.Length > 3 Then track.Artist = record(3)
                    m_Tracks.Add(track)
                Catch ex As AudioTrack.TrackInvalidException
                    errors.Add(New KeyValuePair(Of String, String)(record(1), ex.Message))
                End Try
            Next
            Dim cdText As String() = records.FirstOrDefault(Function(x) x(0) = "CDText")
            CDTextArtist = If(cdText IsNot Nothing AndAlso cdText.Length > 1, cdText(1), "")
            CDTextTitle = If(cdText IsNot Nothing AndAlso cdText.Length > 2, cdText(2), "")
            Changed(Nothing)
            IsUnsaved = False
            Return errors
        End Function

        Private Shared Function Clean(ByVal text As String) As String
            Return If(text, "").Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

#End Region

#Region "List view"

        Public Function SelectedIndices() As Integer()
            If m_ListView Is Nothing Then Return New Integer() {}
            Return m_ListView.SelectedIndices.Cast(Of Integer)().Where(Function(i) i < m_Tracks.Count).OrderBy(Function(i) i).ToArray()
        End Function

        Public Function SelectedTracks() As AudioTrack()
            Return SelectedIndices().Select(Function(i) m_Tracks(i)).ToArray()
        End Function

        Private Sub RefreshList()
            If m_ListView Is Nothing Then Return
            m_ListView.SelectedIndices.Clear()
            m_ListView.SetObjects(m_Tracks)
        End Sub

        Friend Function CreateItem(ByVal track As AudioTrack) As ListViewItem
            Dim item As New ListViewItem(Columns.Select(Function(c) CellText(track, c)).ToArray())
            item.ToolTipText = track.FileName
            Return item
        End Function

        Private Function CellText(ByVal track As AudioTrack, ByVal column As UIText) As String
            Select Case column
                Case UIText.ColTrackNr : Return (m_Tracks.IndexOf(track) + 1).ToString()
                Case UIText.ColArtist : Return track.Artist
                Case UIText.ColDuration : Return Utility.TimeSpanSeconds(track.Duration).ToString()
                Case UIText.ColBitrate : Return track.Bitrate & " " & Translation(UIText.KBitPerSecond)
                Case UIText.ColType : Return track.TypeName
                Case UIText.Album : Return track.Album
                Case UIText.TagTrackNr : Return track.TagTrackNumber
                Case UIText.FullPath : Return track.FileName
                Case Else : Return track.Title
            End Select
        End Function

        Private Sub m_ListView_AfterLabelEdit(ByVal sender As Object, ByVal e As LabelEditEventArgs) Handles m_ListView.AfterLabelEdit
            ' Nothing means the edit was cancelled.
            If e.Label Is Nothing Then Return
            m_Tracks(e.Item).Title = e.Label.Trim()
            IsUnsaved = True
            RaiseEvent CompilationChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub m_ListView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles m_ListView.ColumnClick
            SortByColumn(e.Column)
        End Sub

        Private Sub m_ListView_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_ListView.KeyDown
            If e.KeyCode = Keys.Delete Then
                RemoveSelected()
            ElseIf e.Control AndAlso e.KeyCode = Keys.C Then
                SafeClipboard.SetData(CreateDataObject(), True)
            End If
        End Sub

        ''' <summary>
        ''' The dragged tracks go as tracks (for this list and the player) and, through
        ''' CopyingToClipboard, as a file list for other programs.
        ''' </summary>
        Private Function CreateDataObject() As DataObject
            Dim tracks As AudioTrack() = SelectedTracks()
            Dim data As New DataObject()
            data.SetData(TrackDataFormat, tracks)
            m_ListView.OnCopyingToClipboard(New CopyingToClipboardEventArgs(tracks, data))
            Return data
        End Function

        Private Sub m_ListView_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles m_ListView.ItemDrag
            If SelectedIndices().Length = 0 Then Return
            m_ListView.DoDragDrop(CreateDataObject(), DragDropEffects.Copy Or DragDropEffects.Move)
        End Sub

        Private Sub m_ListView_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles m_ListView.DragOver, m_ListView.DragEnter
            If e.Data.GetDataPresent(TrackDataFormat) Then
                e.Effect = DragDropEffects.Move
            ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End Sub

        Private Sub m_ListView_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles m_ListView.DragDrop
            ' Dropped onto a track, the new tracks go before it; onto empty space, they go at the end.
            Dim dropPoint As Point = m_ListView.PointToClient(New Point(e.X, e.Y))
            Dim target As ListViewItem = m_ListView.GetItemAt(dropPoint.X, dropPoint.Y)
            Dim index As Integer = If(target Is Nothing, -1, target.Index)

            If e.Data.GetDataPresent(TrackDataFormat) Then
                Dim dropped As AudioTrack() = DirectCast(e.Data.GetData(TrackDataFormat), AudioTrack())
                ' Tracks of another compilation window are added as files.
                If dropped.All(Function(t) m_Tracks.Contains(t)) Then
                    MoveTracks(dropped, index)
                Else
                    AddFilesReporting(dropped.Select(Function(t) t.FileName).ToArray(), index)
                End If
            ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
                AddFilesReporting(DirectCast(e.Data.GetData(DataFormats.FileDrop), String()), index)
            End If
        End Sub

        Private Sub AddFilesReporting(ByVal paths As String(), ByVal index As Integer)
            Dim errors As List(Of KeyValuePair(Of String, String)) = AddFiles(paths, index)
            If errors.Count > 0 Then
                Using dlg As New FileAddErrorsDialog(errors)
                    dlg.ShowDialog(m_ListView.FindForm())
                End Using
            End If
        End Sub

#End Region

    End Class

End Namespace
