' Event handlers for the data compilation window: menu and context-menu commands, disc insertion
' and removal, the size bar's capacity choices, splitter layout and reactions to compilation
' changes. Most handlers forward work to m_FileLayoutManager, which is the shared file layout, or
' to dialogs built on it and mDevice. They then call RefreshMediaInfo and RecalcImageSize so the
' size bar follows the current disc and contents. m_ForceMedia carries a capacity picked from the
' size bar menu into RecalcImageSize. blnSessionImported ties an imported session to its disc, so
' removing that disc clears the layout, and automatic import waits on a timer until m_InitDone is
' set.
Option Explicit On

Imports CDBurnerXP
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Windows.Forms
Imports RocketDivision.StarBurnX
Imports CDBurnerXP.Burning
Imports CDBurnerXP.IO
Imports CDBurnerXP.FileSystems


Partial Public Class frmDataCompilation
    Inherits CDBurnerXP.Forms.BaseForm


    ''' <summary>
    ''' Bundles a set of dropped or added paths with the layout path they go to, so both can travel
    ''' together as one object.
    ''' </summary>
    Public Class DragDropperParams

        Public Data() As String
        Public Droppath As String

        ''' <summary>
        ''' The drop path is optional, so callers that have only the path list can build the object
        ''' with a single argument.
        ''' </summary>
        Public Sub New(ByVal pData() As String, Optional ByVal pDroppath As String = "")

            Me.Data = pData
            Me.Droppath = pDroppath

        End Sub

    End Class


    ''' <summary>
    ''' Media details kept together: the disc type plus used and total space, counted in blocks
    ''' rather than bytes.
    ''' </summary>
    Private Structure MediaInformation
        Public MediaType As STARBURN_DISC_TYPE
        Public MediaUsedSpaceBlocks As Integer
        Public MediaTotalSpaceBlocks As Integer
    End Structure

#Region "Handlers"

