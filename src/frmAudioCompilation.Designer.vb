Partial Class frmAudioCompilation
    Inherits CDBurnerXP.Forms.BaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAudioCompilation))
        Me.mnuSep8 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuAddFiles = New System.Windows.Forms.MenuItem
        Me.mnuAddFolder = New System.Windows.Forms.MenuItem
        Me.mnuFileFilter = New System.Windows.Forms.MenuItem
        Me.mnuEditSep1 = New System.Windows.Forms.MenuItem
        Me.mnuClearCompilation = New System.Windows.Forms.MenuItem
        Me.mnuEditSep2 = New System.Windows.Forms.MenuItem
        Me.mnuRandomizeTracks = New System.Windows.Forms.MenuItem
        Me.mnuIdentifyAudioTracksOnline = New System.Windows.Forms.MenuItem
        Me.mnuEditSep3 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.mnuInvertSelection = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.mnuSep = New System.Windows.Forms.MenuItem
        Me.mnuPrintCover = New System.Windows.Forms.MenuItem
        Me.mnuPrintTrackList = New System.Windows.Forms.MenuItem
        Me.mnuPrintTrackListPreview = New System.Windows.Forms.MenuItem
        Me.mnuSep2 = New System.Windows.Forms.MenuItem
        Me.mnuDiscInfo = New System.Windows.Forms.MenuItem
        Me.mnuSep3 = New System.Windows.Forms.MenuItem
        Me.mnuEraseDisc = New System.Windows.Forms.MenuItem
        Me.mnuDisc = New System.Windows.Forms.MenuItem
        Me.mnuCDText = New System.Windows.Forms.MenuItem
        Me.mnuBurnDisc = New System.Windows.Forms.MenuItem
        Me.mnuRecorder = New System.Windows.Forms.MenuItem
        Me.mnuEject = New System.Windows.Forms.MenuItem
        Me.mnuCloseTray = New System.Windows.Forms.MenuItem
        Me.mnuRecorderSep = New System.Windows.Forms.MenuItem
        Me.mnuRecorderInfo = New System.Windows.Forms.MenuItem
        Me.mnuImportFrom = New System.Windows.Forms.MenuItem
        Me.mnuAudioDisc = New System.Windows.Forms.MenuItem
        Me.mnuCueSheet = New System.Windows.Forms.MenuItem
        Me.mnuPlaylist = New System.Windows.Forms.MenuItem
        Me.mnuAudio = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSep0 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.mnuSep1 = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuExplorer = New System.Windows.Forms.MenuItem
        Me.mnuAudioPlayer = New System.Windows.Forms.MenuItem
        Me.mnuTile = New System.Windows.Forms.MenuItem
        Me.mnuTileHorizontal = New CDBurnerXP.Forms.RadioMenuItem
        Me.mnuTileVertical = New CDBurnerXP.Forms.RadioMenuItem
        Me.mnuDropBox = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuReportDrive = New System.Windows.Forms.MenuItem
        Me.mnuHelpOnLine = New System.Windows.Forms.MenuItem
        Me.mnuSep4 = New System.Windows.Forms.MenuItem
        Me.mnuCheckVersion = New System.Windows.Forms.MenuItem
        Me.mnuSep5 = New System.Windows.Forms.MenuItem
        Me.mnuWeb = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.cmnuTracks = New System.Windows.Forms.ContextMenu
        Me.cmnuTracksPlayTrack = New System.Windows.Forms.MenuItem
        Me.cmnuTracksSep3 = New System.Windows.Forms.MenuItem
        Me.cmnuTracksMoveUp = New System.Windows.Forms.MenuItem
        Me.cmnuTracksMoveDown = New System.Windows.Forms.MenuItem
        Me.cmnuRandomizeTracks = New System.Windows.Forms.MenuItem
        Me.cmnuTracksSep2 = New System.Windows.Forms.MenuItem
        Me.cmnuTracksPaste = New System.Windows.Forms.MenuItem
        Me.cmnuTracksRemoveSelected = New System.Windows.Forms.MenuItem
        Me.cmnuTracksSelectAll = New System.Windows.Forms.MenuItem
        Me.cmnuTracksSep4 = New System.Windows.Forms.MenuItem
        Me.mnuIdentifyOnline = New System.Windows.Forms.MenuItem
        Me.cmnuProperties = New System.Windows.Forms.MenuItem
        Me.sbRemaining = New System.Windows.Forms.ToolStripStatusLabel
        Me.imlDiscIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveCompilationDialog = New System.Windows.Forms.SaveFileDialog
        Me.OpenCompilationDialog = New System.Windows.Forms.OpenFileDialog
        Me.sbDisc = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbTracksTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbrCompilationInfo = New System.Windows.Forms.StatusStrip
        Me.tsUpdatingDisc = New System.Windows.Forms.ToolStripProgressBar
        Me.splVertical = New System.Windows.Forms.SplitContainer
        Me.splExplorer = New System.Windows.Forms.SplitContainer
        Me.dirSelect = New CDBurnerXP.Controls.RtlFolderView
        Me.filSelect = New CDBurnerXP.Controls.FileView(Me.components)
        Me.driveSelect = New CDBurnerXP.Controls.RtlShComboBox
        Me.olvTracks = New CDBurnerXP.Controls.ManagedAudioListView
        Me.pnlExtraToolbar = New System.Windows.Forms.Panel
        Me.tbMid = New System.Windows.Forms.ToolStrip
        Me.tbMidBurn = New System.Windows.Forms.ToolStripButton
        Me.tbMidErase = New System.Windows.Forms.ToolStripButton
        Me.tbMidSplit = New System.Windows.Forms.ToolStripSeparator
        Me.tbMidClear = New System.Windows.Forms.ToolStripButton
        Me.tbMidAdd = New System.Windows.Forms.ToolStripButton
        Me.tbMidRemove = New System.Windows.Forms.ToolStripButton
        Me.tbMidDriveSplit = New System.Windows.Forms.ToolStripSeparator
        Me.lblDrivePic = New System.Windows.Forms.ToolStripLabel
        Me.cboDrives = New CDBurnerXP.Controls.DeviceSelectToolstip
        Me.tbLblCopies = New System.Windows.Forms.ToolStripLabel
        Me.tbNumCopies = New CDBurnerXP.Controls.NumericUpDownToolstrip
        Me.Sizebar = New CDBurnerXP.Controls.CDBSizebar
        Me.m_VistaMenu = New CDBurnerXP.Controls.VistaMenu(Me.components)
        Me.cmnuSizebarRefreshDisc = New System.Windows.Forms.MenuItem
        Me.m_AudioLayoutManager = New CDBurnerXP.Controls.AudioLayoutManager
        Me.cmuSizebar = New System.Windows.Forms.ContextMenu
        Me.sepDiscSizes = New System.Windows.Forms.MenuItem
        Me.cmnuSizebarAutoDetect = New CDBurnerXP.Forms.RadioMenuItem
        Me.cmnuSizebarCD21 = New CDBurnerXP.Forms.RadioMenuItem
        Me.cmnuSizebarCD63 = New CDBurnerXP.Forms.RadioMenuItem
        Me.cmnuSizebarCD74 = New CDBurnerXP.Forms.RadioMenuItem
        Me.cmnuSizebarCD80 = New CDBurnerXP.Forms.RadioMenuItem
        Me.cmnuSizebarCD90 = New CDBurnerXP.Forms.RadioMenuItem
        Me.cmnuSizebarForceDiscType = New System.Windows.Forms.MenuItem
        Me.sbrCompilationInfo.SuspendLayout()
        Me.splVertical.Panel1.SuspendLayout()
        Me.splVertical.Panel2.SuspendLayout()
        Me.splVertical.SuspendLayout()
        Me.splExplorer.Panel1.SuspendLayout()
        Me.splExplorer.Panel2.SuspendLayout()
        Me.splExplorer.SuspendLayout()
        CType(Me.olvTracks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExtraToolbar.SuspendLayout()
        Me.tbMid.SuspendLayout()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuSep8
        '
        Me.mnuSep8.Index = 13
        Me.mnuSep8.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 14
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mnuExit.Text = "E&xit"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddFiles, Me.mnuAddFolder, Me.mnuFileFilter, Me.mnuEditSep1, Me.mnuClearCompilation, Me.mnuEditSep2, Me.mnuRandomizeTracks, Me.mnuIdentifyAudioTracksOnline, Me.mnuEditSep3, Me.mnuSelectAll, Me.mnuInvertSelection})
        Me.mnuEdit.Text = "Edit"
        '
        'mnuAddFiles
        '
        Me.m_VistaMenu.SetImage(Me.mnuAddFiles, CType(resources.GetObject("mnuAddFiles.Image"), System.Drawing.Image))
        Me.mnuAddFiles.Index = 0
        Me.mnuAddFiles.Shortcut = System.Windows.Forms.Shortcut.CtrlJ
        Me.mnuAddFiles.Text = "Add files..."
        '
        'mnuAddFolder
        '
        Me.mnuAddFolder.Index = 1
        Me.mnuAddFolder.Shortcut = System.Windows.Forms.Shortcut.CtrlK
        Me.mnuAddFolder.Text = "&Add folder..."
        '
        'mnuFileFilter
        '
        Me.m_VistaMenu.SetImage(Me.mnuFileFilter, CType(resources.GetObject("mnuFileFilter.Image"), System.Drawing.Image))
        Me.mnuFileFilter.Index = 2
        Me.mnuFileFilter.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.mnuFileFilter.Text = "File filter..."
        '
        'mnuEditSep1
        '
        Me.mnuEditSep1.Index = 3
        Me.mnuEditSep1.Text = "-"
        '
        'mnuClearCompilation
        '
        Me.mnuClearCompilation.Index = 4
        Me.mnuClearCompilation.Text = "&Clear compilation"
        '
        'mnuEditSep2
        '
        Me.mnuEditSep2.Index = 5
        Me.mnuEditSep2.Text = "-"
        '
        'mnuRandomizeTracks
        '
        Me.mnuRandomizeTracks.Index = 6
        Me.mnuRandomizeTracks.Text = "&Randomize tracks"
        '
        'mnuIdentifyAudioTracksOnline
        '
        Me.mnuIdentifyAudioTracksOnline.Index = 7
        Me.mnuIdentifyAudioTracksOnline.Text = "I&dentify song using online database..."
        '
        'mnuEditSep3
        '
        Me.mnuEditSep3.Index = 8
        Me.mnuEditSep3.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 9
        Me.mnuSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuSelectAll.Text = "Select all files"
        '
        'mnuInvertSelection
        '
        Me.mnuInvertSelection.Index = 10
        Me.mnuInvertSelection.Text = "In&vert selection"
        '
        'mnuOptions
        '
        Me.m_VistaMenu.SetImage(Me.mnuOptions, CType(resources.GetObject("mnuOptions.Image"), System.Drawing.Image))
        Me.mnuOptions.Index = 12
        Me.mnuOptions.Text = "Op&tions"
        '
        'mnuSep
        '
        Me.mnuSep.Index = 7
        Me.mnuSep.Text = "-"
        '
        'mnuPrintCover
        '
        Me.m_VistaMenu.SetImage(Me.mnuPrintCover, CType(resources.GetObject("mnuPrintCover.Image"), System.Drawing.Image))
        Me.mnuPrintCover.Index = 8
        Me.mnuPrintCover.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrintCover.Text = "Print Cover..."
        '
        'mnuPrintTrackList
        '
        Me.mnuPrintTrackList.Index = 9
        Me.mnuPrintTrackList.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftP
        Me.mnuPrintTrackList.Text = "Pri&nt track list..."
        '
        'mnuPrintTrackListPreview
        '
        Me.mnuPrintTrackListPreview.Index = 10
        Me.mnuPrintTrackListPreview.Text = "Print track list pre&view..."
        '
        'mnuSep2
        '
        Me.mnuSep2.Index = 11
        Me.mnuSep2.Text = "-"
        '
        'mnuDiscInfo
        '
        Me.mnuDiscInfo.Index = 1
        Me.mnuDiscInfo.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.mnuDiscInfo.Text = "Disc Information..."
        '
        'mnuSep3
        '
        Me.mnuSep3.Index = 2
        Me.mnuSep3.Text = "-"
        '
        'mnuEraseDisc
        '
        Me.m_VistaMenu.SetImage(Me.mnuEraseDisc, CType(resources.GetObject("mnuEraseDisc.Image"), System.Drawing.Image))
        Me.mnuEraseDisc.Index = 3
        Me.mnuEraseDisc.Text = "Erase Disc..."
        '
        'mnuDisc
        '
        Me.mnuDisc.Index = 3
        Me.mnuDisc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCDText, Me.mnuDiscInfo, Me.mnuSep3, Me.mnuEraseDisc, Me.mnuBurnDisc})
        Me.mnuDisc.Text = "Disc"
        '
        'mnuCDText
        '
        Me.mnuCDText.Index = 0
        Me.mnuCDText.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        Me.mnuCDText.Text = "&CD-Text"
        '
        'mnuBurnDisc
        '
        Me.m_VistaMenu.SetImage(Me.mnuBurnDisc, CType(resources.GetObject("mnuBurnDisc.Image"), System.Drawing.Image))
        Me.mnuBurnDisc.Index = 4
        Me.mnuBurnDisc.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Me.mnuBurnDisc.Text = "Burn Disc..."
        '
        'mnuRecorder
        '
        Me.mnuRecorder.Index = 2
        Me.mnuRecorder.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEject, Me.mnuCloseTray, Me.mnuRecorderSep, Me.mnuRecorderInfo})
        Me.mnuRecorder.Text = "Recorder"
        '
        'mnuEject
        '
        Me.m_VistaMenu.SetImage(Me.mnuEject, CType(resources.GetObject("mnuEject.Image"), System.Drawing.Image))
        Me.mnuEject.Index = 0
        Me.mnuEject.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuEject.Text = "Eject Disc"
        '
        'mnuCloseTray
        '
        Me.m_VistaMenu.SetImage(Me.mnuCloseTray, CType(resources.GetObject("mnuCloseTray.Image"), System.Drawing.Image))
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
        Me.mnuRecorderInfo.Text = "Device &information"
        '
        'mnuImportFrom
        '
        Me.mnuImportFrom.Index = 6
        Me.mnuImportFrom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAudioDisc, Me.mnuCueSheet, Me.mnuPlaylist})
        Me.mnuImportFrom.Text = "Import fro&m"
        '
        'mnuAudioDisc
        '
        Me.mnuAudioDisc.Index = 0
        Me.mnuAudioDisc.Text = "&Audio CD..."
        '
        'mnuCueSheet
        '
        Me.mnuCueSheet.Index = 1
        Me.mnuCueSheet.Text = "&Cue sheet..."
        '
        'mnuPlaylist
        '
        Me.mnuPlaylist.Index = 2
        Me.mnuPlaylist.Text = "&Playlist..."
        '
        'mnuAudio
        '
        Me.mnuAudio.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuRecorder, Me.mnuDisc, Me.mnuView, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuSep0, Me.mnuClose, Me.mnuSave, Me.mnuSaveAs, Me.mnuSep1, Me.mnuImportFrom, Me.mnuSep, Me.mnuPrintCover, Me.mnuPrintTrackList, Me.mnuPrintTrackListPreview, Me.mnuSep2, Me.mnuOptions, Me.mnuSep8, Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuOpen
        '
        Me.m_VistaMenu.SetImage(Me.mnuOpen, CType(resources.GetObject("mnuOpen.Image"), System.Drawing.Image))
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "Open..."
        '
        'mnuSep0
        '
        Me.mnuSep0.Index = 1
        Me.mnuSep0.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 2
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlF4
        Me.mnuClose.Text = "Close"
        '
        'mnuSave
        '
        Me.m_VistaMenu.SetImage(Me.mnuSave, CType(resources.GetObject("mnuSave.Image"), System.Drawing.Image))
        Me.mnuSave.Index = 3
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 4
        Me.mnuSaveAs.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.mnuSaveAs.Text = "Save As..."
        '
        'mnuSep1
        '
        Me.mnuSep1.Index = 5
        Me.mnuSep1.Text = "-"
        '
        'mnuView
        '
        Me.mnuView.Index = 4
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExplorer, Me.mnuAudioPlayer, Me.mnuTile, Me.mnuDropBox})
        Me.mnuView.Text = "View"
        '
        'mnuExplorer
        '
        Me.mnuExplorer.Checked = True
        Me.mnuExplorer.Index = 0
        Me.mnuExplorer.Text = "E&xplorer panel"
        '
        'mnuAudioPlayer
        '
        Me.mnuAudioPlayer.Checked = True
        Me.mnuAudioPlayer.Index = 1
        Me.mnuAudioPlayer.Text = "&Audio player"
        '
        'mnuTile
        '
        Me.m_VistaMenu.SetImage(Me.mnuTile, CType(resources.GetObject("mnuTile.Image"), System.Drawing.Image))
        Me.mnuTile.Index = 2
        Me.mnuTile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTileHorizontal, Me.mnuTileVertical})
        Me.mnuTile.Text = "Tile"
        '
        'mnuTileHorizontal
        '
        Me.mnuTileHorizontal.Checked = True
        Me.mnuTileHorizontal.Index = 0
        Me.mnuTileHorizontal.RadioCheck = True
        Me.mnuTileHorizontal.Text = "Horizontal"
        '
        'mnuTileVertical
        '
        Me.mnuTileVertical.Index = 1
        Me.mnuTileVertical.RadioCheck = True
        Me.mnuTileVertical.Text = "Vertical"
        '
        'mnuDropBox
        '
        Me.m_VistaMenu.SetImage(Me.mnuDropBox, CType(resources.GetObject("mnuDropBox.Image"), System.Drawing.Image))
        Me.mnuDropBox.Index = 3
        Me.mnuDropBox.Text = "Use Dropbox"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 5
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReportDrive, Me.mnuHelpOnLine, Me.mnuSep4, Me.mnuCheckVersion, Me.mnuSep5, Me.mnuWeb, Me.mnuAbout})
        Me.mnuHelp.Text = "Help"
        '
        'mnuReportDrive
        '
        Me.mnuReportDrive.Index = 0
        Me.mnuReportDrive.Text = "Report working drive..."
        '
        'mnuHelpOnLine
        '
        Me.m_VistaMenu.SetImage(Me.mnuHelpOnLine, CType(resources.GetObject("mnuHelpOnLine.Image"), System.Drawing.Image))
        Me.mnuHelpOnLine.Index = 1
        Me.mnuHelpOnLine.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelpOnLine.Text = "Online Help..."
        '
        'mnuSep4
        '
        Me.mnuSep4.Index = 2
        Me.mnuSep4.Text = "-"
        '
        'mnuCheckVersion
        '
        Me.m_VistaMenu.SetImage(Me.mnuCheckVersion, CType(resources.GetObject("mnuCheckVersion.Image"), System.Drawing.Image))
        Me.mnuCheckVersion.Index = 3
        Me.mnuCheckVersion.Text = "Check For New Version..."
        '
        'mnuSep5
        '
        Me.mnuSep5.Index = 4
        Me.mnuSep5.Text = "-"
        '
        'mnuWeb
        '
        Me.mnuWeb.Index = 5
        Me.mnuWeb.Text = "CDBurnerXP On The Web..."
        '
        'mnuAbout
        '
        Me.m_VistaMenu.SetImage(Me.mnuAbout, CType(resources.GetObject("mnuAbout.Image"), System.Drawing.Image))
        Me.mnuAbout.Index = 6
        Me.mnuAbout.Text = "&About CDBurnerXP"
        '
        'cmnuTracks
        '
        Me.cmnuTracks.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTracksPlayTrack, Me.cmnuTracksSep3, Me.cmnuTracksMoveUp, Me.cmnuTracksMoveDown, Me.cmnuRandomizeTracks, Me.cmnuTracksSep2, Me.cmnuTracksPaste, Me.cmnuTracksRemoveSelected, Me.cmnuTracksSelectAll, Me.cmnuTracksSep4, Me.mnuIdentifyOnline, Me.cmnuProperties})
        '
        'cmnuTracksPlayTrack
        '
        Me.cmnuTracksPlayTrack.DefaultItem = True
        Me.m_VistaMenu.SetImage(Me.cmnuTracksPlayTrack, CType(resources.GetObject("cmnuTracksPlayTrack.Image"), System.Drawing.Image))
        Me.cmnuTracksPlayTrack.Index = 0
        Me.cmnuTracksPlayTrack.Text = "Play Track"
        '
        'cmnuTracksSep3
        '
        Me.cmnuTracksSep3.Index = 1
        Me.cmnuTracksSep3.Text = "-"
        '
        'cmnuTracksMoveUp
        '
        Me.m_VistaMenu.SetImage(Me.cmnuTracksMoveUp, CType(resources.GetObject("cmnuTracksMoveUp.Image"), System.Drawing.Image))
        Me.cmnuTracksMoveUp.Index = 2
        Me.cmnuTracksMoveUp.Text = "Move Up"
        '
        'cmnuTracksMoveDown
        '
        Me.m_VistaMenu.SetImage(Me.cmnuTracksMoveDown, CType(resources.GetObject("cmnuTracksMoveDown.Image"), System.Drawing.Image))
        Me.cmnuTracksMoveDown.Index = 3
        Me.cmnuTracksMoveDown.Text = "Move Down"
        '
        'cmnuRandomizeTracks
        '
        Me.cmnuRandomizeTracks.Index = 4
        Me.cmnuRandomizeTracks.Text = "&Randomize tracks"
        '
        'cmnuTracksSep2
        '
        Me.cmnuTracksSep2.Index = 5
        Me.cmnuTracksSep2.Text = "-"
        '
        'cmnuTracksPaste
        '
        Me.m_VistaMenu.SetImage(Me.cmnuTracksPaste, My.Resources.Resources.Paste)
        Me.cmnuTracksPaste.Index = 6
        Me.cmnuTracksPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.cmnuTracksPaste.Text = "&Paste"
        '
        'cmnuTracksRemoveSelected
        '
        Me.m_VistaMenu.SetImage(Me.cmnuTracksRemoveSelected, CType(resources.GetObject("cmnuTracksRemoveSelected.Image"), System.Drawing.Image))
        Me.cmnuTracksRemoveSelected.Index = 7
        Me.cmnuTracksRemoveSelected.Text = "&Remove"
        '
        'cmnuTracksSelectAll
        '
        Me.cmnuTracksSelectAll.Index = 8
        Me.cmnuTracksSelectAll.Text = "Select All"
        '
        'cmnuTracksSep4
        '
        Me.cmnuTracksSep4.Index = 9
        Me.cmnuTracksSep4.Text = "-"
        '
        'mnuIdentifyOnline
        '
        Me.mnuIdentifyOnline.Index = 10
        Me.mnuIdentifyOnline.Text = "I&dentify song using online database..."
        '
        'cmnuProperties
        '
        Me.cmnuProperties.Enabled = False
        Me.cmnuProperties.Index = 11
        Me.cmnuProperties.Text = "Pr&operties"
        '
        'sbRemaining
        '
        Me.sbRemaining.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.sbRemaining.Name = "sbRemaining"
        Me.sbRemaining.Size = New System.Drawing.Size(83, 20)
        Me.sbRemaining.Text = "Remaining Time"
        '
        'imlDiscIcon
        '
        Me.imlDiscIcon.ImageStream = CType(resources.GetObject("imlDiscIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlDiscIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.imlDiscIcon.Images.SetKeyName(0, "CD.png")
        Me.imlDiscIcon.Images.SetKeyName(1, "DiscMissing.png")
        '
        'SaveCompilationDialog
        '
        Me.SaveCompilationDialog.DefaultExt = "axp"
        '
        'OpenCompilationDialog
        '
        Me.OpenCompilationDialog.DefaultExt = "axp"
        '
        'sbDisc
        '
        Me.sbDisc.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.sbDisc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.sbDisc.Name = "sbDisc"
        Me.sbDisc.Size = New System.Drawing.Size(49, 20)
        Me.sbDisc.Text = "No Disc"
        '
        'sbTracksTime
        '
        Me.sbTracksTime.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.sbTracksTime.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.sbTracksTime.Name = "sbTracksTime"
        Me.sbTracksTime.Size = New System.Drawing.Size(59, 20)
        Me.sbTracksTime.Text = "Used Size"
        '
        'sbrCompilationInfo
        '
        Me.sbrCompilationInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbrCompilationInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbDisc, Me.tsUpdatingDisc, Me.sbTracksTime, Me.sbRemaining})
        Me.sbrCompilationInfo.Location = New System.Drawing.Point(1, 558)
        Me.sbrCompilationInfo.Name = "sbrCompilationInfo"
        Me.sbrCompilationInfo.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sbrCompilationInfo.Size = New System.Drawing.Size(852, 25)
        Me.sbrCompilationInfo.SizingGrip = False
        Me.sbrCompilationInfo.TabIndex = 8
        '
        'tsUpdatingDisc
        '
        Me.tsUpdatingDisc.MarqueeAnimationSpeed = 40
        Me.tsUpdatingDisc.Name = "tsUpdatingDisc"
        Me.tsUpdatingDisc.Padding = New System.Windows.Forms.Padding(1, 1, 5, 1)
        Me.tsUpdatingDisc.Size = New System.Drawing.Size(106, 19)
        Me.tsUpdatingDisc.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'splVertical
        '
        Me.splVertical.BackColor = System.Drawing.SystemColors.Control
        Me.splVertical.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splVertical.Location = New System.Drawing.Point(1, 0)
        Me.splVertical.Name = "splVertical"
        Me.splVertical.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splVertical.Panel1
        '
        Me.splVertical.Panel1.Controls.Add(Me.splExplorer)
        Me.splVertical.Panel1MinSize = 100
        '
        'splVertical.Panel2
        '
        Me.splVertical.Panel2.Controls.Add(Me.olvTracks)
        Me.splVertical.Panel2.Controls.Add(Me.pnlExtraToolbar)
        Me.splVertical.Panel2.Controls.Add(Me.Sizebar)
        Me.splVertical.Panel2MinSize = 100
        Me.splVertical.Size = New System.Drawing.Size(852, 558)
        Me.splVertical.SplitterDistance = 225
        Me.splVertical.TabIndex = 12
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
        Me.splExplorer.Panel1MinSize = 100
        '
        'splExplorer.Panel2
        '
        Me.splExplorer.Panel2.Controls.Add(Me.filSelect)
        Me.splExplorer.Panel2.Padding = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.splExplorer.Panel2MinSize = 100
        Me.splExplorer.Size = New System.Drawing.Size(852, 225)
        Me.splExplorer.SplitterDistance = 200
        Me.splExplorer.TabIndex = 0
        '
        'dirSelect
        '
        Me.dirSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dirSelect.FileView = Me.filSelect
        Me.dirSelect.Location = New System.Drawing.Point(3, 25)
        Me.dirSelect.Mirror = False
        Me.dirSelect.Name = "dirSelect"
        Me.dirSelect.Size = New System.Drawing.Size(197, 200)
        Me.dirSelect.TabIndex = 2
        Me.dirSelect.Text = "FolderView1"
        '
        'filSelect
        '
        Me.filSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.filSelect.DragItemsInPositionalOrder = True
        Me.filSelect.Location = New System.Drawing.Point(0, 3)
        Me.filSelect.Mirror = False
        Me.filSelect.Name = "filSelect"
        Me.filSelect.Size = New System.Drawing.Size(645, 222)
        Me.filSelect.TabIndex = 0
        Me.filSelect.Text = "FileView1"
        Me.filSelect.ViewStyle = LogicNP.FileViewControl.ViewStyles.SmallItems
        '
        'driveSelect
        '
        Me.driveSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.driveSelect.DropDownLines = 20
        Me.driveSelect.FolderView = Me.dirSelect
        Me.driveSelect.Location = New System.Drawing.Point(3, 3)
        Me.driveSelect.Mirror = False
        Me.driveSelect.Name = "driveSelect"
        Me.driveSelect.Size = New System.Drawing.Size(197, 22)
        Me.driveSelect.TabIndex = 1
        Me.driveSelect.Text = "ShComboBox1"
        '
        'olvTracks
        '
        Me.olvTracks.AllowColumnReorder = True
        Me.olvTracks.AllowDrop = True
        Me.olvTracks.AlternateRowBackColor = System.Drawing.Color.WhiteSmoke
        Me.olvTracks.AlwaysGroupByColumn = Nothing
        Me.olvTracks.AlwaysGroupBySortOrder = System.Windows.Forms.SortOrder.None
        Me.olvTracks.CellEditActivation = CDBurnerXP.Controls.ObjectListView.CellEditActivateMode.SingleClick
        Me.olvTracks.ContextMenu = Me.cmnuTracks
        Me.olvTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.olvTracks.FullRowSelect = True
        Me.olvTracks.GridLines = True
        Me.olvTracks.HideSelection = False
        Me.olvTracks.HighlightBackgroundColor = System.Drawing.Color.Empty
        Me.olvTracks.HighlightForegroundColor = System.Drawing.Color.Empty
        Me.olvTracks.LastSortColumn = Nothing
        Me.olvTracks.LastSortOrder = System.Windows.Forms.SortOrder.None
        Me.olvTracks.Location = New System.Drawing.Point(0, 34)
        Me.olvTracks.Name = "olvTracks"
        Me.olvTracks.ShowGroups = False
        Me.olvTracks.ShowItemToolTips = True
        Me.olvTracks.Size = New System.Drawing.Size(852, 260)
        Me.olvTracks.TabIndex = 3
        Me.olvTracks.UseAlternatingBackColors = True
        Me.olvTracks.UseCompatibleStateImageBehavior = False
        Me.olvTracks.View = System.Windows.Forms.View.Details
        Me.olvTracks.VirtualMode = True
        '
        'pnlExtraToolbar
        '
        Me.pnlExtraToolbar.Controls.Add(Me.tbMid)
        Me.pnlExtraToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExtraToolbar.Location = New System.Drawing.Point(0, 0)
        Me.pnlExtraToolbar.Name = "pnlExtraToolbar"
        Me.pnlExtraToolbar.Size = New System.Drawing.Size(852, 34)
        Me.pnlExtraToolbar.TabIndex = 0
        '
        'tbMid
        '
        Me.tbMid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMid.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbMid.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tbMid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbMidBurn, Me.tbMidErase, Me.tbMidSplit, Me.tbMidClear, Me.tbMidAdd, Me.tbMidRemove, Me.tbMidDriveSplit, Me.lblDrivePic, Me.cboDrives, Me.tbLblCopies, Me.tbNumCopies})
        Me.tbMid.Location = New System.Drawing.Point(0, 0)
        Me.tbMid.Name = "tbMid"
        Me.tbMid.Size = New System.Drawing.Size(852, 34)
        Me.tbMid.TabIndex = 0
        Me.tbMid.Text = "ToolStrip1"
        '
        'tbMidBurn
        '
        Me.tbMidBurn.Image = CType(resources.GetObject("tbMidBurn.Image"), System.Drawing.Image)
        Me.tbMidBurn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbMidBurn.Name = "tbMidBurn"
        Me.tbMidBurn.Size = New System.Drawing.Size(57, 31)
        Me.tbMidBurn.Tag = "Burn"
        Me.tbMidBurn.Text = "Burn"
        '
        'tbMidErase
        '
        Me.tbMidErase.Image = CType(resources.GetObject("tbMidErase.Image"), System.Drawing.Image)
        Me.tbMidErase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbMidErase.Name = "tbMidErase"
        Me.tbMidErase.Size = New System.Drawing.Size(62, 31)
        Me.tbMidErase.Tag = "Erase"
        Me.tbMidErase.Text = "Erase"
        '
        'tbMidSplit
        '
        Me.tbMidSplit.Name = "tbMidSplit"
        Me.tbMidSplit.Size = New System.Drawing.Size(6, 34)
        '
        'tbMidClear
        '
        Me.tbMidClear.Image = CType(resources.GetObject("tbMidClear.Image"), System.Drawing.Image)
        Me.tbMidClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbMidClear.Name = "tbMidClear"
        Me.tbMidClear.Size = New System.Drawing.Size(59, 31)
        Me.tbMidClear.Tag = "Clear"
        Me.tbMidClear.Text = "Clear"
        '
        'tbMidAdd
        '
        Me.tbMidAdd.Image = CType(resources.GetObject("tbMidAdd.Image"), System.Drawing.Image)
        Me.tbMidAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbMidAdd.Name = "tbMidAdd"
        Me.tbMidAdd.Size = New System.Drawing.Size(54, 31)
        Me.tbMidAdd.Tag = "Add"
        Me.tbMidAdd.Text = "Add"
        '
        'tbMidRemove
        '
        Me.tbMidRemove.Image = CType(resources.GetObject("tbMidRemove.Image"), System.Drawing.Image)
        Me.tbMidRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbMidRemove.Name = "tbMidRemove"
        Me.tbMidRemove.Size = New System.Drawing.Size(75, 31)
        Me.tbMidRemove.Tag = "Remove"
        Me.tbMidRemove.Text = "Remove"
        '
        'tbMidDriveSplit
        '
        Me.tbMidDriveSplit.Name = "tbMidDriveSplit"
        Me.tbMidDriveSplit.Size = New System.Drawing.Size(6, 34)
        '
        'lblDrivePic
        '
        Me.lblDrivePic.AutoSize = False
        Me.lblDrivePic.BackColor = System.Drawing.Color.Transparent
        Me.lblDrivePic.BackgroundImage = CType(resources.GetObject("lblDrivePic.BackgroundImage"), System.Drawing.Image)
        Me.lblDrivePic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblDrivePic.Name = "lblDrivePic"
        Me.lblDrivePic.Size = New System.Drawing.Size(25, 31)
        '
        'cboDrives
        '
        Me.cboDrives.Name = "cboDrives"
        Me.cboDrives.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.cboDrives.Size = New System.Drawing.Size(196, 31)
        '
        'tbLblCopies
        '
        Me.tbLblCopies.Name = "tbLblCopies"
        Me.tbLblCopies.Padding = New System.Windows.Forms.Padding(11, 0, 0, 0)
        Me.tbLblCopies.Size = New System.Drawing.Size(104, 31)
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
        'Sizebar
        '
        Me.Sizebar.AddedToDiscColor = System.Drawing.Color.ForestGreen
        Me.Sizebar.AdditionalWarningText = ""
        Me.Sizebar.BackColor = System.Drawing.SystemColors.ControlText
        Me.Sizebar.BarValue = 700.0!
        Me.Sizebar.DiscType = CDBurnerXP.Controls.CDBSizebar.enmDiscType.CD74
        Me.Sizebar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sizebar.DurationArray = Nothing
        Me.Sizebar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.Location = New System.Drawing.Point(0, 294)
        Me.Sizebar.MaxValue = 850.0!
        Me.Sizebar.MinValue = 0.0!
        Me.Sizebar.Name = "Sizebar"
        Me.Sizebar.NumberOfTracks = 0
        Me.Sizebar.OnDiscColor = System.Drawing.Color.CornflowerBlue
        Me.Sizebar.OnDiscValue = 0.0!
        Me.Sizebar.OverDiscColor = System.Drawing.Color.Firebrick
        Me.Sizebar.OverDiscValue = 700.0!
        Me.Sizebar.Size = New System.Drawing.Size(852, 35)
        Me.Sizebar.SizeBarBorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Sizebar.TabIndex = 1
        Me.Sizebar.TrackIndicatorColor = System.Drawing.Color.Yellow
        Me.Sizebar.TrackIndicatorFont = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.TrackLinesColor = System.Drawing.Color.Yellow
        Me.Sizebar.UnitText = "MB"
        Me.Sizebar.UseWarning = True
        Me.Sizebar.ValueTextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.ValueTextFontColor = System.Drawing.Color.Gold
        Me.Sizebar.WarningText = "Data exceeds the size of the media"
        Me.Sizebar.WarningTextFont = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.WarningTextFontColor = System.Drawing.Color.Yellow
        '
        'm_VistaMenu
        '
        Me.m_VistaMenu.ContainerControl = Me
        Me.m_VistaMenu.SetImage(Me.cmnuSizebarRefreshDisc, My.Resources.Resources.RefreshSmall)
        Me.cmnuSizebarRefreshDisc.Index = 0
        Me.cmnuSizebarRefreshDisc.Text = "Refresh Disc"
        '
        'm_AudioLayoutManager
        '
        Me.m_AudioLayoutManager.CdaRipper = Nothing
        Me.m_AudioLayoutManager.CDTextArtist = ""
        Me.m_AudioLayoutManager.CDTextTitle = ""
        Me.m_AudioLayoutManager.ListView = Me.olvTracks
        '
        'cmuSizebar
        '
        Me.cmuSizebar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSizebarRefreshDisc, Me.sepDiscSizes, Me.cmnuSizebarAutoDetect, Me.cmnuSizebarCD21, Me.cmnuSizebarCD63, Me.cmnuSizebarCD74, Me.cmnuSizebarCD80, Me.cmnuSizebarCD90})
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
        'cmnuSizebarForceDiscType
        '
        Me.cmnuSizebarForceDiscType.Index = -1
        Me.cmnuSizebarForceDiscType.Text = ""
        '
        'frmAudioCompilation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 583)
        Me.Controls.Add(Me.splVertical)
        Me.Controls.Add(Me.sbrCompilationInfo)
        Me.Menu = Me.mnuAudio
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "frmAudioCompilation"
        Me.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.SavePosition = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Audio Compilation"
        Me.sbrCompilationInfo.ResumeLayout(False)
        Me.sbrCompilationInfo.PerformLayout()
        Me.splVertical.Panel1.ResumeLayout(False)
        Me.splVertical.Panel2.ResumeLayout(False)
        Me.splVertical.ResumeLayout(False)
        Me.splExplorer.Panel1.ResumeLayout(False)
        Me.splExplorer.Panel2.ResumeLayout(False)
        Me.splExplorer.ResumeLayout(False)
        CType(Me.olvTracks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExtraToolbar.ResumeLayout(False)
        Me.pnlExtraToolbar.PerformLayout()
        Me.tbMid.ResumeLayout(False)
        Me.tbMid.PerformLayout()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
