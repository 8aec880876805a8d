Imports System.Reflection
Imports CDBurnerXP
Imports CDBurnerXP.Burning
Imports CDBurnerXP.Controls
Imports CDBurnerXP.FileSystems
Imports CDBurnerXP.Forms
Imports CDBurnerXP_Pro
Imports VirtualRecorder

''' <summary>
''' Issues 5 and 6: building a data compilation in its window (adding, dropping, pasting, renaming,
''' removing, the size bar and the dropbox) and saving, opening, labelling and booting it.
''' </summary>
Public Class DataTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh GUID folder per test instance holds both the source files and the recorders, and
    ''' Dispose deletes it.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "cdbxp-data-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Restored by Dispose after the constructor has redirected the variable.
    ''' </summary>
    Private ReadOnly m_OldFolder As String = Environment.GetEnvironmentVariable("CDBXP_RECORDERS")
    Private ReadOnly m_Messages As New List(Of String)

    Public Sub New()
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", Path.Combine(m_Folder, "recorders"))
        Directory.CreateDirectory(Path.Combine(m_Folder, "files", "docs", "deep"))
        File.WriteAllText(Path.Combine(m_Folder, "files", "readme.txt"), "hello disc")
        ' 300000 zero bytes, which take 147 sectors (301,056 bytes) in the layout.
        File.WriteAllBytes(Path.Combine(m_Folder, "files", "docs", "data.bin"), New Byte(300000 - 1) {})
        File.WriteAllText(Path.Combine(m_Folder, "files", "docs", "deep", "note.txt"), "deep")
        ApplicationSettings.DataLabel = "Disc"
        ' These are global settings, set the same way before every test because tests change them;
        ' a test that needs another file system sets it on the layout itself.
        ApplicationSettings.DataFileSystemType = -1
        ApplicationSettings.DataUpdateAutomatically = False
        ' Both questions are switched on, so prompts appear unless a test turns them off, as
        ' CloseWithoutSaving does.
        Settings.SetValue("MessageBoxes", "AskBurnMp3Disc", True)
        Settings.SetValue("MessageBoxes", "SaveDataCompilation", True)
        ' Cleared so that opening a compilation window does not act on an action left by the
        ' saved-compilation test, which sets g_sAction to "OpenData".
        g_sAction = ""
        g_sActionFile = ""
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MediaNotifier.Enabled = False
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", m_OldFolder)
        Try
            Directory.Delete(m_Folder, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Function Source(ByVal name As String) As String
        Return Path.Combine(m_Folder, "files", name)
    End Function

    Private Sub Insert(ByVal medium As String)
        ' Writes the medium name into medium.txt of the first recorder, the only one these tests
        ' use.
        File.WriteAllText(Path.Combine(Recorder.All()(0).Folder, "medium.txt"), medium)
    End Sub

    ''' <summary>Shows a data compilation window; closing it later asks nothing.</summary>
    Private Function Open() As frmDataCompilation
        Dim form As New frmDataCompilation()
        form.Show()
        ' Pumps messages for 600 ms so the window can finish loading before the test reads its
        ' controls.
        Ui.Pump(600)
        Return form
    End Function

    Private Sub CloseWithoutSaving(ByVal form As frmDataCompilation)
        ' Switching the save question off, with No as its stored answer, lets Close go through for
        ' a changed compilation without showing a prompt.
        Settings.SetValue("MessageBoxes", "SaveDataCompilation", False)
        Settings.SetValue("MessageBoxes", "ResultSaveDataCompilation", DialogResult.No)
        form.Close()
        Ui.Pump()
    End Sub

    Private Shared Function Names(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Calls a protected event method of a control, as the window system would.</summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        Dim m As MethodInfo = Nothing
        Dim t As Type = target.GetType()
        ' Walks from the target's own class up through its bases and takes the first class that
        ' declares the method. If no class declares it, t becomes Nothing and the next GetMethod
        ' call throws.
        Do While m Is Nothing
            m = t.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        Loop
        ' Invokes the protected handler with the given arguments, so the control behaves as if the
        ' window system had raised the event.
        m.Invoke(target, New Object() {args})
    End Sub

    Private Shared Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        ' Depth-first over all nested controls. Text must match exactly, including any "&" that
        ' marks the mnemonic, as in "&Yes".
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text = text Then Return DirectCast(child, Button)
            Dim found As Button = FindButton(child, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Shared Function FileDrop(ByVal paths() As String) As DragEventArgs
        ' A file-drop data object with no key state, at position -1,-1, with Copy allowed and
        ' chosen.
        Return New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, -1, -1, DragDropEffects.Copy, DragDropEffects.Copy)
    End Function

    <Fact>
    Public Sub StartShowsExplorerEmptyLayoutAndTheInsertedDisc()
        Insert("DVD+R")
        Dim form As frmDataCompilation = Open()
        ' The root node shows the label "Disc" set in the constructor.
        Assert.Equal("Disc", form.tvDirectories.Nodes(0).Text)
        Assert.Empty(form.lvFiles.Items)
        Assert.Equal({"Name", "Size", "Type", "Date Modified"}, form.lvFiles.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToArray())
        ' The size bar's disc mark is the capacity in sectors times 2048, given in MiB. The 0 is
        ' the number of decimal places compared.
        Assert.Equal(CSng(Recorder.CapacityOf(Recorder.ParseMedium("DVD+R")) * 2048 / 1048576.0), form.Sizebar.OverDiscValue, 0)
        CloseWithoutSaving(form)
    End Sub

    <Fact>
    Public Sub QueuedFilesAndFoldersAppearWithSizesAndTheSizeBarFollows()
        Insert("CD-R")
        Dim form As frmDataCompilation = Open()
        form.AddToQueue({Source("readme.txt"), Source("docs")}, "")
        Ui.Pump()
        ' Names are sorted, with the folder before the file.
        Assert.Equal({"docs", "readme.txt"}, Names(form.lvFiles))
        ' The root's first child is docs, and its first child is deep, so the whole folder tree
        ' was added.
        Assert.Equal("deep", form.tvDirectories.Nodes(0).Nodes(0).Nodes(0).Text)
        Assert.Equal(3, form.m_FileLayoutManager.GetFileCount())
        ' Every file takes whole sectors; folders and the root a sector each.
        Dim expected As Long = 2048 * 3 + 2048 + 301056 + 2048
        Assert.Equal(expected, form.m_FileLayoutManager.GetTotalSize())
        Assert.Equal("Estimated size: " & CDBurnerXP.IO.FormatFileSize.Format(expected), form.sbrEstimated.Text)
        ' The first word of the caption ends with an asterisk while the compilation has unsaved
        ' changes.
        Assert.EndsWith("*", form.Text.Split(" "c)(0))
        CloseWithoutSaving(form)
    End Sub

    <Fact>
    Public Sub DropFromTheExplorerPaneAndPasteAddToTheShownFolder()
        Dim form As frmDataCompilation = Open()
        form.AddToQueue({Source("docs")}, "")
        Ui.Pump()
        ' Files dragged from the explorer pane land in the folder the list shows.
        form.tvDirectories.SelectedNode = form.tvDirectories.Nodes(0).Nodes(0)
        ' The explorer pane is only reachable through its private field, read here by reflection.
        Dim explorer As CDBurnerXP.Controls.FileView = DirectCast(GetType(frmDataCompilation).GetField("_filSelect", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), CDBurnerXP.Controls.FileView)
        explorer.CurrentFolder = Path.Combine(m_Folder, "files")
        explorer.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "readme.txt").Selected = True
        ' The dropped paths come from the pane's own selection, as a real drag from it would
        ' carry.
        Raise(form.lvFiles, "OnDragDrop", FileDrop(explorer.GetSelectedPaths()))
        Assert.Contains("readme.txt", Names(form.lvFiles))

        ' Paste adds the files that a file manager copied there too; they reach Mono as file:// text.
        Dim xclip As New Diagnostics.ProcessStartInfo("xclip", "-selection clipboard -t text/uri-list") With {.UseShellExecute = False, .RedirectStandardInput = True}
        Using copier As Diagnostics.Process = Diagnostics.Process.Start(xclip)
            copier.StandardInput.Write(New Uri(Source(Path.Combine("docs", "deep", "note.txt"))).AbsoluteUri & vbLf)
            copier.StandardInput.Close()
        End Using
        ' Gives the clipboard time to take the new content before pasting.
        Ui.Pump(1000)
        form.cmuiPaste.PerformClick()
        Assert.Contains("note.txt", Names(form.lvFiles))
        CloseWithoutSaving(form)
    End Sub

    <Fact>
    Public Sub RenameRefusesBlankAndInvalidNamesNewFolderRemoveSelectInvertAndClear()
        Dim form As frmDataCompilation = Open()
        form.AddToQueue({Source("readme.txt"), Source(Path.Combine("docs", "data.bin"))}, "")
        Ui.Pump()
        For Each bad As String In {"  ", "a:b"}
            Ui.AnswerMessageBox(m_Messages)
            ' Edits item 1 of the sorted list, which is readme.txt. Each refused name shows one
            ' box, answered by the handler registered just before.
            Raise(form.lvFiles, "OnAfterLabelEdit", New LabelEditEventArgs(1, bad))
            Ui.Pump()
        Next
        Assert.Equal({"File or directory names can not be blank.", "The entry contains invalid characters and cannot be renamed."}, m_Messages.ToArray())
        Ui.AnswerMessageBox(m_Messages)
        Raise(form.lvFiles, "OnAfterLabelEdit", New LabelEditEventArgs(1, "data.bin"))
        Ui.Pump()
        ' Renaming to an existing name in the same folder is refused, with its own message.
        Assert.Equal("The entry could not be renamed, because an entry with the same name already exists.", m_Messages.Last())
        ' A free name goes through without a message, and the sorted list then reads data.bin,
        ' notes.txt.
        Raise(form.lvFiles, "OnAfterLabelEdit", New LabelEditEventArgs(1, "notes.txt"))
        Ui.Pump()
        Assert.Equal({"data.bin", "notes.txt"}, Names(form.lvFiles))

        form.mnuNewFolder.PerformClick()
        Ui.Pump()
        Assert.Equal("New folder", form.tvDirectories.Nodes(0).Nodes(0).Text)
        form.tvDirectories.SelectedNode = form.tvDirectories.Nodes(0)
        Ui.Pump()
        form.mnuSelectAll.PerformClick()
        ' The new folder plus the two files make 3 items. After item 0 is deselected, inverting
        ' selects item 0 alone, and removing it leaves the two files.
        Assert.Equal(3, form.lvFiles.SelectedIndices.Count)
        form.lvFiles.Items(0).Selected = False
        form.cmuiInvertSelection.PerformClick()
        Assert.Equal(1, form.lvFiles.SelectedIndices.Count)
        form.tbRemove.PerformClick()
        Assert.Equal({"data.bin", "notes.txt"}, Names(form.lvFiles))
        form.tbClear.PerformClick()
        Assert.Empty(form.lvFiles.Items)
        ' After Clear the caption has no asterisk, so a cleared compilation counts as unchanged.
        Assert.Equal("Disc - Data Compilation", form.Text)
        CloseWithoutSaving(form)
    End Sub

    <Fact>
    Public Sub DropboxCountsAndAddsDroppedFilesToTheChosenFolder()
        Dim form As frmDataCompilation = Open()
        form.AddToQueue({Source("docs")}, "")
        Ui.Pump()
        ' The dropbox is shown only by the menu click further down, so all handling inside it is
        ' registered first; the file it drops second is created just before that click.
        Ui.WhenShown(Of frmCDDVDDropBox)(
            Sub(box)
                ' The drop folder is chosen in the folder dialog: the layout's "docs".
                Ui.WhenShown(Of frmCDDVDSelectDropFolder)(Sub(dlg)
                                                              ' Picks docs, the first folder below the root in the
                                                              ' folder dialog.
                                                              dlg.tvwDropFolder.SelectedNode = dlg.tvwDropFolder.Nodes(0).Nodes(0)
                                                              dlg.cmdSelect.PerformClick()
                                                          End Sub)
                box.cmnuDropboxSelectDropFolder.PerformClick()
                Raise(box, "OnDragDrop", FileDrop({Source("readme.txt")}))
                Ui.Pump()
                ' Records file and folder counts after the first drop. "3/2" means readme.txt
                ' joined data.bin and note.txt, and the folders are still docs and deep.
                m_Messages.Add(CStr(form.m_FileLayoutManager.GetFileCount()) & "/" & CStr(form.m_FileLayoutManager.GetFolderCount()))
                ' A cancelled folder dialog keeps the folder chosen before.
                Ui.WhenShown(Of frmCDDVDSelectDropFolder)(Sub(dlg) dlg.cmdCancel.PerformClick())
                box.cmnuDropboxSelectDropFolder.PerformClick()
                ' Dropped after the cancelled dialog. It must still go to docs, which the asserts
                ' after the box closes check.
                Raise(box, "OnDragDrop", FileDrop({Source("other.txt")}))
                Ui.Pump()
                box.Close()
            End Sub)
        File.WriteAllText(Source("other.txt"), "other")
        form.mnuDropBox.PerformClick()
        Assert.Equal({"3/2"}, m_Messages.ToArray())
        form.tvDirectories.SelectedNode = form.tvDirectories.Nodes(0).Nodes(0)
        Assert.Contains("readme.txt", Names(form.lvFiles))
        Assert.Contains("other.txt", Names(form.lvFiles))
        CloseWithoutSaving(form)
    End Sub

    <Fact>
    Public Sub CommandLineFilesOpenADataProjectAndExitEndsTheProgram()
        ' Files given as if on the command line make the main window open a data compilation
        ' holding them.
        SetActionFromCommandLine({Source("readme.txt"), Source("docs")})
        ApplicationSettings.StartLastUsedProjectType = False
        Dim main As New mdiMain
        main.Show()
        Ui.Pump(1000)
        Dim form As frmDataCompilation = DirectCast(main.ActiveMdiChild, frmDataCompilation)
        Assert.Equal({"docs", "readme.txt"}, Names(form.lvFiles))
        Settings.SetValue("MessageBoxes", "SaveDataCompilation", False)
        ' With the save question off, Exit from the compilation closes it and disposes the main
        ' window.
        form.mnuExit.PerformClick()
        Ui.Pump()
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub ClosingAnUnsavedCompilationAsksAndCancelKeepsItOpen()
        Dim form As frmDataCompilation = Open()
        form.AddToQueue({Source("readme.txt")}, "")
        Ui.Pump()
        ' Answers the save question of the unsaved compilation with Cancel, which must keep the
        ' window open.
        Ui.WhenShown(Of Form)(Function(f) f.Text = "Save Compilation", Sub(f)
                                                                          f.DialogResult = DialogResult.Cancel
                                                                          f.Close()
                                                                      End Sub)
        form.mnuClose.PerformClick()
        Ui.Pump()
        Assert.False(form.IsDisposed)
        CloseWithoutSaving(form)
        ' The same window is then closed without the question and is disposed.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub SavedCompilationOpensWithTreeLabelsFileSystemAndBootAndReportsMissingFiles()
        Dim bootFile As String = Source("boot.img")
        ' 1,474,560 zero bytes, the size of a 1.44 MB floppy image.
        File.WriteAllBytes(bootFile, New Byte(1474560 - 1) {})
        Dim form As frmDataCompilation = Open()
        form.AddToQueue({Source("readme.txt"), Source("docs")}, "")
        Ui.Pump()
        Ui.WhenShown(Of frmCDDVDLabel)(Sub(dlg)
                                           dlg.txtVolumeLabel.Text = "BACKUP"
                                           dlg.txtPublisher.Text = "ME"
                                           dlg.cmdSetLabels.PerformClick()
                                       End Sub)
        ' Setting the labels renames the root node and the layout's image to the volume label.
        form.mnuSetLabels.PerformClick()
        Assert.Equal("BACKUP", form.tvDirectories.Nodes(0).Text)
        Assert.Equal("BACKUP", form.m_FileLayoutManager.DataImage.Name)

        Ui.WhenShown(Of FileSystemDialog)(Sub(dlg)
                                              Dim combo As ComboBox = dlg.Controls.OfType(Of ComboBox)().First()
                                              ' Selects the item whose Tag is the UDF file system,
                                              ' then accepts the dialog.
                                              combo.SelectedIndex = combo.Items.Cast(Of TaggedComboBoxItem)().ToList().FindIndex(Function(i) i.Tag.Equals(GenericDataBurner.FileSystem.UDF))
                                              dlg.AcceptButton.PerformClick()
                                          End Sub)
        form.mnuFileSystem.PerformClick()
        Assert.Equal(GenericDataBurner.FileSystem.UDF, form.m_FileLayoutManager.DataImage.FileSystemType)

        ' An empty boot file is refused; a floppy image makes the disc bootable.
        Dim emptyFile As String = Source("empty.img")
        File.WriteAllBytes(emptyFile, New Byte() {})
        ' Refused again after that, it leaves the floppy image in place.
        For Each image As String In {emptyFile, bootFile, emptyFile}
            Ui.WhenShown(Of frmCDDVDBootOptions)(Sub(dlg)
                                                     dlg.txtBootImagePath.Text = image
                                                     dlg.chkBootable.Checked = True
                                                     Ui.AnswerMessageBox(m_Messages)
                                                     dlg.cmdOk.PerformClick()
                                                     Ui.Pump()
                                                     ' A refused image leaves the dialog open, so it is
                                                     ' cancelled to let the menu call return.
                                                     If dlg.Visible Then dlg.cmdCancel.PerformClick()
                                                 End Sub)
            form.mnuBootOptions.PerformClick()
            ' Only on the first pass, before any image is set, must the boot image still be empty.
            If image = emptyFile AndAlso m_Messages.Count = 1 Then Assert.Null(form.m_FileLayoutManager.DataImage.BootImage)
        Next
        Assert.Equal(2, m_Messages.Count)
        Assert.Equal(bootFile, form.m_FileLayoutManager.DataImage.BootImage.FileName)
        ' The root node's image key marks the disc as bootable.
        Assert.Equal("?RootBoot", form.tvDirectories.Nodes(0).ImageKey)

        Dim saved As String = Path.Combine(m_Folder, "backup.dxp")
        form.m_FileLayoutManager.SaveLayout(saved)
        Assert.Equal("BACKUP - Data Compilation", form.Text)
        ' A change after saving. mnuSave writes it to the same file, which is why the reopened
        ' compilation has a "New folder".
        form.m_FileLayoutManager.CreateNewDirectory()
        form.mnuSave.PerformClick()
        form.Close()
        ' Nothing is left unsaved, so Close needs no answer and disposes the form.
        Ui.Pump()
        Assert.True(form.IsDisposed)

        ' Deleted so that opening the saved compilation reports this file as missing.
        File.Delete(Source(Path.Combine("docs", "data.bin")))
        g_sAction = "OpenData"
        ' With this action and file set, Open loads the saved compilation, and the one
        ' missing-file message is caught by the handler above.
        g_sActionFile = saved
        m_Messages.Clear()
        Ui.AnswerMessageBox(m_Messages)
        form = Open()
        Assert.Contains(Source(Path.Combine("docs", "data.bin")), m_Messages.Single())
        Assert.Equal({"docs", "New folder"}, form.tvDirectories.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        ' The missing data.bin is gone from docs, but the folder, the new folder and readme.txt
        ' are all restored.
        Assert.Equal({"docs", "New folder", "readme.txt"}, Names(form.lvFiles))
        Dim loaded As GenericDataBurner = form.m_FileLayoutManager.DataImage
        Assert.Equal({"BACKUP", "ME", "UDF"}, {loaded.Name, loaded.PublisherName, loaded.FileSystemType.ToString()})
        Assert.Equal(bootFile, loaded.BootImage.FileName)
        CloseWithoutSaving(form)
    End Sub

    <Fact>
    Public Sub FloppyImageIsReadFromTheDriveAndBecomesTheBootImage()
        Dim drive As String = Path.Combine(m_Folder, "floppy")
        Directory.CreateDirectory(drive)
        Dim disk As Byte() = Enumerable.Range(0, 1474560).Select(Function(i) CByte(i Mod 251)).ToArray()
        File.WriteAllBytes(Path.Combine(drive, "floppy.img"), disk)
        Dim target As String = Path.Combine(m_Folder, "boot.img")
        ' The floppy dialog finds its drive through this variable; it is cleared again once the
        ' boot options are closed.
        Environment.SetEnvironmentVariable("CDBXP_FLOPPY", drive)
        Dim form As frmDataCompilation = Open()
        Ui.WhenShown(Of frmCDDVDBootOptions)(Sub(dlg)
                                                 Ui.WhenShown(Of frmCDDVDImageFromFloppy)(Sub(floppy)
                                                                                               ' The listed drive is the folder followed by a
                                                                                               ' directory separator.
                                                                                               Assert.Equal(drive & Path.DirectorySeparatorChar, CType(floppy.cboFloppy.SelectedItem, TaggedComboBoxItem).Name)
                                                                                               floppy.txtImagePath.Text = target
                                                                                               Ui.AnswerMessageBox(m_Messages)
                                                                                               floppy.cmdCreateImage.PerformClick()
                                                                                               ' Registered before Close, because closing after the
                                                                                               ' extraction asks whether to use the new image as
                                                                                               ' boot image, and Yes sets it.
                                                                                               Ui.AnswerMessageBox(m_Messages, DialogResult.Yes)
                                                                                               floppy.Close()
                                                                                           End Sub)
                                                 dlg.cmdCreateFloppyImage.PerformClick()
                                                 dlg.chkBootable.Checked = True
                                                 dlg.cmdOk.PerformClick()
                                                 If dlg.Visible Then dlg.cmdCancel.PerformClick()
                                             End Sub)
        form.mnuBootOptions.PerformClick()
        Environment.SetEnvironmentVariable("CDBXP_FLOPPY", Nothing)
        Assert.Equal({"Extracting floppy image was successfully completed.", "Do you want to use the image you just created as boot image?"}, m_Messages)
        Assert.Equal(target, form.m_FileLayoutManager.DataImage.BootImage.FileName)
        ' The written image must equal floppy.img byte for byte.
        Assert.Equal(disk, File.ReadAllBytes(target))
        CloseWithoutSaving(form)
    End Sub

    <Fact>
    Public Sub OnlyAudioFilesOfferTheIsoFileSystem()
        ' 1001 bytes with an .mp3 name; New Byte(1000) has 1001 elements.
        File.WriteAllBytes(Source("song.mp3"), New Byte(1000) {})
        Dim form As frmDataCompilation = Open()
        form.m_FileLayoutManager.DataImage.SetFileSystemType(GenericDataBurner.FileSystem.CDFS_Joliet)
        ' The question is answered with its Yes button; the switch is then told in a message box.
        Ui.WhenShown(Of Form)(Function(f) FindButton(f, "&Yes") IsNot Nothing,
                              Sub(f)
                                  Ui.AnswerMessageBox(m_Messages)
                                  FindButton(f, "&Yes").PerformClick()
                              End Sub)
        form.AddToQueue({Source("song.mp3")}, "")
        Ui.Pump(1000)
        ' Adding the .mp3 under Joliet, with Yes chosen, switches the layout to ISO9660 and tells
        ' so in one message.
        Assert.Equal(GenericDataBurner.FileSystem.CDFS_Iso, form.m_FileLayoutManager.DataImage.FileSystemType)
        Assert.Equal({"The file system has been changed to ISO9660."}, m_Messages.ToArray())
        CloseWithoutSaving(form)
    End Sub

    <Fact>
    Public Sub FilesOf4GiBNeedUdfAndLabelVariablesAreReplaced()
        Dim big As String = Source("big.bin")
        Using stream As New FileStream(big, FileMode.Create)
            ' 4,294,967,296 bytes, that is 2^32, set by SetLength without writing data.
            stream.SetLength(4294967296L)
        End Using
        Dim manager As New FileLayoutManager()
        manager.DataImage.SetFileSystemType(GenericDataBurner.FileSystem.CDFS_Joliet)
        ' Under Joliet the 4 GiB file is refused with an exception naming its path. The manager
        ' still counts one file, and adding big.bin once UDF is set brings it to two.
        Dim ex As FileTooBigException = Assert.Throws(Of FileTooBigException)(Sub() manager.AddFiles({big, Source("readme.txt")}, ""))
        Assert.Contains(big, ex.Message)
        Assert.Equal(1, manager.GetFileCount())
        manager.DataImage.SetFileSystemType(GenericDataBurner.FileSystem.UDF)
        manager.AddFiles({big}, "")
        Assert.Equal(2, manager.GetFileCount())

        ' $YEAR, $user and $day become the four-digit year, the user name and the two-digit day,
        ' in that order, with the underscores kept.
        Assert.Equal(Date.Now.ToString("yyyy") & "_" & Environment.UserName & "_" & Date.Now.ToString("dd"), DataCompilation.ReplaceDiscLabelVariables("$YEAR_$user_$day"))
    End Sub

End Class
