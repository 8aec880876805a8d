Imports System.IO
Imports System.Runtime.InteropServices
Imports RocketDivision.StarBurnX
Imports CDBurnerXP
Imports CDBurnerXP.Burning
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Windows.Forms

''' <summary>
''' Copies a data disc: the data track of the source disc is read into a temporary image, which is then
''' written to the disc in the target recorder. When source and target are the same recorder, the user
''' swaps the discs in between.
''' </summary>
Public Class frmCDDVDCopy
    ''' <summary>
    ''' Created once per window and reused for every copy: its progress events are wired in the
    ''' constructor, and its LastErrorCode is read by CopyFinished and HandleError.
    ''' </summary>
    Private m_DataBurner As ImageBurner
    ''' <summary>
    ''' Set from the source list on each start click; SameRecorder and the reader thread use it, so
    ''' neither may run before a start.
    ''' </summary>
    Private m_SourceDevice As Drive
    ''' <summary>
    ''' Empty between copies. A start gives it a fresh temporary path, and CopyFinished deletes that
    ''' file and empties it again.
    ''' </summary>
    Private m_ImageFile As String = ""

    ''' <summary>A drive given preselects the source; Nothing keeps the first recorder of the list.</summary>
    Public Sub New(ByVal sourceDrive As Drive)
        InitializeComponent()

        ' Enter starts the copy and Esc goes to the cancel handling, which asks first while a copy
        ' runs.
        Me.AcceptButton = Me.cmdStartBurn
        Me.CancelButton = Me.cmdCancel

        ' Without a drive given, the source list keeps its own default selection.
        If sourceDrive IsNot Nothing Then cboSource.SelectedDevice = sourceDrive
        m_DataBurner = New ImageBurner()
        ' Both handlers only queue the display work with BeginInvoke, so the burner may raise
        ' these events from the writer thread.
        AddHandler m_DataBurner.Progress, AddressOf DataBurner_Progress
        AddHandler m_DataBurner.VerifyProgress, AddressOf DataBurner_VerifyProgress
    End Sub

    ''' <summary>
    ''' The target is whatever recorder the speed selector shows. The speed list therefore always
    ''' belongs to the drive that is written.
    ''' </summary>
    Protected Overrides ReadOnly Property StarBurnDevice() As Drive
        Get
            Return cdbBS.DeviceSelect.SelectedDevice
        End Get
    End Property

    Private Sub frmCDDVDCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetTitle(RM.GetString("Copy Disc"))
        lblSource.Text = RM.GetString("&Source device:")
        lblTargetDevice.Text = RM.GetString("&Target device:")
        cdbBS.BurnSpeedLabel = RM.GetString("Burning Speed:")
        sepSettings.Text = RM.GetString("Copy Options")
        chkVerify.Text = RM.GetString("Verify Data After Burn")
        chkEject.Text = RM.GetString("Eject Disc After Burn")
        tabBurnOptions.Text = RM.GetString("Copy Options")
        tabBurnProgress.Text = RM.GetString("Copy Progress")
        cmdStartBurn.Text = RM.GetString("Copy Disc")
        cmdCancel.Text = RM.GetString("Cancel")
        lblStatus.Text = RM.GetString("Status: Idle")
        ' The elapsed time starts blank and the remaining time starts as "-" until the first
        ' progress report.
        lblTime.Text = String.Format(RM.GetString("Time Elapsed (hh:mm:ss): {0}"), "")
        lblRemaining.Text = String.Format(RM.GetString("Time Remaining (hh:mm:ss): {0}"), "-")

        ' A disc changing in the target recorder must not be imported by a data window meanwhile.
        m_AutoImportEnabled = False

        ' Frame 0 is the still picture shown while idle.
        Animation.ImageList = MainToolStrip.Animations
        Animation.ShowFrame(0)
        ' The verify, eject and speed choices start from the data burning settings.
        chkVerify.Checked = ApplicationSettings.DataBurnVerify
        chkEject.Checked = ApplicationSettings.IsoEjectDisc
        cdbBS.SetLastWriteSpeed = ApplicationSettings.LastDataBurnSpeed
        ActivateControls(True)
    End Sub

    Protected Overrides Sub ActivateControls(ByVal enable As Boolean)
        MyBase.ActivateControls(enable)
        cboSource.Enabled = enable
        cdbBS.Enabled = enable
        chkVerify.Enabled = enable
    End Sub

    ''' <summary>
    ''' Drives are compared by letter, so source E: and target E: mean a single recorder, and the
    ''' user must swap discs between reading and writing. Both devices must already be set.
    ''' </summary>
    Private ReadOnly Property SameRecorder() As Boolean
        Get
            Return m_SourceDevice.DriveInfo.Letter = StarBurnDevice.DriveInfo.Letter
        End Get
    End Property

