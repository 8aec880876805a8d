Imports CDBurnerXP.Burning
Imports CDBurnerXP.FileSystems

Namespace Forms

    ''' <summary>
    ''' Spreads a data compilation over several discs of a chosen size: the files are taken in layout order
    ''' and each disc is filled before the next is begun, keeping the folders they are in.
    ''' </summary>
    Public Class SplitDiscDialog
        Inherits BaseForm

        Private ReadOnly lblSize As New Label()
        Private ReadOnly cboSize As New ComboBox()
        Private ReadOnly lblResult As New Label()
        Private ReadOnly cmdOk As New Button()
        Private ReadOnly cmdCancel As New Button()
        ''' <summary>
        ''' Stays Nothing until a successful OK, when cmdOk_Click fills it with a fresh split that
        ''' ResultDataImages hands out.
        ''' </summary>
        Private m_Images As GenericDataBurner()

        Public Sub New()
            MyBase.New()
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(400, 130)

            lblSize.SetBounds(12, 15, 100, 20)
            cboSize.SetBounds(120, 12, 268, 21)
            cboSize.DropDownStyle = ComboBoxStyle.DropDownList
            lblResult.SetBounds(12, 48, 376, 36)
            cmdOk.SetBounds(232, 95, 75, 25)
            cmdCancel.SetBounds(313, 95, 75, 25)
            ' Cancel closes the dialog through its own DialogResult. OK has none, so cmdOk_Click
            ' decides whether the dialog closes.
            cmdCancel.DialogResult = DialogResult.Cancel
            Me.Controls.AddRange(New Control() {lblSize, cboSize, lblResult, cmdOk, cmdCancel})
            Me.AcceptButton = cmdOk
            Me.CancelButton = cmdCancel

            For Each size As DiscType In New DiscType() {DiscType.CD74, DiscType.CD80, DiscType.CD90, DiscType.DVD, DiscType.DVDDL, DiscType.BD, DiscType.BDDL}
                cboSize.Items.Add(New TaggedComboBoxItem(size.Description, size))
            Next
            ' Index 1 picks CD80, the second size added. The handler is attached only after this
            ' line, so the default does not run Split before DataCompilation is set; OnLoad shows
            ' the first result instead.
            cboSize.SelectedIndex = 1
            AddHandler cboSize.SelectedIndexChanged, Sub(s, e) ShowResult()
            AddHandler cmdOk.Click, AddressOf cmdOk_Click
        End Sub

        ''' <summary>
        ''' The compilation to spread.
        ''' </summary>
        Public Property DataCompilation As DataCompilation

        ''' <summary>
        ''' One image per disc after OK; Nothing before.
        ''' </summary>
        Public ReadOnly Property ResultDataImages As GenericDataBurner()
            Get
                Return m_Images
            End Get
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Me.Text = RM.GetString("Disc spanning")
            lblSize.Text = RM.GetString("Disc size:")
            cmdOk.Text = RM.GetString("OK")
            cmdCancel.Text = RM.GetString("Cancel")
            ShowResult()
        End Sub

        Private ReadOnly Property DiscSize As Long
            Get
                ' Reads the DiscType back from the selected entry's Tag. The drop-down list style
                ' and the default index keep an item selected, so SelectedItem is not Nothing
                ' here.
                Return DirectCast(DirectCast(cboSize.SelectedItem, TaggedComboBoxItem).Tag, DiscType).SizeInBytes
            End Get
        End Property

        Private Sub ShowResult()
            ' Runs a full trial split on each size change, so the count shown is the one OK will
            ' produce.
            Dim images As GenericDataBurner() = Split(DiscSize)
            If images Is Nothing Then
                lblResult.Text = RM.GetString("A file of the compilation is larger than one disc of this size.")
                cmdOk.Enabled = False
            Else
                lblResult.Text = FormatTranslation("The compilation needs {0} discs.", images.Length)
                ' An empty compilation gives zero discs, and OK stays disabled.
                cmdOk.Enabled = images.Length > 0
            End If
        End Sub

        Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' Splits again instead of reusing the preview, and closes only when every entry fits.
            m_Images = Split(DiscSize)
            If m_Images IsNot Nothing Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End Sub

        ''' <summary>
        ''' Makes the disc images, or Nothing when a file does not fit on one disc. One sector per folder and
        ''' one for the root are reckoned for the directory records.
        ''' </summary>
        Private Function Split(ByVal discSize As Long) As GenericDataBurner()
            Dim source As GenericDataBurner = DataCompilation.Image
            Dim images As New List(Of GenericDataBurner)
            Dim used As Long = 0
            Dim current As GenericDataBurner = Nothing
            Dim folders As Dictionary(Of String, DataFolder) = Nothing

            For Each entry In Flatten(source, "")
                Dim file As DataFile = TryCast(entry.Value, DataFile)
                ' Files take whole 2048-byte sectors: 5000 bytes rounds up to 3 sectors, which is
                ' 6144 bytes. Empty-folder entries take no file space.
                Dim size As Long = If(file Is Nothing, 0, ((file.Size + 2047) \ 2048) * 2048)
                ' Counts one sector for each folder level in the entry's path, so "Music\Rock"
                ' costs 4096.
                Dim folderCost As Long = 2048 * entry.Key.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries).Length
                ' If an entry would not fit even on an empty disc, together with its whole folder
                ' chain and the root sector, the whole split fails.
                If size + folderCost + 2048 > discSize Then Return Nothing
                ' Starts a new disc when none exists yet, or when the entry plus the folders it
                ' still needs on this disc would pass the size. A disc may be filled exactly.
                If current Is Nothing OrElse used + size + NewFolderCost(folders, entry.Key) > discSize Then
                    current = NewImage(source, images.Count + 1)
                    images.Add(current)
                    folders = New Dictionary(Of String, DataFolder)(StringComparer.OrdinalIgnoreCase)
                    ' The root directory's sector is counted up front.
                    used = 2048
                End If
                ' The folder cost is taken again against the current disc's folders, before
                ' GetFolder registers them. After a new disc this is the whole chain. Because
                ' GetFolder then registers those folders, the next file in the same folder adds no
                ' folder cost.
                used += size + NewFolderCost(folders, entry.Key)
                Dim target As List(Of IDataFile) = GetFolder(current, folders, entry.Key)
                If file IsNot Nothing Then
                    ' A new DataFile is built from the source file's values and placed in the
                    ' disc's folder. For an empty-folder entry, only the folder chain is made.
                    target.Add(New DataFile(file.Name, file.Path, file.Size, file.Modified))
                End If
            Next

            ' With more than one disc the discs are numbered in their names.
            If images.Count > 1 Then
                For i As Integer = 0 To images.Count - 1
                    ' With three discs from "Backup", the names become "Backup_1" to "Backup_3". A
                    ' single disc keeps the name NewImage copied.
                    images(i).Name = String.Format("{0}_{1}", source.Name, i + 1)
                Next
            End If
            Return images.ToArray()
        End Function

        ''' <summary>
        ''' Every file with the layout path of its folder, and every empty folder with its own path.
        ''' </summary>
        Private Shared Iterator Function Flatten(ByVal folder As IDataFolder, ByVal folderPath As String) As IEnumerable(Of KeyValuePair(Of String, IDataFile))
            ' Records whether the folder had any items, so that an empty folder still yields an
            ' entry and is recreated on a disc.
            Dim any As Boolean = False
            For Each item As IDataFile In folder.Files
                any = True
                If TypeOf item Is IDataFolder Then
                    ' Paths are relative to the root, use backslashes and have no leading
                    ' separator; the root itself is "".
                    Dim subPath As String = If(folderPath = "", item.Name, folderPath & "\" & item.Name)
                    For Each inner In Flatten(DirectCast(item, IDataFolder), subPath)
                        Yield inner
                    Next
                Else
                    Yield New KeyValuePair(Of String, IDataFile)(folderPath, item)
                End If
            Next
            ' An empty root yields nothing, so an empty compilation splits into zero discs.
            If Not any AndAlso folderPath <> "" Then Yield New KeyValuePair(Of String, IDataFile)(folderPath, folder)
        End Function

        Private Shared Function NewFolderCost(ByVal folders As Dictionary(Of String, DataFolder), ByVal folderPath As String) As Long
            ' The root costs nothing here, since its sector is already counted in used.
            If folderPath = "" Then Return 0
            Dim cost As Long = 0
            Dim path As String = ""
            For Each part As String In folderPath.Split("\"c)
                path = If(path = "", part, path & "\" & part)
                ' Before the first disc, folders is Nothing, so every level is counted. With "A"
                ' already on the disc, "A\B" costs only 2048.
                If folders Is Nothing OrElse Not folders.ContainsKey(path) Then cost += 2048
            Next
            Return cost
        End Function

        ''' <summary>
        ''' Walks the path one level at a time. It creates each missing DataFolder inside its parent
        ''' and records every prefix, so later entries in the same folder reuse it. Keys ignore
        ''' case, so "Music" and "music" become one folder on a disc.
        ''' </summary>
        Private Shared Function GetFolder(ByVal image As GenericDataBurner, ByVal folders As Dictionary(Of String, DataFolder), ByVal folderPath As String) As List(Of IDataFile)
            Dim items As List(Of IDataFile) = image.Items
            If folderPath = "" Then Return items
            Dim path As String = ""
            For Each part As String In folderPath.Split("\"c)
                path = If(path = "", part, path & "\" & part)
                Dim folder As DataFolder = Nothing
                If Not folders.TryGetValue(path, folder) Then
                    folder = New DataFolder(part)
                    items.Add(folder)
                    folders(path) = folder
                End If
                items = folder.Items
            Next
            Return items
        End Function

        ''' <summary>
        ''' Each disc takes the compilation's name, publisher, application name and file system
        ''' settings. Split renames the discs when there is more than one.
        ''' </summary>
        Private Shared Function NewImage(ByVal source As GenericDataBurner, ByVal number As Integer) As GenericDataBurner
            Dim image As New GenericDataBurner()
            image.Name = source.Name
            image.PublisherName = source.PublisherName
            image.ApplicationName = source.ApplicationName
            image.SetFileSystemType(source.FileSystemType)
            image.FileSystemVersion = source.FileSystemVersion
            ' Only the first disc starts a computer.
            If number = 1 Then image.BootImage = source.BootImage
            Return image
        End Function
    End Class

End Namespace
