' Runs the data compilation window's lifecycle: the constructor builds the toolbar and copies
' spinner, and OnLoad localizes captions and restores saved file system, explorer, tiling and
' device choices. OnLoad sets m_InitDone, which OnClosing checks before it lets the window close,
' and then starts the first drive selection. OnClosing offers to save an unsaved, non-empty
' compilation. OnClosed writes the layout back to ApplicationSettings, stops the media notifier
' and clears the compilation. A drive change queues a thread-pool refresh of m_CurrentMediaInfo,
' which then marshals back to the UI thread to recalculate the image size and import a session.
Imports System.Threading
Imports STAR_FileTool
Imports STAR_NativeFileTool
Imports STAR_Transfer
Imports CDBurnerXP
Imports CDBurnerXP.Controls
Imports CDBurnerXP.CsvTools.Core
Imports CDBurnerXP.Burning
Imports CDBurnerXP.SpanTools
Imports CDBurnerXP.Windows.Forms
Imports CDBurnerXP.Utilities
Imports RocketDivision.StarBurnX
Imports LogicNP.FileViewControl
Imports LogicNP.FolderViewControl
Imports LogicNP.ShellObjects
Imports CDBurnerXP.IO
Imports CDBurnerXP.UI.Theming
Imports CDBurnerXP.Controls.OLV
Imports LogicNP.CompressedTreeView
Imports LogicNP.EZShellExtensions
Imports CDBurnerXP.Forms
Imports System.Runtime.InteropServices
Imports CDBurnerXP.Net

