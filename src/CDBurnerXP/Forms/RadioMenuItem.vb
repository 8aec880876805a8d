Namespace Forms

    ''' <summary>A menu item that, when clicked, becomes the one checked item among its radio siblings.</summary>
    Public Class RadioMenuItem
        Inherits MenuItem

        Public Sub New()
            RadioCheck = True
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If Parent IsNot Nothing Then
                For Each sibling As MenuItem In Parent.MenuItems
                    If TypeOf sibling Is RadioMenuItem Then sibling.Checked = sibling Is Me
                Next
            End If
            MyBase.OnClick(e)
        End Sub

    End Class

End Namespace
