<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioBurn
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
        Me.cdbBS = New CDBurnerXP.Controls.SpeedSelect
        Me.lblCopies = New System.Windows.Forms.Label
        Me.numCopies = New System.Windows.Forms.NumericUpDown
        Me.chkSimulate = New System.Windows.Forms.CheckBox
        Me.chkEject = New System.Windows.Forms.CheckBox
        Me.tabBurnTabs.SuspendLayout()
        Me.tabBurnOptions.SuspendLayout()
        Me.tabBurnProgress.SuspendLayout()
        CType(Me.numCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabBurnTabs
        '
        Me.tabBurnTabs.Size = New System.Drawing.Size(509, 259)
        Me.tabBurnTabs.TabIndex = 0
        '
        'tabBurnOptions
        '
        Me.tabBurnOptions.Controls.Add(Me.cdbBS)
        Me.tabBurnOptions.Controls.Add(Me.lblCopies)
        Me.tabBurnOptions.Controls.Add(Me.numCopies)
        Me.tabBurnOptions.Controls.Add(Me.chkSimulate)
        Me.tabBurnOptions.Controls.Add(Me.chkEject)
        Me.tabBurnOptions.Size = New System.Drawing.Size(501, 233)
        '
        'tabBurnProgress
        '
        Me.tabBurnProgress.Size = New System.Drawing.Size(501, 233)
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(446, 277)
        Me.cmdCancel.TabIndex = 2
        '
        'cmdStartBurn
        '
        Me.cmdStartBurn.Location = New System.Drawing.Point(319, 277)
        Me.cmdStartBurn.TabIndex = 1
        '
        'cdbBS
        '
        Me.cdbBS.AutoSize = True
        Me.cdbBS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cdbBS.Location = New System.Drawing.Point(6, 9)
        Me.cdbBS.Name = "cdbBS"
        Me.cdbBS.Size = New System.Drawing.Size(193, 26)
        Me.cdbBS.TabIndex = 0
        '
        'lblCopies
        '
        Me.lblCopies.AutoSize = True
        Me.lblCopies.Location = New System.Drawing.Point(240, 15)
        Me.lblCopies.Name = "lblCopies"
        Me.lblCopies.Size = New System.Drawing.Size(93, 13)
        Me.lblCopies.TabIndex = 1
        Me.lblCopies.Text = "&Number of copies:"
        '
        'numCopies
        '
        Me.numCopies.Location = New System.Drawing.Point(340, 12)
        Me.numCopies.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCopies.Name = "numCopies"
        Me.numCopies.Size = New System.Drawing.Size(48, 20)
        Me.numCopies.TabIndex = 2
        Me.numCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkSimulate
        '
        Me.chkSimulate.AutoSize = True
        Me.chkSimulate.Location = New System.Drawing.Point(9, 48)
        Me.chkSimulate.Name = "chkSimulate"
        Me.chkSimulate.Size = New System.Drawing.Size(152, 17)
        Me.chkSimulate.TabIndex = 3
        Me.chkSimulate.Text = "Simulate burning process"
        '
        'chkEject
        '
        Me.chkEject.AutoSize = True
        Me.chkEject.Location = New System.Drawing.Point(9, 71)
        Me.chkEject.Name = "chkEject"
        Me.chkEject.Size = New System.Drawing.Size(72, 17)
        Me.chkEject.TabIndex = 4
        Me.chkEject.Text = "Eje&ct disc"
        '
        'frmAudioBurn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 312)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudioBurn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Burn Audio CD"
        Me.tabBurnTabs.ResumeLayout(False)
        Me.tabBurnOptions.ResumeLayout(False)
        Me.tabBurnOptions.PerformLayout()
        Me.tabBurnProgress.ResumeLayout(False)
        CType(Me.numCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cdbBS As CDBurnerXP.Controls.SpeedSelect
    Friend WithEvents lblCopies As System.Windows.Forms.Label
    Friend WithEvents numCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkSimulate As System.Windows.Forms.CheckBox
    Friend WithEvents chkEject As System.Windows.Forms.CheckBox
End Class
