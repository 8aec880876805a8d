' A dialog that shows the disc in one drive as a tree of sessions and tracks and imports the
' chosen session into the file layout manager. OnLoad and OnMediaChanged rebuild the tree through
' PopulateDiscInfo. Selecting a node stores its session number in intSelectedSession and enables
' the import button only for real sessions. The button, Enter or a double-click runs
' ImportSession, which passes that number to ImportFromDisc and records the outcome, and the form
' then closes. The caller reads IsImported afterwards to learn whether the layout now holds the
' disc's session.
Imports CDBurnerXP
Imports RocketDivision.StarBurnX
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Burning
Imports System.Runtime.InteropServices

Public Class frmCDDVDImportSession
    Inherits CDBurnerXP.Forms.BaseForm

#Region "   Class Member Declarations   "
    Private device As Drive
    Private m_LayoutManager As FileLayoutManager
    Private m_lUsedSpace As Long = 0
    Private m_lFreeSpace As Long = 0
    Private m_lTotalSpace As Long = 0
    Private m_iNumberOfSessions As Integer = 0
    Private m_sFileSystem As String
    Private m_SessionImported As Boolean = False
    ''' <summary>
    ''' The 1-based session number taken from the selected node's Tag; 0 or -1 means nothing
    ''' importable is selected.
    ''' </summary>
    Private intSelectedSession As Short = 0
#End Region


#Region "  Constructors  "
    Public Sub New(ByVal layoutManager As FileLayoutManager, ByRef device As Drive)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.AcceptButton = Me.cmdImportSession
        ' Enter starts the import and Escape closes the dialog, so both keys follow the same paths
        ' as the buttons.
        Me.CancelButton = Me.cmdCancel

        Me.device = device
        m_LayoutManager = layoutManager
    End Sub
#End Region

#Region "  Class Properties  "
    ''' <summary>
    ''' Set only by ImportSession. It stays False if the user cancels, no disc is ready, or the
    ''' import throws.
    ''' </summary>
    Public ReadOnly Property IsImported() As Boolean
        Get
            Return (m_SessionImported)
        End Get
    End Property
#End Region

#Region "   Class Event Overrides   "
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        MyBase.Text = RM.GetString("Import Session")
        Me.lblDiscStatus.Text = RM.GetString("Disc Status:")
        Me.lblMediaType.Text = RM.GetString("Media Type:")
        Me.lblSessions.Text = RM.GetString("Number of Session:")
        Me.lblIsOpen.Text = RM.GetString("Open:")

        Me.lblSelect.Text = RM.GetString("Selact a track or session to continue with multisession writing")
        Me.cmdImportSession.Text = RM.GetString("Import Session")
        Me.cmdCancel.Text = RM.GetString("Cancel")

        Me.sepSessionView.Text = RM.GetString("Disc content")

        Me.PopulateDiscInfo()
    End Sub
    ''' <summary>
    ''' A disc swap rebuilds the tree and disables the import button, so a session picked on the old
    ''' disc cannot be imported from the new one.
    ''' </summary>
    Protected Overrides Sub OnMediaChanged(ByVal VolumeLabel As String)

        Me.PopulateDiscInfo()

    End Sub
#End Region

