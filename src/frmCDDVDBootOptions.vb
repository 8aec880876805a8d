' Edits the boot image settings of a data disc layout held by the FileLayoutManager passed to the
' constructor. On load it localizes its labels, fills the emulation and platform combos with
' tagged enum values, then copies any existing boot image into the controls. EnableControls keeps
' the properties group and OK button in step with the bootable checkbox and image path, and it is
' re-run whenever either changes. On OK, SetBootOptions writes the controls back by replacing the
' boot image with a new one or clearing it, and the dialog stays open if the file is refused.
Imports CDBurnerXP
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Controls
Imports RocketDivision.StarBurnX

Public Class frmCDDVDBootOptions
    Inherits BaseForm

    ''' <summary>
    ''' Layout whose DataImage.BootImage is read on load and replaced or cleared on OK.
    ''' SetCompilationChanged and UpdateRootIcon are called on it after each write.
    ''' </summary>
    Private m_LayoutManager As FileLayoutManager

    Public Sub New(ByRef layoutManager As FileLayoutManager)
        InitializeComponent()
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdCancel
        m_LayoutManager = layoutManager
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' Skips localization and data loading when the form is hosted in the designer.
        If Me.DesignMode Then Exit Sub

        'Change UI labels
        Me.Text = RM.GetString("Boot Options")
        chkBootable.Text = RM.GetString("Make Disc Bootable")
        lblImagePath.Text = RM.GetString("Select Path to Boot Image:")
        lblEmulationType.Text = RM.GetString("Emulation Type:")
        lblLoadSegment.Text = RM.GetString("Load Segment:")
        lblSectors.Text = RM.GetString("Sectors:")
        lblPlatform.Text = RM.GetString("Platform:")
        lblGetBootHelp.Text = RM.GetString("Which options do I have to set?")
        cmdCreateFloppyImage.Text = RM.GetString("Create Floppy Image...")
        cmdOk.Text = RM.GetString("OK")
        cmdCancel.Text = RM.GetString("Cancel")
        grpBootProperties.Text = RM.GetString("Boot Image Properties:")

        'Load data
        LoadCombos()
        EnableControls(False)
        PopulateBootOptions()
    End Sub

    ''' <summary>
    ''' Item order matters because PopulateBootOptions maps enum values to these indexes (0 to 3 for
    ''' emulation, 0 to 1 for platform). Reordering here means changing that mapping too.
    ''' </summary>
    Private Sub LoadCombos()
        'Load combobox content from localized resources
        cboEmulationType.Items.Add(New TaggedComboBoxItem(RM.GetString("Floppy 1.44MB (95/98/ME boot images)"), STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_FLOPPY_144MB))
        cboEmulationType.Items.Add(New TaggedComboBoxItem(RM.GetString("Floppy 2.88MB"), STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_FLOPPY_288MB))
        cboEmulationType.Items.Add(New TaggedComboBoxItem(RM.GetString("Hard Disc"), STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_HARD_DISK))
        cboEmulationType.Items.Add(New TaggedComboBoxItem(RM.GetString("No Emulation (NT/2000/XP boot images)"), STARBURN_BOOT_IMAGE_TYPE.STARBURN_NO_EMULATION))
        cboEmulationType.SelectedIndex = 0

        cboPlatform.Items.Add(New TaggedComboBoxItem("x86-32", STARBURN_PROCESSOR_ARCHITECTURE.STARBURN_ARCH_X86))
        cboPlatform.Items.Add(New TaggedComboBoxItem("x86-64", STARBURN_PROCESSOR_ARCHITECTURE.STARBURN_ARCH_AMD64))
        cboPlatform.SelectedIndex = 0
    End Sub

    Private Sub PopulateBootOptions()
        Dim boot As IBootImage = m_LayoutManager.DataImage.BootImage

        If Not boot Is Nothing Then
            chkBootable.Checked = True
            txtBootImagePath.Text = boot.FileName
            ' Hex writes the segment without a prefix, for example 1984 shows as "7C0".
            ' SetBootOptions prepends "&H" when parsing it back, so the round trip keeps the
            ' value.
            txtLoadSegment.Text = Hex(boot.LoadSegment)
            txtSectors.Text = boot.SectorsToLoad

            'Platform
            Select Case boot.SystemType
                Case STARBURN_PROCESSOR_ARCHITECTURE.STARBURN_ARCH_X86
                    cboPlatform.SelectedIndex = 0
                Case STARBURN_PROCESSOR_ARCHITECTURE.STARBURN_ARCH_AMD64
                    cboPlatform.SelectedIndex = 1
            End Select

            'Emulation
            Select Case boot.Type
                Case STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_FLOPPY_144MB
                    cboEmulationType.SelectedIndex = 0
                Case STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_FLOPPY_288MB
                    cboEmulationType.SelectedIndex = 1
                Case STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_HARD_DISK
                    cboEmulationType.SelectedIndex = 2
                Case STARBURN_BOOT_IMAGE_TYPE.STARBURN_NO_EMULATION
                    cboEmulationType.SelectedIndex = 3
            End Select
        Else
            chkBootable.Checked = False
        End If

        ' Setting Checked above also raises CheckedChanged, but this call covers the case where
        ' Checked did not change and the event never fired.
        EnableControls(chkBootable.Checked)
    End Sub

    ''' <summary>
    ''' Returns False only when the boot image file is refused, after putting the previous boot
    ''' image back. Every other path returns True, including fields that fail to parse.
    ''' </summary>
    Private Function SetBootOptions() As Boolean
        If chkBootable.Checked Then
            ' A fresh BootImage replaces any existing one, so values not set below are left as the
            ' new object has them. A file that is refused puts the existing one back.
            Dim oldBootImage As IBootImage = m_LayoutManager.DataImage.BootImage
            m_LayoutManager.DataImage.BootImage = New BootImage()
            With m_LayoutManager.DataImage.BootImage
                Try
                    .FileName = txtBootImagePath.Text.Trim
                Catch ex As System.Runtime.InteropServices.COMException
                    m_LayoutManager.DataImage.BootImage = oldBootImage
                    MessageBox.Show(Me, RM.GetString("The selected file is not a valid boot image. Please choose a different file and try again." & Environment.NewLine & Environment.NewLine & "For burning bootable ISO images, use the ISO image burning feature of CDBurnerXP."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
                Try
                    ' Val reads the text as hexadecimal and stops at the first invalid character,
                    ' so "7C0" gives 1984 and empty text gives 0. An overflowing value is
                    ' swallowed, leaving LoadSegment as the fresh object has it.
                    .LoadSegment = System.Convert.ToInt32(Val("&H" & txtLoadSegment.Text.Trim))
                Catch ex As System.OverflowException
                End Try
                Try
                    ' Empty, non-numeric or out-of-range text is swallowed, leaving SectorsToLoad
                    ' as the fresh object has it.
                    .SectorsToLoad = System.Convert.ToInt32(txtSectors.Text)
                Catch ex As System.OverflowException
                Catch ex As System.FormatException
                End Try
                ' Each Tag holds the enum value stored by LoadCombos, so the selection maps
                ' straight onto the boot image.
                .SystemType = CType(cboPlatform.SelectedItem, TaggedComboBoxItem).Tag
                .Type = CType(cboEmulationType.SelectedItem, TaggedComboBoxItem).Tag

                ' Marks the compilation changed on every bootable OK, even when the values match
                ' the old image.
                m_LayoutManager.SetCompilationChanged(True)
                m_LayoutManager.UpdateRootIcon()
            End With
        Else
            ' Only flags a change when a boot image existed, so unchecking on a layout that
            ' already has no boot image does not mark it modified.
            If m_LayoutManager.DataImage.BootImage IsNot Nothing Then m_LayoutManager.SetCompilationChanged(True)
            m_LayoutManager.DataImage.BootImage = Nothing
            m_LayoutManager.UpdateRootIcon()
        End If
        Return True
    End Function

    Private Sub EnableControls(ByVal blnEnable As Boolean)
        grpBootProperties.Enabled = blnEnable
        ' Reads chkBootable directly rather than blnEnable. That way the OnLoad call with False
        ' still enables OK when the disc is not bootable, and OK is disabled while bootable with
        ' an empty path.
        cmdOk.Enabled = Not chkBootable.Checked Or Not String.IsNullOrEmpty(txtBootImagePath.Text)
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If SetBootOptions() Then
            Me.Close()
        Else
            ' Resetting DialogResult keeps the form open after a refused file, so the user can
            ' choose another.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If
    End Sub

    Private Sub cmdSelectImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectImage.Click
        With OpenImageDialog
            .Title = RM.GetString("Select boot image file")
            .Filter = RM.GetString("Boot Image File") & " (*.img, *.ima)|*.img;*.ima;|" & RM.GetString("All files") & "|*.*"
            .Multiselect = False

            ' A cancelled dialog leaves the current path and button states untouched.
            If SafeOpenFileDialog.ShowDialog(OpenImageDialog, Me, "OpenBootImage") = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            txtBootImagePath.Text = .FileName
            ' Re-evaluates OK now that a path may have been filled in.
            EnableControls(chkBootable.Checked)
        End With
    End Sub

    Private Sub chkBootable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBootable.CheckedChanged
        EnableControls(chkBootable.Checked)
    End Sub

    Private Sub cmdCreateFloppyImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateFloppyImage.Click
        Using frmNewFloppyImage As New frmCDDVDImageFromFloppy
            frmNewFloppyImage.ShowDialog(Me)
            ' An empty ImagePath means no image was created. Otherwise the user is asked before
            ' the current path is overwritten.
            If Not frmNewFloppyImage.ImagePath = "" Then
                If MessageBox.Show(Me, RM.GetString("Do you want to use the image you just created as boot image?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    txtBootImagePath.Text = frmNewFloppyImage.ImagePath
                    EnableControls(chkBootable.Checked)
                End If
            End If
        End Using
    End Sub

End Class
