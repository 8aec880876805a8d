<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiscInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDiscInfo))
        Me.optLogical = New System.Windows.Forms.RadioButton()
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tvwDiscInfo = New System.Windows.Forms.TreeView()
        Me.cmuCopy = New System.Windows.Forms.ContextMenu()
        Me.mnuCopy = New System.Windows.Forms.MenuItem()
        Me.optPhysical = New System.Windows.Forms.RadioButton()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdRefreshDisc = New System.Windows.Forms.Button()
        Me.bgwRefresh = New System.ComponentModel.BackgroundWorker()
        Me.MediaChart = New CDBurnerXP.Controls.CDBChart()
        Me.UsedSpace = New CDBurnerXP.Controls.MyPie()
        Me.FreeSpace = New CDBurnerXP.Controls.MyPie()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.m_VistaMenu = New CDBurnerXP.Controls.VistaMenu(Me.components)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optLogical
        '
        Me.optLogical.AutoSize = True
        Me.optLogical.Checked = True
        Me.optLogical.Location = New System.Drawing.Point(68, 19)
        Me.optLogical.Name = "optLogical"
        Me.optLogical.Size = New System.Drawing.Size(139, 17)
        Me.optLogical.TabIndex = 1
        Me.optLogical.TabStop = True
        Me.optLogical.Text = "Show logical disc space"
        Me.optLogical.UseVisualStyleBackColor = True
        '
        'imlIcons
        '
        Me.imlIcons.ImageStream = CType(resources.GetObject("imlIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIcons.Images.SetKeyName(0, "CD.png")
        Me.imlIcons.Images.SetKeyName(1, "Drive.png")
        Me.imlIcons.Images.SetKeyName(2, "Symbol Information.png")
        Me.imlIcons.Images.SetKeyName(3, "Symbol Check.png")
        Me.imlIcons.Images.SetKeyName(4, "Symbol Error.png")
        Me.imlIcons.Images.SetKeyName(5, "CD Add.png")
        Me.imlIcons.Images.SetKeyName(6, "Document Edit.png")
        '
        'tvwDiscInfo
        '
        Me.tvwDiscInfo.ContextMenu = Me.cmuCopy
        Me.tvwDiscInfo.ImageIndex = 0
        Me.tvwDiscInfo.ImageList = Me.imlIcons
        Me.tvwDiscInfo.Indent = 19
        Me.tvwDiscInfo.ItemHeight = 18
        Me.tvwDiscInfo.Location = New System.Drawing.Point(12, 68)
        Me.tvwDiscInfo.Name = "tvwDiscInfo"
        Me.tvwDiscInfo.SelectedImageIndex = 0
        Me.tvwDiscInfo.ShowRootLines = False
        Me.tvwDiscInfo.Size = New System.Drawing.Size(347, 214)
        Me.tvwDiscInfo.TabIndex = 3
        Me.tvwDiscInfo.TabStop = False
        '
        'cmuCopy
        '
        Me.cmuCopy.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy})
        '
        'mnuCopy
        '
        Me.m_VistaMenu.SetImage(Me.mnuCopy, My.Resources.Resources.Copy)
        Me.mnuCopy.Index = 0
        Me.mnuCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuCopy.Text = "Copy"
        '
        'optPhysical
        '
        Me.optPhysical.AutoSize = True
        Me.optPhysical.Location = New System.Drawing.Point(68, 42)
        Me.optPhysical.Name = "optPhysical"
        Me.optPhysical.Size = New System.Drawing.Size(147, 17)
        Me.optPhysical.TabIndex = 2
        Me.optPhysical.Text = "Show physical disc space"
        Me.optPhysical.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(547, 288)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        '
        'cmdRefreshDisc
        '
        Me.cmdRefreshDisc.Location = New System.Drawing.Point(12, 288)
        Me.cmdRefreshDisc.Name = "cmdRefreshDisc"
        Me.cmdRefreshDisc.Size = New System.Drawing.Size(123, 23)
        Me.cmdRefreshDisc.TabIndex = 4
        Me.cmdRefreshDisc.Text = "Refresh disc"
        Me.cmdRefreshDisc.UseVisualStyleBackColor = True
        '
        'MediaChart
        '
        Me.MediaChart.AlphaValue = 150
        Me.MediaChart.ChartTitle = "Me"
        Me.MediaChart.ChartTitleColor = System.Drawing.Color.Black
        Me.MediaChart.ChartTitleColorAlpha = 230
        Me.MediaChart.ChartTitleFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.MediaChart.Location = New System.Drawing.Point(365, 20)
        Me.MediaChart.MaxValue = 100
        Me.MediaChart.Name = "MediaChart"
        Me.MediaChart.PanelBackColor = System.Drawing.SystemColors.ButtonFace
        Me.MediaChart.PanelBackColorAlpha = 200
        Me.MediaChart.PanelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.MediaChart.PanelFontColor = System.Drawing.Color.Black
        Me.MediaChart.PanelFontColorAlpha = 200
        Me.MediaChart.Pies.Add(Me.UsedSpace)
        Me.MediaChart.Pies.Add(Me.FreeSpace)
        Me.MediaChart.SeparatorColor = System.Drawing.Color.Black
        Me.MediaChart.SeparatorThickness = 1
        Me.MediaChart.Size = New System.Drawing.Size(262, 262)
        Me.MediaChart.TabIndex = 11
        Me.MediaChart.TabStop = False
        Me.MediaChart.UnitText = "MB"
        Me.MediaChart.UsePieSeparators = True
        '
        'UsedSpace
        '
        Me.UsedSpace.PieColor = System.Drawing.Color.RoyalBlue
        Me.UsedSpace.PieText = "Used Space {0}Mb"
        Me.UsedSpace.PieValue = 0.0R
        '
        'FreeSpace
        '
        Me.FreeSpace.PieColor = System.Drawing.Color.DarkViolet
        Me.FreeSpace.PieText = "Free Space {0}Mb"
        Me.FreeSpace.PieValue = 0.0R
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.DiscInformation
        Me.picIcon.Location = New System.Drawing.Point(12, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(50, 50)
        Me.picIcon.TabIndex = 9
        Me.picIcon.TabStop = False
        '
        'm_VistaMenu
        '
        Me.m_VistaMenu.ContainerControl = Me
        '
        'frmDiscInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 323)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.cmdRefreshDisc)
        Me.Controls.Add(Me.optPhysical)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.MediaChart)
        Me.Controls.Add(Me.optLogical)
        Me.Controls.Add(Me.tvwDiscInfo)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDiscInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Disc Information"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optLogical As System.Windows.Forms.RadioButton
    Friend WithEvents FreeSpace As CDBurnerXP.Controls.MyPie
    Friend WithEvents UsedSpace As CDBurnerXP.Controls.MyPie
    Friend WithEvents imlIcons As System.Windows.Forms.ImageList
    Friend WithEvents tvwDiscInfo As System.Windows.Forms.TreeView
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents optPhysical As System.Windows.Forms.RadioButton
    Friend WithEvents MediaChart As CDBurnerXP.Controls.CDBChart
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmuCopy As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents cmdRefreshDisc As System.Windows.Forms.Button
    Friend WithEvents bgwRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents m_VistaMenu As CDBurnerXP.Controls.VistaMenu
End Class