#Region "   Class Methods   "
    Private Function ImportSession() As Boolean
        If Not Me.device Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            ' Both buttons are disabled during the import so it cannot be started twice or
            ' cancelled halfway. Every return path below turns Cancel back on.
            Me.cmdImportSession.Enabled = False
            Me.cmdCancel.Enabled = False
            ' Disc info is refreshed first so the drive state check reflects a disc removed since
            ' the tree was built.
            Me.device.DiscInfo.Refresh()
            If (device.State <> STARBURN_DRIVE_STATE.STARBURN_DRIVE_STATE_Ready) Then
                MessageBox.Show(Me, RM.GetString("Please insert a disc before continuing!"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Cursor = Cursors.Default
                Me.cmdCancel.Enabled = True
                Return False
            End If

            Try
                ' The session number is 1-based, matching the node Tags. For example, selecting
                ' any node under "Session 02" passes 2.
                m_LayoutManager.ImportFromDisc(Me.device, Me.intSelectedSession)
                m_SessionImported = True
                Me.Cursor = Cursors.Default
                Me.cmdCancel.Enabled = True

                Return True
            Catch ex As COMException
                ' COM errors from the burning engine go to the shared handler together with the
                ' drive and session number. Other exceptions only show their message.
                CDBurnerXP.Forms.BaseForm.HandleStarBurnImportError(Me, ex, Me.device, Me.intSelectedSession)

                m_SessionImported = False
                Me.Cursor = Cursors.Default
                Me.cmdCancel.Enabled = True

                Return False

            Catch ex As Exception
                CDBurnerXP.Forms.MessageBox.Show(Me, RM.GetString("Session could not be imported.") & System.Environment.NewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                m_SessionImported = False

                Me.Cursor = Cursors.Default
                Me.cmdCancel.Enabled = True

                Return False
            End Try
        Else
            Return False
        End If
    End Function

    Private Sub PopulateDiscInfo()
        Me.tvwSessions.Nodes.Clear()
        ' A session chosen on the disc before is not on the new tree until it is chosen again.
        Me.cmdImportSession.Enabled = False
        Me.cmdImportSession.Text = RM.GetString("Import Session")

        If Not Me.device Is Nothing Then
            Me.device.DiscInfo.Refresh()
            Select Case Me.device.DiscInfo.Status
                Case STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Empty
                    Me.lblValueDiscStatus.Text = RM.GetString("Empty Disc")
                Case STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Incomplete
                    Me.lblValueDiscStatus.Text = RM.GetString("Incomplete Disc")
                Case STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Complete
                    Me.lblValueDiscStatus.Text = RM.GetString("Completed Disc")
            End Select

            Me.lblValueMediaType.Text = BurningEngine.GetDiscDescription(Me.device.DiscInfo.DiscType)


            Me.lblValueSessions.Text = Me.device.DiscInfo.Sessions.Count

            ' A completed disc is never open. Any other status is open only when the drive reports
            ' a TotalSize above zero.
            Dim discIsOpenable As Boolean
            If Me.device.DiscInfo.Status = STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Complete Then
                discIsOpenable = False
            ElseIf Me.device.DiscInfo.TotalSize > 0 Then
                discIsOpenable = True
            Else
                discIsOpenable = False
            End If
            If discIsOpenable Then
                Me.lblValueIsOpen.Text = RM.GetString("Yes")
            Else
                Me.lblValueIsOpen.Text = RM.GetString("No")
            End If

            '--add to treeview--
            Dim root As TreeNode = Nothing
            Dim nodeSession As TreeNode = Nothing
            ' The no-disc message is checked before writability, so an empty drive shows this node
            ' and not the "not writable" one.
            If Me.device.State <> STARBURN_DRIVE_STATE.STARBURN_DRIVE_STATE_Ready Then
                root = Me.tvwSessions.Nodes.Add(RM.GetString("There is no disc in the drive, please insert a writable disc"))
                root.ImageIndex = 4
                root.SelectedImageIndex = 4
                ' A Tag of -1 marks message nodes, and tvwSessions_AfterSelect keeps the import
                ' button disabled for them.
                root.Tag = -1
                Me.cmdImportSession.Enabled = False
                Me.cmdImportSession.Text = RM.GetString("Import Session")
                Exit Sub
            End If

            If discIsOpenable Then
                root = Me.tvwSessions.Nodes.Add(Me.lblValueMediaType.Text)
                root.ImageIndex = 0
                root.SelectedImageIndex = 0
                ' The media root gets Tag 0, which also keeps the button disabled. Only session
                ' and track nodes can be imported.
                root.Tag = 0
            Else
                root = Me.tvwSessions.Nodes.Add(RM.GetString("This disc is not writable, please try another disc"))
                root.ImageIndex = 3
                root.SelectedImageIndex = 3
                root.Tag = -1
                Me.cmdImportSession.Enabled = False
                Me.cmdImportSession.Text = RM.GetString("Import Session")
                Exit Sub
            End If

            Dim strTitle As String
            For i As Integer = 0 To Me.device.DiscInfo.Sessions.Count - 1
                Dim session As ISession = Me.device.DiscInfo.Sessions.Item(i)
                Dim lSessionSize As Long = session.GetSize()
                ' "{0:0#}" pads to two digits, so the third session reads "Session 03 (size)".
                strTitle = RM.GetString("Session") & String.Format(" {0:0#} ({1})", i + 1, CDBurnerXP.IO.FormatFileSize.Format(lSessionSize))
                nodeSession = root.Nodes.Add(strTitle)
                nodeSession.ImageIndex = 1
                nodeSession.SelectedImageIndex = 1
                nodeSession.Tag = i + 1

                For j As Integer = 0 To session.Tracks.Count - 1
                    strTitle = RM.GetString("Track") & String.Format(" {0:0#}", j + 1)
                    ' LBA and size are zero-padded to eight digits, e.g. 150 becomes "00000150",
                    ' so the columns line up in the tree.
                    strTitle = strTitle & " - LBA: " & String.Format("{0:0#######}", session.Tracks.Item(j).StartingLBA)
                    strTitle = strTitle & " " & RM.GetString("Size:") & " " & String.Format("{0:0#######}", session.Tracks.Item(j).Size)
                    If session.Tracks.Item(j).Audio Then
                        strTitle = strTitle & " (" & RM.GetString("Audio") & ")"
                    Else
                        strTitle = strTitle & " (" & RM.GetString("Data") & ")"
                    End If
                    If session.Tracks.Item(j).Size = 0 Then
                        strTitle = strTitle & " " & RM.GetString("Empty") & " "
                    End If
                    Dim nodeTrack As TreeNode = nodeSession.Nodes.Add(strTitle)
                    nodeTrack.ImageIndex = 2
                    nodeTrack.SelectedImageIndex = 2
                    ' A track node carries its session's number, not its own. Selecting track 3 of
                    ' session 2 therefore imports session 2.
                    nodeTrack.Tag = i + 1
                Next
            Next
            Me.tvwSessions.ExpandAll()
        Else
            Return
        End If
    End Sub

#End Region

#Region "   Class Event Handlers    "
    Private Sub cmdImportSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportSession.Click
        Me.ImportSession()
        ' The form closes whatever ImportSession returned; the result reaches the caller only
        ' through IsImported.
        Me.Close()
    End Sub

    Private Sub tvwSessions_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwSessions.AfterSelect
        ' The Tag values set in PopulateDiscInfo are -1, 0 or a session count plus one, so they
        ' fit in a Short.
        intSelectedSession = Convert.ToInt16(Me.tvwSessions.SelectedNode.Tag)
        If intSelectedSession > 0 Then
            ' The localized pattern receives the session number, e.g. 2 gives "Import Session 02".
            Me.cmdImportSession.Text = String.Format(RM.GetString("Import Session {0:0#}"), intSelectedSession)
            Me.cmdImportSession.Enabled = True
        Else
            Me.cmdImportSession.Text = RM.GetString("Import Session")
            Me.cmdImportSession.Enabled = False
        End If
    End Sub

    Private Sub tvwSessions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvwSessions.DoubleClick
        ' PerformClick does nothing while the button is disabled, so double-clicking the root or a
        ' message node does not import.
        Me.cmdImportSession.PerformClick()
    End Sub
#End Region


End Class
