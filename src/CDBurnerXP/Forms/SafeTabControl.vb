Namespace Forms

    ''' <summary>A tab control that keeps a selected index that is out of range from throwing.</summary>
    Public Class SafeTabControl
        Inherits TabControl

        Public Shadows Property SelectedIndex() As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value >= 0 AndAlso value < TabCount Then MyBase.SelectedIndex = value
            End Set
        End Property

    End Class

End Namespace
