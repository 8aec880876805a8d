<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecorderInfo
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecorderInfo))
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblRecorderInfo = New System.Windows.Forms.Label
        Me.tvwRecInfo = New CDBurnerXP.Controls.TreeViewEx
        Me.cmuCopy = New System.Windows.Forms.ContextMenu()
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.imlTVWIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cboDrive = New CDBurnerXP.Controls.DeviceSelect
        Me.m_VistaMenu = New CDBurnerXP.Controls.VistaMenu(Me.components)
        Me.mnuCopyAll = New System.Windows.Forms.MenuItem
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.RecorderInformation
        Me.picIcon.Location = New System.Drawing.Point(12, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(49, 49)
        Me.picIcon.TabIndex = 1
        Me.picIcon.TabStop = False
        '
        'lblRecorderInfo
        '
        Me.lblRecorderInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecorderInfo.AutoSize = True
        Me.lblRecorderInfo.Location = New System.Drawing.Point(67, 12)
        Me.lblRecorderInfo.Name = "lblRecorderInfo"
        Me.lblRecorderInfo.Size = New System.Drawing.Size(129, 13)
        Me.lblRecorderInfo.TabIndex = 0
        Me.lblRecorderInfo.Text = "&Currently selected device:"
        Me.lblRecorderInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tvwRecInfo
        '
        Me.tvwRecInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwRecInfo.ContextMenu = Me.cmuCopy
        Me.tvwRecInfo.ImageIndex = 0
        Me.tvwRecInfo.ImageList = Me.imlTVWIcons
        Me.tvwRecInfo.Indent = 19
        Me.tvwRecInfo.ItemHeight = 18
        Me.tvwRecInfo.Location = New System.Drawing.Point(12, 67)
        Me.tvwRecInfo.Name = "tvwRecInfo"
        Me.tvwRecInfo.SelectedImageIndex = 0
        Me.tvwRecInfo.ShowLines = False
        Me.tvwRecInfo.ShowRootLines = False
        Me.tvwRecInfo.Size = New System.Drawing.Size(394, 280)
        Me.tvwRecInfo.TabIndex = 2
        '
        'cmuCopy
        '
        Me.cmuCopy.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy, Me.mnuCopyAll})
        '
        'mnuCopy
        '
        Me.m_VistaMenu.SetImage(Me.mnuCopy, My.Resources.Resources.Copy)
        Me.mnuCopy.Index = 0
        Me.mnuCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuCopy.Text = "Copy"
        '
        'imlTVWIcons
        '
        Me.imlTVWIcons.ImageStream = CType(resources.GetObject("imlTVWIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTVWIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTVWIcons.Images.SetKeyName(0, "Drive.png")
        Me.imlTVWIcons.Images.SetKeyName(1, "SymbolInformation.png")
        Me.imlTVWIcons.Images.SetKeyName(2, "Symbol Check.png")
        Me.imlTVWIcons.Images.SetKeyName(3, "Symbol Delete.png")
        Me.imlTVWIcons.Images.SetKeyName(4, "Symbol Search.png")
        Me.imlTVWIcons.Images.SetKeyName(5, "BurnDataDiscSmall.png")
        Me.imlTVWIcons.Images.SetKeyName(6, "SettingsSmall.png")
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(331, 354)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'cboDrive
        '
        Me.cboDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDrive.FormattingEnabled = True
        Me.cboDrive.IncludeReadonly = True
        Me.cboDrive.Location = New System.Drawing.Point(70, 28)
        Me.cboDrive.Name = "cboDrive"
        Me.cboDrive.Size = New System.Drawing.Size(204, 21)
        Me.cboDrive.TabIndex = 1
        '
        'm_VistaMenu
        '
        Me.m_VistaMenu.ContainerControl = Me
        '
        'mnuCopyAll
        '
        Me.mnuCopyAll.Index = 1
        Me.mnuCopyAll.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftC
        Me.mnuCopyAll.Text = "Copy &all"
        '
        'frmRecorderInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 389)
        Me.Controls.Add(Me.cboDrive)
        Me.Controls.Add(Me.tvwRecInfo)
        Me.Controls.Add(Me.lblRecorderInfo)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.cmdClose)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(326, 323)
        Me.Name = "frmRecorderInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Device Information"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblRecorderInfo As System.Windows.Forms.Label
    Friend WithEvents tvwRecInfo As CDBurnerXP.Controls.TreeViewEx
    Friend WithEvents imlTVWIcons As System.Windows.Forms.ImageList
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmuCopy As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents cboDrive As CDBurnerXP.Controls.DeviceSelect
    Friend WithEvents m_VistaMenu As CDBurnerXP.Controls.VistaMenu
    Friend WithEvents mnuCopyAll As System.Windows.Forms.MenuItem
End Class
