Imports System.IO
Imports System.Text

Namespace Burning

    ''' <summary>
    ''' An ISO9660 image with the publisher and application labels written into its volume descriptors.
    ''' The image builder has no setting for them, so the descriptor sectors are read once, changed and
    ''' served from memory; every other byte comes from the image as it is.
    ''' </summary>
    Friend Class LabelledImageStream
        Inherits Stream

        ''' <summary>
        ''' An ISO9660 logical sector is 2048 bytes, and the volume descriptors are counted in these
        ''' sectors.
        ''' </summary>
        Private Const SectorSize As Integer = 2048
        Private Const FirstDescriptor As Integer = 16
        ''' <summary>
        ''' Within a descriptor, the publisher field starts at byte 318 and the application field at
        ''' byte 574, and each is LabelBytes long.
        ''' </summary>
        Private Const PublisherOffset As Integer = 318
        Private Const ApplicationOffset As Integer = 574
        Private Const LabelBytes As Integer = 128

        Private ReadOnly m_Image As Stream
        ''' <summary>
        ''' Holds the changed descriptor sectors back to back, in disc order; Read serves these
        ''' bytes in place of the image's own.
        ''' </summary>
        Private ReadOnly m_Descriptors As Byte()
        ''' <summary>
        ''' Kept apart from the image's position because Read points the image at this value on
        ''' every call.
        ''' </summary>
        Private m_Position As Long

        Public Sub New(ByVal image As Stream, ByVal publisher As String, ByVal application As String)
            m_Image = image
            ' Descriptors follow one another from sector 16 up to the set terminator (type 255).
            Dim sectors As New List(Of Byte())
            Do
                Dim sector(SectorSize - 1) As Byte
                image.Position = CLng(FirstDescriptor + sectors.Count) * SectorSize
                GenericDataBurner.ReadFull(image, sector)
                sectors.Add(sector)
                ' The cap of 16 sectors stops a missing terminator from running the loop through
                ' the whole image. The terminator sector itself is added before the exit, so it is
                ' served as well.
                If sector(0) = 255 OrElse sectors.Count >= 16 Then Exit Do
            Loop
            For Each sector As Byte() In sectors
                If sector(0) = 1 Then
                    ' The primary descriptor holds upper-case a-characters.
                    PutAscii(sector, PublisherOffset, publisher.ToUpperInvariant())
                    PutAscii(sector, ApplicationOffset, application.ToUpperInvariant())
                ElseIf sector(0) = 2 Then
                    ' The Joliet descriptor holds UCS-2, big-endian.
                    PutUcs2(sector, PublisherOffset, publisher)
                    PutUcs2(sector, ApplicationOffset, application)
                End If
            Next
            ' Flattening in order makes byte k of this array stand for image offset 32768 + k.
            m_Descriptors = sectors.SelectMany(Function(s) s).ToArray()
            image.Position = 0
        End Sub

        Private Shared Sub PutAscii(ByVal sector As Byte(), ByVal offset As Integer, ByVal text As String)
            ' Empty text leaves the label the image builder wrote.
            If text = "" Then Return
            ' The text is cut to 128 characters and space-padded, so the whole field is
            ' overwritten. For example, "ACME" becomes 4 letters plus 124 spaces. Encoding.ASCII
            ' turns non-ASCII characters into '?'.
            Dim bytes As Byte() = Encoding.ASCII.GetBytes(Left(text, LabelBytes).PadRight(LabelBytes))
            Array.Copy(bytes, 0, sector, offset, LabelBytes)
        End Sub

        Private Shared Sub PutUcs2(ByVal sector As Byte(), ByVal offset As Integer, ByVal text As String)
            If text = "" Then Return
            ' 64 characters at two bytes each fill the 128 bytes, and the padding spaces become
            ' 0x00 0x20 pairs.
            Dim bytes As Byte() = Encoding.BigEndianUnicode.GetBytes(Left(text, LabelBytes \ 2).PadRight(LabelBytes \ 2))
            Array.Copy(bytes, 0, sector, offset, LabelBytes)
        End Sub

        Public Overrides Function Read(ByVal buffer As Byte(), ByVal offset As Integer, ByVal count As Integer) As Integer
            ' Sector 16 times 2048 bytes gives 32768, the image offset where the first descriptor
            ' begins.
            Dim start As Long = CLng(FirstDescriptor) * SectorSize
            Dim finish As Long = start + m_Descriptors.Length
            Dim n As Integer
            If m_Position >= start AndAlso m_Position < finish Then
                ' Reads inside the descriptors stop at their end. For example, with 3 sectors,
                ' finish is 38912, so a request at 38000 for 4096 bytes returns 912, and the next
                ' call continues from the image.
                n = CInt(Math.Min(count, finish - m_Position))
                Array.Copy(m_Descriptors, CInt(m_Position - start), buffer, offset, n)
            Else
                ' A read before the descriptors stops at their start, so the next read serves them.
                If m_Position < start Then count = CInt(Math.Min(count, start - m_Position))
                ' Setting the image's position on every read means Seek and Position never need to
                ' touch the image.
                m_Image.Position = m_Position
                n = m_Image.Read(buffer, offset, count)
            End If
            m_Position += n
            Return n
        End Function

        Public Overrides ReadOnly Property CanRead() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property CanSeek() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property CanWrite() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property Length() As Long
            Get
                ' The descriptors replace bytes in place, so the length is the image's own.
                Return m_Image.Length
            End Get
        End Property

        Public Overrides Property Position() As Long
            Get
                Return m_Position
            End Get
            Set(ByVal value As Long)
                m_Position = value
            End Set
        End Property

        Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
            Select Case origin
                Case SeekOrigin.Begin : m_Position = offset
                Case SeekOrigin.Current : m_Position += offset
                Case SeekOrigin.End : m_Position = Length + offset
            End Select
            Return m_Position
        End Function

        Public Overrides Sub Flush()
        End Sub

        Public Overrides Sub SetLength(ByVal value As Long)
            Throw New NotSupportedException()
        End Sub

        Public Overrides Sub Write(ByVal buffer As Byte(), ByVal offset As Integer, ByVal count As Integer)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' This stream owns the wrapped image, so disposing it closes the image too.
            If disposing Then m_Image.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
