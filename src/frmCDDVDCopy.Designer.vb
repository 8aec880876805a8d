<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDCopy
    Inherits CDBurnerXP.Forms.BurningBaseForm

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
        Me.lblSource = New System.Windows.Forms.Label
        Me.cboSource = New CDBurnerXP.Controls.DeviceSelect
        Me.lblTargetDevice = New System.Windows.Forms.Label
        Me.cdbBS = New CDBurnerXP.Controls.DeviceAndSpeedSelect
        Me.tblSourceAndTarget = New System.Windows.Forms.TableLayoutPanel
        Me.sepSettings = New CDBurnerXP.Controls.Separator
        Me.tblOptions = New System.Windows.Forms.TableLayoutPanel
        Me.chkVerify = New System.Windows.Forms.CheckBox
        Me.chkEject = New System.Windows.Forms.CheckBox
        Me.tabBurnTabs.SuspendLayout()
        Me.tabBurnOptions.SuspendLayout()
        Me.tabBurnProgress.SuspendLayout()
        Me.tblSourceAndTarget.SuspendLayout()
        Me.tblOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabBurnTabs
        '
        Me.tabBurnTabs.Size = New System.Drawing.Size(473, 254)
        Me.tabBurnTabs.TabIndex = 0
        '
        'tabBurnOptions
        '
        Me.tabBurnOptions.Controls.Add(Me.tblOptions)
        Me.tabBurnOptions.Controls.Add(Me.sepSettings)
        Me.tabBurnOptions.Controls.Add(Me.tblSourceAndTarget)
        Me.tabBurnOptions.Size = New System.Drawing.Size(465, 228)
        '
        'tabBurnProgress
        '
        Me.tabBurnProgress.Size = New System.Drawing.Size(465, 228)
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(409, 272)
        Me.cmdCancel.TabIndex = 2
        '
        'cmdStartBurn
        '
        Me.cmdStartBurn.Location = New System.Drawing.Point(282, 272)
        Me.cmdStartBurn.TabIndex = 1
        '
        'lvwStatus
        '
        Me.lvwStatus.Size = New System.Drawing.Size(458, 156)
        '
        'lblStatus
        '
        Me.lblStatus.Size = New System.Drawing.Size(420, 16)
        '
        'prgProgress
        '
        Me.prgProgress.Size = New System.Drawing.Size(459, 21)
        '
        'lblSource
        '
        Me.lblSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSource.AutoSize = True
        Me.lblSource.Location = New System.Drawing.Point(0, 0)
        Me.lblSource.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(76, 30)
        Me.lblSource.TabIndex = 0
        Me.lblSource.Text = "&Source device:"
        Me.lblSource.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSource
        '
        Me.cboSource.IncludeReadonly = True
        Me.cboSource.Location = New System.Drawing.Point(82, 4)
        Me.cboSource.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(200, 21)
        Me.cboSource.TabIndex = 1
        '
        'lblTargetDevice
        '
        Me.lblTargetDevice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTargetDevice.AutoSize = True
        Me.lblTargetDevice.Location = New System.Drawing.Point(0, 30)
        Me.lblTargetDevice.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblTargetDevice.Name = "lblTargetDevice"
        Me.lblTargetDevice.Size = New System.Drawing.Size(76, 36)
        Me.lblTargetDevice.TabIndex = 2
        Me.lblTargetDevice.Text = "&Target device:"
        Me.lblTargetDevice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cdbBS
        '
        Me.cdbBS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cdbBS.AutoSize = True
        Me.cdbBS.BurnSpeedLabel = ""
        Me.cdbBS.Location = New System.Drawing.Point(79, 33)
        Me.cdbBS.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.cdbBS.Name = "cdbBS"
        Me.cdbBS.ShowText = False
        Me.cdbBS.Size = New System.Drawing.Size(379, 30)
        Me.cdbBS.TabIndex = 3
        '
        'tblSourceAndTarget
        '
        Me.tblSourceAndTarget.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSourceAndTarget.ColumnCount = 2
        Me.tblSourceAndTarget.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblSourceAndTarget.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSourceAndTarget.Controls.Add(Me.lblSource, 0, 0)
        Me.tblSourceAndTarget.Controls.Add(Me.cboSource, 1, 0)
        Me.tblSourceAndTarget.Controls.Add(Me.lblTargetDevice, 0, 1)
        Me.tblSourceAndTarget.Controls.Add(Me.cdbBS, 1, 1)
        Me.tblSourceAndTarget.Location = New System.Drawing.Point(4, 10)
        Me.tblSourceAndTarget.Margin = New System.Windows.Forms.Padding(0)
        Me.tblSourceAndTarget.Name = "tblSourceAndTarget"
        Me.tblSourceAndTarget.RowCount = 2
        Me.tblSourceAndTarget.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSourceAndTarget.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblSourceAndTarget.Size = New System.Drawing.Size(461, 66)
        Me.tblSourceAndTarget.TabIndex = 0
        '
        'sepSettings
        '
        Me.sepSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepSettings.Location = New System.Drawing.Point(4, 90)
        Me.sepSettings.Name = "sepSettings"
        Me.sepSettings.Size = New System.Drawing.Size(456, 23)
        Me.sepSettings.TabIndex = 1
        Me.sepSettings.Text = "Copy Options"
        '
        'tblOptions
        '
        Me.tblOptions.ColumnCount = 1
        Me.tblOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblOptions.Controls.Add(Me.chkVerify, 0, 0)
        Me.tblOptions.Controls.Add(Me.chkEject, 0, 1)
        Me.tblOptions.Location = New System.Drawing.Point(5, 116)
        Me.tblOptions.Name = "tblOptions"
        Me.tblOptions.RowCount = 2
        Me.tblOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOptions.Size = New System.Drawing.Size(454, 52)
        Me.tblOptions.TabIndex = 2
        '
        'chkVerify
        '
        Me.chkVerify.AutoSize = True
        Me.chkVerify.Location = New System.Drawing.Point(3, 3)
        Me.chkVerify.Name = "chkVerify"
        Me.chkVerify.Size = New System.Drawing.Size(128, 17)
        Me.chkVerify.TabIndex = 0
        Me.chkVerify.Text = "Verify Data After Burn"
        '
        'chkEject
        '
        Me.chkEject.AutoSize = True
        Me.chkEject.Location = New System.Drawing.Point(3, 26)
        Me.chkEject.Name = "chkEject"
        Me.chkEject.Size = New System.Drawing.Size(124, 17)
        Me.chkEject.TabIndex = 1
        Me.chkEject.Text = "Eject Disc After Burn"
        '
        'frmCDDVDCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 307)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCDDVDCopy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copy Disc"
        Me.Controls.SetChildIndex(Me.cmdStartBurn, 0)
        Me.Controls.SetChildIndex(Me.cmdCancel, 0)
        Me.Controls.SetChildIndex(Me.tabBurnTabs, 0)
        Me.tabBurnTabs.ResumeLayout(False)
        Me.tabBurnOptions.ResumeLayout(False)
        Me.tabBurnProgress.ResumeLayout(False)
        Me.tblSourceAndTarget.ResumeLayout(False)
        Me.tblSourceAndTarget.PerformLayout()
        Me.tblOptions.ResumeLayout(False)
        Me.tblOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents cboSource As CDBurnerXP.Controls.DeviceSelect
    Friend WithEvents lblTargetDevice As System.Windows.Forms.Label
    Friend WithEvents cdbBS As CDBurnerXP.Controls.DeviceAndSpeedSelect
    Friend WithEvents tblSourceAndTarget As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents sepSettings As CDBurnerXP.Controls.Separator
    Friend WithEvents tblOptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkVerify As System.Windows.Forms.CheckBox
    Friend WithEvents chkEject As System.Windows.Forms.CheckBox
End Class
