Imports System.IO
Imports CDBurnerXP
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Burning
Imports CDBurnerXP.IO
Imports CDBurnerXP.Windows.Forms

Partial Public Class frmAudioCompilation
    Inherits BaseForm

    ''' <summary>The .axp file the compilation was last opened from or saved to; "" for a new one.</summary>
    Private m_CompilationFile As String = String.Empty

    Public Sub New()
        MyBase.New()

        MsgBoxOwner = Me

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The toolbar is created in code, as in the data window; its buttons forward to the menu items.
        m_MainToolbar = New MainToolStrip
        Controls.Add(m_MainToolbar)
        AddHandler m_MainToolbar.ItemClicked, AddressOf MainToolbarClicked

        ' Minimum and Maximum come before Value, which NumericUpDown keeps inside them.
        tbNumCopies.NumericUpDown.Minimum = 1
        tbNumCopies.NumericUpDown.Maximum = 99
        tbNumCopies.NumericUpDown.Value = 1
        tbNumCopies.NumericUpDown.TextAlign = HorizontalAlignment.Right

        m_AudioPlayer = New frmAudioPlayer
        sbrCompilationInfo.ImageList = imlDiscIcon
        Sizebar.ContextMenu = cmuSizebar
        ' Tracks of an audio CD that are added to the list are ripped to files first.
        m_AudioLayoutManager.CdaRipper = AddressOf RipAudioTracks

        ' These handlers are written without a Handles clause, so they are joined to their menu items here.
        AddHandler mnuAddFolder.Click, AddressOf mnuAddFolder_Click
        AddHandler mnuInvertSelection.Click, AddressOf mnuInvertSelection_Click
        AddHandler mnuRecorderInfo.Click, AddressOf mnuRecorderInfo_Click
        AddHandler mnuReportDrive.Click, AddressOf mnuReportDrive_Click
        AddHandler mnuRandomizeTracks.Click, AddressOf mnuRandomize_Click
        AddHandler cmnuRandomizeTracks.Click, AddressOf mnuRandomize_Click
        AddHandler mnuTileHorizontal.Click, AddressOf mnuTileHorizontal_Click
        AddHandler mnuTileVertical.Click, AddressOf mnuTileVertical_Click
        AddHandler olvTracks.CopyingToClipboard, AddressOf olvTracks_CopyingToClipboard
        AddHandler cmnuSizebarAutoDetect.Click, AddressOf cmnuSizebarAutoDetect_Click
        AddHandler cmnuSizebarCD21.Click, AddressOf cmnuCD21_Click
        AddHandler cmnuSizebarCD63.Click, AddressOf cmnuCD63_Click
        AddHandler cmnuSizebarCD74.Click, AddressOf cmnuCD74_Click
        AddHandler cmnuSizebarCD80.Click, AddressOf cmnuCD80_Click
        AddHandler cmnuSizebarCD90.Click, AddressOf cmnuCD90_Click
        AddHandler cmnuSizebarRefreshDisc.Click, AddressOf cmnuSizebarRefreshDisc_Click
    End Sub

    ''' <summary>
    ''' The window that message boxes of this compilation are shown over: this window, or the
    ''' dropbox while it is open.
    ''' </summary>
    Public Property MsgBoxOwner() As Form
        Get
            Return m_MsgBoxOwner
        End Get
        Set(ByVal value As Form)
            m_MsgBoxOwner = value
        End Set
    End Property

    Public Overrides ReadOnly Property ExitApplicationAfterClose() As Boolean
        Get
            Return m_ExitApplicationAfterClose
        End Get
    End Property

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        ' An empty compilation is never prompted for.
        If m_AudioLayoutManager.IsUnsaved AndAlso m_AudioLayoutManager.Tracks.Length > 0 Then
            Select Case TaskDialog.ShowOptionalMessageBox(Me, "SaveAudioCompilation", RM.GetString("Save Compilation"), "",
                                                           RM.GetString("Your compilation has not been saved. Do you want to save your changes before closing it?"),
                                                           eTaskDialogButtons.YesNo, eSysIcons.Question, DialogResult.No)
                Case DialogResult.Cancel : e.Cancel = True
                Case DialogResult.Yes : mnuSave.PerformClick()
            End Select
        End If
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        MyBase.OnClosed(e)
        RemoveHandler cboDrives.DeviceSelect.SelectedIndexChanged, AddressOf cboDrives_SelectedIndexChanged
        MediaNotifier.Enabled = False
        If AudioInstance Is Me Then AudioInstance = Nothing

        ' What OnLoad restores is kept for the next audio compilation.
        If cboDrives.DeviceSelect.SelectedIndex >= 0 Then ApplicationSettings.AudioLastDeviceUsed = cboDrives.DeviceSelect.SelectedDeviceLetter
        ApplicationSettings.AudioExplorer = mnuExplorer.Checked
        ApplicationSettings.AudioTileVertical = (splVertical.Orientation = Orientation.Vertical)
        ApplicationSettings.AudioShowPlayer = mnuAudioPlayer.Checked
        ApplicationSettings.AudioExplorerPath = filSelect.CurrentFolder
        ApplicationSettings.AudioExplorerViewStyle = CInt(filSelect.ViewStyle)
        ApplicationSettings.AudioPlayerSize = m_AudioPlayer.Size
        ApplicationSettings.AudioPlayerPos = m_AudioPlayer.Location
        m_AudioPlayer.StopAudio()
        ' The player belongs to this window; Mono closes no owned window with its owner.
        m_AudioPlayer.Dispose()
    End Sub

#Region "Adding, loading and saving"

    ''' <summary>
    ''' Adds files and folders at insertIndex (-1 appends) and lists the files that could not be added.
    ''' </summary>
    Friend Sub AddToCompilation(ByVal paths As String(), ByVal insertIndex As Integer)
        Dim errors As List(Of KeyValuePair(Of String, String)) = m_AudioLayoutManager.AddFiles(paths, insertIndex)
        If errors.Count > 0 Then
            m_FileReport = New FileAddErrorsDialog(errors)
            m_FileReport.ShowDialog(MsgBoxOwner)
            m_FileReport.Dispose()
        End If
    End Sub

    ''' <summary>Opens an .axp file; an empty path (no file to open at start) does nothing.</summary>
    Friend Sub LoadCompilation(ByVal fileName As String)
        If String.IsNullOrEmpty(fileName) Then Return
        Dim errors As List(Of KeyValuePair(Of String, String)) = m_AudioLayoutManager.LoadCompilation(fileName)
        m_CompilationFile = fileName
        UpdateTitle()
        If errors.Count > 0 Then
            m_FileReport = New FileAddErrorsDialog(errors)
            m_FileReport.ShowDialog(MsgBoxOwner)
            m_FileReport.Dispose()
        End If
    End Sub

    Friend Sub SaveCompilation(ByVal fileName As String)
        m_AudioLayoutManager.SaveCompilation(fileName)
        m_CompilationFile = fileName
        UpdateTitle()
    End Sub

    Private Sub UpdateTitle()
        Dim title As String = RM.GetString("Audio Compilation")
        If m_CompilationFile <> "" Then title &= " - [" & Path.GetFileNameWithoutExtension(m_CompilationFile) & "]"
        If m_AudioLayoutManager.IsUnsaved Then title &= "*"
        SetTitle(title)
    End Sub

    Private Sub m_AudioLayoutManager_CompilationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_AudioLayoutManager.CompilationChanged
        UpdateTitle()
        BeginRecalcCompilationSize(False)
    End Sub

    ''' <summary>
    ''' Puts the audio CD in the recorder into the compilation, its tracks ripped to temporary files,
    ''' and opens the burn window for a blank disc.
    ''' </summary>
    Public Sub CopyAudioDisc()
        Dim tracks As String() = New String() {}
        If mDevice IsNot Nothing Then tracks = AudioConverter.GetAudioTracks(mDevice.DriveInfo.Letter)
        If tracks.Length = 0 Then
            MessageBox.Show(MsgBoxOwner, RM.GetString("Please insert an audio CD into the recorder."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        m_AudioLayoutManager.Clear()
        Dim before As Integer = m_AudioLayoutManager.Tracks.Length
        AddToCompilation(tracks, -1)
        ' Nothing is burned when ripping was cancelled.
        If m_AudioLayoutManager.Tracks.Length - before < tracks.Length Then Return

        MessageBox.Show(MsgBoxOwner, RM.GetString("The tracks have been read. Insert a blank disc to burn the copy."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        mnuBurnDisc.PerformClick()
    End Sub

    ''' <summary>The tracks of the audio CD in the recorder are ripped and appended.</summary>
    Private Sub mnuAudioDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAudioDisc.Click
        If mDevice IsNot Nothing Then AddToCompilation(AudioConverter.GetAudioTracks(mDevice.DriveInfo.Letter), -1)
    End Sub

    ''' <summary>
    ''' No online track database is connected, so OnLoad hides both identification entries and they
    ''' stay unwired; there is nothing to look the tracks up in.
    ''' </summary>
    Private Sub IdentifyAudioTracksOnline()
    End Sub

    Private Sub mnuAddFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddFiles.Click
        Using dlg As New OpenFileDialog
            dlg.Multiselect = True
            dlg.Filter = RM.GetString("Audio files") & " (*.wav;*.mp3)|*.wav;*.mp3|" & RM.GetString("All files") & " (*.*)|*.*"
            If dlg.ShowDialog(Me) = DialogResult.OK Then AddToCompilation(dlg.FileNames, -1)
        End Using
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpen.Click
        OpenCompilationDialog.Filter = RM.GetString("Audio compilation") & " (*.axp)|*.axp"
        If OpenCompilationDialog.ShowDialog(Me) = DialogResult.OK Then LoadCompilation(OpenCompilationDialog.FileName)
    End Sub

    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSave.Click
        If m_CompilationFile = "" Then
            mnuSaveAs.PerformClick()
        Else
            SaveCompilation(m_CompilationFile)
        End If
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSaveAs.Click
        SaveCompilationDialog.Filter = RM.GetString("Audio compilation") & " (*.axp)|*.axp"
        If SaveCompilationDialog.ShowDialog(Me) = DialogResult.OK Then SaveCompilation(SaveCompilationDialog.FileName)
    End Sub

