Namespace Controls

    ''' <summary>One slice of a CDBChart: its colour, its legend text and its value.</summary>
    Public Class MyPie

        Private m_Color As Color = Color.RoyalBlue
        Private m_Text As String = ""
        Private m_Value As Double

        ''' <summary>Raised when a value changes, so that the chart showing the slice paints again.</summary>
        Friend Event Changed As EventHandler

        Public Property PieColor As Color
            Get
                Return m_Color
            End Get
            Set(value As Color)
                m_Color = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property PieText As String
            Get
                Return m_Text
            End Get
            Set(value As String)
                m_Text = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property PieValue As Double
            Get
                Return m_Value
            End Get
            Set(value As Double)
                m_Value = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

    End Class

End Namespace
