' Implements the window that writes an existing ISO or MDS image file to a disc, with optional
' verification, ejection, multiple copies and shutdown. The UI thread validates the chosen file
' and the disc, copies the settings into the image burner, and then runs the burn on a worker
' thread. That thread sends status changes back to the form through Invoke and BeginInvoke, and
' always ends by queuing StopWrite. StopWrite reads the shared m_Status and
' m_BurningProcessCancelled fields to choose between the cancelled, successful and failed
' outcomes, and it can start the next copy.
Imports System.IO
Imports System.Runtime.InteropServices
Imports RocketDivision.StarBurnX
Imports CDBurnerXP
Imports CDBurnerXP.Burning
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Windows.Forms
Imports CDBurnerXP.Utility
Imports Microsoft.Win32

Public Class frmCDDVDBurnIso
    Inherits BurningBaseForm
    ''' <summary>
    ''' Burner that receives the drive, file, mode and speed in OnStartBurnClick. It is then driven
    ''' from the worker thread, and its LastErrorCode decides the outcome in StopWrite and
    ''' HandleError.
    ''' </summary>
    Private m_DataBurner As CDBurnerXP.Burning.ImageBurner
    ''' <summary>
    ''' Mirror of txtISOPath.Text, kept current by txtISOPath_TextChanged, so it changes on every
    ''' edit, drop or browse.
    ''' </summary>
    Private m_strISOFilename As String
    ''' <summary>
    ''' Localized title format with a {0} percent placeholder, filled once in Load and reused by
    ''' every progress update.
    ''' </summary>
    Private strPercentWritten As String
    Protected Overrides ReadOnly Property StarBurnDevice() As Drive
        Get
            Return cdbBS.DeviceSelect.SelectedDevice
        End Get
    End Property
    ''' <summary>
    ''' The getter reads the spinner rather than the base value, so the on-screen count is what the
    ''' copy logic sees.
    ''' </summary>
    Public Overrides Property NumberOfCopies() As Integer
        Get
            Return Convert.ToInt32(Me.numCopies.Value)
        End Get
        Set(ByVal value As Integer)
            MyBase.NumberOfCopies = value
            ' Clamps the spinner to at least one copy, so setting 0 or a negative number shows 1.
            Me.numCopies.Value = Convert.ToInt32(IIf(value > 0, value, 1))
        End Set
    End Property
    Private Sub frmCDDVDBurnIso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Localization
        SetTitle(RM.GetString("Write ISO Image"))
        lblBurnMethod.Text = RM.GetString("Burn &method:")
        ' Places the combo box just after the label's localized width, so longer translations do
        ' not overlap it.
        cboBurnMethod.Left = lblBurnMethod.Right + 6
        sepSettings.Text = RM.GetString("Burn Options")
        lblSelectPath.Text = RM.GetString("Select ISO Image To Burn:")
        chkMode2XA.Text = RM.GetString("Mode2XA instead of Mode1")
        chkPadding.Text = RM.GetString("DVD &high compatibility")
        chkVerify.Text = RM.GetString("Verify Data After Burn")
        chkEject.Text = RM.GetString("Eject Disc After Burn")
        chkFinalizeDisc.Text = RM.GetString("Finalize Disc")
        cdbBS.BurnSpeedLabel = RM.GetString("Burning Speed:")
        lblStatus.Text = RM.GetString("Status: Idle")
        lblTime.Text = String.Format(RM.GetString("Time Elapsed (hh:mm:ss): {0}"), "")
        lblRemaining.Text = String.Format(RM.GetString("Time Remaining (hh:mm:ss): {0}"), "-")
        cmdStartBurn.Text = RM.GetString("Burn Disc")
        cmdCancel.Text = RM.GetString("Cancel")
        cmdConvertToISO.Text = RM.GetString("Convert to &ISO...")
        strPercentWritten = RM.GetString("{0}% Writing to disc")
        tabBurnOptions.Text = RM.GetString("Burn ISO Options")
        tabBurnProgress.Text = RM.GetString("Burn ISO Progress")
        chkShutdown.Text = RM.GetString("Shutdown computer after completion")
        lblTargetDevice.Text = RM.GetString("&Target device:")
        cmdSelectPath.Text = RM.GetString("Bro&wse...")
        lblCopies.Text = RM.GetString("&Number of copies:")

        ' Turns off the base form's auto-import for this window, because this form accepts a
        ' single image file rather than a file collection.
        m_AutoImportEnabled = False

        Animation.ImageList = MainToolStrip.Animations
        Animation.ShowFrame(0)
        ActivateControls(True)
        ' Builds the burn-method list for whichever device is selected when the form opens.
        UpdateControlsForDriveCompatibility()

        ' Fills the path box from the field, which may hold a file set before the form was shown.
        ' This also raises TextChanged, which writes the same value back.
        txtISOPath.Text = m_strISOFilename
        chkFinalizeDisc.Checked = ApplicationSettings.IsoFinalize
        chkMode2XA.Checked = ApplicationSettings.IsoMode2XA
        chkVerify.Checked = ApplicationSettings.DataBurnVerify
        chkEject.Checked = ApplicationSettings.IsoEjectDisc
        cdbBS.SetLastWriteSpeed = ApplicationSettings.LastDataBurnSpeed
    End Sub

    Protected Overrides Sub ActivateControls(ByVal enable As Boolean)
        MyBase.ActivateControls(enable)
        cmdStartBurn.Enabled = enable
        cmdSelectPath.Enabled = enable
        txtISOPath.Enabled = enable
        cmdConvertToISO.Enabled = enable
        cdbBS.Enabled = enable
        cboBurnMethod.Enabled = enable
        chkFinalizeDisc.Enabled = enable
        chkMode2XA.Enabled = enable
        chkPadding.Enabled = enable
    End Sub

    ''' <summary>
    ''' Rebuilds the burn-method list from the write modes the drive reports. If no Drive is
    ''' selected, the combo box is only disabled and its items are left unchanged.
    ''' </summary>
    Private Sub UpdateControlsForDriveCompatibility()
        If Not TypeOf StarBurnDevice Is Drive Then
            cboBurnMethod.Enabled = False
            Return
        End If

        cboBurnMethod.Items.Clear()
        ' The automatic entry carries WRITE_MODE_NONE and is always added first. Index 0 therefore
        ' means "let the engine choose".
        cboBurnMethod.Items.Add(New TaggedComboBoxItem(RM.GetString("Choose automatically"), STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_NONE))
        ' SupportedModesWrite is a bit mask. A mode is offered only when its flag bit is set, so a
        ' mask holding only the TAO and SAO bits yields Automatic, Track at Once and Session at
        ' Once.
        If ((StarBurnDevice.DriveInfo.SupportedModesWrite And STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_TAO) > 0) Then
            cboBurnMethod.Items.Add(New TaggedComboBoxItem(RM.GetString("Track at Once"), STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_TAO))
        End If
        If ((StarBurnDevice.DriveInfo.SupportedModesWrite And STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DAO_96_PW) > 0) Then
            cboBurnMethod.Items.Add(New TaggedComboBoxItem(RM.GetString("Disc at Once P-W (DAO96)"), STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DAO_96_PW))
        End If
        If ((StarBurnDevice.DriveInfo.SupportedModesWrite And STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DAO_16) > 0) Then
            cboBurnMethod.Items.Add(New TaggedComboBoxItem(RM.GetString("Disc at Once P+Q (DAO16)"), STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DAO_16))
        End If
        If ((StarBurnDevice.DriveInfo.SupportedModesWrite And STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_SAO) > 0) Then
            cboBurnMethod.Items.Add(New TaggedComboBoxItem(RM.GetString("Session at Once"), STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_SAO))
        End If

        If (cboBurnMethod.Items.Count > 0) Then
            cboBurnMethod.SelectedIndex = 0
        End If
    End Sub

    Protected Overrides Sub OnDragEnter(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragEnter(drgevent)
        CheckDragDrop(drgevent)
    End Sub

    Protected Overrides Sub OnDragOver(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragOver(drgevent)
        CheckDragDrop(drgevent)
    End Sub

    ''' <summary>
    ''' Shows the copy cursor only for file drops. For any other data the effect is left as it is,
    ''' so the drop is refused.
    ''' </summary>
    Public Sub CheckDragDrop(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        If drgevent.Data.GetDataPresent(DataFormats.FileDrop) Then
            drgevent.Effect = DragDropEffects.Copy
        End If
    End Sub

    Protected Overrides Sub OnDragDrop(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragDrop(drgevent)
        ' Uses only the first dropped path when several files are dropped. The file is not checked
        ' here; its existence is only tested when the burn opens it.
        Dim sourceList() As String = CType(drgevent.Data.GetData(DataFormats.FileDrop), String())
        If (sourceList Is Nothing OrElse sourceList.Length < 1) Then
            Return
        End If
        Me.txtISOPath.Text = sourceList(0)
    End Sub

    Private Sub cmdSelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectPath.Click
        With OpenISODialog
            .Title = RM.GetString("Select ISO File To Write")
            ' Offers .iso and .mds files first, plus an all-files entry. The chosen file is not
            ' checked for being a real image.
            .Filter = RM.GetString("ISO File") & " (*.iso; *.mds)|*.iso; *.mds|" & RM.GetString("All files") & " (*.*)|*.*"
            .InitialDirectory = ApplicationSettings.LastUsedIsoPath
            If (.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel) Then
                Return
            End If

            Try
                ' A missing file shows a warning and then reopens this same dialog by clicking the
                ' button again. The loop continues until the user picks an existing file or
                ' cancels.
                If File.Exists(.FileName) Then
                    txtISOPath.Text = .FileName
                    ' Stores the folder so the next browse starts where this one ended.
                    ApplicationSettings.LastUsedIsoPath = Path.GetDirectoryName(.FileName)
                    Dim strMessage As String = String.Format(RM.GetString("ISO File {0} Loaded"), Path.GetFileName(.FileName))
                    lvwStatus.AddItem(LogListView.LogType.Info, strMessage)
                Else
                    Dim strMessage As String = String.Format(RM.GetString("File {0} is not a valid ISO image."), Path.GetFileName(.FileName))
                    CDBurnerXP.Forms.MessageBox.Show(Me, strMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Me.cmdSelectPath.PerformClick()
                End If
            Catch
                CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("Could not read source file from disc."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End With
    End Sub

    Protected Overrides Sub OnStartBurnClick(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.OnStartBurnClick(sender, e)
        ' The path is checked only for emptiness here. A path that does not exist fails in the
        ' FileStream open below.
        If m_strISOFilename = "" Then
            CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("No ISO image has been loaded."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' Update the Recent List with our current file
        Windows7.TaskBarExtensions.AddToRecent(m_strISOFilename)

        ' Opens the file only to read its size, which CheckDisc uses to test whether the image
        ' fits on the inserted disc. Any I/O error is shown and stops the burn.
        Dim ISOLength As Long = 0
        Try
            Using ISOStream As New FileStream(Me.txtISOPath.Text, FileMode.Open, FileAccess.Read)
                ISOLength = ISOStream.Length
            End Using
        Catch exc As Exception
            CDBurnerXP.Forms.MessageBox.Show(Me, exc.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        ' An .mds extension, in any letter case, asks CheckDisc for a UDF-compatible disc instead
        ' of a plain data CD or DVD.
        Dim IsUDF As Boolean = (Path.GetExtension(Me.txtISOPath.Text).ToLower() = ".mds")


        If CheckDisc.Show(Me, Me.StarBurnDevice, CheckDisc.DiscFeature.DataCDAndDisc, _
                           IIf(IsUDF, CheckDisc.DiscType.UDFCompatibleDisc, CheckDisc.DiscType.DataCDAndDVDDisc), ISOLength, False, False, True) = False Then
            Return
        End If

        ' Give the writer our desired parameters
        m_DataBurner.Drive = Me.StarBurnDevice
        ' Leaving "Finalize Disc" unchecked keeps the disc open for later sessions.
        m_DataBurner.NextSessionAllowed = Not Me.chkFinalizeDisc.Checked
        m_DataBurner.ImageFileName = Me.txtISOPath.Text
        m_DataBurner.Padding = Me.chkPadding.Checked
        Try
            ' If the drive rejects the chosen speed, HandleStarBurnSpeedError decides what
            ' happens. A True result falls back to speed -1, and a False result cancels the burn
            ' before any UI state has changed.
            m_DataBurner.WriteSpeed = cdbBS.WriteSpeedLongValue
        Catch ex As COMException
            If Me.HandleStarBurnSpeedError(Me, ex, Me.cdbBS.WriteSpeedShortValue) Then
                m_DataBurner.WriteSpeed = -1
            Else
                Return
            End If
        End Try
        ' The start time is recorded here, and StopWrite later subtracts it from m_ElapsedTime to
        ' report the total duration.
        m_StartTime = Now()

        ' Start the timer before we do anything else
        tmrElapsed.Enabled = True

        Dim selectedMethod As TaggedComboBoxItem = TryCast(Me.cboBurnMethod.SelectedItem, TaggedComboBoxItem)
        ' With no selected item, for example when the device check disabled the list, the mode
        ' falls back to automatic.
        If (selectedMethod Is Nothing) Then
            m_DataBurner.Mode = STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_NONE
        Else
            m_DataBurner.Mode = CType(selectedMethod.Tag, STARBURN_WRITE_MODE)
        End If

        PrepareUiForWork()
        ' Set the current status
        m_Status = Status.Writing

        ' Start the writer thread
        Dim thThread As New Threading.Thread(AddressOf Me.StartBurnThread)
        thThread.Start()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so every control update is sent to the UI thread. Only COMException
    ''' is caught here.
    ''' </summary>
    Private Sub StartBurnThread()
        Try
            HandleBurnProcessStarted()
            ' The image type is taken again from the extension and passed to BurnEx, together with
            ' the Mode2XA choice.
            Dim IsMds As Boolean = (Path.GetExtension(Me.m_DataBurner.ImageFileName).ToLower() = ".mds")
            ' The actual burn process
            m_DataBurner.BurnEx(False, IsMds, IsChecked(Me.chkMode2XA))

            ' The verify process (if enabled)
            If IsChecked(Me.chkVerify) Then
                ' BeginInvoke lets the verify UI switch happen on the UI thread without blocking,
                ' so Verify starts right away. m_Status becomes Verifying only when that queued
                ' call runs.
                Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf OnVerifyStarted))
                m_DataBurner.Verify()
            End If
        Catch ex As COMException
            ' Invoke waits until the error has been handled on the UI thread. The error is
            ' therefore reported before the StopWrite queued in Finally runs.
            Me.Invoke(New Threading.ParameterizedThreadStart(AddressOf HandleError), ex)
        Finally
            ' Runs after success, failure or cancellation alike, so the drive is always released
            ' and StopWrite always runs exactly once per burn.
            BurningEngine.TryUnlock(m_DataBurner.Drive)
            ' Notify the application that the writing finished
            Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf StopWrite))
        End Try
    End Sub

    Protected Overrides Sub OnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.OnCancelClick(sender, e)
        ' Check if the window is doing nothing. If not, ask the user if he wants to cancel the process
        If m_Status <> Status.Idle Then
            Dim text As String = RM.GetString("Are you sure that you want to cancel the current burning process?")
            ' The confirmation text changes when the user cancels during verification rather than
            ' writing.
            If m_Status = Status.Verifying Then text = RM.GetString("Are you sure that you want to cancel the verify process?")
            Dim result As DialogResult = CDBurnerXP.Forms.MessageBox.Show(Me, text, Application.ProductName, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If (result = System.Windows.Forms.DialogResult.Yes) Then
                lblStatus.Text = RM.GetString("Aborting write, please wait...")
                lvwStatus.AddItem(LogListView.LogType.Info, RM.GetString("The writing was cancelled by the user, aborting please wait.."))
                ' Cancel runs on its own thread so the UI thread does not wait on the cancel call.
                ' The flag is set here first, so that a burn that ends meanwhile is still cancelled.
                m_BurningProcessCancelled = True
                Dim thShutdownThread As New Threading.Thread(AddressOf Me.CancelBurningProcess)
                thShutdownThread.Start()
            End If
        Else
            ' Simply close the window if nothing else is happening...
            [Close]()
        End If
    End Sub

    ''' <summary>
    ''' Runs on its own thread, created by OnCancelClick. Cancel stops the burn or verify in
    ''' progress, which makes StartBurnThread reach its Finally block.
    ''' </summary>
    Private Sub CancelBurningProcess()
        ' We stopped the writing process as requested
        m_DataBurner.Cancel()
    End Sub

    Protected Overrides Sub HandleBurnProcessStarted()
        MyBase.HandleBurnProcessStarted()
        Me.SetTitle(String.Format(strPercentWritten, 0))
    End Sub

    ''' <summary>
    ''' Verification moves the progress bar from marquee to a percentage and shows the percent and
    ''' image name in the title.
    ''' </summary>
    Private Sub HandleVerify(ByVal percent As Integer, ByVal timeRemaining As Integer)
        SetTimeRemaining(TimeSpan.FromSeconds(timeRemaining))
        prgProgress.ShowMarquee = False
        prgProgress.Value = percent
        Me.SetTitle(String.Format(RM.GetString("{0}% Verifying The Media - [{1}]"), percent, Path.GetFileName(m_strISOFilename)))
    End Sub

    Private Sub HandleProgress(ByVal percent As Integer, ByVal timeRemaining As Integer)
        ' Once a cancel has been requested, later progress reports only refresh the aborting text,
        ' and the bar and title stop moving.
        If m_BurningProcessCancelled Then
            lblStatus.Text = RM.GetString("Aborting write, please wait...", BaseForm.Culture)
        Else
            ' When we start writing the animation started
            If Animation.FirstFrame <> 1 Then
                Animation.FirstFrame = 1
                Animation.LastFrame = 18
                Animation.Delay = 80
                Animation.Pause = 50
                Animation.StartAnimation()
                lblStatus.Text = RM.GetString("Writing disc...", BaseForm.Culture)
                lvwStatus.AddItem(LogListView.LogType.Info, FormatTranslation("Writing process started at {0}", cdbBS.WriteSpeedDescription))
            End If

            SetTimeRemaining(TimeSpan.FromSeconds(timeRemaining))
            prgProgress.Value = percent
            Me.SetTitle(String.Format(strPercentWritten, percent))
        End If
    End Sub

    Protected Overrides Sub HandleError(ByVal ex As Object)
        ' Passes the logging setting, the shutdown choice and the burner's last error code to the
        ' base handler.
        MyBase.HandleError(ex, ApplicationSettings.LoggingEnabled, chkShutdown.Checked, m_DataBurner.LastErrorCode)
    End Sub

    ''' <summary>
    ''' Queued from the worker thread when verification begins. Setting Verifying here lets
    ''' StopWrite tell a cancelled verify apart from a cancelled write.
    ''' </summary>
    Private Sub OnVerifyStarted()
        ' Change the status
        m_Status = Status.Verifying
        Animation.FirstFrame = 124
        Animation.LastFrame = 143
        Animation.Delay = 90
        Animation.Pause = 180
        Animation.StartAnimation()
        lblStatus.Text = RM.GetString("Status: Verifying data")
        lvwStatus.AddItem(LogListView.LogType.Info, RM.GetString("Verification started"))
    End Sub

    Private Sub StopWrite()
        ' Stop the elapsed clock and reset the progress bar
        tmrElapsed.Enabled = False
        prgProgress.Value = 0
        prgProgress.ShowMarquee = False


        ' Captured before the status is reset to Idle below. A cancel during verification still
        ' counts as a completed write.
        Dim verifyingCancelled As Boolean = (m_Status = Status.Verifying AndAlso m_BurningProcessCancelled)
        ' Reset the current write state anyway
        m_Status = Status.Idle

        Me.SetTitle(RM.GetString("Write ISO Image"))
        ' Check if the writing process was successful
        If m_BurningProcessCancelled AndAlso Not verifyingCancelled Then
            If Animation.FirstFrame <> 74 Then
                Animation.FirstFrame = 74
                Animation.LastFrame = 82
                Animation.Delay = 350
                Animation.Pause = 500
                Animation.StartAnimation()
            End If
            lblStatus.Text = RM.GetString("Writing cancelled...")
            lvwStatus.AddItem(LogListView.LogType.Info, RM.GetString("Writing was cancelled by user"))
            TaskDialog.ShowOptionalMessageBox(Me, "IsoCancelled", Application.ProductName, String.Empty, RM.GetString("Writing was cancelled by user"), eTaskDialogButtons.OK, eSysIcons.Warning, System.Windows.Forms.DialogResult.None)
        Else
            ' A non-zero error code falls through to the UI reset. The error itself was already
            ' reported by HandleError.
            If m_DataBurner.LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_NONE Then
                lblStatus.Text = RM.GetString("Write completed...")
                ' Handle the Success Animation
                If Animation.FirstFrame <> 50 Then
                    Animation.FirstFrame = 50
                    Animation.LastFrame = 61
                    Animation.Delay = 90
                    Animation.Pause = 500
                    Animation.StartAnimation()
                    If verifyingCancelled Then
                        lvwStatus.AddItem(LogListView.LogType.Info, RM.GetString("Verifying was cancelled by user."))
                    End If

                    lvwStatus.AddItem(LogListView.LogType.Info, String.Format(RM.GetString("Writing process is successfully completed at speed {0}."), cdbBS.WriteSpeedDescription))

                    If chkEject.Checked Then
                        TryEject(m_DataBurner.Drive)
                    End If

                    ' The total time is the clock value kept by the elapsed timer minus the start
                    ' time recorded in OnStartBurnClick.
                    Dim elapsedTime As TimeSpan = TimeSpanSeconds(m_ElapsedTime - m_StartTime)
                    Dim moreCopiesRequired As Boolean = FurtherCopiesRequired()

                    Dim msg As String = String.Format(RM.GetString("Writing process is successfully completed at speed {0}."), cdbBS.WriteSpeedDescription) & Environment.NewLine & _
                                        String.Format(RM.GetString("Total time for operation (hh:mm:ss): {0}"), elapsedTime.ToString())

                    ' With copies still left, the next disc starts and the UI is not reset. The
                    ' shutdown and completion message wait for the last copy.
                    If Not moreCopiesRequired Then
                        ' Shutdown waits for the last copy.
                        If chkShutdown.Checked Then
                            ExitWindows.ForceShutdown()
                        End If

                        TaskDialog.ShowOptionalMessageBox(Me, "IsoCompleted", Application.ProductName, String.Empty, msg, eTaskDialogButtons.OK, eSysIcons.Information, System.Windows.Forms.DialogResult.None)
                    Else
                        BeginBurnNextDisc()
                        Return
                    End If
                Else
                    Return
                End If
            End If
        End If
        ' Reached after a cancelled write or a failed burn, and after the last successful copy.
        ResetUiAfterWork()
    End Sub

    Private Sub txtISOPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtISOPath.TextChanged
        m_strISOFilename = txtISOPath.Text
    End Sub

    Private Sub cmdConvertToISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConvertToISO.Click
        ' Opens the conversion window modally and disposes of it when it closes. The converted
        ' file is not loaded into this form.
        Using frmISOConvert As New frmCDDVDConvertISO
            frmISOConvert.ShowDialog(Me)
        End Using
    End Sub

    Private Sub DeviceSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateControlsForDriveCompatibility()
    End Sub
End Class
