' Configures and runs a data-disc burn on one drive, either for a single image or for a set of
' images spanned over several discs. OnStartBurnClick checks the disc and copies the chosen
' options onto the current image. It then starts a worker thread that calls Burn, and that thread
' queues HandleWriteComplete back onto the UI thread. On success, HandleWriteComplete ejects the
' disc and calls FurtherCopiesRequired, which advances the copy count or the spanned-disc index,
' and then either starts the next disc or resets the UI. m_DataImage always refers to the image
' about to be burned. Saved options are loaded in OnLoad and written back in OnClosing.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

Imports CDBurnerXP.Forms
Imports CDBurnerXP.Burning
Imports RocketDivision.StarBurnX
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Windows.Forms
Imports Microsoft.Win32


Public Class frmCDDVDBurn
    Inherits CDBurnerXP.Forms.BurningBaseForm
#Region "Form Data"
    ''' <summary>
    ''' The drive handed to the constructor. StarBurnDevice casts it with CType, so an IDrive that
    ''' is not a Drive raises InvalidCastException on first use.
    ''' </summary>
    Private m_Device As IDrive


    ''' <summary>
    ''' The image the next burn will write. In spanned mode it is the element of m_MultipleImages at
    ''' m_CurrentDataImageIndex.
    ''' </summary>
    Private m_DataImage As GenericDataBurner
    ''' <summary>
    ''' Nothing for a single-image burn. Every spanning step checks for Nothing before touching it.
    ''' </summary>
    Private m_MultipleImages As GenericDataBurner()
    ''' <summary>
    ''' Zero-based position in m_MultipleImages. The disc-number combo shows it plus one.
    ''' </summary>
    Private m_CurrentDataImageIndex As Integer = 0

    ''' <summary>
    ''' Captured once the speed has been applied, so the log and message texts show the speed
    ''' actually in use, including the default after a fallback.
    ''' </summary>
    Private m_BurnSpeedText As String


    Private m_LayoutManager As FileLayoutManager
    ''' <summary>
    ''' Cleared at each start and set by cancelling verification. It only chooses which completion
    ''' message the last disc shows.
    ''' </summary>
    Private m_VerificationCancelled As Boolean = False

    ''' <summary>
    ''' Filled from GetFileCount(False) on the burn thread just before Burn runs.
    ''' </summary>
    Private filesToVerify As Integer = 0

#End Region

#Region "Form Properties and OnMediaChanged"

    ''' <summary>
    ''' The getter reads the spin control, not the base value, so the visible count is what counts
    ''' copies. The setter passes the raw value to the base but shows at least 1. For example, 0 is
    ''' stored as 0 and displayed as 1.
    ''' </summary>
    Public Overloads Overrides Property NumberOfCopies() As Integer
        Get
            Return CInt(numCopies.Value)
        End Get

        Set(ByVal Value As Integer)
            MyBase.NumberOfCopies = Value
            numCopies.Value = CInt(IIf(Value > 0, Value, 1))
        End Set
    End Property

    Protected Overrides ReadOnly Property StarBurnDevice() As Drive
        Get
            Return CType(m_Device, Drive)
        End Get
    End Property

    ''' <summary>
    ''' Swapping the reference carries no burn options over. Drive, verify, session, mode and
    ''' simulate flags are copied onto whichever image is current only in OnStartBurnClick.
    ''' </summary>
    Protected Property DataImage() As GenericDataBurner
        Get
            Return m_DataImage
        End Get
        Set(ByVal Value As GenericDataBurner)
            m_DataImage = Value
        End Set
    End Property

    ''' <summary>
    ''' Any media change re-enables the options, whatever the volume label is.
    ''' </summary>
    Protected Overrides Sub OnMediaChanged(ByVal VolumeLabel As String)
        ActivateControls(True)
    End Sub
#End Region

#Region "Form Constructor"

    ''' <summary>
    ''' With a spanned set, element 0 becomes the current image and the layout manager's own image
    ''' is not used, so the array must hold at least one image. Without a set, the layout manager's
    ''' image is burned.
    ''' </summary>
    Public Sub New(ByVal layoutManager As FileLayoutManager, ByRef device As IDrive, Optional ByVal multipleDataImages As GenericDataBurner() = Nothing)

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Enter starts the burn and Esc goes through the cancel button, so both keys follow the
        ' same paths as the buttons.
        Me.AcceptButton = Me.cmdStartBurn
        Me.CancelButton = Me.cmdCancel
        CDBurnerXP.Controls.NumericUpDownToolstrip.DockArrowsFirst(numCopies)

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_LayoutManager = layoutManager

        m_Device = device

        If Not multipleDataImages Is Nothing Then
            DataImage = multipleDataImages(0)
        Else
            DataImage = m_LayoutManager.DataImage
        End If
        m_MultipleImages = multipleDataImages


    End Sub
