Namespace Forms

    ''' <summary>A list entry that shows a text and carries a value.</summary>
    Public Class TaggedComboBoxItem

        ''' <summary>
        ''' The text a combo box shows, since it displays items through ToString.
        ''' </summary>
        Private ReadOnly m_Name As String
        Private ReadOnly m_Tag As Object

        Public Sub New(ByVal text As String, ByVal tag As Object)
            m_Name = text
            m_Tag = tag
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        ''' <summary>
        ''' The carried value comes back as Object, and callers cast it, as SplitDiscDialog does to
        ''' DiscType.
        ''' </summary>
        Public ReadOnly Property Tag() As Object
            Get
                Return m_Tag
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return m_Name
        End Function

    End Class

End Namespace
