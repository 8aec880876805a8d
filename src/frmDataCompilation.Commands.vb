Imports System.IO
Imports CDBurnerXP
Imports CDBurnerXP.Burning
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Forms
Imports CDBurnerXP.IO
Imports CDBurnerXP.Windows.Forms
Imports RocketDivision.StarBurnX

Partial Public Class frmDataCompilation
    Inherits CDBurnerXP.Forms.BaseForm

    ''' <summary>
    ''' The burn windows of the library list the files that failed verification in this program's window.
    ''' </summary>
    Shared Sub New()
        BurningBaseForm.OnShowVerifyErrors = AddressOf ShowVerifyErrors
    End Sub

    Private Shared Sub ShowVerifyErrors(ByVal owner As IWin32Window, ByVal files() As String, ByVal details() As String)
        Using dlg As New frmVerifyFiles
            For i As Integer = 0 To files.Length - 1
                dlg.AddBusyFile(files(i), details(i))
            Next
            dlg.ShowDialog(owner)
        End Using
    End Sub

#Region "Adding files"

    ''' <summary>
    ''' Queues files and folders to be added under a layout folder ("" is the root). The queue timer adds
    ''' them, so callers such as the dropbox and the program start return at once.
    ''' </summary>
    Public Sub AddToQueue(ByVal files() As String, ByVal dropPath As String)
        If files Is Nothing Then Exit Sub
        Dim paths() As String = files.Where(Function(f) Not String.IsNullOrEmpty(f)).ToArray()
        If paths.Length = 0 Then Exit Sub
        m_AddQueue.Enqueue(New DragDropperParams(paths, If(dropPath, "")))
    End Sub

    ''' <summary>
    ''' Adds what was queued. The timer is stopped meanwhile, so a message box shown here does not let
    ''' the next tick start another round.
    ''' </summary>
    Private Sub tmrQueue_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrQueue.Tick
        If m_AddQueue.Count = 0 OrElse Not m_InitDone Then Exit Sub
        tmrQueue.Stop()
        Try
            Do While m_AddQueue.Count > 0
                Dim item As DragDropperParams = m_AddQueue.Dequeue()
                If item.Data.Length = 1 Then
                    sbrISOFormat.Text = RM.GetString("Adding file: ") & Path.GetFileName(item.Data(0))
                Else
                    sbrISOFormat.Text = RM.GetString("Adding files from: ") & Path.GetDirectoryName(item.Data(0))
                End If
                sbrCompilationInfo.Refresh()
                Try
                    m_FileLayoutManager.AddFiles(item.Data, item.Droppath)
                Catch ex As FileTooBigException
                    CDBurnerXP.Forms.MessageBox.Show(MsgBoxOwner, ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            Loop
        Finally
            RecalcImageSize()
            tmrQueue.Start()
        End Try
    End Sub

    Private Sub ShowFileSelectionDialog()
        Using dlg As New OpenFileDialog
            dlg.Multiselect = True
            dlg.Title = RM.GetString("Add files...")
            dlg.Filter = RM.GetString("All files") & "|*.*"
            ' The folder of the last files added is remembered; without one, the dialog starts at the
            ' explorer pane's folder.
            Dim previousPath As String = CStr(Settings.GetValue("Paths", "DataAddFiles", ""))
            dlg.InitialDirectory = If(Directory.Exists(previousPath), previousPath, filSelect.CurrentFolder)
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                Settings.SetValue("Paths", "DataAddFiles", Path.GetDirectoryName(dlg.FileNames(0)))
                AddToQueue(dlg.FileNames, tvDirectories.GetSelectedPath)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' A compilation file dropped or queued is opened instead of being added as a file. It is opened once
    ''' the present adding is over, because opening replaces the layout being added to.
    ''' </summary>
    Private Function HandleSpecialFile(ByVal path As String) As Boolean
        If Not String.Equals(System.IO.Path.GetExtension(path), ".dxp", StringComparison.OrdinalIgnoreCase) Then Return False
        BeginInvoke(New Action(Of String)(AddressOf LoadCompilation), path)
        Return True
    End Function

    Private Sub tbAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbAdd.Click
        ' The entries selected in the explorer pane are added; with none, the file dialog opens.
        Dim selected() As String = filSelect.GetSelectedPaths()
        If selected.Length > 0 Then
            AddToQueue(selected, tvDirectories.GetSelectedPath)
        Else
            ShowFileSelectionDialog()
        End If
    End Sub

    Private Sub mnuFileFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileFilter.Click
        Dim filter As String = InputBox(RM.GetString("Files and folders whose names match one of these patterns (separated by "";"") are left out when a folder is added:"),
                                        RM.GetString("Filter files"), m_FileLayoutManager.FileFilter)
        ' InputBox gives an empty text for Cancel as well, which clears the filter only if it was empty.
        If filter = "" AndAlso m_FileLayoutManager.FileFilter <> "" Then
            If CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("Remove the file filter?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        End If
        m_FileLayoutManager.FileFilter = filter
    End Sub

#End Region

#Region "Editing"

    Private Sub mnuNewFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewFolder.Click
        m_FileLayoutManager.CreateNewDirectory()
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSelectAll.Click
        ' As with inverting, the explorer pane is meant only while it has the focus.
        If filSelect.Focused Then
            For Each item As ListViewItem In filSelect.Items
                item.Selected = True
            Next
        Else
            lvFiles.SelectAll()
        End If
    End Sub

    Private Sub mnuClearCompilation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClearCompilation.Click
        m_FileLayoutManager.Clear(DataCompilation.ReplaceDiscLabelVariables(ApplicationSettings.DataLabel))
        blnSessionImported = False
        RecalcImageSize()
    End Sub

    Private Sub tbClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbClear.Click
        mnuClearCompilation.PerformClick()
    End Sub

    Private Sub tbRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbRemove.Click
        DeleteSelection()
    End Sub

#End Region

#Region "Size"

    ''' <summary>
    ''' Shows the size of the compilation against the disc: a size chosen in the size bar menu wins,
    ''' else the inserted disc counts, else an 80 minute CD is assumed. Sizes on the bar are in MB.
    ''' </summary>
    Private Sub RecalcImageSize()
        Const MB As Single = 1024.0F * 1024.0F
        Dim compilationBytes As Long = m_FileLayoutManager.GetTotalSize()
        Dim usedBytes As Long = 0
        Dim capacityBytes As Long
        Dim hasDisc As Boolean = m_CurrentMediaInfo.MediaType <> 0 AndAlso m_CurrentMediaInfo.MediaTotalSpaceBlocks > 0

        Sizebar.AdditionalWarningText = String.Empty
        If m_ForceMedia > 0 Then
            capacityBytes = CLng(m_ForceMedia * MB)
        ElseIf hasDisc Then
            usedBytes = FormatFileSize.BlocksToDataBytes(m_CurrentMediaInfo.MediaUsedSpaceBlocks)
            capacityBytes = FormatFileSize.BlocksToDataBytes(m_CurrentMediaInfo.MediaTotalSpaceBlocks)
        Else
            capacityBytes = DiscType.CD80.SizeInBytes
            Sizebar.AdditionalWarningText = FormatTranslation("No usable disc present, assuming {0}", DiscType.CD80.Description)
        End If

        Sizebar.OverDiscValue = capacityBytes / MB
        Sizebar.OnDiscValue = usedBytes / MB
        Sizebar.BarValue = compilationBytes / MB
        ' The scale leaves room past the end of the disc, or past the compilation when it is larger.
        Sizebar.MaxValue = Math.Max(capacityBytes, usedBytes + compilationBytes) * 1.1F / MB
        Sizebar.UpdateSizeBar()

        DisplayCurrentMediaType(m_CurrentMediaInfo.MediaType)
        sbrISOFormat.Text = FileSystemDialog.GetFileSystemName(m_FileLayoutManager.DataImage.FileSystemType)
        sbrEstimated.Text = FormatTranslation("Estimated size: {0}", FormatFileSize.Format(compilationBytes))
        Dim remaining As Long = capacityBytes - usedBytes - compilationBytes
        If remaining >= 0 Then
            sbrRemaining.Text = FormatTranslation("Remaining: {0}", FormatFileSize.Format(remaining))
        Else
            sbrRemaining.Text = FormatTranslation("Remaining: {0}", "-" & FormatFileSize.Format(-remaining))
        End If

        ' The size bar menu shows which size counts.
        Dim sizes As New Dictionary(Of MenuItem, Single) From {
            {cmnuSizebarAutoDetect, 0}, {cmnuSizebarCD21, 184.6F}, {cmnuSizebarCD63, 553.7F}, {cmnuSizebarCD74, 650.3F},
            {cmnuSizebarCD80, 703.1F}, {cmnuSizebarCD90, 791}, {cmnuSizebarDVD5, 4474}, {cmnuSizebarDVD9, 8140},
            {cmnuSizebarHDDVDSingle, 14305}, {cmnuSizebarHDDVDDual, 28610}, {cmnuSizebarBDSingle, 23842}, {cmnuSizebarBDDual, 47684}}
        For Each pair As KeyValuePair(Of MenuItem, Single) In sizes
            pair.Key.Checked = (pair.Value = m_ForceMedia)
        Next
    End Sub

#End Region

#Region "Sessions"

    ''' <summary>
    ''' With an empty layout and a disc that can take another session, the last session of the disc is
    ''' shown in the layout, so the next burn adds to it. Nothing is done while burning has turned the
    ''' automatic import off.
    ''' </summary>
    Private Sub AutoImportSession()
        If Not m_InitDone OrElse Not m_AutoImportEnabled OrElse mDevice Is Nothing Then Exit Sub
        If blnSessionImported OrElse Not m_FileLayoutManager.IsEmpty Then Exit Sub
        Try
            If mDevice.DiscInfo.Status <> STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Incomplete Then Exit Sub
            Dim sessions As Integer = mDevice.DiscInfo.Sessions.Count
            If sessions = 0 Then Exit Sub
            m_FileLayoutManager.ImportFromDisc(mDevice, CShort(sessions))
            blnSessionImported = m_FileLayoutManager.DataImage.IsImported
        Catch ex As System.Runtime.InteropServices.COMException
            ' A disc that cannot be read is left alone; the user may still import by hand.
        End Try
        RecalcImageSize()
    End Sub

