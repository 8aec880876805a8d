' Stands in for NMSDVDXLib, the recorder SDK behind the erase, disc information and recorder information
' windows (DeviceX / IDeviceX, DiscInfoX, TrackInfoX, TocX, DeviceErrorX and their enums). Every answer is
' read from the virtual recorder (VirtualRecorder.vb); the StarBurnX Drive of a recorder is also its DeviceX.
Imports System.Text
Imports System.Threading
Imports VirtualRecorder

Namespace NMSDVDXLib

    Public Enum eDiscStatusX
        eDiscEmpty = 0
        eDiscOpen = 1
        eDiscClosed = 2
        edisc_Unknown = 3
    End Enum

    Public Enum eCDDiscTypeX
        eCDDiscTypeCDDA = 0
        eCDDiscTypeCDI = &H10
        eCDDiscTypeXA = &H20
        eCDDiscTypeUnknown = &HFF
    End Enum

    ''' <summary>The medium in the drive. The NMS_MEDIA_ names are the SDK's other spelling of the same values.</summary>
    Public Enum eMediaTypeX
        eMediaTypeUnknown = 0
        eMediaTypeCDR = 1
        eMediaTypeCDRW = 2
        eMediaTypeDVDROM = 3
        eMediaTypeDVDR = 4
        eMediaTypeDVDRW = 5
        eMediaTypeDVDRDualLayer = 6
        eMediaTypeDVDRAM = 7
        eMediaTypeDVDPR = 8
        eMediaTypeDVDPRW = 9
        eMediaTypeDVDPRDualLayer = 10
        eMediaTypeDVDPRWDualLayer = 11
        eMediaTypeBDROM = 12
        eMediaTypeBDR = 13
        eMediaTypeBDRE = 14
        eMediaTypeNoMedia = 15
        NMS_MEDIA_CDRW = eMediaTypeCDRW
        NMS_MEDIA_DVDMINUSRW = eMediaTypeDVDRW
        NMS_MEDIA_DVDPLUSRW = eMediaTypeDVDPRW
        NMS_MEDIA_DVDPLUSRW_DOUBLELAYER = eMediaTypeDVDPRWDualLayer
        NMS_MEDIA_BDREWRITABLE_DB = eMediaTypeBDRE
    End Enum

    Public Enum eSessionStatusX
        eSessionEmpty = 0
        eSessionIncomplete = 1
        eSessionDamaged = 2
        eSessionComplete = 3
    End Enum

    <Flags>
    Public Enum eListAvailableVolumeTypesX
        eVolumeTypeISO9660 = 1
        eVolumeTypeJoliet = 2
        eVolumeTypeUDF = 4
    End Enum

    Public Enum eEraseStatusCodeX
        NMS_ERASEPREPARING = 0
        NMS_ERASEPROGRESS = 1
        NMS_ERASECOMPLETE = 2
        NMS_ERASEERROR = 3
    End Enum

    ''' <summary>Drive capabilities. The NMS_FEATURE_ names are the SDK's other spelling of write features.</summary>
    Public Enum eFeatureX
        eFeatureX_ReadCDR = 0
        eFeatureX_ReadCDRW = 1
        eFeatureX_ReadDVDData = 2
        eFeatureX_ReadDVDR = 3
        eFeatureX_ReadDVDRW = 4
        eFeatureX_ReadDVDRDualLayer = 5
        eFeatureX_ReadDVDRAM = 6
        eFeatureX_ReadDVDPlusRW = 7
        eFeatureX_ReadDVDPlusR = 8
        eFeatureX_ReadDVDPlusRDualLayer = 9
        eFeatureX_ReadBDR = 10
        eFeatureX_ReadBDROM = 11
        eFeatureX_ReadBDRE = 12
        eFeatureX_ReadHDDVDR = 13
        eFeatureX_ReadHDDVDROM = 14
        eFeatureX_ReadHDDVDRAM = 15
        eFeatureX_WrtCDR = 16
        eFeatureX_WrtCDRW = 17
        eFeatureX_WrtDVDR = 18
        eFeatureX_WrtDVDRW = 19
        eFeatureX_WrtDVDRDualLayer = 20
        eFeatureX_WrtDVDRDualLayerJump = 21
        eFeatureX_WrtDVDRAM = 22
        eFeatureX_WrtDVDPlusRW = 23
        eFeatureX_WrtDVDPlusR = 24
        eFeatureX_WrtDVDPlusRDualLayer = 25
        eFeatureX_WrtBDR = 26
        eFeatureX_WrtBDRE = 27
        eFeatureX_WrtHDDVDR = 28
        eFeatureX_WrtHDDVDRAM = 29
        eFeatureX_WrtSimulation = 30
        eFeatureX_ReadMode2Form1 = 31
        eFeatureX_ReadMode2Form2 = 32
        eFeatureX_ReadMultiSession = 33
        eFeatureX_ReadFixedPacketM2 = 34
        eFeatureX_ReadCDRWRead = 35
        eFeatureX_ReadISRC = 36
        eFeatureX_ReadUPC = 37
        eFeatureX_ReadBarCode = 38
        eFeatureX_ReadCDRWPlusRW = 39
        eFeatureX_ReadDriveLeadIn = 40
        eFeatureX_MiscSupportsC2Pointers = 41
        eFeatureX_MiscPlayAudio = 42
        eFeatureX_MiscDeliversComposite = 43
        eFeatureX_MiscDigitalPort1 = 44
        eFeatureX_MiscDigitalPort2 = 45
        eFeatureX_MiscMode2Form2 = 46
        eFeatureX_MiscCDDAAccurate = 47
        eFeatureX_MiscLockSupported = 48
        eFeatureX_MiscLocked = 49
        eFeatureX_MiscPreventJumper = 50
        eFeatureX_MiscEject = 51
        eFeatureX_MiscSeprateVolume = 52
        eFeatureX_MiscMuteSeperate = 53
        eFeatureX_MiscDiscPresent = 54
        eFeatureX_MiscSWSlotSelect = 55
        eFeatureX_MiscSideChange = 56
        eFeatureX_WrtBUF = 57
        eFeatureX_WrtTestWriteDAO = 58
        eFeatureX_WrtTestWriteDAOPacket96 = 59
        eFeatureX_WrtTestWriteDAORaw96 = 60
        eFeatureX_WrtTestWriteDAORaw16 = 61
        eFeatureX_WrtTestWriteDAORaw = 62
        eFeatureX_WrtTestWriteDAOCDText = 63
        eFeatureX_WrtTestWriteSAO = 64
        eFeatureX_WrtTestWriteTAO = 65
        eFeatureX_WrtTestWritePacket = 66
        eFeatureX_WrtCDText = 67
        eFeatureX_ReadCDText = 68
        eFeatureX_WrtDVDPlusRWDualLayer = 69
        NMS_FEATURE_CD_REWRITABLE = eFeatureX_WrtCDRW
        NMS_FEATURE_DVD_MINUS_RW = eFeatureX_WrtDVDRW
        NMS_FEATURE_DVD_PLUS_RW = eFeatureX_WrtDVDPlusRW
        NMS_FEATURE_DVD_PLUS_RW_DUAL_LAYER = eFeatureX_WrtDVDPlusRWDualLayer
        NMS_FEATURE_BD = eFeatureX_WrtBDRE
    End Enum

    Public Interface IDeviceX
        Sub Refresh(full As Boolean)
        Function GetDiscInfo() As DiscInfoX
        Function GetDriveLetter() As String
        Function GetVendor() As String
        Function GetModel() As String
        Function GetFirmwareVersion() As String
        Function GetCapacityBlocks(logical As Boolean) As Long
        Function GetFreeSpaceBlocks(logical As Boolean) As Long
        Function GetUsedSpaceBlocks(logical As Boolean) As Long
        Function ReadTrackInfo(track As TrackInfoX, trackNumber As Short) As Boolean
        Function ReadToc(toc As TocX) As Boolean
        Function GetLogicalVolumeTypes(trackNumber As Short) As Integer
        Function GetMaxWriteSpeed() As Integer
        Function GetMaxReadSpeed() As Integer
        Function GetCacheSize() As Integer
        Function IsFeatureSupported(feature As eFeatureX) As Boolean
        Sub Eject()
        Sub CloseTray()
        Sub EraseDisc(quick As Boolean, speed As Integer)
    End Interface

    ''' <summary>
    ''' One recorder. Erasing runs on a worker thread and reports through the shared EraseStatus and
    ''' EraseError events with the recorder's index, as the SDK's engine does.
    ''' </summary>
    Public Class DeviceX
        Implements IDeviceX

        Public Shared Event EraseStatus(nDeviceIndex As Integer, status As eEraseStatusCodeX, nProgress As Short)
        Public Shared Event EraseError(nDeviceIndex As Integer, objError As DeviceErrorX)

        Private ReadOnly m_Recorder As Recorder

        Public Sub New(recorder As Recorder)
            m_Recorder = recorder
        End Sub

        ''' <summary>The virtual recorder behind this device.</summary>
        Public ReadOnly Property Recorder As Recorder
            Get
                Return m_Recorder
            End Get
        End Property

        ' The virtual recorder's state is read from its folder on every call, so there is nothing to reload.
        Public Sub Refresh(full As Boolean) Implements IDeviceX.Refresh
        End Sub

        Public Function GetDiscInfo() As DiscInfoX Implements IDeviceX.GetDiscInfo
            Return New DiscInfoX(m_Recorder)
        End Function

        ''' <summary>The drive letter without colon, e.g. "E".</summary>
        Public Function GetDriveLetter() As String Implements IDeviceX.GetDriveLetter
            Return m_Recorder.Letter.Substring(0, 1)
        End Function

        Public Function GetVendor() As String Implements IDeviceX.GetVendor
            Return m_Recorder.Vendor
        End Function

        Public Function GetModel() As String Implements IDeviceX.GetModel
            Return m_Recorder.Model
        End Function

        Public Function GetFirmwareVersion() As String Implements IDeviceX.GetFirmwareVersion
            Return m_Recorder.Firmware
        End Function

        ''' <summary>
        ''' Logical space is what can still be used: a closed disc has no free space and its total is what was
        ''' written. Physical space is the medium as made, written or not.
        ''' </summary>
        Public Function GetCapacityBlocks(logical As Boolean) As Long Implements IDeviceX.GetCapacityBlocks
            Return GetUsedSpaceBlocks(logical) + GetFreeSpaceBlocks(logical)
        End Function

        Public Function GetFreeSpaceBlocks(logical As Boolean) As Long Implements IDeviceX.GetFreeSpaceBlocks
            If logical Then Return m_Recorder.FreeSectors
            Return Math.Max(0L, m_Recorder.CapacitySectors - m_Recorder.UsedSectors)
        End Function

        Public Function GetUsedSpaceBlocks(logical As Boolean) As Long Implements IDeviceX.GetUsedSpaceBlocks
            Return m_Recorder.UsedSectors
        End Function

        ''' <summary>
        ''' Fills track with track number trackNumber. An open disc also has the empty track where the next
        ''' session goes (numbered after the last written one), as recorders report it.
        ''' </summary>
        Public Function ReadTrackInfo(track As TrackInfoX, trackNumber As Short) As Boolean Implements IDeviceX.ReadTrackInfo
            If track Is Nothing OrElse Not m_Recorder.HasMedium Then Return False
            Dim tracks As List(Of TrackEntry) = m_Recorder.Tracks
            Dim entry As TrackEntry = tracks.FirstOrDefault(Function(t) t.Number = trackNumber)
            If entry IsNot Nothing Then
                track.Fill(entry.Session, entry.StartLba, entry.Sectors, entry.SectorSize, False, entry.IsAudio)
                Return True
            End If
            If trackNumber = tracks.Count + 1 AndAlso m_Recorder.FreeSectors > 0 Then
                Dim session As Integer = If(tracks.Count = 0, 1, tracks.Max(Function(t) t.Session) + 1)
                track.Fill(session, m_Recorder.UsedSectors, m_Recorder.FreeSectors, Recorder.DataSectorSize, True, False)
                Return True
            End If
            Return False
        End Function

        Public Function ReadToc(toc As TocX) As Boolean Implements IDeviceX.ReadToc
            If toc Is Nothing OrElse Not m_Recorder.HasMedium OrElse m_Recorder.IsBlank Then Return False
            toc.Fill(m_Recorder.Tracks)
            Return True
        End Function

        ''' <summary>Looks at the volume descriptors from sector 16 of a data track: ISO9660, Joliet, UDF.</summary>
        Public Function GetLogicalVolumeTypes(trackNumber As Short) As Integer Implements IDeviceX.GetLogicalVolumeTypes
            Dim entry As TrackEntry = If(m_Recorder.HasMedium, m_Recorder.Tracks.FirstOrDefault(Function(t) t.Number = trackNumber), Nothing)
            If entry Is Nothing OrElse entry.IsAudio OrElse entry.Sectors <= 16 Then Return 0
            Dim result As Integer = 0
            Dim count As Integer = CInt(Math.Min(32L, entry.Sectors - 16))
            Dim data As Byte() = m_Recorder.ReadSectors(entry.StartLba + 16, count)
            For i As Integer = 0 To count - 1
                Dim offset As Integer = i * Recorder.DataSectorSize
                Dim id As String = Encoding.ASCII.GetString(data, offset + 1, 5)
                If id = "CD001" Then
                    If data(offset) = 1 Then result = result Or eListAvailableVolumeTypesX.eVolumeTypeISO9660
                    ' A supplementary descriptor with a UCS-2 escape sequence (%/@, %/C, %/E) is Joliet.
                    If data(offset) = 2 AndAlso data(offset + 88) = &H25 AndAlso data(offset + 89) = &H2F AndAlso
                       (data(offset + 90) = &H40 OrElse data(offset + 90) = &H43 OrElse data(offset + 90) = &H45) Then
                        result = result Or eListAvailableVolumeTypesX.eVolumeTypeJoliet
                    End If
                ElseIf id = "NSR02" OrElse id = "NSR03" Then
                    result = result Or eListAvailableVolumeTypesX.eVolumeTypeUDF
                End If
            Next
            Return result
        End Function

        Public Function GetMaxWriteSpeed() As Integer Implements IDeviceX.GetMaxWriteSpeed
            Return m_Recorder.MaxWriteSpeedKB
        End Function

        Public Function GetMaxReadSpeed() As Integer Implements IDeviceX.GetMaxReadSpeed
            Return m_Recorder.MaxReadSpeedKB
        End Function

        ''' <summary>Buffer size in KB.</summary>
        Public Function GetCacheSize() As Integer Implements IDeviceX.GetCacheSize
            Return m_Recorder.BufferSizeKB
        End Function

        Public Function IsFeatureSupported(feature As eFeatureX) As Boolean Implements IDeviceX.IsFeatureSupported
            Dim bd As Boolean = m_Recorder.SupportsBluRay
            Select Case feature
                Case eFeatureX.eFeatureX_ReadBDR, eFeatureX.eFeatureX_ReadBDROM, eFeatureX.eFeatureX_ReadBDRE,
                     eFeatureX.eFeatureX_WrtBDR, eFeatureX.eFeatureX_WrtBDRE
                    Return bd
                Case eFeatureX.eFeatureX_ReadHDDVDR, eFeatureX.eFeatureX_ReadHDDVDROM, eFeatureX.eFeatureX_ReadHDDVDRAM,
                     eFeatureX.eFeatureX_WrtHDDVDR, eFeatureX.eFeatureX_WrtHDDVDRAM, eFeatureX.eFeatureX_WrtDVDRDualLayerJump,
                     eFeatureX.eFeatureX_WrtDVDPlusRWDualLayer, eFeatureX.eFeatureX_ReadBarCode,
                     eFeatureX.eFeatureX_MiscDeliversComposite, eFeatureX.eFeatureX_MiscDigitalPort1, eFeatureX.eFeatureX_MiscDigitalPort2,
                     eFeatureX.eFeatureX_MiscPreventJumper, eFeatureX.eFeatureX_MiscSWSlotSelect, eFeatureX.eFeatureX_MiscSideChange
                    Return False
                Case eFeatureX.eFeatureX_MiscLocked
                    Return Locked
                Case Else
                    Return feature >= eFeatureX.eFeatureX_ReadCDR AndAlso feature <= eFeatureX.eFeatureX_ReadCDText
            End Select
        End Function

        Private Shared ReadOnly s_Locked As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Set while a burn keeps the tray shut; the recorder refuses to eject meanwhile.</summary>
        Public Property Locked As Boolean
            Get
                SyncLock s_Locked
                    Return s_Locked.Contains(m_Recorder.Folder)
                End SyncLock
            End Get
            Set(value As Boolean)
                SyncLock s_Locked
                    If value Then s_Locked.Add(m_Recorder.Folder) Else s_Locked.Remove(m_Recorder.Folder)
                End SyncLock
            End Set
        End Property

        Public Sub Eject() Implements IDeviceX.Eject
            If Locked Then Throw New RecorderException(RecorderError.TrayOpen, "The tray of drive " & m_Recorder.Letter & " is locked.")
            m_Recorder.Eject()
        End Sub

        Public Sub CloseTray() Implements IDeviceX.CloseTray
            m_Recorder.CloseTray()
        End Sub

        ''' <summary>Starts erasing on a worker thread; the outcome arrives through EraseStatus and EraseError.</summary>
        Public Sub EraseDisc(quick As Boolean, speed As Integer) Implements IDeviceX.EraseDisc
            Dim index As Integer = m_Recorder.Index
            Dim worker As New Thread(
                Sub()
                    RaiseEvent EraseStatus(index, eEraseStatusCodeX.NMS_ERASEPREPARING, 0)
                    Try
                        m_Recorder.Erase(quick, Sub(p) RaiseEvent EraseStatus(index, eEraseStatusCodeX.NMS_ERASEPROGRESS, CShort(p)))
                    Catch ex As Exception
                        RaiseEvent EraseError(index, New DeviceErrorX(ex))
                        RaiseEvent EraseStatus(index, eEraseStatusCodeX.NMS_ERASEERROR, 0)
                        Return
                    End Try
                    RaiseEvent EraseStatus(index, eEraseStatusCodeX.NMS_ERASECOMPLETE, 100)
                End Sub)
            worker.IsBackground = True
            worker.Start()
        End Sub

    End Class

    Public Class DiscInfoX
        Private ReadOnly m_Recorder As Recorder
        Private ReadOnly m_Medium As MediumKind
        Private ReadOnly m_Tracks As List(Of TrackEntry)
        Private ReadOnly m_Closed As Boolean

        ''' <summary>Takes a snapshot of the disc now in the recorder.</summary>
        Public Sub New(recorder As Recorder)
            m_Recorder = recorder
            m_Medium = recorder.Medium
            m_Tracks = recorder.Tracks
            m_Closed = recorder.IsClosed
        End Sub

        Public Function GetDiscStatus() As eDiscStatusX
            If m_Medium = MediumKind.None Then Return eDiscStatusX.edisc_Unknown
            If m_Closed Then Return eDiscStatusX.eDiscClosed
            Return If(m_Tracks.Count = 0, eDiscStatusX.eDiscEmpty, eDiscStatusX.eDiscOpen)
        End Function

        Public Function IsCDMediaType() As Boolean
            Return Recorder.IsCD(m_Medium)
        End Function

        ''' <summary>A CD with data in more than one session is CD-ROM XA, as multisession CDs are written.</summary>
        Public Function GetCDDiscType() As eCDDiscTypeX
            If Not IsCDMediaType() OrElse m_Tracks.Count = 0 Then Return eCDDiscTypeX.eCDDiscTypeUnknown
            If m_Tracks.Max(Function(t) t.Session) > 1 AndAlso m_Tracks.Any(Function(t) Not t.IsAudio) Then Return eCDDiscTypeX.eCDDiscTypeXA
            Return eCDDiscTypeX.eCDDiscTypeCDDA
        End Function

        Public Function GetMediaType() As eMediaTypeX
            Select Case m_Medium
                Case MediumKind.CDR : Return eMediaTypeX.eMediaTypeCDR
                Case MediumKind.CDRW : Return eMediaTypeX.eMediaTypeCDRW
                Case MediumKind.DVDR : Return eMediaTypeX.eMediaTypeDVDR
                Case MediumKind.DVDRW : Return eMediaTypeX.eMediaTypeDVDRW
                Case MediumKind.DVDPlusR : Return eMediaTypeX.eMediaTypeDVDPR
                Case MediumKind.DVDPlusRW : Return eMediaTypeX.eMediaTypeDVDPRW
                Case MediumKind.DVDPlusRDL : Return eMediaTypeX.eMediaTypeDVDPRDualLayer
                Case MediumKind.DVDRAM : Return eMediaTypeX.eMediaTypeDVDRAM
                Case MediumKind.BDR : Return eMediaTypeX.eMediaTypeBDR
                Case MediumKind.BDRE : Return eMediaTypeX.eMediaTypeBDRE
                Case Else : Return eMediaTypeX.eMediaTypeNoMedia
            End Select
        End Function

        ''' <summary>
        ''' Recorders report the session after the written ones: empty while the disc is open, complete once
        ''' the disc is closed.
        ''' </summary>
        Public Function GetLastSessionStatus() As eSessionStatusX
            Return If(m_Closed, eSessionStatusX.eSessionComplete, eSessionStatusX.eSessionEmpty)
        End Function

        Public Function GetSessionCount() As Integer
            Return If(m_Tracks.Count = 0, 0, m_Tracks.Max(Function(t) t.Session))
        End Function

        Public Function IsOpen() As Boolean
            Return m_Medium <> MediumKind.None AndAlso Not m_Closed
        End Function

        ''' <summary>The written tracks plus, on an open disc, the empty track that follows them.</summary>
        Public Function GetLastTrackNumber() As Integer
            Return m_Tracks.Count + If(IsOpen() AndAlso m_Recorder.FreeSectors > 0, 1, 0)
        End Function
    End Class

    Public Class TrackInfoX
        Private m_Session As Short
        Private m_StartLba As Long
        Private m_Size As Long
        Private m_BlockSize As Integer
        Private m_Blank As Boolean
        Private m_Audio As Boolean

        Friend Sub Fill(session As Integer, startLba As Long, size As Long, blockSize As Integer, blank As Boolean, audio As Boolean)
            m_Session = CShort(session)
            m_StartLba = startLba
            m_Size = size
            m_BlockSize = blockSize
            m_Blank = blank
            m_Audio = audio
        End Sub

        Public Function GetSessionNumber() As Short
            Return m_Session
        End Function

        Public Function GetStartLBA() As Long
            Return m_StartLba
        End Function

        Public Function GetSizeBlocks() As Long
            Return m_Size
        End Function

        Public Function GetBlockSize() As Integer
            Return m_BlockSize
        End Function

        Public Function IsBlank() As Boolean
            Return m_Blank
        End Function

        Public Function IsAudio() As Boolean
            Return m_Audio
        End Function
    End Class

    Public Class TocX
        Private m_Tracks As New List(Of TrackEntry)

        Friend Sub Fill(tracks As List(Of TrackEntry))
            m_Tracks = tracks
        End Sub

        ''' <summary>
        ''' The CDDB disc id: digit sums of each track's start second, the playing time in seconds and the
        ''' track count, from start addresses that count the 150 sectors of the lead-in pause.
        ''' </summary>
        Public Function GetCDDBID() As String
            If m_Tracks.Count = 0 Then Return "00000000"
            Dim n As Integer = 0
            For Each t As TrackEntry In m_Tracks
                Dim seconds As Long = (t.StartLba + 150) \ 75
                While seconds > 0
                    n += CInt(seconds Mod 10)
                    seconds \= 10
                End While
            Next
            Dim last As TrackEntry = m_Tracks(m_Tracks.Count - 1)
            Dim total As Long = (last.StartLba + last.Sectors + 150) \ 75 - (m_Tracks(0).StartLba + 150) \ 75
            Dim id As Long = (CLng(n Mod 255) << 24) Or (total << 8) Or m_Tracks.Count
            Return id.ToString("x8")
        End Function
    End Class

    ''' <summary>An error of the recorder, in the SCSI terms of sense key, code and qualifier.</summary>
    Public Class DeviceErrorX
        Private ReadOnly m_Code As Integer
        Private ReadOnly m_Message As String
        Private ReadOnly m_Sense As String
        Private ReadOnly m_SenseMessage As String

        Public Sub New(ex As Exception)
            m_Message = ex.Message
            Dim code As RecorderError = RecorderError.CannotWriteMedium
            If TypeOf ex Is RecorderException Then code = DirectCast(ex, RecorderException).Code
            m_Code = CInt(code) + 1
            Select Case code
                Case RecorderError.NoMedium, RecorderError.TrayOpen
                    m_Sense = "02/3A/00" : m_SenseMessage = "Medium not present"
                Case RecorderError.NotRewritable, RecorderError.CannotWriteMedium, RecorderError.DiscClosed
                    m_Sense = "05/30/05" : m_SenseMessage = "Cannot write medium - incompatible format"
                Case Else
                    m_Sense = "03/0C/00" : m_SenseMessage = "Write error"
            End Select
        End Sub

        Public Function GetDeviceErrorCode() As Integer
            Return m_Code
        End Function

        Public Function GetErrorContextMsg() As String
            Return m_Message
        End Function

        Public Function GetSenseString() As String
            Return m_Sense
        End Function

        Public Function GetSenseErrorMsg() As String
            Return m_SenseMessage
        End Function
    End Class

End Namespace