#End Region

    ''' <summary>
    ''' Only valid in spanned mode, because it reads m_MultipleImages.Length. Selecting item index+1
    ''' (for example, index 2 selects item 3) raises SelectedIndexChanged, which sets the index and
    ''' image back to the same values.
    ''' </summary>
    Private Sub UpdateDiscSpanningInfo()
        lblDiscSpanning.Text = String.Format(BaseForm.RM.GetString("Disc spanning over {0} discs. Currently burning disc number:"), m_MultipleImages.Length)
        cboDiscNumber.SelectedItem = m_CurrentDataImageIndex + 1
        ' Keeps the combo 3 pixels right of the label, whose width changes with the disc count and
        ' the translated text.
        cboDiscNumber.Left = lblDiscSpanning.Right + 3
    End Sub

    ''' <summary>
    ''' Records the index before FurtherCopiesRequired can move it, so the status icon goes on the
    ''' disc just burned. Icon 1 marks success, 2 an error and 0 (set in OnLoad) a pending disc. The
    ''' Finally block marks the icon even if the call throws.
    ''' </summary>
    Protected Function FurtherCopiesRequiredWithError(ByVal withError As Boolean) As Boolean
        Dim previousIndex As Integer = m_CurrentDataImageIndex

        Try
            Return FurtherCopiesRequired()
        Finally
            If withError Then
                cboDiscNumber.ItemImages(previousIndex) = 2
            Else
                cboDiscNumber.ItemImages(previousIndex) = 1
            End If
        End Try

    End Function

    ''' <summary>
    ''' The base decides whether more copies of the current image are due. Spanning only acts once
    ''' the base says no. It then either moves to the next image with the copy count reset, or wraps
    ''' back to the first image and returns False. For example, with 3 images at index 2, 2 &lt; 2
    ''' is false, so the index returns to 0 and the form is ready to burn the whole set again.
    ''' </summary>
    Protected Overrides Function FurtherCopiesRequired() As Boolean

        Dim copiesRequired As Boolean = False

        copiesRequired = MyBase.FurtherCopiesRequired()

        If Not m_MultipleImages Is Nothing Then
            Dim moreMediaInSet As Boolean = (m_CurrentDataImageIndex < (m_MultipleImages.Length - 1))

            If Not copiesRequired Then
                If moreMediaInSet Then
                    m_CopiesMade = 0
                    m_CurrentDataImageIndex = m_CurrentDataImageIndex + 1
                    DataImage = m_MultipleImages(m_CurrentDataImageIndex)
                    UpdateDiscSpanningInfo()
                    'if there is mulit medis set - return true
                    Return True
                Else
                    m_CopiesMade = 0
                    m_CurrentDataImageIndex = 0
                    DataImage = m_MultipleImages(0)
                    UpdateDiscSpanningInfo()
                    'no more medias and no more copies required - return false; 
                    Return False
                End If
            End If
        End If

        Return copiesRequired
    End Function

