<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDImageFromFloppy
    Inherits CDBurnerXP.Forms.BaseForm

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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblSelectDrive = New System.Windows.Forms.Label
        Me.cboFloppy = New System.Windows.Forms.ComboBox
        Me.prgProgress = New System.Windows.Forms.ProgressBar
        Me.SaveImageDialog = New System.Windows.Forms.SaveFileDialog
        Me.lblImagePath = New System.Windows.Forms.Label
        Me.cmdSelectPath = New System.Windows.Forms.Button
        Me.txtImagePath = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdCreateImage = New System.Windows.Forms.Button
        Me.picRemovableDrive = New System.Windows.Forms.PictureBox
        CType(Me.picRemovableDrive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(9, 103)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(60, 13)
        Me.lblStatus.TabIndex = 10
        Me.lblStatus.Text = "Status: Idle"
        '
        'lblSelectDrive
        '
        Me.lblSelectDrive.Location = New System.Drawing.Point(9, 9)
        Me.lblSelectDrive.Name = "lblSelectDrive"
        Me.lblSelectDrive.Size = New System.Drawing.Size(216, 16)
        Me.lblSelectDrive.TabIndex = 0
        Me.lblSelectDrive.Text = "Select Removable Drive (Source):"
        Me.lblSelectDrive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFloppy
        '
        Me.cboFloppy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFloppy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFloppy.Location = New System.Drawing.Point(12, 28)
        Me.cboFloppy.Name = "cboFloppy"
        Me.cboFloppy.Size = New System.Drawing.Size(273, 21)
        Me.cboFloppy.TabIndex = 1
        '
        'prgProgress
        '
        Me.prgProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgProgress.Location = New System.Drawing.Point(12, 119)
        Me.prgProgress.Name = "prgProgress"
        Me.prgProgress.Size = New System.Drawing.Size(337, 21)
        Me.prgProgress.TabIndex = 9
        '
        'lblImagePath
        '
        Me.lblImagePath.Location = New System.Drawing.Point(9, 52)
        Me.lblImagePath.Name = "lblImagePath"
        Me.lblImagePath.Size = New System.Drawing.Size(264, 16)
        Me.lblImagePath.TabIndex = 5
        Me.lblImagePath.Text = "Select Path To The Created Image (Destination):"
        '
        'cmdSelectPath
        '
        Me.cmdSelectPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSelectPath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectPath.Location = New System.Drawing.Point(319, 71)
        Me.cmdSelectPath.Name = "cmdSelectPath"
        Me.cmdSelectPath.Size = New System.Drawing.Size(30, 21)
        Me.cmdSelectPath.TabIndex = 2
        Me.cmdSelectPath.Text = "..."
        '
        'txtImagePath
        '
        Me.txtImagePath.Location = New System.Drawing.Point(12, 71)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.ReadOnly = True
        Me.txtImagePath.Size = New System.Drawing.Size(301, 20)
        Me.txtImagePath.TabIndex = 3
        Me.txtImagePath.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(221, 147)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdCreateImage
        '
        Me.cmdCreateImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCreateImage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCreateImage.Location = New System.Drawing.Point(87, 147)
        Me.cmdCreateImage.Name = "cmdCreateImage"
        Me.cmdCreateImage.Size = New System.Drawing.Size(128, 23)
        Me.cmdCreateImage.TabIndex = 3
        Me.cmdCreateImage.Text = "Create Image"
        '
        'picRemovableDrive
        '
        Me.picRemovableDrive.Image = Global.CDBurnerXP_Pro.My.Resources.Resources.FloppyImage
        Me.picRemovableDrive.Location = New System.Drawing.Point(301, 12)
        Me.picRemovableDrive.Name = "picRemovableDrive"
        Me.picRemovableDrive.Size = New System.Drawing.Size(48, 48)
        Me.picRemovableDrive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRemovableDrive.TabIndex = 6
        Me.picRemovableDrive.TabStop = False
        '
        'frmCDDVDImageFromFloppy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 182)
        Me.Controls.Add(Me.txtImagePath)
        Me.Controls.Add(Me.cmdSelectPath)
        Me.Controls.Add(Me.lblImagePath)
        Me.Controls.Add(Me.picRemovableDrive)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.prgProgress)
        Me.Controls.Add(Me.cboFloppy)
        Me.Controls.Add(Me.lblSelectDrive)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdCreateImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCDDVDImageFromFloppy"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Boot File Image"
        CType(Me.picRemovableDrive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblSelectDrive As System.Windows.Forms.Label
    Friend WithEvents cboFloppy As System.Windows.Forms.ComboBox
    Friend WithEvents prgProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents SaveImageDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents picRemovableDrive As System.Windows.Forms.PictureBox
    Friend WithEvents lblImagePath As System.Windows.Forms.Label
    Friend WithEvents cmdSelectPath As System.Windows.Forms.Button
    Friend WithEvents txtImagePath As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdCreateImage As System.Windows.Forms.Button
End Class
