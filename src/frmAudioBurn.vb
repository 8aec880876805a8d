Imports System.Runtime.InteropServices
Imports System.Threading
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Burning
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Windows.Forms
Imports RocketDivision.StarBurnX

''' <summary>
''' Burns the tracks of an audio compilation to CD, as many copies as asked for, one disc after the other.
''' </summary>
Public Class frmAudioBurn
    Inherits CDBurnerXP.Forms.BurningBaseForm

    ''' <summary>
    ''' The drive this window burns to, returned by StarBurnDevice; it may be Nothing, so OnLoad
    ''' only reads its letter after a check.
    ''' </summary>
    Private m_Device As Drive
    Private m_LayoutManager As AudioLayoutManager
    Private m_AudioBurner As New AudioBurner
    ''' <summary>
    ''' Filled once per start in OneTimeInitialisationBeforeBurn and reused by the start, test and
    ''' completion log lines.
    ''' </summary>
    Private m_BurnSpeedText As String
    ''' <summary>The error of the last disc, or Nothing when it went well.</summary>
    Private m_BurnError As Exception
    ''' <summary>
    ''' Starts at -1, a percentage the burner never reports, so the first report of a disc, even 0,
    ''' gets past the filter in AudioBurner_ProgressChanged.
    ''' </summary>
    Private m_LastPercent As Integer = -1

    Public Sub New(ByVal layoutManager As AudioLayoutManager, ByVal device As Drive)
        InitializeComponent()

        Me.AcceptButton = Me.cmdStartBurn
        Me.CancelButton = Me.cmdCancel
        CDBurnerXP.Controls.NumericUpDownToolstrip.DockArrowsFirst(numCopies)

        m_LayoutManager = layoutManager
        m_Device = device
        ' The handler is joined once here because the same AudioBurner is reused for every copy.
        AddHandler m_AudioBurner.ProgressChanged, AddressOf AudioBurner_ProgressChanged
    End Sub

    ''' <summary>
    ''' The getter reads the spin box, so a count the user changes after the caller set it is the
    ''' one that counts.
    ''' </summary>
    Public Overloads Overrides Property NumberOfCopies() As Integer
        Get
            Return CInt(numCopies.Value)
        End Get
        Set(ByVal Value As Integer)
            MyBase.NumberOfCopies = Value
            ' The spin box only gets values from 1 to 99, e.g. 0 becomes 1 and 150 becomes 99,
            ' while the base receives the value unchanged.
            numCopies.Value = Math.Max(1, Math.Min(99, Value))
        End Set
    End Property

    Protected Overrides ReadOnly Property StarBurnDevice() As Drive
        Get
            Return m_Device
        End Get
    End Property

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        If DesignMode Then Return

        tabBurnOptions.Text = BaseForm.RM.GetString("Burn Options|Tab")
        tabBurnProgress.Text = BaseForm.RM.GetString("Burn Progress")
        cdbBS.BurnSpeedLabel = BaseForm.RM.GetString("Burn speed:")
        lblCopies.Text = BaseForm.RM.GetString("&Number of copies:")
        chkSimulate.Text = BaseForm.RM.GetString("Simulate burning process")
        chkEject.Text = BaseForm.RM.GetString("Eject Disc")
        cmdStartBurn.Text = BaseForm.RM.GetString("Start Burn")
        cmdCancel.Text = BaseForm.RM.GetString("Cancel")
        lblStatus.Text = BaseForm.RM.GetString("Status: Idle")
        lblTime.Text = String.Format(BaseForm.RM.GetString("Time Elapsed (hh:mm:ss): {0}"), "")
        lblRemaining.Text = String.Format(BaseForm.RM.GetString("Time Remaining (hh:mm:ss): {0}"), "")
        ' The title shows the track count and the total play time from GetTotalLength(True).
        Me.Text = String.Format(BaseForm.RM.GetString("Burn Audio CD - [{0}]"), FormatTranslation("Audio CD: {0} tracks, {1} play time", m_LayoutManager.Tracks.Length, CDBurnerXP.Utility.TimeSpanSeconds(m_LayoutManager.GetTotalLength(True))))

        BaseForm.m_AutoImportEnabled = False
        ' The speed list is tied to the drive letter only when a drive was passed in.
        If StarBurnDevice IsNot Nothing Then cdbBS.BurnSpeedDeviceLetter = StarBurnDevice.DriveInfo.Letter
        Animation.ImageList = MainToolStrip.Animations
        Animation.ShowFrame(0)
        ' The eject box starts from the same setting that OnClosing writes back.
        chkEject.Checked = CDBurnerXP.ApplicationSettings.DataBurnEject

        ActivateControls(True)
    End Sub

    ''' <summary>
    ''' With enable False, the speed, simulation and copy count are locked as well, so they cannot
    ''' change while a disc is written.
    ''' </summary>
    Protected Overrides Sub ActivateControls(ByVal enable As Boolean)
        MyBase.ActivateControls(enable)
        cdbBS.Enabled = enable
        chkSimulate.Enabled = enable
        numCopies.Enabled = enable
    End Sub

    Protected Overrides Function OneTimeInitialisationBeforeBurn() As Boolean
        MyBase.OneTimeInitialisationBeforeBurn()
        ' The speed list is filled again for the disc now in the drive; a speed the disc does not
        ' offer falls back to the fastest.
        Try
            cdbBS.UpdateBurningSpeeds()
        Catch ex As COMException
            ' A False from HandleStarBurnSpeedError is passed on as False, and m_BurnSpeedText
            ' then keeps its earlier value.
            If Not HandleStarBurnSpeedError(Me, ex, cdbBS.WriteSpeedShortValue) Then Return False
        End Try
        m_BurnSpeedText = cdbBS.WriteSpeedDescription
        Return True
    End Function

    Protected Overrides Sub OnStartBurnClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.OnStartBurnClick(sender, e)

        ' CheckDisc counts in 2048-byte sectors; an audio sector (1/75 second) takes one of them.
        m_AudioBurner.Tracks = m_LayoutManager.Tracks
        ' Tracks must be assigned before GetSizeInSectors is asked; e.g. 1,000 audio sectors are
        ' checked as 2,048,000 bytes. A failed check restores the idle UI and nothing is burned.
        If Not CheckDisc.Show(Me, StarBurnDevice, CheckDisc.DiscFeature.Writable, CheckDisc.DiscType.Any, m_AudioBurner.GetSizeInSectors() * 2048, False, False) Then
            ResetUiAfterWork()
            Return
        End If
        ' An audio CD plays only from a CD; DVDs and BDs hold no audio tracks.
        If Not StarBurnDevice.DiscInfo.IsCDMediaType Then
            MessageBox.Show(Me, BaseForm.RM.GetString("Audio CDs can only be burned to CD-R or CD-RW discs."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResetUiAfterWork()
            Return
        End If

        ' The CD-Text and simulation choices are copied again on each start, so edits made between
        ' copies are used.
        With m_AudioBurner
            .Drive = StarBurnDevice
            .CDTextTitle = m_LayoutManager.CDTextTitle
            .CDTextArtist = m_LayoutManager.CDTextArtist
            .SimulateBurning = chkSimulate.Checked
        End With

        PrepareUiForWork()
        m_StartTime = Now
        ' Both are reset for each disc: the progress filter must pass the new disc's first report,
        ' and HandleWriteComplete must judge only this disc's error.
        m_LastPercent = -1
        m_BurnError = Nothing
        tmrElapsed.Enabled = True
        m_Status = Status.Burning
        ' A non-empty Tag makes OnCancelClick ask before cancelling instead of closing the window.
        cmdCancel.Tag = "Burn"
        ' Burn blocks until the disc ends, so it runs off the UI thread and the window keeps
        ' responding.
        Dim burnThread As New Thread(AddressOf Me.StartBurnThread)
        burnThread.Start()
    End Sub

    ''' <summary>Runs on a worker thread; Burn returns when the disc is done, cancelled or failed.</summary>
    Private Sub StartBurnThread()
        ' Only COM, IO and invalid-track exceptions are caught here; in every case the Finally
        ' block still queues HandleWriteComplete.
        Try
            HandleBurnProcessStarted()
            m_AudioBurner.Burn()
        Catch ex As Exception When TypeOf ex Is COMException OrElse TypeOf ex Is System.IO.IOException OrElse TypeOf ex Is AudioTrack.TrackInvalidException
            ' The error is stored before Invoke, which waits for HandleError, so the
            ' HandleWriteComplete queued afterwards always sees it.
            m_BurnError = ex
            Me.Invoke(New ParameterizedThreadStart(AddressOf HandleError), ex)
        Finally
            ' BeginInvoke runs the completion on the UI thread after a success, a cancel or a
            ' caught error alike.
            Me.BeginInvoke(New MethodInvoker(AddressOf HandleWriteComplete))
        End Try
    End Sub

    Protected Overrides Sub SetBurnProcessStartedText()
        ' The log line names a test burn when SimulateBurning is on, followed by the speed text
        ' saved before the burn.
        If m_AudioBurner.SimulateBurning Then
            lvwStatus.AddItem(LogListView.LogType.Ok, String.Format(BaseForm.RM.GetString("Test burn process started at {0}"), m_BurnSpeedText))
        Else
            lvwStatus.AddItem(LogListView.LogType.Ok, String.Format(BaseForm.RM.GetString("Burn process started at {0}"), m_BurnSpeedText))
        End If
        lblStatus.Text = BaseForm.RM.GetString("Preparing to write disc...")
    End Sub

    Private Sub AudioBurner_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ' The burner reports often; the window is only told when the percentage moves.
        If e.ProgressPercentage = m_LastPercent OrElse IsDisposed Then Return
        m_LastPercent = e.ProgressPercentage
        ' BeginInvoke carries the percentage to the UI thread without holding up the burner.
        BeginInvoke(New Action(Of Integer)(AddressOf ShowProgress), e.ProgressPercentage)
    End Sub

    Private Sub ShowProgress(ByVal percent As Integer)
        ' Reports that were queued before the UI went back to idle are dropped.
        If m_Status = Status.Idle Then Return
        ' ShowWriteStarted runs while the animation's first frame is not 1.
        If Animation.FirstFrame <> 1 Then ShowWriteStarted()
        SetTitle(String.Format(BaseForm.RM.GetString("{0}% Writing to disc"), percent))
        prgProgress.ShowMarquee = False
        ' The bar is kept within 0 to 100. For the remaining time, 25% done after 60 s gives 60 ×
        ' 75 / 25 = 180 s left; at 0% the division is skipped.
        prgProgress.Value = Math.Max(0, Math.Min(100, percent))
        ' The rest takes as long again as the part done so far took for its share.
        If percent > 0 Then SetTimeRemaining(TimeSpan.FromSeconds((Now - m_StartTime).TotalSeconds * (100 - percent) / percent))
    End Sub

    Private Sub HandleWriteComplete()
        prgProgress.ShowMarquee = False
        prgProgress.Value = 100
        tmrElapsed.Enabled = False
        Dim burnTime As TimeSpan = CDBurnerXP.Utility.TimeSpanSeconds(Now - m_StartTime)

        ' A cancel is tested first, so a cancelled burn that also raised an error is reported as
        ' cancelled.
        If m_AudioBurner.IsCancelled Then
            lblStatus.Text = BaseForm.RM.GetString("Status: Burning cancelled...")
            lvwStatus.AddItem(LogListView.LogType.Warning, BaseForm.RM.GetString("Burning cancelled"))
            TaskDialog.ShowOptionalMessageBox(Me, "AudioCancelled", Application.ProductName, "", BaseForm.RM.GetString("Burning was cancelled by the user"), eTaskDialogButtons.OK, eSysIcons.Warning, DialogResult.None)
        ElseIf m_BurnError Is Nothing Then
            lblStatus.Text = BaseForm.RM.GetString("Status: Burning completed...")
            Animation.FirstFrame = 50
            Animation.LastFrame = 61
            Animation.Delay = 90
            Animation.Pause = 500
            Animation.StartAnimation()
            Dim message As String = String.Format(BaseForm.RM.GetString("Burning process is successfully completed at speed {0}"), m_BurnSpeedText)
            If m_AudioBurner.SimulateBurning Then message = String.Format(BaseForm.RM.GetString("Test burning process is successfully completed at speed {0}"), m_BurnSpeedText)
            lvwStatus.AddItem(LogListView.LogType.Ok, message)

            ' A simulation makes no disc, so it neither ejects nor counts as a copy.
            If Not m_AudioBurner.SimulateBurning Then
                If chkEject.Checked Then TryEject(StarBurnDevice)
                ' Returning here skips the idle reset below, because the next copy starts at once
                ' and the UI stays in its working state.
                If FurtherCopiesRequired() Then
                    BeginBurnNextDisc()
                    Return
                End If
            End If
            TaskDialog.ShowOptionalMessageBox(Me, "AudioCompleted", Application.ProductName, "", message & Environment.NewLine & String.Format(BaseForm.RM.GetString("Total time for operation (hh:mm:ss): {0}"), burnTime.ToString()), eTaskDialogButtons.OK, eSysIcons.Information, DialogResult.None)
        End If
        ' Reached after a cancel, after an error, and after the last copy or a simulation.
        lblStatus.Text = BaseForm.RM.GetString("Status: Idle")
        lblTime.Text = String.Format(BaseForm.RM.GetString("Time Elapsed (hh:mm:ss): {0}"), "")
        ResetUiAfterWork()
        ' The bar was set to 100 at the top; it is cleared only once the UI is idle again.
        prgProgress.Value = 0
    End Sub

    Protected Overrides Sub OnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.OnCancelClick(sender, e)
        ' Without a burn running (or with its cancel already asked for) the button closes the window,
        ' which OnClosing refuses until the burn has stopped.
        If cmdCancel.Tag Is Nothing Then
            ' Closing goes through OnClosing, where the eject choice is saved.
            Me.Close()
            Return
        End If
        If MessageBox.Show(Me, BaseForm.RM.GetString("Are you sure that you want to cancel the current burning process?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' Clearing the Tag makes a second click close the window instead of asking again.
            cmdCancel.Tag = Nothing
            lblStatus.Text = BaseForm.RM.GetString("Status: Aborting burn, please wait...")
            lvwStatus.AddItem(LogListView.LogType.Warning, BaseForm.RM.GetString("Burning was cancelled by the user, aborting please wait"))
            ' Cancel lets Burn return on the worker thread, and HandleWriteComplete then finds
            ' IsCancelled set.
            m_AudioBurner.Cancel()
        End If
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        ' The eject choice is saved only when the close goes ahead.
        If Not e.Cancel Then CDBurnerXP.ApplicationSettings.DataBurnEject = chkEject.Checked
    End Sub

End Class
