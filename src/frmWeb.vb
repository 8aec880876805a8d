''' <summary>
''' A small dialog of links to the program's web pages. On load, every caption and the description
''' text are set through RM, and the Close button, also set as the cancel button, closes the form.
''' </summary>
Public Class frmWeb

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CancelButton = Me.cmdClose
    End Sub

    ''' <summary>
    ''' Each caption is requested from RM by its English text, so editing a literal changes the
    ''' lookup key.
    ''' </summary>
    Private Sub frmWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("CDBurnerXP on the Web")
        cmdClose.Text = RM.GetString("Close")
        lnkHomePage.Text = RM.GetString("Home page, get the latest news")
        lnkForum.Text = RM.GetString("Forum page, get answers and ask questions")
        lnkDownload.Text = RM.GetString("Download page, get the latest version")
        lnkHelp.Text = RM.GetString("Help page, read CDBurnerXP online help")
        lblOnLineText.Text = RM.GetString("Use these links for visit the CDBurnerXP home page. Here you can read FAQ's, download the latest versions and read about new features in the program.")
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
