' Stands in for the CD/DVD/BD recorder hardware itself: one virtual recorder model that both SDK stand-ins
' (RocketDivision.StarBurnX and NMSDVDXLib in this folder) look through, so both see the same disc.
'
' API summary (namespace VirtualRecorder):
'   Recorder.All() / ByLetter("E:")      recorders in the folder %CDBXP_RECORDERS%, else
'                                        <application data>\CDBurnerXP\Recorders:
'                                        the recorders: one numbered subfolder each (0, 1, ...); 0 and 1 are
'                                        made when the root folder does not exist yet. Drive letters E:, F:, ...
'                                        by number.
'   r.Letter, r.Vendor, r.Model, r.Firmware, r.BufferSizeKB, r.MaxReadSpeedKB, r.MaxWriteSpeedKB,
'   r.CanWrite(kind), r.CanRead(kind), r.SupportsBluRay, Recorder.OneXSpeedKB(kind)
'   r.TrayOpen, r.Eject(), r.CloseTray() tray state (file tray.txt: open / closed).
'   r.Medium / r.HasMedium               the inserted medium (file medium.txt: CD-R, CD-RW, DVD-R, DVD-RW, DVD+R,
'                                        DVD+RW, DVD+R DL, DVD-RAM, BD-R, BD-RE, or none). A disc only counts
'                                        as inserted while the tray is closed.
'   r.CapacitySectors, r.UsedSectors, r.FreeSectors, r.IsBlank, r.IsClosed, r.SessionCount, r.Tracks,
'   r.DiscTitle, r.DiscPerformer, r.VolumeLabel, r.WriteSpeedsKB
'                                        the table of contents; Tracks gives TrackEntry (Number, Session,
'                                        StartLba, Sectors, IsAudio, SectorSize, Title, Performer, FilePath).
'   r.WriteSession(tracks, closeDisc, simulate, progress, isCancelled, discTitle, discPerformer)
'                                        writes one session of WriteTrack (Data stream, IsAudio, Title,
'                                        Performer). Data is padded to 2048-byte sectors, audio (raw 16-bit
'                                        44.1 kHz stereo PCM, no header) to 2352-byte sectors. progress gets
'                                        (bytes done, bytes total). Returns False when cancelled (nothing kept).
'   r.ReadSectors(lba, count), r.OpenTrack(number)
'                                        reads user data of sectors (2048 or 2352 bytes each) or a whole track.
'   r.Erase(quick, progress)             empties a rewritable disc; progress gets a percentage.
'   Recorder.MediaChanged                shared event (sender = the Recorder) raised after an eject, close,
'                                        write or erase here, and when medium.txt / tray.txt / the disc are
'                                        changed from outside (checked once a second while anyone listens).
'                                        It is raised on the thread that made the change (a worker thread for
'                                        changes from outside).
' Errors are thrown as RecorderException with a RecorderError code.
'
' Layout of one recorder folder: medium.txt, tray.txt, disc\toc.txt and disc\track01.iso / disc\track02.pcm ...
' The disc folder belongs to the medium named in toc.txt; when medium.txt names another medium type, the
' recorder holds a fresh blank disc of that type. Deleting the disc folder also gives a blank disc.
Imports System.Text
Imports System.Threading

