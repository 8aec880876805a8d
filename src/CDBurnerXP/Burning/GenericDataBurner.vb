Imports System.IO
Imports System.Runtime.InteropServices
Imports DiscUtils.Iso9660
Imports RocketDivision.StarBurnX
Imports CDBurnerXP.FileSystems

Namespace Burning

    ''' <summary>
    ''' A data disc: the root folder of a layout together with its labels, file system and boot image.
    ''' It builds the disc's file system (ISO9660 with Joliet names, El Torito boot image) and writes it
    ''' as one session to the recorder, to a file or to a stream. No available library writes UDF, so a
    ''' UDF choice is written as ISO9660/Joliet too.
    ''' </summary>
    Public Class GenericDataBurner
        Implements IDataFolder

        Public Enum FileSystem
            CDFS_Iso
            CDFS_Joliet
            UDF
            UDF_Iso_Joliet
        End Enum

        ''' <summary>
        ''' Progress of a burn, raised on the burn thread: writing first, then verifying. The burn windows
        ''' listen to every burner and show the one writing to their drive.
        ''' </summary>
        Public Shared Event BurnProgress(ByVal sender As GenericDataBurner, ByVal verifying As Boolean, ByVal percent As Integer, ByVal secondsRemaining As Integer)

        ''' <summary>Where the bytes of an entry of an imported session lie: a data track and a path in it.</summary>
        Private Class ImportedEntry
            Public Drive As Drive
            Public Track As Integer
            Public DiscPath As String
            Public Size As Long
        End Class

        Private ReadOnly m_Items As New List(Of IDataFile)
        Private ReadOnly m_Imported As New Dictionary(Of IDataFile, ImportedEntry)
        Private m_Name As String = ""
        Private m_PublisherName As String = ""
        Private m_ApplicationName As String = ""
        Private m_FileSystem As FileSystem = FileSystem.CDFS_Joliet
        Private m_FileSystemVersion As STARBURN_UDF_VERSION = STARBURN_UDF_VERSION.STARBURN_UDF_VERSION_102
        Private m_BootImage As IBootImage
        Private m_IsImported As Boolean

        Private m_Drive As Drive
        Private m_WriteSpeed As Long = -1
        Private m_Cancelled As Boolean
        Private m_VerifyCancelled As Boolean
        Private m_Verifying As Boolean
        Private m_LastErrorCode As STARBURN_RESULT_CODES = STARBURN_RESULT_CODES.STARBURN_RESULT_SUCCEED

        ' The sources opened for one build; closed when the image has been written.
        Private ReadOnly m_OpenSources As New List(Of IDisposable)

        Public Sub New()
        End Sub

#Region "Layout and labels"

        ''' <summary>The entries of the root folder; the layout adds and removes them here.</summary>
        Public ReadOnly Property Items() As List(Of IDataFile)
            Get
                Return m_Items
            End Get
        End Property

        Public ReadOnly Property Files() As IEnumerable(Of IDataFile) Implements IDataFolder.Files
            Get
                Return m_Items
            End Get
        End Property

        ''' <summary>The volume label.</summary>
        Public Property Name() As String Implements IDataFile.Name
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = If(value, "")
            End Set
        End Property

        Private ReadOnly Property SourcePath() As String Implements IDataFile.Path
            Get
                Return ""
            End Get
        End Property

        Public Property PublisherName() As String
            Get
                Return m_PublisherName
            End Get
            Set(ByVal value As String)
                m_PublisherName = If(value, "")
            End Set
        End Property

        Public Property ApplicationName() As String
            Get
                Return m_ApplicationName
            End Get
            Set(ByVal value As String)
                m_ApplicationName = If(value, "")
            End Set
        End Property

        Public ReadOnly Property FileSystemType() As FileSystem
            Get
                Return m_FileSystem
            End Get
        End Property

        Public Sub SetFileSystemType(ByVal type As FileSystem)
            m_FileSystem = type
        End Sub

        ''' <summary>The UDF revision chosen; kept with the layout, the disc is written as ISO9660/Joliet.</summary>
        Public Property FileSystemVersion() As STARBURN_UDF_VERSION
            Get
                Return m_FileSystemVersion
            End Get
            Set(ByVal value As STARBURN_UDF_VERSION)
                m_FileSystemVersion = value
            End Set
        End Property

        ''' <summary>The El Torito boot image; Nothing for a disc that does not boot.</summary>
        Public Property BootImage() As IBootImage
            Get
                Return m_BootImage
            End Get
            Set(ByVal value As IBootImage)
                m_BootImage = value
            End Set
        End Property

        ''' <summary>True while the layout holds a session imported from a disc.</summary>
        Public ReadOnly Property IsImported() As Boolean
            Get
                Return m_IsImported
            End Get
        End Property

        ''' <summary>Empties the layout, including an imported session.</summary>
        Public Sub Clear()
            m_Items.Clear()
            m_Imported.Clear()
            m_IsImported = False
        End Sub

        ''' <summary>
        ''' Replaces the layout by the entries of a session of the disc in the drive (1-based number). The
        ''' entries keep reading their bytes from that disc, so the next session can hold them again.
        ''' </summary>
        Public Sub ImportSession(ByVal drive As Drive, ByVal session As Integer)
            Dim track As VirtualRecorder.TrackEntry = Nothing
            Try
                track = drive.Recorder.Tracks.LastOrDefault(Function(t) t.Session = session AndAlso Not t.IsAudio)
                If track Is Nothing Then
                    m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_BAD_SECTOR
                    Throw New COMException(String.Format("Session {0} holds no data track.", session), ErrorHResult(m_LastErrorCode))
                End If
                Clear()
                Using stream As Stream = drive.Recorder.OpenTrack(track.Number)
                    Dim reader As New CDReader(stream, True)
                    ImportFolder(reader, reader.Root, Me.m_Items, drive, track.Number)
                End Using
            Catch ex As VirtualRecorder.RecorderException
                Throw ToComException(ex)
            End Try
            m_IsImported = True
        End Sub

        Private Sub ImportFolder(ByVal reader As CDReader, ByVal folder As DiscUtils.DiscDirectoryInfo, ByVal items As List(Of IDataFile), ByVal drive As Drive, ByVal track As Integer)
            For Each subFolder As DiscUtils.DiscDirectoryInfo In folder.GetDirectories()
                Dim entry As New DataFolder(subFolder.Name)
                items.Add(entry)
                ImportFolder(reader, subFolder, entry.Items, drive, track)
            Next
            For Each file As DiscUtils.DiscFileInfo In folder.GetFiles()
                Dim name As String = StripVersion(file.Name)
                Dim entry As New DataFile(name, "", file.Length, file.LastWriteTime)
                items.Add(entry)
                m_Imported(entry) = New ImportedEntry With {.Drive = drive, .Track = track, .DiscPath = StripVersion(file.FullName), .Size = file.Length}
            Next
        End Sub

        Private Shared Function StripVersion(ByVal name As String) As String
            Dim i As Integer = name.IndexOf(";"c)
            Return If(i >= 0, name.Substring(0, i), name)
        End Function

        ''' <summary>The number of files in the layout; with includeFolders the folders count too.</summary>
        Public Function GetFileCount(ByVal includeFolders As Boolean) As Integer
            Return CountEntries(Me, includeFolders)
        End Function

        Private Shared Function CountEntries(ByVal folder As IDataFolder, ByVal includeFolders As Boolean) As Integer
            Dim count As Integer = 0
            For Each item As IDataFile In folder.Files
                If TypeOf item Is IDataFolder Then
                    If includeFolders Then count += 1
                    count += CountEntries(DirectCast(item, IDataFolder), includeFolders)
                Else
                    count += 1
                End If
            Next
            Return count
        End Function

        ''' <summary>
        ''' The size of the image the burner writes: every file rounded up to whole sectors, plus the
        ''' volume descriptors, the two directory trees and the boot image. Entries of an imported session
        ''' count as well, because the new session holds them again.
        ''' </summary>
        Public Function GetSizeInBytes() As Long
            Dim sectors As Long = 16 + 4 + 4
            sectors += FolderSectors(Me)
            If m_BootImage IsNot Nothing AndAlso File.Exists(m_BootImage.FileName) Then
                sectors += 1 + SectorsOf(New FileInfo(m_BootImage.FileName).Length)
            End If
            Return sectors * VirtualRecorder.Recorder.DataSectorSize
        End Function

        Private Function FolderSectors(ByVal folder As IDataFolder) As Long
            ' One directory sector per tree for every 20 entries or so (a record is about 34 bytes plus
            ' the name, twice as long in the Joliet tree).
            Dim entries As Integer = folder.Files.Count()
            Dim sectors As Long = 2 * (1 + entries \ 20)
            For Each item As IDataFile In folder.Files
                If TypeOf item Is IDataFolder Then
                    sectors += FolderSectors(DirectCast(item, IDataFolder))
                Else
                    sectors += SectorsOf(SizeOf(item))
                End If
            Next
            Return sectors
        End Function

        Private Function SizeOf(ByVal item As IDataFile) As Long
            Dim imported As ImportedEntry = Nothing
            If m_Imported.TryGetValue(item, imported) Then Return imported.Size
            Dim file As DataFile = TryCast(item, DataFile)
            If file IsNot Nothing Then Return file.Size
            Return If(System.IO.File.Exists(item.Path), New FileInfo(item.Path).Length, 0)
        End Function

        Private Shared Function SectorsOf(ByVal bytes As Long) As Long
            Return (bytes + VirtualRecorder.Recorder.DataSectorSize - 1) \ VirtualRecorder.Recorder.DataSectorSize
        End Function

#End Region

#Region "Burn settings"

        Public Property Drive() As Drive
            Get
                Return m_Drive
            End Get
            Set(ByVal value As Drive)
                m_Drive = value
            End Set
        End Property

        Public Property VerifyData() As Boolean
        Public Property NextSessionAllowed() As Boolean
        Public Property SimulateBurning() As Boolean
        Public Property CheckOverburning() As Boolean
        Public Property Mode() As STARBURN_WRITE_MODE = STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_DISC_AT_ONCE

        ''' <summary>
        ''' The write speed in KB/s; -1 is the recorder's default. A speed the recorder does not offer for
        ''' the inserted disc is refused with a COMException.
        ''' </summary>
        Public Property WriteSpeed() As Long
            Get
                Return m_WriteSpeed
            End Get
            Set(ByVal value As Long)
                CheckWriteSpeed(m_Drive, value)
                m_WriteSpeed = value
            End Set
        End Property

        Friend Shared Sub CheckWriteSpeed(ByVal drive As Drive, ByVal speed As Long)
            If speed <= 0 OrElse drive Is Nothing Then Return
            Dim speeds As Integer() = drive.Recorder.WriteSpeedsKB()
            If speeds.Length > 0 AndAlso Not speeds.Contains(CInt(Math.Min(speed, Integer.MaxValue))) Then
                Throw New COMException(String.Format("The recorder does not offer {0} KB/s for this disc.", speed), ErrorHResult(STARBURN_RESULT_CODES.STARBURN_ERROR_UNSUPPORTED_MEDIUM))
            End If
        End Sub

        Public ReadOnly Property LastErrorCode() As STARBURN_RESULT_CODES
            Get
                Return m_LastErrorCode
            End Get
        End Property

        ''' <summary>True when the last burn was cancelled before the disc was written.</summary>
        Public ReadOnly Property IsCancelled() As Boolean
            Get
                Return m_Cancelled
            End Get
        End Property

        ''' <summary>
        ''' Asks the running burn to stop. During the verification only the verification stops; the disc is
        ''' written by then, so the burn counts as done.
        ''' </summary>
        Public Sub Cancel()
            If m_Verifying Then
                m_VerifyCancelled = True
            Else
                m_Cancelled = True
            End If
        End Sub

