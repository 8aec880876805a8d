<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWeb))
        Me.picWeb = New System.Windows.Forms.PictureBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblOnLineText = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.lnkHomePage = New CDBurnerXP.Controls.WebLink
        Me.lnkForum = New CDBurnerXP.Controls.WebLink
        Me.lnkDownload = New CDBurnerXP.Controls.WebLink
        Me.lnkHelp = New CDBurnerXP.Controls.WebLink
        CType(Me.picWeb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picWeb
        '
        Me.picWeb.BackColor = System.Drawing.Color.Transparent
        Me.picWeb.Image = My.Resources.Resources.Weblinks
        Me.picWeb.Location = New System.Drawing.Point(12, 9)
        Me.picWeb.Name = "picWeb"
        Me.picWeb.Size = New System.Drawing.Size(48, 48)
        Me.picWeb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picWeb.TabIndex = 30
        Me.picWeb.TabStop = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(407, 115)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lblOnLineText
        '
        Me.lblOnLineText.BackColor = System.Drawing.Color.Transparent
        Me.lblOnLineText.Location = New System.Drawing.Point(66, 11)
        Me.lblOnLineText.Name = "lblOnLineText"
        Me.lblOnLineText.Size = New System.Drawing.Size(416, 49)
        Me.lblOnLineText.TabIndex = 29
        Me.lblOnLineText.Text = "Use these links for visit the CDBurnerXP home page. Here you can read FAQ's, down" & _
            "load the latest versions and read about new features in the program."
        Me.lblOnLineText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(895, 54)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(72, 64)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 31
        Me.picLogo.TabStop = False
        '
        'lnkHomePage
        '
        Me.lnkHomePage.AutoSize = True
        Me.lnkHomePage.Location = New System.Drawing.Point(12, 60)
        Me.lnkHomePage.Name = "lnkHomePage"
        Me.lnkHomePage.Size = New System.Drawing.Size(157, 13)
        Me.lnkHomePage.TabIndex = 32
        Me.lnkHomePage.TabStop = True
        Me.lnkHomePage.Text = "Home page, get the latest news"
        Me.lnkHomePage.Url = "http://discburner.example"
        '
        'lnkForum
        '
        Me.lnkForum.AutoSize = True
        Me.lnkForum.Location = New System.Drawing.Point(12, 79)
        Me.lnkForum.Name = "lnkForum"
        Me.lnkForum.Size = New System.Drawing.Size(215, 13)
        Me.lnkForum.TabIndex = 33
        Me.lnkForum.TabStop = True
        Me.lnkForum.Text = "Forum page, get answers and ask questions"
        Me.lnkForum.Url = "http://forum.discburner.example"
        '
        'lnkDownload
        '
        Me.lnkDownload.AutoSize = True
        Me.lnkDownload.Location = New System.Drawing.Point(12, 99)
        Me.lnkDownload.Name = "lnkDownload"
        Me.lnkDownload.Size = New System.Drawing.Size(186, 13)
        Me.lnkDownload.TabIndex = 34
        Me.lnkDownload.TabStop = True
        Me.lnkDownload.Text = "Download page, get the latest version"
        Me.lnkDownload.Url = "http://discburner.example/download"
        '
        'lnkHelp
        '
        Me.lnkHelp.AutoSize = True
        Me.lnkHelp.Location = New System.Drawing.Point(12, 120)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(200, 13)
        Me.lnkHelp.TabIndex = 35
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "Help page, read CDBurnerXP online help"
        Me.lnkHelp.Url = "http://discburner.example/help/"
        '
        'frmWeb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 150)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.lnkDownload)
        Me.Controls.Add(Me.lnkForum)
        Me.Controls.Add(Me.lnkHomePage)
        Me.Controls.Add(Me.picWeb)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblOnLineText)
        Me.Controls.Add(Me.picLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWeb"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CDBurnerXP on the Web"
        CType(Me.picWeb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picWeb As System.Windows.Forms.PictureBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblOnLineText As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lnkHomePage As CDBurnerXP.Controls.WebLink
    Friend WithEvents lnkForum As CDBurnerXP.Controls.WebLink
    Friend WithEvents lnkDownload As CDBurnerXP.Controls.WebLink
    Friend WithEvents lnkHelp As CDBurnerXP.Controls.WebLink
End Class
