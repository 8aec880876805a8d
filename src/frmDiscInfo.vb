' Shows a tree of facts about one optical drive and the disc in it, with a pie chart of the disc's
' free and used space. A background worker triggers every rebuild: on load, on media change, on
' the Refresh button and on the logical/physical switch. The worker at once marshals
' PopulateDiscInfo back to the UI thread, so all device reads and tree building run there. Each
' trigger checks IsBusy first, so only one rebuild runs at a time. Errors thrown during a rebuild
' reach the RunWorkerCompleted handler, which re-enables the button and shows the message.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Text
Imports CDBurnerXP.IO
Imports CDBurnerXP.Controls
Public Class frmDiscInfo
    Inherits CDBurnerXP.Forms.BaseForm

    ''' <summary>
    ''' Device passed to the constructor and read by every rebuild; when it is Nothing,
    ''' PopulateDiscInfo does nothing.
    ''' </summary>
    Private oDevice As NMSDVDXLib.DeviceX
    ''' <summary>
    ''' While True, the Closing handler vetoes any attempt to close the form.
    ''' </summary>
    Private m_blnClosing As Boolean = False
    Private is_Data As Boolean
    <CLSCompliant(False)> _
    Public Sub New(ByRef objDeviceX As NMSDVDXLib.DeviceX, ByVal isData As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        is_Data = isData
        ' Makes the Escape key act as the Close button.
        CancelButton = Me.cmdClose


        oDevice = objDeviceX
    End Sub

    Private Sub frmDiscInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = RM.GetString("Disc Information")
        cmdClose.Text = RM.GetString("Close")
        optLogical.Text = RM.GetString("Show logical disc space")
        optPhysical.Text = RM.GetString("Show physical disc space")
        FreeSpace.PieText = RM.GetString("Free Space")
        UsedSpace.PieText = RM.GetString("Used Space")
        mnuCopy.Text = RM.GetString("Copy")
        cmdRefreshDisc.Text = RM.GetString("Refresh Disc")
        MediaChart.UnitText = RM.GetString("MB")
        ' The first fill of the tree runs through the worker like every later refresh, so a
        ' refresh started meanwhile is refused by the IsBusy checks.
        bgwRefresh.RunWorkerAsync()
    End Sub

    Protected Overrides Sub OnMediaChanged(VolumeLabel As String)
        ' RunWorkerAsync throws if the worker is still running, so a media change during a rebuild
        ' is dropped rather than queued.
        If Not Me.bgwRefresh.IsBusy Then
            bgwRefresh.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from fresh device data: drive root, then disc node with status,
    ''' type, media, session and space rows, then one node per session holding its tracks. Nodes are
    ''' built on tnRoot, which is attached to the TreeView only at the end (or in the no-media
    ''' branch), so a half-built tree is never shown.
    ''' </summary>
    Private Sub PopulateDiscInfo()
        If oDevice Is Nothing Then
            Exit Sub
        End If

        ' Busy cursor and disabled button are restored at the end or in the no-media exit; an
        ' exception skips both and leaves them to RunWorkerCompleted.
        Me.Cursor = Cursors.WaitCursor

        cmdRefreshDisc.Enabled = False
        ' Lets the cursor and disabled button paint before the blocking device calls below.
        Application.DoEvents()

        Dim nSessionNumber As Short

        Dim nTempSession As Short
        Dim nTrackNumber As Short
        Dim nVolTypes As Integer
 
        Dim tnRoot As New TreeNode
        Dim tnDiscNode As New TreeNode
        Dim tnSubNode As TreeNode
        Dim tnTrackNode As TreeNode
        Dim sVolTypes As String = String.Empty

        Dim dblCapacity As Double

        Dim oTrack As New NMSDVDXLib.TrackInfoX
        Dim oTocX As New NMSDVDXLib.TocX
        Dim oDiscInfo As NMSDVDXLib.DiscInfoX

        Dim nTotalBlocks As Long
        Dim nFreeBlocks As Long
        Dim nUsedBlocks As Long

        ' The device is refreshed before GetDiscInfo so the figures reflect the media now in the
        ' drive, not a cached reading.
        oDevice.Refresh(True)
        oDiscInfo = oDevice.GetDiscInfo

        '-------------------------------
        ' display drives in tree
        '-------------------------------
        tvwDiscInfo.Nodes.Clear()

        ' Produces text such as "E:  <vendor>  <model>  v<firmware>".
        tnRoot.Text = oDevice.GetDriveLetter & ":  " & oDevice.GetVendor & "  " & oDevice.GetModel & "  v" & oDevice.GetFirmwareVersion
        tnRoot.ImageIndex = 1
        tnRoot.SelectedImageIndex = 1

        'display disc in tree
        tnRoot.Nodes.Add(tnDiscNode)
        tnDiscNode.Text = RM.GetString("Disc")

        tnDiscNode.ImageIndex = 0
        tnDiscNode.SelectedImageIndex = 0
        ' The chart title takes the disc node's text at this point; when the no-media or unknown
        ' branches later rename the disc node, the title is not updated.
        MediaChart.ChartTitle = tnDiscNode.Text

        ' A status outside these four cases adds no status row.
        Select Case oDiscInfo.GetDiscStatus
            Case NMSDVDXLib.eDiscStatusX.eDiscClosed
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Status:") & " " & RM.GetString("Disc Closed"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eDiscStatusX.eDiscEmpty
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Status:") & " " & RM.GetString("Disc Empty"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eDiscStatusX.eDiscOpen
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Status:") & " " & RM.GetString("Disc Open"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eDiscStatusX.edisc_Unknown
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Status:") & " " & RM.GetString("Unknown"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2
        End Select

        ' The disc type row is added only for CD media; other media get no type row at all.
        If oDiscInfo.IsCDMediaType Then
            Select Case oDiscInfo.GetCDDiscType
                Case NMSDVDXLib.eCDDiscTypeX.eCDDiscTypeCDDA
                    tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Type:") & " " & RM.GetString("CD-DA/CD-ROM"))
                    tnSubNode.ImageIndex = 2
                    tnSubNode.SelectedImageIndex = 2

                Case NMSDVDXLib.eCDDiscTypeX.eCDDiscTypeCDI
                    tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Type:") & " " & RM.GetString("CDI Format"))
                    tnSubNode.ImageIndex = 2
                    tnSubNode.SelectedImageIndex = 2

                Case NMSDVDXLib.eCDDiscTypeX.eCDDiscTypeXA
                    tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Type:") & " " & RM.GetString("CDROM XA Format"))
                    tnSubNode.ImageIndex = 2
                    tnSubNode.SelectedImageIndex = 2

                Case NMSDVDXLib.eCDDiscTypeX.eCDDiscTypeUnknown
                    tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Type:") & " " & RM.GetString("Unknown"))
                    tnSubNode.ImageIndex = 4
                    tnSubNode.SelectedImageIndex = 4

                Case Else
                    tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Type:") & " " & RM.GetString("N/A"))
                    tnSubNode.ImageIndex = 4
                    tnSubNode.SelectedImageIndex = 4
            End Select
        End If

        Select Case oDiscInfo.GetMediaType
            Case NMSDVDXLib.eMediaTypeX.eMediaTypeUnknown
                ' An unknown media type is labelled CD-ROM rather than unknown.
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "CD-ROM")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeCDR
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "CD-R")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeCDRW
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "CD-R/W")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeDVDROM
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "DVD-ROM")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeDVDRAM
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "DVD-RAM")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeDVDR
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "DVD-R")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeDVDRW
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "DVD-R/W")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeDVDRDualLayer
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "DVD-R Dual Layer")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeDVDPRW
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "DVD+R/W")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeDVDPR
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "DVD+R")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeDVDPRDualLayer
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "DVD+R Dual Layer")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeBDR
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "BD-R(Blu-Ray)")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeBDRE
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "BD-RE(Blu-Ray)")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eMediaTypeX.eMediaTypeBDROM
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Media Type:") & " " & "BD-ROM(Blu-Ray)")
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            ' With no media, the tree is rebuilt with only the drive and disc nodes, dropping the
            ' status and type rows added above. The cursor and button are restored here because
            ' this exit skips the code at the end. The pie is emptied, so that it shows no figures
            ' of the disc before.
            Case NMSDVDXLib.eMediaTypeX.eMediaTypeNoMedia
                FreeSpace.PieValue = 0
                UsedSpace.PieValue = 0
                tnRoot.Nodes.Clear()
                tnDiscNode.Nodes.Clear()
                tnRoot.Nodes.Add(tnDiscNode)
                tvwDiscInfo.Nodes.Add(tnRoot)
                tvwDiscInfo.ExpandAll()

                tnDiscNode.Text = RM.GetString("No Media In Drive")
                tnDiscNode.ImageIndex = 4
                tnDiscNode.SelectedImageIndex = 4
                Me.Cursor = Cursors.Default
                cmdRefreshDisc.Enabled = True
                Exit Sub

            ' The disc node is renamed "Unknown", but unlike the no-media case the rest of the
            ' tree is still built.
            Case Else
                tnDiscNode.Text = RM.GetString("Unknown")
                tnDiscNode.ImageIndex = 4
                tnDiscNode.SelectedImageIndex = 4
        End Select

        ' Every outcome adds a row; any status outside the four listed cases gets the "Unknown"
        ' text and image 4.
        Select Case oDiscInfo.GetLastSessionStatus
            Case NMSDVDXLib.eSessionStatusX.eSessionEmpty
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Last Session Status:") & " " & RM.GetString("Empty"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eSessionStatusX.eSessionIncomplete
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Last Session Status:") & " " & RM.GetString("Incomplete"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eSessionStatusX.eSessionDamaged
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Last Session Status:") & " " & RM.GetString("Reserved"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case NMSDVDXLib.eSessionStatusX.eSessionComplete
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Last Session Status:") & " " & RM.GetString("Complete"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

            Case Else
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Last Session Status:") & " " & RM.GetString("Unknown"))
                tnSubNode.ImageIndex = 4
                tnSubNode.SelectedImageIndex = 4
        End Select

        tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Number Of Sessions:") & " " & CType(oDiscInfo.GetSessionCount, String))
        tnSubNode.ImageIndex = 2
        tnSubNode.SelectedImageIndex = 2

        ' Image 3 marks "Yes" rows and image 4 marks "No", unknown and N/A rows throughout the
        ' tree.
        If oDiscInfo.IsOpen Then
            tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Is Open:") & " " & RM.GetString("Yes"))
            tnSubNode.ImageIndex = 3
            tnSubNode.SelectedImageIndex = 3
        Else
            tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("Disc Is Open:") & " " & RM.GetString("No"))
            tnSubNode.ImageIndex = 4
            tnSubNode.SelectedImageIndex = 4
        End If

        ' Each query passes optLogical.Checked, so the three figures follow the chosen radio
        ' button; physical is asked for when it is unchecked.
        nTotalBlocks = oDevice.GetCapacityBlocks(optLogical.Checked)
        ' Blocks are taken as 2048 bytes each, and the product is formed in Double, not Long.
        ' Dividing by 1048576 gives MB: 359844 blocks are 736960512 bytes, which is 702.82 MB.
        dblCapacity = nTotalBlocks * 2048.0
        MediaChart.MaxValue = dblCapacity / 1048576
        'DISPLAY FREE SPACE
        nFreeBlocks = oDevice.GetFreeSpaceBlocks(optLogical.Checked)
        dblCapacity = nFreeBlocks * 2048.0
        FreeSpace.PieValue = dblCapacity / 1048576

        'DISPLAY USED SPACE
        nUsedBlocks = oDevice.GetUsedSpaceBlocks(optLogical.Checked)
        dblCapacity = nUsedBlocks * 2048.0
        UsedSpace.PieValue = dblCapacity / 1048576

        ' The 0####### format pads block counts to eight digits, so 359844 shows as 00359844; MB
        ' values show with two decimals.
        tnSubNode = tnDiscNode.Nodes.Add(String.Format(RM.GetString("Total Space:") & " {0} MB, {1:0#######} " & RM.GetString("Blocks"), MediaChart.MaxValue.ToString("0.00"), nTotalBlocks))
        tnSubNode.ImageIndex = 2
        tnSubNode.SelectedImageIndex = 2

        tnSubNode = tnDiscNode.Nodes.Add(String.Format(RM.GetString("Free Space:") & " {0} MB, {1:0#######} " & RM.GetString("Blocks"), FreeSpace.PieValue.ToString("0.00"), nFreeBlocks))
        tnSubNode.ImageIndex = 2
        tnSubNode.SelectedImageIndex = 2

        tnSubNode = tnDiscNode.Nodes.Add(String.Format(RM.GetString("Used Space:") & " {0} MB, {1:0#######} " & RM.GetString("Blocks"), UsedSpace.PieValue.ToString("0.00"), nUsedBlocks))
        tnSubNode.ImageIndex = 2
        tnSubNode.SelectedImageIndex = 2

        'created session node
        Dim tnSessionNode As New TreeNode


        ' With a last track number of 0 the loop does not run and no session nodes appear.
        For nTrackNumber = 1 To oDiscInfo.GetLastTrackNumber()
            'create track tree node for every session
            tnTrackNode = New TreeNode

            ' A failed read adds a "No Track Data" row to the disc node and ends the loop;
            ' sessions and tracks already added stay in the tree.
            If Not oDevice.ReadTrackInfo(oTrack, nTrackNumber) Then                 ' this should never fail
                tnSubNode = tnDiscNode.Nodes.Add(RM.GetString("No Track Data"))
                tnSubNode.ImageIndex = 4
                tnSubNode.SelectedImageIndex = 4
                Exit For
            End If

            nSessionNumber = oTrack.GetSessionNumber
            'track Trace collects track info
            If nTempSession <> nSessionNumber Then
                tnSessionNode = New TreeNode
                nTempSession = nSessionNumber
                'created session treenode
                tnSessionNode.Text = RM.GetString("Session:") & String.Format(" {0:00}", nTempSession)
                tnSessionNode.ImageIndex = 5
                tnSessionNode.SelectedImageIndex = 5
                'add session to parent node (DISK)
                tnDiscNode.Nodes.Add(tnSessionNode)
            End If

            tnTrackNode.Text = RM.GetString("Track:") & String.Format(" {0:00}", nTrackNumber)
            tnTrackNode.ImageIndex = 6
            tnTrackNode.SelectedImageIndex = 6
            ' The track goes under whichever session node was created last, so grouping is correct
            ' only while the device reports tracks in session order.
            tnSessionNode.Nodes.Add(tnTrackNode)

            tnSubNode = tnTrackNode.Nodes.Add(String.Format("LBA: {0:0#######}", oTrack.GetStartLBA))
            tnSubNode.ImageIndex = 2
            tnSubNode.SelectedImageIndex = 2

            tnSubNode = tnTrackNode.Nodes.Add(String.Format(RM.GetString("Size:") & " {0:0#######} " & RM.GetString("Blocks"), oTrack.GetSizeBlocks))
            tnSubNode.ImageIndex = 2
            tnSubNode.SelectedImageIndex = 2

            tnSubNode = tnTrackNode.Nodes.Add(String.Format(RM.GetString("Block Size:") & " {0} " & RM.GetString("Bytes"), oTrack.GetBlockSize))
            tnSubNode.ImageIndex = 2
            tnSubNode.SelectedImageIndex = 2

            If oTrack.IsBlank Then
                tnSubNode = tnTrackNode.Nodes.Add(RM.GetString("Empty Track:") & " " & RM.GetString("Yes"))
                tnSubNode.ImageIndex = 3
                tnSubNode.SelectedImageIndex = 3
            Else
                tnSubNode = tnTrackNode.Nodes.Add(RM.GetString("Empty Track:") & " " & RM.GetString("No"))
                tnSubNode.ImageIndex = 4
                tnSubNode.SelectedImageIndex = 4
            End If

            ' track type audio: CDDBId needed for CD identification
            '-------------------------------------------------------
            If oTrack.IsAudio Then
                tnSubNode = tnTrackNode.Nodes.Add(RM.GetString("Track Type:") & " " & RM.GetString("Audio"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

                ' get CDDBId from TOC
                ' ---------------------
                If oDevice.ReadToc(oTocX) Then
                    tnSubNode = tnTrackNode.Nodes.Add(RM.GetString("CDDB Id:") & " " & oTocX.GetCDDBID())
                    tnSubNode.ImageIndex = 2
                    tnSubNode.SelectedImageIndex = 2
                End If

                ' track type data
                '------------------------------------------------------
            Else
                tnSubNode = tnTrackNode.Nodes.Add(RM.GetString("Track Type:") & " " & RM.GetString("Data"))
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2

                ' Reset per track, since the string is built by appending and would otherwise
                ' carry the previous data track's names.
                sVolTypes = String.Empty
                nVolTypes = oDevice.GetLogicalVolumeTypes(nTrackNumber)
                ' The result is a bit set; 0 means no known file system, shown as " Unknown". Each
                ' set flag adds its name, so ISO9660 plus Joliet yields " ISO9660  JOLIET ".
                If nVolTypes = 0 Then
                    sVolTypes = sVolTypes & " " & RM.GetString("Unknown")
                Else
                    If (nVolTypes And NMSDVDXLib.eListAvailableVolumeTypesX.eVolumeTypeISO9660) > 0 Then
                        sVolTypes = sVolTypes & " " & "ISO9660 "
                    End If
                    If (nVolTypes And NMSDVDXLib.eListAvailableVolumeTypesX.eVolumeTypeJoliet) > 0 Then
                        sVolTypes = sVolTypes & " " & "JOLIET "
                    End If
                    If (nVolTypes And NMSDVDXLib.eListAvailableVolumeTypesX.eVolumeTypeUDF) > 0 Then
                        sVolTypes = sVolTypes & " " & "UDF "
                    End If
                End If

                tnSubNode = tnTrackNode.Nodes.Add(RM.GetString("Volume Type:") & sVolTypes)
                tnSubNode.ImageIndex = 2
                tnSubNode.SelectedImageIndex = 2
            End If
        Next

        tvwDiscInfo.Nodes.Add(tnRoot)
        tvwDiscInfo.ExpandAll()
        ' Scrolls back to the top of the tree, which ExpandAll may have moved.
        tvwDiscInfo.Nodes(0).EnsureVisible()

        Me.Cursor = Cursors.Default
        cmdRefreshDisc.Enabled = True

    End Sub

    ''' <summary>
    ''' Closing is cancelled only while m_blnClosing is True; otherwise the form closes normally.
    ''' </summary>
    Private Sub frmDiscInfo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If m_blnClosing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub optLogical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLogical.CheckedChanged
        ' CheckedChanged fires both when optLogical is checked and when it is unchecked, so either
        ' choice reloads the space figures. The And evaluates both sides, which is harmless here.
        If ((Not oDevice Is Nothing) And (Not Me.bgwRefresh.IsBusy)) Then
            bgwRefresh.RunWorkerAsync()
        End If
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        If Not tvwDiscInfo.SelectedNode Is Nothing Then
            ' Copies the visible text of the selected row, including its label, for example "Free
            ' Space: 702.82 MB, 00359844 Blocks".
            SafeClipboard.SetData(tvwDiscInfo.SelectedNode.Text, True)
        End If
    End Sub

    ''' <summary>
    ''' TreeView does not select a node on right-click by itself; selecting it here makes the Copy
    ''' menu act on the row under the pointer.
    ''' </summary>
    Private Sub tvwDiscInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwDiscInfo.MouseDown
        Dim clickedNode As TreeNode = tvwDiscInfo.GetNodeAt(e.Location)
        If Not (clickedNode Is Nothing) Then
            tvwDiscInfo.SelectedNode = clickedNode
        End If
    End Sub

    Private Delegate Sub DiscRefreshDelegate()

    ''' <summary>
    ''' Ignoring the click while busy avoids the exception RunWorkerAsync throws on a running
    ''' worker.
    ''' </summary>
    Private Sub cmdRefreshDisc_Click(sender As Object, e As EventArgs) Handles cmdRefreshDisc.Click
        If bgwRefresh.IsBusy Then
            Exit Sub
        End If
        bgwRefresh.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' DoWork normally runs on a pool thread, so InvokeRequired is True. Invoke then blocks this
    ''' thread until PopulateDiscInfo finishes on the UI thread. An exception from it comes back
    ''' through Invoke, which makes the worker report it in e.Error.
    ''' </summary>
    Private Sub bgwRefresh_DoWork(sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwRefresh.DoWork

        If Me.InvokeRequired Then
            'to refresh UI
            Me.Invoke(New DiscRefreshDelegate(AddressOf PopulateDiscInfo))
        Else
            ' The Else branch runs only if DoWork is on the UI thread; it disables the button,
            ' which PopulateDiscInfo also does.
            cmdRefreshDisc.Enabled = False
            PopulateDiscInfo()
        End If

    End Sub

    Private Sub bgwRefresh_RunWorkerCompleted(sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRefresh.RunWorkerCompleted
        ' PopulateDiscInfo re-enables the button itself. This also covers runs that returned early
        ' because no device was set, or that a device error stopped, which the user is told of.
        cmdRefreshDisc.Enabled = True
        If e.Error IsNot Nothing Then
            ' An exception stops PopulateDiscInfo before its own reset, so the busy cursor is
            ' cleared here.
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, e.Error.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
