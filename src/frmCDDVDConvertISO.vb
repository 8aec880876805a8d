' Converts a BIN or NRG disc image into an ISO file through one ISOTools instance, showing its
' progress events on a bar and a status label. The user picks a source image, which enables the
' target picker, and then a target path. The convert handler checks both paths, rejects NRG audio
' images and checks disk space before calling ConvertImages and waiting for its result. The
' isConverting flag is shared by the convert, cancel and closing handlers: while it is set, Cancel
' sets CancelConvert instead of closing, and the form refuses to close.
Imports System.IO
Imports CDBurnerXP.Forms
Imports CDBurnerXP.IO

Public Class frmCDDVDConvertISO
    ''' <summary>
    ''' One instance serves every conversion, so its filenames and CancelConvert flag carry over
    ''' from one run to the next unless reset.
    ''' </summary>
    Private WithEvents ConvertIso As ISOTools = New ISOTools
    Private isConverting As Boolean = False

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

        ' Enter starts a conversion; Esc goes through cmdCancel_Click, which during a conversion
        ' cancels it rather than closing the form.
        Me.AcceptButton = cmdConvertToISO
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub cmdSelectImagePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectImagePath.Click
        With OpenImageDialog
            .Title = RM.GetString("Select image to convert")
            .Filter = RM.GetString("Image files") & " (*.bin;*.nrg)|*.bin;*.nrg"

            ' On cancel the previous source path and the target button's state stay as they were.
            If SafeOpenFileDialog.ShowDialog(OpenImageDialog, Me, "OpenIsoToConvert") = DialogResult.Cancel Then Exit Sub

            txtImageFile.Text = .FileName
            ' The target dialog builds its default file name from the source path, so it is only
            ' offered once a source exists.
            cmdSelectISOFolder.Enabled = True
        End With
    End Sub

    Private Sub cmdSelectISOFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectISOFolder.Click
        With SaveImageDialog
            .Filter = RM.GetString("Image files") & " (*.iso)|*.iso"
            ' For example, a source of C:\img\disc.nrg proposes disc.iso, in the folder where the
            ' last target was saved.
            .FileName = Path.ChangeExtension(Path.GetFileName(txtImageFile.Text), ".iso")
            .InitialDirectory = CDBurnerXP.ApplicationSettings.DataConvertTargetPath

            If .ShowDialog(Me) = DialogResult.Cancel Then Exit Sub

            ' The folder is remembered so the next conversion opens there.
            CDBurnerXP.ApplicationSettings.DataConvertTargetPath = Path.GetDirectoryName(.FileName)
            txtISOPath.Text = .FileName
        End With
    End Sub

    Private Sub cmdConvertToISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConvertToISO.Click
        If txtImageFile.Text = "" Then
            MessageBox.Show(Me, _
                RM.GetString("You did not select an image file for conversion." & vbCrLf & vbCrLf & _
                "Select a file that is to be converted to an ISO image in order to continue."), _
                Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Set before validation, so a rejected file stays in the converter until the next attempt
        ' overwrites it.
        ConvertIso.InputFilename = txtImageFile.Text()

        ' FileNotFoundException derives from IOException, so it must be caught first or a missing
        ' file would get the "in use" message.
        Try
            If ISOFunctions.IsNrgAudioImage(txtImageFile.Text) Then
                MessageBox.Show(Me, _
                    String.Format(RM.GetString("The selected NRG file contains an audio disc image and cannot be converted to an ISO image."), Path.GetFileName(txtImageFile.Text)), _
                    Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        Catch ex As FileNotFoundException
            Dim errorText As String = String.Format(RM.GetString("The file '{0}' does not exist."), txtImageFile.Text)

            MessageBox.Show(Me, errorText, Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Catch ex As IOException
            Dim errorText As String = String.Format(RM.GetString("Cannot read the file '{0}'. It may be in use by another application."), txtImageFile.Text)

            MessageBox.Show(Me, errorText, Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        If txtISOPath.Text = "" Then
            MessageBox.Show(Me, RM.GetString("No target folder for the converted ISO file has been selected."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ConvertIso.OutputFilename = txtISOPath.Text()

        ' The space needed is taken to be the source file's size; a False result stops before
        ' anything is written.
        If Not DiskSpaceRequiredDialog.Show(Me, PathEx.TryGetFileSize(txtImageFile.Text), txtISOPath.Text) Then
            Exit Sub
        End If

        cmdConvertToISO.Enabled = False
        ' Set before the conversion starts so that Cancel and Closing see it. A cancel that came
        ' as an earlier conversion finished does not stop this one.
        isConverting = True
        ConvertIso.CancelConvert = False

        ' A conversion that fails without being cancelled read no image it knows; the user is told.
        If ConvertIso.ConvertImages Then

            Application.DoEvents()
            MessageBox.Show(Me, String.Format(RM.GetString("ISO file {0} was created sucessfully."), ConvertIso.OutputFilename), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Application.DoEvents()
        ElseIf ConvertIso.CancelConvert Then
            ConvertIso.CancelConvert = False
            lblStatus.Text = RM.GetString("Status: Idle")
            prgISOConversion.Value = 0
            Application.DoEvents()
            MessageBox.Show(Me, RM.GetString("ISO file creation was cancelled."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Application.DoEvents()
        Else
            lblStatus.Text = RM.GetString("Status: Idle")
            Application.DoEvents()
            MessageBox.Show(Me, String.Format(RM.GetString("The file '{0}' is no disc image that can be converted to ISO."), txtImageFile.Text), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If

        ' Runs after all three outcomes, so the form can close and another conversion can start.
        isConverting = False
        cmdConvertToISO.Enabled = True
        prgISOConversion.Value = 0
    End Sub

    Private Sub ConvertIso_ConvertProgress(ByVal Percent As Double) Handles ConvertIso.ConvertProgress
        ' The bar only moves forward. A percent of 42.6 rounds to 43; a later 43.2 also rounds to
        ' 43 and changes nothing. The reset to 0 after each run lets the next run start from zero.
        If Convert.ToInt32(Percent) > prgISOConversion.Value Then
            prgISOConversion.Value = Convert.ToInt32(Percent)
            lblStatus.Text = String.Format(RM.GetString("Status: Converting to ISO {0}% Done"), Convert.ToInt32(Percent).ToString)
            ' Repaints at once instead of waiting for the message loop.
            lblStatus.Refresh()
            prgISOConversion.Refresh()
        End If
    End Sub

    Private Sub frmCDDVDConvertISO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("Convert Image To ISO")
        lblImagePath.Text = RM.GetString("Path to image to be converted:")
        lblISODirectory.Text = RM.GetString("Path to ISO image:")
        lblStatus.Text = RM.GetString("Status: Idle")
        cmdConvertToISO.Text = RM.GetString("Convert To ISO")
        cmdCancel.Text = RM.GetString("Cancel")

        ' Stays disabled until a source image has been chosen.
        cmdSelectISOFolder.Enabled = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' During a conversion only the flag is set; cmdConvertToISO_Click reports the cancel once
        ' ConvertImages returns False.
        If isConverting Then
            ConvertIso.CancelConvert = True
        Else
            Me.Close()
        End If
    End Sub

    Private Sub frmCDDVDConvertISO_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If isConverting Then
            ' Blocks every close while converting, including the title bar button, so the form
            ' cannot go away mid-run.
            e.Cancel = True
        End If
    End Sub
End Class