#End Region

#Region "Burning"

        ''' <summary>
        ''' Writes the layout as one session to the disc in Drive and, when VerifyData is set, reads it back
        ''' and compares every file. It returns when all is done; errors come as COMException.
        ''' </summary>
        Public Sub Burn()
            m_Cancelled = False
            m_VerifyCancelled = False
            m_Verifying = False
            m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_RESULT_SUCCEED
            Dim recorder As VirtualRecorder.Recorder = m_Drive.Recorder
            Try
                Try
                    Using image As Stream = BuildImage()
                        Dim started As Date = Now
                        Dim lastPercent As Integer = -1
                        Dim progress As Action(Of Long, Long) =
                            Sub(done As Long, total As Long)
                                ReportProgress(False, done, total, started, lastPercent)
                            End Sub
                        Dim track As New VirtualRecorder.WriteTrack(image, False)
                        If Not recorder.WriteSession(New VirtualRecorder.WriteTrack() {track}, Not NextSessionAllowed, SimulateBurning, progress, Function() m_Cancelled) Then
                            m_Cancelled = True
                            m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_CANCELLED
                            Return
                        End If
                    End Using
                Finally
                    CloseSources()
                End Try

                If VerifyData AndAlso Not SimulateBurning Then
                    Dim number As Integer = recorder.Tracks.Max(Function(t) t.Number)
                    VerifyTrack(recorder, number)
                End If
            Catch ex As VirtualRecorder.RecorderException
                Throw ToComException(ex)
            Catch ex As Exception When Not TypeOf ex Is COMException
                ' A source file that is gone or cannot be read, or a layout the image builder refuses. The
                ' burn windows expect every failure as a COMException.
                m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_INVALID_FILE
                Throw New COMException(ex.Message, ErrorHResult(m_LastErrorCode))
            Finally
                m_Verifying = False
            End Try
        End Sub

        ''' <summary>Writes the same image the burner burns (an .iso file) to a stream.</summary>
        Public Sub WriteImage(ByVal target As Stream)
            Try
                Using image As Stream = BuildImage()
                    image.CopyTo(target)
                End Using
            Finally
                CloseSources()
            End Try
        End Sub

        Private Sub ReportProgress(ByVal verifying As Boolean, ByVal done As Long, ByVal total As Long, ByVal started As Date, ByRef lastPercent As Integer)
            Dim percent As Integer = CInt(If(total > 0, done * 100 \ total, 100))
            If percent = lastPercent Then Return
            lastPercent = percent
            Dim seconds As Double = (Now - started).TotalSeconds
            Dim remaining As Integer = CInt(If(done > 0, seconds / done * (total - done), 0))
            RaiseEvent BurnProgress(Me, verifying, percent, remaining)
        End Sub

        ''' <summary>
        ''' Builds the file system of the layout. The image is made while it is read, so the source files
        ''' are read only once, while the recorder takes them.
        ''' </summary>
        Private Function BuildImage() As Stream
            Dim builder As New CDBuilder()
            builder.UseJoliet = (m_FileSystem <> FileSystem.CDFS_Iso)
            If m_Name <> "" Then builder.VolumeIdentifier = Left(m_Name, 32)
            AddFolder(builder, "", Me)
            If m_BootImage IsNot Nothing Then
                Dim boot As New FileStream(m_BootImage.FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                m_OpenSources.Add(boot)
                builder.SetBootImage(boot, Emulation(m_BootImage.Type), m_BootImage.LoadSegment)
            End If
            Return New LabelledImageStream(builder.Build(), m_PublisherName, m_ApplicationName)
        End Function

        Private Sub AddFolder(ByVal builder As CDBuilder, ByVal prefix As String, ByVal folder As IDataFolder)
            For Each item As IDataFile In folder.Files
                Dim discPath As String = prefix & DiscName(item.Name)
                If TypeOf item Is IDataFolder Then
                    builder.AddDirectory(discPath)
                    AddFolder(builder, discPath & "\", DirectCast(item, IDataFolder))
                Else
                    Dim imported As ImportedEntry = Nothing
                    If m_Imported.TryGetValue(item, imported) Then
                        builder.AddFile(discPath, OpenImported(imported))
                    Else
                        builder.AddFile(discPath, item.Path)
                    End If
                End If
            Next
        End Sub

        ''' <summary>A ';' would be read as the start of the version number of an ISO9660 name.</summary>
        Private Shared Function DiscName(ByVal name As String) As String
            Return name.Replace(";"c, "_"c)
        End Function

        Private Function OpenImported(ByVal imported As ImportedEntry) As Stream
            Dim track As Stream = imported.Drive.Recorder.OpenTrack(imported.Track)
            m_OpenSources.Add(track)
            Dim reader As New CDReader(track, True)
            m_OpenSources.Add(reader)
            Return reader.OpenFile(imported.DiscPath, FileMode.Open, FileAccess.Read)
        End Function

        Private Sub CloseSources()
            For i As Integer = m_OpenSources.Count - 1 To 0 Step -1
                m_OpenSources(i).Dispose()
            Next
            m_OpenSources.Clear()
        End Sub

        Private Shared Function Emulation(ByVal type As STARBURN_BOOT_IMAGE_TYPE) As BootDeviceEmulation
            Select Case type
                Case STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_FLOPPY_144MB : Return BootDeviceEmulation.Diskette1440KiB
                Case STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_FLOPPY_288MB : Return BootDeviceEmulation.Diskette2880KiB
                Case STARBURN_BOOT_IMAGE_TYPE.STARBURN_BOOT_HARD_DISK : Return BootDeviceEmulation.HardDisk
                Case Else : Return BootDeviceEmulation.NoEmulation
            End Select
        End Function

        ''' <summary>
        ''' Reads the written track back and compares every file with the same file of the image built
        ''' again from the sources, so both sides carry the same names whatever the file system made of
        ''' them. Files that differ or are missing end the burn with a VerifyException that lists them.
        ''' </summary>
        Private Sub VerifyTrack(ByVal recorder As VirtualRecorder.Recorder, ByVal number As Integer)
            m_Verifying = True
            Dim failedFiles As New List(Of String)
            Dim failedDetails As New List(Of String)
            Dim joliet As Boolean = (m_FileSystem <> FileSystem.CDFS_Iso)
            Try
                Using image As Stream = BuildImage(), track As Stream = recorder.OpenTrack(number)
                    Dim expected As New CDReader(image, joliet)
                    Dim written As New CDReader(track, joliet)
                    Dim files As String() = expected.GetFiles("\", "*.*", SearchOption.AllDirectories)
                    Dim total As Long = Math.Max(1L, files.Sum(Function(f) expected.GetFileLength(f)))
                    Dim done As Long = 0
                    Dim started As Date = Now
                    Dim lastPercent As Integer = -1
                    ReportProgress(True, 0, total, started, lastPercent)
                    For Each file As String In files
                        If m_VerifyCancelled Then Exit For
                        Dim detail As String = CompareFile(expected, written, file)
                        If detail IsNot Nothing Then
                            failedFiles.Add(StripVersion(file))
                            failedDetails.Add(detail)
                        End If
                        done += expected.GetFileLength(file)
                        ReportProgress(True, done, total, started, lastPercent)
                    Next
                End Using
            Finally
                CloseSources()
            End Try

            If failedFiles.Count > 0 Then
                m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_BAD_SECTOR
                Throw New VerifyException(String.Format("{0} file(s) failed verification.", failedFiles.Count), failedFiles.ToArray(), failedDetails.ToArray())
            End If
        End Sub

        ''' <summary>Nothing when the file on the disc equals the one of the image, else what is wrong.</summary>
        Private Shared Function CompareFile(ByVal expected As CDReader, ByVal written As CDReader, ByVal path As String) As String
            If Not written.FileExists(path) Then Return "The file is missing on the disc."
            Using source As Stream = expected.OpenFile(path, FileMode.Open, FileAccess.Read),
                  onDisc As Stream = written.OpenFile(path, FileMode.Open, FileAccess.Read)
                If source.Length <> onDisc.Length Then Return "The size on the disc differs from the source."
                Dim sourceBytes(65535) As Byte
                Dim discBytes(65535) As Byte
                Do
                    Dim n As Integer = ReadFull(source, sourceBytes)
                    If ReadFull(onDisc, discBytes) <> n Then Return "The contents on the disc differ from the source."
                    If n = 0 Then Exit Do
                    For i As Integer = 0 To n - 1
                        If sourceBytes(i) <> discBytes(i) Then Return "The contents on the disc differ from the source."
                    Next
                Loop
            End Using
            Return Nothing
        End Function

        Friend Shared Function ReadFull(ByVal stream As Stream, ByVal buffer As Byte()) As Integer
            Dim got As Integer = 0
            While got < buffer.Length
                Dim n As Integer = stream.Read(buffer, got, buffer.Length - got)
                If n <= 0 Then Exit While
                got += n
            End While
            Return got
        End Function

