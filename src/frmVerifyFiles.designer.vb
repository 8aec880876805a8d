<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerifyFiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerifyFiles))
        Me.colFile = New System.Windows.Forms.ColumnHeader
        Me.colDetails = New System.Windows.Forms.ColumnHeader
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblText = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lvwBusyFiles = New System.Windows.Forms.ListView
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colFile
        '
        Me.colFile.Text = "File"
        Me.colFile.Width = 234
        '
        'colDetails
        '
        Me.colDetails.Text = "Details"
        Me.colDetails.Width = 272
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(466, 304)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "Close"
        '
        'lblText
        '
        Me.lblText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblText.Location = New System.Drawing.Point(66, 12)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(475, 48)
        Me.lblText.TabIndex = 10
        Me.lblText.Text = "Some files failed verification. See list for details."
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.FileReport
        Me.picIcon.Location = New System.Drawing.Point(12, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(48, 48)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picIcon.TabIndex = 9
        Me.picIcon.TabStop = False
        '
        'lvwBusyFiles
        '
        Me.lvwBusyFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwBusyFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFile, Me.colDetails})
        Me.lvwBusyFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwBusyFiles.LabelWrap = False
        Me.lvwBusyFiles.Location = New System.Drawing.Point(12, 66)
        Me.lvwBusyFiles.MultiSelect = False
        Me.lvwBusyFiles.Name = "lvwBusyFiles"
        Me.lvwBusyFiles.ShowItemToolTips = True
        Me.lvwBusyFiles.Size = New System.Drawing.Size(529, 232)
        Me.lvwBusyFiles.TabIndex = 8
        Me.lvwBusyFiles.TabStop = False
        Me.lvwBusyFiles.UseCompatibleStateImageBehavior = False
        Me.lvwBusyFiles.View = System.Windows.Forms.View.Details
        '
        'frmVerifyFiles
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(553, 336)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lvwBusyFiles)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmVerifyFiles"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CDBurnerXP"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents colFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDetails As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lvwBusyFiles As System.Windows.Forms.ListView
End Class
