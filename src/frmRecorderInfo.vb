' Shows a disc drive's identity and a yes/no list of its read, write and miscellaneous
' capabilities in a tree, and lets the user copy one line or the whole tree as text. Init fills
' the DriveCaps table once per form. Each entry holds a label, an eFeatureX value and a group.
' BuildTree asks the current DeviceX about each value and files the answer under that group's
' parent node. The device comes in through the constructor and is replaced when cboDrive changes
' selection, which rebuilds the tree. The copy handlers read only the tree's node text, never the
' device.
Imports System.Text
Imports NMSDVDXLib
Imports CDBurnerXP.Forms

Public Class frmRecorderInfo
    Inherits BaseForm

    ''' <summary>
    ''' One capability row. Name is the text shown in the tree, Value is the code passed to
    ''' IsFeatureSupported, and Feat picks which of the three parent nodes the row goes under.
    ''' </summary>
    Private Structure DriveCap
        Dim Name As String
        Dim Value As Integer
        Dim Feat As Feature
    End Structure

    ''' <summary>
    ''' 69 slots, indices 0 to 68, and Init assigns every one. BuildTree walks them by index, so
    ''' children under each parent follow the index, not the order of the assignments. The read
    ''' group lists 0-15, then 31-40, then 68; the write group lists 16-30, then 57-67.
    ''' </summary>
    Private DriveCaps(68) As DriveCap
    ''' <summary>
    ''' Values start at 1, so a slot left with its default Feat of 0 would match no Case in
    ''' BuildTree and be left out of the tree.
    ''' </summary>
    Private Enum Feature
        Read = 1
        Write = 2
        Misc = 3
    End Enum

    ' object references
    Private oDevice As DeviceX

    Protected Overrides ReadOnly Property AutoTranslate As Boolean
        Get
            Return True
        End Get
    End Property

    <CLSCompliant(False)> _
    Public Sub New(ByRef oDeviceX As DeviceX)
        ' DriveCaps must be filled before any tree is built. Init touches no controls, so it can
        ' run ahead of InitializeComponent.
        Init()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Pressing Esc clicks cmdClose, which closes the form.
        Me.CancelButton = cmdClose

        ' oDevice is the single device the tree describes. BuildTree reads it, and the cboDrive
        ' handler replaces it.
        oDevice = oDeviceX

        ' With no device passed in, cboDrive is left unset and no device is refreshed.
        If Not oDevice Is Nothing Then
            oDevice.Refresh(True)
            cboDrive.SelectedDevice = oDevice
        End If

    End Sub

    Private Sub Init()
        ' Most labels are a localized prefix plus a media or mode name that is not translated.
        ' Entries whose whole label is looked up in RM skip the prefix.
        Dim sRead As String = RM.GetString("Reads")
        Dim sWrite As String = RM.GetString("Writes")

        'Reads
        DriveCaps(0).Name = sRead & " CD-R"
        DriveCaps(0).Value = eFeatureX.eFeatureX_ReadCDR
        DriveCaps(0).Feat = Feature.Read

        DriveCaps(1).Name = sRead & " CD-RW"
        DriveCaps(1).Value = eFeatureX.eFeatureX_ReadCDRW
        DriveCaps(1).Feat = Feature.Read

        DriveCaps(2).Name = sRead & " DVD ROM"
        DriveCaps(2).Value = eFeatureX.eFeatureX_ReadDVDData
        DriveCaps(2).Feat = Feature.Read

        DriveCaps(3).Name = sRead & " DVD-R"
        DriveCaps(3).Value = eFeatureX.eFeatureX_ReadDVDR
        DriveCaps(3).Feat = Feature.Read

        DriveCaps(4).Name = sRead & " DVD-RW"
        DriveCaps(4).Value = eFeatureX.eFeatureX_ReadDVDRW
        DriveCaps(4).Feat = Feature.Read

        DriveCaps(5).Name = sRead & " DVD-R Dual Layer"
        DriveCaps(5).Value = eFeatureX.eFeatureX_ReadDVDRDualLayer
        DriveCaps(5).Feat = Feature.Read

        DriveCaps(6).Name = sRead & " DVD-Ram"
        DriveCaps(6).Value = eFeatureX.eFeatureX_ReadDVDRAM
        DriveCaps(6).Feat = Feature.Read

        DriveCaps(7).Name = sRead & " DVD+RW"
        DriveCaps(7).Value = eFeatureX.eFeatureX_ReadDVDPlusRW
        DriveCaps(7).Feat = Feature.Read

        DriveCaps(8).Name = sRead & " DVD+R"
        DriveCaps(8).Value = eFeatureX.eFeatureX_ReadDVDPlusR
        DriveCaps(8).Feat = Feature.Read

        DriveCaps(9).Name = sRead & " DVD+R Dual Layer"
        DriveCaps(9).Value = eFeatureX.eFeatureX_ReadDVDPlusRDualLayer
        DriveCaps(9).Feat = Feature.Read

        DriveCaps(10).Name = sRead & " Blu-Ray (BD-R)"
        DriveCaps(10).Value = eFeatureX.eFeatureX_ReadBDR
        DriveCaps(10).Feat = Feature.Read

        DriveCaps(11).Name = sRead & " Blu-Ray (BD-ROM)"
        DriveCaps(11).Value = eFeatureX.eFeatureX_ReadBDROM
        DriveCaps(11).Feat = Feature.Read

        DriveCaps(12).Name = sRead & " Blu-Ray (BD-RE)"
        DriveCaps(12).Value = eFeatureX.eFeatureX_ReadBDRE
        DriveCaps(12).Feat = Feature.Read

        DriveCaps(13).Name = sRead & " HD DVD-R"
        DriveCaps(13).Value = eFeatureX.eFeatureX_ReadHDDVDR
        DriveCaps(13).Feat = Feature.Read

        DriveCaps(14).Name = sRead & " HD DVD-ROM"
        DriveCaps(14).Value = eFeatureX.eFeatureX_ReadHDDVDROM
        DriveCaps(14).Feat = Feature.Read

        DriveCaps(15).Name = sRead & " HD DVD-RAM"
        DriveCaps(15).Value = eFeatureX.eFeatureX_ReadHDDVDRAM
        DriveCaps(15).Feat = Feature.Read

        DriveCaps(31).Name = sRead & " Mode2 Form1"
        DriveCaps(31).Value = eFeatureX.eFeatureX_ReadMode2Form1
        DriveCaps(31).Feat = Feature.Read

        DriveCaps(32).Name = sRead & " Mode2 Form2"
        DriveCaps(32).Value = eFeatureX.eFeatureX_ReadMode2Form2
        DriveCaps(32).Feat = Feature.Read

        DriveCaps(33).Name = RM.GetString("Reads MultiSession")
        DriveCaps(33).Value = eFeatureX.eFeatureX_ReadMultiSession
        DriveCaps(33).Feat = Feature.Read

        DriveCaps(34).Name = sRead & " FP Method2"
        DriveCaps(34).Value = eFeatureX.eFeatureX_ReadFixedPacketM2
        DriveCaps(34).Feat = Feature.Read

        DriveCaps(35).Name = sRead & " RW"
        DriveCaps(35).Value = eFeatureX.eFeatureX_ReadCDRWRead
        DriveCaps(35).Feat = Feature.Read

        DriveCaps(36).Name = sRead & " ISRC"
        DriveCaps(36).Value = eFeatureX.eFeatureX_ReadISRC
        DriveCaps(36).Feat = Feature.Read

        DriveCaps(37).Name = sRead & " UPC"
        DriveCaps(37).Value = eFeatureX.eFeatureX_ReadUPC
        DriveCaps(37).Feat = Feature.Read

        DriveCaps(38).Name = RM.GetString("Reads BarCode")
        DriveCaps(38).Value = eFeatureX.eFeatureX_ReadBarCode
        DriveCaps(38).Feat = Feature.Read

        DriveCaps(39).Name = sRead & " RW SubDeint"
        DriveCaps(39).Value = eFeatureX.eFeatureX_ReadCDRWPlusRW
        DriveCaps(39).Feat = Feature.Read

        DriveCaps(40).Name = sRead & " PW LeadIn"
        DriveCaps(40).Value = eFeatureX.eFeatureX_ReadDriveLeadIn
        DriveCaps(40).Feat = Feature.Read

        DriveCaps(68).Name = sRead & " CD Text"
        DriveCaps(68).Value = eFeatureX.eFeatureX_ReadCDText
        DriveCaps(68).Feat = Feature.Read

        'writes
        DriveCaps(16).Name = sWrite & " CD-R"
        DriveCaps(16).Value = eFeatureX.eFeatureX_WrtCDR
        DriveCaps(16).Feat = Feature.Write

        DriveCaps(17).Name = sWrite & " CD-RW"
        DriveCaps(17).Value = eFeatureX.eFeatureX_WrtCDRW
        DriveCaps(17).Feat = Feature.Write

        DriveCaps(18).Name = sWrite & " DVD-R"
        DriveCaps(18).Value = eFeatureX.eFeatureX_WrtDVDR
        DriveCaps(18).Feat = Feature.Write

        DriveCaps(19).Name = sWrite & " DVD-RW"
        DriveCaps(19).Value = eFeatureX.eFeatureX_WrtDVDRW
        DriveCaps(19).Feat = Feature.Write

        DriveCaps(20).Name = sWrite & " DVD-R Dual Layer"
        DriveCaps(20).Value = eFeatureX.eFeatureX_WrtDVDRDualLayer
        DriveCaps(20).Feat = Feature.Write

        DriveCaps(21).Name = sWrite & " DVD-R Dual Layer (LJ)"
        DriveCaps(21).Value = eFeatureX.eFeatureX_WrtDVDRDualLayerJump
        DriveCaps(21).Feat = Feature.Write

        DriveCaps(22).Name = sWrite & " DVD-RAM"
        DriveCaps(22).Value = eFeatureX.eFeatureX_WrtDVDRAM
        DriveCaps(22).Feat = Feature.Write

        DriveCaps(23).Name = sWrite & " DVD+RW"
        DriveCaps(23).Value = eFeatureX.eFeatureX_WrtDVDPlusRW
        DriveCaps(23).Feat = Feature.Write

        DriveCaps(24).Name = sWrite & " DVD+R"
        DriveCaps(24).Value = eFeatureX.eFeatureX_WrtDVDPlusR
        DriveCaps(24).Feat = Feature.Write

        DriveCaps(25).Name = sWrite & " DVD+R Dual Layer"
        DriveCaps(25).Value = eFeatureX.eFeatureX_WrtDVDPlusRDualLayer
        DriveCaps(25).Feat = Feature.Write

        DriveCaps(26).Name = sWrite & " Blu-Ray (BD-R)"
        DriveCaps(26).Value = eFeatureX.eFeatureX_WrtBDR
        DriveCaps(26).Feat = Feature.Write

        DriveCaps(27).Name = sWrite & " Blu-Ray (BD-RE)"
        DriveCaps(27).Value = eFeatureX.eFeatureX_WrtBDRE
        DriveCaps(27).Feat = Feature.Write

        DriveCaps(28).Name = sWrite & " HD DVD-R"
        DriveCaps(28).Value = eFeatureX.eFeatureX_WrtHDDVDR
        DriveCaps(28).Feat = Feature.Write

        DriveCaps(29).Name = sWrite & " HD DVD-RAM"
        DriveCaps(29).Value = eFeatureX.eFeatureX_WrtHDDVDRAM
        DriveCaps(29).Feat = Feature.Write

        DriveCaps(30).Name = RM.GetString("Write Simulation")
        DriveCaps(30).Value = eFeatureX.eFeatureX_WrtSimulation
        DriveCaps(30).Feat = Feature.Write

        ' Filed in the write group although its label lacks the write prefix; only Feat decides
        ' the group, not the label text.
        DriveCaps(57).Name = RM.GetString("Supports Buffer Underrun Protection")
        DriveCaps(57).Value = eFeatureX.eFeatureX_WrtBUF
        DriveCaps(57).Feat = Feature.Write

        DriveCaps(58).Name = sWrite & " Mode DAO"
        DriveCaps(58).Value = eFeatureX.eFeatureX_WrtTestWriteDAO
        DriveCaps(58).Feat = Feature.Write

        DriveCaps(59).Name = sWrite & " Mode DAO 96 Packet Write"
        DriveCaps(59).Value = eFeatureX.eFeatureX_WrtTestWriteDAOPacket96
        DriveCaps(59).Feat = Feature.Write

        DriveCaps(60).Name = sWrite & " Mode DAO 96 Raw Write"
        DriveCaps(60).Value = eFeatureX.eFeatureX_WrtTestWriteDAORaw96
        DriveCaps(60).Feat = Feature.Write

        DriveCaps(61).Name = sWrite & " Mode DAO 16"
        DriveCaps(61).Value = eFeatureX.eFeatureX_WrtTestWriteDAORaw16
        DriveCaps(61).Feat = Feature.Write

        DriveCaps(62).Name = sWrite & " Mode RAW DAO"
        DriveCaps(62).Value = eFeatureX.eFeatureX_WrtTestWriteDAORaw
        DriveCaps(62).Feat = Feature.Write

        DriveCaps(63).Name = sWrite & " Mode DAO CD Text"
        DriveCaps(63).Value = eFeatureX.eFeatureX_WrtTestWriteDAOCDText
        DriveCaps(63).Feat = Feature.Write

        DriveCaps(64).Name = sWrite & " Mode SAO"
        DriveCaps(64).Value = eFeatureX.eFeatureX_WrtTestWriteSAO
        DriveCaps(64).Feat = Feature.Write

        DriveCaps(65).Name = sWrite & " Mode TAO"
        DriveCaps(65).Value = eFeatureX.eFeatureX_WrtTestWriteTAO
        DriveCaps(65).Feat = Feature.Write

        DriveCaps(66).Name = sWrite & " Mode Packet Write"
        DriveCaps(66).Value = eFeatureX.eFeatureX_WrtTestWritePacket
        DriveCaps(66).Feat = Feature.Write

        DriveCaps(67).Name = sWrite & " CD Text"
        DriveCaps(67).Value = eFeatureX.eFeatureX_WrtCDText
        DriveCaps(67).Feat = Feature.Write

        'Misc
        DriveCaps(41).Name = RM.GetString("Supports C2 Pointers")
        DriveCaps(41).Value = eFeatureX.eFeatureX_MiscSupportsC2Pointers
        DriveCaps(41).Feat = Feature.Misc

        DriveCaps(42).Name = RM.GetString("Plays Audio")
        DriveCaps(42).Value = eFeatureX.eFeatureX_MiscPlayAudio
        DriveCaps(42).Feat = Feature.Misc

        DriveCaps(43).Name = RM.GetString("Delivers Composite")
        DriveCaps(43).Value = eFeatureX.eFeatureX_MiscDeliversComposite
        DriveCaps(43).Feat = Feature.Misc

        DriveCaps(44).Name = RM.GetString("Supports Digital Port 1")
        DriveCaps(44).Value = eFeatureX.eFeatureX_MiscDigitalPort1
        DriveCaps(44).Feat = Feature.Misc

        DriveCaps(45).Name = RM.GetString("Supports Digital Port 2")
        DriveCaps(45).Value = eFeatureX.eFeatureX_MiscDigitalPort2
        DriveCaps(45).Feat = Feature.Misc

        DriveCaps(46).Name = RM.GetString("Uses CDDA Cmd")
        DriveCaps(46).Value = eFeatureX.eFeatureX_MiscMode2Form2
        DriveCaps(46).Feat = Feature.Misc

        DriveCaps(47).Name = RM.GetString("Accurate CDDA")
        DriveCaps(47).Value = eFeatureX.eFeatureX_MiscCDDAAccurate
        DriveCaps(47).Feat = Feature.Misc

        DriveCaps(48).Name = RM.GetString("Lock Supported")
        DriveCaps(48).Value = eFeatureX.eFeatureX_MiscLockSupported
        DriveCaps(48).Feat = Feature.Misc

        DriveCaps(49).Name = RM.GetString("Lock State")
        DriveCaps(49).Value = eFeatureX.eFeatureX_MiscLocked
        DriveCaps(49).Feat = Feature.Misc

        DriveCaps(50).Name = RM.GetString("Prevent Allow Jumper")
        DriveCaps(50).Value = eFeatureX.eFeatureX_MiscPreventJumper
        DriveCaps(50).Feat = Feature.Misc

        DriveCaps(51).Name = RM.GetString("Eject Supported")
        DriveCaps(51).Value = eFeatureX.eFeatureX_MiscEject
        DriveCaps(51).Feat = Feature.Misc

        DriveCaps(52).Name = RM.GetString("Supports Seprate Volume")
        DriveCaps(52).Value = eFeatureX.eFeatureX_MiscSeprateVolume
        DriveCaps(52).Feat = Feature.Misc

        DriveCaps(53).Name = RM.GetString("Supports Mute Seperate")
        DriveCaps(53).Value = eFeatureX.eFeatureX_MiscMuteSeperate
        DriveCaps(53).Feat = Feature.Misc

        DriveCaps(54).Name = RM.GetString("Supports DiscPresent")
        DriveCaps(54).Value = eFeatureX.eFeatureX_MiscDiscPresent
        DriveCaps(54).Feat = Feature.Misc

        DriveCaps(55).Name = RM.GetString("SW Slot Select")
        DriveCaps(55).Value = eFeatureX.eFeatureX_MiscSWSlotSelect
        DriveCaps(55).Feat = Feature.Misc

        DriveCaps(56).Name = RM.GetString("Supports Side Change")
        DriveCaps(56).Value = eFeatureX.eFeatureX_MiscSideChange
        DriveCaps(56).Feat = Feature.Misc

        '41 - 56 misc
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from oDevice: six info lines at the root, then three group parents
    ''' whose children come from DriveCaps in index order. It is run from
    ''' cboDrive_SelectedIndexChanged after oDevice has been replaced. Each call starts from a
    ''' cleared tree, so repeated calls do not pile up nodes.
    ''' </summary>
    Public Sub BuildTree()
        Dim oNode As TreeNode
        Dim oRead, oWrite, oMisc As TreeNode
        Dim lFeature As Integer
        Dim bReturn As Boolean

        With tvwRecInfo
            .Nodes.Clear()

            ' With no device the tree stays empty. This also keeps the Nodes(0) call at the end
            ' from running on an empty collection.
            If oDevice Is Nothing Then Exit Sub

            'get device info
            oNode = .Nodes.Add(RM.GetString("Vendor:") & " " & oDevice.GetVendor)
            oNode.ImageIndex = 1
            oNode.SelectedImageIndex = 1 'blue (i)

            oNode = .Nodes.Add(RM.GetString("Model:") & " " & oDevice.GetModel)
            oNode.ImageIndex = 1
            oNode.SelectedImageIndex = 1 'blue (i)

            oNode = .Nodes.Add(RM.GetString("Firmware Version:") & " " & oDevice.GetFirmwareVersion)
            oNode.ImageIndex = 1
            oNode.SelectedImageIndex = 1 'blue (i)

            ' IIf evaluates both branches and returns Object, so GetMaxWriteSpeed is called twice
            ' and the concatenation is late bound. A speed of 0 or less shows as Not reported;
            ' 4234 shows as 4234 KB/s.
            oNode = .Nodes.Add(RM.GetString("Max Burn Speed:") & " " & IIf(oDevice.GetMaxWriteSpeed > 0, oDevice.GetMaxWriteSpeed.ToString & " KB/s", "Not reported")) 'late binding
            oNode.ImageIndex = 1
            oNode.SelectedImageIndex = 1 'blue (i)

            ' Same rule as the burn speed: 0 or less shows Not reported, and both IIf branches are
            ' evaluated.
            oNode = .Nodes.Add(RM.GetString("Max Read Speed:") & " " & IIf(oDevice.GetMaxReadSpeed > 0, oDevice.GetMaxReadSpeed.ToString & " KB/s", "Not reported"))
            oNode.ImageIndex = 1
            oNode.SelectedImageIndex = 1 'blue (i)

            ' VB's / is floating-point division, so the figure can carry a fraction: 2048 shows as
            ' 2 MB, 1536 as 1.5 MB.
            oNode = .Nodes.Add(RM.GetString("Buffer Size:") & " " & oDevice.GetCacheSize / 1024 & " MB")
            oNode.ImageIndex = 1
            oNode.SelectedImageIndex = 1 'blue (i)

            lFeature = 0

            'add feature/misc parent nodes
            oRead = New TreeNode 'supported read features
            oWrite = New TreeNode 'write
            oMisc = New TreeNode 'misc

            ' The group parents are added at the root after the six info lines, so they appear
            ' below them. They are added before their children are filled.
            oRead.Text = RM.GetString("Supported Read Features")
            oRead.ImageIndex = 4
            oRead.SelectedImageIndex = 4
            .Nodes.Add(oRead)

            oWrite.Text = RM.GetString("Supported Write Features")
            oWrite.ImageIndex = 5
            oWrite.SelectedImageIndex = 5
            .Nodes.Add(oWrite)

            oMisc.Text = RM.GetString("Misc Features")
            oMisc.ImageIndex = 6
            oMisc.SelectedImageIndex = 6 'settings icon
            .Nodes.Add(oMisc)

            'features
            For lFeature = 0 To DriveCaps.Length - 1
                'this is a test. Just because supported now does
                'not mean it will be able to write to the device.
                'The write methods should verify before initiating
                'writing and report errors if not supported.
                bReturn = oDevice.IsFeatureSupported(DriveCaps(lFeature).Value)

                ' Each result becomes a child line such as "Reads CD-R: Yes" or "Reads CD-R: No".
                ' The three branches differ only in which parent receives the line.
                Select Case DriveCaps(lFeature).Feat
                    Case Feature.Read
                        oNode = oRead.Nodes.Add(DriveCaps(lFeature).Name & IIf(bReturn, ": " & RM.GetString("Yes"), ": " & RM.GetString("No")))
                        ' Image 2 marks a supported feature and 3 an unsupported one. IIf returns
                        ' Object, which is converted implicitly to the Integer index.
                        oNode.ImageIndex = IIf(bReturn, 2, 3)
                        oNode.SelectedImageIndex = oNode.ImageIndex
                    Case Feature.Write
                        oNode = oWrite.Nodes.Add(DriveCaps(lFeature).Name & IIf(bReturn, ": " & RM.GetString("Yes"), ": " & RM.GetString("No")))
                        oNode.ImageIndex = IIf(bReturn, 2, 3)
                        oNode.SelectedImageIndex = oNode.ImageIndex
                    Case Feature.Misc
                        oNode = oMisc.Nodes.Add(DriveCaps(lFeature).Name & IIf(bReturn, ": " & RM.GetString("Yes"), ": " & RM.GetString("No")))
                        oNode.ImageIndex = IIf(bReturn, 2, 3)
                        oNode.SelectedImageIndex = oNode.ImageIndex
                End Select
            Next lFeature

            ' Nodes(0) is the Vendor line. Scrolling to it after ExpandAll brings the top of the
            ' fully expanded tree back into view.
            .ExpandAll()
            .Nodes(0).EnsureVisible()

        End With
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies only the selected line's text, for example "Reads CD-R: Yes". With nothing selected,
    ''' the clipboard is left alone.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        If tvwRecInfo.SelectedNode IsNot Nothing Then
            CDBurnerXP.IO.SafeClipboard.SetData(tvwRecInfo.SelectedNode.Text, True)
        End If
    End Sub

    ''' <summary>
    ''' Copies the whole tree as indented plain text, one line per node, in the same order the tree
    ''' shows them.
    ''' </summary>
    Private Sub mnuCopyAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyAll.Click
        Dim sb As New StringBuilder()
        AppendAllText(tvwRecInfo.Nodes, sb)
        CDBurnerXP.IO.SafeClipboard.SetData(sb.ToString, True)
    End Sub

    ''' <summary>
    ''' Depth-first, pre-order recursion: a node's own line is written before its children's. The
    ''' indent is two spaces per Level, so a root line such as "Misc Features" starts at column 0
    ''' and its child "Plays Audio: Yes" starts after two spaces.
    ''' </summary>
    Private Sub AppendAllText(nodes As TreeNodeCollection, allText As StringBuilder)
        For Each node As TreeNode In nodes
            allText.AppendLine(String.Empty.PadLeft(node.Level * 2, " "c) & node.Text)
            AppendAllText(node.Nodes, allText)
        Next
    End Sub

    ''' <summary>
    ''' A TreeView does not select a node on a right-click by itself. Selecting the node under the
    ''' pointer on any button press makes Copy act on the node that was clicked. A press on empty
    ''' space keeps the previous selection.
    ''' </summary>
    Private Sub tvwRecInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvwRecInfo.MouseDown
        Dim oNode As TreeNode
        oNode = tvwRecInfo.GetNodeAt(e.Location)

        If Not oNode Is Nothing Then
            'Update the selected node
            tvwRecInfo.SelectedNode = oNode
        End If
    End Sub

    ''' <summary>
    ''' SelectedDevice may be Nothing. In that case BuildTree only clears the tree and returns.
    ''' </summary>
    Private Sub cboDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDrive.SelectedIndexChanged
        oDevice = cboDrive.SelectedDevice
        BuildTree()
    End Sub

End Class