#End Region

#Region "Errors"

        ''' <summary>The files that failed verification, with what was wrong with each.</summary>
        Public Class VerifyException
            Inherits COMException

            Private ReadOnly m_Files As String()
            Private ReadOnly m_Details As String()

            Public Sub New(ByVal message As String, ByVal files As String(), ByVal details As String())
                MyBase.New(message, ErrorHResult(STARBURN_RESULT_CODES.STARBURN_ERROR_BAD_SECTOR))
                m_Files = files
                m_Details = details
            End Sub

            Public ReadOnly Property Files() As String()
                Get
                    Return m_Files
                End Get
            End Property

            Public ReadOnly Property Details() As String()
                Get
                    Return m_Details
                End Get
            End Property
        End Class

        Friend Shared Function ErrorHResult(ByVal code As STARBURN_RESULT_CODES) As Integer
            ' A failure HRESULT of the interface facility that carries the SDK's result code.
            Return CInt(&H80040000 Or CInt(code))
        End Function

        Friend Shared Function ResultCodeOf(ByVal ex As VirtualRecorder.RecorderException) As STARBURN_RESULT_CODES
            Select Case ex.Code
                Case VirtualRecorder.RecorderError.NoMedium : Return STARBURN_RESULT_CODES.STARBURN_ERROR_NO_DISC
                Case VirtualRecorder.RecorderError.TrayOpen : Return STARBURN_RESULT_CODES.STARBURN_ERROR_TRAY_OPEN
                Case VirtualRecorder.RecorderError.DiscClosed : Return STARBURN_RESULT_CODES.STARBURN_ERROR_DISC_CLOSED
                Case VirtualRecorder.RecorderError.NotEnoughSpace : Return STARBURN_RESULT_CODES.STARBURN_ERROR_NOT_ENOUGH_SPACE
                Case VirtualRecorder.RecorderError.NotRewritable : Return STARBURN_RESULT_CODES.STARBURN_ERROR_NOT_REWRITABLE
                Case VirtualRecorder.RecorderError.CannotWriteMedium : Return STARBURN_RESULT_CODES.STARBURN_ERROR_UNSUPPORTED_MEDIUM
                Case Else : Return STARBURN_RESULT_CODES.STARBURN_ERROR_BAD_SECTOR
            End Select
        End Function

        Private Function ToComException(ByVal ex As VirtualRecorder.RecorderException) As COMException
            m_LastErrorCode = ResultCodeOf(ex)
            Return New COMException(ex.Message, ErrorHResult(m_LastErrorCode))
        End Function

#End Region

    End Class

End Namespace
