Namespace Burning

    ''' <summary>
    ''' The disc sizes that can be chosen by hand in the size bar menus of both compilation windows.
    ''' </summary>
    Public Class DiscType
        Private ReadOnly m_Description As String
        Private ReadOnly m_SizeInBytes As Long

        Private Sub New(ByVal description As String, ByVal sizeInBytes As Long)
            m_Description = description
            m_SizeInBytes = sizeInBytes
        End Sub

        Public ReadOnly Property Description As String
            Get
                Return m_Description
            End Get
        End Property

        Public ReadOnly Property SizeInBytes As Long
            Get
                Return m_SizeInBytes
            End Get
        End Property

        ' The CD sizes are sectors of 2048 bytes at 75 sectors a second of playing time; the others match the
        ' megabyte figures of the size bar menus.
        Public Shared ReadOnly CD21 As New DiscType("CD 21min (184.6MB)", 94500L * 2048)
        Public Shared ReadOnly CD63 As New DiscType("CD 63min (553.7MB)", 283500L * 2048)
        Public Shared ReadOnly CD74 As New DiscType("CD 74min (650.3MB)", 333000L * 2048)
        Public Shared ReadOnly CD80 As New DiscType("CD 80min (703.1MB)", 360000L * 2048)
        Public Shared ReadOnly CD90 As New DiscType("CD 90min (791.0MB)", 405000L * 2048)
        Public Shared ReadOnly DVD As New DiscType("DVD-5 Single Sided Single Layer (4.37GB)", 2290688L * 2048)
        Public Shared ReadOnly DVDDL As New DiscType("DVD-9 Single Sided Dual Layer (7.95GB)", 4167680L * 2048)
        Public Shared ReadOnly HDDVD As New DiscType("HD-DVD Single Layer (14GB)", 7324160L * 2048)
        Public Shared ReadOnly HDDVDDL As New DiscType("HD-DVD Dual Layer (27.9GB)", 14648320L * 2048)
        Public Shared ReadOnly BD As New DiscType("Blu-Ray Disc Single Layer (23.3GB)", 12207104L * 2048)
        Public Shared ReadOnly BDDL As New DiscType("Blu-Ray Disc Dual Layer (46.6GB)", 24414208L * 2048)
    End Class

End Namespace
