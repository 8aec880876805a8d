<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDConvertISO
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

    ''NOTE: The following procedure is required by the Windows Form Designer
    ''It can be modified using the Windows Form Designer.  
    ''Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtISOPath = New System.Windows.Forms.TextBox
        Me.lblISODirectory = New System.Windows.Forms.Label
        Me.cmdSelectImagePath = New System.Windows.Forms.Button
        Me.txtImageFile = New System.Windows.Forms.TextBox
        Me.prgISOConversion = New System.Windows.Forms.ProgressBar
        Me.lblImagePath = New System.Windows.Forms.Label
        Me.OpenImageDialog = New System.Windows.Forms.OpenFileDialog
        Me.cmdConvertToISO = New System.Windows.Forms.Button
        Me.cmdSelectISOFolder = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SaveImageDialog = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 97)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(60, 13)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "Status: Idle"
        '
        'txtISOPath
        '
        Me.txtISOPath.Location = New System.Drawing.Point(15, 64)
        Me.txtISOPath.Name = "txtISOPath"
        Me.txtISOPath.ReadOnly = True
        Me.txtISOPath.Size = New System.Drawing.Size(452, 20)
        Me.txtISOPath.TabIndex = 4
        Me.txtISOPath.TabStop = False
        Me.txtISOPath.WordWrap = False
        '
        'lblISODirectory
        '
        Me.lblISODirectory.AutoSize = True
        Me.lblISODirectory.Location = New System.Drawing.Point(12, 48)
        Me.lblISODirectory.Name = "lblISODirectory"
        Me.lblISODirectory.Size = New System.Drawing.Size(96, 13)
        Me.lblISODirectory.TabIndex = 3
        Me.lblISODirectory.Text = "Path to ISO image:"
        '
        'cmdSelectImagePath
        '
        Me.cmdSelectImagePath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSelectImagePath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectImagePath.Location = New System.Drawing.Point(473, 24)
        Me.cmdSelectImagePath.Name = "cmdSelectImagePath"
        Me.cmdSelectImagePath.Size = New System.Drawing.Size(35, 21)
        Me.cmdSelectImagePath.TabIndex = 2
        Me.cmdSelectImagePath.Text = "..."
        '
        'txtImageFile
        '
        Me.txtImageFile.Location = New System.Drawing.Point(15, 25)
        Me.txtImageFile.Name = "txtImageFile"
        Me.txtImageFile.ReadOnly = True
        Me.txtImageFile.Size = New System.Drawing.Size(452, 20)
        Me.txtImageFile.TabIndex = 1
        Me.txtImageFile.TabStop = False
        Me.txtImageFile.WordWrap = False
        '
        'prgISOConversion
        '
        Me.prgISOConversion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.prgISOConversion.Location = New System.Drawing.Point(15, 113)
        Me.prgISOConversion.Name = "prgISOConversion"
        Me.prgISOConversion.Size = New System.Drawing.Size(491, 21)
        Me.prgISOConversion.Step = 1
        Me.prgISOConversion.TabIndex = 7
        '
        'lblImagePath
        '
        Me.lblImagePath.AutoSize = True
        Me.lblImagePath.Location = New System.Drawing.Point(12, 9)
        Me.lblImagePath.Name = "lblImagePath"
        Me.lblImagePath.Size = New System.Drawing.Size(153, 13)
        Me.lblImagePath.TabIndex = 0
        Me.lblImagePath.Text = "Path to image to be converted:"
        '
        'cmdConvertToISO
        '
        Me.cmdConvertToISO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConvertToISO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdConvertToISO.Location = New System.Drawing.Point(299, 148)
        Me.cmdConvertToISO.Name = "cmdConvertToISO"
        Me.cmdConvertToISO.Size = New System.Drawing.Size(128, 23)
        Me.cmdConvertToISO.TabIndex = 8
        Me.cmdConvertToISO.Text = "Convert To ISO"
        '
        'cmdSelectISOFolder
        '
        Me.cmdSelectISOFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSelectISOFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectISOFolder.Location = New System.Drawing.Point(473, 63)
        Me.cmdSelectISOFolder.Name = "cmdSelectISOFolder"
        Me.cmdSelectISOFolder.Size = New System.Drawing.Size(35, 21)
        Me.cmdSelectISOFolder.TabIndex = 5
        Me.cmdSelectISOFolder.Text = "..."
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(433, 148)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Cancel"
        '
        'frmCDDVDConvertISO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 183)
        Me.Controls.Add(Me.cmdSelectISOFolder)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtISOPath)
        Me.Controls.Add(Me.lblISODirectory)
        Me.Controls.Add(Me.prgISOConversion)
        Me.Controls.Add(Me.cmdSelectImagePath)
        Me.Controls.Add(Me.cmdConvertToISO)
        Me.Controls.Add(Me.txtImageFile)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblImagePath)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCDDVDConvertISO"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Convert image to ISO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtISOPath As System.Windows.Forms.TextBox
    Friend WithEvents lblISODirectory As System.Windows.Forms.Label
    Friend WithEvents cmdSelectImagePath As System.Windows.Forms.Button
    Friend WithEvents txtImageFile As System.Windows.Forms.TextBox
    Friend WithEvents prgISOConversion As System.Windows.Forms.ProgressBar
    Friend WithEvents lblImagePath As System.Windows.Forms.Label
    Friend WithEvents OpenImageDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdConvertToISO As System.Windows.Forms.Button
    Friend WithEvents cmdSelectISOFolder As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents SaveImageDialog As System.Windows.Forms.SaveFileDialog

End Class
