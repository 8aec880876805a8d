Namespace Controls

    ''' <summary>
    ''' The small icons of the data layout, drawn once: "?Folder", "?FolderOpen", "?Root" (the disc),
    ''' "?RootBoot" (a bootable disc) and "?File".
    ''' </summary>
    Friend NotInheritable Class FileIcons
        ''' <summary>
        ''' Built once, on the first read of Images, and handed to every later caller.
        ''' </summary>
        Private Shared s_Images As ImageList

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Images As ImageList
            Get
                ' The first read draws all five bitmaps. Later reads return the same ImageList.
                If s_Images Is Nothing Then
                    Dim list As New ImageList()
                    ' 32-bit depth keeps the alpha channel, so the parts of the 16×16 bitmaps left
                    ' undrawn stay transparent.
                    list.ColorDepth = ColorDepth.Depth32Bit
                    list.ImageSize = New Size(16, 16)
                    ' The "?" keys are the ImageKey values the layout's tree uses, for example
                    ' "?Root" or "?RootBoot" for the disc node.
                    list.Images.Add("?Folder", DrawFolder(False))
                    list.Images.Add("?FolderOpen", DrawFolder(True))
                    list.Images.Add("?Root", DrawDisc(False))
                    list.Images.Add("?RootBoot", DrawDisc(True))
                    list.Images.Add("?File", DrawFile())
                    s_Images = list
                End If
                Return s_Images
            End Get
        End Property

        Private Shared Function DrawFolder(ByVal open As Boolean) As Bitmap
            Dim bmp As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(bmp)
                Using back As New SolidBrush(Color.FromArgb(230, 180, 60)), front As New SolidBrush(Color.FromArgb(250, 210, 90)), pen As New Pen(Color.FromArgb(160, 120, 30))
                    ' A 6×2 tab at the top left, above the 14×10 body filled next.
                    g.FillRectangle(back, 1, 3, 6, 2)
                    g.FillRectangle(back, 1, 4, 14, 10)
                    If open Then
                        ' For an open folder, the front is a slanted quadrilateral starting at y
                        ' 7. This leaves the darker back showing above it.
                        g.FillPolygon(front, New Point() {New Point(3, 7), New Point(15, 7), New Point(13, 14), New Point(1, 14)})
                    Else
                        g.FillRectangle(front, 1, 6, 14, 8)
                    End If
                    ' The outline is drawn last so that it lies over both fills.
                    g.DrawRectangle(pen, 1, 4, 14, 10)
                End Using
            End Using
            Return bmp
        End Function

        Private Shared Function DrawDisc(ByVal bootable As Boolean) As Bitmap
            Dim bmp As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' Antialiasing smooths the edges of the disc's ellipses.
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Using disc As New SolidBrush(Color.Silver), pen As New Pen(Color.DimGray), hole As New SolidBrush(Color.White)
                    g.FillEllipse(disc, 1, 1, 14, 14)
                    g.DrawEllipse(pen, 1, 1, 14, 14)
                    ' A 4×4 hole at 6..10, the centre of the 14×14 disc.
                    g.FillEllipse(hole, 6, 6, 4, 4)
                End Using
                If bootable Then
                    Using mark As New SolidBrush(Color.Red)
                        ' A red 6×6 square at 10..16 fills the lower right corner, over the disc's
                        ' edge, to mark a bootable disc.
                        g.FillRectangle(mark, 10, 10, 6, 6)
                    End Using
                End If
            End Using
            Return bmp
        End Function

        Private Shared Function DrawFile() As Bitmap
            Dim bmp As New Bitmap(16, 16)
            Using g As Graphics = Graphics.FromImage(bmp)
                Using paper As New SolidBrush(Color.White), pen As New Pen(Color.Gray)
                    ' A 10×14 sheet, outlined, with three grey lines at y 5, 8 and 11 standing for
                    ' text.
                    g.FillRectangle(paper, 3, 1, 10, 14)
                    g.DrawRectangle(pen, 3, 1, 10, 14)
                    g.DrawLine(pen, 5, 5, 11, 5)
                    g.DrawLine(pen, 5, 8, 11, 8)
                    g.DrawLine(pen, 5, 11, 11, 11)
                End Using
            End Using
            Return bmp
        End Function
    End Class

End Namespace