#Region "Menus, media changes and size bar"

    Private Sub mnuExplorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExplorer.Click
        ' The check mark and the explorer panel's collapsed state are flipped together, so the
        ' menu always shows whether the panel is visible.
        If mnuExplorer.Checked Then
            mnuExplorer.Checked = False
            splVertical.Panel1Collapsed = True
        Else
            mnuExplorer.Checked = True
            splVertical.Panel1Collapsed = False
        End If
    End Sub

    Private Sub mnuReportDrive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportDrive.Click

        Dim dlg As New frmReportDrive
        dlg.ShowDialog(Me)

    End Sub

    Private Sub mnuTileHorizontal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTileHorizontal.Click
        ' The orientation is set before AdjustSplitters because that method picks its default
        ' proportions from the current orientation.
        splVertical.Orientation = Orientation.Horizontal
        AdjustSplitters()
        mnuTileHorizontal.Checked = True
        mnuTileVertical.Checked = False
    End Sub

    Private Sub mnuTileVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTileVertical.Click
        splVertical.Orientation = Orientation.Vertical
        AdjustSplitters()
        mnuTileHorizontal.Checked = False
        mnuTileVertical.Checked = True
    End Sub

    Private Sub mnuDropBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDropBox.Click
        ' The drop box shares the same device and layout manager, so files dropped there land in
        ' this compilation.
        Dim dropBox As New frmCDDVDDropBox(mDevice, m_FileLayoutManager, Me)
        ' The main window stays hidden while the modal drop box is open, and message boxes are
        ' owned by the drop box in the meantime.
        Me.Visible = False
        MsgBoxOwner = dropBox
        dropBox.ShowDialog(Me)
        Me.Visible = True
    End Sub

    Private Sub mnuImportSession_Click(sender As Object, e As EventArgs) Handles mnuImportSession.Click

        'Check if user really wants to import
        If Not m_FileLayoutManager.IsEmpty Then
            ' Button2 (No) is the default, so pressing Enter does not wipe the layout by accident.
            If CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("Importing a session will clear the current file layout. Do you want to continue?"), "CDBurnerXP", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
        End If

        Using dlg As New frmCDDVDImportSession(m_FileLayoutManager, mDevice)
            dlg.ShowDialog(Me)
            ' The flag records whether the layout now holds an imported session, and
            ' OnMediaRemoved later clears the layout when that disc is taken out.
            blnSessionImported = dlg.IsImported
        End Using

        ' The size is recalculated even when the dialog was cancelled, which is harmless because
        ' the calculation only reflects the current state.
        RecalcImageSize()
    End Sub

    Private Sub mnuDiscSpanning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDiscSpanning.Click
        Using dlgSplit As New SplitDiscDialog()
            dlgSplit.DataCompilation = m_FileLayoutManager.GetDataCompilation()
            If dlgSplit.ShowDialog(Me) = DialogResult.OK Then
                ' An OK result alone is not enough, because the split may produce no images, in
                ' which case nothing is burned.
                If dlgSplit.ResultDataImages IsNot Nothing Then
                    Using dlgBurn As New frmCDDVDBurn(m_FileLayoutManager, mDevice, dlgSplit.ResultDataImages)
                        ' The burn dialog takes its copy count from the toolbar spinner, converted
                        ' from Decimal to Integer.
                        dlgBurn.NumberOfCopies = Convert.ToInt32(tbNumCopies.NumericUpDown.Value)
                        SwitchToWindow(dlgBurn)

                        If m_CurrentMediaInfo.MediaType <> 0 Then 'A new disc is inserted
                            RefreshMediaInfo()
                            RecalcImageSize()
                        End If
                    End Using
                End If
            End If
        End Using
    End Sub

    Protected Overrides Sub OnMediaInserted(ByVal VolumeLabel As String)
        ' Media info is refreshed first so RecalcImageSize measures against the new disc's
        ' capacity, and only then is an existing session offered for import.
        RefreshMediaInfo()
        RecalcImageSize()
        AutoImportSession()
    End Sub

    Protected Overrides Sub OnMediaRemoved(ByVal VolumeLabel As String)
        ' A session imported from the removed disc no longer matches any drive, so its layout is
        ' dropped along with the flag.
        If blnSessionImported Then
            blnSessionImported = False
            m_FileLayoutManager.Clear()
        End If
        RefreshMediaInfo()
        RecalcImageSize()
    End Sub

    Private Sub cmnuSizebarAutoDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarAutoDetect.Click
        ' Zero is the value this auto-detect item stores, and RecalcImageSize reads m_ForceMedia
        ' on each call.
        m_ForceMedia = 0
        RecalcImageSize()
    End Sub

    Private Sub cmnuSizebarHDDVDSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarHDDVDSingle.Click
        ' Each size bar item stores its own fixed value in m_ForceMedia and recalculates at once.
        ' Some items, such as the CD entries, use fractional values.
        m_ForceMedia = 14305
        RecalcImageSize()
    End Sub

    Private Sub cmnuSizebarHDDVDDual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarHDDVDDual.Click
        m_ForceMedia = 28610
        RecalcImageSize()
    End Sub

    Private Sub cmnuSizebarBDSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarBDSingle.Click
        m_ForceMedia = 23842
        RecalcImageSize()
    End Sub

    Private Sub cmnuSizebarBDDual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarBDDual.Click
        m_ForceMedia = 47684
        RecalcImageSize()
    End Sub

    Private Sub cmnuCD21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarCD21.Click
        m_ForceMedia = 184.6F
        RecalcImageSize()
    End Sub

    Private Sub cmnuCD63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarCD63.Click
        m_ForceMedia = 553.7F
        RecalcImageSize()
    End Sub

    Private Sub cmnuCD74_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarCD74.Click
        m_ForceMedia = 650.3F
        RecalcImageSize()
    End Sub

    Private Sub cmnuCD80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarCD80.Click
        m_ForceMedia = 703.1F
        RecalcImageSize()
    End Sub

    Private Sub cmnuCD90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarCD90.Click
        m_ForceMedia = 791
        RecalcImageSize()
    End Sub

    Private Sub cmnuDVD5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarDVD5.Click
        m_ForceMedia = 4474
        RecalcImageSize()
    End Sub

    Private Sub cmnuDVD9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarDVD9.Click
        m_ForceMedia = 8140
        RecalcImageSize()
    End Sub

    Private Sub cmnuSizebarRefreshDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSizebarRefreshDisc.Click
        ' A manual refresh runs the same three steps in the same order as OnMediaInserted.
        RefreshMediaInfo()
        RecalcImageSize()
        AutoImportSession()
    End Sub

#End Region

