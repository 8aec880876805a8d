' Main MDI window of the application. The constructor picks the UI culture, and OnLoad pushes
' localized strings into shared translation members of the library controls, then restores the
' toolbar style and window geometry. OnLoaded decides what opens first: a pending command in
' g_sAction/g_sActionFile, the last used project type, or the project selection dialog, whose
' choice is handed to one of the Start methods. These either open an MDI child compilation or run
' a modal tool window, and they consume the action globals so they act only once. Closing goes
' through WndProc, which may hide the window to the tray instead, and then through OnClosing,
' which saves window settings. A timer reopens the selection dialog whenever no child is open and
' no selection is running.
Imports System.IO, System.Globalization
Imports Microsoft.Win32, Microsoft.Win32.Windows7
Imports CDBurnerXP.IO, CDBurnerXP.Burning
Imports NMSDVDXLib

Public Class mdiMain

    Public Shared MDIInstance As mdiMain
    Public g_BeforeDropboxState As FormWindowState
    Private m_MDIClient As MdiClient

    'Hide or show icons for tray
    Private m_bIgnoreNotify As Boolean = False

    ''' <summary>
    ''' Becomes True only once a startup path has run or the selection dialog has returned.
    ''' OnClosing cancels every close before that point.
    ''' </summary>
    Private _initDone As Boolean = False

    ' If a project is opened the state "None" is not set
    Private m_ProjectSelection As Boolean = False

    ''' <summary>
    ''' The culture is set before InitializeComponent, so anything the designer code looks up by UI
    ''' culture already uses the chosen language.
    ''' </summary>
    Sub New()
        MyBase.New()

        Try
            Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.AppLanguage)
        Catch ex As Exception
            ' An AppLanguage value that is not a valid culture name makes the CultureInfo
            ' constructor throw. The empty name then gives the invariant culture.
            Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("")
        End Try

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ' We show the Erase dialog using this method so that we save some space (including images and the designer code needed for the dialog) in deploy.
    Private Sub ShowEraseDialog(ByVal owner As IWin32Window, ByVal device As IDeviceX)
        ' Same erase dialog as StartErase, but for the given device. Using disposes it after the
        ' modal run. OnLoad hands this method to CheckDisc.OnShowEraseDialog, so code there can
        ' call back into it.
        Using dialog As New frmEraseDisc(device, Nothing, False, False, False)
            dialog.ShowDialog(owner)
        End Using
    End Sub

    ''' <summary>
    ''' Runs in order: base load, shared culture, tray media notifier, MDI background, all
    ''' translations, then MDIInstance, toolbar style and window geometry.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' The culture chosen in New, where an invalid language setting fell back to the invariant one.
        CDBurnerXP.Forms.BaseForm.Culture = Threading.Thread.CurrentThread.CurrentUICulture

        ' The notifier stays on while the window is visible. WndProc turns it off when hiding to
        ' the tray, and both tray restore paths turn it back on.
        MediaNotifier.Enabled = True

        ChangeBGColor(Me.BackColor)

        ' Tooltips ----------------------------------------------------------
        Me.tbNew1.Text = RM.GetString("New")
        Me.tbOpen1.ToolTipText = RM.GetString("Open an existing compilation...")
        Me.tbSave1.ToolTipText = RM.GetString("Save the active compilation")
        Me.tbClose1.ToolTipText = RM.GetString("Close the active compilation")
        Me.tbPrint1.ToolTipText = RM.GetString("Print a cover from the existing compilation...")
        Me.tbErase1.ToolTipText = RM.GetString("Erase the disc...")
        Me.tbBurn1.ToolTipText = RM.GetString("Burn the existing compilation...")
        Me.tbShowDropbox.ToolTipText = RM.GetString("Show Dropbox")
        Me.tbDiscInfo1.ToolTipText = RM.GetString("Display media information")
        Me.tbRecorderInfo1.ToolTipText = RM.GetString("Display recorder info")
        Me.tbEject1.ToolTipText = RM.GetString("Eject the disc")
        Me.tbCloseTray1.ToolTipText = RM.GetString("Close the CD-ROM tray")
        Me.tbOptions1.ToolTipText = RM.GetString("CDBurnerXP options...")
        Me.tbCheckVersion1.ToolTipText = RM.GetString("Check for a newer version")
        Me.tbWeb1.ToolTipText = RM.GetString("CDBurnerXP on the Web")
        Me.tbAbout1.ToolTipText = RM.GetString("About CDBurnerXP")
        Me.tbHelp1.ToolTipText = RM.GetString("Show help for CDBurnerXP...")

        ' Labels ----------------------------------------------------------
        Me.tbOpen1.Text = RM.GetString("Open")
        Me.tbSave1.Text = RM.GetString("Save")
        Me.tbClose1.Text = RM.GetString("Close")
        Me.tbPrint1.Text = RM.GetString("Print")
        Me.tbErase1.Text = RM.GetString("Erase")
        Me.tbBurn1.Text = RM.GetString("Burn")
        Me.tbShowDropbox.Text = RM.GetString("Dropbox")
        Me.tbDiscInfo1.Text = RM.GetString("Disc")
        Me.tbRecorderInfo1.Text = RM.GetString("Recorder")
        Me.tbEject1.Text = RM.GetString("Eject")
        Me.tbCloseTray1.Text = RM.GetString("Cl&ose")
        Me.tbOptions1.Text = RM.GetString("Options")
        Me.tbCheckVersion1.Text = RM.GetString("Update")
        Me.tbWeb1.Text = RM.GetString("Weblinks")
        Me.tbAbout1.Text = RM.GetString("About")
        Me.tbHelp1.Text = RM.GetString("Help")

        'Remaining Time
        RemainingCalculator.MinutesString = RM.GetString("{0:0} minutes")
        RemainingCalculator.MinuteString = RM.GetString("< 1 minute")

        'FormatFileSize
        FormatFileSize.GBName = RM.GetString("GB")
        FormatFileSize.MBName = RM.GetString("MB")
        FormatFileSize.KBName = RM.GetString("KB")
        ' A user setting, not a translation, copied into a shared member like the strings around
        ' it.
        FormatFileSize.UseSingleUnit = My.Settings.OnlyUseSingleUnit

        'TaskDialog
        CDBurnerXP.Windows.Forms.TaskDialog.Translation(CDBurnerXP.Windows.Forms.TaskDialog.UIText.Cancel) = RM.GetString("Cancel")
        CDBurnerXP.Windows.Forms.TaskDialog.Translation(CDBurnerXP.Windows.Forms.TaskDialog.UIText.Close) = RM.GetString("Close")
        CDBurnerXP.Windows.Forms.TaskDialog.Translation(CDBurnerXP.Windows.Forms.TaskDialog.UIText.HideDetails) = RM.GetString("Hide details")
        CDBurnerXP.Windows.Forms.TaskDialog.Translation(CDBurnerXP.Windows.Forms.TaskDialog.UIText.ShowDetails) = RM.GetString("Show details")

        'ErrorDialog
        CDBurnerXP.Net.BurnErrorReport.Translation(CDBurnerXP.Net.BurnErrorReport.UIText.ClarifyingText2) = RM.GetString("An error occured while burning the disc. Most likely the disc is not usable. Usually, these errors happen if the inserted media is not compatible to the drive or of poor quality.")
        CDBurnerXP.Net.BurnErrorReport.Translation(CDBurnerXP.Net.BurnErrorReport.UIText.Header) = RM.GetString("Burning error occured")
        CDBurnerXP.Net.BurnErrorReport.Translation(CDBurnerXP.Net.BurnErrorReport.UIText.SendReportText) = RM.GetString("Send this error report to help making CDBurnerXP better")

        'Drive info
        CDBurnerXP.Controls.DeviceSelect.TranslationNoDrives = RM.GetString("No Compatible Drives")

        'Speed info
        CDBurnerXP.Controls.SpeedSelect.MaximumSpeedLabel = RM.GetString("Maximum")

        'LogListView
        CDBurnerXP.Controls.LogListView.TimeColHeader = RM.GetString("Time:")
        CDBurnerXP.Controls.LogListView.EventColHeader = RM.GetString("Event:")

        'Translate FileLayoutManager
        CDBurnerXP.Controls.FileLayoutManager.CacheFilesAutomatically = My.Settings.DataCacheFilesAutomatically
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.NewFolder) = RM.GetString("New folder")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.ErrrDirNames1) = RM.GetString("File or directory names can not be blank.")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.ErrrDirNames2) = RM.GetString("The entry contains invalid characters and cannot be renamed.")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.ErrrDirNames3) = RM.GetString("The entry could not be renamed, because an entry with the same name already exists.")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.File) = RM.GetString("File")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.Folder) = RM.GetString("Folder")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.lvFilesHeaderName) = RM.GetString("Name")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.lvFilesHeaderSize) = RM.GetString("Size")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.lvFilesHeaderDate) = RM.GetString("Date")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.lvFilesHeaderType) = RM.GetString("Type")
        ' The "{0}" placeholder must survive translation, like the minutes format above.
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.CacheFiles) = RM.GetString("Caching {0}")
        CDBurnerXP.Controls.FileLayoutManager.Translation(CDBurnerXP.Controls.FileLayoutManager.UIText.FilesPaneLabel) = RM.GetString("Drag and drop files here or use the ""Add"" button to add files to the compilation.")

        'Translate ViewAudio columns
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.Album) = RM.GetString("Album")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.ColTrackNr) = RM.GetString("Track#")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.ColType) = RM.GetString("Type")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.ColDuration) = RM.GetString("Duration")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.ColBitrate) = RM.GetString("Bitrate")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.ColArtist) = RM.GetString("Artist")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.KBitPerSecond) = RM.GetString("KBit/s")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.NoFutureCD) = RM.GetString("&Never tell again")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.SortingTitle) = RM.GetString("When sorting tracks, keep in mind that this does not only affect the view, but also the order of the tracks when burned to disc.")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.ColTitle) = RM.GetString("Title")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.SortingSuccess) = RM.GetString("The track list has been sorted.")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.TagTrackNr) = RM.GetString("Track # by tags")
        CDBurnerXP.Controls.AudioLayoutManager.Translation(CDBurnerXP.Controls.AudioLayoutManager.UIText.FullPath) = RM.GetString("Full Path")

        'Exceptions
        CDBurnerXP.Controls.AudioTrack.TrackInvalidException.MessageText = RM.GetString("The audio file has an invalid format.")
        ' The limit in the text is 4 × 1024 × 1024 × 1024 = 4294967296 bytes.
        CDBurnerXP.Burning.FileTooBigException.MessageText = RM.GetString("Files larger than 4GiB (4294967296 bytes) cannot be added without UDF file system.")

        ' Check Disc - Erase Dialog
        CDBurnerXP.Forms.CheckDisc.OnShowEraseDialog = AddressOf ShowEraseDialog

        mnuShowText.Text = RM.GetString("Show text")
        mnuShowIconsText.Text = RM.GetString("Show icons and text")
        mnuShowIcons.Text = RM.GetString("Show icons")
        cmnuRestore.Text = RM.GetString("Open CDBurnerXP")
        cmnuClose.Text = RM.GetString("Close CDBurnerXP")
        ' The shared instance is assigned only after all translations are set. Code reading
        ' MDIInstance during the steps above would not see this form yet.
        MDIInstance = Me

        ' The listed buttons start disabled. Options, Update, Web, About and Help are not part of
        ' ActivateTBButtons and stay usable.
        ActivateTBButtons(False)

        'Switch the toolbar style
        Select Case My.Settings.ToolbarDisplayStyle
            ' PerformClick runs the same handler as a user click, so the display style, menu
            ' checkmarks and saved setting stay in step. An unknown stored value falls back to
            ' icons only.
            Case CDBurnerXP.My.ToolbarDisplayStyles.IconAndDescription
                mnuShowIconsText.PerformClick()
            Case CDBurnerXP.My.ToolbarDisplayStyles.DescriptionOnly
                mnuShowText.PerformClick()
            Case Else
                mnuShowIcons.PerformClick()
        End Select

        'Main window size and position
        If My.Settings.MainWindowOpenMaximized Then
            ' When maximized, the saved location and size are not applied at all.
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.Location = My.Settings.MainWindowLocation
            Me.Size = My.Settings.MainWindowSize
            Me.WindowState = FormWindowState.Normal
        End If

        ' The update button is hidden when online updates are not allowed, whatever the AutoUpdate
        ' setting is.
        If Not CDBurnerXP.Net.AutoUpdate.IsOnlineUpdateAllowed Then tbCheckVersion1.Visible = False
    End Sub

    ''' <summary>
    ''' Runs form modally in place of the main window. The main window is minimized and hidden, and
    ''' form becomes the taskbar window while it runs. Afterwards the main window is shown again,
    ''' and its own handle is restored before form is disposed. Callers must not touch form
    ''' afterwards. The window state saved in ws is put back last, so a maximized main window comes
    ''' back maximized.
    ''' </summary>
    Sub SwitchToWindow(ByVal form As Form, ByVal owner As Form)
        Dim ws As FormWindowState = Me.WindowState
        Me.WindowState = FormWindowState.Minimized

        Me.Hide()

        Windows7.TaskBarExtensions.SetMainWindowHandle(form.Handle)
        form.ShowDialog(owner)

        ' Using form.ShowDialog() here to display only the form in the taskbar
        ' (Using this.ShowDialog() and making the form visible does not work, because this will appear in the taskbar as well although it is hidden)
        Application.DoEvents()

        Me.Show()
        Windows7.TaskBarExtensions.SetMainWindowHandle(Me.Handle)
        ' This method owns form's disposal, which is why StartCopyData and StartBurnIso do not
        ' dispose their forms.
        form.Dispose()

        Me.WindowState = ws
    End Sub

    ''' <summary>
    ''' Runs after loading, when the window can host children and show modal dialogs.
    ''' </summary>
    Protected Overrides Sub OnLoaded(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.OnLoaded(sender, e)

        ' Check for new version (if enabled)
        If My.Settings.AutoUpdate Then CDBurnerXP.Net.AutoUpdate.BeginCheckAndDownloadUpdate()

        ' A value not matched below opens nothing but still sets _initDone. The timer then shows
        ' the selection dialog, because no MDI child exists. For example, g_sAction = "xyz" leads
        ' there.
        If g_sAction <> "" Then
            Select Case g_sAction
                Case "OpenData"
                    'Open data project
                    StartData()

                ' Both data actions go to StartData, which tells them apart by g_sAction and the
                ' "?" marker.
                Case "OpenDataFiles"
                    StartData()

                Case "OpenAudio"
                    'Open audio project
                    StartAudio()

                Case "OpenISO"
                    'Open ISO project
                    StartIso()

            End Select
            _initDone = True
        ElseIf My.Settings.StartLastUsedProjectType Then
            ' ProjectTypes.Data is written by StartData and ProjectTypes.Audio by StartAudio. Any
            ' other value opens an audio project.
            If My.Settings.LastUsedProjectType = ProjectTypes.Data Then
                StartData()
            Else
                StartAudio()
            End If
            _initDone = True
        Else
            ' ShowMenuForm sets _initDone itself and starts whatever project was picked.
            ShowMenuForm()
        End If
    End Sub

    Sub StartErase()
        ' Erase dialog with no preselected device, disposed by Using.
        Using form As New frmEraseDisc(Nothing, Nothing, False, False, False)
            form.ShowDialog(Me)
        End Using
    End Sub

    Sub StartCopyData()
        Dim form As New frmCDDVDCopy(Nothing)

        ' SwitchToWindow hides the main window while copying and disposes the copy form.
        SwitchToWindow(form, Me)
    End Sub

    Sub StartBurnIso()
        Dim form As Form
        ' The "oi" action opens the named ISO directly. The globals are cleared so the file is
        ' burned only once.
        If g_sAction = "oi" Then
            form = New frmCDDVDBurnIso(Nothing, g_sActionFile)
            g_sAction = ""
            g_sActionFile = ""

        Else
            'show frmCDDVDBurnIso which allows to select an existing ISO file
            form = New frmCDDVDBurnIso(Nothing, "")
        End If
        SwitchToWindow(form, Me)
    End Sub

    Sub StartData()
        ' Saved first, so the next start with StartLastUsedProjectType reopens a data project.
        My.Settings.LastUsedProjectType = ProjectTypes.Data

        Dim QueueCommand As String = g_sActionFile
        ' A "?" marks a list of files to queue. The globals are cleared so a later StartData does
        ' not queue the same files again. An empty string queues nothing.
        ' A single file of "OpenDataFiles" has no "?" and is queued all the same.
        Dim queueFiles As Boolean = QueueCommand.Contains("?") OrElse g_sAction = "OpenDataFiles"
        If queueFiles Then
            g_sActionFile = ""
            g_sAction = ""
        End If

        ' The child is shown in the MDI area before the files are queued.
        Dim New_Compi As New frmDataCompilation()

        New_Compi.MdiParent = Me
        New_Compi.Show()

        If queueFiles Then
            ' Splitting "a.iso?b.txt" on "?" queues two entries. A trailing "?" yields an empty
            ' last entry, which is passed on as well.
            New_Compi.AddToQueue(QueueCommand.Split("?"c), "")
        End If
    End Sub

    Sub StartAudio(Optional ByVal copyAudioDisc As Boolean = False)
        ' Saved so a later start can reopen an audio project.
        My.Settings.LastUsedProjectType = ProjectTypes.Audio
        Dim New_Compi As New frmAudioCompilation()

        New_Compi.MdiParent = Me
        New_Compi.Show()
        ' The copy of an audio disc starts only after the compilation child is shown.
        If copyAudioDisc Then
            New_Compi.CopyAudioDisc()
        End If
    End Sub

    Sub StartIso()
        ' The flag stops the timer from opening the selection dialog during the modal ISO window.
        ' WinForms timers still tick during ShowDialog, and no MDI child exists at that time.
        m_ProjectSelection = True
        Dim form As Form = New frmCDDVDBurnIso(Nothing, g_sActionFile)
        ' The file is used once, so that a project opened later does not load it as a compilation.
        g_sAction = ""
        g_sActionFile = ""

        SwitchToWindow(form, Me)
        m_ProjectSelection = False
    End Sub

    ''' <summary>
    ''' Runs modally over the main window, not through SwitchToWindow, so the main window stays
    ''' visible. The form is disposed here.
    ''' </summary>
    Sub StartConvertIso()
        Dim form As New frmCDDVDConvertISO
        form.ShowDialog(Me)
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Finds the first control whose exact type is MdiClient, so a subclass would not match. It
    ''' paints that control with the colour and sets the window long at index -20 of its handle to
    ''' zero. Only the first match is changed.
    ''' </summary>
    Sub ChangeBGColor(ByVal bgColor As Color)
        Dim objCtrl As Control

        For Each objCtrl In Me.Controls
            If objCtrl.GetType() Is GetType(MdiClient) Then
                objCtrl.BackColor = bgColor
                User32.SetWindowLong(objCtrl.Handle, -20, IntPtr.Zero)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the same Enabled value on all twelve project and drive buttons.
    ''' </summary>
    Private Sub ActivateTBButtons(ByVal bEnabled As Boolean)
        Me.tbNew1.Enabled = bEnabled
        Me.tbOpen1.Enabled = bEnabled
        Me.tbSave1.Enabled = bEnabled
        Me.tbClose1.Enabled = bEnabled
        Me.tbPrint1.Enabled = bEnabled
        Me.tbErase1.Enabled = bEnabled
        tbBurn1.Enabled = bEnabled
        tbShowDropbox.Enabled = bEnabled
        Me.tbDiscInfo1.Enabled = bEnabled
        Me.tbRecorderInfo1.Enabled = bEnabled
        Me.tbEject1.Enabled = bEnabled
        Me.tbCloseTray1.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' The base handler runs first, so subscribers see the event before the init check cancels it.
    ''' A cancelled close saves nothing.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)

        If Not _initDone Then
            e.Cancel = True
            Exit Sub
        End If

        ' Save window bits
        My.Settings.MainWindowOpenMaximized = (Me.WindowState = FormWindowState.Maximized)
        ' A minimized window's position and size are not its restored ones, so they are only
        ' stored in the other states. The maximized flag is always stored.
        If Me.WindowState <> FormWindowState.Minimized Then
            My.Settings.MainWindowLocation = Me.Location
            My.Settings.MainWindowSize = Me.Size
        End If

        ' Actually write them to disk
        Try
            ' A failed save is reported, but the close goes ahead.
            My.Settings.Save()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        MyBase.OnClosed(e)

        Try
            ' Deletion errors are swallowed so closing always completes.
            PathEx.TryDeleteDirectory(PathEx.RemoveableMediaCache)

        Catch ex As Exception
            ' Silently ignore this;
        End Try

    End Sub

    ''' <summary>
    ''' m_ProjectSelection keeps the timer quiet while the dialog is open, and tbNew1 is disabled so
    ''' New cannot reopen it. _initDone is set before the choice is handled, so the Exit choice can
    ''' actually close the window.
    ''' </summary>
    Private Sub ShowMenuForm()
        m_ProjectSelection = True
        Dim menuForm As New frmSelectProject
        tbNew1.Enabled = False
        menuForm.ShowDialog(Me)
        ' ProjectType is kept in a field, so it is still read after the dispose.
        menuForm.Dispose()
        _initDone = True
        Application.DoEvents()
        Select Case menuForm.ProjectType
            Case ProjectTypes.Data
                StartData()

            Case ProjectTypes.Audio
                StartAudio()

            Case ProjectTypes.BurnIso
                StartBurnIso()

            Case ProjectTypes.CopyDisc
                StartCopyData()

            Case ProjectTypes.CopyAudioDisc
                StartAudio(True)

            Case ProjectTypes.ConvertIso
                StartConvertIso()

            Case ProjectTypes.EraseDisc
                StartErase()

            ' Returns before the selection flag is reset, with only New enabled again.
            Case ProjectTypes.None
                tbNew1.Enabled = True
                Exit Sub

            Case ProjectTypes.[Exit]
                ' Makes WndProc pass the WM_CLOSE sent by Close to the base class, instead of
                ' hiding to the tray.
                m_bIgnoreNotify = True
                Me.Close()

        End Select
        m_ProjectSelection = False

    End Sub

    Private Sub cmnuRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRestore.Click
        ' Undoes the tray state set in WndProc: the tray icon is hidden, the window shown and
        ' notifications enabled.
        ntyMain.Visible = False
        ShowFromTray()
        Me.Activate()
        MediaNotifier.Enabled = True
    End Sub

    Private Sub cmnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuClose.Click
        ' Without this flag, WndProc would hide the window to the tray again when ExitToNotify is
        ' set.
        m_bIgnoreNotify = True
        Me.Close()
    End Sub

    Private Sub ntyMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ntyMain.MouseDown

        'Work as the icon was double clicked
        If e.Button = MouseButtons.Left AndAlso e.Clicks = 2 Then
            ntyMain.Visible = False
            ShowFromTray()
            MediaNotifier.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' With ExitToNotify on and the flag unset, WM_CLOSE is swallowed and the window only hides, so
    ''' OnClosing never runs. With the flag set, the message reaches the base class, and closing
    ''' goes through OnClosing and OnClosed.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = &H10 Then    ' WM_CLOSE
            If Not m_bIgnoreNotify And My.Settings.ExitToNotify Then    'Do this if is exit state
                MinimiseToTray()
                ntyMain.Visible = True
                MediaNotifier.Enabled = False
            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If

    End Sub

    ''' <summary>
    ''' Raised for every toolbar click before this form handles it, including items without a Tag.
    ''' </summary>
    Public Event ToolBarClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

    Private Sub tbMain1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbMain1.ItemClicked

        Dim About As frmAbout, Weblinks As frmWeb, Options As frmOptions

        RaiseEvent ToolBarClick(sender, e)

        ' Only items with a Tag are handled here. Any other tag value falls through the Select
        ' with no effect.
        If e.ClickedItem.Tag Is Nothing Then Exit Sub   'Nothing to do

        Select Case e.ClickedItem.Tag.ToString
            Case "Help"
                'Launch help
                Try
                    ' Failures to start the browser are ignored, so the toolbar stays usable.
                    Process.Start("http://www.help-portal.example/help/")
                Catch
                    ' ignore errors here.
                End Try
            Case "About"
                'About box    
                About = New frmAbout
                About.ShowDialog(Me)
                About.Dispose()
            Case "Web"
                'Weblinks
                Weblinks = New frmWeb
                Weblinks.ShowDialog(Me)
                Weblinks.Dispose()
            Case "CheckVersion"
                ' The manual check runs whatever the AutoUpdate setting is.
                CDBurnerXP.Net.AutoUpdate.CheckUpdateOnWebsite()
            Case "Options"
                'Show options
                Options = New frmOptions
                Options.ShowDialog(Me)
                Options.Dispose()
        End Select
    End Sub

    Private Sub tbNew1_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNew1.Click
        ' The New button brings back the same selection dialog as at startup.
        ShowMenuForm()
    End Sub

    Private Sub ShowFromTray()
        ' Shows the window again after MinimiseToTray hid it, then raises it above other windows.
        User32.ShowWindow(Me.Handle, 5)    ' SW_SHOW

        Me.BringToFront()
    End Sub

    Private Sub MinimiseToTray()
        ' Hides the window without changing its WindowState, so a restore keeps a maximized or
        ' normal layout.
        User32.ShowWindow(Me.Handle, 0)    ' SW_HIDE
    End Sub

    Private Sub tmrStartNewProject_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStartNewProject.Tick
        ' Reopens the selection dialog once the last compilation child has closed. No project
        ' selection may be running at the time.
        If Me.MdiChildren.Length = 0 And Not m_ProjectSelection Then
            ShowMenuForm()
        End If
    End Sub

    'Toolbar style
    Private Sub mnuShowText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowText.Click
        ' The loop variable is Object, so DisplayStyle is set through late binding. Only buttons
        ' and split buttons change; separators and other items keep their style.
        For Each toolBarItem As Object In tbMain1.Items
            If TypeOf toolBarItem Is ToolStripButton Or TypeOf toolBarItem Is ToolStripSplitButton Then
                toolBarItem.DisplayStyle = ToolStripItemDisplayStyle.Text
            End If
        Next

        ' The three style menu items act as a single choice. The stored setting is what OnLoad
        ' replays at the next start.
        mnuShowText.Checked = True
        mnuShowIconsText.Checked = False
        mnuShowIcons.Checked = False
        My.Settings.ToolbarDisplayStyle = CDBurnerXP.My.ToolbarDisplayStyles.DescriptionOnly
    End Sub

    Private Sub mnuShowIconsText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowIconsText.Click
        For Each toolBarItem As Object In tbMain1.Items
            If TypeOf toolBarItem Is ToolStripButton Or TypeOf toolBarItem Is ToolStripSplitButton Then
                ' Icons are placed above the text, matching the tall toolbar layout.
                toolBarItem.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                toolBarItem.TextImageRelation = TextImageRelation.ImageAboveText
            End If
        Next

        mnuShowText.Checked = False
        mnuShowIconsText.Checked = True
        mnuShowIcons.Checked = False
        My.Settings.ToolbarDisplayStyle = CDBurnerXP.My.ToolbarDisplayStyles.IconAndDescription

    End Sub

    Private Sub mnuShowIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowIcons.Click
        For Each toolBarItem As Object In tbMain1.Items
            If TypeOf toolBarItem Is ToolStripButton Or TypeOf toolBarItem Is ToolStripSplitButton Then
                ' TextImageRelation keeps whatever value it had, since text is no longer drawn.
                toolBarItem.DisplayStyle = ToolStripItemDisplayStyle.Image
            End If
        Next

        mnuShowText.Checked = False
        mnuShowIconsText.Checked = False
        mnuShowIcons.Checked = True
        My.Settings.ToolbarDisplayStyle = CDBurnerXP.My.ToolbarDisplayStyles.IconOnly
    End Sub

End Class
