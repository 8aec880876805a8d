<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
		Me.cmdDefault = New System.Windows.Forms.Button
		Me.tabData = New System.Windows.Forms.TabPage
		Me.chkCacheNetworkAutomatically = New System.Windows.Forms.CheckBox
		Me.chkIgnoreFileRenames = New System.Windows.Forms.CheckBox
		Me.chkUseSingleUnit = New System.Windows.Forms.CheckBox
		Me.chkUpdateAutomatically = New System.Windows.Forms.CheckBox
		Me.chkCacheAutomatically = New System.Windows.Forms.CheckBox
		Me.sepMiscSettingsData = New CDBurnerXP.Controls.Separator
		Me.sepDiscLabelSettings = New CDBurnerXP.Controls.Separator
		Me.lblVariableList = New System.Windows.Forms.Label
		Me.txtDefaultDiscLabel = New System.Windows.Forms.TextBox
		Me.lblExample = New System.Windows.Forms.Label
		Me.lblDefaultDiscLabel = New System.Windows.Forms.Label
		Me.lblDate = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.picDiscLabel = New System.Windows.Forms.PictureBox
		Me.tabGeneral = New System.Windows.Forms.TabPage
		Me.chklMessageBoxes = New System.Windows.Forms.CheckedListBox
		Me.lblMessageBoxes = New System.Windows.Forms.Label
		Me.chkAutoUpdate = New System.Windows.Forms.CheckBox
		Me.chkCustomTempFolder = New System.Windows.Forms.CheckBox
		Me.cmdTempPath = New System.Windows.Forms.Button
		Me.txtTempPath = New System.Windows.Forms.TextBox
		Me.chkEnableLogging = New System.Windows.Forms.CheckBox
		Me.chkStartLastUsed = New System.Windows.Forms.CheckBox
		Me.chkAskForDataType = New System.Windows.Forms.CheckBox
		Me.sepMiscSettings = New CDBurnerXP.Controls.Separator
		Me.chkExitToNotify = New System.Windows.Forms.CheckBox
		Me.picLanguage = New System.Windows.Forms.PictureBox
		Me.cboLanguage = New System.Windows.Forms.ComboBox
		Me.sepLanguage = New CDBurnerXP.Controls.Separator
		Me.lblNote = New System.Windows.Forms.Label
		Me.lblLanguageSelect = New System.Windows.Forms.Label
		Me.tabOptions = New CDBurnerXP.Forms.SafeTabControl
		Me.tabAudio = New System.Windows.Forms.TabPage
		Me.chkAutoCDText = New System.Windows.Forms.CheckBox
		Me.tableLayoutReplayGain = New System.Windows.Forms.TableLayoutPanel
		Me.pnlReplayGainOptions = New System.Windows.Forms.Panel
		Me.cboNoReplayGain = New System.Windows.Forms.RadioButton
		Me.cboTrackGain = New System.Windows.Forms.RadioButton
		Me.cboAlbumGain = New System.Windows.Forms.RadioButton
		Me.lblReplayGain = New System.Windows.Forms.Label
		Me.picReplayGain = New System.Windows.Forms.PictureBox
		Me.sepReplayGain = New CDBurnerXP.Controls.Separator
		Me.tblLanguage = New System.Windows.Forms.TableLayoutPanel
		Me.pnlLanguage = New System.Windows.Forms.Panel
		Me.tblTempFolder = New System.Windows.Forms.TableLayoutPanel
		Me.tblDiscLabel = New System.Windows.Forms.TableLayoutPanel
		Me.pnlDefaultDiscLabel = New System.Windows.Forms.Panel
		Me.pnlVariables = New System.Windows.Forms.Panel
		Me.tblReplayGain = New System.Windows.Forms.TableLayoutPanel
		Me.tabData.SuspendLayout()
		CType(Me.picDiscLabel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabGeneral.SuspendLayout()
		CType(Me.picLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabOptions.SuspendLayout()
		Me.tabAudio.SuspendLayout()
		Me.tableLayoutReplayGain.SuspendLayout()
		Me.pnlReplayGainOptions.SuspendLayout()
		CType(Me.picReplayGain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tblLanguage.SuspendLayout()
		Me.pnlLanguage.SuspendLayout()
		Me.tblTempFolder.SuspendLayout()
		Me.tblDiscLabel.SuspendLayout()
		Me.pnlDefaultDiscLabel.SuspendLayout()
		Me.pnlVariables.SuspendLayout()
		Me.tblReplayGain.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.ControlLight
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdCancel.Location = New System.Drawing.Point(281, 391)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
		Me.cmdCancel.TabIndex = 17
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdApply
		'
		Me.cmdApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdApply.BackColor = System.Drawing.SystemColors.ControlLight
		Me.cmdApply.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdApply.Location = New System.Drawing.Point(362, 391)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.Size = New System.Drawing.Size(96, 23)
		Me.cmdApply.TabIndex = 18
		Me.cmdApply.Text = "&Apply"
		Me.cmdApply.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.ControlLight
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdOK.Location = New System.Drawing.Point(200, 391)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(75, 23)
		Me.cmdOK.TabIndex = 16
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'cmdDefault
		'
		Me.cmdDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdDefault.BackColor = System.Drawing.SystemColors.ControlLight
		Me.cmdDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdDefault.Location = New System.Drawing.Point(6, 391)
		Me.cmdDefault.Name = "cmdDefault"
		Me.cmdDefault.Size = New System.Drawing.Size(112, 23)
		Me.cmdDefault.TabIndex = 15
		Me.cmdDefault.Text = "&Default Settings"
		Me.cmdDefault.UseVisualStyleBackColor = False
		'
		'tabData
		'
		Me.tabData.Controls.Add(Me.tblDiscLabel)
		Me.tabData.Controls.Add(Me.chkCacheNetworkAutomatically)
		Me.tabData.Controls.Add(Me.chkIgnoreFileRenames)
		Me.tabData.Controls.Add(Me.chkUseSingleUnit)
		Me.tabData.Controls.Add(Me.chkUpdateAutomatically)
		Me.tabData.Controls.Add(Me.chkCacheAutomatically)
		Me.tabData.Controls.Add(Me.sepMiscSettingsData)
		Me.tabData.Controls.Add(Me.sepDiscLabelSettings)
		Me.tabData.Controls.Add(Me.lblExample)
		Me.tabData.Controls.Add(Me.lblInfo)
		Me.tabData.Location = New System.Drawing.Point(4, 22)
		Me.tabData.Name = "tabData"
		Me.tabData.Size = New System.Drawing.Size(444, 351)
		Me.tabData.TabIndex = 2
		Me.tabData.Text = "Data Options"
		Me.tabData.UseVisualStyleBackColor = True
		'
		'chkCacheNetworkAutomatically
		'
		Me.chkCacheNetworkAutomatically.Location = New System.Drawing.Point(15, 162)
		Me.chkCacheNetworkAutomatically.Name = "chkCacheNetworkAutomatically"
		Me.chkCacheNetworkAutomatically.Size = New System.Drawing.Size(416, 17)
		Me.chkCacheNetworkAutomatically.TabIndex = 10
		Me.chkCacheNetworkAutomatically.Text = "Automatically cache files from &network locations"
		Me.chkCacheNetworkAutomatically.UseVisualStyleBackColor = True
		'
		'chkIgnoreFileRenames
		'
		Me.chkIgnoreFileRenames.CheckAlign = System.Drawing.ContentAlignment.TopLeft
		Me.chkIgnoreFileRenames.Location = New System.Drawing.Point(15, 231)
		Me.chkIgnoreFileRenames.Name = "chkIgnoreFileRenames"
		Me.chkIgnoreFileRenames.Size = New System.Drawing.Size(416, 45)
		Me.chkIgnoreFileRenames.TabIndex = 13
		Me.chkIgnoreFileRenames.Text = "&Do not show file rename requirements caused by file system limitations"
		Me.chkIgnoreFileRenames.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.chkIgnoreFileRenames.UseVisualStyleBackColor = True
		'
		'chkUseSingleUnit
		'
		Me.chkUseSingleUnit.Location = New System.Drawing.Point(15, 208)
		Me.chkUseSingleUnit.Name = "chkUseSingleUnit"
		Me.chkUseSingleUnit.Size = New System.Drawing.Size(416, 17)
		Me.chkUseSingleUnit.TabIndex = 12
		Me.chkUseSingleUnit.Text = "&Only use a single unit for file sizes"
		Me.chkUseSingleUnit.UseVisualStyleBackColor = True
		'
		'chkUpdateAutomatically
		'
		Me.chkUpdateAutomatically.Location = New System.Drawing.Point(15, 185)
		Me.chkUpdateAutomatically.Name = "chkUpdateAutomatically"
		Me.chkUpdateAutomatically.Size = New System.Drawing.Size(416, 17)
		Me.chkUpdateAutomatically.TabIndex = 11
		Me.chkUpdateAutomatically.Text = "&After opening a compilation, update it automatically"
		Me.chkUpdateAutomatically.UseVisualStyleBackColor = True
		'
		'chkCacheAutomatically
		'
		Me.chkCacheAutomatically.Location = New System.Drawing.Point(15, 139)
		Me.chkCacheAutomatically.Name = "chkCacheAutomatically"
		Me.chkCacheAutomatically.Size = New System.Drawing.Size(416, 17)
		Me.chkCacheAutomatically.TabIndex = 9
		Me.chkCacheAutomatically.Text = "Automatically cache files from removable media"
		Me.chkCacheAutomatically.UseVisualStyleBackColor = True
		'
		'sepMiscSettingsData
		'
		Me.sepMiscSettingsData.Location = New System.Drawing.Point(3, 113)
		Me.sepMiscSettingsData.Name = "sepMiscSettingsData"
		Me.sepMiscSettingsData.Size = New System.Drawing.Size(435, 23)
		Me.sepMiscSettingsData.TabIndex = 8
		Me.sepMiscSettingsData.Text = "Misc Settings:"
		'
		'sepDiscLabelSettings
		'
		Me.sepDiscLabelSettings.Location = New System.Drawing.Point(3, 1)
		Me.sepDiscLabelSettings.Name = "sepDiscLabelSettings"
		Me.sepDiscLabelSettings.Size = New System.Drawing.Size(435, 23)
		Me.sepDiscLabelSettings.TabIndex = 0
		Me.sepDiscLabelSettings.Text = "Disc Label Settings:"
		'
		'lblVariableList
		'
		Me.lblVariableList.Location = New System.Drawing.Point(15, 16)
		Me.lblVariableList.Name = "lblVariableList"
		Me.lblVariableList.Size = New System.Drawing.Size(173, 43)
		Me.lblVariableList.TabIndex = 4
		Me.lblVariableList.Text = "$date, $time, $user, $hour, $minute, $year, $yr, $month, $day"
		'
		'txtDefaultDiscLabel
		'
		Me.txtDefaultDiscLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtDefaultDiscLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDefaultDiscLabel.Location = New System.Drawing.Point(6, 16)
		Me.txtDefaultDiscLabel.Name = "txtDefaultDiscLabel"
		Me.txtDefaultDiscLabel.Size = New System.Drawing.Size(178, 20)
		Me.txtDefaultDiscLabel.TabIndex = 2
		Me.txtDefaultDiscLabel.Text = "New_Compilation"
		'
		'lblExample
		'
		Me.lblExample.Location = New System.Drawing.Point(13, 75)
		Me.lblExample.Name = "lblExample"
		Me.lblExample.Size = New System.Drawing.Size(428, 13)
		Me.lblExample.TabIndex = 5
		Me.lblExample.Text = "Example:"
		Me.lblExample.UseMnemonic = False
		'
		'lblDefaultDiscLabel
		'
		Me.lblDefaultDiscLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDefaultDiscLabel.Location = New System.Drawing.Point(3, 0)
		Me.lblDefaultDiscLabel.Name = "lblDefaultDiscLabel"
		Me.lblDefaultDiscLabel.Size = New System.Drawing.Size(184, 13)
		Me.lblDefaultDiscLabel.TabIndex = 1
		Me.lblDefaultDiscLabel.Text = "Default disc label:"
		'
		'lblDate
		'
		Me.lblDate.Location = New System.Drawing.Point(15, 0)
		Me.lblDate.Name = "lblDate"
		Me.lblDate.Size = New System.Drawing.Size(174, 13)
		Me.lblDate.TabIndex = 3
		Me.lblDate.Text = "Variables:"
		'
		'lblInfo
		'
		Me.lblInfo.Location = New System.Drawing.Point(13, 93)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.Size = New System.Drawing.Size(428, 13)
		Me.lblInfo.TabIndex = 6
		Me.lblInfo.Text = "Remember that labels will be truncated to 16 characters."
		'
		'picDiscLabel
		'
		Me.picDiscLabel.Image = My.Resources.Resources.SettingsDiscLabel
		Me.picDiscLabel.Location = New System.Drawing.Point(0, 3)
		Me.picDiscLabel.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
		Me.picDiscLabel.Name = "picDiscLabel"
		Me.picDiscLabel.Size = New System.Drawing.Size(34, 32)
		Me.picDiscLabel.TabIndex = 27
		Me.picDiscLabel.TabStop = False
		'
		'tabGeneral
		'
		Me.tabGeneral.Controls.Add(Me.tblTempFolder)
		Me.tabGeneral.Controls.Add(Me.tblLanguage)
		Me.tabGeneral.Controls.Add(Me.chklMessageBoxes)
		Me.tabGeneral.Controls.Add(Me.lblMessageBoxes)
		Me.tabGeneral.Controls.Add(Me.chkAutoUpdate)
		Me.tabGeneral.Controls.Add(Me.chkEnableLogging)
		Me.tabGeneral.Controls.Add(Me.chkStartLastUsed)
		Me.tabGeneral.Controls.Add(Me.chkAskForDataType)
		Me.tabGeneral.Controls.Add(Me.sepMiscSettings)
		Me.tabGeneral.Controls.Add(Me.chkExitToNotify)
		Me.tabGeneral.Controls.Add(Me.sepLanguage)
		Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
		Me.tabGeneral.Name = "tabGeneral"
		Me.tabGeneral.Size = New System.Drawing.Size(444, 351)
		Me.tabGeneral.TabIndex = 1
		Me.tabGeneral.Text = "General Options"
		Me.tabGeneral.UseVisualStyleBackColor = True
		'
		'chklMessageBoxes
		'
		Me.chklMessageBoxes.FormattingEnabled = True
		Me.chklMessageBoxes.Location = New System.Drawing.Point(16, 272)
		Me.chklMessageBoxes.Name = "chklMessageBoxes"
		Me.chklMessageBoxes.Size = New System.Drawing.Size(422, 64)
		Me.chklMessageBoxes.TabIndex = 22
		'
		'lblMessageBoxes
		'
		Me.lblMessageBoxes.Location = New System.Drawing.Point(13, 256)
		Me.lblMessageBoxes.Name = "lblMessageBoxes"
		Me.lblMessageBoxes.Size = New System.Drawing.Size(429, 22)
		Me.lblMessageBoxes.TabIndex = 21
		Me.lblMessageBoxes.Text = "Show &message boxes for the following events:"
		'
		'chkAutoUpdate
		'
		Me.chkAutoUpdate.Location = New System.Drawing.Point(16, 226)
		Me.chkAutoUpdate.Name = "chkAutoUpdate"
		Me.chkAutoUpdate.Size = New System.Drawing.Size(416, 17)
		Me.chkAutoUpdate.TabIndex = 20
		Me.chkAutoUpdate.Text = "A&utomatically download and install updates"
		'
		'chkCustomTempFolder
		'
		Me.chkCustomTempFolder.AutoSize = True
		Me.chkCustomTempFolder.Location = New System.Drawing.Point(3, 5)
		Me.chkCustomTempFolder.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
		Me.chkCustomTempFolder.Name = "chkCustomTempFolder"
		Me.chkCustomTempFolder.Size = New System.Drawing.Size(181, 17)
		Me.chkCustomTempFolder.TabIndex = 9
		Me.chkCustomTempFolder.Text = "Custom folder for &temporary data:"
		Me.chkCustomTempFolder.UseVisualStyleBackColor = True
		'
		'cmdTempPath
		'
		Me.cmdTempPath.Enabled = False
		Me.cmdTempPath.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdTempPath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTempPath.Location = New System.Drawing.Point(394, 3)
		Me.cmdTempPath.Name = "cmdTempPath"
		Me.cmdTempPath.Size = New System.Drawing.Size(25, 21)
		Me.cmdTempPath.TabIndex = 11
		Me.cmdTempPath.Text = "..."
		'
		'txtTempPath
		'
		Me.txtTempPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtTempPath.Enabled = False
		Me.txtTempPath.Location = New System.Drawing.Point(190, 3)
		Me.txtTempPath.Name = "txtTempPath"
		Me.txtTempPath.ReadOnly = True
		Me.txtTempPath.Size = New System.Drawing.Size(198, 20)
		Me.txtTempPath.TabIndex = 10
		Me.txtTempPath.TabStop = False
		'
		'chkEnableLogging
		'
		Me.chkEnableLogging.Location = New System.Drawing.Point(16, 203)
		Me.chkEnableLogging.Name = "chkEnableLogging"
		Me.chkEnableLogging.Size = New System.Drawing.Size(416, 17)
		Me.chkEnableLogging.TabIndex = 18
		Me.chkEnableLogging.Text = "Enable logging (only for diagnostic purposes)"
		'
		'chkStartLastUsed
		'
		Me.chkStartLastUsed.Location = New System.Drawing.Point(16, 180)
		Me.chkStartLastUsed.Name = "chkStartLastUsed"
		Me.chkStartLastUsed.Size = New System.Drawing.Size(416, 17)
		Me.chkStartLastUsed.TabIndex = 16
		Me.chkStartLastUsed.Text = "Remember last used project type"
		'
		'chkAskForDataType
		'
		Me.chkAskForDataType.Location = New System.Drawing.Point(16, 157)
		Me.chkAskForDataType.Name = "chkAskForDataType"
		Me.chkAskForDataType.Size = New System.Drawing.Size(416, 17)
		Me.chkAskForDataType.TabIndex = 14
		Me.chkAskForDataType.Text = "Ask me how to burn a data disc"
		'
		'sepMiscSettings
		'
		Me.sepMiscSettings.Location = New System.Drawing.Point(3, 69)
		Me.sepMiscSettings.Name = "sepMiscSettings"
		Me.sepMiscSettings.Size = New System.Drawing.Size(435, 23)
		Me.sepMiscSettings.TabIndex = 4
		Me.sepMiscSettings.Text = "Misc Settings:"
		'
		'chkExitToNotify
		'
		Me.chkExitToNotify.Location = New System.Drawing.Point(16, 134)
		Me.chkExitToNotify.Name = "chkExitToNotify"
		Me.chkExitToNotify.Size = New System.Drawing.Size(416, 17)
		Me.chkExitToNotify.TabIndex = 12
		Me.chkExitToNotify.Text = "Exit to notify panel"
		'
		'picLanguage
		'
		Me.picLanguage.Image = My.Resources.Resources.SettingsLanguage
		Me.picLanguage.Location = New System.Drawing.Point(0, 3)
		Me.picLanguage.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
		Me.picLanguage.Name = "picLanguage"
		Me.picLanguage.Size = New System.Drawing.Size(32, 32)
		Me.picLanguage.TabIndex = 3
		Me.picLanguage.TabStop = False
		'
		'cboLanguage
		'
		Me.cboLanguage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLanguage.Location = New System.Drawing.Point(2, 15)
		Me.cboLanguage.MaxDropDownItems = 30
		Me.cboLanguage.Name = "cboLanguage"
		Me.cboLanguage.Size = New System.Drawing.Size(160, 21)
		Me.cboLanguage.Sorted = True
		Me.cboLanguage.TabIndex = 2
		'
		'sepLanguage
		'
		Me.sepLanguage.Location = New System.Drawing.Point(3, 1)
		Me.sepLanguage.Name = "sepLanguage"
		Me.sepLanguage.Size = New System.Drawing.Size(435, 23)
		Me.sepLanguage.TabIndex = 0
		Me.sepLanguage.Text = "Language:"
		'
		'lblNote
		'
		Me.lblNote.Location = New System.Drawing.Point(253, 0)
		Me.lblNote.Margin = New System.Windows.Forms.Padding(45, 0, 3, 0)
		Me.lblNote.Name = "lblNote"
		Me.lblNote.Size = New System.Drawing.Size(162, 42)
		Me.lblNote.TabIndex = 3
		Me.lblNote.Text = "Note: CDBurnerXP need to be restarted to fully apply this setting."
		Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblLanguageSelect
		'
		Me.lblLanguageSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblLanguageSelect.Location = New System.Drawing.Point(-1, -1)
		Me.lblLanguageSelect.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
		Me.lblLanguageSelect.Name = "lblLanguageSelect"
		Me.lblLanguageSelect.Size = New System.Drawing.Size(164, 13)
		Me.lblLanguageSelect.TabIndex = 1
		Me.lblLanguageSelect.Text = "Select Language:"
		'
		'tabOptions
		'
		Me.tabOptions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tabOptions.Controls.Add(Me.tabGeneral)
		Me.tabOptions.Controls.Add(Me.tabData)
		Me.tabOptions.Controls.Add(Me.tabAudio)
		Me.tabOptions.Location = New System.Drawing.Point(6, 8)
		Me.tabOptions.Name = "tabOptions"
		Me.tabOptions.SelectedIndex = 0
		Me.tabOptions.Size = New System.Drawing.Size(452, 377)
		Me.tabOptions.TabIndex = 0
		'
		'tabAudio
		'
		Me.tabAudio.Controls.Add(Me.tblReplayGain)
		Me.tabAudio.Controls.Add(Me.chkAutoCDText)
		Me.tabAudio.Controls.Add(Me.sepReplayGain)
		Me.tabAudio.Location = New System.Drawing.Point(4, 22)
		Me.tabAudio.Name = "tabAudio"
		Me.tabAudio.Padding = New System.Windows.Forms.Padding(3)
		Me.tabAudio.Size = New System.Drawing.Size(444, 351)
		Me.tabAudio.TabIndex = 3
		Me.tabAudio.Text = "Audio Options"
		Me.tabAudio.UseVisualStyleBackColor = True
		'
		'chkAutoCDText
		'
		Me.chkAutoCDText.Checked = True
		Me.chkAutoCDText.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAutoCDText.Location = New System.Drawing.Point(6, 9)
		Me.chkAutoCDText.Name = "chkAutoCDText"
		Me.chkAutoCDText.Size = New System.Drawing.Size(429, 17)
		Me.chkAutoCDText.TabIndex = 0
		Me.chkAutoCDText.Text = "&Automatically generate CD-Text information from tags (ID3, APE)"
		Me.chkAutoCDText.UseVisualStyleBackColor = True
		'
		'tableLayoutReplayGain
		'
		Me.tableLayoutReplayGain.ColumnCount = 1
		Me.tableLayoutReplayGain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tableLayoutReplayGain.Controls.Add(Me.pnlReplayGainOptions, 0, 1)
		Me.tableLayoutReplayGain.Controls.Add(Me.lblReplayGain, 0, 0)
		Me.tableLayoutReplayGain.Location = New System.Drawing.Point(44, 3)
		Me.tableLayoutReplayGain.Name = "tableLayoutReplayGain"
		Me.tableLayoutReplayGain.RowCount = 2
		Me.tableLayoutReplayGain.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.tableLayoutReplayGain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tableLayoutReplayGain.Size = New System.Drawing.Size(382, 131)
		Me.tableLayoutReplayGain.TabIndex = 36
		'
		'pnlReplayGainOptions
		'
		Me.pnlReplayGainOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.pnlReplayGainOptions.Controls.Add(Me.cboNoReplayGain)
		Me.pnlReplayGainOptions.Controls.Add(Me.cboTrackGain)
		Me.pnlReplayGainOptions.Controls.Add(Me.cboAlbumGain)
		Me.pnlReplayGainOptions.Location = New System.Drawing.Point(3, 29)
		Me.pnlReplayGainOptions.Name = "pnlReplayGainOptions"
		Me.pnlReplayGainOptions.Size = New System.Drawing.Size(376, 99)
		Me.pnlReplayGainOptions.TabIndex = 37
		'
		'cboNoReplayGain
		'
		Me.cboNoReplayGain.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cboNoReplayGain.Location = New System.Drawing.Point(3, 3)
		Me.cboNoReplayGain.Name = "cboNoReplayGain"
		Me.cboNoReplayGain.Size = New System.Drawing.Size(370, 18)
		Me.cboNoReplayGain.TabIndex = 0
		Me.cboNoReplayGain.Text = "Do &not apply Replay Gain"
		'
		'cboTrackGain
		'
		Me.cboTrackGain.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cboTrackGain.Location = New System.Drawing.Point(3, 27)
		Me.cboTrackGain.Name = "cboTrackGain"
		Me.cboTrackGain.Size = New System.Drawing.Size(370, 18)
		Me.cboTrackGain.TabIndex = 1
		Me.cboTrackGain.Text = "Use &Track Gain, or Album Gain if not available"
		'
		'cboAlbumGain
		'
		Me.cboAlbumGain.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cboAlbumGain.Location = New System.Drawing.Point(3, 51)
		Me.cboAlbumGain.Name = "cboAlbumGain"
		Me.cboAlbumGain.Size = New System.Drawing.Size(370, 18)
		Me.cboAlbumGain.TabIndex = 2
		Me.cboAlbumGain.Text = "Use &Album Gain, or Track Gain if not available"
		'
		'lblReplayGain
		'
		Me.lblReplayGain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblReplayGain.AutoSize = True
		Me.lblReplayGain.Location = New System.Drawing.Point(3, 0)
		Me.lblReplayGain.Name = "lblReplayGain"
		Me.lblReplayGain.Size = New System.Drawing.Size(358, 26)
		Me.lblReplayGain.TabIndex = 0
		Me.lblReplayGain.Text = "If Replay Gain information is attached to your audio files, CDBurnerXP can apply " & _
			"the volume change automatically before burning."
		'
		'picReplayGain
		'
		Me.picReplayGain.Image = My.Resources.Resources.ReplayGain
		Me.picReplayGain.Location = New System.Drawing.Point(3, 3)
		Me.picReplayGain.Name = "picReplayGain"
		Me.picReplayGain.Size = New System.Drawing.Size(35, 32)
		Me.picReplayGain.TabIndex = 31
		Me.picReplayGain.TabStop = False
		'
		'sepReplayGain
		'
		Me.sepReplayGain.Location = New System.Drawing.Point(3, 32)
		Me.sepReplayGain.Name = "sepReplayGain"
		Me.sepReplayGain.Size = New System.Drawing.Size(435, 23)
		Me.sepReplayGain.TabIndex = 1
		Me.sepReplayGain.Text = "Replay Gain:"
		'
		'tblLanguage
		'
		Me.tblLanguage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tblLanguage.ColumnCount = 3
		Me.tblLanguage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
		Me.tblLanguage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblLanguage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
		Me.tblLanguage.Controls.Add(Me.picLanguage, 0, 0)
		Me.tblLanguage.Controls.Add(Me.pnlLanguage, 1, 0)
		Me.tblLanguage.Controls.Add(Me.lblNote, 2, 0)
		Me.tblLanguage.Location = New System.Drawing.Point(16, 24)
		Me.tblLanguage.Name = "tblLanguage"
		Me.tblLanguage.RowCount = 1
		Me.tblLanguage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblLanguage.Size = New System.Drawing.Size(418, 42)
		Me.tblLanguage.TabIndex = 0
		'
		'pnlLanguage
		'
		Me.pnlLanguage.Controls.Add(Me.cboLanguage)
		Me.pnlLanguage.Controls.Add(Me.lblLanguageSelect)
		Me.pnlLanguage.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlLanguage.Location = New System.Drawing.Point(40, 3)
		Me.pnlLanguage.Name = "pnlLanguage"
		Me.pnlLanguage.Size = New System.Drawing.Size(165, 36)
		Me.pnlLanguage.TabIndex = 4
		'
		'tblTempFolder
		'
		Me.tblTempFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tblTempFolder.ColumnCount = 3
		Me.tblTempFolder.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
		Me.tblTempFolder.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblTempFolder.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
		Me.tblTempFolder.Controls.Add(Me.cmdTempPath, 2, 0)
		Me.tblTempFolder.Controls.Add(Me.txtTempPath, 1, 0)
		Me.tblTempFolder.Controls.Add(Me.chkCustomTempFolder, 0, 0)
		Me.tblTempFolder.Location = New System.Drawing.Point(13, 97)
		Me.tblTempFolder.Name = "tblTempFolder"
		Me.tblTempFolder.RowCount = 1
		Me.tblTempFolder.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblTempFolder.Size = New System.Drawing.Size(422, 31)
		Me.tblTempFolder.TabIndex = 25
		'
		'tblDiscLabel
		'
		Me.tblDiscLabel.ColumnCount = 3
		Me.tblDiscLabel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
		Me.tblDiscLabel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblDiscLabel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 198.0!))
		Me.tblDiscLabel.Controls.Add(Me.pnlDefaultDiscLabel, 1, 0)
		Me.tblDiscLabel.Controls.Add(Me.picDiscLabel, 0, 0)
		Me.tblDiscLabel.Controls.Add(Me.pnlVariables, 2, 0)
		Me.tblDiscLabel.Location = New System.Drawing.Point(16, 24)
		Me.tblDiscLabel.Name = "tblDiscLabel"
		Me.tblDiscLabel.RowCount = 1
		Me.tblDiscLabel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblDiscLabel.Size = New System.Drawing.Size(422, 48)
		Me.tblDiscLabel.TabIndex = 0
		'
		'pnlDefaultDiscLabel
		'
		Me.pnlDefaultDiscLabel.Controls.Add(Me.lblDefaultDiscLabel)
		Me.pnlDefaultDiscLabel.Controls.Add(Me.txtDefaultDiscLabel)
		Me.pnlDefaultDiscLabel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlDefaultDiscLabel.Location = New System.Drawing.Point(37, 0)
		Me.pnlDefaultDiscLabel.Margin = New System.Windows.Forms.Padding(0)
		Me.pnlDefaultDiscLabel.Name = "pnlDefaultDiscLabel"
		Me.pnlDefaultDiscLabel.Size = New System.Drawing.Size(187, 48)
		Me.pnlDefaultDiscLabel.TabIndex = 29
		'
		'pnlVariables
		'
		Me.pnlVariables.Controls.Add(Me.lblDate)
		Me.pnlVariables.Controls.Add(Me.lblVariableList)
		Me.pnlVariables.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlVariables.Location = New System.Drawing.Point(227, 3)
		Me.pnlVariables.Name = "pnlVariables"
		Me.pnlVariables.Size = New System.Drawing.Size(192, 42)
		Me.pnlVariables.TabIndex = 30
		'
		'tblReplayGain
		'
		Me.tblReplayGain.ColumnCount = 2
		Me.tblReplayGain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
		Me.tblReplayGain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblReplayGain.Controls.Add(Me.picReplayGain, 0, 0)
		Me.tblReplayGain.Controls.Add(Me.tableLayoutReplayGain, 1, 0)
		Me.tblReplayGain.Location = New System.Drawing.Point(6, 56)
		Me.tblReplayGain.Name = "tblReplayGain"
		Me.tblReplayGain.RowCount = 1
		Me.tblReplayGain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tblReplayGain.Size = New System.Drawing.Size(429, 144)
		Me.tblReplayGain.TabIndex = 2
		'
		'frmOptions
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(464, 425)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdApply)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdDefault)
		Me.Controls.Add(Me.tabOptions)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOptions"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "CDBurnerXP Options"
		Me.tabData.ResumeLayout(False)
		CType(Me.picDiscLabel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabGeneral.ResumeLayout(False)
		CType(Me.picLanguage, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabOptions.ResumeLayout(False)
		Me.tabAudio.ResumeLayout(False)
		Me.tableLayoutReplayGain.ResumeLayout(False)
		Me.tableLayoutReplayGain.PerformLayout()
		Me.pnlReplayGainOptions.ResumeLayout(False)
		CType(Me.picReplayGain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tblLanguage.ResumeLayout(False)
		Me.pnlLanguage.ResumeLayout(False)
		Me.tblTempFolder.ResumeLayout(False)
		Me.tblTempFolder.PerformLayout()
		Me.tblDiscLabel.ResumeLayout(False)
		Me.pnlDefaultDiscLabel.ResumeLayout(False)
		Me.pnlDefaultDiscLabel.PerformLayout()
		Me.pnlVariables.ResumeLayout(False)
		Me.tblReplayGain.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdApply As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
	Friend WithEvents tabData As System.Windows.Forms.TabPage
    Friend WithEvents sepDiscLabelSettings As CDBurnerXP.Controls.Separator
	Friend WithEvents lblVariableList As System.Windows.Forms.Label
	Friend WithEvents txtDefaultDiscLabel As System.Windows.Forms.TextBox
	Friend WithEvents lblExample As System.Windows.Forms.Label
	Friend WithEvents lblDefaultDiscLabel As System.Windows.Forms.Label
	Friend WithEvents lblDate As System.Windows.Forms.Label
	Friend WithEvents lblInfo As System.Windows.Forms.Label
	Friend WithEvents picDiscLabel As System.Windows.Forms.PictureBox
	Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents sepMiscSettings As CDBurnerXP.Controls.Separator
	Friend WithEvents chkExitToNotify As System.Windows.Forms.CheckBox
	Friend WithEvents picLanguage As System.Windows.Forms.PictureBox
	Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents sepLanguage As CDBurnerXP.Controls.Separator
	Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblLanguageSelect As System.Windows.Forms.Label
    Friend WithEvents tabOptions As CDBurnerXP.Forms.SafeTabControl
	Friend WithEvents chkAskForDataType As System.Windows.Forms.CheckBox
	Friend WithEvents chkStartLastUsed As System.Windows.Forms.CheckBox
	Friend WithEvents tabAudio As System.Windows.Forms.TabPage
	Friend WithEvents picReplayGain As System.Windows.Forms.PictureBox
    Friend WithEvents sepReplayGain As CDBurnerXP.Controls.Separator
	Friend WithEvents lblReplayGain As System.Windows.Forms.Label
    Friend WithEvents tableLayoutReplayGain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlReplayGainOptions As System.Windows.Forms.Panel
    Friend WithEvents cboNoReplayGain As System.Windows.Forms.RadioButton
    Friend WithEvents cboTrackGain As System.Windows.Forms.RadioButton
    Friend WithEvents cboAlbumGain As System.Windows.Forms.RadioButton
    Friend WithEvents chkEnableLogging As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents chkCacheAutomatically As System.Windows.Forms.CheckBox
	Friend WithEvents sepMiscSettingsData As CDBurnerXP.Controls.Separator
    Friend WithEvents chkCustomTempFolder As System.Windows.Forms.CheckBox
	Friend WithEvents cmdTempPath As System.Windows.Forms.Button
    Friend WithEvents txtTempPath As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSingleUnit As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chklMessageBoxes As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblMessageBoxes As System.Windows.Forms.Label
    Friend WithEvents chkAutoCDText As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreFileRenames As System.Windows.Forms.CheckBox
    Friend WithEvents chkCacheNetworkAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents tblLanguage As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlLanguage As System.Windows.Forms.Panel
    Friend WithEvents tblTempFolder As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblDiscLabel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlDefaultDiscLabel As System.Windows.Forms.Panel
	Friend WithEvents pnlVariables As System.Windows.Forms.Panel
    Friend WithEvents tblReplayGain As System.Windows.Forms.TableLayoutPanel
#End Region
End Class
