<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDBootOptions
    Inherits CDBurnerXP.Forms.BaseForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPlatform = New System.Windows.Forms.Label()
        Me.txtSectors = New System.Windows.Forms.TextBox()
        Me.lblSectors = New System.Windows.Forms.Label()
        Me.txtLoadSegment = New System.Windows.Forms.TextBox()
        Me.lblLoadSegment = New System.Windows.Forms.Label()
        Me.lblEmulationType = New System.Windows.Forms.Label()
        Me.grpBootProperties = New System.Windows.Forms.GroupBox()
        Me.tblSelectFile = New System.Windows.Forms.TableLayoutPanel()
        Me.txtBootImagePath = New System.Windows.Forms.TextBox()
        Me.cmdSelectImage = New System.Windows.Forms.Button()
        Me.tableSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.cboPlatform = New System.Windows.Forms.ComboBox()
        Me.cboEmulationType = New System.Windows.Forms.ComboBox()
        Me.lblImagePath = New System.Windows.Forms.Label()
        Me.cmdCreateFloppyImage = New System.Windows.Forms.Button()
        Me.chkBootable = New System.Windows.Forms.CheckBox()
        Me.OpenImageDialog = New System.Windows.Forms.OpenFileDialog()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.lblGetBootHelp = New CDBurnerXP.Controls.WebLink()
        Me.grpBootProperties.SuspendLayout()
        Me.tblSelectFile.SuspendLayout()
        Me.tableSettings.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPlatform
        '
        Me.lblPlatform.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlatform.AutoSize = True
        Me.lblPlatform.BackColor = System.Drawing.Color.Transparent
        Me.lblPlatform.Location = New System.Drawing.Point(38, 54)
        Me.lblPlatform.Name = "lblPlatform"
        Me.lblPlatform.Size = New System.Drawing.Size(48, 27)
        Me.lblPlatform.TabIndex = 9
        Me.lblPlatform.Text = "Platform:"
        Me.lblPlatform.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSectors
        '
        Me.txtSectors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSectors.Location = New System.Drawing.Point(222, 31)
        Me.txtSectors.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtSectors.MaxLength = 4
        Me.txtSectors.Name = "txtSectors"
        Me.txtSectors.Size = New System.Drawing.Size(64, 20)
        Me.txtSectors.TabIndex = 8
        Me.txtSectors.Text = "1"
        Me.txtSectors.WordWrap = False
        '
        'lblSectors
        '
        Me.lblSectors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSectors.AutoSize = True
        Me.lblSectors.BackColor = System.Drawing.Color.Transparent
        Me.lblSectors.Location = New System.Drawing.Point(170, 27)
        Me.lblSectors.Name = "lblSectors"
        Me.lblSectors.Size = New System.Drawing.Size(46, 27)
        Me.lblSectors.TabIndex = 7
        Me.lblSectors.Text = "Sectors:"
        Me.lblSectors.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLoadSegment
        '
        Me.txtLoadSegment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtLoadSegment.Location = New System.Drawing.Point(92, 31)
        Me.txtLoadSegment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtLoadSegment.MaxLength = 4
        Me.txtLoadSegment.Name = "txtLoadSegment"
        Me.txtLoadSegment.Size = New System.Drawing.Size(72, 20)
        Me.txtLoadSegment.TabIndex = 6
        Me.txtLoadSegment.Text = "7C0"
        Me.txtLoadSegment.WordWrap = False
        '
        'lblLoadSegment
        '
        Me.lblLoadSegment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoadSegment.AutoSize = True
        Me.lblLoadSegment.BackColor = System.Drawing.Color.Transparent
        Me.lblLoadSegment.Location = New System.Drawing.Point(7, 27)
        Me.lblLoadSegment.Name = "lblLoadSegment"
        Me.lblLoadSegment.Size = New System.Drawing.Size(79, 27)
        Me.lblLoadSegment.TabIndex = 5
        Me.lblLoadSegment.Text = "Load Segment:"
        Me.lblLoadSegment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmulationType
        '
        Me.lblEmulationType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEmulationType.AutoSize = True
        Me.lblEmulationType.BackColor = System.Drawing.Color.Transparent
        Me.lblEmulationType.Location = New System.Drawing.Point(3, 0)
        Me.lblEmulationType.Name = "lblEmulationType"
        Me.lblEmulationType.Size = New System.Drawing.Size(83, 27)
        Me.lblEmulationType.TabIndex = 3
        Me.lblEmulationType.Text = "Emulation Type:"
        Me.lblEmulationType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpBootProperties
        '
        Me.grpBootProperties.Controls.Add(Me.tblSelectFile)
        Me.grpBootProperties.Controls.Add(Me.tableSettings)
        Me.grpBootProperties.Controls.Add(Me.lblImagePath)
        Me.grpBootProperties.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpBootProperties.Location = New System.Drawing.Point(12, 68)
        Me.grpBootProperties.Name = "grpBootProperties"
        Me.grpBootProperties.Size = New System.Drawing.Size(394, 148)
        Me.grpBootProperties.TabIndex = 2
        Me.grpBootProperties.TabStop = False
        Me.grpBootProperties.Text = "Boot Image Properties:"
        '
        'tblSelectFile
        '
        Me.tblSelectFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSelectFile.ColumnCount = 2
        Me.tblSelectFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSelectFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSelectFile.Controls.Add(Me.txtBootImagePath, 0, 0)
        Me.tblSelectFile.Controls.Add(Me.cmdSelectImage, 1, 0)
        Me.tblSelectFile.Location = New System.Drawing.Point(8, 31)
        Me.tblSelectFile.Name = "tblSelectFile"
        Me.tblSelectFile.RowCount = 1
        Me.tblSelectFile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSelectFile.Size = New System.Drawing.Size(384, 25)
        Me.tblSelectFile.TabIndex = 16
        '
        'txtBootImagePath
        '
        Me.txtBootImagePath.Location = New System.Drawing.Point(3, 3)
        Me.txtBootImagePath.Name = "txtBootImagePath"
        Me.txtBootImagePath.ReadOnly = True
        Me.txtBootImagePath.Size = New System.Drawing.Size(348, 20)
        Me.txtBootImagePath.TabIndex = 1
        Me.txtBootImagePath.TabStop = False
        Me.txtBootImagePath.WordWrap = False
        '
        'cmdSelectImage
        '
        Me.cmdSelectImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectImage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSelectImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectImage.Location = New System.Drawing.Point(357, 2)
        Me.cmdSelectImage.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSelectImage.Name = "cmdSelectImage"
        Me.cmdSelectImage.Size = New System.Drawing.Size(24, 21)
        Me.cmdSelectImage.TabIndex = 2
        Me.cmdSelectImage.Text = "..."
        '
        'tableSettings
        '
        Me.tableSettings.ColumnCount = 4
        Me.tableSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tableSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tableSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tableSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tableSettings.Controls.Add(Me.cboPlatform, 1, 2)
        Me.tableSettings.Controls.Add(Me.lblEmulationType, 0, 0)
        Me.tableSettings.Controls.Add(Me.cboEmulationType, 1, 0)
        Me.tableSettings.Controls.Add(Me.lblPlatform, 0, 2)
        Me.tableSettings.Controls.Add(Me.lblLoadSegment, 0, 1)
        Me.tableSettings.Controls.Add(Me.txtSectors, 3, 1)
        Me.tableSettings.Controls.Add(Me.txtLoadSegment, 1, 1)
        Me.tableSettings.Controls.Add(Me.lblSectors, 2, 1)
        Me.tableSettings.Location = New System.Drawing.Point(9, 59)
        Me.tableSettings.Name = "tableSettings"
        Me.tableSettings.RowCount = 3
        Me.tableSettings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableSettings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableSettings.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tableSettings.Size = New System.Drawing.Size(382, 79)
        Me.tableSettings.TabIndex = 16
        '
        'cboPlatform
        '
        Me.cboPlatform.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPlatform.BackColor = System.Drawing.SystemColors.Window
        Me.tableSettings.SetColumnSpan(Me.cboPlatform, 3)
        Me.cboPlatform.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPlatform.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlatform.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPlatform.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPlatform.Location = New System.Drawing.Point(92, 57)
        Me.cboPlatform.Name = "cboPlatform"
        Me.cboPlatform.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPlatform.Size = New System.Drawing.Size(287, 21)
        Me.cboPlatform.TabIndex = 10
        '
        'cboEmulationType
        '
        Me.cboEmulationType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEmulationType.BackColor = System.Drawing.SystemColors.Window
        Me.tableSettings.SetColumnSpan(Me.cboEmulationType, 3)
        Me.cboEmulationType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboEmulationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmulationType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEmulationType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEmulationType.Location = New System.Drawing.Point(92, 3)
        Me.cboEmulationType.Name = "cboEmulationType"
        Me.cboEmulationType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboEmulationType.Size = New System.Drawing.Size(287, 21)
        Me.cboEmulationType.TabIndex = 4
        '
        'lblImagePath
        '
        Me.lblImagePath.BackColor = System.Drawing.Color.Transparent
        Me.lblImagePath.Location = New System.Drawing.Point(8, 19)
        Me.lblImagePath.Name = "lblImagePath"
        Me.lblImagePath.Size = New System.Drawing.Size(384, 23)
        Me.lblImagePath.TabIndex = 0
        Me.lblImagePath.Text = "Select Path To Boot Image:"
        '
        'cmdCreateFloppyImage
        '
        Me.cmdCreateFloppyImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCreateFloppyImage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCreateFloppyImage.Location = New System.Drawing.Point(12, 231)
        Me.cmdCreateFloppyImage.Name = "cmdCreateFloppyImage"
        Me.cmdCreateFloppyImage.Size = New System.Drawing.Size(184, 23)
        Me.cmdCreateFloppyImage.TabIndex = 3
        Me.cmdCreateFloppyImage.Text = "Create Floppy Image..."
        '
        'chkBootable
        '
        Me.chkBootable.AutoSize = True
        Me.chkBootable.Location = New System.Drawing.Point(68, 12)
        Me.chkBootable.Name = "chkBootable"
        Me.chkBootable.Size = New System.Drawing.Size(122, 17)
        Me.chkBootable.TabIndex = 0
        Me.chkBootable.Text = "Make Disc Bootable"
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(251, 231)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(332, 231)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.BootOptions
        Me.picIcon.Location = New System.Drawing.Point(12, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(50, 50)
        Me.picIcon.TabIndex = 15
        Me.picIcon.TabStop = False
        '
        'lblGetBootHelp
        '
        Me.lblGetBootHelp.AutoSize = True
        Me.lblGetBootHelp.Location = New System.Drawing.Point(65, 35)
        Me.lblGetBootHelp.Name = "lblGetBootHelp"
        Me.lblGetBootHelp.Size = New System.Drawing.Size(158, 13)
        Me.lblGetBootHelp.TabIndex = 1
        Me.lblGetBootHelp.TabStop = True
        Me.lblGetBootHelp.Text = "Which options do I have to set?"
        Me.lblGetBootHelp.Url = "http://www.bootguide.example/help/bootdisc"
        '
        'frmCDDVDBootOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 266)
        Me.Controls.Add(Me.lblGetBootHelp)
        Me.Controls.Add(Me.grpBootProperties)
        Me.Controls.Add(Me.chkBootable)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.cmdCreateFloppyImage)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCDDVDBootOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Boot Options"
        Me.grpBootProperties.ResumeLayout(False)
        Me.tblSelectFile.ResumeLayout(False)
        Me.tblSelectFile.PerformLayout()
        Me.tableSettings.ResumeLayout(False)
        Me.tableSettings.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPlatform As System.Windows.Forms.Label
    Friend WithEvents txtSectors As System.Windows.Forms.TextBox
    Friend WithEvents lblSectors As System.Windows.Forms.Label
    Friend WithEvents txtLoadSegment As System.Windows.Forms.TextBox
    Friend WithEvents lblLoadSegment As System.Windows.Forms.Label
    Friend WithEvents lblEmulationType As System.Windows.Forms.Label
    Friend WithEvents grpBootProperties As System.Windows.Forms.GroupBox
    Public WithEvents cboPlatform As System.Windows.Forms.ComboBox
    Public WithEvents cboEmulationType As System.Windows.Forms.ComboBox
    Friend WithEvents txtBootImagePath As System.Windows.Forms.TextBox
    Friend WithEvents cmdCreateFloppyImage As System.Windows.Forms.Button
    Friend WithEvents lblImagePath As System.Windows.Forms.Label
    Friend WithEvents cmdSelectImage As System.Windows.Forms.Button
    Friend WithEvents chkBootable As System.Windows.Forms.CheckBox
    Friend WithEvents OpenImageDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblGetBootHelp As CDBurnerXP.Controls.WebLink
    Friend WithEvents tableSettings As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblSelectFile As System.Windows.Forms.TableLayoutPanel

End Class
