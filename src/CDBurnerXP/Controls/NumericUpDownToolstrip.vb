Namespace Controls

    ''' <summary>
    ''' A NumericUpDown hosted in a tool strip.
    ''' </summary>
    Public Class NumericUpDownToolstrip
        Inherits ToolStripControlHost

        Public Sub New()
            MyBase.New(New NumericUpDown())
        End Sub

        Public ReadOnly Property NumericUpDown As NumericUpDown
            Get
                Return DirectCast(Me.Control, NumericUpDown)
            End Get
        End Property
    End Class

End Namespace
