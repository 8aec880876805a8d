' Copies a floppy drive's contents into an image file chosen by the user and reports the new file
' to the caller through ImagePath. Loading the form lists only the drives that ImageTool reports
' as floppies. The create handler runs ReadImageFromFloppyDevice inside the click and locks the
' controls until that call returns. ImageTool's ExtractDone, ExtractCancelled and progress events
' update the form's state while the call is running. The cancel button either asks ImageTool to
' stop a running extraction or closes the form.
Imports System.IO
Imports CDBurnerXP
Imports CDBurnerXP.Forms

Public Class frmCDDVDImageFromFloppy

#Region "Members"

    Private WithEvents ImageTool As New ISOTools
    ''' <summary>
    ''' Set only by the ExtractCancelled event and cleared at the start of each create, so a later
    ''' close hands back an empty path.
    ''' </summary>
    Private m_bExtractCancelled As Boolean = False
    ''' <summary>
    ''' Gates ImagePath, and only ExtractDone sets it to True, so a path is exposed only after a
    ''' successful extraction.
    ''' </summary>
    Private m_bUseImageCreated As Boolean = False
    ''' <summary>
    ''' True only while the create handler is inside ReadImageFromFloppyDevice; the closing and
    ''' cancel handlers depend on it.
    ''' </summary>
    Private isExtracting As Boolean = False
    Private _ImagePath As String = ""

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.AcceptButton = cmdCreateImage
        Me.CancelButton = cmdCancel

    End Sub

#End Region

#Region "Public Properties"

    Public ReadOnly Property ImagePath() As String
        Get
            ' _ImagePath can be set without a successful extraction, for example by the cancel
            ' button, so the flag rather than the string decides what callers see.
            If m_bUseImageCreated Then
                Return _ImagePath
            Else
                Return ""
            End If
        End Get
    End Property

#End Region

#Region "Form"

    Private Sub frmCDDVDImageFromFloppy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = BaseForm.RM.GetString("Create Floppy Image")
        Me.lblSelectDrive.Text = BaseForm.RM.GetString("Select Removable Drive:")
        Me.lblImagePath.Text = BaseForm.RM.GetString("Select Path To The Created Image:")
        Me.lblStatus.Text = BaseForm.RM.GetString("Status: Idle")
        Me.cmdCreateImage.Text = BaseForm.RM.GetString("Create Image")
        Me.cmdCancel.Text = BaseForm.RM.GetString("Cancel")

        Dim drive As String
        ' Only floppy drives are added, and each item carries the drive string as both its text
        ' and its name.
        For Each drive In ImageTool.LogicalDrives
            If ImageTool.isFloppy(drive) Then
                Me.cboFloppy.Items.Add(New TaggedComboBoxItem(drive, drive))
            End If
        Next
        ' The placeholder is a plain string, not a TaggedComboBoxItem, so create and select path
        ' are disabled here; otherwise the DirectCast calls in cmdCreateImage_Click would throw.
        If Me.cboFloppy.Items.Count = 0 Then
            Me.cboFloppy.Items.Add(BaseForm.RM.GetString("No Floppy Drives Found"))
            Me.cboFloppy.SelectedIndex = 0
            Me.cmdCreateImage.Enabled = False
            Me.cmdSelectPath.Enabled = False
        Else
            Me.cboFloppy.SelectedIndex = 0
        End If
    End Sub

    Private Sub frmCDDVDImageFromFloppy_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Blocks closing the form during an extraction so it cannot close while the image is still
        ' being written.
        If isExtracting Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

#End Region

