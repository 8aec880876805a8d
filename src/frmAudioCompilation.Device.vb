' The Disc and Recorder menu items of the audio compilation that reach the recorder: disc information,
' erase, eject and close tray. They act on the recorder chosen in the window's drive list.
Partial Public Class frmAudioCompilation

    Private Sub mnuDiscInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDiscInfo.Click
        If mDevice Is Nothing Then Exit Sub
        Using dlg As New frmDiscInfo(mDevice, False)
            dlg.ShowDialog(Me)
        End Using
    End Sub

    ' An audio compilation holds no imported session, so no layout goes to the erase window.
    Private Sub mnuEraseDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEraseDisc.Click, tbMidErase.Click
        Using dlg As New frmEraseDisc(mDevice, Nothing)
            dlg.ShowDialog(Me)
        End Using
        BeginRecalcCompilationSize(True)
    End Sub

    ' The media change that follows reaches this window through MediaNotifier (OnMediaChanged).
    Private Sub mnuEject_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEject.Click
        If mDevice IsNot Nothing Then mDevice.Eject()
    End Sub

    Private Sub mnuCloseTray_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCloseTray.Click
        If mDevice IsNot Nothing Then mDevice.CloseTray()
    End Sub

End Class
