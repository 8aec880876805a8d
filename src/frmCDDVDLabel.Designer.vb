<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDLabel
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
        Me.cmdSetLabels = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblApplication = New System.Windows.Forms.Label
        Me.txtApplication = New System.Windows.Forms.TextBox
        Me.txtVolumeLabel = New System.Windows.Forms.TextBox
        Me.lblVolumeLabel = New System.Windows.Forms.Label
        Me.lblPublisher = New System.Windows.Forms.Label
        Me.txtPublisher = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdSetLabels
        '
        Me.cmdSetLabels.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetLabels.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSetLabels.Location = New System.Drawing.Point(197, 114)
        Me.cmdSetLabels.Name = "cmdSetLabels"
        Me.cmdSetLabels.Size = New System.Drawing.Size(75, 23)
        Me.cmdSetLabels.TabIndex = 26
        Me.cmdSetLabels.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(278, 114)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 27
        Me.cmdCancel.Text = "Cancel"
        '
        'lblApplication
        '
        Me.lblApplication.AutoSize = True
        Me.lblApplication.Location = New System.Drawing.Point(12, 42)
        Me.lblApplication.Name = "lblApplication"
        Me.lblApplication.Size = New System.Drawing.Size(63, 13)
        Me.lblApplication.TabIndex = 2
        Me.lblApplication.Text = "Application:"
        Me.lblApplication.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtApplication
        '
        Me.txtApplication.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtApplication.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtApplication.Location = New System.Drawing.Point(81, 39)
        Me.txtApplication.MaxLength = 128
        Me.txtApplication.Name = "txtApplication"
        Me.txtApplication.Size = New System.Drawing.Size(271, 21)
        Me.txtApplication.TabIndex = 3
        Me.txtApplication.WordWrap = False
        '
        'txtVolumeLabel
        '
        Me.txtVolumeLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVolumeLabel.Location = New System.Drawing.Point(81, 12)
        Me.txtVolumeLabel.MaxLength = 32
        Me.txtVolumeLabel.Name = "txtVolumeLabel"
        Me.txtVolumeLabel.Size = New System.Drawing.Size(271, 21)
        Me.txtVolumeLabel.TabIndex = 1
        Me.txtVolumeLabel.WordWrap = False
        '
        'lblVolumeLabel
        '
        Me.lblVolumeLabel.AutoSize = True
        Me.lblVolumeLabel.Location = New System.Drawing.Point(12, 15)
        Me.lblVolumeLabel.Name = "lblVolumeLabel"
        Me.lblVolumeLabel.Size = New System.Drawing.Size(59, 13)
        Me.lblVolumeLabel.TabIndex = 0
        Me.lblVolumeLabel.Text = "Disc name:"
        Me.lblVolumeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPublisher
        '
        Me.lblPublisher.AutoSize = True
        Me.lblPublisher.Location = New System.Drawing.Point(12, 69)
        Me.lblPublisher.Name = "lblPublisher"
        Me.lblPublisher.Size = New System.Drawing.Size(54, 13)
        Me.lblPublisher.TabIndex = 8
        Me.lblPublisher.Text = "Publisher:"
        Me.lblPublisher.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPublisher
        '
        Me.txtPublisher.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPublisher.Location = New System.Drawing.Point(81, 66)
        Me.txtPublisher.MaxLength = 128
        Me.txtPublisher.Name = "txtPublisher"
        Me.txtPublisher.Size = New System.Drawing.Size(271, 21)
        Me.txtPublisher.TabIndex = 9
        Me.txtPublisher.WordWrap = False
        '
        'frmCDDVDLabel
        '
        Me.AcceptButton = Me.cmdSetLabels
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(365, 149)
        Me.Controls.Add(Me.lblApplication)
        Me.Controls.Add(Me.txtApplication)
        Me.Controls.Add(Me.txtVolumeLabel)
        Me.Controls.Add(Me.lblVolumeLabel)
        Me.Controls.Add(Me.lblPublisher)
        Me.Controls.Add(Me.txtPublisher)
        Me.Controls.Add(Me.cmdSetLabels)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCDDVDLabel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit CD/DVD Labels"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSetLabels As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblApplication As System.Windows.Forms.Label
    Friend WithEvents txtApplication As System.Windows.Forms.TextBox
    Friend WithEvents txtVolumeLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblVolumeLabel As System.Windows.Forms.Label
    Friend WithEvents lblPublisher As System.Windows.Forms.Label
    Friend WithEvents txtPublisher As System.Windows.Forms.TextBox

End Class
