<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiMain
    Inherits CDBurnerXP.Forms.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiMain))
        Me.tbSepa2 = New System.Windows.Forms.ToolStripSeparator
        Me.tbSepa1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbSepa3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuSep1 = New System.Windows.Forms.MenuItem
        Me.cmnuClose = New System.Windows.Forms.MenuItem
        Me.tbMain1 = New System.Windows.Forms.ToolStrip
        Me.cmnuToolbar = New System.Windows.Forms.ContextMenu
        Me.mnuShowIcons = New System.Windows.Forms.MenuItem
        Me.mnuShowIconsText = New System.Windows.Forms.MenuItem
        Me.mnuShowText = New System.Windows.Forms.MenuItem
        Me.tbNew1 = New System.Windows.Forms.ToolStripButton
        Me.tbOpen1 = New System.Windows.Forms.ToolStripButton
        Me.tbSave1 = New System.Windows.Forms.ToolStripButton
        Me.tbClose1 = New System.Windows.Forms.ToolStripButton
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
        Me.cmnuRestore = New System.Windows.Forms.MenuItem
        Me.imlAnimations = New System.Windows.Forms.ImageList(Me.components)
        Me.ntyMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmnuNotify = New System.Windows.Forms.ContextMenu
        Me.tmrStartNewProject = New System.Windows.Forms.Timer(Me.components)
        Me.tbMain1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbSepa2
        '
        Me.tbSepa2.Name = "tbSepa2"
        Me.tbSepa2.Size = New System.Drawing.Size(6, 31)
        '
        'tbSepa1
        '
        Me.tbSepa1.Name = "tbSepa1"
        Me.tbSepa1.Size = New System.Drawing.Size(6, 31)
        '
        'tbSepa3
        '
        Me.tbSepa3.Name = "tbSepa3"
        Me.tbSepa3.Size = New System.Drawing.Size(6, 31)
        '
        'cmnuSep1
        '
        Me.cmnuSep1.Index = 1
        Me.cmnuSep1.Text = "-"
        '
        'cmnuClose
        '
        Me.cmnuClose.Index = 2
        Me.cmnuClose.Text = "Close"
        '
        'tbMain1
        '
        Me.tbMain1.ContextMenu = Me.cmnuToolbar
        Me.tbMain1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMain1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbMain1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tbMain1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNew1, Me.tbOpen1, Me.tbSave1, Me.tbClose1, Me.tbPrint1, Me.tbSepa1, Me.tbErase1, Me.tbBurn1, Me.tbShowDropbox, Me.tbSepa2, Me.tbDiscInfo1, Me.tbRecorderInfo1, Me.tbEject1, Me.tbCloseTray1, Me.tbSepa3, Me.tbOptions1, Me.tbCheckVersion1, Me.tbWeb1, Me.tbHelp1, Me.tbAbout1})
        Me.tbMain1.Location = New System.Drawing.Point(0, 0)
        Me.tbMain1.Name = "tbMain1"
        Me.tbMain1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tbMain1.Size = New System.Drawing.Size(1026, 31)
        Me.tbMain1.TabIndex = 1
        Me.tbMain1.Text = "ToolStrip1"
        '
        'cmnuToolbar
        '
        Me.cmnuToolbar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowIcons, Me.mnuShowIconsText, Me.mnuShowText})
        '
        'mnuShowIcons
        '
        Me.mnuShowIcons.Index = 0
        Me.mnuShowIcons.Text = "Show icons"
        '
        'mnuShowIconsText
        '
        Me.mnuShowIconsText.Index = 1
        Me.mnuShowIconsText.Text = "Show icons and text"
        '
        'mnuShowText
        '
        Me.mnuShowText.Index = 2
        Me.mnuShowText.Text = "Show text"
        '
        'tbNew1
        '
        Me.tbNew1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNew1.Image = My.Resources.Resources.DocumentNew
        Me.tbNew1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNew1.Name = "tbNew1"
        Me.tbNew1.Size = New System.Drawing.Size(28, 28)
        Me.tbNew1.Tag = "Open"
        Me.tbNew1.Text = "ToolStripButton1"
        '
        'tbOpen1
        '
        Me.tbOpen1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpen1.Image = My.Resources.Resources.FolderMedium
        Me.tbOpen1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpen1.Name = "tbOpen1"
        Me.tbOpen1.Size = New System.Drawing.Size(28, 28)
        Me.tbOpen1.Tag = "Open"
        Me.tbOpen1.Text = "ToolStripButton1"
        '
        'tbSave1
        '
        Me.tbSave1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSave1.Image = My.Resources.Resources.Save
        Me.tbSave1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSave1.Name = "tbSave1"
        Me.tbSave1.Size = New System.Drawing.Size(28, 28)
        Me.tbSave1.Tag = "Save"
        Me.tbSave1.Text = "ToolStripButton2"
        '
        'tbClose1
        '
        Me.tbClose1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbClose1.Image = My.Resources.Resources.CloseMedium
        Me.tbClose1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbClose1.Name = "tbClose1"
        Me.tbClose1.Size = New System.Drawing.Size(28, 28)
        Me.tbClose1.Tag = "Close"
        Me.tbClose1.Text = "ToolStripButton4"
        '
        'tbPrint1
        '
        Me.tbPrint1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrint1.Image = My.Resources.Resources.PrinterMedium
        Me.tbPrint1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPrint1.Name = "tbPrint1"
        Me.tbPrint1.Size = New System.Drawing.Size(28, 28)
        Me.tbPrint1.Tag = "Print"
        Me.tbPrint1.Text = "ToolStripButton5"
        '
        'tbErase1
        '
        Me.tbErase1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbErase1.Image = My.Resources.Resources.EraseDiscMedium
        Me.tbErase1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbErase1.Name = "tbErase1"
        Me.tbErase1.Size = New System.Drawing.Size(28, 28)
        Me.tbErase1.Tag = "Erase"
        Me.tbErase1.Text = "ToolStripButton6"
        '
        'tbBurn1
        '
        Me.tbBurn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBurn1.Image = My.Resources.Resources.BurnDiscMedium
        Me.tbBurn1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBurn1.Name = "tbBurn1"
        Me.tbBurn1.Size = New System.Drawing.Size(28, 28)
        Me.tbBurn1.Tag = "Burn"
        Me.tbBurn1.Text = "ToolStripButton7"
        '
        'tbShowDropbox
        '
        Me.tbShowDropbox.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbShowDropbox.Image = My.Resources.Resources.drop24
        Me.tbShowDropbox.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbShowDropbox.Name = "tbShowDropbox"
        Me.tbShowDropbox.Size = New System.Drawing.Size(28, 28)
        Me.tbShowDropbox.Tag = "Dropbox"
        Me.tbShowDropbox.Text = "ToolStripButton1"
        '
        'tbDiscInfo1
        '
        Me.tbDiscInfo1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDiscInfo1.Image = My.Resources.Resources.DiscInformationMedium
        Me.tbDiscInfo1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDiscInfo1.Name = "tbDiscInfo1"
        Me.tbDiscInfo1.Size = New System.Drawing.Size(28, 28)
        Me.tbDiscInfo1.Tag = "DiscInfo"
        Me.tbDiscInfo1.Text = "ToolStripButton8"
        '
        'tbRecorderInfo1
        '
        Me.tbRecorderInfo1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRecorderInfo1.Image = My.Resources.Resources.RecorderInformationMedium
        Me.tbRecorderInfo1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRecorderInfo1.Name = "tbRecorderInfo1"
        Me.tbRecorderInfo1.Size = New System.Drawing.Size(28, 28)
        Me.tbRecorderInfo1.Tag = "RecorderInfo"
        Me.tbRecorderInfo1.Text = "ToolStripButton9"
        '
        'tbEject1
        '
        Me.tbEject1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbEject1.Image = My.Resources.Resources.EjectMedium
        Me.tbEject1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbEject1.Name = "tbEject1"
        Me.tbEject1.Size = New System.Drawing.Size(28, 28)
        Me.tbEject1.Tag = "Eject"
        Me.tbEject1.Text = "ToolStripButton10"
        '
        'tbCloseTray1
        '
        Me.tbCloseTray1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCloseTray1.Image = My.Resources.Resources.LoadMedium
        Me.tbCloseTray1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCloseTray1.Name = "tbCloseTray1"
        Me.tbCloseTray1.Size = New System.Drawing.Size(28, 28)
        Me.tbCloseTray1.Tag = "CloseTray"
        Me.tbCloseTray1.Text = "ToolStripButton11"
        '
        'tbOptions1
        '
        Me.tbOptions1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOptions1.Image = My.Resources.Resources.ConfigurationMedium
        Me.tbOptions1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOptions1.Name = "tbOptions1"
        Me.tbOptions1.Size = New System.Drawing.Size(28, 28)
        Me.tbOptions1.Tag = "Options"
        Me.tbOptions1.Text = "ToolStripButton12"
        '
        'tbCheckVersion1
        '
        Me.tbCheckVersion1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCheckVersion1.Image = My.Resources.Resources.DownloadMedium
        Me.tbCheckVersion1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCheckVersion1.Name = "tbCheckVersion1"
        Me.tbCheckVersion1.Size = New System.Drawing.Size(28, 28)
        Me.tbCheckVersion1.Tag = "CheckVersion"
        Me.tbCheckVersion1.Text = "ToolStripButton13"
        '
        'tbWeb1
        '
        Me.tbWeb1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbWeb1.Image = My.Resources.Resources.WeblinksMedium
        Me.tbWeb1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbWeb1.Name = "tbWeb1"
        Me.tbWeb1.Size = New System.Drawing.Size(28, 28)
        Me.tbWeb1.Tag = "Web"
        Me.tbWeb1.Text = "ToolStripButton14"
        '
        'tbHelp1
        '
        Me.tbHelp1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbHelp1.Image = My.Resources.Resources.HelpMedium
        Me.tbHelp1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbHelp1.Name = "tbHelp1"
        Me.tbHelp1.Size = New System.Drawing.Size(28, 28)
        Me.tbHelp1.Tag = "Help"
        Me.tbHelp1.Text = "ToolStripButton16"
        '
        'tbAbout1
        '
        Me.tbAbout1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAbout1.Image = My.Resources.Resources.SymbolInformationMedium
        Me.tbAbout1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAbout1.Name = "tbAbout1"
        Me.tbAbout1.Size = New System.Drawing.Size(28, 28)
        Me.tbAbout1.Tag = "About"
        Me.tbAbout1.Text = "ToolStripButton15"
        '
        'cmnuRestore
        '
        Me.cmnuRestore.Index = 0
        Me.cmnuRestore.Text = "Restore"
        '
        'imlAnimations
        '
        Me.imlAnimations.ImageStream = CType(resources.GetObject("imlAnimations.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlAnimations.TransparentColor = System.Drawing.Color.Transparent
        Me.imlAnimations.Images.SetKeyName(0, "RipDisc01.ico")
        Me.imlAnimations.Images.SetKeyName(1, "")
        Me.imlAnimations.Images.SetKeyName(2, "")
        Me.imlAnimations.Images.SetKeyName(3, "")
        Me.imlAnimations.Images.SetKeyName(4, "")
        Me.imlAnimations.Images.SetKeyName(5, "")
        Me.imlAnimations.Images.SetKeyName(6, "")
        Me.imlAnimations.Images.SetKeyName(7, "")
        Me.imlAnimations.Images.SetKeyName(8, "")
        Me.imlAnimations.Images.SetKeyName(9, "")
        Me.imlAnimations.Images.SetKeyName(10, "")
        Me.imlAnimations.Images.SetKeyName(11, "")
        Me.imlAnimations.Images.SetKeyName(12, "")
        Me.imlAnimations.Images.SetKeyName(13, "")
        Me.imlAnimations.Images.SetKeyName(14, "")
        Me.imlAnimations.Images.SetKeyName(15, "")
        Me.imlAnimations.Images.SetKeyName(16, "")
        Me.imlAnimations.Images.SetKeyName(17, "")
        Me.imlAnimations.Images.SetKeyName(18, "")
        Me.imlAnimations.Images.SetKeyName(19, "")
        Me.imlAnimations.Images.SetKeyName(20, "")
        Me.imlAnimations.Images.SetKeyName(21, "")
        Me.imlAnimations.Images.SetKeyName(22, "")
        Me.imlAnimations.Images.SetKeyName(23, "")
        Me.imlAnimations.Images.SetKeyName(24, "")
        Me.imlAnimations.Images.SetKeyName(25, "")
        Me.imlAnimations.Images.SetKeyName(26, "")
        Me.imlAnimations.Images.SetKeyName(27, "")
        Me.imlAnimations.Images.SetKeyName(28, "")
        Me.imlAnimations.Images.SetKeyName(29, "")
        Me.imlAnimations.Images.SetKeyName(30, "")
        Me.imlAnimations.Images.SetKeyName(31, "")
        Me.imlAnimations.Images.SetKeyName(32, "")
        Me.imlAnimations.Images.SetKeyName(33, "")
        Me.imlAnimations.Images.SetKeyName(34, "")
        Me.imlAnimations.Images.SetKeyName(35, "")
        Me.imlAnimations.Images.SetKeyName(36, "")
        Me.imlAnimations.Images.SetKeyName(37, "")
        Me.imlAnimations.Images.SetKeyName(38, "")
        Me.imlAnimations.Images.SetKeyName(39, "")
        Me.imlAnimations.Images.SetKeyName(40, "")
        Me.imlAnimations.Images.SetKeyName(41, "")
        Me.imlAnimations.Images.SetKeyName(42, "")
        Me.imlAnimations.Images.SetKeyName(43, "")
        Me.imlAnimations.Images.SetKeyName(44, "")
        Me.imlAnimations.Images.SetKeyName(45, "")
        Me.imlAnimations.Images.SetKeyName(46, "")
        Me.imlAnimations.Images.SetKeyName(47, "")
        Me.imlAnimations.Images.SetKeyName(48, "")
        Me.imlAnimations.Images.SetKeyName(49, "")
        Me.imlAnimations.Images.SetKeyName(50, "")
        Me.imlAnimations.Images.SetKeyName(51, "")
        Me.imlAnimations.Images.SetKeyName(52, "")
        Me.imlAnimations.Images.SetKeyName(53, "")
        Me.imlAnimations.Images.SetKeyName(54, "")
        Me.imlAnimations.Images.SetKeyName(55, "")
        Me.imlAnimations.Images.SetKeyName(56, "")
        Me.imlAnimations.Images.SetKeyName(57, "")
        Me.imlAnimations.Images.SetKeyName(58, "")
        Me.imlAnimations.Images.SetKeyName(59, "")
        Me.imlAnimations.Images.SetKeyName(60, "")
        Me.imlAnimations.Images.SetKeyName(61, "")
        Me.imlAnimations.Images.SetKeyName(62, "")
        Me.imlAnimations.Images.SetKeyName(63, "")
        Me.imlAnimations.Images.SetKeyName(64, "")
        Me.imlAnimations.Images.SetKeyName(65, "")
        Me.imlAnimations.Images.SetKeyName(66, "")
        Me.imlAnimations.Images.SetKeyName(67, "")
        Me.imlAnimations.Images.SetKeyName(68, "")
        Me.imlAnimations.Images.SetKeyName(69, "")
        Me.imlAnimations.Images.SetKeyName(70, "")
        Me.imlAnimations.Images.SetKeyName(71, "")
        Me.imlAnimations.Images.SetKeyName(72, "")
        Me.imlAnimations.Images.SetKeyName(73, "")
        Me.imlAnimations.Images.SetKeyName(74, "")
        Me.imlAnimations.Images.SetKeyName(75, "")
        Me.imlAnimations.Images.SetKeyName(76, "")
        Me.imlAnimations.Images.SetKeyName(77, "")
        Me.imlAnimations.Images.SetKeyName(78, "")
        Me.imlAnimations.Images.SetKeyName(79, "")
        Me.imlAnimations.Images.SetKeyName(80, "")
        Me.imlAnimations.Images.SetKeyName(81, "")
        Me.imlAnimations.Images.SetKeyName(82, "")
        Me.imlAnimations.Images.SetKeyName(83, "")
        Me.imlAnimations.Images.SetKeyName(84, "")
        Me.imlAnimations.Images.SetKeyName(85, "")
        Me.imlAnimations.Images.SetKeyName(86, "")
        Me.imlAnimations.Images.SetKeyName(87, "")
        Me.imlAnimations.Images.SetKeyName(88, "")
        Me.imlAnimations.Images.SetKeyName(89, "")
        Me.imlAnimations.Images.SetKeyName(90, "")
        Me.imlAnimations.Images.SetKeyName(91, "")
        Me.imlAnimations.Images.SetKeyName(92, "")
        Me.imlAnimations.Images.SetKeyName(93, "")
        Me.imlAnimations.Images.SetKeyName(94, "")
        Me.imlAnimations.Images.SetKeyName(95, "")
        Me.imlAnimations.Images.SetKeyName(96, "")
        Me.imlAnimations.Images.SetKeyName(97, "")
        Me.imlAnimations.Images.SetKeyName(98, "")
        Me.imlAnimations.Images.SetKeyName(99, "")
        Me.imlAnimations.Images.SetKeyName(100, "")
        Me.imlAnimations.Images.SetKeyName(101, "")
        Me.imlAnimations.Images.SetKeyName(102, "")
        Me.imlAnimations.Images.SetKeyName(103, "")
        Me.imlAnimations.Images.SetKeyName(104, "")
        Me.imlAnimations.Images.SetKeyName(105, "")
        Me.imlAnimations.Images.SetKeyName(106, "")
        Me.imlAnimations.Images.SetKeyName(107, "")
        Me.imlAnimations.Images.SetKeyName(108, "")
        Me.imlAnimations.Images.SetKeyName(109, "")
        Me.imlAnimations.Images.SetKeyName(110, "")
        Me.imlAnimations.Images.SetKeyName(111, "")
        Me.imlAnimations.Images.SetKeyName(112, "")
        Me.imlAnimations.Images.SetKeyName(113, "")
        Me.imlAnimations.Images.SetKeyName(114, "")
        Me.imlAnimations.Images.SetKeyName(115, "")
        Me.imlAnimations.Images.SetKeyName(116, "")
        Me.imlAnimations.Images.SetKeyName(117, "")
        Me.imlAnimations.Images.SetKeyName(118, "")
        Me.imlAnimations.Images.SetKeyName(119, "")
        Me.imlAnimations.Images.SetKeyName(120, "")
        Me.imlAnimations.Images.SetKeyName(121, "")
        Me.imlAnimations.Images.SetKeyName(122, "")
        Me.imlAnimations.Images.SetKeyName(123, "")
        Me.imlAnimations.Images.SetKeyName(124, "")
        Me.imlAnimations.Images.SetKeyName(125, "")
        Me.imlAnimations.Images.SetKeyName(126, "")
        Me.imlAnimations.Images.SetKeyName(127, "")
        Me.imlAnimations.Images.SetKeyName(128, "")
        Me.imlAnimations.Images.SetKeyName(129, "")
        Me.imlAnimations.Images.SetKeyName(130, "")
        Me.imlAnimations.Images.SetKeyName(131, "")
        Me.imlAnimations.Images.SetKeyName(132, "")
        Me.imlAnimations.Images.SetKeyName(133, "")
        Me.imlAnimations.Images.SetKeyName(134, "")
        Me.imlAnimations.Images.SetKeyName(135, "")
        Me.imlAnimations.Images.SetKeyName(136, "")
        Me.imlAnimations.Images.SetKeyName(137, "")
        Me.imlAnimations.Images.SetKeyName(138, "")
        Me.imlAnimations.Images.SetKeyName(139, "")
        Me.imlAnimations.Images.SetKeyName(140, "")
        Me.imlAnimations.Images.SetKeyName(141, "")
        Me.imlAnimations.Images.SetKeyName(142, "")
        Me.imlAnimations.Images.SetKeyName(143, "")
        Me.imlAnimations.Images.SetKeyName(144, "")
        Me.imlAnimations.Images.SetKeyName(145, "")
        Me.imlAnimations.Images.SetKeyName(146, "")
        Me.imlAnimations.Images.SetKeyName(147, "")
        Me.imlAnimations.Images.SetKeyName(148, "")
        Me.imlAnimations.Images.SetKeyName(149, "")
        Me.imlAnimations.Images.SetKeyName(150, "")
        Me.imlAnimations.Images.SetKeyName(151, "")
        Me.imlAnimations.Images.SetKeyName(152, "")
        Me.imlAnimations.Images.SetKeyName(153, "")
        Me.imlAnimations.Images.SetKeyName(154, "")
        Me.imlAnimations.Images.SetKeyName(155, "")
        Me.imlAnimations.Images.SetKeyName(156, "")
        Me.imlAnimations.Images.SetKeyName(157, "")
        Me.imlAnimations.Images.SetKeyName(158, "")
        '
        'ntyMain
        '
        Me.ntyMain.ContextMenu = Me.cmnuNotify
        Me.ntyMain.Icon = CType(resources.GetObject("ntyMain.Icon"), System.Drawing.Icon)
        Me.ntyMain.Text = "CDBurnerXP"
        '
        'cmnuNotify
        '
        Me.cmnuNotify.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRestore, Me.cmnuSep1, Me.cmnuClose})
        '
        'tmrStartNewProject
        '
        Me.tmrStartNewProject.Enabled = True
        Me.tmrStartNewProject.Interval = 500
        '
        'mdiMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(1026, 744)
        Me.Controls.Add(Me.tbMain1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "mdiMain"
        Me.Text = "CDBurnerXP"
        Me.TransparencyKey = System.Drawing.Color.White
        Me.tbMain1.ResumeLayout(False)
        Me.tbMain1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbDiscInfo1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRecorderInfo1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbEject1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepa2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbSepa1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbErase1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbBurn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCloseTray1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAbout1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbHelp1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbWeb1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSepa3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbOptions1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCheckVersion1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents tbMain1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tbOpen1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSave1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbClose1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPrint1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmnuRestore As System.Windows.Forms.MenuItem
    Public WithEvents imlAnimations As System.Windows.Forms.ImageList
    '##### Used for notification icon instead of a form #####'
    Friend WithEvents ntyMain As System.Windows.Forms.NotifyIcon
    Friend WithEvents cmnuNotify As System.Windows.Forms.ContextMenu
    Friend WithEvents tbShowDropbox As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmnuToolbar As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuShowText As System.Windows.Forms.MenuItem
    Friend WithEvents tmrStartNewProject As System.Windows.Forms.Timer
    Friend WithEvents tbNew1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuShowIcons As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowIconsText As System.Windows.Forms.MenuItem
End Class