#Region "Form Display and OnLoad"

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' The designer loads the form without a layout manager or drive, so the runtime setup
        ' below is skipped.
        If DesignMode Then Return

        ' Set the width to be the same as the progress tab
        tableLayoutPanelTiming.Width = tabBurnProgress.Width - tableLayoutPanelTiming.Left

        ' Adds items 1..N to the combo, each with the pending icon 0. The form grows by the banner
        ' height and the tabs move down the same amount, so the tab area keeps its original
        ' height.
        If Not m_MultipleImages Is Nothing Then
            picDiscSpanning.Visible = True
            lblDiscSpanning.Visible = True

            For i As Integer = 1 To m_MultipleImages.Length
                cboDiscNumber.Items.Add(i)
                cboDiscNumber.ItemImages(i - 1) = 0
            Next

            cboDiscNumber.SelectedIndex = 0
            cboDiscNumber.Visible = True

            'Erhohe die hohe des dialoges
            Me.Height += picDiscSpanning.Height

            'verschiebe den taplist
            tabBurnTabs.Bounds = New Rectangle(tabBurnTabs.Left, tabBurnTabs.Top + picDiscSpanning.Height, tabBurnTabs.Width, tabBurnTabs.Height - picDiscSpanning.Height)
            UpdateDiscSpanningInfo()
        End If

        sepBurnMethod.Text = BaseForm.RM.GetString("Burn Method")
        sepBurnMethod.Text = BaseForm.RM.GetString("Burn Options")
        optFinalize.Text = BaseForm.RM.GetString("&Prevent further changes to the disc (finalize)")
        optLeaveOpen.Text = BaseForm.RM.GetString("&Allow making changes to the disc later")
        tabBurnOptions.Text = BaseForm.RM.GetString("Burn Options|Tab")
        tabBurnProgress.Text = BaseForm.RM.GetString("Burn Progress")
        cdbBS.BurnSpeedLabel = BaseForm.RM.GetString("Burn speed:")
        optSimulate.Text = BaseForm.RM.GetString("Simulate burning process")
        chkVerify.Text = BaseForm.RM.GetString("&Verify data")
        chkEject.Text = BaseForm.RM.GetString("Eject Disc")
        cmdStartBurn.Text = BaseForm.RM.GetString("Start Burn")
        cmdCancel.Text = BaseForm.RM.GetString("Cancel")
        cmdBootOptions.Text = BaseForm.RM.GetString("Set &boot options...")
        cmdLabels.Text = BaseForm.RM.GetString("Set Labels...")
        
        lblStatus.Text = BaseForm.RM.GetString("Status: Idle")
        lblTime.Text = String.Format(BaseForm.RM.GetString("Time Elapsed (hh:mm:ss): {0}"), "")
        lblRemaining.Text = String.Format(BaseForm.RM.GetString("Time Remaining (hh:mm:ss): {0}"), "")

        chkShutdown.Text = BaseForm.RM.GetString("&Shutdown computer")
        lblCopies.Text = BaseForm.RM.GetString("&Number of copies:")

        sepAfterBurn.Text = BaseForm.RM.GetString("After completion")

        ' Automatic import stays off while this dialog is open and is switched back on in
        ' OnClosing.
        BaseForm.m_AutoImportEnabled = False

        ' Update the form's title to contain the name of the current disc layout
        Me.Text = String.Format(BaseForm.RM.GetString("Burn Disc - [{0}]"), m_LayoutManager.LayoutName)

        ' Lists the write speeds for this drive's letter.
        cdbBS.BurnSpeedDeviceLetter = StarBurnDevice.DriveInfo.Letter

        ' Set the image list for the animation to be the list from the main toolstrip
        Animation.ImageList = MainToolStrip.Animations
        Animation.ShowFrame(0)

        chkEject.Checked = CDBurnerXP.ApplicationSettings.DataBurnEject
        chkVerify.Checked = CDBurnerXP.ApplicationSettings.DataBurnVerify
        If CDBurnerXP.ApplicationSettings.DataBurnFinalize Then
            optFinalize.Checked = True
        Else
            optLeaveOpen.Checked = True
        End If
        ' An imported session must stay open for a further session, so the saved finalize choice
        ' is overridden.
        If m_DataImage.IsImported Then
            ' ... if the session is imported, always make a multisession disc
            optLeaveOpen.Checked = True
        End If
        ' Preselects the last speed used. OneTimeInitialisationBeforeBurn still checks that the
        ' drive supports it.
        cdbBS.SetLastWriteSpeed = CDBurnerXP.ApplicationSettings.LastDataBurnSpeed

        ActivateControls(True)

        ' Disc-at-once is applied only after ActivateControls, so that optFinalize.Enabled
        ' reflects the current media. An imported session stays multisession.
        If CDBurnerXP.ApplicationSettings.DataUseDiscAtOnce And optFinalize.Enabled And Not m_DataImage.IsImported Then
            optFinalize.Checked = True
        End If

        Me.Activate()

    End Sub

    ''' <summary>
    ''' Extends the base enabling with this form's option controls. The loop covers every CheckBox
    ''' on the options tab, and the lines after it override eject, verify and shutdown.
    ''' </summary>
    Protected Overrides Sub ActivateControls(ByVal enable As Boolean)
        MyBase.ActivateControls(enable)

        cdbBS.Enabled = enable

        cboDiscNumber.Enabled = enable


        Dim child As Object
        For Each child In tabBurnOptions.Controls
            If TypeOf child Is CheckBox Then CType(child, CheckBox).Enabled = enable
        Next

        ' These three stay enabled even while burning, verify only when not simulating. Eject and
        ' shutdown are only read after the burn finishes, so they can still be changed during it.
        chkEject.Enabled = True
        chkVerify.Enabled = Not optSimulate.Checked
        chkShutdown.Enabled = True

        optFinalize.Enabled = enable

        optLeaveOpen.Enabled = enable

        optSimulate.Enabled = enable

        cmdStartBurn.Enabled = enable

        cmdBootOptions.Enabled = enable
        cmdLabels.Enabled = enable

        ' Repeated on every call so that no enable or disable can leave an imported session set to
        ' finalize.
        If m_DataImage.IsImported Then
            optLeaveOpen.Checked = True
        End If
    End Sub

