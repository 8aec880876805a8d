''' <summary>
''' A toolbar control that builds its own buttons, separators and right-click menu in the
''' constructor, then reacts to clicks by matching each button's Tag string. The constructor lays
''' out the items, hides the update button when online updates are not allowed, restores the saved
''' display style by clicking the matching menu entry, and finally fills captions and tooltips from
''' a resource table. The three style handlers restyle every item, keep the menu check marks
''' exclusive and save the choice to the application settings. A shared image list is loaded once,
''' on demand, for all instances.
''' </summary>
Public Class MainToolStrip
    Inherits ToolStrip

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these fields; in this class only the three
    ''' context-menu items are wired that way, while button clicks arrive through OnItemClicked.
    ''' </summary>
    Friend WithEvents tbDiscInfo1 As ToolStripButton
    Friend WithEvents tbRecorderInfo1 As ToolStripButton
    Friend WithEvents tbEject1 As ToolStripButton
    Friend WithEvents tbSepa2 As ToolStripSeparator
    Friend WithEvents tbSepa1 As ToolStripSeparator
    Friend WithEvents tbErase1 As ToolStripButton
    Friend WithEvents tbBurn1 As ToolStripButton
    Friend WithEvents tbCloseTray1 As ToolStripButton
    Friend WithEvents tbAbout1 As ToolStripButton
    Friend WithEvents tbHelp1 As ToolStripButton
    Friend WithEvents tbWeb1 As ToolStripButton
    Friend WithEvents tbSepa3 As ToolStripSeparator
    Friend WithEvents tbOptions1 As ToolStripButton
    Friend WithEvents tbCheckVersion1 As ToolStripButton
    Friend WithEvents tbOpen1 As ToolStripButton
    Friend WithEvents tbSave1 As ToolStripButton
    Friend WithEvents tbPrint1 As ToolStripButton
    Friend WithEvents tbShowDropbox As ToolStripButton
    Friend WithEvents tbNew1 As ToolStripButton
    ''' <summary>
    ''' These three menu items form a mutually exclusive choice of display style; their Checked
    ''' flags are kept consistent only by the click handlers at the end of the class.
    ''' </summary>
    Friend WithEvents mnuShowIcons As MenuItem
    Friend WithEvents mnuShowIconsText As MenuItem
    Friend WithEvents cmnuToolbar As ContextMenu
    Friend WithEvents mnuShowText As MenuItem
    ''' <summary>
    ''' Shared, so one image list exists for the whole process and every MainToolStrip reads the
    ''' same instance; it stays Nothing until InitAnimations runs.
    ''' </summary>
    Private Shared imlAnimations As ImageList
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Lookups go to the named resource table in the entry assembly, meaning the executable that
    ''' started the process rather than necessarily the assembly holding this class. GetString
    ''' returns Nothing for an absent key, and that value is assigned as is.
    ''' </summary>
    Private RM As New Resources.ResourceManager("CDBurnerXP_Pro.Strings", System.Reflection.Assembly.GetEntryAssembly)

    ''' <summary>
    ''' Lets callers reach the shared image list without an instance; each read calls
    ''' InitAnimations, which builds the list only on the first call.
    ''' </summary>
    Public Shared ReadOnly Property Animations() As ImageList
        Get
            ' A fresh container is passed on every read, but it is used only while the list is
            ' still Nothing; on later reads it goes unused.
            InitAnimations(New System.ComponentModel.Container)
            Return imlAnimations
        End Get
    End Property

    ''' <summary>
    ''' Order matters here: items are created, sized and added to Items first, then the saved
    ''' display style is applied, and only then are texts translated. The style handlers loop over
    ''' Items, so running them before AddRange would style nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.tbSepa2 = New System.Windows.Forms.ToolStripSeparator
        Me.tbSepa1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbSepa3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbNew1 = New System.Windows.Forms.ToolStripButton
        Me.tbOpen1 = New System.Windows.Forms.ToolStripButton
        Me.tbSave1 = New System.Windows.Forms.ToolStripButton
        Me.tbPrint1 = New System.Windows.Forms.ToolStripButton
        Me.tbErase1 = New System.Windows.Forms.ToolStripButton
        Me.tbBurn1 = New System.Windows.Forms.ToolStripButton
        Me.tbShowDropbox = New System.Windows.Forms.ToolStripButton
        Me.tbDiscInfo1 = New System.Windows.Forms.ToolStripButton
        Me.tbRecorderInfo1 = New System.Windows.Forms.ToolStripButton
        Me.tbEject1 = New System.Windows.Forms.ToolStripButton
        Me.tbCloseTray1 = New System.Windows.Forms.ToolStripButton
        Me.tbOptions1 = New System.Windows.Forms.ToolStripButton
        Me.tbCheckVersion1 = New System.Windows.Forms.ToolStripButton
        Me.tbWeb1 = New System.Windows.Forms.ToolStripButton
        Me.tbHelp1 = New System.Windows.Forms.ToolStripButton
        Me.tbAbout1 = New System.Windows.Forms.ToolStripButton

        ' Layout is suspended while many properties change and resumed only after translation, so
        ' the strip lays out once with its final texts and styles.
        Me.SuspendLayout()

        With Me
            With tbSepa2
                .Name = "tbSepa2"
                .Size = New System.Drawing.Size(6, 31)
            End With

            With tbSepa1
                .Name = "tbSepa1"
                .Size = New System.Drawing.Size(6, 31)
            End With

            With tbSepa3
                .Name = "tbSepa3"
                .Size = New System.Drawing.Size(6, 31)
            End With

            .Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            ' Images are scaled to 24 by 24 pixels inside 28 by 28 buttons, leaving 2 pixels on
            ' each side; the separators share the strip's 31-pixel height.
            .ImageScalingSize = New System.Drawing.Size(24, 24)

            ' This array fixes the on-screen order from left to right: four buttons, a separator,
            ' three buttons, a separator, four buttons, a separator, then five buttons. The
            ' separators are members of Items too, so the style loops touch them as well.
            .Items.AddRange(New System.Windows.Forms.ToolStripItem() {tbNew1, tbOpen1, tbSave1, tbPrint1, tbSepa1, tbErase1, tbBurn1, tbShowDropbox, tbSepa2, tbDiscInfo1, tbRecorderInfo1, tbEject1, tbCloseTray1, tbSepa3, tbOptions1, tbCheckVersion1, tbWeb1, tbHelp1, tbAbout1})

            .Location = New System.Drawing.Point(0, 0)
            .Name = "tbMain1"

            ' System render mode draws the strip with the plain operating-system style rather than
            ' the gradient professional renderer.
            .RenderMode = System.Windows.Forms.ToolStripRenderMode.System
            .Size = New System.Drawing.Size(1026, 31)
            .TabIndex = 1
            .Text = "Main Toolbar"
        End With

        ' Every button follows the same pattern: image-only display, a 28 by 28 size, a Tag that
        ' OnItemClicked matches on, and a Text that Translate overwrites before the strip is
        ' shown.
        With tbNew1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.DocumentNew
            ' Pixels of exactly magenta in the bitmap are drawn as transparent.
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbNew1"
            .Size = New System.Drawing.Size(28, 28)
            ' Tags are what the Select Case in OnItemClicked compares, so renaming a tag means
            ' changing the matching Case as well.
            .Tag = "Open"
            .Text = "ToolStripButton1"
            ' This button starts hidden and nothing in this class makes it visible; it still sits
            ' in Items, so the style handlers and Translate still update it.
            .Visible = False
        End With

        With tbOpen1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.FolderMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbOpen1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Open"
            .Text = "ToolStripButton1"
        End With

        With tbSave1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.Save
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbSave1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Save"
            .Text = "ToolStripButton2"
        End With

        With tbPrint1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.PrinterMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbPrint1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Print"
            .Text = "ToolStripButton5"
        End With

        With tbErase1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.EraseDiscMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbErase1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Erase"
            .Text = "ToolStripButton6"
        End With

        With tbBurn1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.BurnDiscMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbBurn1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Burn"
            .Text = "ToolStripButton7"
        End With

        With tbShowDropbox
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.drop24
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbShowDropbox"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Dropbox"
            .Text = "ToolStripButton1"
        End With

        With tbDiscInfo1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.DiscInformationMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbDiscInfo1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "DiscInfo"
            .Text = "ToolStripButton8"
        End With

        With tbRecorderInfo1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.RecorderInformationMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbRecorderInfo1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "RecorderInfo"
            .Text = "ToolStripButton9"
        End With

        With tbEject1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.EjectMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbEject1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Eject"
            .Text = "ToolStripButton10"
        End With

        With tbCloseTray1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.LoadMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbCloseTray1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "CloseTray"
            .Text = "ToolStripButton11"
        End With

        With tbOptions1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.ConfigurationMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbOptions1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Options"
            .Text = "ToolStripButton12"
        End With

        With tbCheckVersion1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.DownloadMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbCheckVersion1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "CheckVersion"
            .Text = "ToolStripButton13"
        End With

        With tbWeb1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.WeblinksMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbWeb1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Web"
            .Text = "ToolStripButton14"
        End With

        With tbHelp1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.HelpMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbHelp1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "Help"
            .Text = "ToolStripButton16"
        End With
        With tbAbout1
            .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            .Image = My.Resources.SymbolInformationMedium
            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = "tbAbout1"
            .Size = New System.Drawing.Size(28, 28)
            .Tag = "About"
            .Text = "ToolStripButton15"
        End With


        ' The button stays in Items when hidden, so style changes still reach it; its neighbouring
        ' separator remains visible.
        If Not CDBurnerXP.Net.AutoUpdate.IsOnlineUpdateAllowed Then
            tbCheckVersion1.Visible = False
        End If


        ' The right-click menu uses the older ContextMenu and MenuItem classes, attached through
        ' the control's ContextMenu property rather than a ContextMenuStrip.
        cmnuToolbar = New ContextMenu
        mnuShowIcons = New MenuItem
        mnuShowIconsText = New MenuItem
        mnuShowText = New MenuItem

        ' Assigning the WithEvents fields above is what wires their Handles clauses, so these
        ' items must exist before the PerformClick calls below or no handler would run.
        cmnuToolbar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowIcons, Me.mnuShowIconsText, Me.mnuShowText})
        ' Index fixes each entry's position in the menu, matching the AddRange order; the English
        ' captions set here are later replaced by Translate.
        mnuShowIcons.Index = 0
        mnuShowIcons.Text = "Show icons"
        mnuShowIconsText.Index = 1
        mnuShowIconsText.Text = "Show icons and text"
        mnuShowText.Index = 2
        mnuShowText.Text = "Show text"
        Me.ContextMenu = cmnuToolbar

        ' The saved style is restored by simulating a click, so the same handler that serves the
        ' user also applies the style, sets the check mark and writes the setting back.
        Select Case CDBurnerXP.ApplicationSettings.ToolbarDisplayStyle
            Case CDBurnerXP.TOOLSTRIP_STYLE.TEXT_AND_IMAGE
                mnuShowIconsText.PerformClick()
            Case CDBurnerXP.TOOLSTRIP_STYLE.TEXT
                mnuShowText.PerformClick()
            ' Any stored value other than TEXT_AND_IMAGE or TEXT lands here, and the icons handler
            ' then saves IMAGE, so an unknown stored value is replaced at startup.
            Case Else
                mnuShowIcons.PerformClick()
        End Select

        ' Translation runs last so it overwrites every design-time Text and the English menu
        ' captions; moving it above the menu creation would touch menu items that are still
        ' Nothing.
        Translate()

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Assigns every caption and tooltip from the resource table, using the English phrase itself
    ''' as the lookup key. It changes texts only, leaving display styles and visibility as the
    ''' constructor set them.
    ''' </summary>
    Private Sub Translate()
        ' tbNew1 receives only a caption; no tooltip key is looked up for it.
        tbNew1.Text = RM.GetString("New")
        tbOpen1.ToolTipText = RM.GetString("Open an existing compilation...")
        tbSave1.ToolTipText = RM.GetString("Save the active compilation")
        tbPrint1.ToolTipText = RM.GetString("Print a cover from the existing compilation...")
        tbErase1.ToolTipText = RM.GetString("Erase the disc...")
        tbBurn1.ToolTipText = RM.GetString("Burn the existing compilation...")
        tbShowDropbox.ToolTipText = RM.GetString("Show Dropbox")
        tbDiscInfo1.ToolTipText = RM.GetString("Display media information")
        tbRecorderInfo1.ToolTipText = RM.GetString("Display recorder info")
        tbEject1.ToolTipText = RM.GetString("Eject the disc")
        tbCloseTray1.ToolTipText = RM.GetString("Close the CD-ROM tray")
        tbOptions1.ToolTipText = RM.GetString("CDBurnerXP options...")
        tbCheckVersion1.ToolTipText = RM.GetString("Check for a newer version")
        tbWeb1.ToolTipText = RM.GetString("CDBurnerXP on the Web")
        tbAbout1.ToolTipText = RM.GetString("About CDBurnerXP")
        tbHelp1.ToolTipText = RM.GetString("Show help for CDBurnerXP...")
        tbOpen1.Text = RM.GetString("Open")
        tbSave1.Text = RM.GetString("Save")
        tbPrint1.Text = RM.GetString("Print")
        tbErase1.Text = RM.GetString("Erase")
        tbBurn1.Text = RM.GetString("Burn")
        tbShowDropbox.Text = RM.GetString("Dropbox")
        tbDiscInfo1.Text = RM.GetString("Disc")
        tbRecorderInfo1.Text = RM.GetString("Recorder")
        tbEject1.Text = RM.GetString("Eject")
        ' The ampersand is part of the lookup key, so the resource table must hold the key with
        ' it; in the displayed text it marks the next letter as a mnemonic.
        tbCloseTray1.Text = RM.GetString("Cl&ose")
        tbOptions1.Text = RM.GetString("Options")
        tbCheckVersion1.Text = RM.GetString("Update")
        tbWeb1.Text = RM.GetString("Weblinks")
        tbAbout1.Text = RM.GetString("About")
        tbHelp1.Text = RM.GetString("Help")
        ' The menu captions are translated too, replacing the English texts set in the
        ' constructor.
        mnuShowText.Text = RM.GetString("Show text")
        mnuShowIconsText.Text = RM.GetString("Show icons and text")
        mnuShowIcons.Text = RM.GetString("Show icons")
    End Sub

    ''' <summary>
    ''' Reacts to a click by matching the item's Tag string. The base call comes first, so
    ''' ItemClicked subscribers see every click, including tags not listed below such as Open, Save
    ''' or Burn, which this method ignores.
    ''' </summary>
    Protected Overrides Sub OnItemClicked(ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        MyBase.OnItemClicked(e)

        ' Items without a Tag, such as the separators, stop here; without this check Tag.ToString
        ' would throw.
        If e.ClickedItem.Tag Is Nothing Then Exit Sub

        ' frm stays Nothing unless a case opens a dialog, which the disposal check after the
        ' Select relies on.
        Dim frm As Form

        Select Case e.ClickedItem.Tag.ToString
            Case "Help"
                ' Starting the help page in the default browser can fail, for example when no
                ' handler is registered; any exception is swallowed, so the click then simply does
                ' nothing.
                Try
                    System.Diagnostics.Process.Start("http://www.cdburnerxp.se/help/")
                Catch
                End Try
            Case "About"
                ' ShowDialog blocks until the dialog closes and uses the strip as its owner; a
                ' form shown modally is not disposed on close, hence the Dispose after the Select.
                frm = New frmAbout
                frm.ShowDialog(Me)
            Case "Web"
                frm = New frmWeb
                frm.ShowDialog(Me)
            Case "CheckVersion"
                ' No form is created in this branch, so the disposal after the Select is skipped.
                CDBurnerXP.Net.AutoUpdate.CheckUpdateOnWebsite()
            Case "Options"
                frm = New frmOptions
                frm.ShowDialog(Me)
        End Select
        ' Frees the modal dialog's window and resources; the Help and CheckVersion branches leave
        ' frm as Nothing, so nothing is disposed for them.
        If frm IsNot Nothing Then frm.Dispose()

    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SuspendLayout()
        InitAnimations(Me.components)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Loads the shared image list from this class's own resources on the first call; later calls
    ''' only create a resource manager and then return. The container argument owns the list, so
    ''' disposing that container disposes the list every instance shares.
    ''' </summary>
    Private Shared Sub InitAnimations(ByVal components As System.ComponentModel.IContainer)
        ' This reads the resource set tied to the MainToolStrip type, which is separate from the
        ' string table that RM reads.
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(MainToolStrip))
        ' The Nothing check makes the load happen only once, whichever caller gets here first.
        If imlAnimations Is Nothing Then

            imlAnimations = New System.Windows.Forms.ImageList(components)

            With imlAnimations
                ' All images arrive as one serialized ImageListStreamer; it must be assigned
                ' before the key names below, because SetKeyName addresses images that are already
                ' loaded.
                .ImageStream = CType(resources.GetObject("imlAnimations.ImageStream"), System.Windows.Forms.ImageListStreamer)
                .TransparentColor = System.Drawing.Color.Transparent
                ' The calls cover indexes 0 to 158, so the stream must hold at least 159 images,
                ' or SetKeyName fails for an index past the end.
                .Images.SetKeyName(0, "RipDisc01.ico")
                .Images.SetKeyName(1, "")
                .Images.SetKeyName(2, "")
                .Images.SetKeyName(3, "")
                .Images.SetKeyName(4, "")
                .Images.SetKeyName(5, "")
                .Images.SetKeyName(6, "")
                .Images.SetKeyName(7, "")
                .Images.SetKeyName(8, "")
                .Images.SetKeyName(9, "")
                .Images.SetKeyName(10, "")
                .Images.SetKeyName(11, "")
                .Images.SetKeyName(12, "")
                .Images.SetKeyName(13, "")
                .Images.SetKeyName(14, "")
                .Images.SetKeyName(15, "")
                .Images.SetKeyName(16, "")
                .Images.SetKeyName(17, "")
                .Images.SetKeyName(18, "")
                .Images.SetKeyName(19, "")
                .Images.SetKeyName(20, "")
                .Images.SetKeyName(21, "")
                .Images.SetKeyName(22, "")
                .Images.SetKeyName(23, "")
                .Images.SetKeyName(24, "")
                .Images.SetKeyName(25, "")
                .Images.SetKeyName(26, "")
                .Images.SetKeyName(27, "")
                .Images.SetKeyName(28, "")
                .Images.SetKeyName(29, "")
                .Images.SetKeyName(30, "")
                .Images.SetKeyName(31, "")
                .Images.SetKeyName(32, "")
                .Images.SetKeyName(33, "")
                .Images.SetKeyName(34, "")
                .Images.SetKeyName(35, "")
                .Images.SetKeyName(36, "")
                .Images.SetKeyName(37, "")
                .Images.SetKeyName(38, "")
                .Images.SetKeyName(39, "")
                .Images.SetKeyName(40, "")
                .Images.SetKeyName(41, "")
                .Images.SetKeyName(42, "")
                .Images.SetKeyName(43, "")
                .Images.SetKeyName(44, "")
                .Images.SetKeyName(45, "")
                .Images.SetKeyName(46, "")
                .Images.SetKeyName(47, "")
                .Images.SetKeyName(48, "")
                .Images.SetKeyName(49, "")
                .Images.SetKeyName(50, "")
                .Images.SetKeyName(51, "")
                .Images.SetKeyName(52, "")
                .Images.SetKeyName(53, "")
                .Images.SetKeyName(54, "")
                .Images.SetKeyName(55, "")
                .Images.SetKeyName(56, "")
                .Images.SetKeyName(57, "")
                .Images.SetKeyName(58, "")
                .Images.SetKeyName(59, "")
                .Images.SetKeyName(60, "")
                .Images.SetKeyName(61, "")
                .Images.SetKeyName(62, "")
                .Images.SetKeyName(63, "")
                .Images.SetKeyName(64, "")
                .Images.SetKeyName(65, "")
                .Images.SetKeyName(66, "")
                .Images.SetKeyName(67, "")
                .Images.SetKeyName(68, "")
                .Images.SetKeyName(69, "")
                .Images.SetKeyName(70, "")
                .Images.SetKeyName(71, "")
                .Images.SetKeyName(72, "")
                .Images.SetKeyName(73, "")
                .Images.SetKeyName(74, "")
                .Images.SetKeyName(75, "")
                .Images.SetKeyName(76, "")
                .Images.SetKeyName(77, "")
                .Images.SetKeyName(78, "")
                .Images.SetKeyName(79, "")
                .Images.SetKeyName(80, "")
                .Images.SetKeyName(81, "")
                .Images.SetKeyName(82, "")
                .Images.SetKeyName(83, "")
                .Images.SetKeyName(84, "")
                .Images.SetKeyName(85, "")
                .Images.SetKeyName(86, "")
                .Images.SetKeyName(87, "")
                .Images.SetKeyName(88, "")
                .Images.SetKeyName(89, "")
                .Images.SetKeyName(90, "")
                .Images.SetKeyName(91, "")
                .Images.SetKeyName(92, "")
                .Images.SetKeyName(93, "")
                .Images.SetKeyName(94, "")
                .Images.SetKeyName(95, "")
                .Images.SetKeyName(96, "")
                .Images.SetKeyName(97, "")
                .Images.SetKeyName(98, "")
                .Images.SetKeyName(99, "")
                .Images.SetKeyName(100, "")
                .Images.SetKeyName(101, "")
                .Images.SetKeyName(102, "")
                .Images.SetKeyName(103, "")
                .Images.SetKeyName(104, "")
                .Images.SetKeyName(105, "")
                .Images.SetKeyName(106, "")
                .Images.SetKeyName(107, "")
                .Images.SetKeyName(108, "")
                .Images.SetKeyName(109, "")
                .Images.SetKeyName(110, "")
                .Images.SetKeyName(111, "")
                .Images.SetKeyName(112, "")
                .Images.SetKeyName(113, "")
                .Images.SetKeyName(114, "")
                .Images.SetKeyName(115, "")
                .Images.SetKeyName(116, "")
                .Images.SetKeyName(117, "")
                .Images.SetKeyName(118, "")
                .Images.SetKeyName(119, "")
                .Images.SetKeyName(120, "")
                .Images.SetKeyName(121, "")
                .Images.SetKeyName(122, "")
                .Images.SetKeyName(123, "")
                .Images.SetKeyName(124, "")
                .Images.SetKeyName(125, "")
                .Images.SetKeyName(126, "")
                .Images.SetKeyName(127, "")
                .Images.SetKeyName(128, "")
                .Images.SetKeyName(129, "")
                .Images.SetKeyName(130, "")
                .Images.SetKeyName(131, "")
                .Images.SetKeyName(132, "")
                .Images.SetKeyName(133, "")
                .Images.SetKeyName(134, "")
                .Images.SetKeyName(135, "")
                .Images.SetKeyName(136, "")
                .Images.SetKeyName(137, "")
                .Images.SetKeyName(138, "")
                .Images.SetKeyName(139, "")
                .Images.SetKeyName(140, "")
                .Images.SetKeyName(141, "")
                .Images.SetKeyName(142, "")
                .Images.SetKeyName(143, "")
                .Images.SetKeyName(144, "")
                .Images.SetKeyName(145, "")
                .Images.SetKeyName(146, "")
                .Images.SetKeyName(147, "")
                .Images.SetKeyName(148, "")
                .Images.SetKeyName(149, "")
                .Images.SetKeyName(150, "")
                .Images.SetKeyName(151, "")
                .Images.SetKeyName(152, "")
                .Images.SetKeyName(153, "")
                .Images.SetKeyName(154, "")
                .Images.SetKeyName(155, "")
                .Images.SetKeyName(156, "")
                .Images.SetKeyName(157, "")
                .Images.SetKeyName(158, "")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Switches every item, separators included, to text only, checks only this entry and saves
    ''' TEXT so the next constructor run restores it; the constructor also reaches this handler
    ''' through PerformClick.
    ''' </summary>
    Private Sub mnuShowText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowText.Click
        For Each tool As ToolStripItem In Me.Items
            tool.DisplayStyle = ToolStripItemDisplayStyle.Text
        Next
        mnuShowText.Checked = True
        mnuShowIconsText.Checked = False
        mnuShowIcons.Checked = False
        ' Writing the setting on every click, including the startup PerformClick, keeps the stored
        ' value equal to what is shown.
        CDBurnerXP.ApplicationSettings.ToolbarDisplayStyle = CDBurnerXP.TOOLSTRIP_STYLE.TEXT
    End Sub

    ''' <summary>
    ''' Shows each item's image above its caption, checks only this entry and saves TEXT_AND_IMAGE.
    ''' </summary>
    Private Sub mnuShowIconsText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowIconsText.Click
        For Each tool As ToolStripItem In Me.Items
            tool.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            ' TextImageRelation is set only here; the other two handlers leave it at
            ' ImageAboveText, which has no effect while items show only an image or only text.
            tool.TextImageRelation = TextImageRelation.ImageAboveText
        Next
        mnuShowText.Checked = False
        mnuShowIconsText.Checked = True
        mnuShowIcons.Checked = False
        CDBurnerXP.ApplicationSettings.ToolbarDisplayStyle = CDBurnerXP.TOOLSTRIP_STYLE.TEXT_AND_IMAGE

    End Sub

    ''' <summary>
    ''' Icons-only mode, which is also the fallback the constructor picks for any stored style other
    ''' than the two text modes.
    ''' </summary>
    Private Sub mnuShowIcons_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowIcons.Click
        For Each tool As ToolStripItem In Me.Items
            tool.DisplayStyle = ToolStripItemDisplayStyle.Image
        Next
        mnuShowText.Checked = False
        mnuShowIconsText.Checked = False
        mnuShowIcons.Checked = True
        ' Saving IMAGE here is what replaces an unrecognised stored style when the constructor
        ' falls through to this handler.
        CDBurnerXP.ApplicationSettings.ToolbarDisplayStyle = CDBurnerXP.TOOLSTRIP_STYLE.IMAGE
    End Sub

End Class
