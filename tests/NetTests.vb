Imports CDBurnerXP_Pro
Imports System.Threading

''' <summary>
''' Error report, drive report and update check against the stand-in web server, which each test
''' starts on a free loopback port and points the program at through CDBXP_WEB_URL.
''' </summary>
Public Class NetTests
    Implements IDisposable

    ''' <summary>
    ''' One unique folder holds the server's files and the recorder folder, so Dispose removes
    ''' everything with one recursive delete.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "nettests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Server As WebServer
    Private ReadOnly m_Boxes As New List(Of String)

    Public Sub New()
        ' Port 0 lets the system pick a free port; Url then carries the port that was actually
        ' chosen.
        m_Server = New WebServer(m_Folder, 0)
        m_Server.Start()
        Environment.SetEnvironmentVariable("CDBXP_WEB_URL", m_Server.Url)
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", Path.Combine(m_Folder, "recorders"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Server.Stop()
        ' Both variables are removed rather than restored to earlier values.
        Environment.SetEnvironmentVariable("CDBXP_WEB_URL", Nothing)
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", Nothing)
        Try
            ' A bare Catch, so any failure to delete the folder is ignored.
            Directory.Delete(m_Folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>Points the program at a port where nobody listens.</summary>
    Private Sub ServerDown()
        ' A second server is built but never started, so its Url names an address with no listener
        ' behind it.
        Environment.SetEnvironmentVariable("CDBXP_WEB_URL", New WebServer(m_Folder, 0).Url)
    End Sub

    Private Function Reports(ByVal kind As String) As String()
        ' Reports are files named after their kind, for example "error-…txt" or "drive-…txt".
        Return Directory.GetFiles(m_Server.ReportFolder, kind & "-*.txt")
    End Function

    Private Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim until As Date = Date.Now.AddSeconds(20)
        Do Until done() OrElse Date.Now > until
            Ui.Pump(50)
        Loop
        ' Unlike a plain wait, a timeout fails the test here.
        Assert.True(done(), "timed out")
    End Sub

    Private Sub Serve(ByVal version As String, ByVal setupFile As String)
        ' version.txt holds the version on its first line and the setup file's name on its second,
        ' separated by LF.
        File.WriteAllText(Path.Combine(m_Server.UpdateFolder, "version.txt"), version & vbLf & setupFile & vbLf)
        ' The setup file's contents are "setup of " plus the version, which the download test
        ' later compares exactly.
        File.WriteAllText(Path.Combine(m_Server.UpdateFolder, setupFile), "setup of " & version)
    End Sub

    <Fact>
    Public Sub ErrorReportSendStoresReportAndAbortCloses()
        Dim form As New frmErrorReport(New InvalidOperationException("tray stuck"))
        form.Show()
        form.txtUserInfo.Text = "I pressed Burn"
        form.txtEmail.Text = "user@example.org"
        Ui.AnswerMessageBox(m_Boxes)
        form.cmdSendReport.PerformClick()
        WaitFor(Function() m_Boxes.Count > 0)

        Dim report As String = File.ReadAllText(Reports("error").Single())
        Assert.Contains("tray stuck", report)
        Assert.Contains("email: user@example.org", report)
        Assert.Contains("info: I pressed Burn", report)
        Assert.Single(Directory.GetFiles(m_Server.ReportFolder, "error-*.png"))
        ' After a successful send, the send button is still visible.
        Assert.True(form.cmdSendReport.Visible)

        form.cmdAbort.PerformClick()
        Assert.Equal(DialogResult.Abort, form.DialogResult)
        Assert.False(form.Visible)
    End Sub

    <Fact>
    Public Sub ErrorReportServerDownShowsErrorAndIgnoreCloses()
        ServerDown()
        Dim form As New frmErrorReport(New InvalidOperationException("tray stuck"))
        form.Show()
        Ui.AnswerMessageBox(m_Boxes)
        form.cmdSendReport.PerformClick()
        WaitFor(Function() m_Boxes.Count > 0)
        Assert.Contains("Error while trying to send error report.", m_Boxes(0))
        ' After a failed send, the button is visible and enabled again so the user can retry.
        Assert.True(form.cmdSendReport.Visible AndAlso form.cmdSendReport.Enabled)

        form.cmdIgnore.PerformClick()
        Assert.Equal(DialogResult.Ignore, form.DialogResult)
        Assert.False(form.Visible)
    End Sub

    <Fact>
    Public Sub ErrorReportIgnoreWhileSendingCanKeepTheDialog()
        ' A listener that never answers keeps the send running.
        Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        silent.Start()
        ' The started listener takes connections but never answers, and the URL uses the port the
        ' system assigned to it.
        Environment.SetEnvironmentVariable("CDBXP_WEB_URL", "http://127.0.0.1:" & CType(silent.LocalEndpoint, Net.IPEndPoint).Port & "/")
        Dim keptOpen As Boolean
        Ui.WhenShown(Of frmErrorReport)(
            Sub(f)
                f.cmdSendReport.PerformClick()
                ' Ignore during a running send asks first; answering No keeps the dialog open.
                Ui.AnswerMessageBox(m_Boxes, DialogResult.No)
                f.cmdIgnore.PerformClick()
                ' Only a dialog still open after "No" is found by this second look.
                Ui.WhenShown(Of frmErrorReport)(Sub(f2)
                                                    keptOpen = True
                                                    ' This time Yes, so Abort closes the dialog and
                                                    ' ShowDialog returns Abort.
                                                    Ui.AnswerMessageBox(m_Boxes, DialogResult.Yes)
                                                    f2.cmdAbort.PerformClick()
                                                End Sub, 2000)
            End Sub)
        Try
            Using form As New frmErrorReport(New InvalidOperationException("tray stuck"))
                ' ShowDialog blocks until the registered callbacks close the dialog.
                Assert.Equal(DialogResult.Abort, form.ShowDialog())
            End Using
            Assert.True(keptOpen)
            ' The first recorded box is the prompt that Ignore raised while the send was still
            ' running.
            Assert.Contains("still in progress", m_Boxes(0))
        Finally
            ' The listener is stopped even when an assertion fails.
            silent.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ReportDriveSendsRecorderAndThanks()
        Dim form As New frmReportDrive()
        form.Show()
        Ui.AnswerMessageBox(m_Boxes)
        form.cmdReport.PerformClick()
        WaitFor(Function() m_Boxes.Count > 0)

        Assert.Contains("Thank you", m_Boxes(0))
        Dim report As String = File.ReadAllText(Reports("drive").Single())
        Assert.Contains("vendor: " & form.cbDevice.SelectedDevice.DriveInfo.Vendor, report)
        Assert.Contains("model: " & form.cbDevice.SelectedDevice.DriveInfo.Product, report)
        Assert.Contains("type: internal", report)
        ' A successful report closes the form.
        Assert.False(form.Visible)
    End Sub

    <Fact>
    Public Sub ReportDriveServerDownShowsErrorAndEnablesButton()
        ServerDown()
        Dim form As New frmReportDrive()
        form.Show()
        Ui.AnswerMessageBox(m_Boxes)
        form.cmdReport.PerformClick()
        WaitFor(Function() m_Boxes.Count > 0)

        Assert.Contains("Error while trying to send drive report.", m_Boxes(0))
        Assert.True(form.cmdReport.Enabled)
        ' On failure the form stays open, so the test closes it itself.
        Assert.True(form.Visible)
        form.Close()
    End Sub

    ''' <summary>Under Mono, PerformClick on a button does not reach its tool strip's ItemClicked; a mouse click does.</summary>
    Private Sub ClickOnStrip(ByVal strip As ToolStrip, ByVal item As ToolStripItem)
        ' Invokes the protected OnItemClicked through reflection, which raises ItemClicked with
        ' this item just as a mouse click would.
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(strip, New Object() {New ToolStripItemClickedEventArgs(item)})
    End Sub

    <Fact>
    Public Sub CheckForUpdateTellsLatestOrNewerVersion()
        Dim strip As New MainToolStrip()
        ' Serves a low version number, for which the check is expected to report the latest
        ' version.
        Serve("0.1", "setup.exe")
        Ui.AnswerMessageBox(m_Boxes)
        ClickOnStrip(strip, strip.tbCheckVersion1)
        Assert.Contains("latest version", m_Boxes.Single())

        Serve("999.2", "setup.exe")
        ' Answers No to the offer of the newer version.
        Ui.AnswerMessageBox(m_Boxes, DialogResult.No)
        ClickOnStrip(strip, strip.tbCheckVersion1)
        ' Index 1 because the list still holds the first box. The served "999.2" is shown in
        ' four-part form as 999.2.0.0.
        Assert.Contains("Version 999.2.0.0 is available", m_Boxes(1))
    End Sub

    <Fact>
    Public Sub BackgroundUpdateDownloadsNewerSetup()
        ' A unique setup name keeps the download target in the shared Updates temp folder from
        ' clashing with earlier runs.
        Dim setupFile As String = "setup-" & Guid.NewGuid().ToString("N") & ".exe"
        Dim downloaded As String = Path.Combine(Path.GetTempPath(), "Updates", setupFile)
        Serve("999.3", setupFile)
        Dim oldContext As SynchronizationContext = SynchronizationContext.Current
        ' Installs a Windows Forms synchronization context so that work posted back from the
        ' background check runs on this thread while WaitFor pumps messages; the old context is
        ' restored in Finally.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Try
            Ui.AnswerMessageBox(m_Boxes, DialogResult.No)
            CDBurnerXP.Net.AutoUpdate.BeginCheckAndDownloadUpdate()
            WaitFor(Function() m_Boxes.Count > 0)
        Finally
            SynchronizationContext.SetSynchronizationContext(oldContext)
        End Try

        Assert.Contains("Version 999.3.0.0 has been downloaded", m_Boxes(0))
        Assert.Equal("setup of 999.3", File.ReadAllText(downloaded))
        ' The downloaded file lies outside the test folder, so it is deleted here.
        File.Delete(downloaded)
    End Sub

End Class
