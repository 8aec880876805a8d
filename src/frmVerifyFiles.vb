''' <summary>
''' Lists files that failed verification, one row each with its path and details. Callers add rows
''' through AddBusyFile, loading sets the captions through RM, and closing empties the list.
''' </summary>
Public Class frmVerifyFiles

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CancelButton = Me.cmdOK
    End Sub

    Private Sub frmVerifyFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblText.Text = RM.GetString("Some files failed verification. See list for details.")
        colFile.Text = RM.GetString("File")
        colDetails.Text = RM.GetString("Details")
        cmdOK.Text = RM.GetString("Close")
    End Sub

    ''' <summary>
    ''' Appends one row per call with no duplicate check, so the same path twice gives two rows; the
    ''' information goes in the second column, under Details.
    ''' </summary>
    Public Sub AddBusyFile(ByVal strPath As String, ByVal strInformation As String)
        Dim item As New ListViewItem

        item.Text = strPath
        item.SubItems.Add(strInformation)
        lvwBusyFiles.Items.Add(item)
    End Sub

    Private Sub frmVerifyFiles_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        lvwBusyFiles.Items.Clear()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
