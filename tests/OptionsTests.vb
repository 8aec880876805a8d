Imports CDBurnerXP
Imports CDBurnerXP_Pro

''' <summary>The options dialog and the one settings store behind it (issue 3).</summary>
Public Class OptionsTests

    ''' <summary>
    ''' xunit creates a new instance for each test, so every test begins from the reloaded store
    ''' with close-to-tray, single unit, auto update and last-project start all off, whatever an
    ''' earlier test saved.
    ''' </summary>
    Public Sub New()
        Settings.Reload()
        ApplicationSettings.ExitToNotify = False
        ApplicationSettings.OnlyUseSingleUnit = False
        ApplicationSettings.AutoUpdate = False
        ApplicationSettings.StartLastUsedProjectType = False
    End Sub

    ''' <summary>
    ''' The watcher is set before the click because the options dialog is expected to be open while
    ''' the click is still running. Ui.Click also raises the toolbar's ItemClicked, which
    ''' PerformClick alone does not do under Mono.
    ''' </summary>
    Private Shared Sub WithOptions(ByVal main As mdiMain, ByVal change As Action(Of frmOptions))
        Ui.WhenShown(Of frmOptions)(change)
        Ui.Click(main.tbOptions1)
    End Sub

    <Fact>
    Public Sub OptionsAreKeptAndTheMainWindowFollowsThem()
        ' An empty de folder beside the program lets cboLanguage offer an item tagged de; without
        ' it, First would throw. Directory.Delete in Finally only removes it while it stays empty.
        Dim german As String = Path.Combine(Application.StartupPath, "de")
        Directory.CreateDirectory(german)
        Try
            Dim main As New mdiMain
            ' Cancelling the project menu leaves the main window with no compilation open.
            Ui.WhenShown(Of frmSelectProject)(Sub(menu) menu.cmdCancel.PerformClick())
            main.Show()

            WithOptions(main, Sub(options)
                                  options.cboLanguage.SelectedItem = options.cboLanguage.Items.Cast(Of CDBurnerXP.Forms.TaggedComboBoxItem).First(Function(i) CStr(i.Tag) = "de")
                                  options.chkExitToNotify.Checked = True
                                  options.chkUseSingleUnit.Checked = True
                                  options.txtDefaultDiscLabel.Text = "Backup $year"
                                  options.chklMessageBoxes.SetItemChecked(0, False)
                                  ' The example expands $year to the current year as typed, while
                                  ' DataLabel keeps the literal $year.
                                  Assert.Equal("Example: Backup " & Date.Now.Year, options.lblExample.Text)
                                  options.cmdOK.PerformClick()
                              End Sub)
            Assert.Equal("de", ApplicationSettings.AppLanguage)
            Assert.Equal("Backup $year", ApplicationSettings.DataLabel)
            Assert.True(CDBurnerXP.IO.FormatFileSize.UseSingleUnit)
            ' 512 * 1024 = 524288 bytes; with a single unit on, this is shown as 0.50 MB rather
            ' than as kilobytes.
            Assert.Equal("0.50 MB", CDBurnerXP.IO.FormatFileSize.Format(512 * 1024))
            ' Unchecking the first message-box entry stores False under
            ' MessageBoxes/AudioTracksSorted; True is the fallback if nothing was saved.
            Assert.False(Conversion.ToBoolean(Settings.GetValue("MessageBoxes", "AudioTracksSorted", True)))

            ' Reopened after a restart of the store, the dialog shows the saved values; Cancel keeps them.
            Settings.Reload()
            WithOptions(main, Sub(options)
                                  Assert.True(options.chkExitToNotify.Checked)
                                  Assert.Equal("Backup $year", options.txtDefaultDiscLabel.Text)
                                  Assert.False(options.chklMessageBoxes.GetItemChecked(0))
                                  options.chkExitToNotify.Checked = False
                                  options.cmdCancel.PerformClick()
                              End Sub)
            ' Cancel drops the unchecking, so the value saved with OK remains.
            Assert.True(ApplicationSettings.ExitToNotify)

            ' The main window now closes to the tray.
            main.Close()
            ' Pump lets the close run. The window is then hidden behind the tray icon, not
            ' disposed.
            Ui.Pump()
            Assert.False(main.IsDisposed)
            Assert.True(main.ntyMain.Visible)
            ' The tray menu's close ends the window for real, so no form remains for the next
            ' test.
            main.cmnuClose.PerformClick()
        Finally
            ' These are restored even when an assertion fails. The folder goes last.
            ApplicationSettings.AppLanguage = "en-US"
            ApplicationSettings.ExitToNotify = False
            Directory.Delete(german)
        End Try
    End Sub

    <Fact>
    Public Sub DefaultSettingsResetsOnlyTheControls()
        ApplicationSettings.ExitToNotify = True
        ApplicationSettings.DataLabel = "Mine"
        Dim answered As New List(Of String)
        Using options As New frmOptions
            options.Show()
            ' The Yes answer confirms the reset question. It must be armed before the click that
            ' asks it.
            Ui.AnswerMessageBox(answered, DialogResult.Yes)
            options.cmdDefault.PerformClick()
            Assert.Single(answered)
            Assert.False(options.chkExitToNotify.Checked)
            Assert.Equal("Disc", options.txtDefaultDiscLabel.Text)
            Assert.Equal("en-US", CStr(DirectCast(options.cboLanguage.SelectedItem, CDBurnerXP.Forms.TaggedComboBoxItem).Tag))
        End Using
        ' The defaults change only the controls; since OK is never clicked, the store keeps
        ' ExitToNotify True and "Mine".
        Assert.True(ApplicationSettings.ExitToNotify)
        Assert.Equal("Mine", ApplicationSettings.DataLabel)
    End Sub

End Class
