' Stands in for RocketDivision.StarBurnX, the recorder SDK behind the compilation and burn windows (Drive,
' IDrive, DriveInfo, DiscInfo, sessions and tracks, and the STARBURN_* enums). Every answer is read from the
' virtual recorder (VirtualRecorder.vb). A Drive is also the NMSDVDXLib DeviceX of the same recorder, so a
' drive picked in the program's drive list serves the windows written against either SDK.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports NMSDVDXLib
Imports VirtualRecorder

Namespace RocketDivision.StarBurnX

    <Flags>
    Public Enum STARBURN_WRITE_MODE
        STARBURN_WRITE_MODE_NONE = 0
        STARBURN_WRITE_MODE_TAO = 1
        STARBURN_WRITE_MODE_SAO = 2
        STARBURN_WRITE_MODE_DAO_16 = 4
        STARBURN_WRITE_MODE_DAO_96_PW = 8
        STARBURN_WRITE_MODE_DISC_AT_ONCE = 16
    End Enum

    ''' <summary>El Torito boot media types.</summary>
    Public Enum STARBURN_BOOT_IMAGE_TYPE
        STARBURN_NO_EMULATION = 0
        STARBURN_BOOT_FLOPPY_144MB = 2
        STARBURN_BOOT_FLOPPY_288MB = 3
        STARBURN_BOOT_HARD_DISK = 4
    End Enum

    Public Enum STARBURN_PROCESSOR_ARCHITECTURE
        STARBURN_ARCH_X86 = 0
        STARBURN_ARCH_AMD64 = 1
    End Enum

    Public Enum STARBURN_UDF_VERSION
        STARBURN_UDF_VERSION_102 = 0
        STARBURN_UDF_VERSION_150 = 1
        STARBURN_UDF_VERSION_200 = 2
        STARBURN_UDF_VERSION_201 = 3
        STARBURN_UDF_VERSION_250 = 4
        STARBURN_UDF_VERSION_260 = 5
    End Enum

    Public Enum STARBURN_DISC_TYPE
        STARBURN_DISC_TYPE_NONE = 0
        STARBURN_DISC_TYPE_CDR = 2
        STARBURN_DISC_TYPE_CDRW = 3
        STARBURN_DISC_TYPE_DVDR = 5
        STARBURN_DISC_TYPE_DVDRW = 6
        STARBURN_DISC_TYPE_DVDPLUSR = 7
        STARBURN_DISC_TYPE_DVDPLUSRW = 8
        STARBURN_DISC_TYPE_DVDPLUSR_DL = 9
        STARBURN_DISC_TYPE_DVDRAM = 10
        STARBURN_DISC_TYPE_BDR = 12
        STARBURN_DISC_TYPE_BDRE = 13
    End Enum

    ''' <summary>The disc type as DiscInfo reports it; the values are those of STARBURN_DISC_TYPE.</summary>
    Public Enum DiscTypes
        None = 0
        CDR = 2
        CDRW = 3
        DVDR = 5
        DVDRW = 6
        DVDPlusR = 7
        DVDPlusRW = 8
        DVDPlusRDL = 9
        DVDRAM = 10
        BDR = 12
        BDRE = 13
    End Enum

    Public Enum STARBURN_DISC_STATUS
        STARBURN_DISC_STATUS_Empty = 0
        STARBURN_DISC_STATUS_Incomplete = 1
        STARBURN_DISC_STATUS_Complete = 2
    End Enum

    Public Enum STARBURN_DRIVE_STATE
        STARBURN_DRIVE_STATE_Ready = 0
        STARBURN_DRIVE_STATE_NoDisc = 1
        STARBURN_DRIVE_STATE_TrayOpen = 2
    End Enum

    Public Enum STARBURN_RESULT_CODES
        STARBURN_RESULT_SUCCEED = 0
        STARBURN_ERROR_NONE = 0
        STARBURN_ERROR_NO_DISC = 2
        STARBURN_ERROR_TRAY_OPEN = 3
        STARBURN_ERROR_DISC_CLOSED = 4
        STARBURN_ERROR_NOT_ENOUGH_SPACE = 5
        STARBURN_ERROR_NOT_REWRITABLE = 6
        STARBURN_ERROR_CANCELLED = 7
        STARBURN_ERROR_BAD_SECTOR = 8
        STARBURN_ERROR_INVALID_FILE = 9
        ''' <summary>The drive cannot read or write the medium in it (a Blu-ray disc in a DVD writer).</summary>
        STARBURN_ERROR_UNSUPPORTED_MEDIUM = 637
    End Enum

    Public Interface IDrive
        ReadOnly Property DriveInfo As DriveInfo
        ReadOnly Property DiscInfo As DiscInfo
        ReadOnly Property LastErrorCode As Integer
        ReadOnly Property State As STARBURN_DRIVE_STATE
    End Interface

    Public Class Drive
        Inherits DeviceX
        Implements IDrive

        Private ReadOnly m_DriveInfo As DriveInfo
        Private ReadOnly m_DiscInfo As DiscInfo
        Friend m_LastErrorCode As Integer

        Public Sub New(recorder As Recorder)
            MyBase.New(recorder)
            m_DriveInfo = New DriveInfo(recorder)
            m_DiscInfo = New DiscInfo(Me)
        End Sub

        Public ReadOnly Property DriveInfo As DriveInfo Implements IDrive.DriveInfo
            Get
                Return m_DriveInfo
            End Get
        End Property

        Public ReadOnly Property DiscInfo As DiscInfo Implements IDrive.DiscInfo
            Get
                Return m_DiscInfo
            End Get
        End Property

        ''' <summary>A STARBURN_RESULT_CODES value set by the last DiscInfo.Refresh.</summary>
        Public ReadOnly Property LastErrorCode As Integer Implements IDrive.LastErrorCode
            Get
                Return m_LastErrorCode
            End Get
        End Property

        Public ReadOnly Property State As STARBURN_DRIVE_STATE Implements IDrive.State
            Get
                If Recorder.TrayOpen Then Return STARBURN_DRIVE_STATE.STARBURN_DRIVE_STATE_TrayOpen
                If Not Recorder.HasMedium Then Return STARBURN_DRIVE_STATE.STARBURN_DRIVE_STATE_NoDisc
                Return STARBURN_DRIVE_STATE.STARBURN_DRIVE_STATE_Ready
            End Get
        End Property
    End Class

    Public Class DriveInfo
        Private ReadOnly m_Recorder As Recorder

        Friend Sub New(recorder As Recorder)
            m_Recorder = recorder
        End Sub

        ''' <summary>The drive letter without colon, e.g. "E".</summary>
        Public ReadOnly Property Letter As String
            Get
                Return m_Recorder.Letter.Substring(0, 1)
            End Get
        End Property

        Public ReadOnly Property Vendor As String
            Get
                Return m_Recorder.Vendor
            End Get
        End Property

        Public ReadOnly Property Product As String
            Get
                Return m_Recorder.Model
            End Get
        End Property

        Public ReadOnly Property Revision As String
            Get
                Return m_Recorder.Firmware
            End Get
        End Property

        ''' <summary>Every recorder can simulate a burn (write nothing).</summary>
        Public ReadOnly Property SupportTestWrite As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property SupportedModesWrite As STARBURN_WRITE_MODE
            Get
                ' Every recorder in this stub reports all five write modes, whatever its model or
                ' the medium in it, unlike StarBurnX, whose DriveInfo reports the modes the drive
                ' itself supports.
                Return STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_TAO Or STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_SAO Or
                    STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DAO_16 Or STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DAO_96_PW Or
                    STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DISC_AT_ONCE
            End Get
        End Property
    End Class

    ''' <summary>The disc in a drive; sizes are in sectors (blocks).</summary>
    Public Class DiscInfo
        Private ReadOnly m_Drive As Drive

        Friend Sub New(drive As Drive)
            m_Drive = drive
        End Sub

        Private ReadOnly Property Recorder As Recorder
            Get
                Return m_Drive.Recorder
            End Get
        End Property

        ''' <summary>
        ''' The state is read from the recorder's folder on every call; Refresh sets the drive's LastErrorCode
        ''' for the medium now inserted.
        ''' </summary>
        Public Sub Refresh()
            Dim kind As MediumKind = Recorder.Medium
            If kind <> MediumKind.None AndAlso Not Recorder.CanRead(kind) Then
                m_Drive.m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_UNSUPPORTED_MEDIUM
            Else
                m_Drive.m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_NONE
            End If
        End Sub

        Public ReadOnly Property DiscType As DiscTypes
            Get
                Select Case Recorder.Medium
                    Case MediumKind.CDR : Return DiscTypes.CDR
                    Case MediumKind.CDRW : Return DiscTypes.CDRW
                    Case MediumKind.DVDR : Return DiscTypes.DVDR
                    Case MediumKind.DVDRW : Return DiscTypes.DVDRW
                    Case MediumKind.DVDPlusR : Return DiscTypes.DVDPlusR
                    Case MediumKind.DVDPlusRW : Return DiscTypes.DVDPlusRW
                    Case MediumKind.DVDPlusRDL : Return DiscTypes.DVDPlusRDL
                    Case MediumKind.DVDRAM : Return DiscTypes.DVDRAM
                    Case MediumKind.BDR : Return DiscTypes.BDR
                    Case MediumKind.BDRE : Return DiscTypes.BDRE
                    Case Else : Return DiscTypes.None
                End Select
            End Get
        End Property

        Public ReadOnly Property Status As STARBURN_DISC_STATUS
            Get
                If Recorder.IsClosed Then Return STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Complete
                Return If(Recorder.IsBlank, STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Empty, STARBURN_DISC_STATUS.STARBURN_DISC_STATUS_Incomplete)
            End Get
        End Property

        Public ReadOnly Property IsCDMediaType As Boolean
            Get
                Return VirtualRecorder.Recorder.IsCD(Recorder.Medium)
            End Get
        End Property

        Public ReadOnly Property UsedSize As Long
            Get
                Return Recorder.UsedSectors
            End Get
        End Property

        Public ReadOnly Property AvailableSize As Long
            Get
                Return Recorder.FreeSectors
            End Get
        End Property

        Public ReadOnly Property TotalSize As Long
            Get
                Return UsedSize + AvailableSize
            End Get
        End Property

        Public ReadOnly Property Sessions As SessionCollection
            Get
                Dim tracks As List(Of TrackEntry) = Recorder.Tracks
                Dim list As New List(Of ISession)
                For Each group In tracks.GroupBy(Function(t) t.Session).OrderBy(Function(g) g.Key)
                    list.Add(New Session(group.Key, group.Select(Function(t) CType(New Track(t), ITrack)).ToList()))
                Next
                Return New SessionCollection(list)
            End Get
        End Property
    End Class

    Public Interface ISession
        ReadOnly Property Number As Integer
        ReadOnly Property Tracks As TrackCollection
        ''' <summary>Size of the session in bytes.</summary>
        Function GetSize() As Long
    End Interface

    Public Interface ITrack
        ReadOnly Property Number As Integer
        ReadOnly Property StartingLBA As Long
        ''' <summary>Size in sectors.</summary>
        ReadOnly Property Size As Long
        ReadOnly Property Audio As Boolean
    End Interface

    Public Class SessionCollection
        Private ReadOnly m_List As List(Of ISession)

        Friend Sub New(list As List(Of ISession))
            m_List = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ISession
            Get
                Return m_List(index)
            End Get
        End Property
    End Class

    Public Class TrackCollection
        Private ReadOnly m_List As List(Of ITrack)

        Friend Sub New(list As List(Of ITrack))
            m_List = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ITrack
            Get
                Return m_List(index)
            End Get
        End Property
    End Class

    Friend Class Session
        Implements ISession

        Private ReadOnly m_Number As Integer
        Private ReadOnly m_Tracks As List(Of ITrack)

        Public Sub New(number As Integer, tracks As List(Of ITrack))
            m_Number = number
            m_Tracks = tracks
        End Sub

        Public ReadOnly Property Number As Integer Implements ISession.Number
            Get
                Return m_Number
            End Get
        End Property

        Public ReadOnly Property Tracks As TrackCollection Implements ISession.Tracks
            Get
                Return New TrackCollection(m_Tracks)
            End Get
        End Property

        Public Function GetSize() As Long Implements ISession.GetSize
            Return m_Tracks.Sum(Function(t) t.Size * If(t.Audio, VirtualRecorder.Recorder.AudioSectorSize, VirtualRecorder.Recorder.DataSectorSize))
        End Function
    End Class

    Friend Class Track
        Implements ITrack

        Private ReadOnly m_Entry As TrackEntry

        Public Sub New(entry As TrackEntry)
            m_Entry = entry
        End Sub

        Public ReadOnly Property Number As Integer Implements ITrack.Number
            Get
                Return m_Entry.Number
            End Get
        End Property

        Public ReadOnly Property StartingLBA As Long Implements ITrack.StartingLBA
            Get
                Return m_Entry.StartLba
            End Get
        End Property

        Public ReadOnly Property Size As Long Implements ITrack.Size
            Get
                Return m_Entry.Sectors
            End Get
        End Property

        Public ReadOnly Property Audio As Boolean Implements ITrack.Audio
            Get
                Return m_Entry.IsAudio
            End Get
        End Property
    End Class

    ''' <summary>The El Torito boot image of a data disc.</summary>
    Public Interface IBootImage
        ''' <summary>The image file; setting a missing or empty file throws a COMException.</summary>
        Property FileName As String
        Property LoadSegment As Integer
        Property SectorsToLoad As Integer
        Property SystemType As STARBURN_PROCESSOR_ARCHITECTURE
        Property Type As STARBURN_BOOT_IMAGE_TYPE
    End Interface

    Public Class BootImage
        Implements IBootImage

        Private m_FileName As String = ""

        Public Property FileName As String Implements IBootImage.FileName
            Get
                Return m_FileName
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) OrElse Not File.Exists(value) OrElse New FileInfo(value).Length = 0 Then
                    Throw New COMException("The boot image file is missing or empty: " & value, STARBURN_RESULT_CODES.STARBURN_ERROR_INVALID_FILE)
                End If
                m_FileName = value
            End Set
        End Property

        Public Property LoadSegment As Integer Implements IBootImage.LoadSegment
        Public Property SectorsToLoad As Integer = 1 Implements IBootImage.SectorsToLoad
        Public Property SystemType As STARBURN_PROCESSOR_ARCHITECTURE Implements IBootImage.SystemType
        Public Property Type As STARBURN_BOOT_IMAGE_TYPE Implements IBootImage.Type
    End Class

    Public Module DiscInfoExtensions
        ''' <summary>Playing time of a number of audio sectors (75 a second).</summary>
        <Extension>
        Public Function GetAudioDuration(info As DiscInfo, blocks As Long) As TimeSpan
            Return TimeSpan.FromSeconds(blocks / 75.0)
        End Function
    End Module

End Namespace