Partial Public Class frmDataCompilation
    Inherits BaseForm

    ''' <summary>
    ''' Toolbar buttons are matched by their Tag string and forwarded to the matching menu item's
    ''' PerformClick, so each toolbar action runs through the same handler as its menu entry.
    ''' </summary>
    Private Sub MainToolbarClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles m_MainToolbar.ItemClicked
        ' Items without a Tag are ignored, because calling ToString on Nothing would throw.
        If e.ClickedItem.Tag Is Nothing Then
            Exit Sub
        End If

        ' A Tag that matches none of these cases falls through with no action.
        Select Case e.ClickedItem.Tag.ToString
            Case "Open" : mnuOpen.PerformClick()
            Case "Save" : mnuSave.PerformClick()
            Case "SaveAs" : mnuSaveAs.PerformClick()
            Case "Print" : mnuPrintCover.PerformClick()
            Case "Erase" : mnuEraseDisc.PerformClick()
            Case "Burn" : mnuWriteDisc.PerformClick()
            Case "Dropbox" : mnuDropBox.PerformClick()
            Case "DiscInfo" : mnuDiscInfo.PerformClick()
            Case "RecorderInfo" : mnuRecorderInfo.PerformClick()
            Case "Eject" : mnuEjectDisc.PerformClick()
            Case "CloseTray" : mnuCloseTray.PerformClick()
        End Select
    End Sub

    Public Sub New()
        MyBase.New()

        MsgBoxOwner = Me

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The toolbar is created in code after InitializeComponent. Assigning it to m_MainToolbar
        ' attaches MainToolbarClicked through its Handles clause.
        m_MainToolbar = New MainToolStrip
        Controls.Add(m_MainToolbar)

        ' Minimum and Maximum are set before Value so the stored copy count can be clamped into 1
        ' to 99 without the control rejecting it.
        tbNumCopies.NumericUpDown.Minimum = 1
        tbNumCopies.NumericUpDown.Maximum = 99
        tbNumCopies.NumericUpDown.TextAlign = HorizontalAlignment.Right

        ' The saved count is clamped before use: a stored 150 becomes 99, and a stored 0 or
        ' negative value becomes 1.
        tbNumCopies.NumericUpDown.Value = Math.Max(1, Math.Min(99, CDBurnerXP.Conversion.ToInt(Settings.GetValue("frmCDDVDBurn", "NumberOfCopies", 1))))
        SetTitle(RM.GetString("Data Compilation"))
        filSelect.ShowHiddenItems = PathEx.IsShowHiddenFilesEnabled ' do not hide hidden files in the Compilation File Explorer
        dirSelect.ShowHiddenObjects = PathEx.IsShowHiddenFilesEnabled ' also for folders

        ' The file list and the folder tree share one context menu, so compilation commands behave
        ' the same from either view.
        lvFiles.ContextMenu = cmuCompilation
        tvDirectories.ContextMenu = cmuCompilation

        ' The layout manager calls back into HandleSpecialFile for files it hands off for special
        ' treatment.
        m_FileLayoutManager.SpecialFileHandler = AddressOf HandleSpecialFile

        filSelect.Filter = CDBurnerXP.Controls.FileView.FilterType.All
    End Sub


    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        MyBase.OnClosed(e)

        ' Detaching the drive change handler first keeps selection events raised during teardown
        ' from reaching OnDriveSelectionChanged.
        RemoveHandler cboDrives.DeviceSelect.SelectedIndexChanged, AddressOf OnDriveSelectionChanged

        ' The enums are stored as integers, and OnLoad treats -1 as "no stored value".
        ApplicationSettings.DataFileSystemType = CInt(m_FileLayoutManager.DataImage.FileSystemType)
        ApplicationSettings.DataUdfVersion = CInt(m_FileLayoutManager.DataImage.FileSystemVersion)

        ' A SelectedIndex of -1 means no device is chosen, and in that case the previously saved
        ' letter is kept.
        If cboDrives.DeviceSelect.SelectedIndex >= 0 Then
            ApplicationSettings.DataLastDeviceUsed = cboDrives.DeviceSelect.SelectedDeviceLetter
        End If

        ApplicationSettings.DataExplorer = mnuExplorer.Checked

        If splVertical.Orientation = Orientation.Vertical Then
            ApplicationSettings.DataTileVertical = True
        Else
            ApplicationSettings.DataTileVertical = False
        End If

        ApplicationSettings.DataSplitterExplorer = splExplorer.SplitterDistance
        ApplicationSettings.DataSplitterLayout = splLayout.SplitterDistance
        ApplicationSettings.DataSplitterVertical = splVertical.SplitterDistance

        ' The explorer column layout, view style and folder are only saved when the file view
        ' still exists.
        If Not filSelect Is Nothing Then
            filSelect.SaveColumnLayout()
            ApplicationSettings.DataExplorerViewStyle = CInt(filSelect.ViewStyle)
            ApplicationSettings.DataExplorerPath = filSelect.CurrentFolder
        End If

        ' A failure to write the settings is swallowed so that the window still finishes closing.
        Try
            ApplicationSettings.Save()
        Catch ex As Exception
        End Try

        ' disable notification before clear to prevent to start the notifier while clearing
        ' (usefull if closing has been canceled)
        MediaNotifier.Enabled = False

        ' clear the m_FileLayoutManager to free memory
        m_FileLayoutManager.Clear()

        ' show SelectProject form if wasn't cancel
        If Not frmSelectProject.Instance Is Nothing Then
            ' Depending on ExitApplicationAfterClose, the project selector is either closed as
            ' well or shown again in place of this window.
            If ExitApplicationAfterClose Then
                frmSelectProject.Instance.Close()
            Else
                frmSelectProject.Instance.Show()
            End If
        End If
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)

        ' Do not close the form until initialization is done. Otherwise it will cause a crash with the delayed
        ' loading of subform controls that are referenced but have not been created yet.
        If Not m_InitDone Then
            ' Closing is refused until OnLoad has set m_InitDone, which covers the delayed subform
            ' loading described above.
            e.Cancel = True
            Exit Sub
        End If

        ' Only a compilation that is both unsaved and non-empty triggers the prompt, so an empty
        ' unsaved compilation closes silently.
        If m_FileLayoutManager.IsUnsaved AndAlso Not m_FileLayoutManager.IsEmpty Then
            ' The prompt is an optional message box keyed "SaveDataCompilation" and defaults to
            ' No. On No, the Select falls through and the window closes without saving.
            Select Case TaskDialog.ShowOptionalMessageBox(Me, "SaveDataCompilation",
                                                           RM.GetString("Save Compilation"), "",
                                                           RM.GetString("Your compilation has not been saved. Do you want to save your changes before closing it?"),
                                                           eTaskDialogButtons.YesNo, eSysIcons.Question, DialogResult.No)
                Case DialogResult.Cancel : e.Cancel = True : Exit Sub
                ' Save As runs synchronously. If the user abandons it, IsUnsaved stays true and
                ' the close is cancelled, which keeps the changes.
                Case DialogResult.Yes : mnuSaveAs.PerformClick() : e.Cancel = m_FileLayoutManager.IsUnsaved
            End Select
        End If
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' In the designer the method returns before MyBase.OnLoad, so none of the runtime setup
        ' runs.
        If DesignMode Then
            Exit Sub
        End If

        ' Every menu, toolbar and context caption is looked up through RM, so these assignments
        ' decide the displayed language.
        Me.mnuFile.Text = RM.GetString("&File")
        Me.mnuOpen.Text = RM.GetString("Open...")
        Me.mnuSave.Text = RM.GetString("Save")
        Me.mnuSaveAs.Text = RM.GetString("Save As...")
        Me.mnuSaveISO.Text = RM.GetString("Save Image As ISO File...")
        Me.mnuConvertISO.Text = RM.GetString("Convert ISO Image...")
        Me.mnuPrintCover.Text = RM.GetString("Print Cover...")
        Me.mnuPrintThumbs.Text = RM.GetString("Print t&humbnails...")
        Me.mnuOptions.Text = RM.GetString("Op&tions")
        Me.mnuExit.Text = RM.GetString("E&xit")
        Me.mnuEdit.Text = RM.GetString("Edit")
        Me.mnuClearCompilation.Text = RM.GetString("&Clear compilation")
        Me.mnuRecorder.Text = RM.GetString("Recorder")
        Me.mnuEjectDisc.Text = RM.GetString("Eject Disc")
        Me.mnuCloseTray.Text = RM.GetString("Close Tray")
        Me.mnuRecorderInfo.Text = RM.GetString("Device &information")
        Me.mnuReportDrive.Text = RM.GetString("Report Working Drive...")
        Me.mnuFileSystem.Text = RM.GetString("File system")
        Me.mnuDiscInfo.Text = RM.GetString("Disc &information")
        Me.mnuImportSession.Text = RM.GetString("Import Session...")
        Me.mnuSetLabels.Text = RM.GetString("Set Disc Labels...")
        Me.mnuBootOptions.Text = RM.GetString("Boot Options...")
        Me.mnuDiscSpanning.Text = RM.GetString("Disc spa&nning...")
        Me.mnuEraseDisc.Text = RM.GetString("Erase Disc...")
        Me.mnuWriteDisc.Text = RM.GetString("Burn Disc...")
        Me.mnuView.Text = RM.GetString("&View")
        Me.mnuDisc.Text = RM.GetString("D&isc")
        Me.mnuExplorer.Text = RM.GetString("E&xplorer panel")
        Me.mnuTile.Text = RM.GetString("&Tile")
        Me.mnuDropBox.Text = RM.GetString("Show &dropbox")
        Me.mnuTileHorizontal.Text = RM.GetString("&Horizontal")
        Me.mnuTileVertical.Text = RM.GetString("&Vertical")
        Me.mnuHelpOnLine.Text = RM.GetString("&Online help")
        Me.mnuCheckVersion.Text = RM.GetString("&Check for new version")
        Me.mnuWeb.Text = RM.GetString("CDBurnerXP on the &web")
        Me.mnuAbout.Text = RM.GetString("&About CDBurnerXP")
        Me.mnuHelp.Text = RM.GetString("Help")
        Me.mnuClose.Text = RM.GetString("Close")
        Me.mnuNewFolder.Text = RM.GetString("&New Folder")
        Me.mnuAddFiles.Text = RM.GetString("Add files...")
        Me.mnuAddFolder.Text = RM.GetString("Add f&older...")
        Me.mnuFileFilter.Text = RM.GetString("&Filter files...")
        Me.mnuSelectAll.Text = RM.GetString("Select &all")
        Me.mnuInvertSelection.Text = RM.GetString("Invert &selection")
        Me.mnuUpdateCompilation.Text = RM.GetString("&Update compilation")
        Me.lblDriveImage.ToolTipText = RM.GetString("Target device for the burning process")
        Me.cboDrives.ToolTipText = RM.GetString("Target device for the burning process")

        ' Columns are addressed by their key names, so renaming a designer column key breaks these
        ' lookups.
        lvFiles.Columns.Item("cName").Text = RM.GetString("Name")
        lvFiles.Columns.Item("cSize").Text = RM.GetString("Size")
        lvFiles.Columns.Item("cType").Text = RM.GetString("Type")
        lvFiles.Columns.Item("cDate").Text = RM.GetString("Date Modified")


        Me.tbBurn.Text = RM.GetString("Burn")
        Me.tbErase.Text = RM.GetString("Erase")
        Me.tbClear.Text = RM.GetString("Clear")
        Me.tbAdd.Text = RM.GetString("Add")
        Me.tbRemove.Text = RM.GetString("Re&move")
        Me.Sizebar.WarningText = RM.GetString("Data exceeds the size of the media")
        Me.Sizebar.UnitText = RM.GetString("MB")

        Me.cmuiUpdateCompilation.Text = RM.GetString("&Update compilation")
        Me.cmuiRemove.Text = RM.GetString("&Remove")
        Me.cmuiRename.Text = RM.GetString("Rena&me")
        Me.cmuiSelectAll.Text = RM.GetString("Select &all")
        Me.cmuiPaste.Text = RM.GetString("&Paste")
        Me.cmuiProperties.Text = RM.GetString("&Properties")
        Me.cmuiInvertSelection.Text = RM.GetString("Invert &selection")
        Me.cmuiCreateDirectory.Text = RM.GetString("&New Folder")
        Me.cmuiClear.Text = RM.GetString("&Clear compilation")

        Me.cmnuSizebarForceDiscType.Text = RM.GetString("Select Media Size")
        Me.cmnuSizebarRefreshDisc.Text = RM.GetString("Refresh Disc")
        Me.cmnuSizebarAutoDetect.Text = RM.GetString("&Automatically detect media size")

        ' The media size entries take their text from the DiscType descriptions rather than from
        ' RM.
        Me.cmnuSizebarDVD9.Text = DiscType.DVDDL.Description
        Me.cmnuSizebarDVD5.Text = DiscType.DVD.Description
        Me.cmnuSizebarCD90.Text = DiscType.CD90.Description
        Me.cmnuSizebarCD80.Text = DiscType.CD80.Description
        Me.cmnuSizebarCD74.Text = DiscType.CD74.Description
        Me.cmnuSizebarCD63.Text = DiscType.CD63.Description
        Me.cmnuSizebarCD21.Text = DiscType.CD21.Description
        Me.cmnuSizebarHDDVDDual.Text = DiscType.HDDVDDL.Description
        Me.cmnuSizebarHDDVDSingle.Text = DiscType.HDDVD.Description
        Me.cmnuSizebarBDDual.Text = DiscType.BDDL.Description
        Me.cmnuSizebarBDSingle.Text = DiscType.BD.Description

        Me.tbLblCopies.Text = RM.GetString("&Number of copies:")

        ' Publishes this form through CDDVDInstance before the compilation is reset.
        CDDVDInstance = Me
        ' The compilation starts empty, with the disc label taken from the configured DataLabel
        ' after its variables are replaced.
        m_FileLayoutManager.Clear(DataCompilation.ReplaceDiscLabelVariables(ApplicationSettings.DataLabel))
        ' A stored -1 leaves the layout manager's default file system or UDF version in place.
        If ApplicationSettings.DataFileSystemType <> -1 Then m_FileLayoutManager.DataImage.SetFileSystemType(CType(ApplicationSettings.DataFileSystemType, GenericDataBurner.FileSystem))
        If ApplicationSettings.DataUdfVersion <> -1 Then m_FileLayoutManager.DataImage.FileSystemVersion = CType(ApplicationSettings.DataUdfVersion, STARBURN_UDF_VERSION)
        ' Recalculates the image size once here. The drive-based recalculation follows later,
        ' after the drive selection runs.
        Me.RecalcImageSize()

        ' Done! Safe to set here
        m_InitDone = True

        ' Synchronize folder select with file select. This can be a slow operation.
        If ApplicationSettings.UseFastFolderSynchronisation Then
            ' Fast synchronization stays on only while the starting folder is applied, and it is
            ' switched off again further down.
            dirSelect.FastModeSynchronization = True
        End If

        ' Starting the Windows Vista plastic explorer over a network or USB device may display a dialog
        ' to ask permission to scan directories to determine the "Computer" category type. In this case,
        ' the startup will appear as unresponsive, deactivate auto-categorize dialogs to prevent this.
        Try
            ' The Finally block restores ShowUIDialogs even if applying the saved path throws, so
            ' later navigation can still show dialogs.
            dirSelect.ShowUIDialogs = False
            filSelect.CurrentFolder = ApplicationSettings.DataExplorerPath
        Finally
            dirSelect.ShowUIDialogs = True
        End Try

        dirSelect.FastModeSynchronization = False
        ' The stored integer is cast straight back to ViewStyles, which matches how OnClosed saved
        ' it.
        filSelect.ViewStyle = CType(ApplicationSettings.DataExplorerViewStyle, ViewStyles)

        ' The explorer panel may be disabled by user preference
        If Not ApplicationSettings.DataExplorer Then
            ' Hiding the explorer goes through the menu item's own click handling, so the panel
            ' and the menu check state stay consistent.
            mnuExplorer.PerformClick()
        End If

        ' Tile vertical or horizontal
        If ApplicationSettings.DataTileVertical Then
            ' The splitter orientation and the two tile menu checks are set together. Exactly one
            ' tile item ends up checked.
            splVertical.Orientation = Orientation.Vertical
            mnuTileHorizontal.Checked = False
            mnuTileVertical.Checked = True
        Else
            splVertical.Orientation = Orientation.Horizontal
            mnuTileHorizontal.Checked = True
            mnuTileVertical.Checked = False
        End If

        ' Hide check for new version menu item if disabled by configuration
        If Not AutoUpdate.IsOnlineUpdateAllowed Then
            ' The separator is hidden with the update item so that no dangling divider is left in
            ' the Help menu.
            mnuCheckVersion.Visible = False
            mnuSep9.Visible = False
        End If

        ' Select the last used device
        If cboDrives.DeviceSelect.SelectedDeviceLetter <> ApplicationSettings.DataLastDeviceUsed Then
            ' The selection change handler is not attached yet, so this assignment alone does not
            ' start a media refresh. The explicit call below does.
            cboDrives.DeviceSelect.SelectedDeviceLetter = ApplicationSettings.DataLastDeviceUsed
        End If

        ' Finally update the drive image and media information
        OnDriveSelectionChanged(Me, Nothing)

        ' Add the handler for detecting drive changes
        AddHandler cboDrives.DeviceSelect.SelectedIndexChanged, AddressOf OnDriveSelectionChanged

        ' Focus to this window
        Me.Activate()

        ' Set correct layout for splitters
        MyBase.OnLoad(e)

        ' Splitter distances are adjusted only after the base OnLoad has run.
        AdjustSplitters()
    End Sub

    Protected Overrides Sub OnLoaded(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A start-up action loads its file once, and both globals are then cleared so that a later
        ' OnLoaded does not load it again.
        If g_sAction <> "" Then
            LoadCompilation(g_sActionFile)
            g_sAction = ""
            g_sActionFile = ""
        End If
    End Sub

    ''' <summary>
    ''' Set once a session from the current disc has been imported. While it is true, switching
    ''' drives prompts the user and clears the compilation.
    ''' </summary>
    Private blnSessionImported As Boolean = False

    Private m_ForceMedia As Single = 0F
    ''' <summary>
    ''' Becomes true only at the end of OnLoad, and OnClosing refuses to close until it is set.
    ''' </summary>
    Private m_InitDone As Boolean = False
    Private m_AddQueue As New Queue(Of DragDropperParams)
    Private m_ExitApplicationAfterClose As Boolean = False

    ''' <summary>
    ''' With PreventDefaultDragDrop on, dragging over the folder tree shows no drop effect, so items
    ''' cannot be moved into the file system.
    ''' </summary>
    Private Sub PreventSystemChanges(ByVal sender As Object, ByVal e As FolderViewDragOverEventArgs) Handles dirSelect.FolderViewDragOver
        If ApplicationSettings.PreventDefaultDragDrop Then
            e.Effects = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' A drop onto the folder tree performs the normal shell action only when
    ''' PreventDefaultDragDrop is off.
    ''' </summary>
    Private Sub PreventSystemChanges(ByVal sender As Object, ByVal e As FolderViewDragDropEventArgs) Handles dirSelect.FolderViewDragDrop
        e.DoDefaultShellDropAction = Not ApplicationSettings.PreventDefaultDragDrop
    End Sub

    '**Burning
    Private Sub OnDriveSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Nothing is selected, so there is no device to switch to.
        If cboDrives.DeviceSelect.SelectedIndex < 0 Then Exit Sub
        ' Reselecting the drive that mDevice already points to is ignored, so a repeated event
        ' does not rescan the media.
        If Not mDevice Is Nothing AndAlso mDevice.DriveInfo.Letter = cboDrives.DeviceSelect.SelectedDeviceLetter Then Exit Sub

        ' An imported session belongs to the disc in the old drive, so it cannot be kept once the
        ' drive changes.
        If blnSessionImported Then
            ' The second button (No) is the default here. Answering No keeps the old device and
            ' the compilation unchanged.
            If Forms.MessageBox.Show(Me, RM.GetString("Changing device while having an imported session will clear the current compilation. Do you want to continue?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            Else
                m_FileLayoutManager.Clear()
                blnSessionImported = False
            End If
        End If

        mDevice = cboDrives.DeviceSelect.SelectedDevice

        ' Update the MediaNotifier instance which runs in the background and detects media changes
        MediaNotifier.DriveLetter = cboDrives.DeviceSelect.SelectedDeviceLetter
        ' The notifier is enabled only after its drive letter is set, so it watches the new drive
        ' from the start.
        MediaNotifier.Enabled = True

        ' Reading the disc can be slow, so it runs on a thread-pool thread instead of blocking the
        ' UI.
        ThreadPool.QueueUserWorkItem(AddressOf ThreadUpdateMediaInfo)
    End Sub

    ''' <summary>
    ''' Runs on a pool thread. Only the steps inside Invoke touch controls, and Invoke waits for
    ''' each one to finish, so RecalcImageSize completes before AutoImportSession starts.
    ''' </summary>
    Private Sub ThreadUpdateMediaInfo()
        Try
            Try
                RefreshMediaInfo()
            Catch ex As COMException
                ' If retrieving media info causes an exception, just leave the value zero, with the assumption that
                ' nothing inserted = no used space.
            End Try

            ' Adjust image size, update drive capacity and select the best size
            Invoke(New MethodInvoker(AddressOf RecalcImageSize))

            ' The outer Catch also absorbs failures from these Invoke calls, such as the form
            ' being disposed while the refresh was still running.
            Invoke(New MethodInvoker(AddressOf AutoImportSession))
        Catch
        End Try
    End Sub

    Private Sub DisplayCurrentMediaType(ByVal discType As STARBURN_DISC_TYPE)
        Dim description As String = String.Empty

        ' The text always starts from the engine's description of the disc type. The branch below
        ' only adds the usage details.
        description = BurningEngine.GetDiscDescription(discType)

        ' A disc type of 0 is treated as no disc, which shows the missing-disc icon with no usage
        ' suffix.
        If discType = 0 Then
            sbrInDrive.Image = My.Resources.DiscMissing
        Else
            sbrInDrive.Image = My.Resources.CD

            ' Usage comes from m_CurrentMediaInfo, so RefreshMediaInfo must have filled it first.
            ' Zero used blocks produces the "(Empty)" suffix.
            Dim usedBytes As Long = FormatFileSize.BlocksToDataBytes(m_CurrentMediaInfo.MediaUsedSpaceBlocks)
            If usedBytes = 0 Then
                description &= " (" & RM.GetString("Empty") & ")"
            Else
                ' The localized pattern is appended and then filled, which gives text like "(Used:
                ' " followed by the formatted size and ")".
                description &= String.Format(" " & RM.GetString("(Used: {0})"), FormatFileSize.Format(usedBytes))
            End If
        End If
        sbrInDrive.Text = description
    End Sub

    Private Sub RefreshMediaInfo()
        ' Without a selected device, m_CurrentMediaInfo keeps whatever values it already holds.
        If mDevice Is Nothing Then Exit Sub

        Try
            mDevice.DiscInfo.Refresh()
        Catch ex As Exception
            ' TryCast yields Nothing for non-COM errors. When HandleStarBurnError does not handle
            ' the error, Throw rethrows it with its stack intact, and ThreadUpdateMediaInfo
            ' absorbs a rethrown COMException.
            If Not HandleStarBurnError(Me, TryCast(ex, COMException), mDevice) Then
                Throw
            End If
        End Try

        m_CurrentMediaInfo.MediaType = mDevice.DiscInfo.DiscType
        ' Total capacity is free plus used blocks, so 1000 available and 500 used blocks give 1500
        ' total blocks.
        m_CurrentMediaInfo.MediaTotalSpaceBlocks = mDevice.DiscInfo.AvailableSize + mDevice.DiscInfo.UsedSize
        m_CurrentMediaInfo.MediaUsedSpaceBlocks = mDevice.DiscInfo.UsedSize
    End Sub
End Class
