Imports System.IO
Imports CDBurnerXP.IO

Namespace Forms

    ''' <summary>
    ''' Turns disc images of other formats into plain ISO images (2048 bytes per sector), and reads the
    ''' image of a floppy or other removable disc. Both jobs run on the caller's thread and let the window
    ''' handle its messages in between, so that its Cancel button still works.
    ''' </summary>
    Public Class ISOTools

        Public Event ConvertProgress(ByVal Percent As Double)
        Public Event ExtractImageProgress(ByVal Percent As Single)
        Public Event ExtractDone()
        Public Event ExtractCancelled()

        Private Const IsoSectorSize As Integer = 2048
        Private Const RawSectorSize As Integer = 2352
        Private Const FloppySize As Long = 1474560

        Public Property InputFilename() As String = ""
        Public Property OutputFilename() As String = ""
        Public Property CancelConvert() As Boolean
        Public Property CancelExtract() As Boolean

#Region "Conversion"

        ''' <summary>
        ''' Converts InputFilename (a .bin of raw 2352-byte Mode 1 or Mode 2 sectors, or the first data track
        ''' of a Nero .nrg image) to OutputFilename. False when the input is not such an image or the user
        ''' cancelled. The result is written beside the target first, so a cancel leaves any file that was
        ''' there before untouched.
        ''' </summary>
        Public Function ConvertImages() As Boolean
            Dim partFile As String = OutputFilename & ".part"
            Dim converted As Boolean = False
            Try
                Using source As New FileStream(InputFilename, FileMode.Open, FileAccess.Read, FileShare.Read)
                    Dim offset As Long = 0
                    Dim length As Long = source.Length
                    Dim sectorSize As Integer
                    Dim tracks As List(Of ISOFunctions.NrgTrack) = ISOFunctions.ReadNrgTracks(source)
                    If tracks IsNot Nothing Then
                        Dim track As ISOFunctions.NrgTrack = tracks.FirstOrDefault(Function(t) Not t.IsAudio)
                        If track Is Nothing Then Return False
                        offset = track.Offset
                        length = track.Length
                        sectorSize = track.SectorSize
                    ElseIf length Mod RawSectorSize = 0 Then
                        sectorSize = RawSectorSize
                    ElseIf length Mod IsoSectorSize = 0 Then
                        sectorSize = IsoSectorSize
                    Else
                        Return False
                    End If

                    Using target As New FileStream(partFile, FileMode.Create, FileAccess.Write)
                        converted = CopyUserData(source, offset, length, sectorSize, target)
                    End Using
                End Using
                If converted Then
                    If File.Exists(OutputFilename) Then File.Delete(OutputFilename)
                    File.Move(partFile, OutputFilename)
                End If
            Finally
                If File.Exists(partFile) Then File.Delete(partFile)
            End Try
            Return converted
        End Function

        ''' <summary>Copies the 2048 user bytes of every sector; False when cancelled.</summary>
        Private Function CopyUserData(ByVal source As Stream, ByVal offset As Long, ByVal length As Long, ByVal sectorSize As Integer, ByVal target As Stream) As Boolean
            Const SectorsPerRead As Integer = 64
            Dim sectors As Long = length \ sectorSize
            Dim buffer(sectorSize * SectorsPerRead - 1) As Byte
            Dim lastPercent As Integer = -1
            source.Position = offset
            Dim done As Long = 0
            While done < sectors
                Dim count As Integer = CInt(Math.Min(SectorsPerRead, sectors - done))
                Dim got As Integer = 0
                While got < count * sectorSize
                    Dim bytesRead As Integer = source.Read(buffer, got, count * sectorSize - got)
                    If bytesRead <= 0 Then Exit While
                    got += bytesRead
                End While
                count = got \ sectorSize
                If count = 0 Then Exit While
                For i As Integer = 0 To count - 1
                    target.Write(buffer, i * sectorSize + UserDataOffset(buffer, i * sectorSize, sectorSize), IsoSectorSize)
                Next
                done += count

                Dim percent As Integer = CInt(done * 100 \ sectors)
                If percent <> lastPercent Then
                    lastPercent = percent
                    RaiseEvent ConvertProgress(percent)
                    Application.DoEvents()
                End If
                If CancelConvert Then Return False
            End While
            Return True
        End Function

        ''' <summary>
        ''' Where the 2048 user bytes start in a stored sector: at once in a cooked one, after the 8-byte
        ''' subheader in a 2336-byte Mode 2 one, and in a raw one after the 12 sync and 4 header bytes (Mode 1)
        ''' or after those and the subheader (Mode 2 Form 1); the mode is byte 15.
        ''' </summary>
        Private Shared Function UserDataOffset(ByVal buffer As Byte(), ByVal start As Integer, ByVal sectorSize As Integer) As Integer
            Select Case sectorSize
                Case IsoSectorSize : Return 0
                Case 2336 : Return 8
                Case Else : Return If(buffer(start + 15) = 2, 24, 16)
            End Select
        End Function

#End Region

#Region "Floppy images"

        ''' <summary>The roots of all drives: the machine's own and the floppy drive stand-in's.</summary>
        Public Function LogicalDrives() As String()
            Return Environment.GetLogicalDrives().Concat({Floppy.FloppyDrive.Root()}).ToArray()
        End Function

        ''' <summary>True when root is the root of a removable drive (a floppy, a memory card, a stick).</summary>
        Public Function isFloppy(ByVal root As String) As Boolean
            If Floppy.FloppyDrive.ImageOf(root) IsNot Nothing Then Return True
            Try
                Return New DriveInfo(root).DriveType = DriveType.Removable
            Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is IOException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Copies the whole disc of the removable drive at root, sector by sector, to targetFile. Raises
        ''' ExtractDone at the end, or ExtractCancelled (with the file closed) when CancelExtract was set.
        ''' </summary>
        Public Sub ReadImageFromFloppyDevice(ByVal root As String, ByVal targetFile As String)
            Dim device As String = DeviceOf(root)
            Dim total As Long = FloppySize
            Try
                ' An image file has the disk's size; a device file has no length of its own.
                Dim length As Long = If(File.Exists(device), New FileInfo(device).Length, 0)
                total = If(length > 0, length, Math.Max(FloppySize, New DriveInfo(root).TotalSize))
            Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is IOException
            End Try

            Dim cancelled As Boolean = False
            ' One floppy track (18 sectors of 512 bytes) per read.
            Dim buffer(9215) As Byte
            Using source As New FileStream(device, FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
                  target As New FileStream(targetFile, FileMode.Create, FileAccess.Write)
                Dim done As Long = 0
                Do
                    Dim bytesRead As Integer = source.Read(buffer, 0, buffer.Length)
                    If bytesRead <= 0 Then Exit Do
                    target.Write(buffer, 0, bytesRead)
                    done += bytesRead
                    RaiseEvent ExtractImageProgress(CSng(Math.Min(100, done * 100 / total)))
                    Application.DoEvents()
                    If CancelExtract Then
                        cancelled = True
                        Exit Do
                    End If
                Loop
            End Using

            If cancelled Then
                RaiseEvent ExtractCancelled()
            Else
                RaiseEvent ExtractDone()
            End If
        End Sub

        ''' <summary>
        ''' The device behind a drive root: the image file of the floppy drive stand-in, "\\.\A:" on Windows,
        ''' else the device that /proc/mounts names for the mount point.
        ''' </summary>
        Private Shared Function DeviceOf(ByVal root As String) As String
            Dim image As String = Floppy.FloppyDrive.ImageOf(root)
            If image IsNot Nothing Then Return image
            If Path.DirectorySeparatorChar = "\"c Then Return "\\.\" & root.Substring(0, 2)
            Dim mountPoint As String = If(root.Length > 1, root.TrimEnd("/"c), root)
            For Each line As String In File.ReadAllLines("/proc/mounts")
                Dim fields As String() = line.Split(" "c)
                If fields.Length > 1 AndAlso fields(1).Replace("\040", " ") = mountPoint Then Return fields(0)
            Next
            Throw New IOException(String.Format(BaseForm.RM.GetString("The device of drive {0} was not found."), root))
        End Function

#End Region

    End Class

End Namespace
