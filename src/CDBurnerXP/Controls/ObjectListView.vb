Imports System.ComponentModel
Imports CDBurnerXP.Controls.OLV

Namespace Controls

    ''' <summary>
    ''' A list view whose rows stand for model objects (each item's Tag), with in-place editing of the first
    ''' column. The rows are built in full, so VirtualMode is kept only as a designer setting.
    ''' </summary>
    Public Class ObjectListView
        Inherits ListView
        Implements ISupportInitialize

        Public Enum CellEditActivateMode
            None
            SingleClick
            DoubleClick
            F2Only
        End Enum

        Private m_Objects As New ArrayList
        Private m_AlternateRowBackColor As Color = Color.Empty
        Private m_UseAlternatingBackColors As Boolean
        ' Whether the last press came on the row that was already the only selected one.
        Private m_PressOnSelectedRow As Boolean
        Private Const WM_CONTEXTMENU As Integer = &H7B

        Public Sub New()
            MyBase.New()
            Me.FullRowSelect = True
        End Sub

        <DefaultValue(CellEditActivateMode.None)> _
        Public Property CellEditActivation As CellEditActivateMode = CellEditActivateMode.None

        Public Property AlternateRowBackColor As Color
            Get
                Return m_AlternateRowBackColor
            End Get
            Set(ByVal value As Color)
                m_AlternateRowBackColor = value
                ColorRows()
            End Set
        End Property

        <DefaultValue(False)> _
        Public Property UseAlternatingBackColors As Boolean
            Get
                Return m_UseAlternatingBackColors
            End Get
            Set(ByVal value As Boolean)
                m_UseAlternatingBackColors = value
                ColorRows()
            End Set
        End Property

        ' The following are kept as set by the designer; this list neither groups nor highlights.
        Public Property AlwaysGroupByColumn As OLVColumn
        Public Property AlwaysGroupBySortOrder As SortOrder = SortOrder.None
        Public Property HighlightBackgroundColor As Color = Color.Empty
        Public Property HighlightForegroundColor As Color = Color.Empty
        Public Property LastSortColumn As OLVColumn
        Public Property LastSortOrder As SortOrder = SortOrder.None

        <DefaultValue(False)> _
        Public Shadows Property VirtualMode As Boolean

        ''' <summary>
        ''' The model objects in the order shown.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Objects As IList
            Get
                Return m_Objects
            End Get
        End Property

        ''' <summary>
        ''' Shows these objects, replacing the rows; the selection is kept for objects still shown.
        ''' </summary>
        Public Sub SetObjects(ByVal objects As IEnumerable)
            Dim selected As IList = SelectedObjects
            m_Objects = New ArrayList
            Me.BeginUpdate()
            Me.Items.Clear()
            If objects IsNot Nothing Then
                For Each model As Object In objects
                    m_Objects.Add(model)
                    Dim item As ListViewItem = CreateItem(model)
                    item.Tag = model
                    Me.Items.Add(item)
                    If selected.Contains(model) Then item.Selected = True
                Next
            End If
            ColorRows()
            Me.EndUpdate()
        End Sub

        ''' <summary>
        ''' Builds the row of a model object; subclasses fill the columns.
        ''' </summary>
        Protected Overridable Function CreateItem(ByVal model As Object) As ListViewItem
            Return New ListViewItem(Convert.ToString(model))
        End Function

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property SelectedObject As Object
            Get
                If Me.SelectedIndices.Count = 0 Then Return Nothing
                Return Me.Items(Me.SelectedIndices(0)).Tag
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property SelectedObjects As IList
            Get
                Dim result As New ArrayList
                For Each index As Integer In Me.SelectedIndices
                    result.Add(Me.Items(index).Tag)
                Next
                Return result
            End Get
        End Property

        Public Sub SelectAll()
            Me.BeginUpdate()
            For Each item As ListViewItem In Me.Items
                item.Selected = True
            Next
            Me.EndUpdate()
        End Sub

        Public Sub InvertSelection()
            Me.BeginUpdate()
            For Each item As ListViewItem In Me.Items
                item.Selected = Not item.Selected
            Next
            Me.EndUpdate()
        End Sub

        ''' <summary>
        ''' Starts editing a cell. Only the first column can be edited, through the list's label editing.
        ''' </summary>
        Public Sub EditSubItem(ByVal item As ListViewItem, ByVal subItemIndex As Integer)
            If item Is Nothing OrElse subItemIndex <> 0 Then Exit Sub
            Me.LabelEdit = True
            item.BeginEdit()
        End Sub

        Protected Overrides Sub OnAfterLabelEdit(ByVal e As LabelEditEventArgs)
            MyBase.OnAfterLabelEdit(e)
            ' Editing is allowed only when started through EditSubItem or the activation mode.
            Me.LabelEdit = False
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If CellEditActivation = CellEditActivateMode.DoubleClick AndAlso e.Button = MouseButtons.Left Then
                EditSubItem(Me.GetItemAt(e.X, e.Y), 0)
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            ' Raised before the press selects the row. A press of another button opens no editor.
            Dim item As ListViewItem = Me.GetItemAt(e.X, e.Y)
            m_PressOnSelectedRow = item IsNot Nothing AndAlso item.Selected AndAlso Me.SelectedIndices.Count = 1
            If e.Button <> MouseButtons.Left Then Me.LabelEdit = False
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>
        ''' Mono's list takes the focus when a press reaches it, before it handles the press, and so ends an edit
        ''' still open. Mono handles the waiting messages when an edit ends, the release among them, and the list
        ''' would take the press only after the release and the menu it opens; so a right press leaves the edit
        ''' open, and the menu ends it (see WndProc).
        ''' </summary>
        Protected Overrides Sub [Select](ByVal directed As Boolean, ByVal forward As Boolean)
            If Me.LabelEdit AndAlso (Control.MouseButtons And MouseButtons.Right) = MouseButtons.Right Then Return
            MyBase.Select(directed, forward)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' The right button's release opens the list's menu, which finds no edit open.
            If m.Msg = WM_CONTEXTMENU Then Me.Focus()
            MyBase.WndProc(m)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            ' The click that selects a row opens no editor; a click on the row already selected does.
            If CellEditActivation = CellEditActivateMode.SingleClick AndAlso e.Button = MouseButtons.Left AndAlso m_PressOnSelectedRow Then
                EditSubItem(Me.GetItemAt(e.X, e.Y), 0)
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.F2 AndAlso CellEditActivation <> CellEditActivateMode.None Then
                EditSubItem(Me.FocusedItem, 0)
            End If
        End Sub

        Private Sub ColorRows()
            For Each item As ListViewItem In Me.Items
                If m_UseAlternatingBackColors AndAlso item.Index Mod 2 = 1 AndAlso Not m_AlternateRowBackColor.IsEmpty Then
                    item.BackColor = m_AlternateRowBackColor
                Else
                    item.BackColor = Me.BackColor
                End If
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
