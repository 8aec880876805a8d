' Shows an exception as an error report that the user can send without blocking the dialog.
' Loading the form fills in the localized text and the report text, and captures a screenshot.
' Send copies the user's email, description and screenshot choice into the report and starts an
' asynchronous submit, with a progress bar standing in for the send button. When the submit
' completes, the handler restores the button and reports success or failure. Abort and Ignore
' first ask whether to cancel a send in progress; answering No leaves the dialog open.
Imports CDBurnerXP.Forms
Imports CDBurnerXP.Net
Imports System.ComponentModel

Public Class frmErrorReport
    Inherits BaseForm

    ''' <summary>
    ''' Created once in the constructor and shared by every handler; its IsBusy and Cancel let the
    ''' close buttons deal with a pending submit.
    ''' </summary>
    Private m_ErrorReport As ErrorReport

    Public Sub New(ByVal er As Exception)
        InitializeComponent()
        ' Ignore sets the result itself after asking about a send in progress; a button result would close the dialog first.
        cmdIgnore.DialogResult = Windows.Forms.DialogResult.None
        m_ErrorReport = New ErrorReport(er)
        ' Subscribed before the form is shown, so every submit started from the send button
        ' reaches OnSubmitCompleted.
        AddHandler m_ErrorReport.SubmitCompleted, AddressOf OnSubmitCompleted
    End Sub

    Private Sub cmdAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbort.Click
        If m_ErrorReport.IsBusy Then
            If MessageBox.Show(Me, RM.GetString("Sending error report is still in progress. Do you want to abort sending the error report?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                m_ErrorReport.Cancel()
            Else
                ' Returning keeps both the dialog and the send running.
                Return
            End If
        End If
        DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub cmdIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIgnore.Click
        If m_ErrorReport.IsBusy Then
            If MessageBox.Show(Me, RM.GetString("Sending error report is still in progress. Do you want to abort sending the error report?"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                m_ErrorReport.Cancel()
            Else
                Return
            End If
        End If
        DialogResult = Windows.Forms.DialogResult.Ignore
        Me.Close()
    End Sub

    Private Sub frmErrorReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Change text
        Me.Text = RM.GetString("CDBurnerXP Error Report")
        lblSorry.Text = RM.GetString("We are sorry you encountered this error. To help us solve the issue please send us the report.")
        txtUserInfo.Text = RM.GetString("[Please explain (as detailed as possible and preferably in english) what you did or the steps to reproduce this issue]")
        cmdSendReport.Text = RM.GetString("Send Report")
        sepEmail.Text = RM.GetString("Enter your e-mail address (Optional)")
        cmdIgnore.Text = RM.GetString("Ignore")
        cmdAbort.Text = RM.GetString("Abort")
        lnkPrivacy.Text = RM.GetString("Privacy Policy")
        sepErrorMessage.Text = RM.GetString("Error message")
        sepExplanationMessage.Text = RM.GetString("Explaination")
        chkAttachScreenShot.Text = RM.GetString("Attach a screenshot with the error report")

        ' Selecting the placeholder prompt lets the user's first keystroke replace it.
        txtUserInfo.SelectAll()

        txtError.Text = m_ErrorReport.ErrorReportText
        ' The screenshot is taken on load, before the user edits anything; whether it is sent is
        ' decided later in SendErrorReport.
        m_ErrorReport.TakeScreenshot()
    End Sub

    Private Sub OnSubmitCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        ' Cancellation only comes from Abort or Ignore, which then close the form, so no controls
        ' are updated and no message is shown.
        If e.Cancelled Then Return

        ' Undoes what cmdSendReport_Click did, so the user can try again after a failure.
        prbSendMail.Enabled = False
        prbSendMail.Visible = False
        cmdSendReport.Visible = True
        cmdSendReport.Enabled = True

        If Not e.Error Is Nothing Then
            MessageBox.Show(Me, RM.GetString("Error while trying to send error report.") & " " & e.Error.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(Me, RM.GetString("Error report successfully sent. Thank you for reporting this error!"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub SendErrorReport()
        ' The inputs are copied when sending begins, so edits made during the submit are not
        ' included.
        m_ErrorReport.SendScreenshot = chkAttachScreenShot.Checked
        m_ErrorReport.UserEmail = txtEmail.Text
        m_ErrorReport.UserInfo = txtUserInfo.Text
        m_ErrorReport.BeginSubmit()
    End Sub

    Private Sub cmdSendReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendReport.Click
        ' Hiding the button stops a second submit from starting while one is busy.
        cmdSendReport.Visible = False
        prbSendMail.Visible = True
        prbSendMail.Style = ProgressBarStyle.Marquee
        prbSendMail.MarqueeAnimationSpeed = 50

        SendErrorReport()
    End Sub

End Class
