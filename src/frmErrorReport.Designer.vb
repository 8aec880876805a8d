<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrorReport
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
        Me.cmdIgnore = New System.Windows.Forms.Button
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtError = New System.Windows.Forms.TextBox
        Me.txtUserInfo = New System.Windows.Forms.TextBox
        Me.cmdAbort = New System.Windows.Forms.Button
        Me.lblSorry = New System.Windows.Forms.Label
        Me.picBomb = New System.Windows.Forms.PictureBox
        Me.cmdSendReport = New System.Windows.Forms.Button
        Me.sepErrorMessage = New CDBurnerXP.Controls.Separator
        Me.sepExplanationMessage = New CDBurnerXP.Controls.Separator
        Me.sepEmail = New CDBurnerXP.Controls.Separator
        Me.chkAttachScreenShot = New System.Windows.Forms.CheckBox
        Me.prbSendMail = New CDBurnerXP.Controls.MarqueeProgressBar
        Me.lnkPrivacy = New CDBurnerXP.Controls.WebLink
        CType(Me.picBomb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdIgnore
        '
        Me.cmdIgnore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdIgnore.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdIgnore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdIgnore.Location = New System.Drawing.Point(275, 328)
        Me.cmdIgnore.Name = "cmdIgnore"
        Me.cmdIgnore.Size = New System.Drawing.Size(128, 23)
        Me.cmdIgnore.TabIndex = 1
        Me.cmdIgnore.Text = "Ignore"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(12, 274)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(530, 20)
        Me.txtEmail.TabIndex = 4
        '
        'txtError
        '
        Me.txtError.Location = New System.Drawing.Point(12, 89)
        Me.txtError.MaxLength = 100000
        Me.txtError.Multiline = True
        Me.txtError.Name = "txtError"
        Me.txtError.ReadOnly = True
        Me.txtError.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtError.Size = New System.Drawing.Size(530, 75)
        Me.txtError.TabIndex = 0
        Me.txtError.TabStop = False
        '
        'txtUserInfo
        '
        Me.txtUserInfo.AcceptsReturn = True
        Me.txtUserInfo.Location = New System.Drawing.Point(12, 183)
        Me.txtUserInfo.MaxLength = 60000
        Me.txtUserInfo.Multiline = True
        Me.txtUserInfo.Name = "txtUserInfo"
        Me.txtUserInfo.Size = New System.Drawing.Size(530, 72)
        Me.txtUserInfo.TabIndex = 3
        Me.txtUserInfo.Text = "<Please explain (as detailed as possible) what you did or the steps to reproduce " & _
            "this issue>"
        '
        'cmdAbort
        '
        Me.cmdAbort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAbort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAbort.Location = New System.Drawing.Point(409, 328)
        Me.cmdAbort.Name = "cmdAbort"
        Me.cmdAbort.Size = New System.Drawing.Size(128, 23)
        Me.cmdAbort.TabIndex = 2
        Me.cmdAbort.Text = "Abort"
        '
        'lblSorry
        '
        Me.lblSorry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSorry.Location = New System.Drawing.Point(66, 12)
        Me.lblSorry.Name = "lblSorry"
        Me.lblSorry.Size = New System.Drawing.Size(471, 48)
        Me.lblSorry.TabIndex = 10
        Me.lblSorry.Text = "We are sorry you encountered this error. To help us solve the issue please send u" & _
            "s the report."
        Me.lblSorry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picBomb
        '
        Me.picBomb.Image = Global.CDBurnerXP_Pro.My.Resources.Resources.ErrorReport
        Me.picBomb.Location = New System.Drawing.Point(12, 12)
        Me.picBomb.Name = "picBomb"
        Me.picBomb.Size = New System.Drawing.Size(48, 48)
        Me.picBomb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picBomb.TabIndex = 9
        Me.picBomb.TabStop = False
        '
        'cmdSendReport
        '
        Me.cmdSendReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSendReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSendReport.Location = New System.Drawing.Point(141, 328)
        Me.cmdSendReport.Name = "cmdSendReport"
        Me.cmdSendReport.Size = New System.Drawing.Size(128, 23)
        Me.cmdSendReport.TabIndex = 0
        Me.cmdSendReport.Text = "Send Report"
        '
        'sepErrorMessage
        '
        Me.sepErrorMessage.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.sepErrorMessage.Location = New System.Drawing.Point(9, 73)
        Me.sepErrorMessage.Name = "sepErrorMessage"
        Me.sepErrorMessage.Size = New System.Drawing.Size(533, 13)
        Me.sepErrorMessage.TabIndex = 12
        Me.sepErrorMessage.Text = "Error message"
        Me.sepErrorMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sepExplanationMessage
        '
        Me.sepExplanationMessage.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.sepExplanationMessage.Location = New System.Drawing.Point(9, 167)
        Me.sepExplanationMessage.Name = "sepExplanationMessage"
        Me.sepExplanationMessage.Size = New System.Drawing.Size(533, 13)
        Me.sepExplanationMessage.TabIndex = 13
        Me.sepExplanationMessage.Text = "Explanation"
        Me.sepExplanationMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sepEmail
        '
        Me.sepEmail.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.sepEmail.Location = New System.Drawing.Point(9, 258)
        Me.sepEmail.Name = "sepEmail"
        Me.sepEmail.Size = New System.Drawing.Size(533, 13)
        Me.sepEmail.TabIndex = 14
        Me.sepEmail.Text = "Enter your e-mail address (optional)"
        Me.sepEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAttachScreenShot
        '
        Me.chkAttachScreenShot.AutoSize = True
        Me.chkAttachScreenShot.Checked = True
        Me.chkAttachScreenShot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAttachScreenShot.Location = New System.Drawing.Point(15, 300)
        Me.chkAttachScreenShot.Name = "chkAttachScreenShot"
        Me.chkAttachScreenShot.Size = New System.Drawing.Size(215, 17)
        Me.chkAttachScreenShot.TabIndex = 5
        Me.chkAttachScreenShot.Text = "Attach a screenshot with the error report"
        Me.chkAttachScreenShot.UseVisualStyleBackColor = True
        '
        'prbSendMail
        '
        Me.prbSendMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbSendMail.Location = New System.Drawing.Point(141, 329)
        Me.prbSendMail.MarqueeAnimationSpeed = 40
        Me.prbSendMail.Name = "prbSendMail"
        Me.prbSendMail.ShowMarquee = True
        Me.prbSendMail.Size = New System.Drawing.Size(128, 21)
        Me.prbSendMail.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prbSendMail.TabIndex = 15
        Me.prbSendMail.Visible = False
        '
        'lnkPrivacy
        '
        Me.lnkPrivacy.AutoSize = True
        Me.lnkPrivacy.Location = New System.Drawing.Point(12, 337)
        Me.lnkPrivacy.Name = "lnkPrivacy"
        Me.lnkPrivacy.Size = New System.Drawing.Size(73, 13)
        Me.lnkPrivacy.TabIndex = 16
        Me.lnkPrivacy.TabStop = True
        Me.lnkPrivacy.Text = "Privacy Policy"
        Me.lnkPrivacy.Url = "http://software-vendor.example/help/policies/privacy"
        '
        'frmErrorReport
        '
        Me.AcceptButton = Me.cmdSendReport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdIgnore
        Me.ClientSize = New System.Drawing.Size(549, 363)
        Me.Controls.Add(Me.lnkPrivacy)
        Me.Controls.Add(Me.prbSendMail)
        Me.Controls.Add(Me.chkAttachScreenShot)
        Me.Controls.Add(Me.sepEmail)
        Me.Controls.Add(Me.sepExplanationMessage)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.sepErrorMessage)
        Me.Controls.Add(Me.cmdIgnore)
        Me.Controls.Add(Me.txtUserInfo)
        Me.Controls.Add(Me.txtError)
        Me.Controls.Add(Me.cmdAbort)
        Me.Controls.Add(Me.lblSorry)
        Me.Controls.Add(Me.picBomb)
        Me.Controls.Add(Me.cmdSendReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmErrorReport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CDBurnerXP Error Report"
        CType(Me.picBomb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdIgnore As System.Windows.Forms.Button
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents txtUserInfo As System.Windows.Forms.TextBox
    Friend WithEvents cmdAbort As System.Windows.Forms.Button
    Friend WithEvents lblSorry As System.Windows.Forms.Label
    Friend WithEvents picBomb As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSendReport As System.Windows.Forms.Button
    Friend WithEvents sepErrorMessage As CDBurnerXP.Controls.Separator
    Friend WithEvents sepExplanationMessage As CDBurnerXP.Controls.Separator
    Friend WithEvents sepEmail As CDBurnerXP.Controls.Separator
    Friend WithEvents chkAttachScreenShot As System.Windows.Forms.CheckBox
    Friend WithEvents prbSendMail As CDBurnerXP.Controls.MarqueeProgressBar
    Friend WithEvents lnkPrivacy As CDBurnerXP.Controls.WebLink

End Class
