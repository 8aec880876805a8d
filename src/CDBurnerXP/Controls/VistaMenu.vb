Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' Gives the classic menu items of a window an image. The menus draw themselves: each item with an
    ''' image is owner-drawn with the image beside its text.
    ''' </summary>
    Public Class VistaMenu
        Inherits Component
        Implements ISupportInitialize

        ''' <summary>
        ''' Keyed by menu item. An entry stays once added, even when its image is set to Nothing, so
        ''' SetImage attaches the draw handlers only once per item.
        ''' </summary>
        Private ReadOnly m_Images As New Dictionary(Of MenuItem, Image)
        Private m_ContainerControl As ContainerControl

        ''' <summary>
        ''' Once added to the container, the component is disposed along with the window's other
        ''' components.
        ''' </summary>
        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property ContainerControl() As ContainerControl
            Get
                Return m_ContainerControl
            End Get
            Set(ByVal value As ContainerControl)
                m_ContainerControl = value
            End Set
        End Property

        ''' <summary>
        ''' The handlers are attached the first time an item is seen. Setting Nothing later leaves
        ''' them attached but turns owner-draw off, so the menu draws that item the usual way again.
        ''' </summary>
        Public Sub SetImage(ByVal item As MenuItem, ByVal value As Image)
            If Not m_Images.ContainsKey(item) Then
                AddHandler item.MeasureItem, AddressOf MeasureItem
                AddHandler item.DrawItem, AddressOf DrawItem
            End If
            m_Images(item) = value
            item.OwnerDraw = value IsNot Nothing
        End Sub

        Private Sub MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            ' Ampersands only mark the access key and take no room when drawn, so they are left
            ' out of the measurement.
            Dim size As Size = TextRenderer.MeasureText(item.Text.Replace("&", ""), SystemInformation.MenuFont)
            ' The extra 40 pixels hold the 24-pixel image column to the left of the text plus a
            ' margin. For example, text measuring 60 by 15 gives an item 100 wide and 22 high,
            ' since 15 + 6 is below the 22 minimum.
            e.ItemWidth = size.Width + 40
            e.ItemHeight = Math.Max(size.Height + 6, 22)
        End Sub

        Private Sub DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            e.Graphics.FillRectangle(If(selected, SystemBrushes.Highlight, SystemBrushes.Menu), e.Bounds)
            ' A window's menu merged into the main window's menu is a copy of the items, without an entry here.
            Dim image As Image = Nothing
            ' An item with no entry leaves image as Nothing, so only its background and text are
            ' drawn.
            m_Images.TryGetValue(item, image)
            ' The image is always drawn at 16 by 16 and centred vertically: in a 22-high item it
            ' starts 3 pixels below the top.
            If image IsNot Nothing Then e.Graphics.DrawImage(image, e.Bounds.Left + 3, e.Bounds.Top + (e.Bounds.Height - 16) \ 2, 16, 16)
            ' A disabled item stays grey even when it is selected.
            Dim color As Color = If(Not item.Enabled, SystemColors.GrayText, If(selected, SystemColors.HighlightText, SystemColors.MenuText))
            Dim textBounds As New Rectangle(e.Bounds.Left + 24, e.Bounds.Top, e.Bounds.Width - 24, e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, item.Text, SystemInformation.MenuFont, textBounds, color, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
