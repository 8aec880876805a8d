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

    ''' <summary>Each choice button carries its project type in Tag.</summary>
    Private Sub cmdChoice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdData.Click, cmdAudio.Click, cmdBurnIso.Click, cmdCopyDisc.Click, cmdCopyAudioDisc.Click, cmdConvertIso.Click, cmdEraseDisc.Click, cmdExit.Click, cmdCancel.Click
        m_ProjectType = CType(CType(sender, Button).Tag, ProjectTypes)
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
