' Erases a rewritable disc in the chosen drive, then optionally ejects it and closes the dialog.
' The erase button first asks about an imported session, then checks the disc, then matches the
' drive's features to the media type before calling EraseDisc. Progress and the end of the erase
' come back through the overridden engine callbacks, which lock and unlock the controls.
' m_blnIsErasing is set when the engine reports preparing and cleared on completion or error, and
' while it is set FormClosing refuses to close. The media notifier is off from the erase request
' until completion or error.
Imports NMSDVDXLib
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Forms

Public Class frmEraseDisc
    Inherits BaseForm

    ''' <summary>
    ''' Drive that is checked and erased; cboDrive_SelectedIndexChanged keeps it equal to the
    ''' selector's device.
    ''' </summary>
    Private m_Device As IDeviceX

    Private m_blnImportedSession As Boolean = False ' flag to indicate that files were added from an imported session
    Private m_blnIsErasing As Boolean = False       ' flag to indicate disc erase is in progress
    Private m_blnShowMsgBox As Boolean = False
    ''' <summary>
    ''' True when no layout manager was given; the imported-session prompt and the layout clear are
    ''' then skipped.
    ''' </summary>
    Private bErasingFromAudio As Boolean = False
    ''' <summary>
    ''' Once set, any later completion status returns at once, so the message box, eject and timed
    ''' close run only once.
    ''' </summary>
    Private m_EraseCompleteEventDone As Boolean = False
    Private m_WriteErrorEventDone As Boolean = False
    ''' <summary>
    ''' May be Nothing; it is only used when bErasingFromAudio is False.
    ''' </summary>
    Private m_LayoutManager As FileLayoutManager

    <CLSCompliant(False)> _
    Public Sub New(ByVal device As IDeviceX, ByVal layoutManager As FileLayoutManager, Optional ByVal blnImportedSessions As Boolean = False, Optional ByVal blnShowmsgbox As Boolean = False, Optional ByVal blnSkipEject As Boolean = False)
        InitializeComponent()
        Me.AcceptButton = Me.cmdEraseDisc
        Me.CancelButton = Me.cmdCancel

        m_Device = device

        ' With a given device the selector is moved to it; otherwise the form uses whatever drive
        ' the selector already shows.
        If Not m_Device Is Nothing Then
            cboDrive.SelectedDevice = m_Device
        Else
            m_Device = cboDrive.SelectedDevice
        End If

        If layoutManager Is Nothing Then
            bErasingFromAudio = True
        End If

        m_LayoutManager = layoutManager
        m_blnImportedSession = blnImportedSessions
        m_blnShowMsgBox = blnShowmsgbox
    End Sub

    ''' <summary>
    ''' Overrides the events for erasing
    ''' </summary>
    Protected Overrides Sub EngineOnEraseStatus(ByVal nDeviceIndex As Integer, ByVal status As NMSDVDXLib.eEraseStatusCodeX, ByVal nProgress As Short)
        Select Case status
            Case eEraseStatusCodeX.NMS_ERASEPREPARING
                ' Set before the controls are locked so that FormClosing cancels any close while
                ' the disc is being erased.
                m_blnIsErasing = True
                cboDrive.Enabled = False
                cmdCancel.Enabled = False
                cmdEraseDisc.Enabled = False
                cboEraseMethod.Enabled = False

            Case eEraseStatusCodeX.NMS_ERASECOMPLETE
                If m_EraseCompleteEventDone Then Exit Sub
                m_EraseCompleteEventDone = True
                prgAction.Value = 0
                If m_blnShowMsgBox Then
                    Dim strText As String = BaseForm.RM.GetString("The erase disc operation completed successfully! ")
                    MessageBox.Show(Me, strText, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ' Lets pending window messages run after the message box and before the eject.
                    Application.DoEvents()
                End If
                If chkEjectDisc.Checked Then m_Device.Eject()
                cboDrive.Enabled = True
                cmdCancel.Enabled = True
                cmdEraseDisc.Enabled = True
                cboEraseMethod.Enabled = True
                m_blnIsErasing = False
                ' Undoes the disable done in cmdEraseDisc_Click just before the erase started.
                CDBurnerXP.Burning.MediaNotifier.Enabled = True
                ' Closing is left to tmrClose_Tick, which runs after this callback returns and
                ' after m_blnIsErasing is False, so FormClosing lets it through.
                tmrClose.Enabled = True

            Case eEraseStatusCodeX.NMS_ERASEPROGRESS
                ' nProgress is written as is, so it must lie within prgAction's Minimum and
                ' Maximum or the ProgressBar throws.
                prgAction.Value = nProgress

            ' Nothing happens here; failures are reported and the controls restored by
            ' EngineOnEraseError.
            Case eEraseStatusCodeX.NMS_ERASEERROR
        End Select
    End Sub

    ''' <summary>
    ''' Overrides the notification of erase errors.
    ''' </summary>
    Protected Overrides Sub EngineOnEraseError(ByVal nDeviceIndex As Integer, ByRef objError As DeviceErrorX)
        ' Combines the device error code and context message with the sense string and sense
        ' message into one two-line text.
        Dim strInfo As String = BaseForm.RM.GetString("Device Error:") & "(" & objError.GetDeviceErrorCode & ")   " & objError.GetErrorContextMsg & vbCrLf & "(" & objError.GetSenseString & ") " & objError.GetSenseErrorMsg
        prgAction.Value = 0
        MessageBox.Show(Me, strInfo, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        ' Restores the same state as a completed erase but without eject or auto-close, so the
        ' user can pick another drive or method and retry.
        cboDrive.Enabled = True
        cmdCancel.Enabled = True
        cmdEraseDisc.Enabled = True
        cboEraseMethod.Enabled = True
        m_blnIsErasing = False
        CDBurnerXP.Burning.MediaNotifier.Enabled = True
    End Sub

    Private Sub frmEraseDisc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblWarning.Text = BaseForm.RM.GetString("WARNING !!! All the data on the CD/DVD -RW in the current selected recorder will be lost...")
        lblEraseMethod.Text = BaseForm.RM.GetString("Erase Method:")
        lblInfo.Text = BaseForm.RM.GetString("The disc will appear to be empty but data is not physically erased, only the table of contents will be erased. Use this option with caution if the disc contains confidential data.")
        chkEjectDisc.Text = BaseForm.RM.GetString("Eject disc after erase")
        cmdEraseDisc.Text = BaseForm.RM.GetString("E&rase disc")
        cmdCancel.Text = BaseForm.RM.GetString("Cancel")
        lblDevice.Text = BaseForm.RM.GetString("&Device:")
        cboEraseMethod.Items.Add(BaseForm.RM.GetString("Quick Erase rewritable disc"))
        cboEraseMethod.Items.Add(BaseForm.RM.GetString("Full Erase rewritable disc"))

        ' The saved index is used only if it names an existing item; with two items, 1 selects
        ' full erase, while -1 or 5 falls back to quick erase.
        If My.Settings.DataQuickEraseOption >= 0 AndAlso cboEraseMethod.Items.Count > My.Settings.DataQuickEraseOption Then
            cboEraseMethod.SelectedIndex = My.Settings.DataQuickEraseOption
        Else
            cboEraseMethod.SelectedIndex = 0
        End If

        Me.Text = BaseForm.RM.GetString("Erase Disc")
        chkEjectDisc.Checked = My.Settings.DataEraseEject
        ' The erase button starts enabled only if the drive selector is enabled.
        cmdEraseDisc.Enabled = cboDrive.Enabled
    End Sub

    Private Sub frmEraseDisc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If m_blnIsErasing Then
            e.Cancel = True
            Return
        End If

        My.Settings.DataEraseEject = chkEjectDisc.Checked
        ' Saves -1 when nothing is selected, which the load range check then replaces with 0.
        My.Settings.DataQuickEraseOption = Convert.ToInt16(cboEraseMethod.SelectedIndex)
    End Sub

    Private Sub cboEraseMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEraseMethod.SelectedIndexChanged
        ' Index 0 is quick erase, the same test that picks the Boolean passed to EraseDisc.
        If cboEraseMethod.SelectedIndex = 0 Then
            lblInfo.Text = BaseForm.RM.GetString("The disc will appear to be empty but data is not physically erased, only the table of contents will be erased. Use this option with caution if the disc contains confidential data.")
        Else
            lblInfo.Text = BaseForm.RM.GetString("Selecting this option will physically erase all data on the disc. Physically erasing the disc will take several minutes to complete.")
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdEraseDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEraseDisc.Click
        ' confirm erase - files already added from an imported session will be lost
        If m_blnImportedSession And Not bErasingFromAudio Then
            Dim strText As String = BaseForm.RM.GetString("The layout contains an imported session from the media about to be erased.")
            strText += ControlChars.CrLf & BaseForm.RM.GetString("Erasing the media will clear the current layout. Do you want to continue?")
            Dim dlgAns As DialogResult = MessageBox.Show(Me, strText, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If dlgAns = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Stops unless CheckDisc reports a rewritable disc in m_Device.
        If Not CDBurnerXP.Forms.CheckDisc.Show(Me, m_Device, CDBurnerXP.Forms.CheckDisc.DiscFeature.AnyRewriteable, CDBurnerXP.Forms.CheckDisc.DiscType.Any, 0L, False, False) Then
            Exit Sub
        End If

        ' The drive must also support the feature that matches this media; for example a DVD+RW
        ' disc in a drive without the DVD+RW feature falls to the error branch.
        Dim mediaType As eMediaTypeX = m_Device.GetDiscInfo.GetMediaType()
        Dim bEraseOK As Boolean = False
        If (m_Device.IsFeatureSupported(eFeatureX.NMS_FEATURE_CD_REWRITABLE) And mediaType = eMediaTypeX.NMS_MEDIA_CDRW) Then
            bEraseOK = True
        ElseIf (m_Device.IsFeatureSupported(eFeatureX.NMS_FEATURE_DVD_MINUS_RW) And mediaType = eMediaTypeX.NMS_MEDIA_DVDMINUSRW) Then
            bEraseOK = True
        ElseIf (m_Device.IsFeatureSupported(eFeatureX.NMS_FEATURE_DVD_PLUS_RW) And mediaType = eMediaTypeX.NMS_MEDIA_DVDPLUSRW) Then
            bEraseOK = True
        ElseIf (m_Device.IsFeatureSupported(eFeatureX.NMS_FEATURE_DVD_PLUS_RW_DUAL_LAYER) And mediaType = eMediaTypeX.NMS_MEDIA_DVDPLUSRW_DOUBLELAYER) Then
            bEraseOK = True
        ElseIf (m_Device.IsFeatureSupported(eFeatureX.NMS_FEATURE_BD) And mediaType = eMediaTypeX.NMS_MEDIA_BDREWRITABLE_DB) Then
            bEraseOK = True
        Else
            Dim strInfo As String = BaseForm.RM.GetString("Selected drive does not support Re-Writable discs of this format, change disc and try again")
            MessageBox.Show(Me, strInfo, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The flag is cleared so a retry does not prompt again. The layout is cleared only now
        ' that the disc checks have passed and the erase starts.
        If m_blnImportedSession And Not bErasingFromAudio Then
            m_blnImportedSession = False
            m_LayoutManager.Clear()
        End If

        ' Media change notifications stay off until the completion status or the error callback
        ' turns them back on.
        CDBurnerXP.Burning.MediaNotifier.Enabled = False

        ' Passes True for quick erase and False for full erase, always at the drive's maximum
        ' write speed.
        m_Device.EraseDisc(cboEraseMethod.SelectedIndex = 0, m_Device.GetMaxWriteSpeed())
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        ' Disabled first so the tick runs once.
        tmrClose.Enabled = False
        Me.Close()
    End Sub

    Private Sub cboDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDrive.SelectedIndexChanged
        ' Keeps m_Device in step with the selector, which is the drive that gets checked and
        ' erased.
        m_Device = cboDrive.SelectedDevice
    End Sub
End Class
