<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectProject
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picProject = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.pnlChoices = New System.Windows.Forms.FlowLayoutPanel
        Me.cmdData = New System.Windows.Forms.Button
        Me.cmdAudio = New System.Windows.Forms.Button
        Me.cmdBurnIso = New System.Windows.Forms.Button
        Me.cmdCopyDisc = New System.Windows.Forms.Button
        Me.cmdCopyAudioDisc = New System.Windows.Forms.Button
        Me.cmdConvertIso = New System.Windows.Forms.Button
        Me.cmdEraseDisc = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        CType(Me.picProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChoices.SuspendLayout()
        Me.SuspendLayout()
        '
        'picProject
        '
        Me.picProject.Image = My.Resources.Resources.New_Project
        Me.picProject.Location = New System.Drawing.Point(12, 12)
        Me.picProject.Name = "picProject"
        Me.picProject.Size = New System.Drawing.Size(48, 48)
        Me.picProject.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picProject.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(70, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(290, 48)
        Me.lblTitle.Text = "What do you want to do?"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlChoices
        '
        Me.pnlChoices.Controls.Add(Me.cmdData)
        Me.pnlChoices.Controls.Add(Me.cmdAudio)
        Me.pnlChoices.Controls.Add(Me.cmdBurnIso)
        Me.pnlChoices.Controls.Add(Me.cmdCopyDisc)
        Me.pnlChoices.Controls.Add(Me.cmdCopyAudioDisc)
        Me.pnlChoices.Controls.Add(Me.cmdConvertIso)
        Me.pnlChoices.Controls.Add(Me.cmdEraseDisc)
        Me.pnlChoices.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlChoices.Location = New System.Drawing.Point(12, 70)
        Me.pnlChoices.Name = "pnlChoices"
        Me.pnlChoices.Size = New System.Drawing.Size(350, 350)
        Me.pnlChoices.TabIndex = 0
        '
        'cmdData
        '
        Me.cmdData.Image = My.Resources.Resources.BurnDataDiscMedium
        Me.cmdData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdData.Name = "cmdData"
        Me.cmdData.Tag = ProjectTypes.Data
        Me.cmdData.Size = New System.Drawing.Size(340, 44)
        Me.cmdData.TabIndex = 0
        Me.cmdData.Text = "Data Disc"
        '
        'cmdAudio
        '
        Me.cmdAudio.Image = My.Resources.Resources.BurnAudioDiscMedium
        Me.cmdAudio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAudio.Name = "cmdAudio"
        Me.cmdAudio.Tag = ProjectTypes.Audio
        Me.cmdAudio.Size = New System.Drawing.Size(340, 44)
        Me.cmdAudio.TabIndex = 1
        Me.cmdAudio.Text = "Audio Disc"
        '
        'cmdBurnIso
        '
        Me.cmdBurnIso.Image = My.Resources.Resources.BurnIsoMedium
        Me.cmdBurnIso.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBurnIso.Name = "cmdBurnIso"
        Me.cmdBurnIso.Tag = ProjectTypes.BurnIso
        Me.cmdBurnIso.Size = New System.Drawing.Size(340, 44)
        Me.cmdBurnIso.TabIndex = 2
        Me.cmdBurnIso.Text = "Burn ISO Image"
        '
        'cmdCopyDisc
        '
        Me.cmdCopyDisc.Image = My.Resources.Resources.CopyDiscMedium
        Me.cmdCopyDisc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCopyDisc.Name = "cmdCopyDisc"
        Me.cmdCopyDisc.Tag = ProjectTypes.CopyDisc
        Me.cmdCopyDisc.Size = New System.Drawing.Size(340, 44)
        Me.cmdCopyDisc.TabIndex = 3
        Me.cmdCopyDisc.Text = "Copy Disc"
        '
        'cmdCopyAudioDisc
        '
        Me.cmdCopyAudioDisc.Image = My.Resources.Resources.CopyAudioDisc
        Me.cmdCopyAudioDisc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCopyAudioDisc.Name = "cmdCopyAudioDisc"
        Me.cmdCopyAudioDisc.Tag = ProjectTypes.CopyAudioDisc
        Me.cmdCopyAudioDisc.Size = New System.Drawing.Size(340, 44)
        Me.cmdCopyAudioDisc.TabIndex = 4
        Me.cmdCopyAudioDisc.Text = "Copy Audio Disc"
        '
        'cmdConvertIso
        '
        Me.cmdConvertIso.Image = My.Resources.Resources.SaveIso
        Me.cmdConvertIso.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConvertIso.Name = "cmdConvertIso"
        Me.cmdConvertIso.Tag = ProjectTypes.ConvertIso
        Me.cmdConvertIso.Size = New System.Drawing.Size(340, 44)
        Me.cmdConvertIso.TabIndex = 5
        Me.cmdConvertIso.Text = "Convert Image to ISO"
        '
        'cmdEraseDisc
        '
        Me.cmdEraseDisc.Image = My.Resources.Resources.EraseDisc32
        Me.cmdEraseDisc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEraseDisc.Name = "cmdEraseDisc"
        Me.cmdEraseDisc.Tag = ProjectTypes.EraseDisc
        Me.cmdEraseDisc.Size = New System.Drawing.Size(340, 44)
        Me.cmdEraseDisc.TabIndex = 6
        Me.cmdEraseDisc.Text = "Erase Disc"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(12, 430)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Tag = ProjectTypes.[Exit]
        Me.cmdExit.Size = New System.Drawing.Size(100, 25)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.Text = "Exit"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(262, 430)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Tag = ProjectTypes.None
        Me.cmdCancel.Size = New System.Drawing.Size(100, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        '
        'frmSelectProject
        '
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(374, 467)
        Me.Controls.Add(Me.picProject)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlChoices)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectProject"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Project"
        CType(Me.picProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChoices.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picProject As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlChoices As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdData As System.Windows.Forms.Button
    Friend WithEvents cmdAudio As System.Windows.Forms.Button
    Friend WithEvents cmdBurnIso As System.Windows.Forms.Button
    Friend WithEvents cmdCopyDisc As System.Windows.Forms.Button
    Friend WithEvents cmdCopyAudioDisc As System.Windows.Forms.Button
    Friend WithEvents cmdConvertIso As System.Windows.Forms.Button
    Friend WithEvents cmdEraseDisc As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
