Imports CDBurnerXP
Imports CDBurnerXP_Pro

''' <summary>The start, the main window, its project menu and toolbar (issue 2).</summary>
Public Class ShellTests

    ''' <summary>
    ''' g_sAction and g_sActionFile are globals shared by all tests, so they are cleared here with
    ''' the rest of the start state.
    ''' </summary>
    Public Sub New()
        Settings.Reload()
        ApplicationSettings.StartLastUsedProjectType = False
        ApplicationSettings.ExitToNotify = False
        ApplicationSettings.AutoUpdate = False
        g_sAction = ""
        g_sActionFile = ""
    End Sub

    ''' <summary>Shows the main window and answers its project menu with the button chosen.</summary>
    Private Shared Function StartMain(ByVal choose As Func(Of frmSelectProject, Button)) As mdiMain
        ' The project menu appears while the main window is being shown, so its answer is armed
        ' before Show. Pump then lets the chosen button take effect before the window is returned.
        Dim main As New mdiMain
        Ui.WhenShown(Of frmSelectProject)(Sub(menu) choose(menu).PerformClick())
        main.Show()
        Ui.Pump()
        Return main
    End Function

    <Fact>
    Public Sub ProjectMenuNoneEnablesNewAndExitClosesTheProgram()
        ' With the menu cancelled, New stays enabled, and a null Instance shows the menu has gone.
        Dim main As mdiMain = StartMain(Function(menu) menu.cmdCancel)
        Assert.True(main.tbNew1.Enabled)
        Assert.Null(frmSelectProject.Instance)

        ' New opens the menu again; Exit ends the program, even with close-to-tray on.
        ApplicationSettings.ExitToNotify = True
        ' Exit on the menu disposes the main window even though close-to-tray is on, unlike a
        ' plain Close.
        Ui.WhenShown(Of frmSelectProject)(Sub(menu) menu.cmdExit.PerformClick())
        main.tbNew1.PerformClick()
        Ui.Pump()
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub ProjectMenuDataOpensADataCompilationAndItIsRememberedForTheNextStart()
        Dim main As mdiMain = StartMain(Function(menu) menu.cmdData)
        Assert.IsType(Of frmDataCompilation)(main.ActiveMdiChild)
        ' Choosing Data records project type 1, which the second start below reads back.
        Assert.Equal(1, ApplicationSettings.LastUsedProjectType)
        For Each child As Form In main.MdiChildren
            child.Close()
        Next
        ' With this flag on, the next main window opens the remembered type directly. That is why
        ' no answer to the project menu is armed for nextStart.
        ApplicationSettings.StartLastUsedProjectType = True
        main.Dispose()

        Dim nextStart As New mdiMain
        nextStart.Show()
        Ui.Pump()
        Assert.IsType(Of frmDataCompilation)(nextStart.ActiveMdiChild)
        nextStart.Dispose()
    End Sub

    <Fact>
    Public Sub CommandLineReachesTheMatchingAction()
        ' A .dxp file maps to OpenData, .axp to OpenAudio and .iso to OpenISO. Several other files
        ' give OpenDataFiles, with their full paths joined by "?". A switch such as /oi becomes
        ' the action without its slash.
        SetActionFromCommandLine({"disc.dxp"})
        Assert.Equal("OpenData", g_sAction)
        SetActionFromCommandLine({"songs.axp"})
        Assert.Equal("OpenAudio", g_sAction)
        SetActionFromCommandLine({"image.iso"})
        Assert.Equal("OpenISO", g_sAction)
        SetActionFromCommandLine({"a.txt", "b.txt"})
        Assert.Equal("OpenDataFiles", g_sAction)
        Assert.Equal(Path.GetFullPath("a.txt") & "?" & Path.GetFullPath("b.txt"), g_sActionFile)
        SetActionFromCommandLine({"/oi", "image.iso"})
        Assert.Equal("oi", g_sAction)
    End Sub

    <Fact>
    Public Sub ToolbarStyleAndWindowBoundsAreRestoredAfterARestart()
        Dim main As mdiMain = StartMain(Function(menu) menu.cmdCancel)
        ' The menu switches the toolbar to text. Close saves the style and bounds, and Reload
        ' rereads the store as a restart would.
        main.mnuShowText.PerformClick()
        main.Size = New Size(700, 500)
        main.Location = New Point(20, 30)
        main.Close()
        Settings.Reload()

        main = StartMain(Function(menu) menu.cmdCancel)
        Assert.True(main.mnuShowText.Checked)
        ' tbAbout1 stands as a sample of the toolbar's buttons.
        Assert.Equal(ToolStripItemDisplayStyle.Text, main.tbAbout1.DisplayStyle)
        Assert.Equal(New Size(700, 500), main.Size)
        Assert.Equal(New Point(20, 30), main.Location)
        main.Close()
    End Sub

    <Fact>
    Public Sub CloseToTrayHidesTheWindowAndTheTrayMenuClosesIt()
        ApplicationSettings.ExitToNotify = True
        Dim main As mdiMain = StartMain(Function(menu) menu.cmdCancel)
        ' With close-to-tray on, Close hides the window and shows the tray icon; cmnuRestore
        ' reverses both.
        main.Close()
        Ui.Pump()
        Assert.False(main.IsDisposed)
        Assert.False(main.Visible)
        Assert.True(main.ntyMain.Visible)

        main.cmnuRestore.PerformClick()
        Assert.True(main.Visible)
        Assert.False(main.ntyMain.Visible)

        ' The tray menu's close disposes the window despite close-to-tray.
        main.cmnuClose.PerformClick()
        Ui.Pump()
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub AnUnknownLanguageSettingStartsTheMainWindowInTheInvariantLanguage()
        ' An unknown culture name does not stop the start: the forms fall back to the invariant
        ' culture. Finally restores the language for later tests.
        ApplicationSettings.AppLanguage = "xx-unknown"
        Try
            Dim main As mdiMain = StartMain(Function(menu) menu.cmdCancel)
            Assert.True(main.tbNew1.Enabled)
            Assert.Equal(Globalization.CultureInfo.InvariantCulture, CDBurnerXP.Forms.BaseForm.Culture)
            main.Close()
        Finally
            ApplicationSettings.AppLanguage = "en-US"
        End Try
    End Sub

    <Fact>
    Public Sub ToolbarOpensAboutAndWebLinks()
        Dim main As mdiMain = StartMain(Function(menu) menu.cmdCancel)
        ' Each handler records one value and closes its window. Two entries therefore prove that
        ' both toolbar buttons opened their window.
        Dim shown As New List(Of String)
        Ui.WhenShown(Of frmAbout)(Sub(f)
                                      shown.Add(f.lblProduct.Text)
                                      f.Close()
                                  End Sub)
        Ui.Click(main.tbAbout1)
        Ui.WhenShown(Of frmWeb)(Sub(f)
                                    shown.Add(f.lnkHelp.Url)
                                    f.Close()
                                End Sub)
        Ui.Click(main.tbWeb1)
        Assert.Equal(2, shown.Count)
        Assert.NotEqual("", shown(0))
        Assert.StartsWith("http", shown(1))
        main.Close()
    End Sub

End Class
