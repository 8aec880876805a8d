Imports System.ComponentModel
Imports CDBurnerXP.FileSystems

Namespace Controls

    ''' <summary>
    ''' The file list of a data layout: the folders and files of the folder selected in the tree, with the
    ''' columns cName, cSize, cType and cDate.
    ''' </summary>
    Public Class ManagedFileListView
        Inherits ObjectListView

        ''' <summary>
        ''' The folder last passed to ShowFolder. OnDragDrop drops into it, and falls back to
        ''' Manager.CurrentFolder while it is still Nothing.
        ''' </summary>
        Private m_Folder As IDataFolder
        ''' <summary>
        ''' A child label that covers the list while the layout is empty. It forwards drags and
        ''' right clicks to the list, so the pane behaves the same whether or not the label is
        ''' shown.
        ''' </summary>
        Private ReadOnly m_EmptyLabel As New Label()

        Public Sub New()
            MyBase.New()
            ' CreateItem adds the sub-items in this same order: name, size, type, date. A column
            ' added, removed or moved here must be matched there.
            Me.Columns.Add("cName", FileLayoutManager.Translation(FileLayoutManager.UIText.lvFilesHeaderName), 250)
            Me.Columns.Add("cSize", FileLayoutManager.Translation(FileLayoutManager.UIText.lvFilesHeaderSize), 90).TextAlign = HorizontalAlignment.Right
            Me.Columns.Add("cType", FileLayoutManager.Translation(FileLayoutManager.UIText.lvFilesHeaderType), 120)
            Me.Columns.Add("cDate", FileLayoutManager.Translation(FileLayoutManager.UIText.lvFilesHeaderDate), 130)
            ' CreateItem chooses each row's icon by key from this image list.
            Me.SmallImageList = FileLayoutManager.FileIcons
            Me.LargeImageList = FileLayoutManager.FileIcons

            ' The hint for an empty compilation sits over the list until something is added.
            m_EmptyLabel.Text = FileLayoutManager.Translation(FileLayoutManager.UIText.FilesPaneLabel)
            m_EmptyLabel.TextAlign = ContentAlignment.MiddleCenter
            m_EmptyLabel.ForeColor = SystemColors.GrayText
            m_EmptyLabel.BackColor = SystemColors.Window
            ' The label lies on top of the list, so it takes the drag itself. The two handlers
            ' below pass the drag on to the list's own drag handlers.
            m_EmptyLabel.AllowDrop = True
            Me.Controls.Add(m_EmptyLabel)
            AddHandler m_EmptyLabel.DragOver, Sub(s, e) OnDragOver(e)
            AddHandler m_EmptyLabel.DragDrop, Sub(s, e) OnDragDrop(e)
            AddHandler m_EmptyLabel.MouseUp, Sub(s, e)
                                                 ' The menu is shown relative to the label, at the
                                                 ' point that was clicked. The list takes the focus
                                                 ' first, so the menu's commands act on the list.
                                                 If e.Button = MouseButtons.Right AndAlso Me.ContextMenu IsNot Nothing Then
                                                     Me.Focus()
                                                     Me.ContextMenu.Show(m_EmptyLabel, e.Location)
                                                 End If
                                             End Sub
            ' Gives the label its bounds before the first resize happens.
            PlaceEmptyLabel()
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property Manager As FileLayoutManager

        ''' <summary>
        ''' Shows the entries of a layout folder, folders first, each group by name.
        ''' </summary>
        Friend Sub ShowFolder(ByVal folder As IDataFolder)
            m_Folder = folder
            ' Folders sort with key 0 and files with key 1, then each group sorts by name without
            ' case in the current culture. For example, folder "B", file "a.txt" and folder "a"
            ' come out as "a", "B", "a.txt".
            Dim entries = folder.Files.OrderBy(Function(x) If(TypeOf x Is IDataFolder, 0, 1)).ThenBy(Function(x) x.Name, StringComparer.CurrentCultureIgnoreCase).ToList()
            ' SetObjects rebuilds every row through CreateItem and keeps the selection for entries
            ' that are still shown.
            SetObjects(entries)
            m_EmptyLabel.Text = FileLayoutManager.Translation(FileLayoutManager.UIText.FilesPaneLabel)
            ' The hint shows only when this folder has no rows and the manager reports the whole
            ' layout empty. An empty subfolder in a filled layout shows a blank list. With no
            ' manager, the hint is hidden.
            m_EmptyLabel.Visible = Me.Items.Count = 0 AndAlso Manager IsNot Nothing AndAlso Manager.IsEmpty
        End Sub

        ''' <summary>
        ''' Gives folders the translated folder text. Files get their upper-case extension before
        ''' the translated file text, so "song.mp3" gives "MP3 " plus the file text. "README" gives
        ''' the file text alone, and "a.tar.gz" uses only "GZ".
        ''' </summary>
        Friend Shared Function TypeText(ByVal entry As IDataFile) As String
            If TypeOf entry Is IDataFolder Then Return FileLayoutManager.Translation(FileLayoutManager.UIText.Folder)
            Dim ext As String = System.IO.Path.GetExtension(entry.Name).TrimStart("."c).ToUpperInvariant()
            Dim fileText As String = FileLayoutManager.Translation(FileLayoutManager.UIText.File)
            Return If(ext = "", fileText, ext & " " & fileText)
        End Function

        Protected Overrides Function CreateItem(ByVal model As Object) As ListViewItem
            Dim entry As IDataFile = DirectCast(model, IDataFile)
            Dim item As New ListViewItem(entry.Name)
            ' Entries that are not DataFile have no size or date, so those cells stay empty.
            ' Folders always leave the size cell empty.
            Dim file As DataFile = TryCast(entry, DataFile)
            If TypeOf entry Is IDataFolder Then
                item.ImageKey = "?Folder"
                item.SubItems.Add("")
            Else
                item.ImageKey = "?File"
                item.SubItems.Add(If(file Is Nothing, "", CDBurnerXP.IO.FormatFileSize.Format(file.Size)))
            End If
            item.SubItems.Add(TypeText(entry))
            ' "g" is the culture's short date with short time.
            item.SubItems.Add(If(file Is Nothing, "", file.Modified.ToString("g")))
            Return item
        End Function

        ''' <summary>
        ''' Removes the selected entries from the layout.
        ''' </summary>
        Public Sub DeleteSelection()
            ' Does nothing when there is no manager or no selection.
            If Manager Is Nothing OrElse Me.SelectedIndices.Count = 0 Then Exit Sub
            Manager.Remove(SelectedObjects.Cast(Of IDataFile)())
        End Sub

        ''' <summary>
        ''' Adds the files of the clipboard to the folder shown.
        ''' </summary>
        Public Sub Paste()
            If Manager IsNot Nothing Then Manager.Paste(Me.FindForm())
        End Sub

        Protected Overrides Sub OnAfterLabelEdit(ByVal e As LabelEditEventArgs)
            MyBase.OnAfterLabelEdit(e)
            ' Label is Nothing when the edit was cancelled or the text did not change. Then there
            ' is nothing to rename.
            If e.Label Is Nothing OrElse Manager Is Nothing Then Exit Sub
            Dim entry As IDataFile = DirectCast(Me.Items(e.Item).Tag, IDataFile)
            ' The rows are filled again after the edit, so the edit itself is always dropped.
            e.CancelEdit = True
            If Manager.Rename(entry, e.Label, Me.FindForm()) Then
                ' The rows are refilled only after this event returns, not while the list is still
                ' inside its label edit.
                Me.BeginInvoke(New MethodInvoker(AddressOf Manager.RefreshViews))
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            ' A folder opens on double-click; only files are renamed that way.
            Dim item As ListViewItem = Me.GetItemAt(e.X, e.Y)
            ' Without a manager, a folder row falls through to the base handler, which may start a
            ' rename.
            If item IsNot Nothing AndAlso TypeOf item.Tag Is IDataFolder AndAlso Manager IsNot Nothing Then
                Manager.OpenFolder(DirectCast(item.Tag, IDataFolder))
                Exit Sub
            End If
            MyBase.OnMouseDoubleClick(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Delete Then
                DeleteSelection()
                ' Backspace selects the parent node in the tree, going up one level. At a root
                ' node, which has no parent, nothing happens.
                e.Handled = True
            ElseIf e.KeyCode = Keys.Back AndAlso Manager IsNot Nothing AndAlso Manager.TreeView IsNot Nothing Then
                Dim node As TreeNode = Manager.TreeView.SelectedNode
                If node IsNot Nothing AndAlso node.Parent IsNot Nothing Then Manager.TreeView.SelectedNode = node.Parent
            End If
        End Sub

        Protected Overrides Sub OnItemDrag(ByVal e As ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            If Me.SelectedIndices.Count = 0 Then Exit Sub
            Dim data As New DataObject()
            ' The selected models travel in the layout format. DropEffect and Drop recognise that
            ' format as a move inside the layout.
            data.SetData(ManagedDirectoryTreeView.LayoutEntriesFormat, New ArrayList(SelectedObjects))
            Me.DoDragDrop(data, DragDropEffects.Move)
        End Sub

        ''' <summary>
        ''' Files of this machine are copied into the layout, entries of the layout are moved.
        ''' </summary>
        Friend Shared Function DropEffect(ByVal e As DragEventArgs) As DragDropEffects
            ' This format is checked before file drops, so data that carries both formats counts
            ' as a move.
            If e.Data.GetDataPresent(ManagedDirectoryTreeView.LayoutEntriesFormat) Then Return DragDropEffects.Move
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then Return DragDropEffects.Copy
            Return DragDropEffects.None
        End Function

        ''' <summary>
        ''' Shared and given the manager and target directly, so it depends on no list instance. It
        ''' tests the formats in the same order as DropEffect.
        ''' </summary>
        Friend Shared Sub Drop(ByVal manager As FileLayoutManager, ByVal data As IDataObject, ByVal target As IDataFolder, ByVal owner As IWin32Window)
            If data.GetDataPresent(ManagedDirectoryTreeView.LayoutEntriesFormat) Then
                manager.Move(DirectCast(data.GetData(ManagedDirectoryTreeView.LayoutEntriesFormat), IList), target)
            ElseIf data.GetDataPresent(DataFormats.FileDrop) Then
                manager.AddFromUser(CType(data.GetData(DataFormats.FileDrop), String()), target, owner)
            End If
        End Sub

        Protected Overrides Sub OnDragOver(ByVal e As DragEventArgs)
            MyBase.OnDragOver(e)
            ' The effect is worked out again on every DragOver, from the formats being dragged.
            e.Effect = DropEffect(e)
        End Sub

        Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
            MyBase.OnDragDrop(e)
            If Manager Is Nothing Then Exit Sub
            ' A drop onto a folder row goes into that folder, anywhere else into the folder shown.
            Dim target As IDataFolder = If(m_Folder, Manager.CurrentFolder)
            ' The drop point comes in screen coordinates and is turned into client coordinates to
            ' find the row under it.
            Dim item As ListViewItem = Me.GetItemAt(Me.PointToClient(New Point(e.X, e.Y)).X, Me.PointToClient(New Point(e.X, e.Y)).Y)
            If item IsNot Nothing AndAlso TypeOf item.Tag Is IDataFolder Then target = DirectCast(item.Tag, IDataFolder)
            Drop(Manager, e.Data, target, Me.FindForm())
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            PlaceEmptyLabel()
        End Sub

        Private Sub PlaceEmptyLabel()
            Dim area As Rectangle = Me.ClientRectangle
            ' The label is inset 10 pixels left and right, 30 at the top and 10 at the bottom. A
            ' 300×200 client area gives a 280×160 label at (10,30). Math.Max keeps the size at
            ' zero or more when the list is tiny, e.g. a width of 15 gives 0.
            m_EmptyLabel.Bounds = New Rectangle(area.Left + 10, area.Top + 30, Math.Max(0, area.Width - 20), Math.Max(0, area.Height - 40))
        End Sub
    End Class

End Namespace