#End Region

#Region "Start Burn"

    ''' <summary>
    ''' The base result is ignored. Only a rejected speed can make this return False.
    ''' </summary>
    Protected Overrides Function OneTimeInitialisationBeforeBurn() As Boolean

        MyBase.OneTimeInitialisationBeforeBurn()

        Try

            ' Check that the speed that's been chosen is supported by the drive
            ' This would have been done anyway as we were setting the speed but
            ' this way we can trap the error first and just set the drive to 
            ' default instead
            ' This can throw a COMException if the drive doesn't support that speed
            cdbBS.UpdateBurningSpeeds()
            ' Every spanned image gets the same speed, so the following discs need no new speed
            ' setup.
            m_DataImage.WriteSpeed = cdbBS.WriteSpeedLongValue

            If m_MultipleImages IsNot Nothing Then
                For Each image As GenericDataBurner In m_MultipleImages
                    image.WriteSpeed = cdbBS.WriteSpeedLongValue
                Next
            End If


        Catch ex As COMException

            ' If the user accepts the fallback, -1 is written to every image and the burn goes
            ' ahead. Otherwise False aborts before anything is written.
            If HandleStarBurnSpeedError(Me, ex, cdbBS.WriteSpeedShortValue) Then
                ' Default - no need to set the write speed
                m_DataImage.WriteSpeed = -1
                If Not m_MultipleImages Is Nothing Then
                    For Each image As GenericDataBurner In m_MultipleImages
                        image.WriteSpeed = -1
                    Next
                End If

            Else
                Return (False)
            End If

        End Try

        m_BurnSpeedText = cdbBS.WriteSpeedDescription

        Return True

    End Function

    Protected Overrides Sub OnStartBurnClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.OnStartBurnClick(sender, e)
        m_VerificationCancelled = False


        ' Needs to do some checking first...
        If Not CheckDisc.Show(Me, StarBurnDevice, CheckDisc.DiscFeature.Writable, CheckDisc.DiscType.Any, m_DataImage.GetSizeInBytes, m_DataImage.IsImported, False) Then
            ResetUiAfterWork()
            Return
        End If

        ' Set the manesure for overburning yetx
        m_DataImage.CheckOverburning = False

        ' Set the properties for burning 
        With m_DataImage
            .Drive = StarBurnDevice
            .VerifyData = chkVerify.Checked
            .NextSessionAllowed = optLeaveOpen.Checked
            ' Disc-at-once is always used. Finalizing is controlled only by NextSessionAllowed,
            ' taken from optLeaveOpen.
            .Mode = STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DISC_AT_ONCE
            .SimulateBurning = optSimulate.Checked
        End With

        ' Check if test write is supported
        If m_DataImage.SimulateBurning AndAlso (Not StarBurnDevice.DriveInfo.SupportTestWrite OrElse Not StarBurnDevice.DiscInfo.IsCDMediaType) Then

            Dim skip As Boolean
            HandleTestWriteDisabled(skip)

            If skip Then
                Exit Sub
            End If

            With m_DataImage
                .SimulateBurning = False
            End With

        End If

        ' Assume everything is setup properly and start the burning operation
        PrepareUiForWork()
        ' Start time, timer, status and the "Burn" tag must be set before the thread starts.
        ' OnCancelClick routes by the tag, and OnClosing refuses to close while the status is not
        ' idle.
        m_StartTime = Now
        tmrElapsed.Enabled = True
        m_Status = Status.Burning
        cmdCancel.Tag = "Burn"
        ' Burn blocks until the whole operation ends, so it runs off the UI thread to keep the
        ' form responsive.
        Dim burnThread As New Thread(AddressOf Me.StartBurnThread)
        burnThread.Start()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and must not touch controls directly.
    ''' </summary>
    Private Sub StartBurnThread()
        Try

            HandleBurnProcessStarted()

            ' Get the amount of files on the disc (either the file itself, or the
            ' number of files, depending on the options that are turned on)
            filesToVerify = m_DataImage.GetFileCount(False)

            ' The burn will start, but it won't return until the whole operation
            'has completed (whether success or failure)
            m_DataImage.Burn()

        Catch ex As COMException

            ' Call back onto the main thread
            Me.Invoke(New ParameterizedThreadStart(AddressOf HandleError), ex)

        Finally

            ' BeginInvoke queues the completion handler without waiting, so the lock release below
            ' may run before it. Because this is in Finally, the handler is queued even after an
            ' exception.
            Me.BeginInvoke(New MethodInvoker(AddressOf HandleWriteComplete))

            BurningEngine.TryUnlock(m_DataImage.Drive)

        End Try

    End Sub

