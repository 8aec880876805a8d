''' <summary>
''' A dialog that lets the user pick a target folder from a copy of a layout tree. On load, the
''' children of the source tree's first root are copied recursively under a new localized Root node,
''' and that root is expanded and selected. The chosen node is exposed through SelectedNode. It can
''' be set by the Select button or by a left double-click on a node, and Cancel clears it to
''' Nothing.
''' </summary>
Public Class frmCDDVDSelectDropFolder
    Inherits CDBurnerXP.Forms.BaseForm

#Region " VARIABLES, PROPERTIES AND FUNCTIONS "
    Dim m_SourceTree As TreeView
    ''' <summary>
    ''' The node the user picked, or Nothing after Cancel or when the form is closed without
    ''' choosing.
    ''' </summary>
    Dim _SelectedNode As TreeNode

    ''' <summary>
    ''' sourceTree must hold at least one root node. Only its first root's children are copied, under a
    ''' new localized Root node.
    ''' </summary>
    Public Sub New(ByVal sourceTree As TreeView)

        InitializeComponent()
        m_SourceTree = sourceTree

    End Sub


    ''' <summary>
    ''' This returns a node of this dialog's copied tree, not a node of the source tree. Only its
    ''' Tag, text and image keys match the source node.
    ''' </summary>
    Public ReadOnly Property SelectedNode() As TreeNode
        Get
            Return _SelectedNode
        End Get
    End Property

#End Region

#Region " FORM STUFF "
    Private Sub frmCDDVDSelectDropFolder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Text = RM.GetString("Select Drop Folder")
        cmdSelect.Text = RM.GetString("Select")
        cmdCancel.Text = RM.GetString("Cancel")

        tvwDropFolder.ImageList = CDBurnerXP.Controls.FileLayoutManager.FileIcons

        tvwDropFolder.BeginUpdate()
        Dim rootNode As New TreeNode

        With rootNode
            ' The Root node is built here and has no Tag. A caller that reads the Tag from
            ' SelectedNode gets Nothing when Root is chosen.
            .ImageKey = "?Root"
            .SelectedImageKey = "?Root"
            .Text = RM.GetString("Root")
        End With

        tvwDropFolder.Nodes.Add(rootNode)
        ' Nodes(0) throws if the source tree has no root. The copy runs between BeginUpdate and
        ' EndUpdate, so the tree is redrawn once rather than after each node.
        CopyNodes(rootNode.Nodes, m_SourceTree.Nodes(0).Nodes)
        tvwDropFolder.EndUpdate()

        tvwDropFolder.Nodes(0).Expand()
        ' Root is selected by default, so Select with no other choice returns Root.
        tvwDropFolder.SelectedNode = tvwDropFolder.Nodes(0)

    End Sub

    ' We add one treenodecollection to another treenodecollection and its nodes
    Private Sub CopyNodes(ByRef targetNodes As TreeNodeCollection, ByRef sourceNodes As TreeNodeCollection)

        Dim copiedNode As TreeNode
        Dim sourceNode As TreeNode

        ' Each source node becomes a fresh TreeNode, and the recursion on its children goes as
        ' deep as the source tree does. For example, a folder A holding a folder B becomes Root >
        ' A > B.
        For Each sourceNode In sourceNodes
            copiedNode = New TreeNode
            With copiedNode
                .ImageKey = sourceNode.ImageKey
                .SelectedImageKey = sourceNode.SelectedImageKey
                .Tag = sourceNode.Tag
                .Text = sourceNode.Text
            End With
            targetNodes.Add(copiedNode)
            CopyNodes(copiedNode.Nodes, sourceNode.Nodes)
        Next

    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        ' This takes whatever node is highlighted, which can be Root.
        _SelectedNode = tvwDropFolder.SelectedNode
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        _SelectedNode = Nothing
        Me.Close()
    End Sub

    Private Sub tvwDropFolder_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwDropFolder.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                ' A double-click on empty space returns here, so the dialog stays open.
                If tvwDropFolder.GetNodeAt(e.X, e.Y) Is Nothing Then
                    Exit Sub
                End If
                _SelectedNode = tvwDropFolder.GetNodeAt(e.X, e.Y)
                Me.Close()
            End If
        End If
    End Sub

#End Region

End Class
