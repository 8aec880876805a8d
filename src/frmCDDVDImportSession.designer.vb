<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDImportSession
    Inherits CDBurnerXP.Forms.BaseForm

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDDVDImportSession))
        Me.lblValueDiscStatus = New System.Windows.Forms.Label
        Me.lblValueMediaType = New System.Windows.Forms.Label
        Me.lblMediaType = New System.Windows.Forms.Label
        Me.lblValueIsOpen = New System.Windows.Forms.Label
        Me.lblValueSessions = New System.Windows.Forms.Label
        Me.lblSessions = New System.Windows.Forms.Label
        Me.lblIsOpen = New System.Windows.Forms.Label
        Me.lblDiscStatus = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdImportSession = New System.Windows.Forms.Button
        Me.tvwSessions = New CDBurnerXP.Controls.TreeViewEx
        Me.imlSessionView = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSelect = New System.Windows.Forms.Label
        Me.sepSessionView = New CDBurnerXP.Controls.Separator
        Me.picIcon = New System.Windows.Forms.PictureBox
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblValueDiscStatus
        '
        Me.lblValueDiscStatus.AutoSize = True
        Me.lblValueDiscStatus.Location = New System.Drawing.Point(176, 12)
        Me.lblValueDiscStatus.Name = "lblValueDiscStatus"
        Me.lblValueDiscStatus.Size = New System.Drawing.Size(27, 13)
        Me.lblValueDiscStatus.TabIndex = 9
        Me.lblValueDiscStatus.Text = "N/A"
        Me.lblValueDiscStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblValueMediaType
        '
        Me.lblValueMediaType.AutoSize = True
        Me.lblValueMediaType.Location = New System.Drawing.Point(176, 29)
        Me.lblValueMediaType.Name = "lblValueMediaType"
        Me.lblValueMediaType.Size = New System.Drawing.Size(27, 13)
        Me.lblValueMediaType.TabIndex = 8
        Me.lblValueMediaType.Text = "N/A"
        Me.lblValueMediaType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMediaType
        '
        Me.lblMediaType.Location = New System.Drawing.Point(30, 29)
        Me.lblMediaType.Name = "lblMediaType"
        Me.lblMediaType.Size = New System.Drawing.Size(140, 13)
        Me.lblMediaType.TabIndex = 14
        Me.lblMediaType.Text = "Media Type:"
        Me.lblMediaType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValueIsOpen
        '
        Me.lblValueIsOpen.AutoSize = True
        Me.lblValueIsOpen.Location = New System.Drawing.Point(428, 29)
        Me.lblValueIsOpen.Name = "lblValueIsOpen"
        Me.lblValueIsOpen.Size = New System.Drawing.Size(27, 13)
        Me.lblValueIsOpen.TabIndex = 12
        Me.lblValueIsOpen.Text = "N/A"
        Me.lblValueIsOpen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblValueSessions
        '
        Me.lblValueSessions.AutoSize = True
        Me.lblValueSessions.Location = New System.Drawing.Point(428, 12)
        Me.lblValueSessions.Name = "lblValueSessions"
        Me.lblValueSessions.Size = New System.Drawing.Size(27, 13)
        Me.lblValueSessions.TabIndex = 16
        Me.lblValueSessions.Text = "N/A"
        Me.lblValueSessions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSessions
        '
        Me.lblSessions.Location = New System.Drawing.Point(262, 12)
        Me.lblSessions.Name = "lblSessions"
        Me.lblSessions.Size = New System.Drawing.Size(160, 13)
        Me.lblSessions.TabIndex = 15
        Me.lblSessions.Text = "Number of Session:"
        Me.lblSessions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIsOpen
        '
        Me.lblIsOpen.Location = New System.Drawing.Point(282, 29)
        Me.lblIsOpen.Name = "lblIsOpen"
        Me.lblIsOpen.Size = New System.Drawing.Size(140, 13)
        Me.lblIsOpen.TabIndex = 11
        Me.lblIsOpen.Text = "Open:"
        Me.lblIsOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDiscStatus
        '
        Me.lblDiscStatus.Location = New System.Drawing.Point(30, 12)
        Me.lblDiscStatus.Name = "lblDiscStatus"
        Me.lblDiscStatus.Size = New System.Drawing.Size(140, 13)
        Me.lblDiscStatus.TabIndex = 7
        Me.lblDiscStatus.Text = "Disc Status:"
        Me.lblDiscStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(440, 247)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdImportSession
        '
        Me.cmdImportSession.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImportSession.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdImportSession.Enabled = False
        Me.cmdImportSession.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdImportSession.Location = New System.Drawing.Point(303, 247)
        Me.cmdImportSession.Name = "cmdImportSession"
        Me.cmdImportSession.Size = New System.Drawing.Size(131, 23)
        Me.cmdImportSession.TabIndex = 1
        Me.cmdImportSession.Text = "Import Session"
        '
        'tvwSessions
        '
        Me.tvwSessions.ImageIndex = 0
        Me.tvwSessions.ImageList = Me.imlSessionView
        Me.tvwSessions.ItemHeight = 18
        Me.tvwSessions.Location = New System.Drawing.Point(18, 104)
        Me.tvwSessions.Name = "tvwSessions"
        Me.tvwSessions.SelectedImageIndex = 0
        Me.tvwSessions.ShowRootLines = False
        Me.tvwSessions.Size = New System.Drawing.Size(497, 133)
        Me.tvwSessions.TabIndex = 0
        '
        'imlSessionView
        '
        Me.imlSessionView.ImageStream = CType(resources.GetObject("imlSessionView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlSessionView.TransparentColor = System.Drawing.Color.Transparent
        Me.imlSessionView.Images.SetKeyName(0, "CD.png")
        Me.imlSessionView.Images.SetKeyName(1, "CD Add.png")
        Me.imlSessionView.Images.SetKeyName(2, "Document Edit.png")
        Me.imlSessionView.Images.SetKeyName(3, "CD Error.png")
        Me.imlSessionView.Images.SetKeyName(4, "CD Help.png")
        '
        'lblSelect
        '
        Me.lblSelect.AutoSize = True
        Me.lblSelect.Location = New System.Drawing.Point(15, 88)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(293, 13)
        Me.lblSelect.TabIndex = 1
        Me.lblSelect.Text = "Selact a track or session to continue with multisession writing"
        '
        'sepSessionView
        '
        Me.sepSessionView.Location = New System.Drawing.Point(12, 65)
        Me.sepSessionView.Name = "sepSessionView"
        Me.sepSessionView.Size = New System.Drawing.Size(503, 23)
        Me.sepSessionView.TabIndex = 36
        Me.sepSessionView.Text = "Disc Content"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.ImportSession
        Me.picIcon.Location = New System.Drawing.Point(12, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(50, 50)
        Me.picIcon.TabIndex = 18
        Me.picIcon.TabStop = False
        '
        'frmCDDVDImportSession
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(527, 282)
        Me.Controls.Add(Me.tvwSessions)
        Me.Controls.Add(Me.sepSessionView)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblValueDiscStatus)
        Me.Controls.Add(Me.lblValueMediaType)
        Me.Controls.Add(Me.lblMediaType)
        Me.Controls.Add(Me.lblValueIsOpen)
        Me.Controls.Add(Me.lblValueSessions)
        Me.Controls.Add(Me.lblSessions)
        Me.Controls.Add(Me.lblIsOpen)
        Me.Controls.Add(Me.lblDiscStatus)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdImportSession)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCDDVDImportSession"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Session"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblValueDiscStatus As System.Windows.Forms.Label
    Friend WithEvents lblValueMediaType As System.Windows.Forms.Label
    Friend WithEvents lblMediaType As System.Windows.Forms.Label
    Friend WithEvents lblValueIsOpen As System.Windows.Forms.Label
    Friend WithEvents lblValueSessions As System.Windows.Forms.Label
    Friend WithEvents lblSessions As System.Windows.Forms.Label
    Friend WithEvents lblIsOpen As System.Windows.Forms.Label
    Friend WithEvents lblDiscStatus As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdImportSession As System.Windows.Forms.Button
    Friend WithEvents tvwSessions As CDBurnerXP.Controls.TreeViewEx
    Friend WithEvents imlSessionView As System.Windows.Forms.ImageList
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents sepSessionView As CDBurnerXP.Controls.Separator
End Class
