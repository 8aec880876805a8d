Imports CDBurnerXP.Burning
Imports CDBurnerXP_Pro
Imports NMSDVDXLib
Imports RocketDivision.StarBurnX
Imports VirtualRecorder

''' <summary>
''' Issue 4: erase, disc information, recorder information, eject and close tray, each through the program's
''' own windows over a virtual recorder folder made for the test.
''' </summary>
Public Class DeviceTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own temporary folder (the Guid "N" format gives 32 hex digits with no
    ''' dashes), so recorder files written by one test do not land in another test's folder.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "cdbxp-device-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Read when the instance is created, before the constructor overwrites the variable, so
    ''' Dispose can put back whatever the process had, including Nothing.
    ''' </summary>
    Private ReadOnly m_OldFolder As String = Environment.GetEnvironmentVariable("CDBXP_RECORDERS")

    Public Sub New()
        ' Points the recorders at the fresh, per-instance folder before any test body asks for a
        ' Recorder or a Drive.
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", m_Folder)
        ' MySettings.Default is shared by every test, so this setting is cleared again for each
        ' instance instead of keeping whatever an earlier test or run left in it.
        CDBurnerXP_Pro.My.MySettings.Default.DataEraseEject = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' MediaNotifier is shared state that DiscInfoFollowsEjectCloseTrayAndNewMedium switches
        ' on; turning it off here keeps it from reacting to drives in later tests.
        MediaNotifier.Enabled = False
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", m_OldFolder)
        ' Only an IOException, such as a file still held open in the folder, is swallowed; any
        ' other exception from the recursive delete still fails the test.
        Try
            Directory.Delete(m_Folder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>Recorder 0 (E:) with the named medium inserted.</summary>
    Private Function Insert(medium As String) As Recorder
        ' Always uses recorder 0. The medium is chosen by the text written to medium.txt in that
        ' recorder's folder, for example "CD-RW", "DVD+R" or "none" for an empty drive.
        Dim r As Recorder = Recorder.All()(0)
        File.WriteAllText(Path.Combine(r.Folder, "medium.txt"), medium)
        Return r
    End Function

    Private Shared Function Iso(label As String) As Stream
        ' Builds a small ISO 9660 image with Joliet names and one five-byte file, so a written
        ' data session carries a label and a volume type that the disc-info test can check.
        Dim builder As New DiscUtils.Iso9660.CDBuilder With {.UseJoliet = True, .VolumeIdentifier = label}
        builder.AddFile("readme.txt", Text.Encoding.ASCII.GetBytes("hello"))
        Return builder.Build()
    End Function

    Private Shared Function Pcm(seconds As Integer) As Stream
        ' Silent audio made of zero bytes, seconds × 75 sectors × AudioSectorSize long. Pcm(2) is
        ' 150 sectors; the -1 is there because a VB array bound is the last index, not the length.
        Return New MemoryStream(New Byte(seconds * 75 * Recorder.AudioSectorSize - 1) {})
    End Function

    ''' <summary>
    ''' Flattens the tree depth-first, each node's text before its children's, so Contains finds a
    ''' line wherever it sits in the tree.
    ''' </summary>
    Private Shared Function Lines(nodes As TreeNodeCollection) As List(Of String)
        Dim result As New List(Of String)
        For Each node As TreeNode In nodes
            result.Add(node.Text)
            result.AddRange(Lines(node.Nodes))
        Next
        Return result
    End Function

    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        ' Gives up quietly after 15 seconds instead of failing; the assertions that follow each
        ' call catch a condition that never became true.
        Dim until As Date = Date.Now.AddSeconds(15)
        Do Until condition() OrElse Date.Now > until
            Pump(50)
        Loop
    End Sub

    <Fact>
    Public Sub QuickEraseFromProjectMenuEmptiesWrittenCdRw()
        Dim r As Recorder = Insert("CD-RW")
        r.WriteSession({New WriteTrack(Iso("OLD"), False)}, False, False)
        Dim progress As New List(Of Short)
        ' Only NMS_ERASEPROGRESS values are kept; the test later needs 100 among them to show that
        ' the erase reported completion. Every write to the list is taken under a lock.
        Dim onStatus As DeviceX.EraseStatusEventHandler = Sub(i, status, p)
                                                               SyncLock progress
                                                                   If status = eEraseStatusCodeX.NMS_ERASEPROGRESS Then progress.Add(p)
                                                               End SyncLock
                                                           End Sub
        ' EraseStatus is a shared event, so the handler is removed again right after the erase to
        ' keep it from collecting progress in later tests.
        AddHandler DeviceX.EraseStatus, onStatus
        Dim main As New mdiMain
        ' Registered before Show because the project chooser appears while the main window is
        ' being shown; cancelling it leaves the main window open with no project chosen.
        Ui.WhenShown(Of frmSelectProject)(Sub(menu) menu.cmdCancel.PerformClick())
        main.Show()
        ' Answers the erase dialog as soon as StartErase opens it. Index 0 is the method this
        ' test's name calls quick; the next test picks index 1 for the full erase.
        Ui.WhenShown(Of frmEraseDisc)(Sub(dlg)
                                          dlg.cboEraseMethod.SelectedIndex = 0
                                          dlg.cmdEraseDisc.PerformClick()
                                      End Sub)
        main.StartErase()
        RemoveHandler DeviceX.EraseStatus, onStatus
        main.Dispose()
        Assert.True(r.IsBlank)
        Assert.Contains(100S, progress)
    End Sub

    <Fact>
    Public Sub FullEraseFromAudioCompilationEmptiesWrittenCdRw()
        Dim r As Recorder = Insert("CD-RW")
        r.WriteSession({New WriteTrack(Pcm(2), True)}, True, False)
        ' The track's file path is captured before the erase so the test can check afterwards that
        ' the file is gone.
        Dim track As String = r.Tracks(0).FilePath
        Using w As New frmAudioCompilation
            w.Show()
            ' Lets the compilation window finish loading before its menu item is clicked.
            Pump(300)
            Ui.WhenShown(Of frmEraseDisc)(Sub(dlg)
                                              dlg.cboEraseMethod.SelectedIndex = 1
                                              dlg.cmdEraseDisc.PerformClick()
                                          End Sub)
            w.mnuEraseDisc.PerformClick()
        End Using
        Assert.True(r.IsBlank)
        Assert.False(r.IsClosed)
        Assert.False(File.Exists(track))
    End Sub

    <Fact>
    Public Sub EraseRefusesCdRWithTheFormsMessage()
        Dim r As Recorder = Insert("CD-R")
        r.WriteSession({New WriteTrack(Iso("KEEP"), False)}, False, False)
        Dim texts As New List(Of String)
        Using dlg As New frmEraseDisc(New Drive(r), Nothing)
            dlg.Show()
            ' Records the text of the next message box. Single() below also proves that exactly
            ' one box appeared.
            AnswerMessageBox(texts)
            dlg.cmdEraseDisc.PerformClick()
        End Using
        Assert.Contains("Selected drive does not support Re-Writable discs", texts.Single())
        ' The session written above must still be on the disc after the refused erase.
        Assert.False(r.IsBlank)
    End Sub

    <Fact>
    Public Sub EraseWithoutDiscIsRefusedByCheckDisc()
        Dim r As Recorder = Insert("none")
        Dim texts As New List(Of String)
        Using dlg As New frmEraseDisc(New Drive(r), Nothing)
            dlg.Show()
            AnswerMessageBox(texts, DialogResult.Cancel)
            dlg.cmdEraseDisc.PerformClick()
            ' After the cancelled no-disc prompt, the erase button stays enabled so the user can
            ' try again.
            Assert.True(dlg.cmdEraseDisc.Enabled)
        End Using
        Assert.Contains("no disc", texts.Single())
    End Sub

    <Fact>
    Public Sub DiscInfoShowsDataAndAudioSessions()
        Dim r As Recorder = Insert("CD-R")
        r.WriteSession({New WriteTrack(Iso("DATA"), False)}, False, False)
        r.WriteSession({New WriteTrack(Pcm(2), True)}, False, False)
        Using dlg As New frmDiscInfo(New Drive(r), True)
            dlg.Show()
            ' Waits for both a filled tree and an idle background refresh, since nodes can appear
            ' while the refresh is still running.
            WaitFor(Function() dlg.tvwDiscInfo.Nodes.Count > 0 AndAlso Not dlg.bgwRefresh.IsBusy)
            Dim shown As List(Of String) = Lines(dlg.tvwDiscInfo.Nodes)
            Assert.Contains("E:  VIRTUAL  BD-RE WRITER 0  v1.00", shown)
            Assert.Contains("Media Type: CD-R", shown)
            Assert.Contains("Disc Status: Disc Open", shown)
            Assert.Contains("Number Of Sessions: 2", shown)
            Assert.Contains("Volume Type: ISO9660  JOLIET ", shown)
            Assert.Contains("Track Type: Audio", shown)
            Assert.Contains("Session: 03", shown)
            Assert.Contains("Empty Track: Yes", shown)
            ' Converts sectors to MiB: sectors × 2048 bytes ÷ 1048576, compared to three decimal
            ' places. The next line applies the same conversion to the chart's maximum.
            Assert.Equal(r.UsedSectors * 2048 / 1048576, dlg.UsedSpace.PieValue, 3)
            Assert.Equal(359847 * 2048 / 1048576, dlg.MediaChart.MaxValue, 3)

            ' A disc that cannot be read any more is reported, and the window leaves its wait.
            Dim toc As String = Path.Combine(r.Folder, "disc", "toc.txt")
            ' Rewrites every line that starts with "track" in the table of contents to "track" TAB
            ' "1", so the next refresh finds a disc it cannot read.
            File.WriteAllLines(toc, File.ReadAllLines(toc).Select(Function(l) If(l.StartsWith("track"), "track" & vbTab & "1", l)))
            Dim texts As New List(Of String)
            AnswerMessageBox(texts)
            dlg.cmdRefreshDisc.PerformClick()
            WaitFor(Function() texts.Count > 0 AndAlso Not dlg.bgwRefresh.IsBusy)
            Assert.Single(texts)
            ' The cursor must be back to Default, which shows that the wait cursor is also cleared
            ' on the failure path.
            Assert.Equal(Cursors.Default, dlg.Cursor)
        End Using
    End Sub

    <Fact>
    Public Sub DiscInfoFollowsEjectCloseTrayAndNewMedium()
        Dim r As Recorder = Insert("DVD+R")
        Dim drive As New Drive(r)
        Using dlg As New frmDiscInfo(drive, True)
            dlg.Show()
            ' A media change that arrives during a refresh is dropped by the window, so the first one ends first.
            WaitFor(Function() Lines(dlg.tvwDiscInfo.Nodes).Contains("Disc Status: Disc Empty") AndAlso Not dlg.bgwRefresh.IsBusy)
            ' The notifier is limited to this drive's letter and switched on only after the first
            ' refresh has ended.
            MediaNotifier.DriveLetter = drive.DriveInfo.Letter
            MediaNotifier.Enabled = True
            drive.Eject()
            WaitFor(Function() Lines(dlg.tvwDiscInfo.Nodes).Contains("No Media In Drive") AndAlso Not dlg.bgwRefresh.IsBusy)
            Assert.Contains("No Media In Drive", Lines(dlg.tvwDiscInfo.Nodes))
            ' With no medium, both the free and the used parts of the pie are zero.
            Assert.Equal(0.0, dlg.FreeSpace.PieValue + dlg.UsedSpace.PieValue)
            ' The medium is swapped while the tray is open, so closing the tray brings in a
            ' different disc.
            File.WriteAllText(Path.Combine(r.Folder, "medium.txt"), "BD-RE")
            drive.CloseTray()
            WaitFor(Function() Lines(dlg.tvwDiscInfo.Nodes).Contains("Media Type: BD-RE(Blu-Ray)"))
            Assert.Contains("Media Type: BD-RE(Blu-Ray)", Lines(dlg.tvwDiscInfo.Nodes))
        End Using
        Assert.False(r.TrayOpen)
    End Sub

    <Fact>
    Public Sub EjectAndCloseTrayFromDataCompilationReachItsWindow()
        Dim r As Recorder = Insert("CD-RW")
        Using compilation As New frmDataCompilation
            compilation.Show()
            ' Waits for the status bar to show the medium first, so the later change to "No Disc"
            ' can only come from the eject.
            WaitFor(Function() compilation.sbrInDrive.Text.Contains("CD-RW"))
            compilation.mnuEjectDisc.PerformClick()
            ' The tray state changes at once when the menu is clicked, while the status bar
            ' follows later, hence the wait below.
            Assert.True(r.TrayOpen)
            WaitFor(Function() Not compilation.sbrInDrive.Text.Contains("CD-RW"))
            Assert.Contains("No Disc", compilation.sbrInDrive.Text)
            compilation.mnuCloseTray.PerformClick()
            Assert.False(r.TrayOpen)
            WaitFor(Function() compilation.sbrInDrive.Text.Contains("CD-RW"))
            Assert.Contains("CD-RW", compilation.sbrInDrive.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RecorderInfoListsTheDriveAndCopiesAll()
        ' Index 1 is a second recorder, which reports itself as a DVD-RW writer.
        Dim drive As New Drive(Recorder.All()(1))
        Using dlg As New frmRecorderInfo(drive)
            dlg.Show()
            ' Read straight after Show with no wait, so the recorder tree is expected to be filled
            ' by the time Show returns.
            Dim shown As List(Of String) = Lines(dlg.tvwRecInfo.Nodes)
            Assert.Contains("Model: DVD-RW WRITER 1", shown)
            Assert.Contains("Max Burn Speed: 33240 KB/s", shown)
            Assert.Contains("Reads Blu-Ray (BD-R): No", shown)
            Assert.Contains("Writes DVD+R: Yes", shown)
            dlg.mnuCopyAll.PerformClick()
        End Using
        ' The clipboard is read after the dialog is disposed, so the copied text must outlive the
        ' window.
        Dim copied As String = Clipboard.GetText()
        ' Makes both line-ending styles compare equal: "a" LF "b" becomes "a" CRLF "b", and "a"
        ' CRLF "b" first becomes "a" CR CR LF "b", then the doubled CR collapses back to "a" CRLF
        ' "b".
        Assert.Contains("Supported Read Features" & vbCrLf & "  Reads CD-R: Yes", copied.Replace(vbLf, vbCrLf).Replace(vbCr & vbCr, vbCr))
    End Sub

End Class
