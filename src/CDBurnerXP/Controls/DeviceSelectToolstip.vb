Namespace Controls

    ''' <summary>The recorder list as a tool strip item, for the compilation windows' tool bars.</summary>
    Public Class DeviceSelectToolstip
        Inherits ToolStripControlHost

        Public Sub New()
            MyBase.New(New DeviceSelect())
        End Sub

        Public ReadOnly Property DeviceSelect As DeviceSelect
            Get
                Return DirectCast(Control, DeviceSelect)
            End Get
        End Property

    End Class

End Namespace
