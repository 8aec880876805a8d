' The Disc and Recorder menu items of the data compilation that reach the recorder: disc and recorder
' information, eject and close tray. They act on the recorder chosen in the window's drive list.
Partial Public Class frmDataCompilation

    Private Sub mnuDiscInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDiscInfo.Click
        If mDevice Is Nothing Then Exit Sub
        Using dlg As New frmDiscInfo(mDevice, True)
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuRecorderInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRecorderInfo.Click
        Using dlg As New frmRecorderInfo(mDevice)
            dlg.ShowDialog(Me)
        End Using
    End Sub

    ' The media change that follows reaches this window through MediaNotifier (OnMediaRemoved/OnMediaInserted).
    Private Sub mnuEjectDisc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEjectDisc.Click
        If mDevice IsNot Nothing Then mDevice.Eject()
    End Sub

    Private Sub mnuCloseTray_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCloseTray.Click
        If mDevice IsNot Nothing Then mDevice.CloseTray()
    End Sub

End Class
