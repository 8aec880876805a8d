Imports CDBurnerXP
Imports CDBurnerXP.Controls
Imports CDBurnerXP.IO
Imports CDBurnerXP_Pro
Imports VirtualRecorder

''' <summary>Issues 9 and 10: the audio compilation window, and burning, copying and ripping audio CDs.</summary>
Public Class AudioTests
    Implements IDisposable

    ''' <summary>0.18 s of MPEG-1 layer 3, 32 kHz mono, tagged Tiny / Band.</summary>
    Private Const TinyMp3 As String = "SUQzAwAAAAAAHlRJVDIAAAAFAAAAVGlueVRQRTEAAAAFAAAAQmFuZP/7GMQAAAYoJUZ1gYAhAQxoQzigAArZGAGdsPXeu9ib91mAF3DGMBHQBrHd+N09PbBAEAQBBywfN8o7p/9/Kef5Tz/Ke/oBIKMEhZ6BGEYBHQMarARkkpGUpCaKBZl6WGbRWWuLlKcT6kp0JIDPgURWEV+IohHo9/yIfD40FfxEFQVEX+eBVUbhkAEwEgITA//7GMQEggd8KRod5IAA5oUjJZ9siKBLMBIFAwqRCjIHOKNFPWg81DeTJPNiMYURoxPQwjBDAQDgCzAQAHYK7ixgAsB1X///0gGQ3ASBg6CgCPNow/5TCeBwMx9pI/yBIjDcNOO9xBUxKoUnaz6CZJXt3nqdo6+3q/V/+7o9jJP+doUAAAyboB3WhK0Ew5NIJ//7GMQHAgd8Kxks+2RA94Zioa/wiFGEgB2Zhb5J/LAQmFMZYb5nGUG5gocXBUyazDV3tnK3u7Ojt9+7X79f/XVv9VYBIAu1UyJoFBGKLmrkGBDAiJhiqkmaAcDfmAsBkR85zGcCGYnCxgoBlxlNXes1rOX/V73duq3Pf3/+n/6voTADQAMQABxgBgAsYB0AUP/7GMQHgAjAKxgV8wAA9xRs9zBwA2AZgQpgSoIuYTKHOmFDpu5j8wFAYKaCOGD2AcBgtgIwYE4ApCwCgYAmAMgIAXV/DgIDk3kf/+5pACNgQCgUCgUAAAAACowO68CwiRCdLXR0TUkOecYzhXF12vADAL/F4A4Bf+TEcH5P/8fG5NRuf//6ky4fHWQVIm45Lf/7GMQDA8a0IWW8YYA4AAA0gAAABKAB2o6qpyKS5kiAZBQr8QUGO8FBTvxBQZ/4gp3/iDHfiCjf8FBgp/QUKG/iDBX/ikxBTUUzLjEwMKqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqqg=="
    ''' <summary>
    ''' Each test gets a fresh folder with a unique name, because xUnit builds a new instance of the
    ''' class for every test and disposes it afterwards, so generated music, recorders and saved
    ''' compilations never carry over between tests.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "cdbxp-audio-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The previous value is kept so that Dispose can put the variable back once the test has
    ''' pointed it at its own folder.
    ''' </summary>
    Private ReadOnly m_OldFolder As String = Environment.GetEnvironmentVariable("CDBXP_RECORDERS")
    Private ReadOnly m_Windows As New List(Of Form)
    Private ReadOnly m_Messages As New List(Of String)

    Public Sub New()
        ' Points the recorders variable at a folder inside this test's own temporary folder, so
        ' InsertCD and the burns work on recorders that belong to this test alone.
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", Path.Combine(m_Folder, "recorders"))
        Directory.CreateDirectory(Path.Combine(m_Folder, "music"))
        ' Switched-off optional messages give their default answer at once.
        For Each key As String In {"AudioTracksSorted", "AudioCancelled", "AudioCompleted", "SaveAudioCompilation", "ClearAudio"}
            Settings.SetValue("MessageBoxes", key, False)
        Next
        ApplicationSettings.AudioShowPlayer = False
        ApplicationSettings.AudioLastDeviceUsed = "E"
        ApplicationSettings.DataBurnEject = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Every window opened through NewWindow is closed here, so no compilation window is left
        ' open for the next test.
        m_Windows.ForEach(Sub(w) w.Close())
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", m_OldFolder)
        ' A file still in use can make the delete throw an IOException; the folder is then left
        ' behind instead of failing the test.
        Try
            Directory.Delete(m_Folder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>A tone as PCM WAV with RIFF INFO title and artist.</summary>
    Private Function Wav(name As String, seconds As Double, Optional rate As Integer = 44100, Optional channels As Integer = 2,
                         Optional title As String = "", Optional artist As String = "") As String
        ' The file always goes into the music folder, so a test can add that whole folder at once,
        ' as the first test does.
        Dim target As String = Path.Combine(m_Folder, "music", name)
        Dim data As New MemoryStream()
        ' The loop writes one 16-bit sample per channel per frame. For example, 2 s at 44100 Hz
        ' stereo gives 88200 frames and 176400 samples, which is 352800 bytes of data.
        For i As Integer = 0 To CInt(seconds * rate) * channels - 1
            ' The phase uses the frame number (i \ channels), so every channel of a frame gets the
            ' same sample; the amplitude of 8000 stays well inside the Short range.
            Dim s As Integer = CInt(8000 * Math.Sin((i \ channels) * 0.06))
            data.Write(BitConverter.GetBytes(CShort(s)), 0, 2)
        Next
        Dim info As New MemoryStream()
        For Each tag As String() In {New String() {"INAM", title}, New String() {"IART", artist}}
            If tag(1) = "" Then Continue For
            ' Each INFO entry is laid out as its four-letter id, four spaces that hold the size,
            ' then the text and NUL padding. The padding is two NULs for even-length text and one
            ' NUL for odd-length text, so the entry stays even. For example, "Alpha" gives 4 + 4 +
            ' 5 + 1 = 14 bytes.
            Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes(tag(0) & "    " & tag(1) & New String(ChrW(0), 2 - tag(1).Length Mod 2))
            ' The size field overwrites the four spaces with the text length plus one terminating
            ' NUL, so "Alpha" gets 6 and "Mono" gets 5; the second NUL after even-length text is
            ' only the pad byte.
            BitConverter.GetBytes(tag(1).Length + 1).CopyTo(bytes, 4)
            info.Write(bytes, 0, bytes.Length)
        Next
        Using w As New BinaryWriter(File.Create(target))
            ' The LIST chunk adds 12 bytes on top of its entries: 8 for its own header and 4 for
            ' "INFO". Tags "Alpha" and "Ann" give entries of 14 + 12 = 26 bytes, so list is 38;
            ' with no tags, list is 0 and no LIST chunk is written.
            Dim list As Integer = If(info.Length > 0, CInt(info.Length) + 12, 0)
            ' The RIFF size is 36 + list + data: 4 bytes for "WAVE", 24 for the fmt chunk with its
            ' header, and 8 for the data chunk header.
            w.Write(Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(CInt(36 + list + data.Length)) : w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            ' The fmt chunk is 16 bytes long and describes PCM (format 1) with a byte rate of rate
            ' × channels × 2 and a block size of channels × 2, matching the 16-bit samples written
            ' above.
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(channels)) : w.Write(rate) : w.Write(rate * channels * 2)
            w.Write(CShort(channels * 2)) : w.Write(CShort(16))
            ' In a single-line If, every statement after Then belongs to the condition, so the
            ' whole LIST chunk is written only when there is at least one tag.
            If list > 0 Then w.Write(Text.Encoding.ASCII.GetBytes("LIST")) : w.Write(list - 8) : w.Write(Text.Encoding.ASCII.GetBytes("INFO")) : w.Write(info.ToArray())
            w.Write(Text.Encoding.ASCII.GetBytes("data")) : w.Write(CInt(data.Length)) : w.Write(data.ToArray())
        End Using
        Return target
    End Function

    Private Function Mp3() As String
        Dim target As String = Path.Combine(m_Folder, "music", "tiny.mp3")
        File.WriteAllBytes(target, Convert.FromBase64String(TinyMp3))
        Return target
    End Function

    Private Function NewWindow() As frmAudioCompilation
        Dim w As New frmAudioCompilation()
        m_Windows.Add(w)
        w.Show()
        ' The window is shown and pumped for 300 ms before it is returned, so the tests act on a
        ' window whose message loop has had time to run.
        Pump(300)
        Return w
    End Function

    Private Function InsertCD() As Recorder
        Dim r As Recorder = Recorder.All()(0)
        ' Marks the first recorder's medium as CD-R by writing medium.txt into its folder; the
        ' burn tests call this before burning.
        File.WriteAllText(Path.Combine(r.Folder, "medium.txt"), "CD-R")
        Return r
    End Function

    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        ' Polls for up to 20 seconds and returns without failing on a timeout; the assert that
        ' follows then reports what was not reached.
        Dim until As Date = Date.Now.AddSeconds(20)
        Do Until condition() OrElse Date.Now > until
            Pump(50)
        Loop
    End Sub

    Private Shared Function Titles(w As frmAudioCompilation) As String()
        Return w.m_AudioLayoutManager.Tracks.Select(Function(t) t.Title).ToArray()
    End Function

    ''' <summary>
    ''' The handler is registered before the burn menu item is clicked. Once the dialog shows,
    ''' prepare runs first, then Start is clicked; the test waits until Start is enabled again,
    ''' bounded by WaitFor's 20 seconds, and then closes the dialog.
    ''' </summary>
    Private Shared Sub BurnWhenShown(Optional prepare As Action = Nothing)
        WhenShown(Of frmAudioBurn)(
            Sub(dlg)
                If prepare IsNot Nothing Then prepare()
                Dim start As Button = DirectCast(dlg.Controls.Find("cmdStartBurn", True)(0), Button)
                start.PerformClick()
                WaitFor(Function() start.Enabled)
                dlg.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AddingAFolderShowsTracksWithTagsAndTotalsAndRefusesATextFile()
        Wav("a.wav", 2, title:="Alpha", artist:="Ann")
        Mp3()
        Dim fake As String = Path.Combine(m_Folder, "music", "text.mp3")
        File.WriteAllText(fake, "just some text")
        Dim w As frmAudioCompilation = NewWindow()
        Dim reported As New List(Of String)
        ' The error dialog appears while AddToCompilation runs, so its handler is registered
        ' first. Each reported row is recorded as the file path and the second column joined by
        ' "|".
        WhenShown(Of CDBurnerXP.Forms.FileAddErrorsDialog)(
            Sub(dlg)
                reported.AddRange(dlg.Controls.OfType(Of ListView)().First().Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text))
                dlg.Close()
            End Sub)
        w.AddToCompilation({Path.Combine(m_Folder, "music")}, -1)
        ' Only the text file named .mp3 is refused; the WAV and the real MP3 from the same folder
        ' are added as tracks.
        Assert.Equal({fake & "|" & AudioTrack.TrackInvalidException.MessageText}, reported.ToArray())

        Dim tracks As AudioTrack() = w.m_AudioLayoutManager.Tracks
        Assert.Equal({"Alpha", "Tiny"}, Titles(w))
        Assert.Equal({"Ann", "Band"}, tracks.Select(Function(t) t.Artist).ToArray())
        ' 1411 is the bitrate of CD-format PCM: 44100 Hz × 2 channels × 16 bits = 1411200 bit/s.
        Assert.Equal({1411, 32}, tracks.Select(Function(t) t.Bitrate).ToArray())
        Assert.Equal(2.0, tracks(0).Duration.TotalSeconds, 2)
        Assert.Equal(0.18, tracks(1).Duration.TotalSeconds, 2)
        ' The total of 2 s + 0.18 s is expected to show as 00:00:02.
        Assert.StartsWith("Audio CD: 2 tracks, 00:00:02", w.sbTracksTime.Text)
        ' The size bar value is waited for rather than read at once, since the assert below
        ' expects it only after it passes 2.1.
        WaitFor(Function() w.Sizebar.BarValue > 2.1)
        Assert.Equal(2.187, w.Sizebar.BarValue, 2)
    End Sub

    <Fact>
    Public Sub MovingSortingRemovingAndClearingChangeTheOrderThatIsSaved()
        Dim w As frmAudioCompilation = NewWindow()
        w.AddToCompilation({Wav("1.wav", 0.2, title:="Bravo"), Wav("2.wav", 0.2, title:="Charlie"), Wav("3.wav", 0.2, title:="Alpha")}, -1)
        w.olvTracks.SelectedIndices.Clear()
        w.olvTracks.Items(2).Selected = True
        w.cmnuTracksMoveUp.PerformClick()
        Assert.Equal({"Bravo", "Alpha", "Charlie"}, Titles(w))
        w.olvTracks.SelectedIndices.Clear()
        w.olvTracks.Items(0).Selected = True
        w.cmnuTracksMoveDown.PerformClick()
        Assert.Equal({"Alpha", "Bravo", "Charlie"}, Titles(w))

        ' According to the assert, sorting by the first column twice leaves the titles in
        ' descending order.
        w.m_AudioLayoutManager.SortByColumn(0)
        w.m_AudioLayoutManager.SortByColumn(0)
        Assert.Equal({"Charlie", "Bravo", "Alpha"}, Titles(w))
        w.mnuRandomizeTracks.PerformClick()
        ' A shuffle has no fixed result, so the assert only checks that the three titles are still
        ' all there.
        Assert.Equal({"Alpha", "Bravo", "Charlie"}, Titles(w).OrderBy(Function(t) t).ToArray())
        Dim axp As String = Path.Combine(m_Folder, "order.axp")
        w.SaveCompilation(axp)
        ' In the saved file, the first line is skipped and every other line holds one track with
        ' its title in the third tab-separated field, in the list's current order.
        Assert.Equal(Titles(w), File.ReadAllLines(axp).Skip(1).Select(Function(l) l.Split(CChar(vbTab))(2)).ToArray())

        w.cmnuTracksSelectAll.PerformClick()
        Assert.Equal(3, w.olvTracks.SelectedIndices.Count)
        w.olvTracks.SelectedIndices.Clear()
        w.olvTracks.Items(1).Selected = True
        ' The titles to keep are taken before the removal, because the shuffle above makes the
        ' order unknown in advance.
        Dim kept As String() = {Titles(w)(0), Titles(w)(2)}
        w.tbMidRemove.PerformClick()
        Assert.Equal(kept, Titles(w))
        w.mnuClearCompilation.PerformClick()
        Assert.Empty(w.m_AudioLayoutManager.Tracks)
    End Sub

    <Fact>
    Public Sub AClickThatSelectsATrackOpensNoTitleEditorAndTheMenuOfARightClickActsOnTheTrackBeingEdited()
        Dim w As frmAudioCompilation = NewWindow()
        w.AddToCompilation({Wav("1.wav", 0.2, title:="Alpha"), Wav("2.wav", 0.2, title:="Bravo"), Wav("3.wav", 0.2, title:="Charlie")}, -1)
        w.olvTracks.SelectedIndices.Clear()
        ' Mono's list takes the mouse in a row control of its own, which selects the row and raises the list's events.
        Dim rows As Control = DirectCast(GetType(ListView).GetField("item_control", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(w.olvTracks), Control)
        ' Converts the top-left of the third row from list coordinates to the row control's
        ' coordinates, then moves 4 pixels in each direction so the point lies inside the row.
        Dim at As Point = w.olvTracks.Items(2).Bounds.Location - CType(rows.Location, Size) + New Size(4, 4)
        ' The list reads the pointer's position, the row control the message's.
        Cursor.Position = rows.PointToScreen(at)
        ' Sends a mouse message straight to the row control's WndProc; lParam carries y in the
        ' high 16 bits and x in the low 16 bits, the usual layout of a mouse position.
        Dim send = Sub(msg As Integer, button As Integer) GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(rows, {Message.Create(rows.Handle, msg, New IntPtr(button), New IntPtr(at.Y << 16 Or at.X))})
        Dim click = Sub()
                        ' One press with the left-button flag set, then a release with no button
                        ' flag: a single left click.
                        send(&H201, 1)
                        send(&H202, 0)
                    End Sub
        ' The first click only selects the row; a second click on the row that is already selected
        ' turns on label editing.
        click()
        Assert.Equal({2}, w.olvTracks.SelectedIndices.Cast(Of Integer)().ToArray())
        Assert.False(w.olvTracks.LabelEdit)
        click()
        Assert.True(w.olvTracks.LabelEdit)

        ' A right click of the X server beside the title editor, whose press and release Mono finds waiting
        ' together; in the menu it opens, Move Up, as the menu does it: the menu closes, then the item acts.
        Dim editorOpen As Boolean = True
        AddHandler w.cmnuTracks.Popup, Sub()
                                           ' Records whether the title editor is still visible at
                                           ' the moment the menu opens; the test expects it to be
                                           ' closed by then.
                                           editorOpen = rows.Controls.OfType(Of TextBox)().Any(Function(editor) editor.Visible)
                                           ' BeginInvoke runs the menu close and Move Up after the
                                           ' Popup handler has returned, which is the order in
                                           ' which a real menu acts.
                                           w.BeginInvoke(New MethodInvoker(Sub()
                                                                               GetType(ContextMenu).GetMethod("Hide", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(w.cmnuTracks, Nothing)
                                                                               w.cmnuTracksMoveUp.PerformClick()
                                                                           End Sub))
                                       End Sub
        Dim target As Point = rows.PointToScreen(at + New Size(150, 0))
        ' The right click is made through xdotool on the X server, which needs the tool installed
        ' and a display; the test waits for the tool to exit, then pumps 1 s.
        Diagnostics.Process.Start("xdotool", String.Format("mousemove {0} {1} click 3", target.X, target.Y)).WaitForExit()
        Pump(1000)
        Assert.False(editorOpen)
        ' Move Up acted on Charlie, the row being edited, which moves it from index 2 to index 1
        ' and leaves it selected there.
        Assert.Equal({"Alpha", "Charlie", "Bravo"}, Titles(w))
        Assert.Equal({1}, w.olvTracks.SelectedIndices.Cast(Of Integer)().ToArray())
    End Sub

    <Fact>
    Public Sub CtrlCInTheTrackListPutsTheTrackFilesOnTheClipboard()
        Dim w As frmAudioCompilation = NewWindow()
        Dim song As String = Wav("song.wav", 0.2)
        w.AddToCompilation({song}, -1)
        w.olvTracks.Items(0).Selected = True
        ' OnKeyDown is protected, so it is called through reflection to feed Ctrl+C straight to
        ' the track list.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(w.olvTracks, {New KeyEventArgs(Keys.Control Or Keys.C)})
        Assert.True(SafeClipboard.IsDataPresent(DataFormats.FileDrop))
        Assert.Equal({song}, SafeClipboard.GetData(DataFormats.FileDrop))
    End Sub

    <Fact>
    Public Sub PlayingATrackRunsTheClockAndPausesAndSeeks()
        Dim w As frmAudioCompilation = NewWindow()
        w.AddToCompilation({Wav("song.wav", 4, title:="Alpha", artist:="Ann")}, -1)
        w.cmnuTracksPlayTrack.PerformClick()
        Dim player As frmAudioPlayer = Application.OpenForms.OfType(Of frmAudioPlayer)().Single()
        Assert.True(player.Visible)
        Assert.Equal("Ann - Alpha", player.TextScroller.Texts)
        Pump(1300)
        ' After 1.3 s of pumping, the clock of the 4 s track is expected to lie between 1 and 2
        ' seconds.
        Assert.InRange(player.PositionTimer.CurrentTimeInSeconds, 1, 2)

        ' The play button toggles: this click pauses, and the progress value must stay the same
        ' through 600 ms of pumping; the next click resumes.
        player.cmdPlay.PerformClick()
        Dim paused As Integer = player.tbProgress.Value
        Pump(600)
        Assert.Equal(paused, player.tbProgress.Value)
        player.cmdPlay.PerformClick()
        ' According to the assert, a progress value of 40 seeks to between 3 and 4 seconds of the
        ' 4 s track.
        player.tbProgress.Value = 40
        Assert.InRange(player.PositionTimer.CurrentTimeInSeconds, 3, 4)
        player.StopAudio()
    End Sub

    <Fact>
    Public Sub ThePlayerGoesOnPastATrackThatCannotBeOpenedAndTakesDroppedFilesAsACopy()
        Dim w As frmAudioCompilation = NewWindow()
        Dim gone As String = Wav("two.wav", 1)
        w.AddToCompilation({Wav("one.wav", 0.3), gone, Wav("three.wav", 2, title:="Three", artist:="Ann")}, -1)
        ' two.wav is deleted after it has been added, so the player meets a track it cannot open.
        File.Delete(gone)
        For Each item As ListViewItem In w.olvTracks.Items
            item.Selected = True
        Next
        AnswerMessageBox(m_Messages)
        w.cmnuTracksPlayTrack.PerformClick()
        Dim player As frmAudioPlayer = Application.OpenForms.OfType(Of frmAudioPlayer)().Single()
        WaitFor(Function() player.TextScroller.Texts = "Ann - Three")
        Assert.Equal("Ann - Three", player.TextScroller.Texts)
        ' Exactly one message is expected, and it names the missing file.
        Assert.Contains("two.wav", m_Messages.Single())
        player.StopAudio()

        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {gone}), 0, 0, 0, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.None)
        GetType(Form).GetMethod("OnDragEnter", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(player, {drop})
        ' With both Copy and Move allowed, the player is expected to choose Copy for dropped
        ' files.
        Assert.Equal(DragDropEffects.Copy, drop.Effect)
    End Sub

    <Fact>
    Public Sub ASavedCompilationOpensAgainWithTracksAndCdText()
        Dim w As frmAudioCompilation = NewWindow()
        w.AddToCompilation({Mp3(), Wav("b.wav", 0.5, title:="Bravo")}, -1)
        w.m_AudioLayoutManager.Tracks(0).Title = "Renamed"
        w.m_AudioLayoutManager.CDTextTitle = "My Album"
        w.m_AudioLayoutManager.CDTextArtist = "Various"
        Dim axp As String = Path.Combine(m_Folder, "mix.axp")
        w.SaveCompilation(axp)
        w.Close()

        g_sAction = "OpenAudio"
        g_sActionFile = axp
        Dim opened As frmAudioCompilation = NewWindow()
        Assert.Equal({"Renamed", "Bravo"}, Titles(opened))
        Assert.Equal({"tiny.mp3", "b.wav"}, opened.m_AudioLayoutManager.Tracks.Select(Function(t) Path.GetFileName(t.FileName)).ToArray())
        Assert.Equal("My Album", opened.m_AudioLayoutManager.CDTextTitle)
        Assert.Equal("Various", opened.m_AudioLayoutManager.CDTextArtist)
        Assert.Equal("", g_sActionFile)
    End Sub

    <Fact>
    Public Sub DroppingFilesOnTheDropboxAddsTracks()
        Dim w As frmAudioCompilation = NewWindow()
        Using box As New frmAudioDropBox(Nothing, w, w.m_AudioLayoutManager)
            box.Show()
            Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {Wav("drop.wav", 3)}), 0, 10, 10, DragDropEffects.Copy, DragDropEffects.Copy)
            ' OnDragDrop is protected and is called through reflection; the drop box adds the
            ' track to the same layout manager as the window, so both size bars must end up equal.
            GetType(Form).GetMethod("OnDragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {drop})
            Assert.Single(w.m_AudioLayoutManager.Tracks)
            WaitFor(Function() box.Sizebar.BarValue > 2)
            Assert.Equal(w.Sizebar.BarValue, box.Sizebar.BarValue)
        End Using
    End Sub

    <Fact>
    Public Sub BurningWritesOnePcmTrackPerFileWithCdText()
        Dim r As Recorder = InsertCD()
        Dim stereo As String = Wav("a.wav", 2, title:="Alpha", artist:="Ann")
        Dim w As frmAudioCompilation = NewWindow()
        ' The second file is 1 s of mono at 22050 Hz with the title "Mono", so the burn must turn
        ' it into a CD track.
        w.AddToCompilation({stereo, Wav("m.wav", 1, 22050, 1, "Mono"), Mp3()}, -1)
        w.m_AudioLayoutManager.CDTextTitle = "My Album"
        BurnWhenShown()
        w.mnuBurnDisc.PerformClick()

        Dim tracks As List(Of TrackEntry) = r.Tracks
        Assert.Equal({"Alpha", "Mono", "Tiny"}, tracks.Select(Function(t) t.Title).ToArray())
        ' 2 s, 1 s and 0.18 s of CD audio in 2352-byte sectors of 1/75 s.
        Assert.Equal({150L, 75L, 14L}, tracks.Select(Function(t) t.Sectors).ToArray())
        Assert.Equal("Ann", tracks(0).Performer)
        Assert.Equal("My Album", r.DiscTitle)
        Assert.True(r.IsClosed)
        Dim source As Byte() = File.ReadAllBytes(stereo)
        ' The stereo WAV is already in CD format, so its last 352800 bytes (2 s × 44100 × 2 × 2)
        ' are its PCM data, and they must equal the burned track, which is exactly 150 sectors ×
        ' 2352 bytes.
        Assert.Equal(source.Skip(source.Length - 352800).ToArray(), File.ReadAllBytes(tracks(0).FilePath))
    End Sub

    <Fact>
    Public Sub CopyingAnAudioDiscRipsItsTracksAndBurnsThemToABlankDisc()
        Dim r As Recorder = InsertCD()
        Dim w As frmAudioCompilation = NewWindow()
        w.AddToCompilation({Wav("a.wav", 1.5, title:="Alpha", artist:="Singer 1"), Wav("b.wav", 1, title:="Bravo")}, -1)
        w.m_AudioLayoutManager.CDTextTitle = "Original"
        w.m_AudioLayoutManager.CDTextArtist = "Source Artist"
        BurnWhenShown()
        w.mnuBurnDisc.PerformClick()
        ' The bytes of the first disc's tracks are kept to compare them with the copy made later.
        Dim first As Byte()() = r.Tracks.Select(Function(t) File.ReadAllBytes(t.FilePath)).ToArray()

        Dim copy As frmAudioCompilation = NewWindow()
        AnswerMessageBox(m_Messages)
        ' The written disc leaves the recorder before the copy is burned.
        BurnWhenShown(Sub() Directory.Move(Path.Combine(r.Folder, "disc"), Path.Combine(m_Folder, "first")))
        copy.CopyAudioDisc()
        Assert.Equal({"Alpha", "Bravo"}, r.Tracks.Select(Function(t) t.Title).ToArray())
        Assert.Equal(first, r.Tracks.Select(Function(t) File.ReadAllBytes(t.FilePath)).ToArray())
        Assert.Equal("Original", r.DiscTitle)
        Assert.Equal("Source Artist", r.DiscPerformer)
    End Sub

    <Fact>
    Public Sub CancellingTheRipAddsNoTracksAndBurnsNothing()
        Dim r As Recorder = InsertCD()
        ' Writes a 300-sector track (2352 × 300 bytes, 4 s) to rip, so the rip runs long enough to
        ' be cancelled.
        r.WriteSession({New WriteTrack(New MemoryStream(New Byte(2352 * 300 - 1) {}), True, "Long")}, True, False)
        Dim w As frmAudioCompilation = NewWindow()
        ' The first progress report of the converter clicks Cancel on the rip window; the handler
        ' is removed in Finally so later tests are not affected by it.
        Dim cancel As ComponentModel.ProgressChangedEventHandler =
            Sub(sender, e) Application.OpenForms.OfType(Of frmAudioCDCDAGrab)().Single().cmdCancel.PerformClick()
        AddHandler AudioConverter.ProgressChanged, cancel
        Try
            w.CopyAudioDisc()
        Finally
            RemoveHandler AudioConverter.ProgressChanged, cancel
        End Try
        Assert.Empty(w.m_AudioLayoutManager.Tracks)
        Assert.Empty(Application.OpenForms.OfType(Of frmAudioBurn)())
        ' The cancelled rip must leave no Track01 files in the rip folder.
        Assert.Empty(Directory.GetFiles(ApplicationSettings.GetTempRipPath(), "Track01*"))
    End Sub

    <Fact>
    Public Sub ACompilationLongerThanTheDiscIsRefused()
        Dim r As Recorder = InsertCD()
        ' Five times 17 minutes: 85 minutes against 80 on the disc.
        Dim part As String = Wav("long.wav", 17 * 60, 4000, 1)
        Dim w As frmAudioCompilation = NewWindow()
        w.AddToCompilation(Enumerable.Repeat(part, 5).ToArray(), -1)
        AnswerMessageBox(m_Messages)
        BurnWhenShown()
        w.mnuBurnDisc.PerformClick()
        ' The only message expected is the refusal, and the disc must stay blank.
        Assert.Single(m_Messages)
        Assert.True(r.IsBlank)
    End Sub

End Class
