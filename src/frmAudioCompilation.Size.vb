' Builds the audio compilation window: it localizes every menu and toolbar caption, restores the
' drive, explorer, layout and audio player from saved settings, and keeps the status bar and size
' bar in step with the disc in the chosen recorder. Size updates start on the UI thread in
' BeginRecalcCompilationSize, move to a pool thread that may re-read the disc, and come back
' through BeginInvoke to AfterRecalcCompilationSize or ErrorRecalcCompilationSize, then always to
' FinishRecalcCompilationSize. The selected drive is kept in mDevice, which the drive combo,
' media-change notifications and the size refresh all share.
Option Explicit On
Imports CDBurnerXP
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Utility
Imports CDBurnerXP.Burning
Imports CDBurnerXP.IO
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports RocketDivision.StarBurnX
Imports LogicNP.FileViewControl
Partial Public Class frmAudioCompilation
    Inherits BaseForm

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Returns before any settings, audio or drive code runs, so the designer never touches
        ' live devices or saved state.
        If DesignMode Then Return

        'Text for controls
        mnuFile.Text = RM.GetString("&File")
        mnuOpen.Text = RM.GetString("Open...")
        mnuSave.Text = RM.GetString("Save")
        mnuSaveAs.Text = RM.GetString("Save As...")
        mnuImportFrom.Text = RM.GetString("Import fro&m")

        mnuPlaylist.Text = RM.GetString("&Playlist...")
        mnuCueSheet.Text = RM.GetString("&Cue sheet...")
        mnuAudioDisc.Text = RM.GetString("&Audio CD...")

        mnuPrintCover.Text = RM.GetString("Print Cover...")
        mnuPrintTrackList.Text = RM.GetString("Pri&nt track list...")
        mnuPrintTrackListPreview.Text = RM.GetString("Print track list pre&view...")

        mnuOptions.Text = RM.GetString("Op&tions")
        mnuExit.Text = RM.GetString("E&xit")

        mnuEdit.Text = RM.GetString("Edit")
        mnuClearCompilation.Text = RM.GetString("&Clear compilation")

        mnuRecorder.Text = RM.GetString("Recorder")
        mnuEject.Text = RM.GetString("Eject Disc")
        mnuCloseTray.Text = RM.GetString("Close Tray")
        mnuDiscInfo.Text = RM.GetString("Disc &information")
        mnuEraseDisc.Text = RM.GetString("Erase Disc...")
        mnuBurnDisc.Text = RM.GetString("Burn Disc...")

        mnuView.Text = RM.GetString("&View")
        mnuDisc.Text = RM.GetString("D&isc")
        mnuRecorderInfo.Text = RM.GetString("Device &information")
        mnuAudioPlayer.Text = RM.GetString("&Audio player")
        mnuExplorer.Text = RM.GetString("E&xplorer panel")
        mnuTile.Text = RM.GetString("&Tile")
        mnuDropBox.Text = RM.GetString("Show &dropbox")
        mnuTileHorizontal.Text = RM.GetString("&Horizontal")
        mnuTileVertical.Text = RM.GetString("&Vertical")

        mnuHelpOnLine.Text = RM.GetString("&Online help")
        mnuCheckVersion.Text = RM.GetString("&Check for new version")
        mnuWeb.Text = RM.GetString("CDBurnerXP on the &web")
        mnuAbout.Text = RM.GetString("&About CDBurnerXP")

        mnuHelp.Text = RM.GetString("Help")
        mnuClose.Text = RM.GetString("Close")

        tbMidBurn.Text = RM.GetString("Burn")
        tbMidErase.Text = RM.GetString("Erase")
        tbMidClear.Text = RM.GetString("Clear")

        tbMidAdd.Text = RM.GetString("Add")
        tbMidRemove.Text = RM.GetString("Re&move")
        Sizebar.WarningText = RM.GetString("Data exceeds the size of the media")
        Sizebar.UnitText = RM.GetString("MB")

        cmnuProperties.Text = RM.GetString("Pr&operties")
        mnuCDText.Text = RM.GetString("&CD-Text")

        cmnuTracksMoveUp.Text = RM.GetString("Move Up")
        cmnuTracksMoveDown.Text = RM.GetString("Move Down")
        cmnuTracksRemoveSelected.Text = RM.GetString("&Remove")
        cmnuTracksPaste.Text = RM.GetString("&Paste")
        cmnuTracksSelectAll.Text = RM.GetString("Select All")
        cmnuTracksPlayTrack.Text = RM.GetString("Play Track")

        mnuAddFiles.Text = RM.GetString("Add files...")
        mnuAddFolder.Text = RM.GetString("Add f&older...")
        mnuInvertSelection.Text = RM.GetString("Invert &selection")
        mnuFileFilter.Text = RM.GetString("&Filter files...")
        mnuSelectAll.Text = RM.GetString("Select &all")

        mnuReportDrive.Text = RM.GetString("Report Working Drive...")
        mnuRandomizeTracks.Text = RM.GetString("&Randomize tracks")
        cmnuRandomizeTracks.Text = RM.GetString("&Randomize tracks")

        mnuIdentifyOnline.Text = RM.GetString("I&dentify song using online database...")
        mnuIdentifyAudioTracksOnline.Text = RM.GetString("I&dentify song using online database...")

        tbLblCopies.Text = RM.GetString("&Number of copies:")

        lblDrivePic.ToolTipText = RM.GetString("Target device for the burning process")
        cboDrives.ToolTipText = RM.GetString("Target device for the burning process")

        'disable online mnus
        mnuIdentifyOnline.Visible = False
        mnuIdentifyAudioTracksOnline.Visible = False


        'context menu
        cmnuSizebarForceDiscType.Text = RM.GetString("Select Media Size")
        cmnuSizebarRefreshDisc.Text = RM.GetString("Refresh Disc")
        cmnuSizebarAutoDetect.Text = RM.GetString("&Automatically detect media size")
        ' The media-size menu shows each fixed CD type with its minutes and its byte size,
        ' formatted from the DiscType capacity.
        cmnuSizebarCD90.Text = String.Format(RM.GetString("CD {0}min ({1})"), "90", FormatFileSize.Format(DiscType.CD90.SizeInBytes))
        cmnuSizebarCD80.Text = String.Format(RM.GetString("CD {0}min ({1})"), "80", FormatFileSize.Format(DiscType.CD80.SizeInBytes))
        cmnuSizebarCD74.Text = String.Format(RM.GetString("CD {0}min ({1})"), "74", FormatFileSize.Format(DiscType.CD74.SizeInBytes))
        cmnuSizebarCD63.Text = String.Format(RM.GetString("CD {0}min ({1})"), "63", FormatFileSize.Format(DiscType.CD63.SizeInBytes))
        cmnuSizebarCD21.Text = String.Format(RM.GetString("CD {0}min ({1})"), "21", FormatFileSize.Format(DiscType.CD21.SizeInBytes))

        ' Publishes this form through the shared AudioInstance reference before the rest of the
        ' setup runs.
        AudioInstance = Me

        ' When the audio library cannot start, playback is removed: the play item and its
        ' separator are hidden, the player menu item is taken out of View and the player window is
        ' hidden, and m_NoAudioDevice blocks later attempts to show it.
        If Not BurningEngine.InitialiseBass() Then
            m_NoAudioDevice = True
            cmnuTracksPlayTrack.Visible = False
            cmnuTracksSep3.Visible = False
            mnuView.MenuItems.Remove(mnuAudioPlayer)
            m_AudioPlayer.Hide()
        End If

        'set the last used drive
        AddHandler cboDrives.DeviceSelect.SelectedIndexChanged, AddressOf cboDrives_SelectedIndexChanged
        ' The handler is called once by hand with Nothing arguments so mDevice is set from the
        ' combo's current selection before the saved drive letter is applied; applying that letter
        ' can then raise the event again through the handler attached above.
        cboDrives_SelectedIndexChanged(Nothing, Nothing)
        cboDrives.DeviceSelect.SelectedDeviceLetter = ApplicationSettings.AudioLastDeviceUsed

        'Inizialize Audio browser
        If ApplicationSettings.UseFastFolderSynchronisation Then
            dirSelect.FastModeSynchronization = True
        End If
        ' Dialogs are turned off only while the saved explorer path is applied, so a missing or
        ' unreadable folder does not pop up a message box at start-up; Finally turns them back on
        ' even if setting the folder throws.
        Try
            dirSelect.ShowUIDialogs = False
            filSelect.CurrentFolder = ApplicationSettings.AudioExplorerPath
        Finally
            dirSelect.ShowUIDialogs = True
        End Try
        dirSelect.FastModeSynchronization = False

        filSelect.ViewStyle = ApplicationSettings.AudioExplorerViewStyle

        'tile vertical and audioplayer
        mnuAudioPlayer.Checked = ApplicationSettings.AudioShowPlayer

        ' PerformClick runs the same toggle handlers a user click would, so the saved layout is
        ' applied through the normal code path rather than by setting controls directly.
        If ApplicationSettings.AudioTileVertical Then
            mnuTileVertical.PerformClick()
        End If
        If Not ApplicationSettings.AudioExplorer Then
            mnuExplorer.PerformClick()
        End If

        'clear ripping temp directory
        If Directory.Exists(ApplicationSettings.GetTempRipPath) Then
            'delete temp stuff
            Try
                ' Leftover ripped files from an earlier session are removed; an IOException, for
                ' example from a file still in use, is ignored so start-up continues.
                PathEx.TryDeleteFiles(Directory.GetFiles(ApplicationSettings.GetTempRipPath))
            Catch ex As IOException

            End Try
        End If

        'Net!
        If Not Net.AutoUpdate.IsOnlineUpdateAllowed Then
            mnuCheckVersion.Visible = False
            mnuSep5.Visible = False
        End If

        ' The base OnLoad is called only after all controls are set up, and before the player is
        ' shown, so the player window is shown with this form as its owner.
        MyBase.OnLoad(e)

        If ApplicationSettings.AudioShowPlayer And Not m_NoAudioDevice Then
            m_AudioPlayer.MyMenuItem = mnuAudioPlayer
            m_AudioPlayer.Show(Me)
            'restore size
            If Not ApplicationSettings.AudioPlayerSize = Size.Empty Then
                m_AudioPlayer.Size = ApplicationSettings.AudioPlayerSize
            End If
            ' An empty saved position means none was stored; the player is then placed 20 pixels
            ' in from the right and top edges of the form, for example Right 1000 and width 300
            ' give Left 680.
            If ApplicationSettings.AudioPlayerPos = Point.Empty Then
                'default pos: right side of the window
                m_AudioPlayer.Left = Bounds.Right - m_AudioPlayer.Width - 20
                m_AudioPlayer.Top = Bounds.Top + 20
            Else
                m_AudioPlayer.Location = ApplicationSettings.AudioPlayerPos
            End If
        End If

        ' Splitters are laid out last, after the tile and explorer settings above have changed the
        ' panels.
        AdjustSplitters()

    End Sub

    ''' <summary>
    ''' Shows the rip dialog modally and hands back the paths it produced; the dialog is disposed
    ''' only after RippedPaths has been read.
    ''' </summary>
    Private Function RipAudioTracks(ByVal paths() As String) As String()
        Using rip As New frmAudioCDCDAGrab(paths)
            rip.ShowDialog(MsgBoxOwner)
            Return rip.RippedPaths
        End Using

    End Function

    ''' <summary>
    ''' Opens the compilation file passed in through the shared action globals, then clears both so
    ''' a later form load does not open it again.
    ''' </summary>
    Protected Overrides Sub OnLoaded(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadCompilation(g_sActionFile)
        g_sAction = ""
        g_sActionFile = ""
    End Sub

    ''' <summary>
    ''' A media change in the watched drive forces a full disc re-read before the size display is
    ''' rebuilt.
    ''' </summary>
    Protected Overrides Sub OnMediaChanged(ByVal VolumeLabel As String)
        BeginRecalcCompilationSize(True)
    End Sub

    ''' <summary>
    ''' Toolbar buttons are routed by their Tag string to the matching menu item, so toolbar and
    ''' menu share one set of handlers; items without a Tag or with an unknown Tag do nothing.
    ''' </summary>
    Private Sub MainToolbarClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        'no Tag set? exit
        If e.ClickedItem.Tag Is Nothing Then Return

        Select Case e.ClickedItem.Tag.ToString
            Case "Open" : mnuOpen.PerformClick()
            Case "Save" : mnuSave.PerformClick()
            Case "SaveAs" : mnuSaveAs.PerformClick()
            Case "Print" : mnuPrintCover.PerformClick()
            Case "Erase" : mnuEraseDisc.PerformClick()
            Case "Burn" : mnuBurnDisc.PerformClick()
            Case "Dropbox" : mnuDropBox.PerformClick()
            Case "DiscInfo" : mnuDiscInfo.PerformClick()
            Case "RecorderInfo" : mnuRecorderInfo.PerformClick()
            Case "Eject" : mnuEject.PerformClick()
            Case "CloseTray" : mnuCloseTray.PerformClick()
        End Select
    End Sub


    ''' <summary>
    ''' Does the cheap work on the UI thread (track count and total play time) and queues the disc
    ''' query to the thread pool. With refreshDisc the disc and remaining-size labels are hidden and
    ''' an updating indicator is shown until FinishRecalcCompilationSize restores them.
    ''' </summary>
    Private Sub BeginRecalcCompilationSize(ByVal refreshDisc As Boolean)
        If mDevice Is Nothing Then Return
        If refreshDisc Then
            sbRemaining.Visible = False
            tsUpdatingDisc.Visible = True
            sbDisc.ImageIndex = 0
            sbDisc.Text = String.Empty
            sbDisc.BorderSides = ToolStripStatusLabelBorderSides.None
            sbTracksTime.BorderSides = ToolStripStatusLabelBorderSides.Left
        End If

        'timespan
        Dim totalLength As TimeSpan = m_AudioLayoutManager.GetTotalLength(True)
        ' TimeSpanSeconds is applied to the total before it is printed in the status text.
        Dim wholePlayTime As TimeSpan = TimeSpanSeconds(totalLength)

        sbTracksTime.Text = FormatTranslation("Audio CD: {0} tracks, {1} play time", m_AudioLayoutManager.Tracks.Length, wholePlayTime.ToString)
        ' The device and flag are packed into an object array because a pool work item takes one
        ' state argument; RecalcCompilationSize unpacks them in the same order.
        ThreadPool.QueueUserWorkItem(AddressOf RecalcCompilationSize, New Object() {mDevice, refreshDisc})
    End Sub

    Private Delegate Sub ErrorRecalcCompilationSizeDelegate(ByVal drive As Drive, ByVal ex As COMException)

    ''' <summary>
    ''' Runs on a pool thread. Re-reading disc info can be slow, so it happens here; all control
    ''' updates are posted back with BeginInvoke. Posted calls run in order, so the result or error
    ''' handler always runs before FinishRecalcCompilationSize.
    ''' </summary>
    Private Sub RecalcCompilationSize(ByVal params As Object)
        Dim device As Drive = DirectCast(DirectCast(params, Object())(0), Drive)
        Dim refreshDisc As Boolean = CBool(DirectCast(params, Object())(1))
        If device Is Nothing Then Return
        Try
            If refreshDisc Then
                device.DiscInfo.Refresh()
            End If 'detect media changes
            ' The success handler is queued only when the refresh did not throw.
            BeginInvoke(New ParameterizedThreadStart(AddressOf AfterRecalcCompilationSize), New Object() {device})
        Catch ex As InvalidOperationException

        Catch ex As COMException
            Try
                BeginInvoke(New ErrorRecalcCompilationSizeDelegate(AddressOf ErrorRecalcCompilationSize), New Object() {device, ex})
            Catch invokeEx As InvalidOperationException

            End Try
        Finally
            ' Finish is queued in every case, so the updating indicator is hidden even after an
            ' error.
            Try
                BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf FinishRecalcCompilationSize))
            Catch ex As InvalidOperationException

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Shows the no-disc state with the 80-minute fallback capacity, then passes the exception to
    ''' the shared error handler; if that handler reports it could not deal with the error, the
    ''' exception is thrown again on the UI thread.
    ''' </summary>
    Public Sub ErrorRecalcCompilationSize(ByVal drive As Drive, ByVal ex As COMException)
        sbDisc.Text = RM.GetString("No Disc")
        sbDisc.ImageIndex = 1
        Sizebar.OverDiscValue = 4800
        Sizebar.AdditionalWarningText = String.Format(RM.GetString("No usable disc present, assuming disc with {0} minutes capacity"), 80)

        If Not HandleStarBurnError(Me, ex, drive) Then
            'could not be handled, re-throw
            Throw ex
        End If
    End Sub

    ''' <summary>
    ''' Builds the disc label and size bar from the refreshed disc info. Sector counts are divided
    ''' by 75, the audio CD rate of sectors per second, so bar values are in seconds like BarValue;
    ''' 4800 seconds matches the 80 minutes in the fallback message.
    ''' </summary>
    Public Sub AfterRecalcCompilationSize(ByVal device As Drive)
        Try
            Dim discType As String = String.Empty
            Dim usedSize As Single
            discType = BurningEngine.GetDiscDescription(device.DiscInfo.DiscType)
            usedSize = device.DiscInfo.UsedSize / 75
            Dim assuming As String = String.Format(RM.GetString("No usable disc present, assuming disc with {0} minutes capacity"), 80)

            'add CD/DVD type
            If device.DiscInfo.DiscType <> 0 AndAlso device.LastErrorCode <> STARBURN_RESULT_CODES.STARBURN_ERROR_UNSUPPORTED_MEDIUM Then
                ' A completed disc cannot take more audio, so the bar treats it as an empty
                ' 80-minute disc and shows the assumption text.
                If device.DiscInfo.Status = STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Complete Then
                    Sizebar.OverDiscValue = 4800
                    usedSize = 0
                    Sizebar.AdditionalWarningText = assuming
                Else
                    Sizebar.AdditionalWarningText = String.Empty
                    ' Capacity is used plus available sectors in seconds, for example 22500 +
                    ' 337500 = 360000 sectors gives 4800.
                    Sizebar.OverDiscValue = (device.DiscInfo.UsedSize + device.DiscInfo.AvailableSize) / 75
                End If

                Dim timeUsed As TimeSpan = DiscInfoExtensions.GetAudioDuration(device.DiscInfo, device.DiscInfo.UsedSize)
                Dim wholeTimeUsed As TimeSpan = TimeSpanSeconds(timeUsed)
                Dim bytesUsed As Long = FormatFileSize.BlocksToAudioBytes(device.DiscInfo.UsedSize)
                ' A disc with no used audio bytes is labelled Empty; otherwise the label adds used
                ' time and size.
                If bytesUsed = 0 Then
                    discType &= " (" & RM.GetString("Empty") & ")"
                Else
                    discType &= String.Format(" " & RM.GetString("(Used: {0} / {1})"), wholeTimeUsed.ToString, FormatFileSize.Format(bytesUsed))
                End If
                sbDisc.Text = discType
            Else
                sbDisc.Text = RM.GetString("No Disc")
                sbDisc.ImageIndex = 1
                Sizebar.OverDiscValue = 4800
                Sizebar.AdditionalWarningText = assuming
            End If

            'if forcemedia is used...
            If m_ForceMedia > 0 Then
                Sizebar.AdditionalWarningText = String.Empty
                Sizebar.OverDiscValue = m_ForceMedia
            End If
            ' MaxValue is set 100 past the capacity, so with 4800 the bar scale ends at 4900,
            ' leaving room to draw an overfilled compilation.
            Sizebar.MaxValue = Sizebar.OverDiscValue + 100

            'Tracks Total
            Dim timeTracks As TimeSpan = m_AudioLayoutManager.GetTotalLength(True)
            Sizebar.NumberOfTracks = m_AudioLayoutManager.Tracks.Length
            Sizebar.DurationArray = m_AudioLayoutManager.TrackTimes
            Sizebar.BarValue = timeTracks.TotalSeconds
            'if erase...
            Sizebar.OnDiscValue = usedSize
            Sizebar.UpdateSizeBar()

            '//recalc Bar remaining size
            Dim remainingBytes As Long
            Dim availableTime As TimeSpan = DiscInfoExtensions.GetAudioDuration(device.DiscInfo, device.DiscInfo.AvailableSize)
            Dim freeTime As TimeSpan
            ' With no disc type there is no free space to compute, so N/A is shown.
            If device.DiscInfo.DiscType = 0 Then
                sbRemaining.Text = RM.GetString("Remaining Size: N/A")
            Else
                ' Free time is rounded to whole seconds with CInt, which rounds halves to even:
                ' 60:00 free minus 45:30.4 of tracks gives 869.6, which becomes 870 seconds, shown
                ' as 00:14:30. It goes negative when the tracks are longer than the free space.
                freeTime = TimeSpan.FromSeconds(CInt((availableTime - timeTracks).TotalSeconds))

                remainingBytes = FormatFileSize.SecondsToBytes(CInt(freeTime.TotalSeconds))
                sbRemaining.Text = FormatTranslation("Remaining Size: {0} ({1}MB)", freeTime.ToString, (remainingBytes / 1024 / 1024).ToString("0.00"))
            End If

            ' The size bar's accessible description combines the disc label with the
            ' remaining-size text, for screen readers.
            If String.IsNullOrEmpty(sbRemaining.Text) Then
                Sizebar.AccessibleDescription = discType.Trim
            Else
                Sizebar.AccessibleDescription = discType.Trim & ", " & sbRemaining.Text
            End If

        Catch ex As COMException
            ErrorRecalcCompilationSize(device, ex)
        End Try
    End Sub

    Public Sub FinishRecalcCompilationSize()
        ' Only undoes what a refresh started: the labels are restored just when the updating
        ' indicator is still visible, so calls without refreshDisc change nothing here.
        If tsUpdatingDisc.Visible Then
            tsUpdatingDisc.Visible = False
            sbDisc.Visible = True
            sbDisc.BorderSides = ToolStripStatusLabelBorderSides.Right
            sbRemaining.Visible = True
            sbTracksTime.BorderSides = ToolStripStatusLabelBorderSides.Right
        End If
    End Sub


    'FolderViewDragDrop & FolderViewDragOver event handler to avoid system changes
    Private Sub PreventSystemChanges(ByVal sender As Object, ByVal e As LogicNP.FolderViewControl.FolderViewDragDropEventArgs) Handles dirSelect.FolderViewDragDrop
        ' When the setting is on, dropping on the folder tree does not run the shell's own copy or
        ' move.
        e.DoDefaultShellDropAction = Not ApplicationSettings.PreventDefaultDragDrop
    End Sub
    Private Sub PreventSystemChanges(ByVal sender As Object, ByVal e As LogicNP.FolderViewControl.FolderViewDragOverEventArgs) Handles dirSelect.FolderViewDragOver
        ' Drag-over shows no drop effect under the same setting, so the user sees the drop is
        ' refused.
        If ApplicationSettings.PreventDefaultDragDrop Then
            e.Effects = DragDropEffects.None
        End If
    End Sub

    Private Sub cboDrives_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' An empty selection keeps the previous mDevice instead of clearing it.
        If cboDrives.DeviceSelect.SelectedDevice Is Nothing Then Return
        mDevice = cboDrives.DeviceSelect.SelectedDevice
        If mDevice IsNot Nothing Then
            ' Points the media notifier at the newly chosen drive's letter and enables it, then
            ' refreshes the disc display for that drive.
            MediaNotifier.DriveLetter = mDevice.DriveInfo.Letter
            MediaNotifier.Enabled = True
            BeginRecalcCompilationSize(True)
        End If
    End Sub

    ''' <summary>
    ''' Reorders the tracks through the layout manager.
    ''' </summary>
    Private Sub mnuRandomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_AudioLayoutManager.RandomizeTracks()
    End Sub


    Private Sub mnuExplorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExplorer.Click
        ' Toggles on the item's checked state: hiding the explorer collapses its panel and
        ' disables Tile, since tiling needs both panels.
        If mnuExplorer.Checked Then
            mnuExplorer.Checked = False
            splVertical.Panel1Collapsed = True
            mnuTile.Enabled = False
        Else
            mnuExplorer.Checked = True
            splVertical.Panel1Collapsed = False
            mnuTile.Enabled = True
        End If
    End Sub

    'menu
    Private Sub mnuAudioPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAudioPlayer.Click
        ' Unchecking always hides the player; checking does nothing when no audio device was found
        ' at load time.
        If mnuAudioPlayer.Checked Then
            mnuAudioPlayer.Checked = False
            m_AudioPlayer.Hide()
        Else
            If Not m_NoAudioDevice Then
                ShowAudioPlayer()
            Else
                Return
            End If
        End If
    End Sub
    Private Sub mnuTileHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only changes the layout when the orientation actually differs, so clicking the current
        ' tiling again does not rerun AdjustSplitters.
        If splVertical.Orientation = Orientation.Vertical Then
            splVertical.Orientation = Orientation.Horizontal
            AdjustSplitters()
        End If
    End Sub
    Private Sub mnuTileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If splVertical.Orientation = Orientation.Horizontal Then
            splVertical.Orientation = Orientation.Vertical
            AdjustSplitters()
        End If
    End Sub


    ''' <summary>
    ''' Checks the menu item and links it to the player before showing it; Show is skipped when the
    ''' player is already visible, so calling this twice is harmless.
    ''' </summary>
    Private Sub ShowAudioPlayer()
        Me.mnuAudioPlayer.Checked = True
        m_AudioPlayer.MyMenuItem = mnuAudioPlayer
        If Not m_AudioPlayer.Visible Then m_AudioPlayer.Show(Me)
    End Sub

End Class
