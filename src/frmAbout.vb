''' <summary>The About box: the program's name, version and copyright from its assembly.</summary>
Public Class frmAbout

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Me.Text = RM.GetString("About")
        lblProduct.Text = My.Application.Info.ProductName
        lblVersion.Text = String.Format(RM.GetString("Version {0}"), My.Application.Info.Version)
        lblCopyright.Text = My.Application.Info.Copyright
    End Sub

End Class
