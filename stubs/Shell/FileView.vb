' Stand-in for the LogicNP FileView control (LogicNP.FileViewControl): a ListView that lists the files and
' folders of one folder of this machine, opens folders on double-click and drags its selection out as a
' FileDrop of real paths.
Imports System.ComponentModel

Namespace LogicNP.FileViewControl

    ''' <summary>
    ''' Details is 0, so a view style never saved shows the detailed list.
    ''' </summary>
    Public Enum ViewStyles
        Details = 0
        LargeIcons = 1
        SmallItems = 2
        List = 3
        Thumbnails = 4
        Tiles = 5
    End Enum

    ''' <summary>
    ''' One entry of the view: a file or a folder on this machine.
    ''' </summary>
    Public Class ShellItem
        Private ReadOnly m_Path As String

        Public Sub New(ByVal path As String)
            m_Path = path
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return m_Path
            End Get
        End Property

        Public Function IsFolder() As Boolean
            Return Directory.Exists(m_Path)
        End Function
    End Class

    Public Class FileViewCancelEventArgs
        Inherits CancelEventArgs

        Private ReadOnly m_Item As ShellItem

        Public Sub New(ByVal item As ShellItem)
            m_Item = item
        End Sub

        Public ReadOnly Property Item As ShellItem
            Get
                Return m_Item
            End Get
        End Property
    End Class

    Public Class FileView
        Inherits ListView

        Private m_CurrentFolder As String = ""
        Private m_ViewStyle As ViewStyles = ViewStyles.Details
        Private m_ShowHiddenItems As Boolean

        ''' <summary>
        ''' Raised before an item's default action (a folder opens); setting Cancel skips it.
        ''' </summary>
        Public Event ItemDblClick(ByVal sender As Object, ByVal e As FileViewCancelEventArgs)

        ''' <summary>
        ''' Raised after the view lists another folder, so a folder view can follow it.
        ''' </summary>
        Public Event CurrentFolderChanged As EventHandler

        Public Sub New()
            MyBase.New()
            Me.View = View.Details
            Me.FullRowSelect = True
            Me.HideSelection = False
            Me.Columns.Add("Name", 220)
            Me.Columns.Add("Size", 90, HorizontalAlignment.Right)
            Me.Columns.Add("Type", 110)
            Me.Columns.Add("Date Modified", 130)
        End Sub

        ''' <summary>
        ''' Accepted for compatibility; the items are always dragged in their listed order.
        ''' </summary>
        <DefaultValue(False)> _
        Public Property DragItemsInPositionalOrder As Boolean

        Public Property ShowHiddenItems As Boolean
            Get
                Return m_ShowHiddenItems
            End Get
            Set(ByVal value As Boolean)
                m_ShowHiddenItems = value
                Refill()
            End Set
        End Property

        Public Property ViewStyle As ViewStyles
            Get
                Return m_ViewStyle
            End Get
            Set(ByVal value As ViewStyles)
                m_ViewStyle = value
                Select Case value
                    Case ViewStyles.LargeIcons, ViewStyles.Thumbnails : Me.View = View.LargeIcon
                    Case ViewStyles.SmallItems : Me.View = View.SmallIcon
                    Case ViewStyles.List : Me.View = View.List
                    Case ViewStyles.Tiles : Me.View = View.Tile
                    Case Else : Me.View = View.Details
                End Select
            End Set
        End Property

        ''' <summary>
        ''' The folder listed. An empty or missing folder falls back to the user's home folder.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property CurrentFolder As String
            Get
                Return m_CurrentFolder
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) OrElse Not Directory.Exists(value) Then
                    value = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
                End If
                value = Path.GetFullPath(value)
                If value = m_CurrentFolder Then Exit Property
                m_CurrentFolder = value
                Refill()
                RaiseEvent CurrentFolderChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' The full paths of the selected entries.
        ''' </summary>
        Public Function GetSelectedPaths() As String()
            Dim paths As New List(Of String)
            For Each item As ListViewItem In Me.SelectedItems
                paths.Add(DirectCast(item.Tag, ShellItem).Path)
            Next
            Return paths.ToArray()
        End Function

        Public Sub InvertSelection()
            Me.BeginUpdate()
            For Each item As ListViewItem In Me.Items
                item.Selected = Not item.Selected
            Next
            Me.EndUpdate()
        End Sub

        Private Function IsShown(ByVal info As FileSystemInfo) As Boolean
            If m_ShowHiddenItems Then Return True
            Return (info.Attributes And FileAttributes.Hidden) = 0 AndAlso Not info.Name.StartsWith(".")
        End Function

        Private Sub Refill()
            If m_CurrentFolder = "" Then Exit Sub
            Me.BeginUpdate()
            Me.Items.Clear()
            Try
                Dim folder As New DirectoryInfo(m_CurrentFolder)
                For Each d As DirectoryInfo In folder.GetDirectories().OrderBy(Function(x) x.Name)
                    If IsShown(d) Then AddEntry(d, "", "File folder")
                Next
                For Each f As FileInfo In folder.GetFiles().OrderBy(Function(x) x.Name)
                    If IsShown(f) Then AddEntry(f, FormatSize(f.Length), If(f.Extension = "", "File", f.Extension.TrimStart("."c).ToUpperInvariant() & " File"))
                Next
            Catch ex As UnauthorizedAccessException
                ' A folder the user may not read is shown empty.
            Catch ex As IOException
            End Try
            Me.EndUpdate()
        End Sub

        Private Sub AddEntry(ByVal info As FileSystemInfo, ByVal size As String, ByVal type As String)
            Dim item As New ListViewItem(info.Name)
            item.SubItems.Add(size)
            item.SubItems.Add(type)
            item.SubItems.Add(info.LastWriteTime.ToString("g"))
            item.Tag = New ShellItem(info.FullName)
            Me.Items.Add(item)
        End Sub

        Private Shared Function FormatSize(ByVal bytes As Long) As String
            Return Math.Ceiling(bytes / 1024.0).ToString("#,##0") & " KB"
        End Function

        Protected Overrides Sub OnItemDrag(ByVal e As ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            Dim paths() As String = GetSelectedPaths()
            If paths.Length = 0 Then Exit Sub
            Me.DoDragDrop(New DataObject(DataFormats.FileDrop, paths), DragDropEffects.Copy Or DragDropEffects.Link)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If Me.SelectedItems.Count = 0 Then Exit Sub
            Dim item As ShellItem = DirectCast(Me.SelectedItems(0).Tag, ShellItem)
            Dim args As New FileViewCancelEventArgs(item)
            RaiseEvent ItemDblClick(Me, args)
            If Not args.Cancel AndAlso item.IsFolder() Then
                Me.CurrentFolder = item.Path
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' Backspace goes up one folder as in a file manager.
            If e.KeyCode = Keys.Back AndAlso m_CurrentFolder <> "" Then
                Dim parent As DirectoryInfo = Directory.GetParent(m_CurrentFolder)
                If parent IsNot Nothing Then Me.CurrentFolder = parent.FullName
            End If
        End Sub
    End Class

End Namespace
