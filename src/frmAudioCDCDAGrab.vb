' Once loaded, the form rips each path in m_RipPaths through AudioConverter, collects the results
' in m_RippedPaths and closes itself when done, cancelled or failed. The constructor subscribes to
' AudioConverter.ProgressChanged and OnClosed unsubscribes. m_IsGrabbing blocks closing while a
' rip call runs, and m_CurrentTrack tells the progress handler which track is active.
Imports CDBurnerXP.IO
Imports System.ComponentModel
Imports CDBurnerXP.Forms

Public Class frmAudioCDCDAGrab
    Inherits BaseForm

    Private m_RipPaths() As String
    ''' <summary>
    ''' Starts as one Nothing slot so RippedPaths can enumerate it even if no track was ripped.
    ''' </summary>
    Private m_RippedPaths() As String = New String(0) {}
    ' Is set true if we are currently grabbing
    Private m_IsGrabbing As Boolean = False
    ' Holds information about what track is currently ripped
    Private m_CurrentTrack As Integer = 0

    Protected Overrides ReadOnly Property AutoTranslate() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property RippedPaths() As String()
        Get
            ' Drops Nothing slots, such as the last slot left empty when the loop exits early, and
            ' keeps the compacted array.
            Dim paths As New List(Of String)
            For Each item As String In m_RippedPaths
                If item IsNot Nothing Then
                    paths.Add(item)
                End If
            Next
            m_RippedPaths = paths.ToArray
            Return m_RippedPaths
        End Get
    End Property

    <CLSCompliant(False)> Public Sub New(ByRef ripPaths As String())
        InitializeComponent()
        Me.m_RipPaths = ripPaths
        ' Setup Ripping Event handlers
        AddHandler AudioConverter.ProgressChanged, AddressOf AudioRipper_RippingProgress
    End Sub

    Private Sub RipTracks()
        Dim trackIndex As Integer = 0
        ' The array grows by one slot per track before its rip, so an early exit leaves that slot
        ' Nothing.
        For Each item As String In Me.m_RipPaths
            ' Redim
            ReDim Preserve m_RippedPaths(trackIndex)
            ' Check if enough free disk space is left
            If Not DiskSpaceRequiredDialog.Show(Me, AudioConverter.GetAudioTrackSize(item)) Then
                ' Close dialog
                Me.Close()
                Return
            End If
            ' Inform User
            lblStatus.Text = String.Format(RM.GetString("Status: Ripping track {0} of {1}..."), trackIndex + 1, Me.m_RipPaths.Length)
            Me.m_IsGrabbing = True
            ' Counts from 1, which the progress formula relies on.
            Me.m_CurrentTrack += 1

            Dim rippedPath As String = AudioConverter.RipAudioTrack(item)
            ' Cleared before any Close call in this method, since Closing refuses while it is set.
            Me.m_IsGrabbing = False
            If AudioConverter.IsCancelled Then
                ' A cancel discards every track ripped so far.
                m_RippedPaths = New String(0) {}
                Application.DoEvents()
                Me.Close()
                Return
            End If
            If String.IsNullOrEmpty(rippedPath) Then
                MessageBox.Show(RM.GetString("Cannot rip track, not located on optical disc."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Return
            End If
            Me.m_RippedPaths(trackIndex) = rippedPath
            trackIndex += 1
        Next
        Application.DoEvents()
        ' Close
        Me.Close()
    End Sub

    Protected Overrides Sub OnLoaded(ByVal sender As Object, ByVal e As EventArgs)
        RipTracks()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        cmdCancel.Enabled = False
        lblStatus.Text = RM.GetString("Status: Cancelling ripping, please wait...")
        AudioConverter.CancelRipping()
    End Sub

    Private Sub frmAudioCDCDAGrab_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.m_IsGrabbing Then
            ' Keeps the form open until the running rip call returns.
            e.Cancel = True
        End If
    End Sub

    Private Sub AudioRipper_RippingProgress(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ' We calculate the different tracks here and this
        ' depends on the amount of tracks ripping
        prgRipping.Value = Convert.ToInt32((100.0F * (Me.m_CurrentTrack - 1) / Me.m_RipPaths.Length) + (e.ProgressPercentage / Me.m_RipPaths.Length))
        Application.DoEvents()
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)
        ' Remove handlers
        RemoveHandler AudioConverter.ProgressChanged, AddressOf AudioRipper_RippingProgress
    End Sub

End Class
