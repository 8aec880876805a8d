''' <summary>
''' A dialog for editing a file layout's disc name, publisher and application name. On load it
''' localizes its captions and fills the text boxes from the layout manager's DataImage. Clicking OK
''' writes the trimmed values back and closes the form. The Cancel path has no handler here that
''' writes anything.
''' </summary>
Public Class frmCDDVDLabel
    Inherits CDBurnerXP.Forms.BaseForm

#Region " VARIABLES, PROPERTIES AND FUNCTIONS "
    ''' <summary>
    ''' The layout being edited. It is passed in by the caller and changed in place when OK is
    ''' clicked.
    ''' </summary>
    Dim m_LayoutManager As CDBurnerXP.Controls.FileLayoutManager

    Public Sub New(ByVal layoutManager As CDBurnerXP.Controls.FileLayoutManager)

        InitializeComponent()
        ' Enter clicks OK, which commits the values; Escape triggers Cancel.
        Me.AcceptButton = cmdSetLabels
        Me.CancelButton = cmdCancel

        m_LayoutManager = layoutManager

    End Sub

#End Region

#Region " FORM STUFF "
    Private Sub frmCDDVDLabel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Text = RM.GetString("Set ISO Volume Labels")
        Me.lblVolumeLabel.Text = RM.GetString("Disc name:")
        Me.lblPublisher.Text = RM.GetString("Publisher:")
        Me.lblApplication.Text = RM.GetString("Application:")
        Me.cmdSetLabels.Text = RM.GetString("OK")
        Me.cmdCancel.Text = RM.GetString("Cancel")

        ' The captions are set before the fields are filled, so everything is ready before the
        ' form is first shown.
        SetLabelStatus()

    End Sub

    Private Sub SetLabelStatus()
        Me.txtVolumeLabel.Text = m_LayoutManager.DataImage.Name
        Me.txtPublisher.Text = m_LayoutManager.DataImage.PublisherName
        Me.txtApplication.Text = m_LayoutManager.DataImage.ApplicationName
    End Sub

    Private Sub cmdSetLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetLabels.Click
        ' The disc name is read from DataImage.Name but written through LayoutName. Trim strips
        ' surrounding spaces, so an all-blank entry is stored as an empty string.
        m_LayoutManager.LayoutName = Me.txtVolumeLabel.Text.Trim
        m_LayoutManager.DataImage.PublisherName = Me.txtPublisher.Text.Trim
        m_LayoutManager.DataImage.ApplicationName = Me.txtApplication.Text.Trim
        Me.Close()
    End Sub

#End Region

End Class
