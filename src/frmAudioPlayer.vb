' Plays a queue of audio files through the BASS library in a tool window. Paths arrive through
' PlayAudio or by drag-and-drop and are pushed onto a stack in reverse, so popping returns them in
' their original order, and the first one starts at once. tmrAudio polls the channel to update the
' elapsed time and a 0–50 progress bar, and it starts the next entry when a stream ends. StopAudio
' must free the single Stream handle before PlayAudio creates another. m_UpdatingUi marks bar
' changes made by code so that the seek handler ignores them.
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Tags
Imports CDBurnerXP.IO
Imports CDBurnerXP.Controls
Imports System.IO
Public Class frmAudioPlayer

    ''' <summary>
    ''' BASS handle of the current stream, or 0 when opening failed. Only one handle is held, so
    ''' PlayAudio calls StopAudio to free the old one before overwriting it.
    ''' </summary>
    Private Stream As Integer
    ''' <summary>
    ''' True between pausing and resuming. StopAudio skips the fade while it is set and then clears
    ''' it.
    ''' </summary>
    Private m_bPaused As Boolean = False
    ''' <summary>
    ''' Last non-empty path given to PlayAudio. It is used again when PlayAudio receives an empty
    ''' path from the Play button.
    ''' </summary>
    Private m_LastPlayed As String = String.Empty

    ''' <summary>
    ''' Entries still to play. For items A, B, C the code pushes C, B, A, so Pop returns A and
    ''' leaves B then C.
    ''' </summary>
    Private m_Playlist As New Stack(Of String)
    ''' <summary>
    ''' Set around writes to tbProgress by code so that tbProgress_ValueChanged does not treat them
    ''' as user seeks.
    ''' </summary>
    Private m_UpdatingUi As Boolean = False

    ''' <summary>
    ''' Unchecked when the user closes the window, which only hides it.
    ''' </summary>
    Public Property MyMenuItem() As MenuItem
        Get
            Return m_MyMenuItem
        End Get
        Set(ByVal value As MenuItem)
            m_MyMenuItem = value
        End Set
    End Property
    Private m_MyMenuItem As MenuItem

    ''' <summary>
    ''' PlayAudio sets this only after a stream opens, and StopAudio clears it. A paused stream
    ''' still counts as playing.
    ''' </summary>
    Public Property IsPlaying() As Boolean
        Get
            Return _IsPlaying
        End Get
        Set(ByVal value As Boolean)
            _IsPlaying = value
        End Set
    End Property
    Private _IsPlaying As Boolean = False

    Private Sub frmAudioPlayer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PositionTimer.ElapsedText = RM.GetString("Elapsed")
        PositionTimer.RemainingText = RM.GetString("Remaining")
        Me.Text = RM.GetString("Audio Player")
    End Sub

    ''' <summary>
    ''' Nothing returns without touching the queue. Otherwise the queue is replaced and the first
    ''' item starts, and tmrAudio_Tick plays the rest.
    ''' </summary>
    Public Sub PlayAudio(ByVal items() As String)
        If (items Is Nothing) Then
            Return
        End If

        m_Playlist.Clear()
        For i As Integer = items.Length - 1 To 0 Step -1
            m_Playlist.Push(items(i))
        Next
        PlayAudio(m_Playlist.Pop())
    End Sub

    ''' <summary>
    ''' An empty path replays m_LastPlayed. If the file cannot be opened, a message is shown and
    ''' IsPlaying stays False, which the tick loop relies on to skip that entry.
    ''' </summary>
    Public Sub PlayAudio(ByVal filePath As String)
        If IsPlaying Then
            StopAudio()
        End If

        If filePath = String.Empty And m_LastPlayed <> String.Empty Then
            filePath = m_LastPlayed
        End If

        If filePath = String.Empty Then
            Return
        End If

        ' Stored before the open is tried, so a path that fails is still the one the Play button
        ' retries.
        m_LastPlayed = filePath

        'create the stream
        Stream = Bass.BASS_StreamCreateFile(filePath, 0, 0, 0)

        If Stream = 0 Then
            MessageBox.Show(Me, String.Format(RM.GetString("Error opening file {0}"), Path.GetFileName(filePath)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return
        End If

        cmdPlay.Image = My.Resources.AudioPlayerPause

        'get the title to display in the text scroller
        If Playlists.IsCda(filePath) Then
            TextScroller.Texts = Path.GetFileName(filePath)
        Else
            Dim strTitle As String
            ' A null or empty result from AudioTrack.FormatAudioTags falls back to the bare file
            ' name.
            Dim TagInfo As TAG_INFO = BassTags.BASS_TAG_GetFromFile(filePath)
            strTitle = AudioTrack.FormatAudioTags(TagInfo)
            If String.IsNullOrEmpty(strTitle) Then
                TextScroller.Texts = Path.GetFileName(filePath)
            Else
                TextScroller.Texts = strTitle
            End If
        End If

        TextScroller.StartScroller()

        ' Start the Position Timer
        PositionTimer.TotalTimeInSeconds = Convert.ToInt32(Bass.BASS_ChannelBytes2Seconds(Stream, Bass.BASS_ChannelGetLength(Stream)))

        ' True restarts the channel from its beginning. Enabling tmrAudio starts the polling.
        If Stream <> 0 Then
            Bass.BASS_ChannelPlay(Stream, True)
            tmrAudio.Enabled = True
        End If

        IsPlaying = True
    End Sub

    ''' <summary>
    ''' Does nothing unless playing. It fades out, stops and frees the stream, then resets the
    ''' scroller, the time display and the bar.
    ''' </summary>
    Public Sub StopAudio()
        If (Not IsPlaying) Then
            Return
        End If

        cmdPlay.Image = My.Resources.AudioPlayerPlay

        ' fade out
        Dim volume As Single
        Bass.BASS_ChannelGetAttribute(Stream, BASSAttribute.BASS_ATTRIB_VOL, volume)

        ' A paused or already stopped channel has nothing audible to fade. Otherwise the volume
        ' slides to 0 over 500 ms while DoEvents keeps the window responsive.
        If (Not m_bPaused) Then
            If Bass.BASS_ChannelIsActive(Stream) <> BASSActive.BASS_ACTIVE_STOPPED Then
                Bass.BASS_ChannelSlideAttribute(Stream, BASSAttribute.BASS_ATTRIB_VOL, 0, 500)
                Do While Bass.BASS_ChannelIsSliding(Stream, BASSAttribute.BASS_ATTRIB_VOL)
                    Application.DoEvents()
                Loop
            End If
        End If

        If Stream <> 0 Then
            Bass.BASS_ChannelStop(Stream)
        End If

        tmrAudio.Enabled = False
        Bass.BASS_StreamFree(Stream)

        TextScroller.Texts = " "
        TextScroller.StopScroller()

        ' first stop the Postion Timer Start point for the progress bar
        PositionTimer.CurrentTimeInSeconds = 0

        ' Without the guard, zeroing the bar would raise a seek.
        m_UpdatingUi = True
        tbProgress.Value = 0
        m_UpdatingUi = False

        IsPlaying = False
        ' Cleared so that the next stream starts unpaused.
        m_bPaused = False
    End Sub

    ''' <summary>
    ''' Toggles pause. Passing False to BASS_ChannelPlay resumes from the current position instead
    ''' of restarting.
    ''' </summary>
    Public Sub PauseAudio()
        If (Not IsPlaying) Then
            Return
        End If

        If m_bPaused Then
            cmdPlay.Image = My.Resources.AudioPlayerPause

            m_bPaused = False
            Bass.BASS_ChannelPlay(Stream, False)
        Else
            cmdPlay.Image = My.Resources.AudioPlayerPlay

            m_bPaused = True
            Bass.BASS_ChannelPause(Stream)
        End If
    End Sub

    Private Sub frmAudioPlayer_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        HandleDragAndDrop(e)
    End Sub

    Private Sub frmAudioPlayer_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        HandleDragAndDrop(e)
    End Sub

    ''' <summary>
    ''' For any other data the effect is left unchanged, so the drop is not accepted.
    ''' </summary>
    Private Sub HandleDragAndDrop(ByVal e As System.Windows.Forms.DragEventArgs)
        ' Accept audio tracks and files
        If e.Data.GetDataPresent("AudioTrack[]") Then
            e.Effect = DragDropEffects.Move
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only the paths are read here, so the files are never moved.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Builds the queue in the same reverse order as PlayAudio(items) and starts its first entry.
    ''' </summary>
    Private Sub frmAudioPlayer_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent("AudioTrack[]") Then
            Dim Items() As AudioTrack = DirectCast(e.Data.GetData("AudioTrack[]"), AudioTrack())
            m_Playlist.Clear()
            For i As Integer = Items.Length - 1 To 0 Step -1
                m_Playlist.Push(Items(i).FileName)
            Next
            PlayAudio(m_Playlist.Pop())
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'OK let's try a Files and Folders
            Dim Items() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            If (Items Is Nothing) Then
                Return
            End If

            m_Playlist.Clear()
            For i As Integer = Items.Length - 1 To 0 Step -1
                m_Playlist.Push(Items(i))
            Next
            PlayAudio(m_Playlist.Pop())
        End If
    End Sub

    Private Sub tmrAudio_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAudio.Tick
        ' BASS_ACTIVE_STOPPED means the file has ended, so the next playlist entry starts.
        ' BASS_ACTIVE_PAUSED leaves the time and bar unchanged.
        Dim ActiveState As BASSActive = Bass.BASS_ChannelIsActive(Stream)
        If (ActiveState = BASSActive.BASS_ACTIVE_STOPPED) Then
            ' StopAudio frees the finished stream and clears IsPlaying before the next entry
            ' opens. An entry that cannot be opened is skipped for the one after it.
            StopAudio()

            Do While m_Playlist.Count > 0 AndAlso Not IsPlaying
                PlayAudio(m_Playlist.Pop())
            Loop
            Return
        ElseIf (ActiveState = BASSActive.BASS_ACTIVE_PAUSED) Then
            Return
        End If

        Dim length As Long
        Dim position As Long
        Dim positionSeconds As Double
        Dim level As Integer

        ' Get total lenght and current time
        length = Bass.BASS_ChannelGetLength(Stream)
        position = Bass.BASS_ChannelGetPosition(Stream)
        positionSeconds = Bass.BASS_ChannelBytes2Seconds(Stream, position)

        ' Get the current level
        level = Bass.BASS_ChannelGetLevel(Stream)

        ' Set the CurrentTime Timer
        PositionTimer.CurrentTimeInSeconds = Convert.ToInt32(positionSeconds)

        'Progressbar
        m_UpdatingUi = True
        ' The bar runs from 0 to 50, so the fraction played is multiplied by 50 and clamped. For
        ' 3,000,000 of 12,000,000 bytes that gives 12.5, which Convert.ToInt32 rounds to even,
        ' giving 12.
        tbProgress.Value = Convert.ToInt32(Math.Max(0, Math.Min(50, (position / length * 100 / 2))))
        m_UpdatingUi = False
    End Sub

    ''' <summary>
    ''' Both the paused and the playing states toggle pause. When stopped, an empty path makes
    ''' PlayAudio replay the last file.
    ''' </summary>
    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        If (m_bPaused) Then
            PauseAudio()
        ElseIf (IsPlaying) Then
            PauseAudio()
        Else
            PlayAudio(String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Only changes made by the user while playing are treated as seeks.
    ''' </summary>
    Private Sub tbProgress_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbProgress.ValueChanged
        If Not (Me.IsPlaying) Or m_UpdatingUi Then
            Return
        End If

        ' fade out, seek, fade in
        Dim volume As Single

        Bass.BASS_ChannelGetAttribute(Stream, BASSAttribute.BASS_ATTRIB_VOL, volume)
        ' A 50 ms fade-out, busy-waited without pumping messages, so the jump makes no click.
        Bass.BASS_ChannelSlideAttribute(Stream, BASSAttribute.BASS_ATTRIB_VOL, 0, 50)
        Do
        Loop While Bass.BASS_ChannelIsSliding(Stream, BASSAttribute.BASS_ATTRIB_VOL)

        ' The bar value is mapped back to bytes. Value 25 on a 12,000,000-byte stream seeks to
        ' 6,000,000.
        Bass.BASS_ChannelSetPosition(Stream, Convert.ToInt64(((tbProgress.Value / 50) * Bass.BASS_ChannelGetLength(Stream))))
        ' The fade-in goes to volume 1, not to the level read above.
        Bass.BASS_ChannelSlideAttribute(Stream, BASSAttribute.BASS_ATTRIB_VOL, 1, 50)
        Do
        Loop While Bass.BASS_ChannelIsSliding(Stream, BASSAttribute.BASS_ATTRIB_VOL)

        ' Taken from the channel's position after the seek, so the display matches where playback
        ' really is.
        PositionTimer.CurrentTimeInSeconds = Convert.ToInt32(Bass.BASS_ChannelBytes2Seconds(Stream, Bass.BASS_ChannelGetPosition(Stream)))
    End Sub

    ''' <summary>
    ''' A user close is cancelled and the window is only hidden, so playback continues. Other close
    ''' reasons proceed normally.
    ''' </summary>
    Private Sub frmAudioPlayer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (e.CloseReason = CloseReason.UserClosing) Then
            e.Cancel = True
            Hide()

            If (m_MyMenuItem IsNot Nothing) Then
                m_MyMenuItem.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Snaps the window to one of two client sizes, both 90 high. Narrower than 85 gives 85 wide,
    ''' wider gives 345 wide (dragging to 200 gives 345), and exactly 85 leaves the size unchanged.
    ''' </summary>
    Private Sub frmAudioPlayer_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If Me.ClientSize.Width < 85 Then
            Me.ClientSize = New Size(85, 90)
        ElseIf Me.ClientSize.Width > 85 Then
            Me.ClientSize = New Size(345, 90)
        End If
    End Sub

End Class