#End Region

#Region "Track list"

    Private Sub cmnuTracks_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuTracks.Popup
        Dim selected As Boolean = olvTracks.SelectedIndices.Count > 0
        cmnuTracksPlayTrack.Enabled = selected
        cmnuTracksMoveUp.Enabled = selected
        cmnuTracksMoveDown.Enabled = selected
        cmnuTracksRemoveSelected.Enabled = selected
        cmnuTracksPaste.Enabled = SafeClipboard.IsDataPresent(DataFormats.FileDrop)
    End Sub

    Private Sub cmnuTracksPlayTrack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuTracksPlayTrack.Click
        Dim files As String() = m_AudioLayoutManager.SelectedTracks().Select(Function(t) t.FileName).ToArray()
        If m_NoAudioDevice OrElse files.Length = 0 Then Return
        ShowAudioPlayer()
        m_AudioPlayer.PlayAudio(files)
    End Sub

    Private Sub cmnuTracksMoveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuTracksMoveUp.Click
        m_AudioLayoutManager.MoveSelected(-1)
    End Sub

    Private Sub cmnuTracksMoveDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuTracksMoveDown.Click
        m_AudioLayoutManager.MoveSelected(1)
    End Sub

    Private Sub cmnuTracksRemoveSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuTracksRemoveSelected.Click, tbMidRemove.Click
        m_AudioLayoutManager.RemoveSelected()
    End Sub

    Private Sub cmnuTracksSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuTracksSelectAll.Click, mnuSelectAll.Click
        olvTracks.SelectAll()
    End Sub

    ''' <summary>Pasted files go before the first selected track, or at the end.</summary>
    Private Sub cmnuTracksPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuTracksPaste.Click
        If Not SafeClipboard.IsDataPresent(DataFormats.FileDrop) Then Return
        Dim selected As Integer() = m_AudioLayoutManager.SelectedIndices()
        AddToCompilation(CType(SafeClipboard.GetData(DataFormats.FileDrop), String()), If(selected.Length > 0, selected(0), -1))
    End Sub

    Private Sub mnuClearCompilation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClearCompilation.Click, tbMidClear.Click
        If m_AudioLayoutManager.Tracks.Length = 0 Then Return
        If TaskDialog.ShowOptionalMessageBox(MsgBoxOwner, "ClearAudio", RM.GetString("Clear compilation"), "",
                                             RM.GetString("Do you really want to remove all tracks from the compilation?"),
                                             eTaskDialogButtons.YesNo, eSysIcons.Question, DialogResult.Yes) = DialogResult.Yes Then
            m_AudioLayoutManager.Clear()
        End If
    End Sub

    Private Sub mnuBurnDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBurnDisc.Click, tbMidBurn.Click
        If m_AudioLayoutManager.Tracks.Length = 0 Then
            MessageBox.Show(MsgBoxOwner, RM.GetString("Please add tracks to the compilation first."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' A playing track would be heard over the burn; it stops first.
        m_AudioPlayer.StopAudio()
        Using dlg As New frmAudioBurn(m_AudioLayoutManager, mDevice)
            dlg.NumberOfCopies = CInt(tbNumCopies.NumericUpDown.Value)
            dlg.ShowDialog(MsgBoxOwner)
        End Using
        BeginRecalcCompilationSize(True)
    End Sub

    Private Sub tbMidAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbMidAdd.Click
        mnuAddFiles.PerformClick()
    End Sub

#End Region

#Region "Window and program"

    ''' <summary>
    ''' Horizontal tiling gives the explorer the upper 40 %, vertical tiling the left 45 %, and the
    ''' folder tree 30 % or 20 % of the width.
    ''' </summary>
    Private Sub AdjustSplitters()
        Try
            If splVertical.Orientation = Orientation.Horizontal Then
                splVertical.SplitterDistance = CInt(splVertical.Height * 0.4)
                splExplorer.SplitterDistance = CInt(Width * 0.3)
            Else
                splVertical.SplitterDistance = CInt(splVertical.Width * 0.45)
                splExplorer.SplitterDistance = CInt(Width * 0.2)
            End If
        Catch ex As InvalidOperationException
        End Try
    End Sub

    ''' <summary>The dropbox stays over the desktop; this window takes its place while it is open.</summary>
    Private Sub mnuDropBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDropBox.Click
        Using dropBox As New frmAudioDropBox(mDevice, Me, m_AudioLayoutManager)
            dropBox.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClose.Click
        Close()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        m_ExitApplicationAfterClose = True
        ' The main window's tray menu Close ends the program even with "Exit to notify panel" on.
        If TypeOf MdiParent Is mdiMain Then
            DirectCast(MdiParent, mdiMain).cmnuClose.PerformClick()
        Else
            Close()
        End If
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOptions.Click
        Using frm As New frmOptions
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWeb.Click
        Using frm As New frmWeb
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAbout.Click
        Using frm As New frmAbout
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuHelpOnLine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpOnLine.Click
        ' Without a browser the click does nothing, as on the main toolbar.
        Try
            Process.Start("http://www.help-portal.example/help/")
        Catch
        End Try
    End Sub

    Private Sub mnuCheckVersion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCheckVersion.Click
        Net.AutoUpdate.CheckUpdateOnWebsite()
    End Sub

