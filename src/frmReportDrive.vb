''' <summary>
''' Lets the user pick an optical drive and a bus type, then posts them with the application version
''' as a form-encoded HTTP request to a drive report service. The selection handlers copy the chosen
''' drive's vendor, its product and a bus label into fields. Clicking Report starts a background
''' worker whose DoWork reads those fields, then either sets the success flag or stores the
''' exception. The completion handler runs back on the UI thread, shows the result and closes the
''' dialog on success. Cancel first detaches the completion handler, so a send that finishes later
''' shows no message.
''' </summary>
Public Class frmReportDrive

   Private m_Drive As RocketDivision.StarBurnX.Drive
   Private m_SentSuccessful As Boolean = False
   Private m_Model As String
   Private m_Vendor As String
   Private m_Bus As String
   Private m_Exception As System.Exception

   Sub New()
      InitializeComponent()
      ' Escape triggers Cancel and Enter triggers Report.
      MyBase.CancelButton = cmdClose
      MyBase.AcceptButton = cmdReport
   End Sub

   Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
      MyBase.OnLoad(e)

      Me.Text = RM.GetString("Report working drive")
      lblReport.Text = RM.GetString("By reporting your drive as working with CDBurnerXP you will help other users to find if it will work for them.")
      lblDrive.Text = RM.GetString("Select drive to report:")
      lblBusType.Text = RM.GetString("Select bus type:")
      cmdReport.Text = RM.GetString("Report Drive")
      cmdClose.Text = RM.GetString("Cancel")
      lnkPrivacy.Text = RM.GetString("Privacy Policy")

      cboBus.Items.Clear()
      cboBus.Items.AddRange(New String() {RM.GetString("Internal (IDE/EIDE/SATA)"), "Firewire", "USB", "SCSI"})
      cmdReport.Enabled = (cbDevice.Items.Count > 0)
      ' Setting the index raises cboBus_SelectedIndexChanged, so m_Bus holds "internal" before any
      ' report can be sent.
      cboBus.SelectedIndex = 0

      ' Called directly because the device list's first selection may not raise the event; it
      ' fills m_Model and m_Vendor and replaces the item-count check above with whether a device
      ' is actually selected.
      cbDevice_SelectedIndexChanged(Me, Nothing)

   End Sub

   Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
      RemoveHandler bgwSendDrive.RunWorkerCompleted, AddressOf Me.bgwSendDrive_RunWorkerCompleted
      MyBase.DialogResult = Windows.Forms.DialogResult.Abort
      MyBase.Close()
   End Sub

   Private Sub cmdReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReport.Click
      ' Cleared so the completion handler judges only this run's outcome.
      m_SentSuccessful = False
      cmdReport.Enabled = False
      ' The IsBusy check keeps a second start from calling RunWorkerAsync on a running worker,
      ' which would throw.
      If Not bgwSendDrive.IsBusy Then bgwSendDrive.RunWorkerAsync()
   End Sub

   Private Sub bgwSendDrive_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSendDrive.RunWorkerCompleted
      ' Exceptions that escape DoWork arrive here in e.Error, while failures caught inside DoWork
      ' are already in m_Exception.
      If e.Error IsNot Nothing Then m_Exception = e.Error
      If m_SentSuccessful Then
         Windows.Forms.MessageBox.Show(Me, RM.GetString("Drive report successfully sent. Thank you for sending the report to us!"), Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
         MyBase.Close()
      Else
         CDBurnerXP.IO.Debug.LogError(m_Exception)
         Windows.Forms.MessageBox.Show(Me, RM.GetString("Error while trying to send drive report.") & " " & m_Exception.Message, Application.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
      End If
      cmdReport.Enabled = True
   End Sub

   Private Sub bgwSendDrive_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSendDrive.DoWork
      ' Each value is URL-encoded so that characters such as & or = in a model name cannot split
      ' or add fields; a vendor "A&B" stays one field.
      Dim sPostData As String = "model=" & CDBurnerXP.Utility.UrlEncode(m_Model) & "&vendor=" & CDBurnerXP.Utility.UrlEncode(m_Vendor) & "&type=" & CDBurnerXP.Utility.UrlEncode(m_Bus) & "&version=" & CDBurnerXP.Utility.UrlEncode(Application.ProductVersion)
      Dim baRequest() As Byte = System.Text.Encoding.ASCII.GetBytes(sPostData)

      ' CreateRequest
      Dim objRequest As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(CDBurnerXP.Net.WebAddress.Resolve("https://drivereports.example/submit_drive.php")), System.Net.HttpWebRequest)

      objRequest.ContentType = "application/x-www-form-urlencoded"
      ' ContentLength must equal the byte count written below, or the request fails.
      objRequest.ContentLength = baRequest.Length
      objRequest.Method = "POST"
      objRequest.AllowAutoRedirect = True
      ' 5000 ms limits both GetRequestStream and GetResponse.
      objRequest.Timeout = 5000

      Try
         ' Send the request
         Dim requestStream As System.IO.Stream
         requestStream = objRequest.GetRequestStream()
         requestStream.Write(baRequest, 0, baRequest.Length)
         requestStream.Close()

         ' Get the HttpWebReponse
         Dim rspData As System.Net.HttpWebResponse
         rspData = CType(objRequest.GetResponse(), System.Net.HttpWebResponse)
         ' Closing releases the connection. GetResponse throws for error status codes, so reaching
         ' the next line means the server accepted the post.
         rspData.Close()

         ' If success
         m_SentSuccessful = True

      Catch ex As Exception
         m_Exception = ex
      End Try

   End Sub

   Private Sub cbDevice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDevice.SelectedIndexChanged

      If cbDevice.SelectedDevice IsNot Nothing Then
         m_Model = cbDevice.SelectedDevice.DriveInfo.Product
         m_Vendor = cbDevice.SelectedDevice.DriveInfo.Vendor
         cmdReport.Enabled = True
      Else
         cmdReport.Enabled = False
      End If

   End Sub

   Private Sub cboBus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBus.SelectedIndexChanged
      ' Index 0 is the translated "Internal" label, so a fixed "internal" is sent in its place.
      ' The other entries are sent as shown, for example "USB".
      m_Bus = IIf(cboBus.SelectedIndex = 0, "internal", cboBus.SelectedItem)
   End Sub
End Class
