' Stand-in for the LogicNP FolderView control (LogicNP.FolderViewControl): a TreeView of this machine's
' folders that drives a FileView, drags folders out as a FileDrop of real paths and, when files are
' dropped onto a folder, copies them there unless the handler of FolderViewDragDrop says not to.
Imports System.ComponentModel

Namespace LogicNP.FolderViewControl

    Public Class FolderViewDragOverEventArgs
        Inherits EventArgs

        Public Sub New(ByVal effects As DragDropEffects, ByVal targetPath As String)
            Me.Effects = effects
            Me.TargetPath = targetPath
        End Sub

        Public Property Effects As DragDropEffects
        Public ReadOnly Property TargetPath As String
    End Class

    Public Class FolderViewDragDropEventArgs
        Inherits EventArgs

        Public Sub New(ByVal data As IDataObject, ByVal targetPath As String)
            Me.Data = data
            Me.TargetPath = targetPath
            Me.DoDefaultShellDropAction = True
        End Sub

        Public ReadOnly Property Data As IDataObject
        Public ReadOnly Property TargetPath As String
        ''' <summary>
        ''' True (the default) copies the dropped files into the target folder as the shell would.
        ''' </summary>
        Public Property DoDefaultShellDropAction As Boolean
    End Class

    Public Class FolderView
        Inherits TreeView

        Private m_FileView As LogicNP.FileViewControl.FileView
        Private m_ShowHiddenObjects As Boolean
        Private m_Syncing As Boolean

        Public Event FolderViewDragOver(ByVal sender As Object, ByVal e As FolderViewDragOverEventArgs)
        Public Event FolderViewDragDrop(ByVal sender As Object, ByVal e As FolderViewDragDropEventArgs)

        Public Sub New()
            MyBase.New()
            Me.HideSelection = False
            Me.AllowDrop = True
            FillRoots()
        End Sub

        ''' <summary>
        ''' Accepted for compatibility: the folder tree is always filled on demand.
        ''' </summary>
        <DefaultValue(False)> _
        Public Property FastModeSynchronization As Boolean

        ''' <summary>
        ''' Accepted for compatibility: this view shows no dialogs of its own.
        ''' </summary>
        <DefaultValue(True)> _
        Public Property ShowUIDialogs As Boolean = True

        Public Property ShowHiddenObjects As Boolean
            Get
                Return m_ShowHiddenObjects
            End Get
            Set(ByVal value As Boolean)
                m_ShowHiddenObjects = value
                FillRoots()
            End Set
        End Property

        ''' <summary>
        ''' The file view that lists the folder selected here; it is also followed when it opens a folder.
        ''' </summary>
        Public Property FileView As LogicNP.FileViewControl.FileView
            Get
                Return m_FileView
            End Get
            Set(ByVal value As LogicNP.FileViewControl.FileView)
                If m_FileView IsNot Nothing Then RemoveHandler m_FileView.CurrentFolderChanged, AddressOf OnFileViewFolderChanged
                m_FileView = value
                If m_FileView IsNot Nothing Then AddHandler m_FileView.CurrentFolderChanged, AddressOf OnFileViewFolderChanged
            End Set
        End Property

        ''' <summary>
        ''' The roots are the file-system root(s) and the user's home folder.
        ''' </summary>
        Friend Shared Function GetRootPaths() As String()
            Dim roots As New List(Of String)
            roots.Add(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
            For Each d As String In Directory.GetLogicalDrives()
                If Not roots.Contains(d) Then roots.Add(d)
            Next
            Return roots.ToArray()
        End Function

        Private Sub FillRoots()
            Me.BeginUpdate()
            Me.Nodes.Clear()
            For Each root As String In GetRootPaths()
                Me.Nodes.Add(CreateNode(root, root))
            Next
            Me.EndUpdate()
        End Sub

        Private Function CreateNode(ByVal text As String, ByVal fullPath As String) As TreeNode
            Dim node As New TreeNode(text)
            node.Tag = fullPath
            ' A placeholder child gives the node its expand button until it is filled.
            node.Nodes.Add(New TreeNode(""))
            Return node
        End Function

        Private Sub FillChildren(ByVal node As TreeNode)
            If node.Nodes.Count = 1 AndAlso node.Nodes(0).Tag Is Nothing Then
                node.Nodes.Clear()
                Try
                    For Each d As DirectoryInfo In New DirectoryInfo(CStr(node.Tag)).GetDirectories().OrderBy(Function(x) x.Name)
                        If m_ShowHiddenObjects OrElse ((d.Attributes And FileAttributes.Hidden) = 0 AndAlso Not d.Name.StartsWith(".")) Then
                            node.Nodes.Add(CreateNode(d.Name, d.FullName))
                        End If
                    Next
                Catch ex As UnauthorizedAccessException
                Catch ex As IOException
                End Try
            End If
        End Sub

        Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
            FillChildren(e.Node)
            MyBase.OnBeforeExpand(e)
        End Sub

        Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            If m_FileView IsNot Nothing AndAlso Not m_Syncing AndAlso e.Node.Tag IsNot Nothing Then
                m_Syncing = True
                m_FileView.CurrentFolder = CStr(e.Node.Tag)
                m_Syncing = False
            End If
        End Sub

        ''' <summary>
        ''' Selects the node of a folder, opening the tree down to it from the nearest root.
        ''' </summary>
        Friend Sub SelectFolder(ByVal folder As String)
            Dim best As TreeNode = Nothing
            For Each root As TreeNode In Me.Nodes
                Dim rootPath As String = CStr(root.Tag)
                If IsUnder(folder, rootPath) AndAlso (best Is Nothing OrElse rootPath.Length > CStr(best.Tag).Length) Then best = root
            Next
            If best Is Nothing Then Exit Sub
            Dim node As TreeNode = best
            Do While Not SamePath(CStr(node.Tag), folder)
                FillChildren(node)
                Dim nextNode As TreeNode = Nothing
                For Each child As TreeNode In node.Nodes
                    If child.Tag IsNot Nothing AndAlso IsUnder(folder, CStr(child.Tag)) Then nextNode = child : Exit For
                Next
                If nextNode Is Nothing Then Exit Do
                node.Expand()
                node = nextNode
            Loop
            m_Syncing = True
            Me.SelectedNode = node
            m_Syncing = False
        End Sub

        Private Shared Function SamePath(ByVal a As String, ByVal b As String) As Boolean
            Return String.Equals(a.TrimEnd(System.IO.Path.DirectorySeparatorChar), b.TrimEnd(System.IO.Path.DirectorySeparatorChar), StringComparison.Ordinal)
        End Function

        Private Shared Function IsUnder(ByVal folder As String, ByVal root As String) As Boolean
            If SamePath(folder, root) Then Return True
            Dim prefix As String = root.TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
            Return folder.StartsWith(prefix, StringComparison.Ordinal)
        End Function

        Private Sub OnFileViewFolderChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not m_Syncing Then SelectFolder(m_FileView.CurrentFolder)
        End Sub

        Protected Overrides Sub OnItemDrag(ByVal e As ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            Dim node As TreeNode = TryCast(e.Item, TreeNode)
            If node Is Nothing OrElse node.Tag Is Nothing Then Exit Sub
            Me.DoDragDrop(New DataObject(DataFormats.FileDrop, New String() {CStr(node.Tag)}), DragDropEffects.Copy Or DragDropEffects.Link)
        End Sub

        Private Function TargetAt(ByVal screenX As Integer, ByVal screenY As Integer) As String
            Dim node As TreeNode = Me.GetNodeAt(Me.PointToClient(New Point(screenX, screenY)))
            If node Is Nothing OrElse node.Tag Is Nothing Then Return Nothing
            Return CStr(node.Tag)
        End Function

        Protected Overrides Sub OnDragOver(ByVal e As DragEventArgs)
            MyBase.OnDragOver(e)
            Dim target As String = TargetAt(e.X, e.Y)
            Dim effect As DragDropEffects = DragDropEffects.None
            ' This stub offers only Copy for any file drop, whatever keys are held. The Windows
            ' shell, whose default drop it imitates, chooses Move when the source and target are
            ' on the same volume.
            If target IsNot Nothing AndAlso e.Data.GetDataPresent(DataFormats.FileDrop) Then effect = DragDropEffects.Copy
            Dim args As New FolderViewDragOverEventArgs(effect, target)
            RaiseEvent FolderViewDragOver(Me, args)
            e.Effect = args.Effects
        End Sub

        Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
            MyBase.OnDragDrop(e)
            Dim target As String = TargetAt(e.X, e.Y)
            If target Is Nothing OrElse Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
            Dim args As New FolderViewDragDropEventArgs(e.Data, target)
            RaiseEvent FolderViewDragDrop(Me, args)
            If args.DoDefaultShellDropAction Then
                For Each source As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
                    CopyInto(source, target)
                Next
                If m_FileView IsNot Nothing AndAlso SamePath(m_FileView.CurrentFolder, target) Then
                    ' Listing the folder again shows what was copied.
                    m_FileView.ShowHiddenItems = m_FileView.ShowHiddenItems
                End If
            End If
        End Sub

        Private Shared Sub CopyInto(ByVal source As String, ByVal targetFolder As String)
            Dim destination As String = System.IO.Path.Combine(targetFolder, System.IO.Path.GetFileName(source.TrimEnd(System.IO.Path.DirectorySeparatorChar)))
            If Directory.Exists(source) Then
                Directory.CreateDirectory(destination)
                For Each entry As String In Directory.GetFileSystemEntries(source)
                    CopyInto(entry, destination)
                Next
            ElseIf File.Exists(source) AndAlso Not File.Exists(destination) Then
                ' Here a file that already exists at the destination is skipped without a word,
                ' and a folder that already exists is merged into. A shell copy would instead ask
                ' the user whether to replace the file.
                File.Copy(source, destination)
            End If
        End Sub
    End Class

End Namespace