#End Region

#Region "Printing"

    Private Sub mnuPrintTrackList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrintTrackList.Click
        PrintTrackList(False)
    End Sub

    Private Sub mnuPrintTrackListPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrintTrackListPreview.Click
        PrintTrackList(True)
    End Sub

    ''' <summary>The label, then the numbered tracks and the total play time, as many lines to a page as fit.</summary>
    Private Sub PrintTrackList(ByVal preview As Boolean)
        Dim lines As List(Of String) = TrackListLines()
        Dim index As Integer = 0
        PagePrinter.Print(Me, CompilationLabel(), Sub(pe As Printing.PrintPageEventArgs)
            Using title As New Font(Me.Font.FontFamily, 14, FontStyle.Bold), text As New Font(Me.Font.FontFamily, 10)
                pe.Graphics.DrawString(CompilationLabel(), title, Brushes.Black, pe.MarginBounds.Left, pe.MarginBounds.Top)
                index = DrawLines(pe.Graphics, text, lines, index, pe.MarginBounds.Left, pe.MarginBounds.Top + 40, pe.MarginBounds.Bottom)
            End Using
            pe.HasMorePages = index < lines.Count
        End Sub, Sub() index = 0, preview)
    End Sub

    Private Sub mnuPrintCover_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrintCover.Click
        ' The cover is a 12 cm square for a disc case: the label, the CD-Text title and artist, then the tracks.
        Dim lines As List(Of String) = TrackListLines()
        PagePrinter.Print(Me, CompilationLabel(), Sub(pe As Printing.PrintPageEventArgs)
            Dim box As New Rectangle(pe.MarginBounds.Left, pe.MarginBounds.Top, 472, 472)
            pe.Graphics.DrawRectangle(Pens.Black, box)
            Using title As New Font(Me.Font.FontFamily, 14, FontStyle.Bold), text As New Font(Me.Font.FontFamily, 8)
                pe.Graphics.DrawString(CompilationLabel(), title, Brushes.Black, box.Left + 10, box.Top + 10)
                Dim cdText As String = String.Join(" - ", New String() {m_AudioLayoutManager.CDTextTitle, m_AudioLayoutManager.CDTextArtist}.Where(Function(t) t <> ""))
                pe.Graphics.DrawString(cdText, Me.Font, Brushes.Black, box.Left + 10, box.Top + 40)
                DrawLines(pe.Graphics, text, lines, 0, box.Left + 10, box.Top + 65, box.Bottom - 10)
            End Using
            pe.HasMorePages = False
        End Sub, , False)
    End Sub

    ''' <summary>The compilation file's name, or the window's name for a compilation not saved yet.</summary>
    Private Function CompilationLabel() As String
        If m_CompilationFile <> "" Then Return Path.GetFileNameWithoutExtension(m_CompilationFile)
        Return RM.GetString("Audio Compilation")
    End Function

    ''' <summary>"1. Title - Artist   3:25" for each track, then the total play time.</summary>
    Friend Function TrackListLines() As List(Of String)
        Dim lines As New List(Of String)
        Dim tracks As AudioTrack() = m_AudioLayoutManager.Tracks
        For i As Integer = 0 To tracks.Length - 1
            Dim name As String = If(String.IsNullOrEmpty(tracks(i).Artist), tracks(i).Title, tracks(i).Title & " - " & tracks(i).Artist)
            lines.Add(String.Format("{0}. {1}   {2}", i + 1, name, PlayTime(tracks(i).Duration)))
        Next
        lines.Add(FormatTranslation("Total play time: {0}", PlayTime(m_AudioLayoutManager.GetTotalLength(False))))
        Return lines
    End Function

    Private Shared Function PlayTime(ByVal t As TimeSpan) As String
        Return String.Format("{0}:{1:00}", CInt(Math.Floor(t.TotalMinutes)), t.Seconds)
    End Function

    ''' <summary>Draws lines from index on while they fit above bottom; returns the index of the first line left.</summary>
    Private Shared Function DrawLines(ByVal g As Graphics, ByVal font As Font, ByVal lines As List(Of String), ByVal index As Integer,
                                      ByVal x As Single, ByVal y As Single, ByVal bottom As Single) As Integer
        Do While index < lines.Count AndAlso y + font.GetHeight(g) <= bottom
            g.DrawString(lines(index), font, Brushes.Black, x, y)
            y += font.GetHeight(g)
            index += 1
        Loop
        Return index
    End Function

#End Region

End Class
