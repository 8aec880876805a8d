<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEraseDisc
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
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdEraseDisc = New System.Windows.Forms.Button()
        Me.prgAction = New CDBurnerXP.Controls.MarqueeProgressBar()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.lblEraseMethod = New System.Windows.Forms.Label()
        Me.chkEjectDisc = New System.Windows.Forms.CheckBox()
        Me.cboEraseMethod = New System.Windows.Forms.ComboBox()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.tmrClose = New System.Windows.Forms.Timer(Me.components)
        Me.tblEraseOption = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cboDrive = New CDBurnerXP.Controls.DeviceSelect()
        Me.lblDevice = New System.Windows.Forms.Label()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblEraseOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(420, 180)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdEraseDisc
        '
        Me.cmdEraseDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEraseDisc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdEraseDisc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEraseDisc.Location = New System.Drawing.Point(286, 180)
        Me.cmdEraseDisc.Name = "cmdEraseDisc"
        Me.cmdEraseDisc.Size = New System.Drawing.Size(128, 23)
        Me.cmdEraseDisc.TabIndex = 5
        Me.cmdEraseDisc.Text = "Erase Disc"
        '
        'prgAction
        '
        Me.prgAction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgAction.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.prgAction.Location = New System.Drawing.Point(12, 153)
        Me.prgAction.MarqueeAnimationSpeed = 40
        Me.prgAction.Name = "prgAction"
        Me.prgAction.Size = New System.Drawing.Size(483, 21)
        Me.prgAction.TabIndex = 1
        '
        'lblWarning
        '
        Me.lblWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblWarning.Location = New System.Drawing.Point(66, 12)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(429, 31)
        Me.lblWarning.TabIndex = 7
        Me.lblWarning.Text = "WARNING !!! All the data on the CD/DVD -RW in the current selected recorder will " & _
            "be lost..."
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEraseMethod
        '
        Me.lblEraseMethod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEraseMethod.AutoSize = True
        Me.tblEraseOption.SetColumnSpan(Me.lblEraseMethod, 2)
        Me.lblEraseMethod.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEraseMethod.Location = New System.Drawing.Point(0, 27)
        Me.lblEraseMethod.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEraseMethod.Name = "lblEraseMethod"
        Me.lblEraseMethod.Size = New System.Drawing.Size(106, 27)
        Me.lblEraseMethod.TabIndex = 2
        Me.lblEraseMethod.Text = "Select Erase Method"
        Me.lblEraseMethod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEjectDisc
        '
        Me.chkEjectDisc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkEjectDisc.AutoSize = True
        Me.chkEjectDisc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEjectDisc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkEjectDisc.Location = New System.Drawing.Point(319, 30)
        Me.chkEjectDisc.Name = "chkEjectDisc"
        Me.chkEjectDisc.Size = New System.Drawing.Size(131, 21)
        Me.chkEjectDisc.TabIndex = 4
        Me.chkEjectDisc.Text = "Eject disc after erase"
        '
        'cboEraseMethod
        '
        Me.cboEraseMethod.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEraseMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEraseMethod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEraseMethod.ItemHeight = 13
        Me.cboEraseMethod.Location = New System.Drawing.Point(109, 30)
        Me.cboEraseMethod.Name = "cboEraseMethod"
        Me.cboEraseMethod.Size = New System.Drawing.Size(204, 21)
        Me.cboEraseMethod.TabIndex = 3
        '
        'picIcon
        '
        Me.picIcon.Image = My.Resources.Resources.EraseDisc
        Me.picIcon.Location = New System.Drawing.Point(9, 12)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(48, 48)
        Me.picIcon.TabIndex = 3
        Me.picIcon.TabStop = False
        '
        'tmrClose
        '
        Me.tmrClose.Interval = 200
        '
        'tblEraseOption
        '
        Me.tblEraseOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblEraseOption.AutoSize = True
        Me.tblEraseOption.ColumnCount = 4
        Me.tblEraseOption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.tblEraseOption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblEraseOption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblEraseOption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblEraseOption.Controls.Add(Me.lblInfo, 0, 2)
        Me.tblEraseOption.Controls.Add(Me.cboDrive, 2, 0)
        Me.tblEraseOption.Controls.Add(Me.lblDevice, 1, 0)
        Me.tblEraseOption.Controls.Add(Me.chkEjectDisc, 3, 1)
        Me.tblEraseOption.Controls.Add(Me.cboEraseMethod, 2, 1)
        Me.tblEraseOption.Controls.Add(Me.lblEraseMethod, 0, 1)
        Me.tblEraseOption.Location = New System.Drawing.Point(9, 46)
        Me.tblEraseOption.Name = "tblEraseOption"
        Me.tblEraseOption.RowCount = 1
        Me.tblEraseOption.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblEraseOption.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblEraseOption.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblEraseOption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblEraseOption.Size = New System.Drawing.Size(486, 103)
        Me.tblEraseOption.TabIndex = 8
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblEraseOption.SetColumnSpan(Me.lblInfo, 4)
        Me.lblInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfo.Location = New System.Drawing.Point(0, 54)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(483, 49)
        Me.lblInfo.TabIndex = 2
        Me.lblInfo.Text = "The disc will appear to be empty but data is not physically erased, only the table" & _
            " of contents will be erased. Use this option with caution if the disc contains co" & _
            "nfidential data."
        '
        'cboDrive
        '
        Me.cboDrive.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDrive.FormattingEnabled = True
        Me.cboDrive.Location = New System.Drawing.Point(109, 3)
        Me.cboDrive.Name = "cboDrive"
        Me.cboDrive.Size = New System.Drawing.Size(204, 21)
        Me.cboDrive.TabIndex = 1
        '
        'lblDevice
        '
        Me.lblDevice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDevice.AutoSize = True
        Me.lblDevice.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevice.Location = New System.Drawing.Point(62, 0)
        Me.lblDevice.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.Size = New System.Drawing.Size(44, 27)
        Me.lblDevice.TabIndex = 0
        Me.lblDevice.Text = "&Device:"
        Me.lblDevice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmEraseDisc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(507, 215)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.tblEraseOption)
        Me.Controls.Add(Me.prgAction)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdEraseDisc)
        Me.Controls.Add(Me.lblWarning)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEraseDisc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Erase Disc"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblEraseOption.ResumeLayout(False)
        Me.tblEraseOption.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdEraseDisc As System.Windows.Forms.Button
    Friend WithEvents prgAction As CDBurnerXP.Controls.MarqueeProgressBar
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents chkEjectDisc As System.Windows.Forms.CheckBox
    Friend WithEvents cboEraseMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblEraseMethod As System.Windows.Forms.Label
    Friend WithEvents tmrClose As System.Windows.Forms.Timer
    Friend WithEvents tblEraseOption As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboDrive As CDBurnerXP.Controls.DeviceSelect
    Friend WithEvents lblDevice As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
