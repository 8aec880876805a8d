''' <summary>
''' The project menu: the user picks what to do next. The choice is read from ProjectType after the
''' dialog closes; closing it without a choice gives ProjectTypes.None.
''' </summary>
Public Class frmSelectProject

    ''' <summary>The menu while it is open; Nothing otherwise.</summary>
    Public Shared Instance As frmSelectProject

    Private m_ProjectType As ProjectTypes = ProjectTypes.None

    Public ReadOnly Property ProjectType() As ProjectTypes
        Get
            Return m_ProjectType
        End Get
    End Property

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Instance = Me
        Me.Text = RM.GetString("New Project")
        lblTitle.Text = RM.GetString("What do you want to do?")
        cmdData.Text = RM.GetString("Data Disc")
        cmdAudio.Text = RM.GetString("Audio Disc")
        cmdBurnIso.Text = RM.GetString("Burn ISO Image")
        cmdCopyDisc.Text = RM.GetString("Copy Disc")
        cmdCopyAudioDisc.Text = RM.GetString("Copy Audio Disc")
        cmdConvertIso.Text = RM.GetString("Convert Image to ISO")
        cmdEraseDisc.Text = RM.GetString("Erase Disc")
        cmdExit.Text = RM.GetString("Exit")
        cmdCancel.Text = RM.GetString("Cancel")
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        If Instance Is Me Then Instance = Nothing
        MyBase.OnClosed(e)
    End Sub

    Private Sub Choose(ByVal type As ProjectTypes)
        m_ProjectType = type
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub cmdData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdData.Click
        Choose(ProjectTypes.Data)
    End Sub

    Private Sub cmdAudio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAudio.Click
        Choose(ProjectTypes.Audio)
    End Sub

    Private Sub cmdBurnIso_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBurnIso.Click
        Choose(ProjectTypes.BurnIso)
    End Sub

    Private Sub cmdCopyDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCopyDisc.Click
        Choose(ProjectTypes.CopyDisc)
    End Sub

    Private Sub cmdCopyAudioDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCopyAudioDisc.Click
        Choose(ProjectTypes.CopyAudioDisc)
    End Sub

    Private Sub cmdConvertIso_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdConvertIso.Click
        Choose(ProjectTypes.ConvertIso)
    End Sub

    Private Sub cmdEraseDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEraseDisc.Click
        Choose(ProjectTypes.EraseDisc)
    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExit.Click
        Choose(ProjectTypes.Exit)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Choose(ProjectTypes.None)
    End Sub

End Class