#End Region

#Region "Burn in Progress and Burn Complete"

    ''' <summary>
    ''' The "Test" wording depends on the simulate flag set at start, and the text includes the
    ''' speed description captured before the burn.
    ''' </summary>
    Protected Overrides Sub SetBurnProcessStartedText()

        If m_DataImage.SimulateBurning Then
            lvwStatus.AddItem(LogListView.LogType.Ok, String.Format(BaseForm.RM.GetString("Test burn process started at {0}"), m_BurnSpeedText))
        Else
            lvwStatus.AddItem(LogListView.LogType.Ok, String.Format(BaseForm.RM.GetString("Burn process started at {0}"), m_BurnSpeedText))
        End If

        lblStatus.Text = BaseForm.RM.GetString("Preparing to write disc...")
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Cancelled, succeeded and any other result all end in
    ''' ResetUiAfterWork, unless another disc is started.
    ''' </summary>
    Private Sub HandleWriteComplete()
        prgProgress.ShowMarquee = False
        prgProgress.Style = ProgressBarStyle.Blocks
        prgProgress.Value = 100

        tmrElapsed.Enabled = False

        Dim testBurnAgain As Boolean = False

        If m_DataImage.IsCancelled Then

            lblStatus.Text = BaseForm.RM.GetString("Status: Burning cancelled...")
            lvwStatus.AddItem(LogListView.LogType.Warning, BaseForm.RM.GetString("Burning cancelled"))

            lblTime.Text = String.Format(BaseForm.RM.GetString("Time Elapsed (hh:mm:ss): {0}"), "")

            TaskDialog.ShowOptionalMessageBox(Me, "DataCancelled", Application.ProductName, "", BaseForm.RM.GetString("Burning was cancelled by the user"), eTaskDialogButtons.OK, eSysIcons.Warning, System.Windows.Forms.DialogResult.None)
            ' Set label back to idle
            lblStatus.Text = BaseForm.RM.GetString("Status: Idle")

        ElseIf m_DataImage.LastErrorCode = STARBURN_RESULT_CODES.STARBURN_RESULT_SUCCEED Then

            lblStatus.Text = BaseForm.RM.GetString("Status: Burning completed...")

            ' Frames 50 to 61 of the toolbar animation are the completion sequence, played with a
            ' 90 ms frame delay and a 500 ms pause. Success handling only runs when the animation
            ' is not already set to start there.
            If Animation.FirstFrame <> 50 Then

                Animation.FirstFrame = 50
                Animation.LastFrame = 61
                Animation.Delay = 90
                Animation.Pause = 500

                Animation.StartAnimation()

                ' Set label back to idle
                lblStatus.Text = BaseForm.RM.GetString("Status: Idle")

                ' Clear the elapsed time timer so that it doens't confuse the user
                lblTime.Text = String.Format(BaseForm.RM.GetString("Time Elapsed (hh:mm:ss): {0}"), "")
                prgProgress.Style = ProgressBarStyle.Blocks

                If m_DataImage.SimulateBurning Then
                    lvwStatus.AddItem(LogListView.LogType.Ok, String.Format(BaseForm.RM.GetString("Test burning process is successfully completed at speed {0}"), m_BurnSpeedText))

                    ' Elapsed time is rounded to whole seconds for display.
                    Dim burnTime As TimeSpan = CDBurnerXP.Utility.TimeSpanSeconds(m_ElapsedTime - m_StartTime)

                    MessageBox.Show(Me, String.Format(BaseForm.RM.GetString("Test burning process is successfully completed at speed {0}"), m_BurnSpeedText) & Environment.NewLine & String.Format(BaseForm.RM.GetString("Total time for operation (hh:mm:ss): {0}"), burnTime.ToString), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    ' Eject runs after every successful real disc. This happens before deciding
                    ' whether more copies or spanned discs follow; shutdown waits for the last disc.
                    If chkEject.Checked Then
                        TryEject(StarBurnDevice)
                    End If

                    lvwStatus.AddItem(LogListView.LogType.Ok, String.Format(BaseForm.RM.GetString("Burning process is successfully completed at speed {0}"), m_BurnSpeedText))

                    Dim burnTime As TimeSpan = CDBurnerXP.Utility.TimeSpanSeconds(m_ElapsedTime - m_StartTime)

                    ' Advances the copy or disc state and marks the disc just burned as
                    ' successful. Everything after this point works with the next image.
                    Dim moreCopies As Boolean = FurtherCopiesRequiredWithError(False)

                    If Not moreCopies Then
                        ' Shutdown is reached only after the last copy of the last disc, never
                        ' between discs.
                        If chkShutdown.Checked Then
                            ExitWindows.ForceShutdown()
                        End If

                        If m_VerificationCancelled Then
                            Dim message As String = String.Format(BaseForm.RM.GetString("Burning process completed at speed {0}, verifying of the disc was cancelled."), m_BurnSpeedText) & Environment.NewLine & String.Format(BaseForm.RM.GetString("Total time for operation (hh:mm:ss): {0}"), burnTime.ToString)
                            TaskDialog.ShowOptionalMessageBox(Me, "DataCompletedVerifyCancelled", Application.ProductName, "", message, eTaskDialogButtons.OK, eSysIcons.Information, System.Windows.Forms.DialogResult.None)
                        Else

                            Dim message As String = String.Format(BaseForm.RM.GetString("Burning process is successfully completed at speed {0}"), m_BurnSpeedText) & Environment.NewLine & String.Format(BaseForm.RM.GetString("Total time for operation (hh:mm:ss): {0}"), burnTime.ToString)
                            TaskDialog.ShowOptionalMessageBox(Me, "DataCompleted", Application.ProductName, "", message, eTaskDialogButtons.OK, eSysIcons.Information, System.Windows.Forms.DialogResult.None)
                        End If
                    End If


                    ' The UI stays in its busy state and the next disc starts straight away, so
                    ' ResetUiAfterWork below is skipped.
                    If moreCopies Then
                        BeginBurnNextDisc()
                        Exit Sub
                    End If

                End If

                If testBurnAgain Then
                    ' Reset the testburn flag
                    testBurnAgain = False
                    ' To save the location to the last code before continuing here,
                    ' just start the timer and the code above will be called
                    tmrTestBurn.Start()
                    Exit Sub
                End If

            End If

        End If

        ' Only then is the progress bar emptied; it was set to 100 at the top so the finished
        ' state shows while the messages are open.
        ResetUiAfterWork()

        prgProgress.Value = 0

    End Sub
#End Region

    ''' <summary>
    ''' Closing is blocked while a burn or verify is running. The options are saved only on a real
    ''' close.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        If m_Status <> Status.Idle Then
            e.Cancel = True
            Exit Sub
        End If

        CDBurnerXP.ApplicationSettings.DataBurnFinalize = optFinalize.Checked
        ' Disc-at-once is saved with the same value as finalize. OnLoad reads it to check finalize
        ' again when the media allows it.
        CDBurnerXP.ApplicationSettings.DataUseDiscAtOnce = optFinalize.Checked
        CDBurnerXP.ApplicationSettings.DataBurnVerify = chkVerify.Checked
        CDBurnerXP.ApplicationSettings.DataBurnEject = chkEject.Checked
        CDBurnerXP.ApplicationSettings.LastDataBurnSpeed = cdbBS.WriteSpeedLongValue
        BaseForm.m_AutoImportEnabled = True
    End Sub

#Region "Boot Options and Set Label Handlers"
    Private Sub cmdBootOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBootOptions.Click
        ' Both dialogs edit the layout manager directly and return nothing to this form.
        Using dlg As New frmCDDVDBootOptions(m_LayoutManager)
            dlg.ShowDialog(Me)
        End Using

    End Sub

    Private Sub cmdLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabels.Click
        Using dlg As New frmCDDVDLabel(m_LayoutManager)
            dlg.ShowDialog(Me)
        End Using

    End Sub

    Private Sub chkVerify_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVerify.CheckedChanged
        ' Applies only to the current image. OnStartBurnClick copies the flag again before each
        ' burn.
        m_DataImage.VerifyData = chkVerify.Checked
    End Sub

#End Region

#Region "Cancel Button Click"
    Protected Overrides Sub OnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.OnCancelClick(sender, e)

        ' No tag means idle or already cancelling. A second click then tries to close, which
        ' OnClosing refuses until the status is idle.
        If cmdCancel.Tag Is Nothing Then
            Me.Close()
            Exit Sub
        End If
        Select Case cmdCancel.Tag.ToString


            Case "Burn"

                ' Cancelling is requested from the image and takes effect when Burn returns on the
                ' worker thread. HandleWriteComplete then reports it through IsCancelled.
                If MessageBox.Show(Me, BaseForm.RM.GetString("Are you sure that you want to cancel the current burning process?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' Cancel burning process
                    cmdCancel.Tag = Nothing
                    lblStatus.Text = BaseForm.RM.GetString("Status: Aborting burn, please wait...")
                    lvwStatus.AddItem(LogListView.LogType.Warning, BaseForm.RM.GetString("Burning was cancelled by the user, aborting please wait"))
                    m_DataImage.Cancel()
                End If


            Case "Verify"
                If MessageBox.Show(Me, BaseForm.RM.GetString("Are you sure that you want to cancel the verify process?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' Uses the same Cancel call as a burn. The flag only changes the completion
                    ' message shown after the last disc.
                    m_VerificationCancelled = True
                    cmdCancel.Tag = Nothing
                    lvwStatus.AddItem(LogListView.LogType.Ok, BaseForm.RM.GetString("Verifying was cancelled by user."))
                    m_DataImage.Cancel()
                End If
        End Select
    End Sub
#End Region


#Region "ResetMyUiAfterWork"

    ''' <summary>
    ''' The base reset may change the title, so the layout name is written back afterwards.
    ''' </summary>
    Protected Overrides Sub ResetUiAfterWork()
        MyBase.ResetUiAfterWork()
        ' Update the form's title to contain the name of the current disc layout
        Me.Text = String.Format(BaseForm.RM.GetString("Burn Disc - [{0}]"), m_LayoutManager.LayoutName)

    End Sub

#End Region


#Region "Test Burn Handlers"
    Private Sub tmrTestBurn_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTestBurn.Tick
        ' Disabled first so the timer fires only once, then it starts the burn as if the button
        ' had been clicked.
        tmrTestBurn.Enabled = False
        cmdStartBurn.PerformClick()
    End Sub


    ''' <summary>
    ''' Also raised by OnLoad and UpdateDiscSpanningInfo, so picking a disc number by hand changes
    ''' which image in the set is burned next.
    ''' </summary>
    Private Sub cboDiscNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDiscNumber.SelectedIndexChanged

        m_CurrentDataImageIndex = cboDiscNumber.SelectedIndex
        DataImage = m_MultipleImages(m_CurrentDataImageIndex)

    End Sub

    ''' <summary>
    ''' A simulated burn writes no data, so verify is cleared and locked while simulate is checked.
    ''' </summary>
    Private Sub optSimulate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSimulate.CheckedChanged
        If optSimulate.Checked AndAlso chkVerify.Checked Then
            chkVerify.Checked = False
        End If
        chkVerify.Enabled = Not optSimulate.Checked
    End Sub
#End Region

End Class
