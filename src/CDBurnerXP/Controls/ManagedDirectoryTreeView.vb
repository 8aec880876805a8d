Imports System.ComponentModel
Imports CDBurnerXP.FileSystems

Namespace Controls

    ''' <summary>
    ''' The folder tree of a data layout. Its first node is the disc (the root); every node's Tag is the
    ''' layout folder it shows.
    ''' </summary>
    Public Class ManagedDirectoryTreeView
        Inherits TreeView

        ''' <summary>
        ''' The data format of entries dragged inside the layout.
        ''' </summary>
        Friend Const LayoutEntriesFormat As String = "CDBurnerXP.LayoutEntries"

        Public Sub New()
            MyBase.New()
            Me.ImageList = FileLayoutManager.FileIcons
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property Manager As FileLayoutManager

        <DefaultValue(False)> _
        Public Property Mirror As Boolean
            Get
                Return Me.RightToLeftLayout
            End Get
            Set(ByVal value As Boolean)
                Me.RightToLeft = If(value, RightToLeft.Yes, RightToLeft.No)
                Me.RightToLeftLayout = value
            End Set
        End Property

        ''' <summary>
        ''' The layout path of the selected folder, "" for the root.
        ''' </summary>
        Public Function GetSelectedPath() As String
            Return GetPath(Me.SelectedNode)
        End Function

        ''' <summary>
        ''' The layout path of a node, such as "Music\Rock"; "" for the root or Nothing. The node may come from a
        ''' copy of this tree, as long as the copy has the same shape.
        ''' </summary>
        Public Function GetPath(ByVal node As TreeNode) As String
            Dim parts As New List(Of String)
            Do While node IsNot Nothing AndAlso node.Parent IsNot Nothing
                parts.Insert(0, node.Text)
                node = node.Parent
            Loop
            Return String.Join("\", parts.ToArray())
        End Function

        ''' <summary>
        ''' Removes the selected folder from the layout; the root stays.
        ''' </summary>
        Public Sub DeleteSelection()
            If Manager Is Nothing OrElse Me.SelectedNode Is Nothing OrElse Me.SelectedNode.Parent Is Nothing Then Exit Sub
            Manager.Remove(New IDataFile() {DirectCast(Me.SelectedNode.Tag, IDataFile)})
        End Sub

        Friend Function FindNode(ByVal folder As IDataFolder) As TreeNode
            Return FindNode(Me.Nodes, folder)
        End Function

        Private Function FindNode(ByVal nodes As TreeNodeCollection, ByVal folder As IDataFolder) As TreeNode
            For Each node As TreeNode In nodes
                If node.Tag Is folder Then Return node
                Dim found As TreeNode = FindNode(node.Nodes, folder)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Builds the tree again from the layout, keeping open folders open and selecting a folder.
        ''' </summary>
        Friend Sub Fill(ByVal root As IDataFolder, ByVal selected As IDataFolder)
            Dim expanded As New HashSet(Of Object)
            CollectExpanded(Me.Nodes, expanded)
            Me.BeginUpdate()
            Me.Nodes.Clear()
            Dim rootNode As New TreeNode(root.Name)
            rootNode.Tag = root
            rootNode.ImageKey = "?Root"
            rootNode.SelectedImageKey = "?Root"
            AddFolders(rootNode, root, expanded)
            Me.Nodes.Add(rootNode)
            rootNode.Expand()
            Dim node As TreeNode = FindNode(selected)
            Me.SelectedNode = If(node, rootNode)
            Me.EndUpdate()
        End Sub

        Private Sub CollectExpanded(ByVal nodes As TreeNodeCollection, ByVal expanded As HashSet(Of Object))
            For Each node As TreeNode In nodes
                If node.IsExpanded Then expanded.Add(node.Tag)
                CollectExpanded(node.Nodes, expanded)
            Next
        End Sub

        Private Sub AddFolders(ByVal parent As TreeNode, ByVal folder As IDataFolder, ByVal expanded As HashSet(Of Object))
            For Each item As IDataFile In folder.Files.OrderBy(Function(x) x.Name, StringComparer.CurrentCultureIgnoreCase)
                Dim subFolder As IDataFolder = TryCast(item, IDataFolder)
                If subFolder Is Nothing Then Continue For
                Dim node As New TreeNode(subFolder.Name)
                node.Tag = subFolder
                node.ImageKey = "?Folder"
                node.SelectedImageKey = "?FolderOpen"
                AddFolders(node, subFolder, expanded)
                parent.Nodes.Add(node)
                If expanded.Contains(subFolder) Then node.Expand()
            Next
        End Sub

        Protected Overrides Sub OnAfterLabelEdit(ByVal e As NodeLabelEditEventArgs)
            MyBase.OnAfterLabelEdit(e)
            ' A label of Nothing means the edit was left without a change.
            If e.Label Is Nothing OrElse Manager Is Nothing Then Exit Sub
            If Manager.Rename(DirectCast(e.Node.Tag, IDataFile), e.Label, Me.FindForm()) Then
                ' The list may show the renamed folder too; it is filled again once the edit is over.
                e.CancelEdit = True
                Me.BeginInvoke(New MethodInvoker(AddressOf Manager.RefreshViews))
            Else
                e.CancelEdit = True
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Delete Then
                DeleteSelection()
                e.Handled = True
            ElseIf e.KeyCode = Keys.F2 AndAlso Me.SelectedNode IsNot Nothing Then
                Me.SelectedNode.BeginEdit()
            End If
        End Sub

        Protected Overrides Sub OnItemDrag(ByVal e As ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            Dim node As TreeNode = TryCast(e.Item, TreeNode)
            If node Is Nothing OrElse node.Parent Is Nothing Then Exit Sub
            Dim data As New DataObject()
            data.SetData(LayoutEntriesFormat, New ArrayList From {node.Tag})
            Me.DoDragDrop(data, DragDropEffects.Move)
        End Sub

        Private Function FolderAt(ByVal screenX As Integer, ByVal screenY As Integer) As IDataFolder
            Dim node As TreeNode = Me.GetNodeAt(Me.PointToClient(New Point(screenX, screenY)))
            If node Is Nothing Then
                If Me.Nodes.Count = 0 Then Return Nothing
                node = Me.Nodes(0)
            End If
            Return TryCast(node.Tag, IDataFolder)
        End Function

        Protected Overrides Sub OnDragOver(ByVal e As DragEventArgs)
            MyBase.OnDragOver(e)
            e.Effect = ManagedFileListView.DropEffect(e)
        End Sub

        Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
            MyBase.OnDragDrop(e)
            Dim target As IDataFolder = FolderAt(e.X, e.Y)
            If Manager Is Nothing OrElse target Is Nothing Then Exit Sub
            ManagedFileListView.Drop(Manager, e.Data, target, Me.FindForm())
        End Sub
    End Class

End Namespace
