Namespace Burning

    ''' <summary>
    ''' Thrown when files of 4 GiB or more are added while the file system has no UDF part, which is the only
    ''' one able to hold them.
    ''' </summary>
    Public Class FileTooBigException
        Inherits Exception

        ''' <summary>
        ''' The translated message; the program sets it at start.
        ''' </summary>
        Public Shared MessageText As String = "Files larger than 4GiB (4294967296 bytes) cannot be added without UDF file system."

        ''' <summary>
        ''' The largest file size that ISO9660 and Joliet can record.
        ''' </summary>
        Friend Const MaxIsoFileSize As Long = 4294967295L

        Private ReadOnly m_Files As String()

        Friend Sub New(ByVal files As String())
            MyBase.New(MessageText & Environment.NewLine & Environment.NewLine & String.Join(Environment.NewLine, files))
            m_Files = files
        End Sub

        Friend ReadOnly Property Files As String()
            Get
                Return m_Files
            End Get
        End Property
    End Class

End Namespace
