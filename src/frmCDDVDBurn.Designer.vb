<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDBurn
    Inherits CDBurnerXP.Forms.BurningBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDDVDBurn))
        Me.chkVerify = New System.Windows.Forms.CheckBox
        Me.ttLabel = New System.Windows.Forms.ToolTip(Me.components)
        Me.optLeaveOpen = New System.Windows.Forms.RadioButton
        Me.optFinalize = New System.Windows.Forms.RadioButton
        Me.cdbBS = New CDBurnerXP.Controls.SpeedSelect
        Me.chkShutdown = New System.Windows.Forms.CheckBox
        Me.chkEject = New System.Windows.Forms.CheckBox
        Me.cmdLabels = New System.Windows.Forms.Button
        Me.cmdBootOptions = New System.Windows.Forms.Button
        Me.tmrTestBurn = New System.Windows.Forms.Timer(Me.components)
        Me.lblCopies = New System.Windows.Forms.Label
        Me.tblDeviceAndCopies = New System.Windows.Forms.TableLayoutPanel
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.sepBurnMethod = New CDBurnerXP.Controls.Separator
        Me.numCopies = New System.Windows.Forms.NumericUpDown
        Me.picDiscSpanning = New System.Windows.Forms.PictureBox
        Me.lblDiscSpanning = New System.Windows.Forms.Label
        Me.cboDiscNumber = New CDBurnerXP.Controls.ImageComboBox
        Me.imlSpanning = New System.Windows.Forms.ImageList(Me.components)
        Me.optSimulate = New System.Windows.Forms.RadioButton
        Me.sepAfterBurn = New CDBurnerXP.Controls.Separator
        Me.tblBurnOptions = New System.Windows.Forms.TableLayoutPanel
        Me.tblCheckOptions = New System.Windows.Forms.TableLayoutPanel
        Me.tabBurnTabs.SuspendLayout()
        Me.tabBurnOptions.SuspendLayout()
        Me.tabBurnProgress.SuspendLayout()
        Me.tblDeviceAndCopies.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDiscSpanning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblBurnOptions.SuspendLayout()
        Me.tblCheckOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabBurnTabs
        '
        Me.tabBurnTabs.Size = New System.Drawing.Size(509, 259)
        Me.tabBurnTabs.TabIndex = 0
        '
        'tabBurnOptions
        '
        Me.tabBurnOptions.Controls.Add(Me.tblCheckOptions)
        Me.tabBurnOptions.Controls.Add(Me.tblBurnOptions)
        Me.tabBurnOptions.Controls.Add(Me.sepAfterBurn)
        Me.tabBurnOptions.Controls.Add(Me.tblDeviceAndCopies)
        Me.tabBurnOptions.Size = New System.Drawing.Size(501, 233)
        '
        'tabBurnProgress
        '
        Me.tabBurnProgress.Size = New System.Drawing.Size(501, 233)
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(446, 277)
        Me.cmdCancel.TabIndex = 4
        '
        'cmdStartBurn
        '
        Me.cmdStartBurn.Location = New System.Drawing.Point(319, 277)
        Me.cmdStartBurn.TabIndex = 3
        '
        'lvwStatus
        '
        Me.lvwStatus.Size = New System.Drawing.Size(494, 161)
        '
        'lblStatus
        '
        Me.lblStatus.Size = New System.Drawing.Size(456, 16)
        '
        'prgProgress
        '
        Me.prgProgress.Size = New System.Drawing.Size(495, 21)
        '
        'chkVerify
        '
        Me.chkVerify.AutoSize = True
        Me.chkVerify.Location = New System.Drawing.Point(3, 3)
        Me.chkVerify.Name = "chkVerify"
        Me.chkVerify.Size = New System.Drawing.Size(79, 17)
        Me.chkVerify.TabIndex = 0
        Me.chkVerify.Text = "&Verify data "
        '
        'ttLabel
        '
        Me.ttLabel.AutomaticDelay = 100
        Me.ttLabel.AutoPopDelay = 6000
        Me.ttLabel.InitialDelay = 100
        Me.ttLabel.ReshowDelay = 20
        '
        'optLeaveOpen
        '
        Me.optLeaveOpen.AutoSize = True
        Me.optLeaveOpen.Checked = True
        Me.optLeaveOpen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optLeaveOpen.Location = New System.Drawing.Point(3, 3)
        Me.optLeaveOpen.Name = "optLeaveOpen"
        Me.optLeaveOpen.Size = New System.Drawing.Size(212, 18)
        Me.optLeaveOpen.TabIndex = 5
        Me.optLeaveOpen.TabStop = True
        Me.optLeaveOpen.Text = "&Allow making changes to the disc later"
        Me.optLeaveOpen.UseVisualStyleBackColor = True
        '
        'optFinalize
        '
        Me.optFinalize.AutoSize = True
        Me.optFinalize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFinalize.Location = New System.Drawing.Point(3, 27)
        Me.optFinalize.Name = "optFinalize"
        Me.optFinalize.Size = New System.Drawing.Size(238, 18)
        Me.optFinalize.TabIndex = 4
        Me.optFinalize.Text = "&Prevent further changes to the disc (finalize)"
        Me.optFinalize.UseVisualStyleBackColor = True
        '
        'cdbBS
        '
        Me.cdbBS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cdbBS.AutoSize = True
        Me.cdbBS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cdbBS.Location = New System.Drawing.Point(3, 3)
        Me.cdbBS.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.cdbBS.Name = "cdbBS"
        Me.cdbBS.Size = New System.Drawing.Size(193, 26)
        Me.cdbBS.TabIndex = 0
        '
        'chkShutdown
        '
        Me.chkShutdown.AutoSize = True
        Me.chkShutdown.Location = New System.Drawing.Point(3, 49)
        Me.chkShutdown.Name = "chkShutdown"
        Me.chkShutdown.Size = New System.Drawing.Size(121, 17)
        Me.chkShutdown.TabIndex = 9
        Me.chkShutdown.Text = "&Shutdown computer"
        Me.chkShutdown.UseVisualStyleBackColor = True
        '
        'chkEject
        '
        Me.chkEject.AutoSize = True
        Me.chkEject.Location = New System.Drawing.Point(3, 26)
        Me.chkEject.Name = "chkEject"
        Me.chkEject.Size = New System.Drawing.Size(72, 17)
        Me.chkEject.TabIndex = 13
        Me.chkEject.Text = "Eje&ct disc"
        '
        'cmdLabels
        '
        Me.cmdLabels.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLabels.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdLabels.Location = New System.Drawing.Point(12, 277)
        Me.cmdLabels.Name = "cmdLabels"
        Me.cmdLabels.Size = New System.Drawing.Size(114, 23)
        Me.cmdLabels.TabIndex = 1
        Me.cmdLabels.Text = "Set Labels..."
        '
        'cmdBootOptions
        '
        Me.cmdBootOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBootOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBootOptions.Location = New System.Drawing.Point(132, 277)
        Me.cmdBootOptions.Name = "cmdBootOptions"
        Me.cmdBootOptions.Size = New System.Drawing.Size(126, 23)
        Me.cmdBootOptions.TabIndex = 2
        Me.cmdBootOptions.Text = "Set Boot Options..."
        '
        'tmrTestBurn
        '
        Me.tmrTestBurn.Interval = 1000
        '
        'lblCopies
        '
        Me.lblCopies.AutoSize = True
        Me.lblCopies.Location = New System.Drawing.Point(203, 10)
        Me.lblCopies.Margin = New System.Windows.Forms.Padding(7, 10, 3, 0)
        Me.lblCopies.Name = "lblCopies"
        Me.lblCopies.Size = New System.Drawing.Size(93, 13)
        Me.lblCopies.TabIndex = 1
        Me.lblCopies.Text = "&Number of copies:"
        Me.lblCopies.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tblDeviceAndCopies
        '
        Me.tblDeviceAndCopies.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDeviceAndCopies.ColumnCount = 4
        Me.tblDeviceAndCopies.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDeviceAndCopies.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDeviceAndCopies.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDeviceAndCopies.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDeviceAndCopies.Controls.Add(Me.cdbBS, 0, 0)
        Me.tblDeviceAndCopies.Controls.Add(Me.picIcon, 3, 0)
        Me.tblDeviceAndCopies.Controls.Add(Me.lblCopies, 1, 0)
        Me.tblDeviceAndCopies.Controls.Add(Me.sepBurnMethod, 0, 1)
        Me.tblDeviceAndCopies.Controls.Add(Me.numCopies, 2, 0)
        Me.tblDeviceAndCopies.Location = New System.Drawing.Point(1, 3)
        Me.tblDeviceAndCopies.Name = "tblDeviceAndCopies"
        Me.tblDeviceAndCopies.RowCount = 2
        Me.tblDeviceAndCopies.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDeviceAndCopies.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblDeviceAndCopies.Size = New System.Drawing.Size(497, 52)
        Me.tblDeviceAndCopies.TabIndex = 23
        '
        'picIcon
        '
        Me.picIcon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picIcon.Image = My.Resources.Resources.BurnDataDisc
        Me.picIcon.Location = New System.Drawing.Point(446, 0)
        Me.picIcon.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.picIcon.Name = "picIcon"
        Me.tblDeviceAndCopies.SetRowSpan(Me.picIcon, 2)
        Me.picIcon.Size = New System.Drawing.Size(48, 48)
        Me.picIcon.TabIndex = 22
        Me.picIcon.TabStop = False
        '
        'sepBurnMethod
        '
        Me.sepBurnMethod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDeviceAndCopies.SetColumnSpan(Me.sepBurnMethod, 3)
        Me.sepBurnMethod.Location = New System.Drawing.Point(6, 32)
        Me.sepBurnMethod.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.sepBurnMethod.Name = "sepBurnMethod"
        Me.sepBurnMethod.Size = New System.Drawing.Size(437, 20)
        Me.sepBurnMethod.TabIndex = 7
        Me.sepBurnMethod.Text = "Burn Method"
        '
        'numCopies
        '
        Me.numCopies.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numCopies.Location = New System.Drawing.Point(301, 7)
        Me.numCopies.Margin = New System.Windows.Forms.Padding(2, 7, 3, 3)
        Me.numCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCopies.Name = "numCopies"
        Me.numCopies.Size = New System.Drawing.Size(48, 20)
        Me.numCopies.TabIndex = 2
        Me.numCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'picDiscSpanning
        '
        Me.picDiscSpanning.Image = My.Resources.Resources.DoubleDisc
        Me.picDiscSpanning.Location = New System.Drawing.Point(12, 5)
        Me.picDiscSpanning.Name = "picDiscSpanning"
        Me.picDiscSpanning.Size = New System.Drawing.Size(24, 23)
        Me.picDiscSpanning.TabIndex = 5
        Me.picDiscSpanning.TabStop = False
        Me.picDiscSpanning.Visible = False
        '
        'lblDiscSpanning
        '
        Me.lblDiscSpanning.AutoSize = True
        Me.lblDiscSpanning.Location = New System.Drawing.Point(42, 11)
        Me.lblDiscSpanning.Name = "lblDiscSpanning"
        Me.lblDiscSpanning.Size = New System.Drawing.Size(290, 13)
        Me.lblDiscSpanning.TabIndex = 24
        Me.lblDiscSpanning.Text = "Disc spanning over {0} discs. Currently burning disc number:"
        Me.lblDiscSpanning.Visible = False
        '
        'cboDiscNumber
        '
        Me.cboDiscNumber.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDiscNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiscNumber.FormattingEnabled = True
        Me.cboDiscNumber.ImageList = Me.imlSpanning
        Me.cboDiscNumber.ItemHeight = 16
        Me.cboDiscNumber.Location = New System.Drawing.Point(338, 7)
        Me.cboDiscNumber.Name = "cboDiscNumber"
        Me.cboDiscNumber.Size = New System.Drawing.Size(53, 22)
        Me.cboDiscNumber.TabIndex = 24
        Me.cboDiscNumber.Visible = False
        '
        'imlSpanning
        '
        Me.imlSpanning.ImageStream = CType(resources.GetObject("imlSpanning.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlSpanning.TransparentColor = System.Drawing.Color.Transparent
        Me.imlSpanning.Images.SetKeyName(0, "CD Burn.png")
        Me.imlSpanning.Images.SetKeyName(1, "Symbol Check.png")
        Me.imlSpanning.Images.SetKeyName(2, "Symbol Error.png")
        '
        'optSimulate
        '
        Me.optSimulate.AutoSize = True
        Me.optSimulate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSimulate.Location = New System.Drawing.Point(3, 51)
        Me.optSimulate.Name = "optSimulate"
        Me.optSimulate.Size = New System.Drawing.Size(149, 18)
        Me.optSimulate.TabIndex = 24
        Me.optSimulate.Text = "Simulate burning process"
        Me.optSimulate.UseVisualStyleBackColor = True
        '
        'sepAfterBurn
        '
        Me.sepAfterBurn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepAfterBurn.Location = New System.Drawing.Point(6, 134)
        Me.sepAfterBurn.Name = "sepAfterBurn"
        Me.sepAfterBurn.Size = New System.Drawing.Size(486, 23)
        Me.sepAfterBurn.TabIndex = 25
        Me.sepAfterBurn.Text = "After completion"
        '
        'tblBurnOptions
        '
        Me.tblBurnOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblBurnOptions.ColumnCount = 1
        Me.tblBurnOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblBurnOptions.Controls.Add(Me.optLeaveOpen, 0, 0)
        Me.tblBurnOptions.Controls.Add(Me.optFinalize, 0, 1)
        Me.tblBurnOptions.Controls.Add(Me.optSimulate, 0, 2)
        Me.tblBurnOptions.Location = New System.Drawing.Point(14, 57)
        Me.tblBurnOptions.Name = "tblBurnOptions"
        Me.tblBurnOptions.RowCount = 3
        Me.tblBurnOptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBurnOptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBurnOptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBurnOptions.Size = New System.Drawing.Size(472, 68)
        Me.tblBurnOptions.TabIndex = 26
        '
        'tblCheckOptions
        '
        Me.tblCheckOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblCheckOptions.ColumnCount = 1
        Me.tblCheckOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblCheckOptions.Controls.Add(Me.chkVerify, 0, 0)
        Me.tblCheckOptions.Controls.Add(Me.chkEject, 0, 1)
        Me.tblCheckOptions.Controls.Add(Me.chkShutdown, 0, 2)
        Me.tblCheckOptions.Location = New System.Drawing.Point(14, 158)
        Me.tblCheckOptions.Name = "tblCheckOptions"
        Me.tblCheckOptions.RowCount = 3
        Me.tblCheckOptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCheckOptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCheckOptions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblCheckOptions.Size = New System.Drawing.Size(472, 74)
        Me.tblCheckOptions.TabIndex = 27
        '
        'frmCDDVDBurn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 312)
        Me.Controls.Add(Me.cboDiscNumber)
        Me.Controls.Add(Me.lblDiscSpanning)
        Me.Controls.Add(Me.picDiscSpanning)
        Me.Controls.Add(Me.cmdLabels)
        Me.Controls.Add(Me.cmdBootOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCDDVDBurn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Burn Disc"
        Me.Controls.SetChildIndex(Me.cmdStartBurn, 0)
        Me.Controls.SetChildIndex(Me.cmdCancel, 0)
        Me.Controls.SetChildIndex(Me.cmdBootOptions, 0)
        Me.Controls.SetChildIndex(Me.cmdLabels, 0)
        Me.Controls.SetChildIndex(Me.tabBurnTabs, 0)
        Me.Controls.SetChildIndex(Me.picDiscSpanning, 0)
        Me.Controls.SetChildIndex(Me.lblDiscSpanning, 0)
        Me.Controls.SetChildIndex(Me.cboDiscNumber, 0)
        Me.tabBurnTabs.ResumeLayout(False)
        Me.tabBurnOptions.ResumeLayout(False)
        Me.tabBurnProgress.ResumeLayout(False)
        Me.tblDeviceAndCopies.ResumeLayout(False)
        Me.tblDeviceAndCopies.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCopies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDiscSpanning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblBurnOptions.ResumeLayout(False)
        Me.tblBurnOptions.PerformLayout()
        Me.tblCheckOptions.ResumeLayout(False)
        Me.tblCheckOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkVerify As System.Windows.Forms.CheckBox
    Friend WithEvents ttLabel As System.Windows.Forms.ToolTip
    Friend WithEvents optLeaveOpen As System.Windows.Forms.RadioButton
    Friend WithEvents optFinalize As System.Windows.Forms.RadioButton
    Friend WithEvents cmdLabels As System.Windows.Forms.Button
    Friend WithEvents cmdBootOptions As System.Windows.Forms.Button
    Friend WithEvents chkEject As System.Windows.Forms.CheckBox
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents tmrTestBurn As System.Windows.Forms.Timer
    Friend WithEvents chkShutdown As System.Windows.Forms.CheckBox
    Friend WithEvents cdbBS As CDBurnerXP.Controls.SpeedSelect
    Friend WithEvents lblCopies As System.Windows.Forms.Label
    Friend WithEvents tblDeviceAndCopies As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picDiscSpanning As System.Windows.Forms.PictureBox
    Friend WithEvents lblDiscSpanning As System.Windows.Forms.Label
    Friend WithEvents cboDiscNumber As CDBurnerXP.Controls.ImageComboBox
    Friend WithEvents imlSpanning As System.Windows.Forms.ImageList
    Friend WithEvents optSimulate As System.Windows.Forms.RadioButton
    Friend WithEvents sepAfterBurn As CDBurnerXP.Controls.Separator
    Friend WithEvents tblBurnOptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblCheckOptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents sepBurnMethod As CDBurnerXP.Controls.Separator
    Friend WithEvents numCopies As System.Windows.Forms.NumericUpDown

End Class