#Region "Auto import timer and splitters"

    Private Sub tmrAutoImportWait_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoImportWait.Tick
        ' Ticks that arrive before initialisation finishes do nothing and leave the timer running,
        ' so the import runs exactly once, after init is done.
        If m_InitDone Then
            tmrAutoImportWait.Stop()
            AutoImportSession()
        End If
    End Sub

    Private Sub AdjustSplitters()

        Try

            'Choose best layout for splitters
            If ApplicationSettings.DataSplitterExplorer > 0 AndAlso _
               ApplicationSettings.DataSplitterLayout > 0 AndAlso _
               ApplicationSettings.DataSplitterVertical > 0 Then

                splVertical.SplitterDistance = ApplicationSettings.DataSplitterVertical
                splExplorer.SplitterDistance = ApplicationSettings.DataSplitterExplorer
                splLayout.SplitterDistance = ApplicationSettings.DataSplitterLayout

            Else

                If splVertical.Orientation = Orientation.Horizontal Then
                    ' Default distances are fractions of the form size. For example, a
                    ' 1000-pixel-wide form in vertical orientation gives 450, 200 and 200.
                    splVertical.SplitterDistance = CInt(Me.Height * 0.4)
                    splExplorer.SplitterDistance = CInt(Me.Width * 0.3)
                    splLayout.SplitterDistance = CInt(Me.Width * 0.3)
                Else
                    splVertical.SplitterDistance = CInt(Me.Width * 0.45)
                    splExplorer.SplitterDistance = CInt(Me.Width * 0.2)
                    splLayout.SplitterDistance = CInt(Me.Width * 0.2)
                End If

            End If

        Catch ex As System.InvalidOperationException
        End Try

    End Sub

#End Region

#Region "Edit menu"

    Private Sub mnuAddFiles_Click(sender As Object, e As EventArgs) Handles mnuAddFiles.Click
        ShowFileSelectionDialog()
    End Sub

    Private Sub mnuAddFolder_Click(sender As Object, e As EventArgs) Handles mnuAddFolder.Click
        Using dlg As New FolderBrowserDialog
            dlg.ShowNewFolderButton = False
            ' The last chosen folder is kept under Paths/DataAddFolder. Without it, the dialog
            ' opens at the folder shown in the file browser.
            Dim previousPath As String = CStr(Settings.GetValue("Paths", "DataAddFolder", ""))
            If String.IsNullOrEmpty(previousPath) Then
                dlg.SelectedPath = filSelect.CurrentFolder
            Else
                dlg.SelectedPath = previousPath
            End If

            If dlg.ShowDialog(Me) = DialogResult.OK Then
                Settings.SetValue("Paths", "DataAddFolder", dlg.SelectedPath)

                ' The folder is queued as a single path, aimed at the directory currently selected
                ' in the compilation tree.
                AddToQueue(New String() {dlg.SelectedPath}, tvDirectories.GetSelectedPath)
            End If
        End Using
    End Sub

    Private Sub mnuUpdateCompilation_Click(sender As Object, e As EventArgs) Handles mnuUpdateCompilation.Click
        m_FileLayoutManager.UpdateDataLayout()
    End Sub

    Private Sub mnuInvertSelection_Click(sender As Object, e As EventArgs) Handles mnuInvertSelection.Click
        ' Whichever list has focus gets inverted, and the file browser is used whenever the
        ' compilation list is not focused.
        If lvFiles.Focused Then
            lvFiles.InvertSelection()
        Else
            filSelect.InvertSelection()
        End If
    End Sub

#End Region

#Region "File system"

    Private Sub mnuFileSystem_Click(sender As Object, e As EventArgs) Handles mnuFileSystem.Click
        Using dlg As New FileSystemDialog()
            ' The dialog edits the data image directly, so on OK the compilation is only flagged
            ' as changed to refresh the title and the unsaved state.
            dlg.DataImage = m_FileLayoutManager.DataImage
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                m_FileLayoutManager.SetCompilationChanged(True)
            End If
        End Using
    End Sub

    Private Sub m_FileLayoutManager_CompilationChanged(ByVal sender As Object, ByVal e As CDBurnerXP.Controls.LayoutManager.CompilationChangedEventArgs) Handles m_FileLayoutManager.CompilationChanged
        Dim title As String = m_FileLayoutManager.LayoutName
        ' An asterisk marks unsaved work. For example, a layout named Backup with pending edits
        ' gives the title "Backup* - Data Compilation".
        If m_FileLayoutManager.IsUnsaved Then
            title += "*"
        End If
        SetTitle(title & " - " & RM.GetString("Data Compilation"))

        ' The MP3 prompt appears only for the first content added to an empty compilation, only
        ' when the file system is not already ISO, and only when every file is audio. Because
        ' AndAlso short-circuits, the recursive scan and the dialog are skipped once an earlier
        ' condition fails.
        If e.OldFileCount = 0 AndAlso _
           m_FileLayoutManager.DataImage.FileSystemType <> GenericDataBurner.FileSystem.CDFS_Iso AndAlso _
           AllFilesAreAudioFiles(m_FileLayoutManager.DataImage) AndAlso _
           TaskDialog.ShowOptionalMessageBox(Me, "AskBurnMp3Disc", Application.ProductName, "", RM.GetString("You only added audio files to the compilation." & vbCrLf & vbCrLf & _
                                             "Do you want to use the ISO/Joliet file system in order to ensure best compatibility to MP3 disc players and similar devices?"), eTaskDialogButtons.YesNo, eSysIcons.Information, DialogResult.No) = DialogResult.Yes Then
            FileSystemDialog.SwitchFileSystemWithUi(Me, m_FileLayoutManager.DataImage, GenericDataBurner.FileSystem.CDFS_Iso)
        End If

        ' Changes that leave the contents alone, such as a rename of the layout, skip the size
        ' recalculation.
        If e.ContentsChanged Then
            RecalcImageSize()
        End If
    End Sub

    ''' <summary>
    ''' Walks folders depth-first and returns False at the first non-audio file. A folder with no
    ''' files counts as all audio.
    ''' </summary>
    Private Function AllFilesAreAudioFiles(dataFolder As IDataFolder) As Boolean
        For Each item As IDataFile In dataFolder.Files
            ' Entries in Files can themselves be folders, so those are recursed into instead of
            ' having their path tested.
            If TypeOf item Is IDataFolder Then
                If Not AllFilesAreAudioFiles(DirectCast(item, IDataFolder)) Then
                    Return False
                End If
            Else
                If Not Playlists.IsAudioFile(item.Path) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