#Region "Reading the source disc"

    Protected Overrides Sub OnStartBurnClick(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.OnStartBurnClick(sender, e)
        m_SourceDevice = cboSource.SelectedDevice
        ' Both a source and a target are needed, and a missing one stops the start with the same
        ' message.
        If m_SourceDevice Is Nothing OrElse StarBurnDevice Is Nothing Then
            CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("No Compatible Drives"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' The last data track holds the disc's whole file system.
        Dim track As VirtualRecorder.TrackEntry = Nothing
        ' Only a drive reporting Ready is asked for its tracks. Any other state leaves track as
        ' Nothing and gives the no-disc message.
        If m_SourceDevice.State = STARBURN_DRIVE_STATE.STARBURN_DRIVE_STATE_Ready Then
            ' For example, with audio track 1 and data track 2, track 2 is read. If every track is
            ' audio, the result is Nothing.
            track = m_SourceDevice.Recorder.Tracks.LastOrDefault(Function(t) Not t.IsAudio)
        End If
        If track Is Nothing Then
            CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("The source drive holds no disc with data. Please insert the disc to copy."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' With two recorders the target disc is checked now, so that a wrong disc is found before reading.
        If Not SameRecorder AndAlso Not CheckTargetDisc(track.Sectors * VirtualRecorder.Recorder.DataSectorSize) Then Return

        ' The total time in the success message runs from here to the last progress report.
        m_StartTime = Now
        tmrElapsed.Enabled = True
        PrepareUiForWork()
        ' The status stays Burning all through reading. CopyFinished treats Burning as "writing
        ' never began", so a failed or refused read shows no success.
        m_Status = Status.Burning
        lvwStatus.AddItem(LogListView.LogType.Info, String.Format(RM.GetString("Reading the disc in drive {0}:"), m_SourceDevice.DriveInfo.Letter))
        ' A GUID in "N" format gives 32 hex digits without hyphens, so parallel copies never share
        ' a temporary image.
        m_ImageFile = Path.Combine(Path.GetTempPath(), "CDBurnerXP-copy-" & Guid.NewGuid().ToString("N") & ".iso")
        Dim reader As New Threading.Thread(AddressOf ReadSourceThread)
        ' The track number goes to the thread boxed as Object, and ReadSourceThread converts it
        ' back with CInt.
        reader.Start(track.Number)
    End Sub

    Private Function CheckTargetDisc(ByVal bytes As Long) As Boolean
        ' The copy stops when this returns False. The byte count is the space the image needs on
        ' the target disc.
        Return CheckDisc.Show(Me, StarBurnDevice, CheckDisc.DiscFeature.DataCDAndDisc, CheckDisc.DiscType.DataCDAndDVDDisc, bytes, False, False, True)
    End Function

    ''' <summary>
    ''' Runs on its own thread and never touches controls directly. Progress and the final result
    ''' reach the UI thread through BeginInvoke.
    ''' </summary>
    Private Sub ReadSourceThread(ByVal trackNumber As Object)
        Dim failure As Exception = Nothing
        Try
            HandleBurnProcessStarted()
            Using source As Stream = m_SourceDevice.Recorder.OpenTrack(CInt(trackNumber)),
                  target As New FileStream(m_ImageFile, FileMode.Create, FileAccess.Write)
                ' The upper bound 1048575 makes a buffer of 1 MiB, so a cancel takes effect within
                ' one such read.
                Dim buffer(1048575) As Byte
                ' The floor of 1 prevents a division by zero in the percent calculation when the
                ' track reports length 0.
                Dim total As Long = Math.Max(1L, source.Length)
                Dim done As Long = 0
                Dim started As Date = Now
                Do
                    If m_BurningProcessCancelled Then Exit Do
                    Dim n As Integer = source.Read(buffer, 0, buffer.Length)
                    If n <= 0 Then Exit Do
                    target.Write(buffer, 0, n)
                    done += n
                    ' The remaining time comes from the rate so far. For example, 10 s for 100 MB
                    ' of 700 MB gives 10 / 100 × 600 = 60 s.
                    Dim remaining As Integer = CInt((Now - started).TotalSeconds / done * (total - done))
                    ' The percent uses integer division: 350 MB of 700 MB gives 50. BeginInvoke
                    ' lets the reader go on without waiting for the UI.
                    BeginInvoke(New Action(Of Integer, Integer)(AddressOf ShowReadProgress), CInt(done * 100 \ total), remaining)
                Loop
            End Using
        Catch ex As IOException
            failure = ex
        End Try
        ' This runs on every outcome: Nothing after a complete or cancelled read, otherwise the
        ' IOException.
        BeginInvoke(New Action(Of Exception)(AddressOf SourceRead), failure)
    End Sub

    Private Sub ShowReadProgress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        ' Each progress report moves the end of the measured time, and CopyFinished's total uses
        ' it.
        m_ElapsedTime = Now
        prgProgress.ShowMarquee = False
        prgProgress.Value = percent
        lblStatus.Text = RM.GetString("Reading source disc...")
        SetTimeRemaining(TimeSpan.FromSeconds(secondsRemaining))
        SetTitle(String.Format(RM.GetString("{0}% Reading source disc"), percent))
    End Sub

    ''' <summary>The image is read; with one recorder the user now puts the blank disc in.</summary>
    Private Sub SourceRead(ByVal failure As Exception)
        ' CopyFinished also deletes any partial image.
        If failure IsNot Nothing Then
            HandleError(failure)
            CopyFinished()
            Return
        End If
        ' A cancel leaves a partial image, which CopyFinished removes before reporting the cancel.
        If m_BurningProcessCancelled Then
            CopyFinished()
            Return
        End If
        lvwStatus.AddItem(LogListView.LogType.Ok, RM.GetString("The source disc was read."))

        ' The size comes from the image file itself. It is needed for the disc check once the
        ' blank disc is in the same drive.
        Dim imageBytes As Long = New FileInfo(m_ImageFile).Length
        If SameRecorder Then
            TryEject(StarBurnDevice)
            ' Declining the prompt counts as a user cancel, so CopyFinished reports the copy as
            ' cancelled.
            If CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("The source disc was read. Please insert a blank disc and click OK."), Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then
                m_BurningProcessCancelled = True
                CopyFinished()
                Return
            End If
            Try
                StarBurnDevice.CloseTray()
            Catch ex As IOException
                ' A tray that cannot close is reported by the disc check that follows.
            End Try
            ' With one recorder, the blank disc can only be checked now, after the swap.
            If Not CheckTargetDisc(imageBytes) Then
                CopyFinished()
                Return
            End If
        End If

        Try
            m_DataBurner.Drive = StarBurnDevice
            m_DataBurner.WriteSpeed = cdbBS.WriteSpeedLongValue
        Catch ex As COMException
            ' If the speed error is not accepted, the copy ends here. Otherwise the burner gets
            ' the write speed -1 and the copy goes on.
            If Not HandleStarBurnSpeedError(Me, ex, cdbBS.WriteSpeedShortValue) Then
                CopyFinished()
                Return
            End If
            m_DataBurner.WriteSpeed = -1
        End Try
        ' The image must exist until the writer thread ends, which is why CopyFinished deletes it
        ' only afterwards.
        m_DataBurner.ImageFileName = m_ImageFile
        ' A copy is a whole disc, so it is closed.
        m_DataBurner.NextSessionAllowed = False
        m_DataBurner.Mode = STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_NONE
        ' From here on CopyFinished may report success, provided the burner's last error code is
        ' none.
        m_Status = Status.Writing
        Dim writer As New Threading.Thread(AddressOf WriteTargetThread)
        writer.Start()
    End Sub

#End Region

#Region "Writing the target disc"

    ''' <summary>
    ''' Runs the burn, then the optional verify. Through Finally, the drive is always unlocked and
    ''' CopyFinished always queued, even after an error.
    ''' </summary>
    Private Sub WriteTargetThread()
        Try
            m_DataBurner.BurnEx(False, False, False)
            ' A cancel during the burn skips the verify.
            If IsChecked(chkVerify) AndAlso Not m_BurningProcessCancelled Then
                BeginInvoke(New MethodInvoker(AddressOf ShowVerifyStarted))
                m_DataBurner.Verify()
            End If
        Catch ex As COMException
            ' Invoke waits until the error is shown, so the error comes before CopyFinished, which
            ' Finally queues afterwards.
            Invoke(New Threading.ParameterizedThreadStart(AddressOf HandleError), ex)
        Finally
            BurningEngine.TryUnlock(m_DataBurner.Drive)
            BeginInvoke(New MethodInvoker(AddressOf CopyFinished))
        End Try
    End Sub

    Private Sub DataBurner_Progress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        ' A closed window has no handle to BeginInvoke on, so late events are dropped.
        If IsDisposed Then Return
        BeginInvoke(New Action(Of Integer, Integer)(AddressOf ShowWriteProgress), percent, secondsRemaining)
    End Sub

    Private Sub DataBurner_VerifyProgress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        If IsDisposed Then Return
        BeginInvoke(New Action(Of Integer, Integer)(AddressOf ShowVerifyProgress), percent, secondsRemaining)
    End Sub

    Private Sub ShowWriteProgress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        m_ElapsedTime = Now
        ' While the animation's first frame is not 1, each report runs the writing-started display
        ' and adds the speed to the log.
        If Animation.FirstFrame <> 1 Then
            ShowWriteStarted()
            lvwStatus.AddItem(LogListView.LogType.Info, FormatTranslation("Writing process started at {0}", cdbBS.WriteSpeedDescription))
        End If
        prgProgress.ShowMarquee = False
        prgProgress.Value = percent
        SetTimeRemaining(TimeSpan.FromSeconds(secondsRemaining))
        SetTitle(String.Format(RM.GetString("{0}% Writing to disc"), percent))
    End Sub

    Private Sub ShowVerifyProgress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        m_ElapsedTime = Now
        prgProgress.ShowMarquee = False
        prgProgress.Value = percent
        SetTimeRemaining(TimeSpan.FromSeconds(secondsRemaining))
        SetTitle(String.Format(RM.GetString("{0}% Verifying The Media - [{1}]"), percent, RM.GetString("Copy Disc")))
    End Sub

    ''' <summary>Ends a copy whatever its outcome: the temporary image goes, the user hears how it went.</summary>
    Private Sub CopyFinished()
        tmrElapsed.Enabled = False
        ' The file may not exist, for example when opening the track failed before the image was
        ' created.
        If m_ImageFile <> "" AndAlso File.Exists(m_ImageFile) Then File.Delete(m_ImageFile)
        m_ImageFile = ""
        SetTitle(RM.GetString("Copy Disc"))

        ' A cancel during verify is not a cancelled copy, because the disc was written; it ends in
        ' the success branch with a note instead. A copy that ended while still Burning shows
        ' neither message, because HandleError already reported it.
        If m_BurningProcessCancelled AndAlso m_Status <> Status.Verifying Then
            Animation.FirstFrame = 74
            Animation.LastFrame = 82
            Animation.Delay = 350
            Animation.Pause = 500
            Animation.StartAnimation()
            lblStatus.Text = RM.GetString("Copying cancelled...")
            lvwStatus.AddItem(LogListView.LogType.Warning, RM.GetString("Copying was cancelled by the user"))
            ' The "CopyCancelled" key lets the user turn this message off.
            TaskDialog.ShowOptionalMessageBox(Me, "CopyCancelled", Application.ProductName, String.Empty, RM.GetString("Copying was cancelled by the user"), eTaskDialogButtons.OK, eSysIcons.Warning, System.Windows.Forms.DialogResult.None)
        ElseIf m_Status <> Status.Burning AndAlso m_DataBurner.LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_NONE Then
            ' Errors have been told by HandleError already; this is the success.
            Animation.FirstFrame = 50
            Animation.LastFrame = 61
            Animation.Delay = 90
            Animation.Pause = 500
            Animation.StartAnimation()
            lblStatus.Text = RM.GetString("Copy completed...")
            If m_BurningProcessCancelled Then lvwStatus.AddItem(LogListView.LogType.Info, RM.GetString("Verifying was cancelled by user."))
            ' The total time is the start time subtracted from the time of the last progress
            ' report.
            Dim msg As String = String.Format(RM.GetString("The disc was copied successfully at speed {0}."), cdbBS.WriteSpeedDescription) & Environment.NewLine &
                                String.Format(RM.GetString("Total time for operation (hh:mm:ss): {0}"), Utility.TimeSpanSeconds(m_ElapsedTime - m_StartTime).ToString())
            lvwStatus.AddItem(LogListView.LogType.Ok, msg)
            ' The ejected disc is the target, the copy just written.
            If chkEject.Checked Then TryEject(StarBurnDevice)
            TaskDialog.ShowOptionalMessageBox(Me, "CopyCompleted", Application.ProductName, String.Empty, msg, eTaskDialogButtons.OK, eSysIcons.Information, System.Windows.Forms.DialogResult.None)
        End If
        ' This runs after both messages and also when neither was shown.
        ResetUiAfterWork()
    End Sub

#End Region

    Protected Overrides Sub OnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.OnCancelClick(sender, e)
        ' With nothing running, Cancel simply closes the window.
        If m_Status = Status.Idle Then
            Close()
            Return
        End If
        Dim text As String = RM.GetString("Are you sure that you want to cancel the current burning process?")
        If m_Status = Status.Verifying Then text = RM.GetString("Are you sure that you want to cancel the verify process?")
        If CDBurnerXP.Forms.MessageBox.Show(Me, text, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            lblStatus.Text = RM.GetString("Aborting write, please wait...")
            ' Set before the burner stops, so that the end of the copy sees it.
            m_BurningProcessCancelled = True
            m_DataBurner.Cancel()
        End If
    End Sub

    Protected Overrides Sub HandleError(ByVal ex As Object)
        ' This is called with the IOException from reading and with the COMException from writing.
        ' The burner's last error code goes along in both cases.
        MyBase.HandleError(ex, ApplicationSettings.LoggingEnabled, False, m_DataBurner.LastErrorCode)
    End Sub

End Class
