Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports CDBurnerXP.Burning
Imports CDBurnerXP.FileSystems
Imports RocketDivision.StarBurnX

Namespace Controls

    ''' <summary>
    ''' The layout of a data disc: a tree of folders and files of this machine under the root, which is the
    ''' burner (DataImage) itself. It fills and serves a folder tree and a file list, adds what is dropped,
    ''' pasted or queued, renames, removes, and saves and loads the layout as a .dxp file.
    ''' </summary>
    Public Class FileLayoutManager
        Inherits LayoutManager

        Public Enum UIText
            NewFolder
            ErrrDirNames1
            ErrrDirNames2
            ErrrDirNames3
            File
            Folder
            lvFilesHeaderName
            lvFilesHeaderSize
            lvFilesHeaderDate
            lvFilesHeaderType
            CacheFiles
            FilesPaneLabel
        End Enum

        ''' <summary>
        ''' Returns True when it took care of the file itself, so the file is not added.
        ''' </summary>
        Public Delegate Function SpecialFileHandlerDelegate(ByVal path As String) As Boolean

        Private Shared ReadOnly s_Texts As New Dictionary(Of UIText, String) From {
            {UIText.NewFolder, "New folder"},
            {UIText.ErrrDirNames1, "File or directory names can not be blank."},
            {UIText.ErrrDirNames2, "The entry contains invalid characters and cannot be renamed."},
            {UIText.ErrrDirNames3, "The entry could not be renamed, because an entry with the same name already exists."},
            {UIText.File, "File"},
            {UIText.Folder, "Folder"},
            {UIText.lvFilesHeaderName, "Name"},
            {UIText.lvFilesHeaderSize, "Size"},
            {UIText.lvFilesHeaderDate, "Date"},
            {UIText.lvFilesHeaderType, "Type"},
            {UIText.CacheFiles, "Caching {0}"},
            {UIText.FilesPaneLabel, "Drag and drop files here or use the ""Add"" button to add files to the compilation."}}

        ''' <summary>
        ''' The translated texts of the layout; the program sets them at start.
        ''' </summary>
        Public Shared Property Translation(ByVal key As UIText) As String
            Get
                Return s_Texts(key)
            End Get
            Set(ByVal value As String)
                s_Texts(key) = value
            End Set
        End Property

        ''' <summary>
        ''' When set, files added from removable media or a disc are first copied to the removable media cache,
        ''' so the medium may be taken out before burning.
        ''' </summary>
        Public Shared Property CacheFilesAutomatically As Boolean

        ''' <summary>
        ''' Characters a name on the disc cannot hold.
        ''' </summary>
        Private Shared ReadOnly s_InvalidNameChars() As Char = {"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c}

        Private ReadOnly m_DataImage As New GenericDataBurner()
        Private WithEvents m_ListView As ManagedFileListView
        Private WithEvents m_TreeView As ManagedDirectoryTreeView
        Private m_FileName As String = ""
        Private m_Updating As Boolean
        Private m_FilterPatterns() As String = {}

        Public Sub New()
            MyBase.New()
        End Sub

        Public Shared ReadOnly Property FileIcons As ImageList
            Get
                Return Global.CDBurnerXP.Controls.FileIcons.Images
            End Get
        End Property

        Public Shared Function HasClipboardData() As Boolean
            Return CDBurnerXP.IO.SafeClipboard.IsDataPresent(DataFormats.FileDrop)
        End Function

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property DataImage As GenericDataBurner
            Get
                Return m_DataImage
            End Get
        End Property

        Public Property SpecialFileHandler As SpecialFileHandlerDelegate

        Public Property ListView As ManagedFileListView
            Get
                Return m_ListView
            End Get
            Set(ByVal value As ManagedFileListView)
                m_ListView = value
                If value IsNot Nothing Then value.Manager = Me
                RefreshViews()
            End Set
        End Property

        Public Property TreeView As ManagedDirectoryTreeView
            Get
                Return m_TreeView
            End Get
            Set(ByVal value As ManagedDirectoryTreeView)
                m_TreeView = value
                If value IsNot Nothing Then value.Manager = Me
                RefreshViews()
            End Set
        End Property

        ''' <summary>
        ''' The disc name; the root of the tree shows it.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property LayoutName As String
            Get
                Return m_DataImage.Name
            End Get
            Set(ByVal value As String)
                If value = m_DataImage.Name Then Exit Property
                m_DataImage.Name = value
                RefreshViews()
                OnCompilationChanged(True, False)
            End Set
        End Property

        ''' <summary>
        ''' The .dxp file the layout was last saved to or loaded from; empty for a new layout.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property FileName As String
            Get
                Return m_FileName
            End Get
        End Property

        ''' <summary>
        ''' Name patterns such as "*.tmp;Thumbs.db", separated by ';': entries matching one are left out when a
        ''' folder is added. The filter is kept in the settings.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property FileFilter As String
            Get
                Return CStr(Settings.GetValue("Data", "FileFilter", ""))
            End Get
            Set(ByVal value As String)
                Settings.SetValue("Data", "FileFilter", If(value, ""))
            End Set
        End Property

        Private Function IsFiltered(ByVal name As String, ByVal patterns() As String) As Boolean
            For Each pattern As String In patterns
                If LCase(name) Like LCase(pattern) Then Return True
            Next
            Return False
        End Function

        Public Overrides ReadOnly Property IsEmpty As Boolean
            Get
                Return m_DataImage.Items.Count = 0
            End Get
        End Property

#Region "Counting"

        Public Overrides Function GetFileCount() As Integer
            Return CountEntries(m_DataImage, False)
        End Function

        Public Function GetFolderCount() As Integer
            Return CountEntries(m_DataImage, True)
        End Function

        Private Shared Function CountEntries(ByVal folder As IDataFolder, ByVal folders As Boolean) As Integer
            Dim count As Integer = 0
            For Each item As IDataFile In folder.Files
                If TypeOf item Is IDataFolder Then
                    If folders Then count += 1
                    count += CountEntries(DirectCast(item, IDataFolder), folders)
                ElseIf Not folders Then
                    count += 1
                End If
            Next
            Return count
        End Function

        ''' <summary>
        ''' The room the layout takes on the disc: every file rounded up to whole 2048-byte sectors, plus one
        ''' sector of directory records per folder and for the root.
        ''' </summary>
        Public Function GetTotalSize() As Long
            Return SizeOf(m_DataImage) + 2048
        End Function

        Private Shared Function SizeOf(ByVal folder As IDataFolder) As Long
            Dim total As Long = 0
            For Each item As IDataFile In folder.Files
                If TypeOf item Is IDataFolder Then
                    total += 2048 + SizeOf(DirectCast(item, IDataFolder))
                ElseIf item.Path <> "" Then
                    ' Files of an imported session are on the disc already and take no new room.
                    total += ((GetSize(item) + 2047) \ 2048) * 2048
                End If
            Next
            Return total
        End Function

        Private Shared Function GetSize(ByVal item As IDataFile) As Long
            Dim file As DataFile = TryCast(item, DataFile)
            If file Is Nothing Then Return 0
            Return file.Size
        End Function

#End Region

#Region "Folders and paths"

        ''' <summary>
        ''' The entries of a folder of the layout, which may be changed.
        ''' </summary>
        Friend Function ItemsOf(ByVal folder As IDataFolder) As List(Of IDataFile)
            If folder Is m_DataImage Then Return m_DataImage.Items
            Return DirectCast(folder, DataFolder).Items
        End Function

        ''' <summary>
        ''' Finds a folder from a path such as "Music\Rock" ("" is the root). A path that no longer exists
        ''' gives the root.
        ''' </summary>
        Friend Function FindFolder(ByVal layoutPath As String) As IDataFolder
            Dim folder As IDataFolder = m_DataImage
            If String.IsNullOrEmpty(layoutPath) Then Return folder
            For Each part As String In layoutPath.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim child As IDataFolder = TryCast(FindByName(folder, part), IDataFolder)
                If child Is Nothing Then Return m_DataImage
                folder = child
            Next
            Return folder
        End Function

        Private Function FindByName(ByVal folder As IDataFolder, ByVal name As String) As IDataFile
            For Each item As IDataFile In folder.Files
                If String.Equals(item.Name, name, StringComparison.OrdinalIgnoreCase) Then Return item
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The folder whose content the list shows: the one selected in the tree, else the root.
        ''' </summary>
        Friend ReadOnly Property CurrentFolder As IDataFolder
            Get
                If m_TreeView IsNot Nothing AndAlso m_TreeView.SelectedNode IsNot Nothing Then
                    Dim folder As IDataFolder = TryCast(m_TreeView.SelectedNode.Tag, IDataFolder)
                    If folder IsNot Nothing Then Return folder
                End If
                Return m_DataImage
            End Get
        End Property

        Private Function UniqueName(ByVal folder As IDataFolder, ByVal name As String) As String
            Dim candidate As String = name
            Dim number As Integer = 2
            Do While FindByName(folder, candidate) IsNot Nothing
                candidate = String.Format("{0} ({1})", name, number)
                number += 1
            Loop
            Return candidate
        End Function

#End Region

#Region "Adding"

        ''' <summary>
        ''' Adds files and folders of this machine (folders with all their content) to a folder of the layout
        ''' given by its path ("" is the root). A name already used in that folder is replaced. Files of 4 GiB
        ''' or more are left out without a UDF file system and reported at the end by a FileTooBigException.
        ''' </summary>
        Public Sub AddFiles(ByVal paths() As String, ByVal layoutPath As String)
            AddFiles(paths, FindFolder(layoutPath))
        End Sub

        Friend Sub AddFiles(ByVal paths() As String, ByVal target As IDataFolder)
            If paths Is Nothing OrElse paths.Length = 0 Then Exit Sub
            Dim tooBig As New List(Of String)
            m_FilterPatterns = FileFilter.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) p.Trim()).Where(Function(p) p <> "").ToArray()
            For Each source As String In paths
                If String.IsNullOrEmpty(source) Then Continue For
                If SpecialFileHandler IsNot Nothing AndAlso File.Exists(source) AndAlso SpecialFileHandler.Invoke(source) Then Continue For
                AddEntry(target, source.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar), tooBig, True)
            Next
            RefreshViews()
            OnCompilationChanged(True, True)
            If tooBig.Count > 0 Then Throw New FileTooBigException(tooBig.ToArray())
        End Sub

        Private Sub AddEntry(ByVal target As IDataFolder, ByVal source As String, ByVal tooBig As List(Of String), ByVal chosen As Boolean)
            If source = "" Then source = Path.DirectorySeparatorChar
            Dim name As String = Path.GetFileName(source)
            If name = "" Then name = source.Replace(":", "").Trim(Path.DirectorySeparatorChar)
            If name = "" Then name = m_DataImage.Name
            Dim items As List(Of IDataFile) = ItemsOf(target)
            If Not chosen AndAlso IsFiltered(name, m_FilterPatterns) Then Exit Sub

            If Directory.Exists(source) Then
                Dim info As New DirectoryInfo(source)
                ' Hidden entries found inside an added folder follow the system's setting; what the user
                ' picked by name is always added.
                If Not chosen AndAlso IsHidden(info) Then Exit Sub
                ' Links to folders inside an added folder are not followed, since they may lead back up.
                If Not chosen AndAlso (info.Attributes And FileAttributes.ReparsePoint) <> 0 Then Exit Sub
                Dim folder As DataFolder = TryCast(FindByName(target, name), DataFolder)
                If folder Is Nothing Then
                    RemoveByName(target, name)
                    folder = New DataFolder(name, info.FullName)
                    items.Add(folder)
                End If
                Try
                    For Each entry As FileSystemInfo In info.GetFileSystemInfos()
                        AddEntry(folder, entry.FullName, tooBig, False)
                    Next
                Catch ex As UnauthorizedAccessException
                Catch ex As IOException
                End Try
            ElseIf File.Exists(source) Then
                Dim info As New FileInfo(source)
                If Not chosen AndAlso IsHidden(info) Then Exit Sub
                If info.Length > FileTooBigException.MaxIsoFileSize AndAlso Not HasUdf() Then
                    tooBig.Add(info.FullName)
                    Exit Sub
                End If
                Dim sourcePath As String = CacheIfRemovable(info)
                RemoveByName(target, name)
                items.Add(New DataFile(name, sourcePath, info.Length, info.LastWriteTime))
            End If
        End Sub

        Private Shared Function IsHidden(ByVal info As FileSystemInfo) As Boolean
            If CDBurnerXP.IO.PathEx.IsShowHiddenFilesEnabled Then Return False
            Return (info.Attributes And FileAttributes.Hidden) <> 0 OrElse info.Name.StartsWith(".")
        End Function

        Private Function HasUdf() As Boolean
            Return m_DataImage.FileSystemType.ToString().ToUpperInvariant().Contains("UDF")
        End Function

        ''' <summary>
        ''' Copies a file from removable media or a disc into the cache when CacheFilesAutomatically is set.
        ''' </summary>
        Private Shared Function CacheIfRemovable(ByVal info As FileInfo) As String
            If Not CacheFilesAutomatically Then Return info.FullName
            Try
                Dim drive As New System.IO.DriveInfo(Path.GetPathRoot(info.FullName))
                If drive.DriveType <> DriveType.Removable AndAlso drive.DriveType <> DriveType.CDRom Then Return info.FullName
                Dim cacheFolder As String = Path.Combine(CDBurnerXP.IO.PathEx.RemoveableMediaCache, Guid.NewGuid().ToString("N"))
                Directory.CreateDirectory(cacheFolder)
                Dim cached As String = Path.Combine(cacheFolder, info.Name)
                info.CopyTo(cached)
                Return cached
            Catch ex As ArgumentException
                Return info.FullName
            Catch ex As IOException
                Return info.FullName
            End Try
        End Function

        Private Sub RemoveByName(ByVal folder As IDataFolder, ByVal name As String)
            Dim existing As IDataFile = FindByName(folder, name)
            If existing IsNot Nothing Then ItemsOf(folder).Remove(existing)
        End Sub

        ''' <summary>
        ''' Adds the files of a drop or of the clipboard to a folder, telling the user of files too big.
        ''' </summary>
        Friend Sub AddFromUser(ByVal paths() As String, ByVal target As IDataFolder, ByVal owner As IWin32Window)
            Try
                AddFiles(paths, target)
            Catch ex As FileTooBigException
                CDBurnerXP.Forms.MessageBox.Show(owner, ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Adds the files of the clipboard to the folder shown in the list.
        ''' </summary>
        Friend Sub Paste(ByVal owner As IWin32Window)
            If Not HasClipboardData() Then Exit Sub
            AddFromUser(CType(CDBurnerXP.IO.SafeClipboard.GetData(DataFormats.FileDrop), String()), CurrentFolder, owner)
        End Sub

        Public Sub CreateNewDirectory()
            Dim parent As IDataFolder = CurrentFolder
            Dim folder As New DataFolder(UniqueName(parent, Translation(UIText.NewFolder)))
            ItemsOf(parent).Add(folder)
            RefreshViews()
            OnCompilationChanged(True, True)
            ' The new folder is opened for renaming at once, as a file manager does.
            If m_TreeView IsNot Nothing Then
                Dim node As TreeNode = m_TreeView.FindNode(folder)
                If node IsNot Nothing Then
                    node.EnsureVisible()
                    m_TreeView.SelectedNode = node
                    node.BeginEdit()
                End If
            End If
        End Sub

#End Region

#Region "Removing, renaming, moving"

        Friend Sub Remove(ByVal entries As IEnumerable(Of IDataFile))
            Dim removed As Boolean = False
            For Each entry As IDataFile In entries.ToList()
                Dim parent As IDataFolder = FindParent(m_DataImage, entry)
                If parent IsNot Nothing Then
                    ItemsOf(parent).Remove(entry)
                    removed = True
                End If
            Next
            If removed Then
                RefreshViews()
                OnCompilationChanged(True, True)
            End If
        End Sub

        Private Function FindParent(ByVal folder As IDataFolder, ByVal entry As IDataFile) As IDataFolder
            For Each item As IDataFile In folder.Files
                If item Is entry Then Return folder
                If TypeOf item Is IDataFolder Then
                    Dim found As IDataFolder = FindParent(DirectCast(item, IDataFolder), entry)
                    If found IsNot Nothing Then Return found
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Renames an entry, or the disc when the entry is the root. Returns False, after telling the user
        ''' why, for an empty name, a name with invalid characters or a name already used beside it.
        ''' </summary>
        Friend Function Rename(ByVal entry As IDataFile, ByVal newName As String, ByVal owner As IWin32Window) As Boolean
            newName = If(newName, "").Trim()
            Dim message As String = Nothing
            If newName = "" Then
                message = Translation(UIText.ErrrDirNames1)
            ElseIf newName.IndexOfAny(s_InvalidNameChars) >= 0 Then
                message = Translation(UIText.ErrrDirNames2)
            ElseIf entry IsNot m_DataImage Then
                Dim parent As IDataFolder = FindParent(m_DataImage, entry)
                Dim other As IDataFile = FindByName(parent, newName)
                If other IsNot Nothing AndAlso other IsNot entry Then message = Translation(UIText.ErrrDirNames3)
            End If
            If message IsNot Nothing Then
                CDBurnerXP.Forms.MessageBox.Show(owner, message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If entry Is m_DataImage Then
                LayoutName = newName
            ElseIf TypeOf entry Is DataFolder Then
                DirectCast(entry, DataFolder).Name = newName
            Else
                DirectCast(entry, DataFile).Name = newName
            End If
            OnCompilationChanged(True, False)
            Return True
        End Function

        ''' <summary>
        ''' Moves entries of the layout into another of its folders; a folder is never moved into itself.
        ''' </summary>
        Friend Sub Move(ByVal entries As IList, ByVal target As IDataFolder)
            Dim moved As Boolean = False
            For Each entry As IDataFile In entries
                If entry Is target OrElse (TypeOf entry Is IDataFolder AndAlso Contains(DirectCast(entry, IDataFolder), target)) Then Continue For
                Dim parent As IDataFolder = FindParent(m_DataImage, entry)
                If parent Is Nothing OrElse parent Is target Then Continue For
                ItemsOf(parent).Remove(entry)
                RemoveByName(target, entry.Name)
                ItemsOf(target).Add(entry)
                moved = True
            Next
            If moved Then
                RefreshViews()
                OnCompilationChanged(True, True)
            End If
        End Sub

        Private Shared Function Contains(ByVal folder As IDataFolder, ByVal inner As IDataFolder) As Boolean
            For Each item As IDataFile In folder.Files
                If item Is inner Then Return True
                If TypeOf item Is IDataFolder AndAlso Contains(DirectCast(item, IDataFolder), inner) Then Return True
            Next
            Return False
        End Function

#End Region

#Region "Whole layout"

        Public Sub Clear()
            Clear(m_DataImage.Name)
        End Sub

        ''' <summary>
        ''' Empties the layout and names the disc; labels, file system and boot settings stay.
        ''' </summary>
        Public Sub Clear(ByVal label As String)
            m_DataImage.Clear()
            m_DataImage.Name = label
            m_FileName = ""
            RefreshViews()
            OnCompilationChanged(False, True)
        End Sub

        Public Function GetDataCompilation() As DataCompilation
            Return New DataCompilation(m_DataImage)
        End Function

        ''' <summary>
        ''' Reads the layout's files again: sizes and dates are renewed, files gone from the disk are removed
        ''' and files new in an added folder are added.
        ''' </summary>
        Public Sub UpdateDataLayout()
            Dim tooBig As New List(Of String)
            m_FilterPatterns = FileFilter.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) p.Trim()).Where(Function(p) p <> "").ToArray()
            Dim changed As Boolean = UpdateFolder(m_DataImage, tooBig)
            RefreshViews()
            ' A layout that matched the disk keeps its saved state.
            OnCompilationChanged(IsUnsaved OrElse changed, True)
        End Sub

        Private Function UpdateFolder(ByVal folder As IDataFolder, ByVal tooBig As List(Of String)) As Boolean
            Dim changed As Boolean = False
            Dim items As List(Of IDataFile) = ItemsOf(folder)
            For Each item As IDataFile In items.ToList()
                If TypeOf item Is DataFolder Then
                    changed = UpdateFolder(DirectCast(item, IDataFolder), tooBig) OrElse changed
                ElseIf TypeOf item Is DataFile AndAlso item.Path <> "" Then
                    Dim file As DataFile = DirectCast(item, DataFile)
                    Dim info As New FileInfo(item.Path)
                    If Not info.Exists Then
                        items.Remove(item)
                        changed = True
                    ElseIf file.Size <> info.Length OrElse file.Modified <> info.LastWriteTime Then
                        file.Size = info.Length
                        file.Modified = info.LastWriteTime
                        changed = True
                    End If
                End If
            Next
            ' A folder taken from the disk also gets what was put into it since.
            Dim dataFolder As DataFolder = TryCast(folder, DataFolder)
            If dataFolder IsNot Nothing AndAlso dataFolder.Path <> "" AndAlso Directory.Exists(dataFolder.Path) Then
                Try
                    For Each entry As FileSystemInfo In New DirectoryInfo(dataFolder.Path).GetFileSystemInfos()
                        If FindByName(folder, entry.Name) Is Nothing Then
                            Dim count As Integer = items.Count
                            AddEntry(folder, entry.FullName, tooBig, False)
                            changed = changed OrElse items.Count <> count
                        End If
                    Next
                Catch ex As UnauthorizedAccessException
                Catch ex As IOException
                End Try
            End If
            Return changed
        End Function

        Public Sub UpdateRootIcon()
            If m_TreeView Is Nothing OrElse m_TreeView.Nodes.Count = 0 Then Exit Sub
            Dim key As String = If(m_DataImage.BootImage Is Nothing, "?Root", "?RootBoot")
            m_TreeView.Nodes(0).ImageKey = key
            m_TreeView.Nodes(0).SelectedImageKey = key
        End Sub

        ''' <summary>
        ''' Shows name, type, source, size and date of the entry selected in the focused view.
        ''' </summary>
        Public Sub ShowProperties()
            Dim entry As IDataFile = Nothing
            If m_TreeView IsNot Nothing AndAlso m_TreeView.Focused AndAlso m_TreeView.SelectedNode IsNot Nothing Then
                entry = TryCast(m_TreeView.SelectedNode.Tag, IDataFile)
            ElseIf m_ListView IsNot Nothing Then
                entry = TryCast(m_ListView.SelectedObject, IDataFile)
            End If
            If entry Is Nothing Then Exit Sub

            Dim text As New System.Text.StringBuilder
            text.AppendLine(entry.Name)
            text.AppendLine()
            If TypeOf entry Is IDataFolder Then
                text.AppendLine(Translation(UIText.lvFilesHeaderType) & ": " & Translation(UIText.Folder))
                text.AppendLine(Translation(UIText.lvFilesHeaderSize) & ": " & CDBurnerXP.IO.FormatFileSize.Format(SizeOf(DirectCast(entry, IDataFolder))))
            Else
                text.AppendLine(Translation(UIText.lvFilesHeaderType) & ": " & ManagedFileListView.TypeText(entry))
                text.AppendLine(Translation(UIText.lvFilesHeaderSize) & ": " & CDBurnerXP.IO.FormatFileSize.Format(GetSize(entry)))
                Dim file As DataFile = TryCast(entry, DataFile)
                If file IsNot Nothing Then text.AppendLine(Translation(UIText.lvFilesHeaderDate) & ": " & file.Modified.ToString("g"))
            End If
            If entry.Path <> "" Then text.AppendLine(entry.Path)
            Dim owner As IWin32Window = If(m_ListView IsNot Nothing, m_ListView.FindForm(), Nothing)
            CDBurnerXP.Forms.MessageBox.Show(owner, text.ToString(), entry.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>
        ''' Shows the entries of a previous session of the disc in the layout, so that the next session adds to them.
        ''' </summary>
        Public Sub ImportFromDisc(ByVal drive As Drive, ByVal session As Short)
            m_DataImage.ImportSession(drive, session)
            m_FileName = ""
            RefreshViews()
            OnCompilationChanged(False, True)
        End Sub

#End Region

#Region "Views"

        ''' <summary>
        ''' Fills the tree and the list again from the layout, keeping the open folders and the selection.
        ''' </summary>
        Friend Sub RefreshViews()
            If m_Updating Then Exit Sub
            m_Updating = True
            Try
                Dim current As IDataFolder = CurrentFolder
                If m_TreeView IsNot Nothing Then m_TreeView.Fill(m_DataImage, current)
                UpdateRootIcon()
                If m_ListView IsNot Nothing Then m_ListView.ShowFolder(CurrentFolder)
            Finally
                m_Updating = False
            End Try
        End Sub

        ''' <summary>
        ''' Opens a folder: the tree selects it and the list shows its entries.
        ''' </summary>
        Friend Sub OpenFolder(ByVal folder As IDataFolder)
            If m_TreeView IsNot Nothing Then
                Dim node As TreeNode = m_TreeView.FindNode(folder)
                If node IsNot Nothing Then
                    m_TreeView.SelectedNode = node
                    Exit Sub
                End If
            End If
            If m_ListView IsNot Nothing Then m_ListView.ShowFolder(folder)
        End Sub

        Private Sub m_TreeView_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_TreeView.AfterSelect
            If m_Updating OrElse m_ListView Is Nothing Then Exit Sub
            m_ListView.ShowFolder(CurrentFolder)
        End Sub

#End Region

#Region "Saving and loading"

        ''' <summary>
        ''' Writes the layout as XML: the labels, the file system, the boot settings and the tree with the
        ''' source of every entry.
        ''' </summary>
        Public Sub SaveLayout(ByVal fileName As String)
            Dim doc As New XmlDocument()
            Dim rootElement As XmlElement = doc.CreateElement("DataCompilation")
            doc.AppendChild(rootElement)

            Dim labels As XmlElement = doc.CreateElement("Labels")
            labels.SetAttribute("Name", m_DataImage.Name)
            labels.SetAttribute("Publisher", m_DataImage.PublisherName)
            labels.SetAttribute("Application", m_DataImage.ApplicationName)
            rootElement.AppendChild(labels)

            Dim fileSystemElement As XmlElement = doc.CreateElement("FileSystem")
            fileSystemElement.SetAttribute("Type", m_DataImage.FileSystemType.ToString())
            fileSystemElement.SetAttribute("UdfVersion", CInt(m_DataImage.FileSystemVersion).ToString())
            rootElement.AppendChild(fileSystemElement)

            Dim boot As IBootImage = m_DataImage.BootImage
            If boot IsNot Nothing Then
                Dim bootElement As XmlElement = doc.CreateElement("Boot")
                bootElement.SetAttribute("File", boot.FileName)
                bootElement.SetAttribute("Emulation", CInt(boot.Type).ToString())
                bootElement.SetAttribute("Platform", CInt(boot.SystemType).ToString())
                bootElement.SetAttribute("LoadSegment", CInt(boot.LoadSegment).ToString())
                bootElement.SetAttribute("Sectors", CInt(boot.SectorsToLoad).ToString())
                rootElement.AppendChild(bootElement)
            End If

            Dim tree As XmlElement = doc.CreateElement("Root")
            WriteFolder(doc, tree, m_DataImage)
            rootElement.AppendChild(tree)

            doc.Save(fileName)
            m_FileName = fileName
            OnCompilationChanged(False, False)
        End Sub

        Private Shared Sub WriteFolder(ByVal doc As XmlDocument, ByVal element As XmlElement, ByVal folder As IDataFolder)
            For Each item As IDataFile In folder.Files
                Dim child As XmlElement
                If TypeOf item Is IDataFolder Then
                    child = doc.CreateElement("Folder")
                    WriteFolder(doc, child, DirectCast(item, IDataFolder))
                Else
                    child = doc.CreateElement("File")
                    Dim file As DataFile = TryCast(item, DataFile)
                    If file IsNot Nothing Then
                        child.SetAttribute("Size", file.Size.ToString())
                        child.SetAttribute("Modified", file.Modified.ToString("o"))
                    End If
                End If
                child.SetAttribute("Name", item.Name)
                child.SetAttribute("Source", item.Path)
                element.AppendChild(child)
            Next
        End Sub

        ''' <summary>
        ''' Reads a layout written by SaveLayout in place of the present one. Entries whose source file is gone
        ''' are left out and returned, so that the caller can tell the user.
        ''' </summary>
        Public Function LoadLayout(ByVal fileName As String) As String()
            Dim doc As New XmlDocument()
            doc.Load(fileName)
            Dim rootElement As XmlElement = doc.DocumentElement
            If rootElement Is Nothing OrElse rootElement.Name <> "DataCompilation" Then
                Throw New InvalidDataException(fileName)
            End If

            m_DataImage.Clear()
            Dim labels As XmlElement = TryCast(rootElement.SelectSingleNode("Labels"), XmlElement)
            If labels IsNot Nothing Then
                m_DataImage.Name = labels.GetAttribute("Name")
                m_DataImage.PublisherName = labels.GetAttribute("Publisher")
                m_DataImage.ApplicationName = labels.GetAttribute("Application")
            End If

            Dim fileSystemElement As XmlElement = TryCast(rootElement.SelectSingleNode("FileSystem"), XmlElement)
            If fileSystemElement IsNot Nothing Then
                m_DataImage.SetFileSystemType(CType([Enum].Parse(GetType(GenericDataBurner.FileSystem), fileSystemElement.GetAttribute("Type")), GenericDataBurner.FileSystem))
                m_DataImage.FileSystemVersion = CType(CInt(fileSystemElement.GetAttribute("UdfVersion")), STARBURN_UDF_VERSION)
            End If

            Dim missing As New List(Of String)
            Dim bootElement As XmlElement = TryCast(rootElement.SelectSingleNode("Boot"), XmlElement)
            m_DataImage.BootImage = Nothing
            If bootElement IsNot Nothing Then
                Try
                    Dim boot As New BootImage()
                    boot.FileName = bootElement.GetAttribute("File")
                    boot.Type = CType(CInt(bootElement.GetAttribute("Emulation")), STARBURN_BOOT_IMAGE_TYPE)
                    boot.SystemType = CType(CInt(bootElement.GetAttribute("Platform")), STARBURN_PROCESSOR_ARCHITECTURE)
                    boot.LoadSegment = CInt(bootElement.GetAttribute("LoadSegment"))
                    boot.SectorsToLoad = CInt(bootElement.GetAttribute("Sectors"))
                    m_DataImage.BootImage = boot
                Catch ex As System.Runtime.InteropServices.COMException
                    ' The boot image is gone or no longer bootable; it is reported with the missing files.
                    missing.Add(bootElement.GetAttribute("File"))
                End Try
            End If

            Dim tree As XmlElement = TryCast(rootElement.SelectSingleNode("Root"), XmlElement)
            If tree IsNot Nothing Then ReadFolder(tree, m_DataImage, missing)

            m_FileName = fileName
            RefreshViews()
            OnCompilationChanged(False, True)
            Return missing.ToArray()
        End Function

        Private Sub ReadFolder(ByVal element As XmlElement, ByVal folder As IDataFolder, ByVal missing As List(Of String))
            Dim items As List(Of IDataFile) = ItemsOf(folder)
            For Each child As XmlNode In element.ChildNodes
                Dim childElement As XmlElement = TryCast(child, XmlElement)
                If childElement Is Nothing Then Continue For
                Dim source As String = childElement.GetAttribute("Source")
                If childElement.Name = "Folder" Then
                    Dim subFolder As New DataFolder(childElement.GetAttribute("Name"), source)
                    items.Add(subFolder)
                    ReadFolder(childElement, subFolder, missing)
                ElseIf childElement.Name = "File" Then
                    Dim info As New FileInfo(source)
                    If source = "" OrElse Not info.Exists Then
                        missing.Add(If(source = "", childElement.GetAttribute("Name"), source))
                    Else
                        items.Add(New DataFile(childElement.GetAttribute("Name"), source, info.Length, info.LastWriteTime))
                    End If
                End If
            Next
        End Sub

#End Region

    End Class

End Namespace