Namespace VirtualRecorder

    Public Enum MediumKind
        None
        CDR
        CDRW
        DVDR
        DVDRW
        DVDPlusR
        DVDPlusRW
        DVDPlusRDL
        DVDRAM
        BDR
        BDRE
    End Enum

    Public Enum RecorderError
        NoMedium
        TrayOpen
        DiscClosed
        NotEnoughSpace
        NotRewritable
        CannotWriteMedium
        NoSuchSector
    End Enum

    Public Class RecorderException
        Inherits IOException

        Public ReadOnly Code As RecorderError

        Public Sub New(code As RecorderError, message As String)
            MyBase.New(message)
            Me.Code = code
        End Sub
    End Class

    ''' <summary>One track handed to WriteSession.</summary>
    Public Class WriteTrack
        Public Data As Stream
        Public IsAudio As Boolean
        Public Title As String = ""
        Public Performer As String = ""

        Public Sub New(data As Stream, isAudio As Boolean, Optional title As String = "", Optional performer As String = "")
            Me.Data = data
            Me.IsAudio = isAudio
            Me.Title = title
            Me.Performer = performer
        End Sub
    End Class

    ''' <summary>One written track as listed in the table of contents.</summary>
    Public Class TrackEntry
        Public Number As Integer
        Public Session As Integer
        Public StartLba As Long
        Public Sectors As Long
        Public IsAudio As Boolean
        Public Title As String = ""
        Public Performer As String = ""
        Public FilePath As String

        Public ReadOnly Property SectorSize As Integer
            Get
                Return If(IsAudio, Recorder.AudioSectorSize, Recorder.DataSectorSize)
            End Get
        End Property
    End Class

    Public Class Recorder

        Public Const DataSectorSize As Integer = 2048
        Public Const AudioSectorSize As Integer = 2352

        ' Speeds of 1x in KB/s (1000 bytes) for the three families, as drives report them.
        Private Const CD1x As Integer = 176
        Private Const DVD1x As Integer = 1385
        Private Const BD1x As Integer = 4495

        Private Shared ReadOnly s_Locks As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private Shared s_Watch As Timer
        Private Shared s_Stamps As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private Shared s_MediaChanged As EventHandler

        Public ReadOnly Index As Integer
        Public ReadOnly Folder As String

        Private Sub New(index As Integer, folder As String)
            Me.Index = index
            Me.Folder = folder
        End Sub

