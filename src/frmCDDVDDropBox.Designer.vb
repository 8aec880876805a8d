<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDDropBox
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
        Me.Sizebar = New CDBurnerXP.Controls.CDBSizebar
        Me.cmnuDropbox = New System.Windows.Forms.ContextMenu
        Me.cmnuDropboxPaste = New System.Windows.Forms.MenuItem
        Me.cmnuDropboxSelectDropFolder = New System.Windows.Forms.MenuItem
        Me.tmrUpdateBar = New System.Windows.Forms.Timer(Me.components)
        Me.picBkg = New System.Windows.Forms.PictureBox
        Me.m_VistaMenu = New CDBurnerXP.Controls.VistaMenu(Me.components)
        CType(Me.picBkg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Sizebar
        '
        Me.Sizebar.AddedToDiscColor = System.Drawing.Color.ForestGreen
        Me.Sizebar.AdditionalWarningText = ""
        Me.Sizebar.BackColor = System.Drawing.SystemColors.ControlText
        Me.Sizebar.BarValue = 300.0!
        Me.Sizebar.DiscType = CDBurnerXP.Controls.CDBSizebar.enmDiscType.eCD
        Me.Sizebar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sizebar.DurationArray = Nothing
        Me.Sizebar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Sizebar.Location = New System.Drawing.Point(0, 132)
        Me.Sizebar.MaxValue = 700.0!
        Me.Sizebar.MinValue = 0.0!
        Me.Sizebar.Name = "Sizebar"
        Me.Sizebar.NumberOfTracks = 0
        Me.Sizebar.OnDiscColor = System.Drawing.Color.CornflowerBlue
        Me.Sizebar.OnDiscValue = 150.0!
        Me.Sizebar.OverDiscColor = System.Drawing.Color.Firebrick
        Me.Sizebar.OverDiscValue = 600.0!
        Me.Sizebar.Size = New System.Drawing.Size(184, 20)
        Me.Sizebar.SizeBarBorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Sizebar.TabIndex = 7
        Me.Sizebar.TrackIndicatorColor = System.Drawing.Color.Yellow
        Me.Sizebar.TrackIndicatorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.TrackLinesColor = System.Drawing.Color.Yellow
        Me.Sizebar.UnitText = "MB"
        Me.Sizebar.UseWarning = False
        Me.Sizebar.ValueTextFont = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.ValueTextFontColor = System.Drawing.Color.Gold
        Me.Sizebar.WarningText = "Data exceeds the size of the media"
        Me.Sizebar.WarningTextFont = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sizebar.WarningTextFontColor = System.Drawing.Color.Yellow
        '
        'cmnuDropbox
        '
        Me.cmnuDropbox.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDropboxPaste, Me.cmnuDropboxSelectDropFolder})
        '
        'cmnuDropboxPaste
        '
        Me.m_VistaMenu.SetImage(Me.cmnuDropboxPaste, My.Resources.Resources.Paste)
        Me.cmnuDropboxPaste.Index = 0
        Me.cmnuDropboxPaste.Text = "Paste"
        '
        'cmnuDropboxSelectDropFolder
        '
        Me.m_VistaMenu.SetImage(Me.cmnuDropboxSelectDropFolder, My.Resources.Resources.Folder)
        Me.cmnuDropboxSelectDropFolder.Index = 1
        Me.cmnuDropboxSelectDropFolder.Text = "Select folder to drop into"
        '
        'tmrUpdateBar
        '
        Me.tmrUpdateBar.Enabled = True
        Me.tmrUpdateBar.Interval = 500
        '
        'picBkg
        '
        Me.picBkg.BackColor = System.Drawing.Color.White
        Me.picBkg.ContextMenu = Me.cmnuDropbox
        Me.picBkg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picBkg.Enabled = False
        Me.picBkg.Image = My.Resources.Resources.bg
        Me.picBkg.Location = New System.Drawing.Point(0, 0)
        Me.picBkg.Name = "picBkg"
        Me.picBkg.Size = New System.Drawing.Size(184, 152)
        Me.picBkg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picBkg.TabIndex = 6
        Me.picBkg.TabStop = False
        Me.picBkg.Visible = False
        '
        'm_VistaMenu
        '
        Me.m_VistaMenu.ContainerControl = Me
        '
        'frmCDDVDDropBox
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(184, 152)
        Me.ContextMenu = Me.cmnuDropbox
        Me.Controls.Add(Me.Sizebar)
        Me.Controls.Add(Me.picBkg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmCDDVDDropBox"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CDBurnerXP"
        Me.TopMost = True
        CType(Me.picBkg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_VistaMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Sizebar As CDBurnerXP.Controls.CDBSizebar
    Friend WithEvents cmnuDropboxSelectDropFolder As System.Windows.Forms.MenuItem
    Friend WithEvents picBkg As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuDropbox As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDropboxPaste As System.Windows.Forms.MenuItem
    Friend WithEvents tmrUpdateBar As System.Windows.Forms.Timer
    Friend WithEvents m_VistaMenu As CDBurnerXP.Controls.VistaMenu
End Class
