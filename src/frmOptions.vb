' Options dialog. On Load it translates every caption through RM and fills the message-box
' checklist from the messageBoxes keys with their stored flags. It then calls LoadSettings to copy
' ApplicationSettings into the controls. ApplySettings writes the controls back to
' ApplicationSettings and Settings, deletes the files in the temp rip folder, and saves. Apply
' runs ApplySettings alone, and OK runs it and then closes the form. Default Settings changes only
' the controls, so nothing is stored until Apply or OK runs.
Imports System.Globalization
Imports System.IO

Public Class frmOptions
    Inherits CDBurnerXP.Forms.BaseForm

	''' <summary>
	''' Each key is the name of a value in the "MessageBoxes" settings section. With "MsgBox." in
	''' front, it is also the resource key for its caption. ApplySettings also writes a second value
	''' for each key, named "Result" plus the key.
	''' </summary>
	Dim messageBoxes() As String = {"AudioTracksSorted", "AudioCancelled", "AudioCompleted", "SaveAudioCompilation" _
	                                , "ClearAudio", "BeforeErasing", "AfterErase", "DataCompleted", "DataCancelled" _
	                                , "DataCompletedVerifyCancelled", "DataCompletedVerifyOK", "AddISO", "AddPlaylist", "SaveDataCompilation" _
	                                , "ClearData", "IsoCompleted", "IsoCancelled"}
	''' <summary>
	''' A single shared instance: LoadSettings adds this object to cboLanguage, and cmdDefault
	''' selects it again by setting SelectedItem to this same object.
	''' </summary>
	Dim defaultLangItem As New CDBurnerXP.Forms.TaggedComboBoxItem("English (United States)", "en-US")

	Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Enter activates cmdOK, which applies the settings and closes the form; Esc activates
		' cmdCancel.
		Me.AcceptButton = cmdOK
		Me.CancelButton = cmdCancel

		' load language
		Me.Text = RM.GetString("Options")
		tabGeneral.Text = RM.GetString("General Settings")
		tabData.Text = RM.GetString("Data Options")
		tabAudio.Text = RM.GetString("Audio Options")
		sepLanguage.Text = RM.GetString("Language:")
		lblLanguageSelect.Text = RM.GetString("Select Language:")
		lblNote.Text = RM.GetString("Note: CDBurnerXP need to be restarted to fully apply this setting.")
		chkCustomTempFolder.Text = RM.GetString("Custom folder for &temporary data:")
		sepMiscSettings.Text = RM.GetString("Misc. Settings:")
		sepMiscSettingsData.Text = RM.GetString("Misc. Settings:")
		cmdOK.Text = RM.GetString("OK")
		cmdApply.Text = RM.GetString("Apply")
		cmdCancel.Text = RM.GetString("Cancel")
		cmdDefault.Text = RM.GetString("Default Settings")
		sepDiscLabelSettings.Text = RM.GetString("Disc Label Settings:")
		lblDefaultDiscLabel.Text = RM.GetString("Default disc label:")
		lblDate.Text = RM.GetString("Variables:")
		lblExample.Text = RM.GetString("Example:")
		lblInfo.Text = RM.GetString("Remember that labels will be truncated to 16 characters.")

		chkExitToNotify.Text = RM.GetString("Exit to notify panel")
		chkAskForDataType.Text = RM.GetString("Ask me how to burn a data disc")
		chkUpdateAutomatically.Text = RM.GetString("&After opening a compilation, update it automatically")
		chkStartLastUsed.Text = RM.GetString("Remember last used project type")

		' replay gain
		lblReplayGain.Text = RM.GetString("If Replay Gain information is attached to your audio files, CDBurnerXP can apply the volume change automatically before burning.")
		cboNoReplayGain.Text = RM.GetString("Do &not apply Replay Gain")
		cboTrackGain.Text = RM.GetString("Use &Track Gain, or Album Gain if not available")
		cboAlbumGain.Text = RM.GetString("Use &Album Gain, or Track Gain if not available")
		' logging
		chkEnableLogging.Text = RM.GetString("Enable logging (only for diagnostic purposes)")
        chkCacheAutomatically.Text = RM.GetString("Automatically cache files from removable media")
		chkUseSingleUnit.Text = RM.GetString("&Only use a single unit for file sizes")
		' auto update
		chkAutoUpdate.Text = RM.GetString("A&utomatically download and install updates")
		' show message boxes
		lblMessageBoxes.Text = RM.GetString("Show &message boxes for the following events:")
		' auto cd text
		chkAutoCDText.Text = RM.GetString("&Automatically generate CD-Text information from tags (ID3, APE)")
		chkIgnoreFileRenames.Text = RM.GetString("&Do not show file rename requirements caused by file system limitations")
		chkCacheNetworkAutomatically.Text = RM.GetString("Automatically cache files from &network locations")

		' add breaking events with translations
		Dim i As Integer
		' Items.Add returns the new item's index, which is used to set its check mark. A key with
		' no stored value defaults to True, so its message box is shown unless the user has turned
		' it off.
		For Each messageBoxKey As String In messageBoxes
			i = chklMessageBoxes.Items.Add(New CDBurnerXP.Forms.TaggedComboBoxItem(RM.GetString("MsgBox." & messageBoxKey), messageBoxKey))
			chklMessageBoxes.SetItemChecked(i, CDBurnerXP.Conversion.ToBoolean(CDBurnerXP.Settings.GetValue("MessageBoxes", messageBoxKey, True)))
		Next

		' LoadSettings appends the language entries without clearing the combo box, so calling it
		' a second time would list every language twice.
		LoadSettings()
	End Sub

    Private Sub ApplySettings()
		' method to apply settings from interface to RegSettings
		If cboLanguage.SelectedItem IsNot Nothing Then
            ' The Tag holds a culture name such as "en-US". When nothing is selected, the stored
            ' language is left unchanged.
            CDBurnerXP.ApplicationSettings.AppLanguage = CStr(DirectCast(cboLanguage.SelectedItem, CDBurnerXP.Forms.TaggedComboBoxItem).Tag)
		End If

        CDBurnerXP.ApplicationSettings.CustomTempFolder = txtTempPath.Text
        CDBurnerXP.ApplicationSettings.UseCustomTempFolder = chkCustomTempFolder.Checked
        CDBurnerXP.ApplicationSettings.ExitToNotify = chkExitToNotify.Checked
        CDBurnerXP.ApplicationSettings.LoggingEnabled = chkEnableLogging.Checked
		CDBurnerXP.ApplicationSettings.DataCacheFilesAutomatically = chkCacheAutomatically.Checked
		CDBurnerXP.ApplicationSettings.DataCacheNetworkFilesAutomatically = chkCacheNetworkAutomatically.Checked
        CDBurnerXP.ApplicationSettings.DataUpdateAutomatically = chkUpdateAutomatically.Checked
        CDBurnerXP.ApplicationSettings.AutoUpdate = chkAutoUpdate.Checked
		CDBurnerXP.ApplicationSettings.AudioAutoCDText = chkAutoCDText.Checked
		CDBurnerXP.ApplicationSettings.IgnoreFileRenameRequirements = chkIgnoreFileRenames.Checked
        CDBurnerXP.ApplicationSettings.DataAskForSettings = chkAskForDataType.Checked
        CDBurnerXP.ApplicationSettings.StartLastUsedProjectType = chkStartLastUsed.Checked
		CDBurnerXP.ApplicationSettings.OnlyUseSingleUnit = chkUseSingleUnit.Checked
		' Pushes the flag into FormatFileSize straight away, so sizes formatted after Apply
		' already follow the new choice.
		CDBurnerXP.IO.FormatFileSize.UseSingleUnit = CDBurnerXP.ApplicationSettings.OnlyUseSingleUnit

        ' Every Apply or OK deletes the files directly inside the temp rip folder; GetFiles does
        ' not list subfolders. Any exception, such as a locked file, ends the loop silently and
        ' leaves the remaining files in place.
        If System.IO.Directory.Exists(CDBurnerXP.ApplicationSettings.GetTempRipPath()) Then
            Try
				Dim tempFile As String
				For Each tempFile In Directory.GetFiles(CDBurnerXP.ApplicationSettings.GetTempRipPath())
					File.Delete(tempFile)
				Next
            Catch ex As Exception
            End Try
        End If

        ' replay gain
        If cboNoReplayGain.Checked Then
            CDBurnerXP.ApplicationSettings.AudioReplayGain = 0
        End If
        If cboTrackGain.Checked Then
            CDBurnerXP.ApplicationSettings.AudioReplayGain = 1
        End If
        If cboAlbumGain.Checked Then
            CDBurnerXP.ApplicationSettings.AudioReplayGain = 2
        End If

		CDBurnerXP.ApplicationSettings.DataLabel = txtDefaultDiscLabel.Text

        CDBurnerXP.ApplicationSettings.LoggingEnabled = chkEnableLogging.Checked

		Dim i As Integer
		' For each checklist item, the key in its Tag stores whether the item is checked, and the
		' matching "Result" value is reset to DialogResult.Yes.
		For i = 0 To chklMessageBoxes.Items.Count - 1
			Dim item As CDBurnerXP.Forms.TaggedComboBoxItem = DirectCast(chklMessageBoxes.Items(i), CDBurnerXP.Forms.TaggedComboBoxItem)
			CDBurnerXP.Settings.SetValue("MessageBoxes", CStr(item.Tag), chklMessageBoxes.GetItemChecked(i))
			CDBurnerXP.Settings.SetValue("MessageBoxes", "Result" & CStr(item.Tag), DialogResult.Yes)
		Next

		Try
			' A failed save is reported in a message box instead of being thrown, so OK still
			' closes the dialog after an error.
			CDBurnerXP.ApplicationSettings.Save()
		Catch ex As Exception
            CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("Application settings can not be saved:") & " " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Sub LoadSettings()
		' Method to load settings from RegSettings and apply to Interface
        Dim startupFolder As New DirectoryInfo(Application.StartupPath)

        ' add translated language names to combo box
		Dim subDir As DirectoryInfo
		' A startup subfolder whose name CultureInfo accepts, such as "de-DE", becomes an entry
		' that shows the culture's NativeName. For any other folder the constructor throws
		' ArgumentException, and that folder is skipped.
		For Each subDir In startupFolder.GetDirectories()
			Try
				Dim subDirCulture As New CultureInfo(subDir.Name)
				cboLanguage.Items.Add(New CDBurnerXP.Forms.TaggedComboBoxItem(subDirCulture.NativeName, subDirCulture.Name))
			Catch ex As ArgumentException
			End Try
		Next
		' English is added last, so if a folder named "en-US" also exists, the list shows that
		' culture twice.
		cboLanguage.Items.Add(defaultLangItem)

		' set the language selection combo box
		Dim i As Integer = 0
		Dim lang As String = CDBurnerXP.ApplicationSettings.AppLanguage
		' The loop stops at the first item whose Tag equals the stored language, so i is that
		' item's index. With no match, i ends at Count. For example, with 3 items and no match, i
		' = 3 is greater than 2, so index 0 is selected: the first culture folder, or English if
		' there are no culture folders.
		For Each item As CDBurnerXP.Forms.TaggedComboBoxItem In cboLanguage.Items
			If CStr(item.Tag) = lang Then
				Exit For
			End If
			i = i + 1
		Next

		If i > cboLanguage.Items.Count - 1 Then
			cboLanguage.SelectedIndex = 0
		Else
			cboLanguage.SelectedIndex = i
		End If

        txtTempPath.Text = CDBurnerXP.ApplicationSettings.CustomTempFolder
		chkCustomTempFolder.Checked = CDBurnerXP.ApplicationSettings.UseCustomTempFolder
		chkExitToNotify.Checked = CDBurnerXP.ApplicationSettings.ExitToNotify
        chkEnableLogging.Checked = CDBurnerXP.ApplicationSettings.LoggingEnabled
		chkAskForDataType.Checked = CDBurnerXP.ApplicationSettings.DataAskForSettings
        chkStartLastUsed.Checked = CDBurnerXP.ApplicationSettings.StartLastUsedProjectType
		chkUseSingleUnit.Checked = CDBurnerXP.ApplicationSettings.OnlyUseSingleUnit
		chkCacheAutomatically.Checked = CDBurnerXP.ApplicationSettings.DataCacheFilesAutomatically
		chkCacheNetworkAutomatically.Checked = CDBurnerXP.ApplicationSettings.DataCacheNetworkFilesAutomatically
		chkUpdateAutomatically.Checked = CDBurnerXP.ApplicationSettings.DataUpdateAutomatically
		chkAutoCDText.Checked = CDBurnerXP.ApplicationSettings.AudioAutoCDText
		chkIgnoreFileRenames.Checked = CDBurnerXP.ApplicationSettings.IgnoreFileRenameRequirements

        ' When online updates are not allowed, the box is disabled and unchecked. ApplySettings
        ' will then store AutoUpdate as False.
        If Not CDBurnerXP.Net.AutoUpdate.IsOnlineUpdateAllowed Then
            chkAutoUpdate.Enabled = False
            chkAutoUpdate.Checked = False

        Else
            chkAutoUpdate.Checked = CDBurnerXP.ApplicationSettings.AutoUpdate
        End If

        ' For a stored value of 0, 1 or 2, exactly one choice is checked. Any other value leaves
        ' all three unchecked, and ApplySettings then keeps that value unchanged.
        cboTrackGain.Checked = (CDBurnerXP.ApplicationSettings.AudioReplayGain = 1)
        cboAlbumGain.Checked = (CDBurnerXP.ApplicationSettings.AudioReplayGain = 2)
        cboNoReplayGain.Checked = (CDBurnerXP.ApplicationSettings.AudioReplayGain = 0)

        txtDefaultDiscLabel.Text = CDBurnerXP.ApplicationSettings.DataLabel
	End Sub

	Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
		' apply current settings
		ApplySettings()
	End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		' apply settings and exit dialog
		ApplySettings()
		Me.Close()
	End Sub

	Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
        ' Resets the controls only after the user confirms. Nothing is written to the settings
        ' until ApplySettings runs through Apply or OK.
        If CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("Are you sure that you want to reset the settings for CDBurnerXP?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
			' Works because defaultLangItem is the same object that LoadSettings put into the
			' list.
			cboLanguage.SelectedItem = defaultLangItem
			txtTempPath.Text = String.Empty
			chkExitToNotify.Checked = False
            chkEnableLogging.Checked = False
            chkAskForDataType.Checked = True
            chkStartLastUsed.Checked = False
            cboNoReplayGain.Checked = True
			chkUseSingleUnit.Checked = False
            chkCacheAutomatically.Checked = True
            chkUpdateAutomatically.Checked = False
            chkCustomTempFolder.Checked = False
            chkAutoCDText.Checked = True
            chkIgnoreFileRenames.Checked = False
			chkCacheNetworkAutomatically.Checked = False
            ' When online updates are not allowed, the box keeps the disabled, unchecked state
            ' that LoadSettings gave it.
            If CDBurnerXP.Net.AutoUpdate.IsOnlineUpdateAllowed Then
                chkAutoUpdate.Checked = True
            End If
			txtDefaultDiscLabel.Text = "Disc"
			Dim i As Integer
			For i = 0 To chklMessageBoxes.Items.Count - 1
				chklMessageBoxes.SetItemChecked(i, True)
			Next
		End If
	End Sub

    Private Sub txtDefaultDiscLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefaultDiscLabel.TextChanged
        ' Shows the label after its variables are replaced, cut to its first 16 characters to
        ' match the lblInfo note. For example, a 20-character result drops its last 4 characters.
        Dim s As String = CDBurnerXP.Burning.DataCompilation.ReplaceDiscLabelVariables(txtDefaultDiscLabel.Text)
        If s.Length > 16 Then
            s = s.Remove(16, s.Length - 16)
        End If
        lblExample.Text = RM.GetString("Example:") & " " & s
	End Sub

	Private Sub cboLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLanguage.SelectedIndexChanged
		' select language
		Dim lang As Object = DirectCast(cboLanguage.SelectedItem, CDBurnerXP.Forms.TaggedComboBoxItem).Tag
	End Sub

	Private Sub chkCustomTempFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomTempFolder.CheckedChanged
		' The path box and browse button are usable only while the custom folder is checked. This
		' also runs when LoadSettings or Default Settings changes the check mark.
		txtTempPath.Enabled = chkCustomTempFolder.Checked
		cmdTempPath.Enabled = chkCustomTempFolder.Checked
	End Sub

	Private Sub cmdTempPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTempPath.Click
		With dlgFolder
			.Description = RM.GetString("Select folder...")
			' The folder browser opens at the path currently typed, and the box is updated only
			' when the user confirms with OK.
			.SelectedPath = txtTempPath.Text
			If dlgFolder.ShowDialog(Me) = DialogResult.OK Then
				txtTempPath.Text = .SelectedPath
			End If
		End With
	End Sub
End Class
