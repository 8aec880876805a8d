Imports RocketDivision.StarBurnX
Imports CDBurnerXP.Burning

Partial Public Class frmCDDVDBurnIso

    ''' <summary>
    ''' Opens the window for the image isoFile (may be empty). A drive given preselects the target;
    ''' Nothing keeps the first recorder of the list.
    ''' </summary>
    Public Sub New(ByVal drive As Drive, ByVal isoFile As String)
        InitializeComponent()

        Me.AcceptButton = Me.cmdStartBurn
        Me.CancelButton = Me.cmdCancel
        CDBurnerXP.Controls.NumericUpDownToolstrip.DockArrowsFirst(numCopies)

        m_strISOFilename = isoFile
        m_DataBurner = New ImageBurner()
        If drive IsNot Nothing Then cdbBS.DeviceSelect.SelectedDevice = drive

        ' The burn method list follows the chosen drive.
        AddHandler cdbBS.DeviceSelect.SelectedIndexChanged, AddressOf DeviceSelect_SelectedIndexChanged
        AddHandler m_DataBurner.Progress, AddressOf DataBurner_Progress
        AddHandler m_DataBurner.VerifyProgress, AddressOf DataBurner_VerifyProgress
    End Sub

    ' The burner reports on the burn thread; the window shows it on its own.
    Private Sub DataBurner_Progress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        If IsDisposed Then Return
        BeginInvoke(New Action(Of Integer, Integer)(AddressOf ShowProgress), percent, secondsRemaining)
    End Sub

    Private Sub DataBurner_VerifyProgress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        If IsDisposed Then Return
        BeginInvoke(New Action(Of Integer, Integer)(AddressOf ShowVerifyProgress), percent, secondsRemaining)
    End Sub

    Private Sub ShowProgress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        ' The clock is read here too, so that a burn shorter than a tick of tmrElapsed has a time.
        m_ElapsedTime = Now
        prgProgress.ShowMarquee = False
        HandleProgress(percent, secondsRemaining)
    End Sub

    Private Sub ShowVerifyProgress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        m_ElapsedTime = Now
        HandleVerify(percent, secondsRemaining)
    End Sub

End Class