#End Region

#Region "Context menu"

    Private Sub cmuiProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuiProperties.Click
        m_FileLayoutManager.ShowProperties()
    End Sub
    Private Sub cmuCompilation_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuCompilation.Popup

        ' Select all, invert and their separator only apply to the file list, so they are hidden
        ' when the tree has focus.
        cmuiSelectAll.Visible = lvFiles.Focused
        cmuiInvertSelection.Visible = lvFiles.Focused
        cmuSep3.Visible = lvFiles.Focused
        cmuiPaste.Enabled = CDBurnerXP.Controls.FileLayoutManager.HasClipboardData()

        cmuiRename.Enabled = (lvFiles.Focused AndAlso lvFiles.SelectedObject IsNot Nothing) OrElse (tvDirectories.Focused AndAlso tvDirectories.SelectedNode IsNot Nothing)

        ' The tree's first node is excluded, so the root can never be removed. Properties follows
        ' the same rule.
        cmuiRemove.Enabled = (lvFiles.Focused AndAlso lvFiles.SelectedIndices.Count > 0) OrElse (tvDirectories.Focused AndAlso tvDirectories.SelectedNode IsNot Nothing AndAlso tvDirectories.SelectedNode IsNot tvDirectories.Nodes(0))
        cmuiProperties.Enabled = cmuiRemove.Enabled

    End Sub

    Private Sub RenameSelection()
        ' When the tree is not focused or has no selected node, the rename goes to the list's
        ' focused item, first column.
        If tvDirectories.Focused And tvDirectories.SelectedNode IsNot Nothing Then
            tvDirectories.SelectedNode.BeginEdit()
        Else
            lvFiles.EditSubItem(lvFiles.FocusedItem, 0)
        End If
    End Sub

    Private Sub DeleteSelection()

        ' The same focus rule as RenameSelection decides whether the tree or the list deletes its
        ' selection.
        If tvDirectories.Focused And tvDirectories.SelectedNode IsNot Nothing Then
            tvDirectories.DeleteSelection()
        Else
            lvFiles.DeleteSelection()
        End If

    End Sub

    Private Sub cmuiClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuiClear.Click
        ' Clicking the main menu item reuses its handler, so both entry points clear the
        ' compilation the same way.
        mnuClearCompilation.PerformClick()
    End Sub

    Private Sub cmuiRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuiRemove.Click
        DeleteSelection()
    End Sub

    Private Sub cmuiRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuiRename.Click
        RenameSelection()
    End Sub

    Private Sub cmuiSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuiSelectAll.Click
        ' The layout manager's own list view is used here, while invert and paste call lvFiles
        ' directly.
        m_FileLayoutManager.ListView.SelectAll()
    End Sub

    Private Sub cmuiCreateDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuiCreateDirectory.Click
        m_FileLayoutManager.CreateNewDirectory()
    End Sub

    Private Sub cmuiInvertSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuiInvertSelection.Click
        lvFiles.InvertSelection()
    End Sub

    Private Sub cmuiPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmuiPaste.Click
        lvFiles.Paste()
    End Sub

#End Region

    Private Sub cmuiUpdateCompilation_Click(sender As System.Object, e As System.EventArgs) Handles cmuiUpdateCompilation.Click
        ' Does the same as the Edit menu's update command, refreshing the layout through the
        ' layout manager.
        m_FileLayoutManager.UpdateDataLayout()
    End Sub

#End Region



End Class