#End Region

#Region "Open and save"

    ''' <summary>
    ''' Opens a .dxp file in place of the present layout and tells the user of files that are gone.
    ''' </summary>
    Private Sub LoadCompilation(ByVal fileName As String)
        If String.IsNullOrEmpty(fileName) Then Exit Sub
        Dim missing() As String
        Try
            missing = m_FileLayoutManager.LoadLayout(fileName)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse
                                   TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException
            CDBurnerXP.Forms.MessageBox.Show(MsgBoxOwner, RM.GetString("The compilation could not be opened.") & Environment.NewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        blnSessionImported = False
        OpenLayoutDialog.FileName = fileName

        If missing.Length > 0 Then
            CDBurnerXP.Forms.MessageBox.Show(MsgBoxOwner, RM.GetString("These files of the compilation could not be found and were left out:") & Environment.NewLine & Environment.NewLine & String.Join(Environment.NewLine, missing),
                                             Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If UpdateCompilationAfterLoad OrElse ApplicationSettings.DataUpdateAutomatically Then
            m_FileLayoutManager.UpdateDataLayout()
        End If
        RecalcImageSize()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpen.Click
        OpenLayoutDialog.Filter = RM.GetString("Data compilation") & " (*.dxp)|*.dxp|" & RM.GetString("All files") & "|*.*"
        OpenLayoutDialog.InitialDirectory = LayoutFolder()
        If OpenLayoutDialog.ShowDialog(Me) = DialogResult.OK Then
            Settings.SetValue("Paths", "DataLayout", Path.GetDirectoryName(OpenLayoutDialog.FileName))
            LoadCompilation(OpenLayoutDialog.FileName)
        End If
    End Sub

    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSave.Click
        If m_FileLayoutManager.FileName = "" Then
            mnuSaveAs.PerformClick()
        Else
            SaveCompilation(m_FileLayoutManager.FileName)
        End If
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSaveAs.Click
        m_SaveLayoutDialog.Filter = RM.GetString("Data compilation") & " (*.dxp)|*.dxp"
        m_SaveLayoutDialog.Title = RM.GetString("Save Layout As...")
        m_SaveLayoutDialog.InitialDirectory = LayoutFolder()
        If m_FileLayoutManager.FileName <> "" Then
            m_SaveLayoutDialog.FileName = Path.GetFileName(m_FileLayoutManager.FileName)
        Else
            m_SaveLayoutDialog.FileName = m_FileLayoutManager.LayoutName & ".dxp"
        End If
        If m_SaveLayoutDialog.ShowDialog(Me) = DialogResult.OK Then
            Settings.SetValue("Paths", "DataLayout", Path.GetDirectoryName(m_SaveLayoutDialog.FileName))
            SaveCompilation(m_SaveLayoutDialog.FileName)
        End If
    End Sub

    Private Sub SaveCompilation(ByVal fileName As String)
        Try
            m_FileLayoutManager.SaveLayout(fileName)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            CDBurnerXP.Forms.MessageBox.Show(MsgBoxOwner, RM.GetString("The compilation could not be saved.") & Environment.NewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the disc image the burner would burn into an .iso file.
    ''' </summary>
    Private Sub mnuSaveISO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSaveISO.Click
        Using dlg As New SaveFileDialog
            dlg.Filter = RM.GetString("ISO image") & " (*.iso)|*.iso"
            dlg.DefaultExt = "iso"
            dlg.FileName = m_FileLayoutManager.LayoutName & ".iso"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Cursor = Cursors.WaitCursor
            Try
                Using target As New FileStream(dlg.FileName, FileMode.Create)
                    m_FileLayoutManager.DataImage.WriteImage(target)
                End Using
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is System.Runtime.InteropServices.COMException
                CDBurnerXP.Forms.MessageBox.Show(MsgBoxOwner, ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor = Cursors.Default
            End Try
        End Using
    End Sub

#Region "Printing"

    Private Sub mnuPrintCover_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrintCover.Click
        ' The cover is a 12 cm square for a disc case: the disc name, then the entries of the disc root.
        Dim lines As List(Of String) = m_FileLayoutManager.DataImage.Files.Select(Function(f) If(TypeOf f Is CDBurnerXP.FileSystems.IDataFolder, f.Name & "\", f.Name)).ToList()
        PagePrinter.Print(Me, m_FileLayoutManager.LayoutName, Sub(pe As Printing.PrintPageEventArgs)
                       Dim box As New Rectangle(pe.MarginBounds.Left, pe.MarginBounds.Top, 472, 472)
                       pe.Graphics.DrawRectangle(Pens.Black, box)
                       Using title As New Font(Me.Font.FontFamily, 14, FontStyle.Bold), text As New Font(Me.Font.FontFamily, 8)
                           pe.Graphics.DrawString(m_FileLayoutManager.LayoutName, title, Brushes.Black, box.Left + 10, box.Top + 10)
                           Dim y As Single = box.Top + 45
                           For Each line As String In lines
                               If y + text.GetHeight(pe.Graphics) > box.Bottom - 10 Then Exit For
                               pe.Graphics.DrawString(line, text, Brushes.Black, box.Left + 10, y)
                               y += text.GetHeight(pe.Graphics)
                           Next
                       End Using
                       pe.HasMorePages = False
                   End Sub, , False)
    End Sub

    Private Sub mnuPrintThumbs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrintThumbs.Click
        ' Every picture of the compilation, four in a row, with its name below.
        Dim pictures As New List(Of String)
        CollectPictures(m_FileLayoutManager.DataImage, pictures)
        Dim index As Integer = 0
        PagePrinter.Print(Me, m_FileLayoutManager.LayoutName, Sub(pe As Printing.PrintPageEventArgs)
                       Const Cell As Integer = 180
                       Dim area As Rectangle = pe.MarginBounds
                       Dim perRow As Integer = Math.Max(1, area.Width \ Cell)
                       Dim y As Integer = area.Top
                       Do While index < pictures.Count AndAlso y + Cell <= area.Bottom
                           For column As Integer = 0 To perRow - 1
                               If index >= pictures.Count Then Exit For
                               Dim x As Integer = area.Left + column * Cell
                               Try
                                   Using picture As Image = Image.FromFile(pictures(index))
                                       Dim scale As Single = Math.Min((Cell - 20) / picture.Width, (Cell - 40) / picture.Height)
                                       pe.Graphics.DrawImage(picture, x + 10, y + 5, picture.Width * scale, picture.Height * scale)
                                   End Using
                               Catch ex As Exception When TypeOf ex Is OutOfMemoryException OrElse TypeOf ex Is IOException
                                   ' A file that is no picture after all leaves its cell empty.
                               End Try
                               pe.Graphics.DrawString(Path.GetFileName(pictures(index)), Me.Font, Brushes.Black, New RectangleF(x, y + Cell - 30, Cell, 30))
                               index += 1
                           Next
                           y += Cell
                       Loop
                       pe.HasMorePages = index < pictures.Count
                   End Sub, Sub() index = 0, False)
    End Sub

    Private Shared Sub CollectPictures(ByVal folder As CDBurnerXP.FileSystems.IDataFolder, ByVal pictures As List(Of String))
        For Each item As CDBurnerXP.FileSystems.IDataFile In folder.Files
            If TypeOf item Is CDBurnerXP.FileSystems.IDataFolder Then
                CollectPictures(DirectCast(item, CDBurnerXP.FileSystems.IDataFolder), pictures)
            ElseIf item.Path <> "" AndAlso {".jpg", ".jpeg", ".png", ".bmp", ".gif"}.Contains(Path.GetExtension(item.Path).ToLowerInvariant()) Then
                pictures.Add(item.Path)
            End If
        Next
    End Sub

#End Region

    Private Sub mnuConvertISO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuConvertISO.Click
        Using dlg As New frmCDDVDConvertISO
            dlg.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The folder of the last compilation opened or saved, else the documents folder.
    ''' </summary>
    Private Shared Function LayoutFolder() As String
        Dim folder As String = CStr(Settings.GetValue("Paths", "DataLayout", ""))
        If Directory.Exists(folder) Then Return folder
        Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    End Function

#End Region

#Region "Disc settings"

    Private Sub mnuSetLabels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSetLabels.Click
        Using dlg As New frmCDDVDLabel(m_FileLayoutManager)
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuBootOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBootOptions.Click
        Using dlg As New frmCDDVDBootOptions(m_FileLayoutManager)
            dlg.ShowDialog(Me)
        End Using
        ' The dialog puts a new boot image in place before it checks the file, so a refused file leaves
        ' one without a file behind; such a disc is not bootable.
        Dim boot As IBootImage = m_FileLayoutManager.DataImage.BootImage
        If boot IsNot Nothing AndAlso String.IsNullOrEmpty(boot.FileName) Then m_FileLayoutManager.DataImage.BootImage = Nothing
        ' Turning the boot image off does not mark the layout changed in the dialog, so the root icon
        ' and the size are brought up to date here.
        m_FileLayoutManager.UpdateRootIcon()
        RecalcImageSize()
    End Sub

#End Region

#Region "Window"

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClose.Click
        Close()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        m_ExitApplicationAfterClose = True
        ' The program ends with its main window, which closes this one first. The tray menu's Close
        ' is the main window's way to end even with "Exit to notify panel" on.
        If TypeOf MdiParent Is mdiMain Then
            DirectCast(MdiParent, mdiMain).cmnuClose.PerformClick()
        Else
            Close()
        End If
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOptions.Click
        Using dlg As New frmOptions
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAbout.Click
        Using dlg As New frmAbout
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWeb.Click
        Using dlg As New frmWeb
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuHelpOnLine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpOnLine.Click
        Try
            Process.Start("http://www.help-portal.example/help/")
        Catch
            ' Without a browser there is nothing to show.
        End Try
    End Sub

    Private Sub mnuCheckVersion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCheckVersion.Click
        CDBurnerXP.Net.AutoUpdate.CheckUpdateOnWebsite()
    End Sub

    ''' <summary>
    ''' Shows a dialog through the main window, which hides itself meanwhile and gives the dialog the
    ''' taskbar. The main window disposes the dialog.
    ''' </summary>
    Private Sub SwitchToWindow(ByVal form As Form)
        Dim main As mdiMain = TryCast(MdiParent, mdiMain)
        If main IsNot Nothing Then
            main.SwitchToWindow(form, main)
        Else
            form.ShowDialog(Me)
        End If
    End Sub

#End Region

#Region "Disc and recorder"

    Private Sub mnuWriteDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWriteDisc.Click
        Using dlgBurn As New frmCDDVDBurn(m_FileLayoutManager, mDevice)
            dlgBurn.NumberOfCopies = Convert.ToInt32(tbNumCopies.NumericUpDown.Value)
            SwitchToWindow(dlgBurn)
        End Using
        ' The burn may have changed the disc, so its figures are read again.
        RefreshMediaInfo()
        RecalcImageSize()
    End Sub

    Private Sub tbBurn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbBurn.Click
        mnuWriteDisc.PerformClick()
    End Sub

    Private Sub mnuEraseDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEraseDisc.Click
        Using dlg As New frmEraseDisc(mDevice, m_FileLayoutManager, blnSessionImported)
            dlg.ShowDialog(Me)
        End Using
        If m_FileLayoutManager.IsEmpty Then blnSessionImported = False
        RefreshMediaInfo()
        RecalcImageSize()
    End Sub

    Private Sub tbErase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbErase.Click
        mnuEraseDisc.PerformClick()
    End Sub

#End Region

End Class
