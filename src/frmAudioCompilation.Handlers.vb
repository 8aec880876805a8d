' Event handlers for the audio compilation form, wired to its menus, the file browser and the
' track list. Adding a folder remembers the last chosen folder in the "Paths" settings and hands
' it to AddToCompilation. Double-clicking an audio file plays it, and copying tracks puts their
' file paths on the clipboard. The size-bar handlers store a value in m_ForceMedia and then call
' BeginRecalcCompilationSize, so the field must be set before the recalculation starts.
Imports CDBurnerXP.Controls
Imports CDBurnerXP.IO
Imports CDBurnerXP.Components
Imports CDBurnerXP.Tools
Imports RocketDivision.StarBurnX
Imports System.Runtime.InteropServices
Imports CDBurnerXP.Settings
Imports CDBurnerXP.My.Resources
Imports System.Windows.Forms

Partial Public Class frmAudioCompilation
    Inherits CDBurnerXP.Forms.BaseForm

    ''' <summary>
    ''' Opens a folder picker that starts in the folder chosen last time and adds the picked folder
    ''' to the compilation as a one-element array with position -1.
    ''' </summary>
    Private Sub mnuAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Using dlg As New FolderBrowserDialog
            dlg.ShowNewFolderButton = False

            'set selected path to last path or to current FileView folder
            Dim previousPath As String = CStr(GetValue("Paths", "AudioAddFolder", ""))
            ' An empty or missing stored value falls back to the folder currently shown in
            ' filSelect.
            If String.IsNullOrEmpty(previousPath) Then
                dlg.SelectedPath = filSelect.CurrentFolder
            Else
                dlg.SelectedPath = previousPath
            End If

            ' The path is saved and added only on OK, so cancelling keeps the previously stored
            ' folder.
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                'save path
                SetValue("Paths", "AudioAddFolder", dlg.SelectedPath)

                'add folder
                AddToCompilation(New String() {dlg.SelectedPath}, -1)
            End If
        End Using

    End Sub

    Private Sub mnuInvertSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The playlist is inverted only when it has focus; in every other case, including when
        ' neither control has focus, the file browser selection is inverted.
        If olvTracks.Focused Then
            'invert selection in playlist
            olvTracks.InvertSelection()
        Else
            'invert selection in filesystem
            filSelect.InvertSelection()
        End If

    End Sub

    Private Sub filSelect_ItemDblClick(ByVal sender As System.Object, ByVal e As LogicNP.FileViewControl.FileViewCancelEventArgs) Handles filSelect.ItemDblClick
        'if file is an audio file, play it
        If Not e.Item.IsFolder() AndAlso Playlists.IsAudioFile(e.Item.Path) Then
            m_AudioPlayer.PlayAudio(e.Item.Path)
            ' Cancelling stops the file view's own double-click action for audio files only;
            ' folders and other files keep the default behaviour.
            e.Cancel = True
        End If
    End Sub

    Private Sub mnuRecorderInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Using dlg As New frmRecorderInfo(mDevice)
            dlg.ShowDialog(Me)
        End Using

    End Sub

    Private Sub mnuReportDrive_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Using dlg As New frmReportDrive
            dlg.ShowDialog(Me)
        End Using

    End Sub

    Private Sub mnuIdentifyAudioTracksOnlineClick(ByVal sender As Object, ByVal e As System.EventArgs)
        IdentifyAudioTracksOnline()
    End Sub

    Private Sub olvTracks_CopyingToClipboard(ByVal sender As Object, ByVal e As CDBurnerXP.Controls.CopyingToClipboardEventArgs)
        'set fileslist for cut/copy/paste in Windows Explorer
        Dim files As Generic.List(Of String) = New Generic.List(Of String)
        ' Adds one file path for each copied track, so Explorer can paste the real files through
        ' the FileDrop format.
        For Each t As AudioTrack In e.ObjectsToCopy
            files.Add(t.FileName)
        Next
        e.DataObject.SetData(DataFormats.FileDrop, files.ToArray())
    End Sub

    Private Sub cmnuSizebarAutoDetect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Zero clears any forced value. Each preset handler below stores its own fixed number, and
        ' every one of them recalculates with False.
        m_ForceMedia = 0
        BeginRecalcCompilationSize(False)
    End Sub

    Private Sub cmnuCD21_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_ForceMedia = 1260
        BeginRecalcCompilationSize(False)
    End Sub

    Private Sub cmnuCD63_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_ForceMedia = 3780
        BeginRecalcCompilationSize(False)
    End Sub

    Private Sub cmnuCD74_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_ForceMedia = 4440
        BeginRecalcCompilationSize(False)
    End Sub

    Private Sub cmnuCD80_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_ForceMedia = 4800
        BeginRecalcCompilationSize(False)
    End Sub

    Private Sub cmnuCD90_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        m_ForceMedia = 5400
        BeginRecalcCompilationSize(False)
    End Sub

    Private Sub cmnuSizebarRefreshDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes True, unlike the presets, and leaves m_ForceMedia untouched, so an earlier preset
        ' choice stays in effect.
        BeginRecalcCompilationSize(True)
    End Sub



End Class
