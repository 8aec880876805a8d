Namespace Controls

    ''' <summary>A link that opens its address in the browser.</summary>
    Public Class WebLink
        Inherits LinkLabel

        Private m_Url As String = ""

        Public Property Url() As String
            Get
                Return m_Url
            End Get
            Set(ByVal value As String)
                m_Url = value
            End Set
        End Property

        Protected Overrides Sub OnLinkClicked(ByVal e As LinkLabelLinkClickedEventArgs)
            MyBase.OnLinkClicked(e)
            ' A link whose address cannot be started is only logged; the user sees no message.
            Try
                Process.Start(m_Url)
            Catch ex As Exception
                IO.Debug.LogError(ex)
            End Try
        End Sub

    End Class

End Namespace
