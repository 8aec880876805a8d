Namespace Net

    ''' <summary>
    ''' Holds the translated texts of the report offered after a failed burn; the main window
    ''' fills them from the program's strings when it starts.
    ''' </summary>
    Public Class BurnErrorReport

        Public Enum UIText
            ClarifyingText2
            Header
            SendReportText
        End Enum

        Private Shared ReadOnly m_Translation As New Dictionary(Of UIText, String)

        Public Shared Property Translation(ByVal key As UIText) As String
            Get
                Dim text As String = Nothing
                m_Translation.TryGetValue(key, text)
                Return text
            End Get
            Set(ByVal value As String)
                m_Translation(key) = value
            End Set
        End Property

    End Class

End Namespace
