<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDVDBurnIso
    Inherits CDBurnerXP.Forms.BurningBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            RemoveHandler cdbBS.DeviceSelect.SelectedIndexChanged, AddressOf DeviceSelect_SelectedIndexChanged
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
        Me.cmdConvertToISO = New System.Windows.Forms.Button
        Me.cmdSelectPath = New System.Windows.Forms.Button
        Me.txtISOPath = New System.Windows.Forms.TextBox
        Me.lblSelectPath = New System.Windows.Forms.Label
        Me.chkMode2XA = New System.Windows.Forms.CheckBox
        Me.OpenISODialog = New System.Windows.Forms.OpenFileDialog
        Me.chkShutdown = New System.Windows.Forms.CheckBox
        Me.sepSettings = New CDBurnerXP.Controls.Separator
        Me.chkFinalizeDisc = New System.Windows.Forms.CheckBox
        Me.chkPadding = New System.Windows.Forms.CheckBox
        Me.chkVerify = New System.Windows.Forms.CheckBox
        Me.lblBurnMethod = New System.Windows.Forms.Label
        Me.cboBurnMethod = New System.Windows.Forms.ComboBox
        Me.cdbBS = New CDBurnerXP.Controls.DeviceAndSpeedSelect
        Me.lblTargetDevice = New System.Windows.Forms.Label
        Me.tblDeviceAndMethod = New System.Windows.Forms.TableLayoutPanel
        Me.numCopies = New System.Windows.Forms.NumericUpDown
        Me.lblCopies = New System.Windows.Forms.Label
        Me.tblOptions = New System.Windows.Forms.TableLayoutPanel
        Me.chkEject = New System.Windows.Forms.CheckBox
        Me.flpISOPath = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlNumUpdown = New System.Windows.Forms.Panel
        Me.tabBurnTabs.SuspendLayout()
        Me.tabBurnOptions.SuspendLayout()
        Me.tabBurnProgress.SuspendLayout()
        Me.tblDeviceAndMethod.SuspendLayout()
        CType(Me.numCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblOptions.SuspendLayout()
        Me.flpISOPath.SuspendLayout()
        Me.pnlNumUpdown.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabBurnTabs
        '
        Me.tabBurnTabs.Size = New System.Drawing.Size(473, 254)
        Me.tabBurnTabs.TabIndex = 0
        '
        'tabBurnOptions
        '
        Me.tabBurnOptions.Controls.Add(Me.lblSelectPath)
        Me.tabBurnOptions.Controls.Add(Me.flpISOPath)
        Me.tabBurnOptions.Controls.Add(Me.tblOptions)
        Me.tabBurnOptions.Controls.Add(Me.tblDeviceAndMethod)
        Me.tabBurnOptions.Controls.Add(Me.sepSettings)
        Me.tabBurnOptions.Size = New System.Drawing.Size(465, 228)
        '
        'tabBurnProgress
        '
        Me.tabBurnProgress.Size = New System.Drawing.Size(465, 232)
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(409, 272)
        '
        'cmdStartBurn
        '
        Me.cmdStartBurn.Location = New System.Drawing.Point(282, 272)
        '
        'lvwStatus
        '
        Me.lvwStatus.Size = New System.Drawing.Size(458, 160)
        '
        'cmdConvertToISO
        '
        Me.cmdConvertToISO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConvertToISO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdConvertToISO.Location = New System.Drawing.Point(12, 272)
        Me.cmdConvertToISO.Name = "cmdConvertToISO"
        Me.cmdConvertToISO.Size = New System.Drawing.Size(152, 23)
        Me.cmdConvertToISO.TabIndex = 11
        Me.cmdConvertToISO.Text = "Convert to &ISO..."
        '
        'cmdSelectPath
        '
        Me.cmdSelectPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSelectPath.Location = New System.Drawing.Point(366, 2)
        Me.cmdSelectPath.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.cmdSelectPath.Name = "cmdSelectPath"
        Me.cmdSelectPath.Size = New System.Drawing.Size(90, 21)
        Me.cmdSelectPath.TabIndex = 1
        Me.cmdSelectPath.Text = "Bro&wse..."
        '
        'txtISOPath
        '
        Me.txtISOPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtISOPath.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtISOPath.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtISOPath.Location = New System.Drawing.Point(3, 3)
        Me.txtISOPath.Name = "txtISOPath"
        Me.txtISOPath.Size = New System.Drawing.Size(357, 20)
        Me.txtISOPath.TabIndex = 0
        Me.txtISOPath.WordWrap = False
        '
        'lblSelectPath
        '
        Me.lblSelectPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectPath.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectPath.Location = New System.Drawing.Point(3, 10)
        Me.lblSelectPath.Name = "lblSelectPath"
        Me.lblSelectPath.Size = New System.Drawing.Size(462, 13)
        Me.lblSelectPath.TabIndex = 0
        Me.lblSelectPath.Text = "Select ISO Image To Burn:"
        '
        'chkMode2XA
        '
        Me.chkMode2XA.AutoSize = True
        Me.chkMode2XA.Location = New System.Drawing.Point(3, 26)
        Me.chkMode2XA.Name = "chkMode2XA"
        Me.chkMode2XA.Size = New System.Drawing.Size(158, 17)
        Me.chkMode2XA.TabIndex = 6
        Me.chkMode2XA.Text = "Mode2XA instead of Mode1"
        '
        'chkShutdown
        '
        Me.chkShutdown.AutoSize = True
        Me.chkShutdown.Location = New System.Drawing.Point(184, 49)
        Me.chkShutdown.Margin = New System.Windows.Forms.Padding(20, 3, 3, 3)
        Me.chkShutdown.Name = "chkShutdown"
        Me.chkShutdown.Size = New System.Drawing.Size(199, 17)
        Me.chkShutdown.TabIndex = 9
        Me.chkShutdown.Text = "Shutdown computer after completion"
        Me.chkShutdown.UseVisualStyleBackColor = True
        '
        'sepSettings
        '
        Me.sepSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepSettings.Location = New System.Drawing.Point(4, 122)
        Me.sepSettings.Name = "sepSettings"
        Me.sepSettings.Size = New System.Drawing.Size(456, 23)
        Me.sepSettings.TabIndex = 4
        Me.sepSettings.Text = "Burn Options"
        '
        'chkFinalizeDisc
        '
        Me.chkFinalizeDisc.AutoSize = True
        Me.chkFinalizeDisc.Location = New System.Drawing.Point(3, 49)
        Me.chkFinalizeDisc.Name = "chkFinalizeDisc"
        Me.chkFinalizeDisc.Size = New System.Drawing.Size(85, 17)
        Me.chkFinalizeDisc.TabIndex = 8
        Me.chkFinalizeDisc.Text = "Finalize Disc"
        '
        'chkPadding
        '
        Me.chkPadding.AutoSize = True
        Me.chkPadding.Location = New System.Drawing.Point(3, 3)
        Me.chkPadding.Name = "chkPadding"
        Me.chkPadding.Size = New System.Drawing.Size(132, 17)
        Me.chkPadding.TabIndex = 4
        Me.chkPadding.Text = "DVD &high compatibility"
        '
        'chkVerify
        '
        Me.chkVerify.AutoSize = True
        Me.chkVerify.Location = New System.Drawing.Point(184, 3)
        Me.chkVerify.Margin = New System.Windows.Forms.Padding(20, 3, 3, 3)
        Me.chkVerify.Name = "chkVerify"
        Me.chkVerify.Size = New System.Drawing.Size(128, 17)
        Me.chkVerify.TabIndex = 5
        Me.chkVerify.Text = "Verify Data After Burn"
        '
        'lblBurnMethod
        '
        Me.lblBurnMethod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBurnMethod.AutoSize = True
        Me.lblBurnMethod.Location = New System.Drawing.Point(0, 40)
        Me.lblBurnMethod.Margin = New System.Windows.Forms.Padding(0, 4, 3, 0)
        Me.lblBurnMethod.Name = "lblBurnMethod"
        Me.lblBurnMethod.Size = New System.Drawing.Size(70, 22)
        Me.lblBurnMethod.TabIndex = 2
        Me.lblBurnMethod.Text = "&Burn method:"
        '
        'cboBurnMethod
        '
        Me.cboBurnMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBurnMethod.FormattingEnabled = True
        Me.cboBurnMethod.Location = New System.Drawing.Point(82, 36)
        Me.cboBurnMethod.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.cboBurnMethod.Name = "cboBurnMethod"
        Me.cboBurnMethod.Size = New System.Drawing.Size(176, 21)
        Me.cboBurnMethod.TabIndex = 3
        '
        'cdbBS
        '
        Me.cdbBS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cdbBS.AutoSize = True
        Me.cdbBS.BurnSpeedLabel = ""
        Me.tblDeviceAndMethod.SetColumnSpan(Me.cdbBS, 3)
        Me.cdbBS.Location = New System.Drawing.Point(79, 3)
        Me.cdbBS.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.cdbBS.Name = "cdbBS"
        Me.cdbBS.ShowText = False
        Me.cdbBS.Size = New System.Drawing.Size(379, 30)
        Me.cdbBS.TabIndex = 1
        '
        'lblTargetDevice
        '
        Me.lblTargetDevice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTargetDevice.AutoSize = True
        Me.lblTargetDevice.Location = New System.Drawing.Point(0, 0)
        Me.lblTargetDevice.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblTargetDevice.Name = "lblTargetDevice"
        Me.lblTargetDevice.Size = New System.Drawing.Size(76, 36)
        Me.lblTargetDevice.TabIndex = 0
        Me.lblTargetDevice.Text = "&Target device:"
        Me.lblTargetDevice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tblDeviceAndMethod
        '
        Me.tblDeviceAndMethod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDeviceAndMethod.ColumnCount = 4
        Me.tblDeviceAndMethod.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDeviceAndMethod.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblDeviceAndMethod.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDeviceAndMethod.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblDeviceAndMethod.Controls.Add(Me.pnlNumUpdown, 3, 1)
        Me.tblDeviceAndMethod.Controls.Add(Me.lblBurnMethod, 0, 1)
        Me.tblDeviceAndMethod.Controls.Add(Me.lblTargetDevice, 0, 0)
        Me.tblDeviceAndMethod.Controls.Add(Me.cboBurnMethod, 1, 1)
        Me.tblDeviceAndMethod.Controls.Add(Me.cdbBS, 1, 0)
        Me.tblDeviceAndMethod.Controls.Add(Me.lblCopies, 2, 1)
        Me.tblDeviceAndMethod.Location = New System.Drawing.Point(4, 51)
        Me.tblDeviceAndMethod.Margin = New System.Windows.Forms.Padding(0)
        Me.tblDeviceAndMethod.Name = "tblDeviceAndMethod"
        Me.tblDeviceAndMethod.RowCount = 2
        Me.tblDeviceAndMethod.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDeviceAndMethod.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblDeviceAndMethod.Size = New System.Drawing.Size(461, 62)
        Me.tblDeviceAndMethod.TabIndex = 3
        '
        'numCopies
        '
        Me.numCopies.Location = New System.Drawing.Point(0, 0)
        Me.numCopies.Margin = New System.Windows.Forms.Padding(2, 0, 6, 3)
        Me.numCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCopies.Name = "numCopies"
        Me.numCopies.Size = New System.Drawing.Size(48, 20)
        Me.numCopies.TabIndex = 5
        Me.numCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblCopies
        '
        Me.lblCopies.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopies.AutoSize = True
        Me.lblCopies.Location = New System.Drawing.Point(311, 40)
        Me.lblCopies.Margin = New System.Windows.Forms.Padding(0, 4, 3, 0)
        Me.lblCopies.Name = "lblCopies"
        Me.lblCopies.Size = New System.Drawing.Size(93, 22)
        Me.lblCopies.TabIndex = 4
        Me.lblCopies.Text = "&Number of copies:"
        '
        'tblOptions
        '
        Me.tblOptions.ColumnCount = 2
        Me.tblOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblOptions.Controls.Add(Me.chkPadding, 0, 0)
        Me.tblOptions.Controls.Add(Me.chkEject, 1, 1)
        Me.tblOptions.Controls.Add(Me.chkMode2XA, 0, 1)
        Me.tblOptions.Controls.Add(Me.chkShutdown, 1, 2)
        Me.tblOptions.Controls.Add(Me.chkFinalizeDisc, 0, 2)
        Me.tblOptions.Controls.Add(Me.chkVerify, 1, 0)
        Me.tblOptions.Location = New System.Drawing.Point(5, 148)
        Me.tblOptions.Name = "tblOptions"
        Me.tblOptions.RowCount = 3
        Me.tblOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOptions.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblOptions.Size = New System.Drawing.Size(454, 78)
        Me.tblOptions.TabIndex = 5
        '
        'chkEject
        '
        Me.chkEject.AutoSize = True
        Me.chkEject.Location = New System.Drawing.Point(184, 26)
        Me.chkEject.Margin = New System.Windows.Forms.Padding(20, 3, 3, 3)
        Me.chkEject.Name = "chkEject"
        Me.chkEject.Size = New System.Drawing.Size(124, 17)
        Me.chkEject.TabIndex = 7
        Me.chkEject.Text = "Eject Disc After Burn"
        '
        'flpISOPath
        '
        Me.flpISOPath.Controls.Add(Me.txtISOPath)
        Me.flpISOPath.Controls.Add(Me.cmdSelectPath)
        Me.flpISOPath.Location = New System.Drawing.Point(4, 22)
        Me.flpISOPath.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.flpISOPath.Name = "flpISOPath"
        Me.flpISOPath.Size = New System.Drawing.Size(461, 26)
        Me.flpISOPath.TabIndex = 1
        '
        'pnlNumUpdown
        '
        Me.pnlNumUpdown.AutoSize = True
        Me.pnlNumUpdown.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlNumUpdown.Controls.Add(Me.numCopies)
        Me.pnlNumUpdown.Location = New System.Drawing.Point(407, 38)
        Me.pnlNumUpdown.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlNumUpdown.Name = "pnlNumUpdown"
        Me.pnlNumUpdown.Size = New System.Drawing.Size(54, 23)
        Me.pnlNumUpdown.TabIndex = 19
        '
        'frmCDDVDBurnIso
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 307)
        Me.Controls.Add(Me.cmdConvertToISO)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCDDVDBurnIso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Burn ISO Image"
        Me.Controls.SetChildIndex(Me.cmdConvertToISO, 0)
        Me.Controls.SetChildIndex(Me.cmdStartBurn, 0)
        Me.Controls.SetChildIndex(Me.cmdCancel, 0)
        Me.Controls.SetChildIndex(Me.tabBurnTabs, 0)
        Me.tabBurnTabs.ResumeLayout(False)
        Me.tabBurnOptions.ResumeLayout(False)
        Me.tabBurnProgress.ResumeLayout(False)
        Me.tblDeviceAndMethod.ResumeLayout(False)
        Me.tblDeviceAndMethod.PerformLayout()
        CType(Me.numCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblOptions.ResumeLayout(False)
        Me.tblOptions.PerformLayout()
        Me.flpISOPath.ResumeLayout(False)
        Me.flpISOPath.PerformLayout()
        Me.pnlNumUpdown.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdConvertToISO As System.Windows.Forms.Button
    Friend WithEvents cmdSelectPath As System.Windows.Forms.Button
    Friend WithEvents txtISOPath As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectPath As System.Windows.Forms.Label
    Friend WithEvents chkMode2XA As System.Windows.Forms.CheckBox
    Friend WithEvents OpenISODialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkFinalizeDisc As System.Windows.Forms.CheckBox
    Friend WithEvents sepSettings As CDBurnerXP.Controls.Separator
    Friend WithEvents chkShutdown As System.Windows.Forms.CheckBox
    Friend WithEvents cdbBS As CDBurnerXP.Controls.DeviceAndSpeedSelect
    Friend WithEvents chkPadding As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerify As System.Windows.Forms.CheckBox
    Friend WithEvents cboBurnMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblBurnMethod As System.Windows.Forms.Label
    Friend WithEvents lblTargetDevice As System.Windows.Forms.Label
    Friend WithEvents tblDeviceAndMethod As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkEject As System.Windows.Forms.CheckBox
    Friend WithEvents tblOptions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flpISOPath As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblCopies As System.Windows.Forms.Label
    Friend WithEvents numCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlNumUpdown As System.Windows.Forms.Panel
End Class