#Region "Recorders"

        Private Shared ReadOnly Property RootFolder As String
            Get
                Dim sFolder As String = Environment.GetEnvironmentVariable("CDBXP_RECORDERS")
                If String.IsNullOrEmpty(sFolder) Then
                    sFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CDBurnerXP", "Recorders")
                End If
                Return sFolder
            End Get
        End Property

        ''' <summary>All recorders, in the order of their numbers. Makes recorders 0 and 1 if there are none.</summary>
        Public Shared Function All() As List(Of Recorder)
            Dim sRoot As String = RootFolder
            Dim numbers As New List(Of Integer)
            If Directory.Exists(sRoot) Then
                For Each sDir As String In Directory.GetDirectories(sRoot)
                    Dim n As Integer
                    If Integer.TryParse(Path.GetFileName(sDir), n) AndAlso n >= 0 AndAlso n < 20 Then numbers.Add(n)
                Next
            Else
                ' The first use makes two recorders, so that a disc can be copied; a root folder without
                ' recorder folders in it means a machine without recorders.
                Directory.CreateDirectory(sRoot)
                For n As Integer = 0 To 1
                    Dim sDir As String = Path.Combine(sRoot, n.ToString())
                    Directory.CreateDirectory(sDir)
                    File.WriteAllText(Path.Combine(sDir, "medium.txt"), "none")
                    File.WriteAllText(Path.Combine(sDir, "tray.txt"), "closed")
                    numbers.Add(n)
                Next
            End If
            numbers.Sort()
            Return numbers.Select(Function(n) New Recorder(n, Path.Combine(sRoot, n.ToString()))).ToList()
        End Function

        ''' <summary>The recorder with this drive letter ("E", "E:" or "E:\"), or Nothing.</summary>
        Public Shared Function ByLetter(letter As String) As Recorder
            If String.IsNullOrEmpty(letter) Then Return Nothing
            Return All().FirstOrDefault(Function(r) r.Letter.Chars(0) = Char.ToUpperInvariant(letter.Chars(0)))
        End Function

        ''' <summary>Drive letter with colon, e.g. "E:".</summary>
        Public ReadOnly Property Letter As String
            Get
                Return ChrW(AscW("E"c) + Index) & ":"
            End Get
        End Property

        Public ReadOnly Property Vendor As String
            Get
                Return "VIRTUAL"
            End Get
        End Property

        ''' <summary>Even numbers are Blu-ray writers, odd numbers DVD writers, so the two differ.</summary>
        Public ReadOnly Property SupportsBluRay As Boolean
            Get
                Return Index Mod 2 = 0
            End Get
        End Property

        Public ReadOnly Property Model As String
            Get
                Return If(SupportsBluRay, "BD-RE WRITER " & Index, "DVD-RW WRITER " & Index)
            End Get
        End Property

        Public ReadOnly Property Firmware As String
            Get
                Return "1.00"
            End Get
        End Property

        Public ReadOnly Property BufferSizeKB As Integer
            Get
                Return If(SupportsBluRay, 4096, 2048)
            End Get
        End Property

        Public ReadOnly Property MaxWriteSpeedKB As Integer
            Get
                Return If(SupportsBluRay, 12 * BD1x, 24 * DVD1x)
            End Get
        End Property

        Public ReadOnly Property MaxReadSpeedKB As Integer
            Get
                Return If(SupportsBluRay, 12 * BD1x, 16 * DVD1x)
            End Get
        End Property

        Public Function CanRead(kind As MediumKind) As Boolean
            Return kind <> MediumKind.None AndAlso (SupportsBluRay OrElse Not IsBD(kind))
        End Function

        Public Function CanWrite(kind As MediumKind) As Boolean
            Return CanRead(kind)
        End Function

#End Region

#Region "Medium and tray"

        Public Shared Function ParseMedium(name As String) As MediumKind
            Select Case If(name, "").Trim().ToUpperInvariant().Replace(" ", "")
                Case "CD-R", "CDR" : Return MediumKind.CDR
                Case "CD-RW", "CDRW" : Return MediumKind.CDRW
                Case "DVD-R", "DVDR" : Return MediumKind.DVDR
                Case "DVD-RW", "DVDRW" : Return MediumKind.DVDRW
                Case "DVD+R", "DVDPLUSR" : Return MediumKind.DVDPlusR
                Case "DVD+RW", "DVDPLUSRW" : Return MediumKind.DVDPlusRW
                Case "DVD+RDL", "DVD+R9", "DVDPLUSRDL" : Return MediumKind.DVDPlusRDL
                Case "DVD-RAM", "DVDRAM" : Return MediumKind.DVDRAM
                Case "BD-R", "BDR" : Return MediumKind.BDR
                Case "BD-RE", "BDRE" : Return MediumKind.BDRE
                Case Else : Return MediumKind.None
            End Select
        End Function

        Private Shared Function MediumName(kind As MediumKind) As String
            Select Case kind
                Case MediumKind.CDR : Return "CD-R"
                Case MediumKind.CDRW : Return "CD-RW"
                Case MediumKind.DVDR : Return "DVD-R"
                Case MediumKind.DVDRW : Return "DVD-RW"
                Case MediumKind.DVDPlusR : Return "DVD+R"
                Case MediumKind.DVDPlusRW : Return "DVD+RW"
                Case MediumKind.DVDPlusRDL : Return "DVD+R DL"
                Case MediumKind.DVDRAM : Return "DVD-RAM"
                Case MediumKind.BDR : Return "BD-R"
                Case MediumKind.BDRE : Return "BD-RE"
                Case Else : Return "none"
            End Select
        End Function

        Public Shared Function IsCD(kind As MediumKind) As Boolean
            Return kind = MediumKind.CDR OrElse kind = MediumKind.CDRW
        End Function

        Private Shared Function IsBD(kind As MediumKind) As Boolean
            Return kind = MediumKind.BDR OrElse kind = MediumKind.BDRE
        End Function

        Public Shared Function IsRewritable(kind As MediumKind) As Boolean
            Select Case kind
                Case MediumKind.CDRW, MediumKind.DVDRW, MediumKind.DVDPlusRW, MediumKind.DVDRAM, MediumKind.BDRE
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>Capacity of a blank medium in sectors (an 80 minute CD counts 2048-byte sectors).</summary>
        Public Shared Function CapacityOf(kind As MediumKind) As Long
            Select Case kind
                Case MediumKind.CDR, MediumKind.CDRW : Return 359847
                Case MediumKind.DVDPlusRDL : Return 4173824
                Case MediumKind.DVDRAM : Return 2236704
                Case MediumKind.BDR, MediumKind.BDRE : Return 12219392
                Case MediumKind.None : Return 0
                Case Else : Return 2295104
            End Select
        End Function

        Private ReadOnly Property MediumFile As String
            Get
                Return Path.Combine(Folder, "medium.txt")
            End Get
        End Property

        Private ReadOnly Property TrayFile As String
            Get
                Return Path.Combine(Folder, "tray.txt")
            End Get
        End Property

        Private ReadOnly Property DiscFolder As String
            Get
                Return Path.Combine(Folder, "disc")
            End Get
        End Property

        Private ReadOnly Property TocFile As String
            Get
                Return Path.Combine(DiscFolder, "toc.txt")
            End Get
        End Property

        Public ReadOnly Property TrayOpen As Boolean
            Get
                Return File.Exists(TrayFile) AndAlso File.ReadAllText(TrayFile).Trim().Equals("open", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        ''' <summary>The medium in the recorder; None while the tray is open or no medium is named.</summary>
        Public ReadOnly Property Medium As MediumKind
            Get
                If TrayOpen OrElse Not File.Exists(MediumFile) Then Return MediumKind.None
                Return ParseMedium(File.ReadAllText(MediumFile))
            End Get
        End Property

        Public ReadOnly Property HasMedium As Boolean
            Get
                Return Medium <> MediumKind.None
            End Get
        End Property

        Public Sub Eject()
            SyncLock LockObject()
                File.WriteAllText(TrayFile, "open")
            End SyncLock
            RaiseMediaChanged(Me)
        End Sub

        Public Sub CloseTray()
            SyncLock LockObject()
                File.WriteAllText(TrayFile, "closed")
            End SyncLock
            RaiseMediaChanged(Me)
        End Sub

        ''' <summary>The speed called 1x for a medium, in KB/s.</summary>
        Public Shared Function OneXSpeedKB(kind As MediumKind) As Integer
            If IsCD(kind) Then Return CD1x
            If IsBD(kind) Then Return BD1x
            Return DVD1x
        End Function

        ''' <summary>Write speeds the recorder offers for the inserted medium, fastest first, in KB/s.</summary>
        Public Function WriteSpeedsKB() As Integer()
            Dim kind As MediumKind = Medium
            If Not CanWrite(kind) Then Return New Integer() {}
            Dim base As Integer = OneXSpeedKB(kind), factors As Integer()
            If IsCD(kind) Then
                factors = If(kind = MediumKind.CDRW, New Integer() {24, 16, 10, 4}, New Integer() {48, 40, 32, 24, 16, 8, 4})
            ElseIf IsBD(kind) Then
                factors = If(kind = MediumKind.BDRE, New Integer() {2, 1}, New Integer() {12, 8, 6, 4, 2})
            Else
                Select Case kind
                    Case MediumKind.DVDRAM : factors = New Integer() {5, 3, 2}
                    Case MediumKind.DVDRW, MediumKind.DVDPlusRW : factors = New Integer() {8, 6, 4, 2}
                    Case MediumKind.DVDPlusRDL : factors = New Integer() {8, 6, 4, 2}
                    Case Else : factors = New Integer() {24, 16, 12, 8, 4}
                End Select
            End If
            Return factors.Select(Function(f) f * base).ToArray()
        End Function

#End Region

#Region "Table of contents"

        ''' <summary>The written tracks of the inserted disc (empty for a blank disc or no disc).</summary>
        Public ReadOnly Property Tracks As List(Of TrackEntry)
            Get
                Return ReadToc().Tracks
            End Get
        End Property

        Public ReadOnly Property IsBlank As Boolean
            Get
                Return Tracks.Count = 0
            End Get
        End Property

        ''' <summary>True when the disc was closed (finalised): nothing more can be written.</summary>
        Public ReadOnly Property IsClosed As Boolean
            Get
                Return ReadToc().Closed
            End Get
        End Property

        Public ReadOnly Property SessionCount As Integer
            Get
                Dim t As List(Of TrackEntry) = Tracks
                Return If(t.Count = 0, 0, t.Max(Function(x) x.Session))
            End Get
        End Property

        Public ReadOnly Property DiscTitle As String
            Get
                Return ReadToc().Title
            End Get
        End Property

        Public ReadOnly Property DiscPerformer As String
            Get
                Return ReadToc().Performer
            End Get
        End Property

        Public ReadOnly Property CapacitySectors As Long
            Get
                Return CapacityOf(Medium)
            End Get
        End Property

        ''' <summary>Sectors used by written tracks, which is also the next writable LBA.</summary>
        Public ReadOnly Property UsedSectors As Long
            Get
                Dim t As List(Of TrackEntry) = Tracks
                Return If(t.Count = 0, 0L, t.Max(Function(x) x.StartLba + x.Sectors))
            End Get
        End Property

        Public ReadOnly Property FreeSectors As Long
            Get
                If Not HasMedium OrElse IsClosed Then Return 0
                Return Math.Max(0L, CapacitySectors - UsedSectors)
            End Get
        End Property

        ''' <summary>Volume label of the last data track (ISO9660 primary volume descriptor), or "".</summary>
        Public ReadOnly Property VolumeLabel As String
            Get
                Dim track As TrackEntry = Tracks.LastOrDefault(Function(x) Not x.IsAudio)
                If track Is Nothing OrElse track.Sectors <= 16 Then Return ""
                Dim pvd As Byte() = ReadSectors(track.StartLba + 16, 1)
                If Encoding.ASCII.GetString(pvd, 1, 5) <> "CD001" Then Return ""
                Return Encoding.ASCII.GetString(pvd, 40, 32).Trim()
            End Get
        End Property

        Private Class TocData
            Public Closed As Boolean
            Public Title As String = ""
            Public Performer As String = ""
            Public Tracks As New List(Of TrackEntry)
        End Class

        ' toc.txt: "medium=", "closed=", "title=", "performer=" lines, then one line per track:
        ' track<TAB>number<TAB>session<TAB>startLba<TAB>sectors<TAB>audio|data<TAB>file<TAB>title<TAB>performer
        Private Function ReadToc() As TocData
            Dim toc As New TocData
            Dim kind As MediumKind = Medium
            If kind = MediumKind.None OrElse Not File.Exists(TocFile) Then Return toc
            Dim lines As String() = File.ReadAllLines(TocFile, Encoding.UTF8)
            Dim sMedium As String = lines.Where(Function(l) l.StartsWith("medium=")).Select(Function(l) l.Substring(7)).FirstOrDefault()
            ' A disc written as another medium type belongs to a medium that was taken out.
            If ParseMedium(sMedium) <> kind Then Return toc
            For Each sLine As String In lines
                If sLine.StartsWith("closed=") Then
                    toc.Closed = sLine.Substring(7) = "yes"
                ElseIf sLine.StartsWith("title=") Then
                    toc.Title = sLine.Substring(6)
                ElseIf sLine.StartsWith("performer=") Then
                    toc.Performer = sLine.Substring(10)
                ElseIf sLine.StartsWith("track" & vbTab) Then
                    Dim f As String() = sLine.Split(ControlChars.Tab)
                    toc.Tracks.Add(New TrackEntry With {.Number = CInt(f(1)), .Session = CInt(f(2)), .StartLba = CLng(f(3)),
                        .Sectors = CLng(f(4)), .IsAudio = f(5) = "audio", .FilePath = Path.Combine(DiscFolder, f(6)),
                        .Title = f(7), .Performer = f(8)})
                End If
            Next
            Return toc
        End Function

        Private Sub WriteToc(toc As TocData)
            Dim sb As New StringBuilder
            sb.AppendLine("medium=" & MediumName(Medium))
            sb.AppendLine("closed=" & If(toc.Closed, "yes", "no"))
            sb.AppendLine("title=" & Clean(toc.Title))
            sb.AppendLine("performer=" & Clean(toc.Performer))
            For Each t As TrackEntry In toc.Tracks
                sb.AppendLine(String.Join(vbTab, "track", t.Number, t.Session, t.StartLba, t.Sectors, If(t.IsAudio, "audio", "data"),
                    Path.GetFileName(t.FilePath), Clean(t.Title), Clean(t.Performer)))
            Next
            File.WriteAllText(TocFile, sb.ToString(), Encoding.UTF8)
        End Sub

        Private Shared Function Clean(s As String) As String
            Return If(s, "").Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

#End Region

#Region "Writing, reading, erasing"

        Private Sub CheckReady()
            If TrayOpen Then Throw New RecorderException(RecorderError.TrayOpen, "The tray of drive " & Letter & " is open.")
            If Not HasMedium Then Throw New RecorderException(RecorderError.NoMedium, "There is no disc in drive " & Letter & ".")
        End Sub

        ''' <summary>
        ''' Writes one session. With simulate the streams are read and progress is reported, but the disc stays
        ''' as it was. Returns False when isCancelled said so; the disc then stays as it was too.
        ''' </summary>
        Public Function WriteSession(tracks As IList(Of WriteTrack), closeDisc As Boolean, simulate As Boolean,
                                     Optional progress As Action(Of Long, Long) = Nothing, Optional isCancelled As Func(Of Boolean) = Nothing,
                                     Optional discTitle As String = Nothing, Optional discPerformer As String = Nothing) As Boolean
            SyncLock LockObject()
                CheckReady()
                Dim kind As MediumKind = Medium
                If Not CanWrite(kind) Then Throw New RecorderException(RecorderError.CannotWriteMedium, "Drive " & Letter & " cannot write " & MediumName(kind) & " discs.")
                Dim toc As TocData = ReadToc()
                If toc.Closed Then Throw New RecorderException(RecorderError.DiscClosed, "The disc in drive " & Letter & " is closed.")

                Dim total As Long = 0, needed As Long = 0
                For Each t As WriteTrack In tracks
                    Dim n As Long = If(t.Data.CanSeek, t.Data.Length - t.Data.Position, 0)
                    total += n
                    Dim size As Integer = If(t.IsAudio, AudioSectorSize, DataSectorSize)
                    needed += (n + size - 1) \ size
                Next
                If needed > CapacityOf(kind) - UsedSectors Then
                    Throw New RecorderException(RecorderError.NotEnoughSpace, "Not enough free space on the disc in drive " & Letter & ".")
                End If

                If toc.Tracks.Count = 0 Then
                    ' A blank disc: whatever lies in the folder belongs to a medium taken out before.
                    If Directory.Exists(DiscFolder) AndAlso Not simulate Then Directory.Delete(DiscFolder, True)
                End If
                If Not simulate Then Directory.CreateDirectory(DiscFolder)

                Dim session As Integer = If(toc.Tracks.Count = 0, 1, toc.Tracks.Max(Function(x) x.Session) + 1)
                Dim number As Integer = If(toc.Tracks.Count = 0, 1, toc.Tracks.Max(Function(x) x.Number) + 1)
                Dim lba As Long = If(toc.Tracks.Count = 0, 0L, toc.Tracks.Max(Function(x) x.StartLba + x.Sectors))
                Dim written As New List(Of TrackEntry)
                Dim done As Long = 0
                Dim buffer(AudioSectorSize * 64 - 1) As Byte
                Try
                    For Each t As WriteTrack In tracks
                        Dim entry As New TrackEntry With {.Number = number, .Session = session, .StartLba = lba, .IsAudio = t.IsAudio,
                            .Title = If(t.Title, ""), .Performer = If(t.Performer, ""),
                            .FilePath = Path.Combine(DiscFolder, String.Format("track{0:00}.{1}", number, If(t.IsAudio, "pcm", "iso")))}
                        Dim size As Integer = entry.SectorSize
                        Dim bytes As Long = 0
                        Dim output As Stream = If(simulate, Stream.Null, New FileStream(entry.FilePath, FileMode.Create, FileAccess.Write))
                        Try
                            Do
                                Dim n As Integer = t.Data.Read(buffer, 0, buffer.Length)
                                If n <= 0 Then Exit Do
                                output.Write(buffer, 0, n)
                                bytes += n
                                done += n
                                If progress IsNot Nothing Then progress(done, Math.Max(total, done))
                                If isCancelled IsNot Nothing AndAlso isCancelled() Then Throw New OperationCanceledException()
                            Loop
                            ' Pad the last sector with zeros; an empty track still takes one sector.
                            Dim pad As Long = If(bytes = 0, size, (size - bytes Mod size) Mod size)
                            If pad > 0 Then output.Write(New Byte(CInt(pad) - 1) {}, 0, CInt(pad))
                            entry.Sectors = (bytes + pad) \ size
                        Finally
                            If Not simulate Then output.Dispose()
                        End Try
                        written.Add(entry)
                        number += 1
                        lba += entry.Sectors
                    Next
                Catch ex As OperationCanceledException
                    If Not simulate Then
                        For Each e As TrackEntry In written
                            File.Delete(e.FilePath)
                        Next
                        File.Delete(Path.Combine(DiscFolder, String.Format("track{0:00}.{1}", number, "pcm")))
                        File.Delete(Path.Combine(DiscFolder, String.Format("track{0:00}.{1}", number, "iso")))
                    End If
                    Return False
                End Try
                If simulate Then Return True

                toc.Tracks.AddRange(written)
                toc.Closed = closeDisc
                If discTitle IsNot Nothing Then toc.Title = discTitle
                If discPerformer IsNot Nothing Then toc.Performer = discPerformer
                WriteToc(toc)
            End SyncLock
            RaiseMediaChanged(Me)
            Return True
        End Function

        ''' <summary>
        ''' Reads count sectors from lba on. Each sector gives its user data: 2048 bytes in a data track,
        ''' 2352 in an audio track. The sectors must lie in written tracks.
        ''' </summary>
        Public Function ReadSectors(lba As Long, count As Integer) As Byte()
            CheckReady()
            Dim result As New MemoryStream
            Dim all As List(Of TrackEntry) = Tracks
            Dim sector As Long = lba
            While sector < lba + count
                Dim cur As Long = sector
                Dim track As TrackEntry = all.FirstOrDefault(Function(x) cur >= x.StartLba AndAlso cur < x.StartLba + x.Sectors)
                If track Is Nothing Then Throw New RecorderException(RecorderError.NoSuchSector, "Sector " & sector & " is not written.")
                Dim n As Long = Math.Min(lba + count, track.StartLba + track.Sectors) - sector
                Dim buffer(CInt(n * track.SectorSize) - 1) As Byte
                Using fs As New FileStream(track.FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    fs.Position = (sector - track.StartLba) * track.SectorSize
                    Dim got As Integer = 0
                    While got < buffer.Length
                        Dim r As Integer = fs.Read(buffer, got, buffer.Length - got)
                        If r <= 0 Then Exit While
                        got += r
                    End While
                End Using
                result.Write(buffer, 0, buffer.Length)
                sector += n
            End While
            Return result.ToArray()
        End Function

        ''' <summary>A read-only stream over a whole track (data: 2048-byte sectors, audio: raw PCM).</summary>
        Public Function OpenTrack(number As Integer) As Stream
            CheckReady()
            Dim track As TrackEntry = Tracks.FirstOrDefault(Function(x) x.Number = number)
            If track Is Nothing Then Throw New RecorderException(RecorderError.NoSuchSector, "There is no track " & number & " on the disc in drive " & Letter & ".")
            Return New FileStream(track.FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        End Function

        ''' <summary>
        ''' Empties a rewritable disc. A quick erase drops the table of contents; a full erase also overwrites
        ''' every written sector with zeros first, so it takes longer. progress gets 0..100.
        ''' </summary>
        Public Sub [Erase](quick As Boolean, Optional progress As Action(Of Integer) = Nothing)
            SyncLock LockObject()
                CheckReady()
                If Not IsRewritable(Medium) Then Throw New RecorderException(RecorderError.NotRewritable, "The disc in drive " & Letter & " is not rewritable.")
                If progress IsNot Nothing Then progress(0)
                Dim all As List(Of TrackEntry) = Tracks
                If Not quick Then
                    Dim total As Long = Math.Max(1L, all.Sum(Function(x) x.Sectors * x.SectorSize))
                    Dim done As Long = 0
                    Dim zeros(1048575) As Byte
                    Dim lastPercent As Integer = 0
                    For Each t As TrackEntry In all
                        Using fs As New FileStream(t.FilePath, FileMode.Open, FileAccess.Write)
                            Dim left As Long = fs.Length
                            While left > 0
                                Dim n As Integer = CInt(Math.Min(left, zeros.Length))
                                fs.Write(zeros, 0, n)
                                left -= n
                                done += n
                                Dim percent As Integer = CInt(done * 99 \ total)
                                If progress IsNot Nothing AndAlso percent <> lastPercent Then progress(percent) : lastPercent = percent
                            End While
                        End Using
                    Next
                End If
                If Directory.Exists(DiscFolder) Then Directory.Delete(DiscFolder, True)
                If progress IsNot Nothing Then progress(100)
            End SyncLock
            RaiseMediaChanged(Me)
        End Sub

#End Region

#Region "Media change notification"

        Private Function LockObject() As Object
            SyncLock s_Locks
                Dim o As Object = Nothing
                If Not s_Locks.TryGetValue(Folder, o) Then
                    o = New Object
                    s_Locks(Folder) = o
                End If
                Return o
            End SyncLock
        End Function

        ''' <summary>A text that changes whenever the tray, the medium or the written disc changes.</summary>
        Private Function StateStamp() As String
            Dim toc As String = If(File.Exists(TocFile), File.GetLastWriteTimeUtc(TocFile).Ticks.ToString(), "-")
            Return TrayOpen.ToString() & "|" & MediumName(Medium) & "|" & toc
        End Function

        Public Shared Custom Event MediaChanged As EventHandler
            AddHandler(value As EventHandler)
                SyncLock s_Stamps
                    s_MediaChanged = DirectCast([Delegate].Combine(s_MediaChanged, value), EventHandler)
                    If s_Watch Is Nothing Then s_Watch = New Timer(AddressOf CheckForChanges, Nothing, 1000, 1000)
                End SyncLock
            End AddHandler
            RemoveHandler(value As EventHandler)
                SyncLock s_Stamps
                    s_MediaChanged = DirectCast([Delegate].Remove(s_MediaChanged, value), EventHandler)
                    If s_MediaChanged Is Nothing AndAlso s_Watch IsNot Nothing Then
                        s_Watch.Dispose()
                        s_Watch = Nothing
                    End If
                End SyncLock
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
                Dim handler As EventHandler = s_MediaChanged
                If handler IsNot Nothing Then handler(sender, e)
            End RaiseEvent
        End Event

        Private Shared Sub RaiseMediaChanged(r As Recorder)
            SyncLock s_Stamps
                s_Stamps(r.Folder) = r.StateStamp()
            End SyncLock
            RaiseEvent MediaChanged(r, EventArgs.Empty)
        End Sub

        ' Notices changes made from outside (a user editing medium.txt or tray.txt) by comparing stamps.
        Private Shared Sub CheckForChanges(state As Object)
            Dim changed As New List(Of Recorder)
            Try
                SyncLock s_Stamps
                    For Each r As Recorder In All()
                        Dim stamp As String = r.StateStamp()
                        Dim old As String = Nothing
                        If s_Stamps.TryGetValue(r.Folder, old) AndAlso old <> stamp Then changed.Add(r)
                        s_Stamps(r.Folder) = stamp
                    Next
                End SyncLock
            Catch ex As IOException
                ' A file being written right now; the next tick will see it.
                Return
            End Try
            For Each r As Recorder In changed
                RaiseEvent MediaChanged(r, EventArgs.Empty)
            Next
        End Sub

#End Region

    End Class

End Namespace