#Region "Cancel/Create"

    Private Sub cmdCreateImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateImage.Click
        m_bExtractCancelled = False
        ' Directory.Exists on the drive root fails when the drive has no readable disc, so the
        ' user is asked to insert one before anything is written.
        If Not Directory.Exists(DirectCast(cboFloppy.SelectedItem, CDBurnerXP.Forms.TaggedComboBoxItem).Name) Then
            CDBurnerXP.Forms.MessageBox.Show(Me, String.Format(BaseForm.RM.GetString("Please insert a disc into drive {0}"), DirectCast(cboFloppy.SelectedItem, CDBurnerXP.Forms.TaggedComboBoxItem).Name), "CDBurnerXP 3", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return
        End If

        If Me.txtImagePath.Text = "" Then
            CDBurnerXP.Forms.MessageBox.Show(Me, BaseForm.RM.GetString("No Image File Selected."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return
        End If

        ' Only this run's image is handed back; a run that fails hands back none.
        m_bUseImageCreated = False
        isExtracting = True
        Me.cmdCreateImage.Enabled = False
        Me.cmdCancel.Enabled = True
        Me.cboFloppy.Enabled = False
        Me.cmdSelectPath.Enabled = False
        Me.lblStatus.Text = String.Format(BaseForm.RM.GetString("Status: Extracting Image from {0}"), DirectCast(cboFloppy.SelectedItem, CDBurnerXP.Forms.TaggedComboBoxItem).Name)
        ' This call returns only after the read ends. Completion or cancellation arrives through
        ' the ImageTool events, and any exception is shown here. In every case the controls below
        ' are unlocked again.
        Try
            ImageTool.ReadImageFromFloppyDevice(DirectCast(cboFloppy.SelectedItem, CDBurnerXP.Forms.TaggedComboBoxItem).Name, Me.txtImagePath.Text)
        Catch ex As Exception
            CDBurnerXP.Forms.MessageBox.Show(Me, ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Me.cmdCreateImage.Enabled = True
        Me.lblStatus.Text = BaseForm.RM.GetString("Status: Idle")
        Me.cmdCancel.Enabled = True
        Me.cboFloppy.Enabled = True 'Enable combo
        Me.cmdSelectPath.Enabled = True
        isExtracting = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If isExtracting Then
            ' This only sets a flag for ImageTool to see. The form stays open, and the
            ' ExtractCancelled handler does the cleanup.
            ImageTool.CancelExtract = True
            Exit Sub
        End If

        If Not m_bExtractCancelled Then
            _ImagePath = txtImagePath.Text
        Else
            _ImagePath = ""
        End If
        Me.Close()

    End Sub

#End Region

#Region "ImageTool Events"

    Private Sub ImageTool_ExtractImageProgress(ByVal Percent As Single) Handles ImageTool.ExtractImageProgress
        ' Convert.ToInt32 rounds a Single to the nearest whole number, with halves going to the
        ' even one, so 49.5 becomes 50 and 50.5 also becomes 50.
        Me.prgProgress.Value = Convert.ToInt32(Percent)
    End Sub

    Private Sub ImageTool_ExtractDone() Handles ImageTool.ExtractDone
        CDBurnerXP.Forms.MessageBox.Show(Me, BaseForm.RM.GetString("Extracting floppy image was successfully completed."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        m_bUseImageCreated = True
        _ImagePath = Me.txtImagePath.Text
        Application.DoEvents()
    End Sub

    Private Sub ImageTool_ExtractCancelled() Handles ImageTool.ExtractCancelled
        CDBurnerXP.Forms.MessageBox.Show(Me, BaseForm.RM.GetString("Image Extraction Cancelled"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Me.prgProgress.Value = 0
        Me.cmdCreateImage.Enabled = True
        ' The flag is reset so the next create is not stopped at once.
        ImageTool.CancelExtract = False
        ' The partial image file is deleted so that a cancelled run leaves no incomplete file at
        ' the chosen path.
        If System.IO.File.Exists(Me.txtImagePath.Text) Then System.IO.File.Delete(Me.txtImagePath.Text)
        m_bExtractCancelled = True
        _ImagePath = ""
    End Sub

#End Region

#Region "Select path"

    Private Sub cmdSelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectPath.Click
        With Me.SaveImageDialog
            .InitialDirectory = ApplicationSettings.DataFloppyImagePath
            .Title = BaseForm.RM.GetString("Save Image As...")
            .AddExtension = True
            .Filter = BaseForm.RM.GetString("Image files") + " (*.img)|*.img"
            .DefaultExt = ".img"
            If .ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
            Me.txtImagePath.Text = .FileName
            ApplicationSettings.DataFloppyImagePath = Path.GetDirectoryName(.FileName)
        End With
    End Sub

#End Region

End Class
