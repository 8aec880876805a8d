<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportDrive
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
        Me.lblDrive = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.cbDevice = New CDBurnerXP.Controls.DeviceSelect
        Me.lblBusType = New System.Windows.Forms.Label
        Me.cboBus = New System.Windows.Forms.ComboBox
        Me.lblReport = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdReport = New System.Windows.Forms.Button
        Me.bgwSendDrive = New System.ComponentModel.BackgroundWorker
        Me.lnkPrivacy = New CDBurnerXP.Controls.WebLink
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDrive
        '
        Me.lblDrive.AutoSize = True
        Me.lblDrive.Location = New System.Drawing.Point(9, 72)
        Me.lblDrive.Name = "lblDrive"
        Me.lblDrive.Size = New System.Drawing.Size(108, 13)
        Me.lblDrive.TabIndex = 0
        Me.lblDrive.Text = "Select drive to report:"
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.SubmitDrive
        Me.picIcon.Location = New System.Drawing.Point(12, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(48, 48)
        Me.picIcon.TabIndex = 13
        Me.picIcon.TabStop = False
        '
        'cbDevice
        '
        Me.cbDevice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDevice.FormattingEnabled = True
        Me.cbDevice.IncludeReadonly = False
        Me.cbDevice.Location = New System.Drawing.Point(12, 88)
        Me.cbDevice.Name = "cbDevice"
        Me.cbDevice.Size = New System.Drawing.Size(335, 21)
        Me.cbDevice.TabIndex = 2
        '
        'lblBusType
        '
        Me.lblBusType.AutoSize = True
        Me.lblBusType.Location = New System.Drawing.Point(9, 115)
        Me.lblBusType.Name = "lblBusType"
        Me.lblBusType.Size = New System.Drawing.Size(83, 13)
        Me.lblBusType.TabIndex = 3
        Me.lblBusType.Text = "Select bus type:"
        '
        'cboBus
        '
        Me.cboBus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBus.Items.AddRange(New Object() {"internal (IDE/EIDE/SATA)", "Firewire", "USB", "SCSI"})
        Me.cboBus.Location = New System.Drawing.Point(12, 131)
        Me.cboBus.Name = "cboBus"
        Me.cboBus.Size = New System.Drawing.Size(335, 21)
        Me.cboBus.TabIndex = 4
        '
        'lblReport
        '
        Me.lblReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReport.Location = New System.Drawing.Point(66, 12)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(282, 48)
        Me.lblReport.TabIndex = 12
        Me.lblReport.Text = "By reporting your drive as working with CDBurnerXP you will help other users to f" & _
            "ind if it will work for them."
        Me.lblReport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(273, 165)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Cancel"
        '
        'cmdReport
        '
        Me.cmdReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdReport.Location = New System.Drawing.Point(139, 165)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(128, 23)
        Me.cmdReport.TabIndex = 5
        Me.cmdReport.Text = "Report drive"
        '
        'lnkPrivacy
        '
        Me.lnkPrivacy.AutoSize = True
        Me.lnkPrivacy.Location = New System.Drawing.Point(9, 170)
        Me.lnkPrivacy.Name = "lnkPrivacy"
        Me.lnkPrivacy.Size = New System.Drawing.Size(73, 13)
        Me.lnkPrivacy.TabIndex = 14
        Me.lnkPrivacy.TabStop = True
        Me.lnkPrivacy.Text = "Privacy Policy"
        Me.lnkPrivacy.Url = "http://drivereports.example/help/policies/privacy"
        '
        'frmReportDrive
        '
        Me.AcceptButton = Me.cmdReport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(360, 196)
        Me.Controls.Add(Me.lnkPrivacy)
        Me.Controls.Add(Me.cbDevice)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblDrive)
        Me.Controls.Add(Me.lblBusType)
        Me.Controls.Add(Me.cboBus)
        Me.Controls.Add(Me.lblReport)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportDrive"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report working drive"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDrive As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblBusType As System.Windows.Forms.Label
    Friend WithEvents cboBus As System.Windows.Forms.ComboBox
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdReport As System.Windows.Forms.Button
    Friend WithEvents bgwSendDrive As System.ComponentModel.BackgroundWorker
    Friend WithEvents cbDevice As CDBurnerXP.Controls.DeviceSelect
    Friend WithEvents lnkPrivacy As CDBurnerXP.Controls.WebLink
End Class
