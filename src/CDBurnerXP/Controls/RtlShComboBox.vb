Imports System.ComponentModel

Namespace Controls

    ''' <summary>
    ''' The explorer pane's drive list, mirrored for right-to-left languages.
    ''' </summary>
    Public Class RtlShComboBox
        Inherits LogicNP.ShComboBoxControl.ShComboBox

        <DefaultValue(False)> _
        Public Property Mirror As Boolean
            Get
                Return Me.RightToLeft = RightToLeft.Yes
            End Get
            Set(ByVal value As Boolean)
                Me.RightToLeft = If(value, RightToLeft.Yes, RightToLeft.No)
            End Set
        End Property
    End Class

End Namespace
