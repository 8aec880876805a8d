Partial Class frmDataCompilation
    Inherits CDBurnerXP.Forms.BaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem()
        Me.mnuSave = New System.Windows.Forms.MenuItem()
        Me.mnuSaveISO = New System.Windows.Forms.MenuItem()
        Me.mnuSep2 = New System.Windows.Forms.MenuItem()
        Me.mnuClose = New System.Windows.Forms.MenuItem()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuOpen = New System.Windows.Forms.MenuItem()
        Me.mnuSep1 = New System.Windows.Forms.MenuItem()
        Me.mnuConvertISO = New System.Windows.Forms.MenuItem()
        Me.mnuSep3 = New System.Windows.Forms.MenuItem()
        Me.mnuPrintCover = New System.Windows.Forms.MenuItem()
        Me.mnuPrintThumbs = New System.Windows.Forms.MenuItem()
        Me.mnuSep4 = New System.Windows.Forms.MenuItem()
        Me.mnuOptions = New System.Windows.Forms.MenuItem()
        Me.mnuSep5 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.DataMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuEdit = New System.Windows.Forms.MenuItem()
        Me.mnuAddFiles = New System.Windows.Forms.MenuItem()
        Me.mnuAddFolder = New System.Windows.Forms.MenuItem()
        Me.mnuNewFolder = New System.Windows.Forms.MenuItem()
        Me.mnuFileFilter = New System.Windows.Forms.MenuItem()
        Me.mnuEditSep1 = New System.Windows.Forms.MenuItem()
        Me.mnuUpdateCompilation = New System.Windows.Forms.MenuItem()
        Me.mnuClearCompilation = New System.Windows.Forms.MenuItem()
        Me.mnuEditSep2 = New System.Windows.Forms.MenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem()
        Me.mnuInvertSelection = New System.Windows.Forms.MenuItem()
        Me.mnuRecorder = New System.Windows.Forms.MenuItem()
        Me.mnuEjectDisc = New System.Windows.Forms.MenuItem()
        Me.mnuCloseTray = New System.Windows.Forms.MenuItem()
        Me.mnuRecorderSep = New System.Windows.Forms.MenuItem()
        Me.mnuRecorderInfo = New System.Windows.Forms.MenuItem()
        Me.mnuDisc = New System.Windows.Forms.MenuItem()
        Me.mnuDiscInfo = New System.Windows.Forms.MenuItem()
        Me.mnuImportSession = New System.Windows.Forms.MenuItem()
        Me.mnuDiscSpanning = New System.Windows.Forms.MenuItem()
        Me.mnuSep6 = New System.Windows.Forms.MenuItem()
        Me.mnuSetLabels = New System.Windows.Forms.MenuItem()
        Me.mnuBootOptions = New System.Windows.Forms.MenuItem()
        Me.mnuSep7 = New System.Windows.Forms.MenuItem()
        Me.mnuFileSystem = New System.Windows.Forms.MenuItem()
        Me.mnuEraseDisc = New System.Windows.Forms.MenuItem()
        Me.mnuWriteDisc = New System.Windows.Forms.MenuItem()
        Me.mnuView = New System.Windows.Forms.MenuItem()
        Me.mnuExplorer = New System.Windows.Forms.MenuItem()
        Me.mnuTile = New System.Windows.Forms.MenuItem()
        Me.mnuTileHorizontal = New CDBurnerXP.Forms.RadioMenuItem()
        Me.mnuTileVertical = New CDBurnerXP.Forms.RadioMenuItem()
        Me.mnuDropBox = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuReportDrive = New System.Windows.Forms.MenuItem()
        Me.mnuHelpOnLine = New System.Windows.Forms.MenuItem()
        Me.mnuSep8 = New System.Windows.Forms.MenuItem()
        Me.mnuCheckVersion = New System.Windows.Forms.MenuItem()
        Me.mnuSep9 = New System.Windows.Forms.MenuItem()
        Me.mnuWeb = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.tbBurn = New System.Windows.Forms.ToolStripButton()
        Me.tbMid = New System.Windows.Forms.ToolStrip()
        Me.tbErase = New System.Windows.Forms.ToolStripButton()
        Me.tbSplit = New System.Windows.Forms.ToolStripSeparator()
        Me.tbClear = New System.Windows.Forms.ToolStripButton()
        Me.tbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tbRemove = New System.Windows.Forms.ToolStripButton()
        Me.tbDriveSplit = New System.Windows.Forms.ToolStripSeparator()
        Me.lblDriveImage = New System.Windows.Forms.ToolStripLabel()
        Me.cboDrives = New CDBurnerXP.Controls.DeviceSelectToolstip()
        Me.tbLblCopies = New System.Windows.Forms.ToolStripLabel()
        Me.tbNumCopies = New CDBurnerXP.Controls.NumericUpDownToolstrip()
        Me.pnlTBMid = New System.Windows.Forms.Panel()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.splVertical = New System.Windows.Forms.SplitContainer()
        Me.splExplorer = New System.Windows.Forms.SplitContainer()
        Me.dirSelect = New CDBurnerXP.Controls.RtlFolderView()
        Me.filSelect = New CDBurnerXP.Controls.FileView(Me.components)
        Me.driveSelect = New CDBurnerXP.Controls.RtlShComboBox()
        Me.splLayout = New System.Windows.Forms.SplitContainer()
        Me.tvDirectories = New CDBurnerXP.Controls.ManagedDirectoryTreeView()
        Me.lvFiles = New CDBurnerXP.Controls.ManagedFileListView()
        Me.m_FileLayoutManager = New CDBurnerXP.Controls.FileLayoutManager()
        Me.sbrCompilationInfo = New System.Windows.Forms.StatusStrip()
        Me.sbrInDrive = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbrISOFormat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbrEstimated = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbrRemaining = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmuSizebar = New System.Windows.Forms.ContextMenu()
        Me.cmnuSizebarRefreshDisc = New System.Windows.Forms.MenuItem()
        Me.sepDiscSizes = New System.Windows.Forms.MenuItem()
        Me.cmnuSizebarAutoDetect = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarCD21 = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarCD63 = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarCD74 = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarCD80 = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarCD90 = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarDVD5 = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarDVD9 = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarHDDVDSingle = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarHDDVDDual = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarBDSingle = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarBDDual = New CDBurnerXP.Forms.RadioMenuItem()
        Me.cmnuSizebarForceDiscType = New System.Windows.Forms.MenuItem()
        Me.tmrAutoImportWait = New System.Windows.Forms.Timer(Me.components)
        Me.m_SaveLayoutDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenLayoutDialog = New System.Windows.Forms.OpenFileDialog()
        Me.m_VistaMenu = New CDBurnerXP.Controls.VistaMenu(Me.components)
        Me.cmuiRemove = New System.Windows.Forms.MenuItem()
        Me.cmuiCreateDirectory = New System.Windows.Forms.MenuItem()
        Me.cmuiPaste = New System.Windows.Forms.MenuItem()
        Me.cmuCompilation = New System.Windows.Forms.ContextMenu()
        Me.cmuiUpdateCompilation = New System.Windows.Forms.MenuItem()
        Me.cmuSep1 = New System.Windows.Forms.MenuItem()
        Me.cmuSep2 = New System.Windows.Forms.MenuItem()
        Me.cmuiSelectAll = New System.Windows.Forms.MenuItem()
        Me.cmuiInvertSelection = New System.Windows.Forms.MenuItem()
        Me.cmuSep3 = New System.Windows.Forms.MenuItem()
        Me.cmuiClear = New System.Windows.Forms.MenuItem()
        Me.cmuiRename = New System.Windows.Forms.MenuItem()
        Me.cmuSep4 = New System.Windows.Forms.MenuItem()
        Me.cmuiProperties = New System.Windows.Forms.MenuItem()
        Me.tmrQueue = New System.Windows.Forms.Timer(Me.components)
        Me.Sizebar = New CDBurnerXP.Controls.CDBSizebar()
        Me.tbMid.SuspendLayout()
        Me.pnlTBMid.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.splVertical.Panel1.SuspendLayout()
        Me.splVertical.Panel2.SuspendLayout()
        Me.splVertical.SuspendLayout()
        Me.splExplorer.Panel1.SuspendLayout()
        Me.splExplorer.Panel2.SuspendLayout()
        Me.splExplorer.SuspendLayout()
        Me.splLayout.Panel1.SuspendLayout()
        Me.splLayout.Panel2.SuspendLayout()
        Me.splLayout.SuspendLayout()
        CType(Me.lvFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sbrCompilationInfo.SuspendLayout()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 4
        Me.mnuSaveAs.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.mnuSaveAs.Text = "Save As..."
        '
        'mnuSave
        '
        Me.m_VistaMenu.SetImage(Me.mnuSave, My.Resources.Resources.SaveSmall)
        Me.mnuSave.Index = 3
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "Save"
        '
        'mnuSaveISO
        '
        Me.mnuSaveISO.Index = 6
        Me.mnuSaveISO.Text = "Save Image As ISO File..."
        '
        'mnuSep2
        '
        Me.mnuSep2.Index = 5
        Me.mnuSep2.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 2
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlF4
        Me.mnuClose.Text = "Close"
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuSep1, Me.mnuClose, Me.mnuSave, Me.mnuSaveAs, Me.mnuSep2, Me.mnuSaveISO, Me.mnuConvertISO, Me.mnuSep3, Me.mnuPrintCover, Me.mnuPrintThumbs, Me.mnuSep4, Me.mnuOptions, Me.mnuSep5, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.m_VistaMenu.SetImage(Me.mnuOpen, My.Resources.Resources.Folder)
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "Open..."
        '
        'mnuSep1
        '
        Me.mnuSep1.Index = 1
        Me.mnuSep1.Text = "-"
        '
        'mnuConvertISO
        '
        Me.mnuConvertISO.Index = 7
        Me.mnuConvertISO.Text = "Convert ISO Image..."
        '
        'mnuSep3
        '
        Me.mnuSep3.Index = 8
        Me.mnuSep3.Text = "-"
        '
        'mnuPrintCover
        '
        Me.m_VistaMenu.SetImage(Me.mnuPrintCover, My.Resources.Resources.Printer)
        Me.mnuPrintCover.Index = 9
        Me.mnuPrintCover.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrintCover.Text = "Print Cover..."
        '
        'mnuPrintThumbs
        '
        Me.m_VistaMenu.SetImage(Me.mnuPrintThumbs, My.Resources.Resources.Thumbnails)
        Me.mnuPrintThumbs.Index = 10
        Me.mnuPrintThumbs.Text = "Print t&humbnails..."
        '
        'mnuSep4
        '
        Me.mnuSep4.Index = 11
        Me.mnuSep4.Text = "-"
        '
        'mnuOptions
        '
        Me.m_VistaMenu.SetImage(Me.mnuOptions, My.Resources.Resources.SettingsSmall)
        Me.mnuOptions.Index = 12
        Me.mnuOptions.Text = "Op&tions"
        '
        'mnuSep5
        '
        Me.mnuSep5.Index = 13
        Me.mnuSep5.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 14
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mnuExit.Text = "E&xit"
        '
        'DataMenu
        '
        Me.DataMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuRecorder, Me.mnuDisc, Me.mnuView, Me.mnuHelp})
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddFiles, Me.mnuAddFolder, Me.mnuNewFolder, Me.mnuFileFilter, Me.mnuEditSep1, Me.mnuUpdateCompilation, Me.mnuClearCompilation, Me.mnuEditSep2, Me.mnuSelectAll, Me.mnuInvertSelection})
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuAddFiles
        '
        Me.m_VistaMenu.SetImage(Me.mnuAddFiles, My.Resources.Resources.AddSmall)
        Me.mnuAddFiles.Index = 0
        Me.mnuAddFiles.Shortcut = System.Windows.Forms.Shortcut.CtrlJ
        Me.mnuAddFiles.Text = "A&dd files..."
        '
        'mnuAddFolder
        '
        Me.mnuAddFolder.Index = 1
        Me.mnuAddFolder.Shortcut = System.Windows.Forms.Shortcut.CtrlK
        Me.mnuAddFolder.Text = "&Add folder..."
        '
        'mnuNewFolder
        '
        Me.m_VistaMenu.SetImage(Me.mnuNewFolder, My.Resources.Resources.FolderNew)
        Me.mnuNewFolder.Index = 2
        Me.mnuNewFolder.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNewFolder.Text = "&New folder"
        '
        'mnuFileFilter
        '
        Me.m_VistaMenu.SetImage(Me.mnuFileFilter, My.Resources.Resources.FilterSmall)
        Me.mnuFileFilter.Index = 3
        Me.mnuFileFilter.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.mnuFileFilter.Text = "&Filter files..."
        '
        'mnuEditSep1
        '
        Me.mnuEditSep1.Index = 4
        Me.mnuEditSep1.Text = "-"
        '
        'mnuUpdateCompilation
        '
        Me.m_VistaMenu.SetImage(Me.mnuUpdateCompilation, My.Resources.Resources.RefreshSmall)
        Me.mnuUpdateCompilation.Index = 5
        Me.mnuUpdateCompilation.Text = "Update c&ompilation"
        '
        'mnuClearCompilation
        '
        Me.mnuClearCompilation.Index = 6
        Me.mnuClearCompilation.Text = "&Clear compilation"
        '
        'mnuEditSep2
        '
        Me.mnuEditSep2.Index = 7
        Me.mnuEditSep2.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 8
        Me.mnuSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuSelectAll.Text = "&Select all"
        '
        'mnuInvertSelection
        '
        Me.mnuInvertSelection.Index = 9
        Me.mnuInvertSelection.Text = "In&vert selection"
        '
        'mnuRecorder
        '
        Me.mnuRecorder.Index = 2
        Me.mnuRecorder.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEjectDisc, Me.mnuCloseTray, Me.mnuRecorderSep, Me.mnuRecorderInfo})
        Me.mnuRecorder.Text = "&Recorder"
        '
        'mnuEjectDisc
        '
        Me.m_VistaMenu.SetImage(Me.mnuEjectDisc, My.Resources.Resources.Eject)
        Me.mnuEjectDisc.Index = 0
        Me.mnuEjectDisc.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuEjectDisc.Text = "Eject Disc"
        '
        'mnuCloseTray
        '
        Me.m_VistaMenu.SetImage(Me.mnuCloseTray, My.Resources.Resources.Load)
        Me.mnuCloseTray.Index = 1
        Me.mnuCloseTray.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        Me.mnuCloseTray.Text = "Close Tray"
        '
        'mnuRecorderSep
        '
        Me.mnuRecorderSep.Index = 2
        Me.mnuRecorderSep.Text = "-"
        '
        'mnuRecorderInfo
        '
        Me.mnuRecorderInfo.Index = 3
        Me.mnuRecorderInfo.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.mnuRecorderInfo.Text = "Device &information"
        '
        'mnuDisc
        '
        Me.mnuDisc.Index = 3
        Me.mnuDisc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDiscInfo, Me.mnuImportSession, Me.mnuDiscSpanning, Me.mnuSep6, Me.mnuSetLabels, Me.mnuBootOptions, Me.mnuSep7, Me.mnuFileSystem, Me.mnuEraseDisc, Me.mnuWriteDisc})
        Me.mnuDisc.Text = "D&isc"
        '
        'mnuDiscInfo
        '
        Me.mnuDiscInfo.Index = 0
        Me.mnuDiscInfo.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.mnuDiscInfo.Text = "Disc Information..."
        '
        'mnuImportSession
        '
        Me.mnuImportSession.Index = 1
        Me.mnuImportSession.Text = "Import Session..."
        '
        'mnuDiscSpanning
        '
        Me.mnuDiscSpanning.Index = 2
        Me.mnuDiscSpanning.Text = "Disc spa&nning..."
        '
        'mnuSep6
        '
        Me.mnuSep6.Index = 3
        Me.mnuSep6.Text = "-"
        '
        'mnuSetLabels
        '
        Me.mnuSetLabels.Index = 4
        Me.mnuSetLabels.Text = "Set Disc Labels..."
        '
        'mnuBootOptions
        '
        Me.mnuBootOptions.Index = 5
        Me.mnuBootOptions.Text = "Boot Options..."
        '
        'mnuSep7
        '
        Me.mnuSep7.Index = 6
        Me.mnuSep7.Text = "-"
        '
        'mnuFileSystem
        '
        Me.mnuFileSystem.Index = 7
        Me.mnuFileSystem.Text = "File system"
        '
        'mnuEraseDisc
        '
        Me.m_VistaMenu.SetImage(Me.mnuEraseDisc, My.Resources.Resources.EraseDiscSmall)
        Me.mnuEraseDisc.Index = 8
        Me.mnuEraseDisc.Text = "Erase Disc..."
        '
        'mnuWriteDisc
        '
        Me.m_VistaMenu.SetImage(Me.mnuWriteDisc, My.Resources.Resources.BurnDiscSmall)
        Me.mnuWriteDisc.Index = 9
        Me.mnuWriteDisc.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Me.mnuWriteDisc.Text = "Burn Disc..."
        '
        'mnuView
        '
        Me.mnuView.Index = 4
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExplorer, Me.mnuTile, Me.mnuDropBox})
        Me.mnuView.Text = "&View"
        '
        'mnuExplorer
        '
        Me.mnuExplorer.Checked = True
        Me.mnuExplorer.Index = 0
        Me.mnuExplorer.Text = "E&xplorer panel"
        '
        'mnuTile
        '
        Me.m_VistaMenu.SetImage(Me.mnuTile, My.Resources.Resources.WindowTile)
        Me.mnuTile.Index = 1
        Me.mnuTile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTileHorizontal, Me.mnuTileVertical})
        Me.mnuTile.Text = "&Tile"
        '
        'mnuTileHorizontal
        '
        Me.mnuTileHorizontal.Checked = True
        Me.mnuTileHorizontal.Index = 0
        Me.mnuTileHorizontal.RadioCheck = True
        Me.mnuTileHorizontal.Text = "&Horizontal"
        '
        'mnuTileVertical
        '
        Me.mnuTileVertical.Index = 1
        Me.mnuTileVertical.RadioCheck = True
        Me.mnuTileVertical.Text = "&Vertical"
        '
        'mnuDropBox
        '
        Me.m_VistaMenu.SetImage(Me.mnuDropBox, My.Resources.Resources.dropbox16)
        Me.mnuDropBox.Index = 2
        Me.mnuDropBox.Text = "Show &dropbox"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 5
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReportDrive, Me.mnuHelpOnLine, Me.mnuSep8, Me.mnuCheckVersion, Me.mnuSep9, Me.mnuWeb, Me.mnuAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuReportDrive
        '
        Me.mnuReportDrive.Index = 0
        Me.mnuReportDrive.Text = "&Report working drive..."
        '
        'mnuHelpOnLine
        '
        Me.m_VistaMenu.SetImage(Me.mnuHelpOnLine, My.Resources.Resources.Help)
        Me.mnuHelpOnLine.Index = 1
        Me.mnuHelpOnLine.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelpOnLine.Text = "&Online help"
        '
        'mnuSep8
        '
        Me.mnuSep8.Index = 2
        Me.mnuSep8.Text = "-"
        '
        'mnuCheckVersion
        '
        Me.m_VistaMenu.SetImage(Me.mnuCheckVersion, My.Resources.Resources.DownloadSmall)
        Me.mnuCheckVersion.Index = 3
        Me.mnuCheckVersion.Text = "&Check for new version"
        '
        'mnuSep9
        '
        Me.mnuSep9.Index = 4
        Me.mnuSep9.Text = "-"
        '
        'mnuWeb
        '
        Me.mnuWeb.Index = 5
        Me.mnuWeb.Text = "CDBurnerXP on the &web"
        '
        'mnuAbout
        '
        Me.m_VistaMenu.SetImage(Me.mnuAbout, My.Resources.Resources.SymbolInformation)
        Me.mnuAbout.Index = 6
        Me.mnuAbout.Text = "&About CDBurnerXP"
        '
        'tbBurn
        '
        Me.tbBurn.Image = My.Resources.Resources.BurnDiscMedium
        Me.tbBurn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBurn.Name = "tbBurn"
        Me.tbBurn.Size = New System.Drawing.Size(57, 28)
        Me.tbBurn.Text = "Burn"
        '
        'tbMid
        '
        Me.tbMid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMid.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbMid.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tbMid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbBurn, Me.tbErase, Me.tbSplit, Me.tbClear, Me.tbAdd, Me.tbRemove, Me.tbDriveSplit, Me.lblDriveImage, Me.cboDrives, Me.tbLblCopies, Me.tbNumCopies})
        Me.tbMid.Location = New System.Drawing.Point(0, 0)
        Me.tbMid.Name = "tbMid"
        Me.tbMid.Size = New System.Drawing.Size(852, 31)
        Me.tbMid.TabIndex = 1
        Me.tbMid.Text = "ToolStrip1"
        '
        'tbErase
        '
        Me.tbErase.Image = My.Resources.Resources.EraseDiscMedium
        Me.tbErase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbErase.Name = "tbErase"
        Me.tbErase.Size = New System.Drawing.Size(62, 28)
        Me.tbErase.Text = "Erase"
        '
        'tbSplit
        '
        Me.tbSplit.Name = "tbSplit"
        Me.tbSplit.Size = New System.Drawing.Size(6, 31)
        '
        'tbClear
        '
        Me.tbClear.Image = My.Resources.Resources.RefreshNew
        Me.tbClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbClear.Name = "tbClear"
        Me.tbClear.Size = New System.Drawing.Size(59, 28)
        Me.tbClear.Text = "Clear"
        '
        'tbAdd
        '
        Me.tbAdd.Image = My.Resources.Resources.Add
        Me.tbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAdd.Name = "tbAdd"
        Me.tbAdd.Size = New System.Drawing.Size(54, 28)
        Me.tbAdd.Text = "Add"
        '
        'tbRemove
        '
        Me.tbRemove.Image = My.Resources.Resources.Delete
        Me.tbRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRemove.Name = "tbRemove"
        Me.tbRemove.Size = New System.Drawing.Size(75, 28)
        Me.tbRemove.Text = "Remove"
        '
        'tbDriveSplit
        '
        Me.tbDriveSplit.Name = "tbDriveSplit"
        Me.tbDriveSplit.Size = New System.Drawing.Size(6, 31)
        '
        'lblDriveImage
        '
        Me.lblDriveImage.AutoSize = False
        Me.lblDriveImage.BackColor = System.Drawing.Color.Transparent
        Me.lblDriveImage.BackgroundImage = My.Resources.Resources.DeviceMedium
        Me.lblDriveImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblDriveImage.Name = "lblDriveImage"
        Me.lblDriveImage.Size = New System.Drawing.Size(25, 28)
        '
        'cboDrives
        '
        Me.cboDrives.Name = "cboDrives"
        Me.cboDrives.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.cboDrives.Size = New System.Drawing.Size(190, 28)
        '
        'tbLblCopies
        '
        Me.tbLblCopies.Name = "tbLblCopies"
        Me.tbLblCopies.Padding = New System.Windows.Forms.Padding(11, 0, 0, 0)
        Me.tbLblCopies.Size = New System.Drawing.Size(104, 28)
        Me.tbLblCopies.Text = "&Number of copies:"
        Me.tbLblCopies.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbNumCopies
        '
        Me.tbNumCopies.AutoSize = False
        Me.tbNumCopies.Name = "tbNumCopies"
        Me.tbNumCopies.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tbNumCopies.Size = New System.Drawing.Size(48, 28)
        Me.tbNumCopies.Text = "0"
        '
        'pnlTBMid
        '
        Me.pnlTBMid.Controls.Add(Me.tbMid)
        Me.pnlTBMid.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTBMid.Location = New System.Drawing.Point(0, 0)
        Me.pnlTBMid.Name = "pnlTBMid"
        Me.pnlTBMid.Size = New System.Drawing.Size(852, 32)
        Me.pnlTBMid.TabIndex = 2
        '
        'pnlContent
        '
        Me.pnlContent.Controls.Add(Me.splVertical)
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Location = New System.Drawing.Point(1, 0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(852, 505)
        Me.pnlContent.TabIndex = 9
        '
        'splVertical
        '
        Me.splVertical.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splVertical.Location = New System.Drawing.Point(0, 0)
        Me.splVertical.Name = "splVertical"
        Me.splVertical.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splVertical.Panel1
        '
        Me.splVertical.Panel1.Controls.Add(Me.splExplorer)
        '
        'splVertical.Panel2
        '
        Me.splVertical.Panel2.Controls.Add(Me.splLayout)
        Me.splVertical.Panel2.Controls.Add(Me.pnlTBMid)
        Me.splVertical.Size = New System.Drawing.Size(852, 505)
        Me.splVertical.SplitterDistance = 217
        Me.splVertical.TabIndex = 3
        Me.splVertical.TabStop = False
        '
        'splExplorer
        '
        Me.splExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splExplorer.Location = New System.Drawing.Point(0, 0)
        Me.splExplorer.Name = "splExplorer"
        '
        'splExplorer.Panel1
        '
        Me.splExplorer.Panel1.Controls.Add(Me.dirSelect)
        Me.splExplorer.Panel1.Controls.Add(Me.driveSelect)
        Me.splExplorer.Panel1.Padding = New System.Windows.Forms.Padding(3, 3, 0, 0)
        '
        'splExplorer.Panel2
        '
        Me.splExplorer.Panel2.Controls.Add(Me.filSelect)
        Me.splExplorer.Panel2.Padding = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.splExplorer.Size = New System.Drawing.Size(852, 217)
        Me.splExplorer.SplitterDistance = 200
        Me.splExplorer.TabIndex = 0
        Me.splExplorer.TabStop = False
        '
        'dirSelect
        '
        Me.dirSelect.AccessibleName = "Directory view"
        Me.dirSelect.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.dirSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dirSelect.FileView = Me.filSelect
        Me.dirSelect.Location = New System.Drawing.Point(3, 25)
        Me.dirSelect.Mirror = False
        Me.dirSelect.Name = "dirSelect"
        Me.dirSelect.Size = New System.Drawing.Size(197, 192)
        Me.dirSelect.TabIndex = 1
        Me.dirSelect.Text = "FolderView1"
        '
        'filSelect
        '
        Me.filSelect.AccessibleName = "File view"
        Me.filSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.filSelect.DragItemsInPositionalOrder = True
        Me.filSelect.Location = New System.Drawing.Point(0, 3)
        Me.filSelect.Mirror = False
        Me.filSelect.Name = "filSelect"
        Me.filSelect.Size = New System.Drawing.Size(645, 214)
        Me.filSelect.TabIndex = 0
        Me.filSelect.Text = "FileView1"
        Me.filSelect.ViewStyle = LogicNP.FileViewControl.ViewStyles.Details
        '
        'driveSelect
        '
        Me.driveSelect.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.driveSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.driveSelect.DropDownLines = 20
        Me.driveSelect.FolderView = Me.dirSelect
        Me.driveSelect.Location = New System.Drawing.Point(3, 3)
        Me.driveSelect.Mirror = False
        Me.driveSelect.Name = "driveSelect"
        Me.driveSelect.Size = New System.Drawing.Size(197, 22)
        Me.driveSelect.TabIndex = 0
        Me.driveSelect.Text = "ShComboBox1"
        '
        'splLayout
        '
        Me.splLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splLayout.Location = New System.Drawing.Point(0, 32)
        Me.splLayout.Name = "splLayout"
        '
        'splLayout.Panel1
        '
        Me.splLayout.Panel1.Controls.Add(Me.tvDirectories)
        Me.splLayout.Panel1.Padding = New System.Windows.Forms.Padding(3, 2, 0, 3)
        '
        'splLayout.Panel2
        '
        Me.splLayout.Panel2.Controls.Add(Me.lvFiles)
        Me.splLayout.Panel2.Padding = New System.Windows.Forms.Padding(0, 2, 3, 3)
        Me.splLayout.Size = New System.Drawing.Size(852, 252)
        Me.splLayout.SplitterDistance = 200
        Me.splLayout.TabIndex = 3
        Me.splLayout.TabStop = False
        '
        'tvDirectories
        '
        Me.tvDirectories.AllowDrop = True
        Me.tvDirectories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvDirectories.HideSelection = False
        Me.tvDirectories.ImageKey = "?Folder"
        Me.tvDirectories.LabelEdit = True
        Me.tvDirectories.Location = New System.Drawing.Point(3, 2)
        Me.tvDirectories.Manager = Nothing
        Me.tvDirectories.Mirror = False
        Me.tvDirectories.Name = "tvDirectories"
        Me.tvDirectories.SelectedImageKey = "?FolderOpen"
        Me.tvDirectories.ShowRootLines = False
        Me.tvDirectories.Size = New System.Drawing.Size(197, 247)
        Me.tvDirectories.TabIndex = 0
        '
        'lvFiles
        '
        Me.lvFiles.AllowColumnReorder = True
        Me.lvFiles.AllowDrop = True
        Me.lvFiles.AlternateRowBackColor = System.Drawing.Color.Empty
        Me.lvFiles.AlwaysGroupByColumn = Nothing
        Me.lvFiles.AlwaysGroupBySortOrder = System.Windows.Forms.SortOrder.None
        Me.lvFiles.CellEditActivation = CDBurnerXP.Controls.ObjectListView.CellEditActivateMode.DoubleClick
        Me.lvFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvFiles.HideSelection = False
        Me.lvFiles.HighlightBackgroundColor = System.Drawing.Color.Empty
        Me.lvFiles.HighlightForegroundColor = System.Drawing.Color.Empty
        Me.lvFiles.LastSortColumn = Nothing
        Me.lvFiles.LastSortOrder = System.Windows.Forms.SortOrder.None
        Me.lvFiles.Location = New System.Drawing.Point(0, 2)
        Me.lvFiles.Manager = Me.m_FileLayoutManager
        Me.lvFiles.Name = "lvFiles"
        Me.lvFiles.ShowGroups = False
        Me.lvFiles.Size = New System.Drawing.Size(645, 247)
        Me.lvFiles.TabIndex = 0
        Me.lvFiles.UseCompatibleStateImageBehavior = False
        Me.lvFiles.View = System.Windows.Forms.View.Details
        Me.lvFiles.VirtualMode = True
        '
        'm_FileLayoutManager
        '
        Me.m_FileLayoutManager.ListView = Me.lvFiles
        Me.m_FileLayoutManager.SpecialFileHandler = Nothing
        Me.m_FileLayoutManager.TreeView = Me.tvDirectories
        '
        'sbrCompilationInfo
        '
        Me.sbrCompilationInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbrCompilationInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbrInDrive, Me.sbrISOFormat, Me.sbrEstimated, Me.sbrRemaining})
        Me.sbrCompilationInfo.Location = New System.Drawing.Point(1, 540)
        Me.sbrCompilationInfo.Name = "sbrCompilationInfo"
        Me.sbrCompilationInfo.Size = New System.Drawing.Size(852, 22)
        Me.sbrCompilationInfo.SizingGrip = False
        Me.sbrCompilationInfo.TabIndex = 7
        Me.sbrCompilationInfo.Text = "StatusBar"
        '
        'sbrInDrive
        '
        Me.sbrInDrive.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.sbrInDrive.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.sbrInDrive.Name = "sbrInDrive"
        Me.sbrInDrive.Size = New System.Drawing.Size(4, 17)
        '
        'sbrISOFormat
        '
        Me.sbrISOFormat.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.sbrISOFormat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.sbrISOFormat.Name = "sbrISOFormat"
        Me.sbrISOFormat.Size = New System.Drawing.Size(115, 17)
        Me.sbrISOFormat.Text = "ToolStripStatusLabel1"
        '
        'sbrEstimated
        '
        Me.sbrEstimated.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.sbrEstimated.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.sbrEstimated.Name = "sbrEstimated"
        Me.sbrEstimated.Size = New System.Drawing.Size(115, 17)
        Me.sbrEstimated.Text = "ToolStripStatusLabel3"
        '
        'sbrRemaining
        '
        Me.sbrRemaining.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.sbrRemaining.Name = "sbrRemaining"
        Me.sbrRemaining.Size = New System.Drawing.Size(111, 17)
        Me.sbrRemaining.Text = "ToolStripStatusLabel1"
        '
        'cmuSizebar
        '
        Me.cmuSizebar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSizebarRefreshDisc, Me.sepDiscSizes, Me.cmnuSizebarAutoDetect, Me.cmnuSizebarCD21, Me.cmnuSizebarCD63, Me.cmnuSizebarCD74, Me.cmnuSizebarCD80, Me.cmnuSizebarCD90, Me.cmnuSizebarDVD5, Me.cmnuSizebarDVD9, Me.cmnuSizebarHDDVDSingle, Me.cmnuSizebarHDDVDDual, Me.cmnuSizebarBDSingle, Me.cmnuSizebarBDDual})
        '
        'cmnuSizebarRefreshDisc
        '
        Me.m_VistaMenu.SetImage(Me.cmnuSizebarRefreshDisc, My.Resources.Resources.RefreshSmall)
        Me.cmnuSizebarRefreshDisc.Index = 0
        Me.cmnuSizebarRefreshDisc.Text = "Refresh Disc"
        '
        'sepDiscSizes
        '
        Me.sepDiscSizes.Index = 1
        Me.sepDiscSizes.Text = "-"
        '
        'cmnuSizebarAutoDetect
        '
        Me.cmnuSizebarAutoDetect.Checked = True
        Me.cmnuSizebarAutoDetect.Index = 2
        Me.cmnuSizebarAutoDetect.RadioCheck = True
        Me.cmnuSizebarAutoDetect.Text = "Auto Detect"
        '
        'cmnuSizebarCD21
        '
        Me.cmnuSizebarCD21.Index = 3
        Me.cmnuSizebarCD21.RadioCheck = True
        Me.cmnuSizebarCD21.Text = "CD 21min (184.6MB)"
        '
        'cmnuSizebarCD63
        '
        Me.cmnuSizebarCD63.Index = 4
        Me.cmnuSizebarCD63.RadioCheck = True
        Me.cmnuSizebarCD63.Text = "CD 63min (553.7MB)"
        '
        'cmnuSizebarCD74
        '
        Me.cmnuSizebarCD74.Index = 5
        Me.cmnuSizebarCD74.RadioCheck = True
        Me.cmnuSizebarCD74.Text = "CD 74min (650.3MB)"
        '
        'cmnuSizebarCD80
        '
        Me.cmnuSizebarCD80.Index = 6
        Me.cmnuSizebarCD80.RadioCheck = True
        Me.cmnuSizebarCD80.Text = "CD 80min (703.1MB)"
        '
        'cmnuSizebarCD90
        '
        Me.cmnuSizebarCD90.Index = 7
        Me.cmnuSizebarCD90.RadioCheck = True
        Me.cmnuSizebarCD90.Text = "CD 90min (791.0MB)"
        '
        'cmnuSizebarDVD5
        '
        Me.cmnuSizebarDVD5.Index = 8
        Me.cmnuSizebarDVD5.RadioCheck = True
        Me.cmnuSizebarDVD5.Text = "DVD-5 Single Sided Single Layer (4.37GB)"
        '
        'cmnuSizebarDVD9
        '
        Me.cmnuSizebarDVD9.Index = 9
        Me.cmnuSizebarDVD9.RadioCheck = True
        Me.cmnuSizebarDVD9.Text = "DVD-9 Single Sided Dual Layer (7.95GB)"
        '
        'cmnuSizebarHDDVDSingle
        '
        Me.cmnuSizebarHDDVDSingle.Index = 10
        Me.cmnuSizebarHDDVDSingle.RadioCheck = True
        Me.cmnuSizebarHDDVDSingle.Text = "HD-DVD Single Layer (14GB)"
        '
        'cmnuSizebarHDDVDDual
        '
        Me.cmnuSizebarHDDVDDual.Index = 11
        Me.cmnuSizebarHDDVDDual.RadioCheck = True
        Me.cmnuSizebarHDDVDDual.Text = "HD-DVD Dual Layer (27.9GB)"
        '
        'cmnuSizebarBDSingle
        '
        Me.cmnuSizebarBDSingle.Index = 12
        Me.cmnuSizebarBDSingle.RadioCheck = True
        Me.cmnuSizebarBDSingle.Text = "Blu-Ray Disc Single Layer (23.3GB)"
        '
        'cmnuSizebarBDDual
        '
        Me.cmnuSizebarBDDual.Index = 13
        Me.cmnuSizebarBDDual.RadioCheck = True
        Me.cmnuSizebarBDDual.Text = "Blu-Ray Disc Dual Layer (46.6GB)"
        '
        'cmnuSizebarForceDiscType
        '
        Me.cmnuSizebarForceDiscType.Index = -1
        Me.cmnuSizebarForceDiscType.Text = ""
        '
        'm_SaveLayoutDialog
        '
        Me.m_SaveLayoutDialog.DefaultExt = "dxp"
        Me.m_SaveLayoutDialog.InitialDirectory = "E:\"
        Me.m_SaveLayoutDialog.Title = "Save Layout As..."
        '
        'OpenLayoutDialog
        '
        Me.OpenLayoutDialog.DefaultExt = "dxp"
        Me.OpenLayoutDialog.InitialDirectory = "E:\"
        '
        'm_VistaMenu
        '
        Me.m_VistaMenu.ContainerControl = Me
        '
        'cmuiRemove
        '
        Me.m_VistaMenu.SetImage(Me.cmuiRemove, My.Resources.Resources.DeleteSmall)
        Me.cmuiRemove.Index = 8
        Me.cmuiRemove.Text = "&Remove"
        '
        'cmuiCreateDirectory
        '
        Me.m_VistaMenu.SetImage(Me.cmuiCreateDirectory, My.Resources.Resources.FolderNew)
        Me.cmuiCreateDirectory.Index = 7
        Me.cmuiCreateDirectory.Text = "Create &directory"
        '
        'cmuiPaste
        '
        Me.m_VistaMenu.SetImage(Me.cmuiPaste, My.Resources.Resources.Paste)
        Me.cmuiPaste.Index = 2
        Me.cmuiPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.cmuiPaste.Text = "&Paste"
        '
        'cmuCompilation
        '
        Me.cmuCompilation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmuiUpdateCompilation, Me.cmuSep1, Me.cmuiPaste, Me.cmuSep2, Me.cmuiSelectAll, Me.cmuiInvertSelection, Me.cmuSep3, Me.cmuiCreateDirectory, Me.cmuiRemove, Me.cmuiClear, Me.cmuiRename, Me.cmuSep4, Me.cmuiProperties})
        '
        'cmuiUpdateCompilation
        '
        Me.cmuiUpdateCompilation.Index = 0
        Me.cmuiUpdateCompilation.Text = "&Update compilation"
        '
        'cmuSep1
        '
        Me.cmuSep1.Index = 1
        Me.cmuSep1.Text = "-"
        '
        'cmuSep2
        '
        Me.cmuSep2.Index = 3
        Me.cmuSep2.Text = "-"
        '
        'cmuiSelectAll
        '
        Me.cmuiSelectAll.Index = 4
        Me.cmuiSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.cmuiSelectAll.Text = "Select &all"
        '
        'cmuiInvertSelection
        '
        Me.cmuiInvertSelection.Index = 5
        Me.cmuiInvertSelection.Text = "Invert &selection"
        '
        'cmuSep3
        '
        Me.cmuSep3.Index = 6
        Me.cmuSep3.Text = "-"
        '
        'cmuiClear
        '
        Me.cmuiClear.Index = 9
        Me.cmuiClear.Text = "&Clear compilation"
        '
        'cmuiRename
        '
        Me.cmuiRename.Index = 10
        Me.cmuiRename.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.cmuiRename.Text = "Rena&me"
        '
        'cmuSep4
        '
        Me.cmuSep4.Index = 11
        Me.cmuSep4.Text = "-"
        '
        'cmuiProperties
        '
        Me.cmuiProperties.Index = 12
        Me.cmuiProperties.Text = "&Properties"
        '
        'tmrQueue
        '
        Me.tmrQueue.Enabled = True
        '
        'Sizebar
        '
        Me.Sizebar.AddedToDiscColor = System.Drawing.Color.ForestGreen
        Me.Sizebar.AdditionalWarningText = ""
        Me.Sizebar.BackColor = System.Drawing.SystemColors.ControlText
        Me.Sizebar.BarValue = 0.0!
        Me.Sizebar.ContextMenu = Me.cmuSizebar
        Me.Sizebar.DiscType = CDBurnerXP.Controls.CDBSizebar.enmDiscType.Automatic_Detect
        Me.Sizebar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sizebar.DurationArray = Nothing
        Me.Sizebar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sizebar.Location = New System.Drawing.Point(1, 505)
        Me.Sizebar.MaxValue = 800.0!
        Me.Sizebar.MinValue = 0.0!
        Me.Sizebar.Name = "Sizebar"
        Me.Sizebar.NumberOfTracks = 0
        Me.Sizebar.OnDiscColor = System.Drawing.Color.CornflowerBlue
        Me.Sizebar.OnDiscValue = 0.0!
        Me.Sizebar.OverDiscColor = System.Drawing.Color.Firebrick
        Me.Sizebar.OverDiscValue = 700.0!
        Me.Sizebar.Size = New System.Drawing.Size(852, 35)
        Me.Sizebar.SizeBarBorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Sizebar.TabIndex = 0
        Me.Sizebar.TrackIndicatorColor = System.Drawing.Color.Yellow
        Me.Sizebar.TrackIndicatorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.TrackLinesColor = System.Drawing.Color.Yellow
        Me.Sizebar.UnitText = "MB"
        Me.Sizebar.UseWarning = True
        Me.Sizebar.ValueTextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.ValueTextFontColor = System.Drawing.Color.Gold
        Me.Sizebar.WarningText = "Data exceeds the size of the media"
        Me.Sizebar.WarningTextFont = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.WarningTextFontColor = System.Drawing.Color.Yellow
        '
        'frmDataCompilation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 562)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.Sizebar)
        Me.Controls.Add(Me.sbrCompilationInfo)
        Me.Menu = Me.DataMenu
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "frmDataCompilation"
        Me.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.SavePosition = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Compilation"
        Me.tbMid.ResumeLayout(False)
        Me.tbMid.PerformLayout()
        Me.pnlTBMid.ResumeLayout(False)
        Me.pnlTBMid.PerformLayout()
        Me.pnlContent.ResumeLayout(False)
        Me.splVertical.Panel1.ResumeLayout(False)
        Me.splVertical.Panel2.ResumeLayout(False)
        Me.splVertical.ResumeLayout(False)
        Me.splExplorer.Panel1.ResumeLayout(False)
        Me.splExplorer.Panel2.ResumeLayout(False)
        Me.splExplorer.ResumeLayout(False)
        Me.splLayout.Panel1.ResumeLayout(False)
        Me.splLayout.Panel2.ResumeLayout(False)
        Me.splLayout.ResumeLayout(False)
        CType(Me.lvFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sbrCompilationInfo.ResumeLayout(False)
        Me.sbrCompilationInfo.PerformLayout()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
