<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioPlayer
    Inherits CDBurnerXP.Forms.BaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            StopAudio()
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAudioPlayer))
        Me.tbProgress = New System.Windows.Forms.TrackBar
        Me.tmrAudio = New System.Windows.Forms.Timer(Me.components)
        Me.cmdPlay = New System.Windows.Forms.Button
        Me.TextScroller = New CDBurnerXP.Controls.CDBText
        Me.PositionTimer = New CDBurnerXP.Controls.CDBTimer
        CType(Me.tbProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbProgress
        '
        Me.tbProgress.LargeChange = 10
        Me.tbProgress.Location = New System.Drawing.Point(81, 42)
        Me.tbProgress.Maximum = 50
        Me.tbProgress.Name = "tbProgress"
        Me.tbProgress.Size = New System.Drawing.Size(265, 45)
        Me.tbProgress.TabIndex = 3
        Me.tbProgress.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'tmrAudio
        '
        '
        'cmdPlay
        '
        Me.cmdPlay.AccessibleName = "Play / Stop"
        Me.cmdPlay.AccessibleRole = System.Windows.Forms.AccessibleRole.Sound
        Me.cmdPlay.Image = My.Resources.AudioPlayerPlay
        Me.cmdPlay.Location = New System.Drawing.Point(9, 12)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(66, 65)
        Me.cmdPlay.TabIndex = 0
        Me.cmdPlay.UseVisualStyleBackColor = True
        '
        'TextScroller
        '
        Me.TextScroller.BackColor = System.Drawing.Color.Transparent
        Me.TextScroller.FrameBaseColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextScroller.FrameBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextScroller.FrameBorderWidth = 2
        Me.TextScroller.FrameMidColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextScroller.Location = New System.Drawing.Point(153, 12)
        Me.TextScroller.Name = "TextScroller"
        Me.TextScroller.ScrollingSpeed = 25
        Me.TextScroller.Size = New System.Drawing.Size(184, 24)
        Me.TextScroller.TabIndex = 2
        Me.TextScroller.TabStop = False
        Me.TextScroller.Texts = "Not Set"
        Me.TextScroller.TextsColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextScroller.TextsFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextScroller.TextTexture = CType(resources.GetObject("TextScroller.TextTexture"), System.Drawing.Image)
        '
        'PositionTimer
        '
        Me.PositionTimer.BackColor = System.Drawing.Color.Transparent
        Me.PositionTimer.CurrentTimeInMilliSeconds = CType(0, Long)
        Me.PositionTimer.CurrentTimeInSeconds = 0
        Me.PositionTimer.DigitHeight = 18
        Me.PositionTimer.DigitWidth = 12
        Me.PositionTimer.ElapsedRemainingFont = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PositionTimer.ElapsedText = "Elapsed"
        Me.PositionTimer.ElapsedTextColor = System.Drawing.Color.ForestGreen
        Me.PositionTimer.InnerColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.PositionTimer.Location = New System.Drawing.Point(91, 4)
        Me.PositionTimer.Name = "PositionTimer"
        Me.PositionTimer.NotActiveColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.PositionTimer.OuterColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.PositionTimer.RemainingText = "Remaining"
        Me.PositionTimer.RemainingTextColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PositionTimer.Size = New System.Drawing.Size(56, 32)
        Me.PositionTimer.TabIndex = 1
        Me.PositionTimer.TabStop = False
        Me.PositionTimer.TotalTimeInSeconds = 0
        '
        'frmAudioPlayer
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(341, 85)
        Me.Controls.Add(Me.cmdPlay)
        Me.Controls.Add(Me.TextScroller)
        Me.Controls.Add(Me.PositionTimer)
        Me.Controls.Add(Me.tbProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(93, 110)
        Me.Name = "frmAudioPlayer"
        Me.SavePosition = True
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Audio Player"
        CType(Me.tbProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbProgress As System.Windows.Forms.TrackBar
    Friend WithEvents TextScroller As CDBurnerXP.Controls.CDBText
    Friend WithEvents PositionTimer As CDBurnerXP.Controls.CDBTimer
    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents tmrAudio As System.Windows.Forms.Timer

End Class
