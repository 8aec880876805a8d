Namespace Controls

    ''' <summary>
    ''' A combo box that draws an image of its ImageList in front of each item. The image of an item is
    ''' chosen by index through ItemImages; an index may be set before its item is added.
    ''' </summary>
    Public Class ImageComboBox
        Inherits ComboBox

        Private m_ImageList As ImageList
        Private ReadOnly m_ItemImages As New Dictionary(Of Integer, Integer)

        Public Sub New()
            DrawMode = DrawMode.OwnerDrawFixed
        End Sub

        Public Property ImageList() As ImageList
            Get
                Return m_ImageList
            End Get
            Set(ByVal value As ImageList)
                m_ImageList = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The image index shown for the item at the given index; -1 when none was set.</summary>
        Public Property ItemImages(ByVal index As Integer) As Integer
            Get
                Dim image As Integer
                If m_ItemImages.TryGetValue(index, image) Then Return image
                Return -1
            End Get
            Set(ByVal value As Integer)
                m_ItemImages(index) = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index < 0 Then Return

            Dim left As Integer = e.Bounds.Left + 1
            Dim image As Integer = ItemImages(e.Index)
            If m_ImageList IsNot Nothing AndAlso image >= 0 AndAlso image < m_ImageList.Images.Count Then
                m_ImageList.Draw(e.Graphics, left, e.Bounds.Top + (e.Bounds.Height - m_ImageList.ImageSize.Height) \ 2, image)
                left += m_ImageList.ImageSize.Width + 2
            End If

            Dim textBounds As New Rectangle(left, e.Bounds.Top, e.Bounds.Right - left, e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, textBounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            e.DrawFocusRectangle()
        End Sub

    End Class

End Namespace
