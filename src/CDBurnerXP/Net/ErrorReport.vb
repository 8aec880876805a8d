Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net

Namespace Net

    ''' <summary>
    ''' A report of an unexpected error that the user may send to the maker's web server, together
    ''' with his own description, his e-mail address and a screenshot.
    ''' </summary>
    Public Class ErrorReport

        Private Const SubmitUrl As String = "https://discburner.example/submit_error.php"

        Private m_ReportText As String
        Private m_Screenshot() As Byte
        Private m_Client As WebClient

        Public Property SendScreenshot As Boolean
        Public Property UserEmail As String
        Public Property UserInfo As String

        ''' <summary>
        ''' Raised on the thread that called BeginSubmit, with Cancelled set after Cancel and Error
        ''' set when the server could not be reached or refused the report.
        ''' </summary>
        Public Event SubmitCompleted As AsyncCompletedEventHandler

        Public Sub New(ByVal ex As Exception)
            ' The versions help to tell whether the error is already fixed or belongs to one system.
            m_ReportText = "Version: " & Application.ProductVersion & vbCrLf & _
                "Operating system: " & Environment.OSVersion.ToString() & vbCrLf & _
                "Runtime: " & Environment.Version.ToString() & vbCrLf & vbCrLf & _
                ex.ToString()
        End Sub

        Public ReadOnly Property ErrorReportText As String
            Get
                Return m_ReportText
            End Get
        End Property

        Public ReadOnly Property IsBusy As Boolean
            Get
                Return m_Client IsNot Nothing AndAlso m_Client.IsBusy
            End Get
        End Property

        Public Sub TakeScreenshot()
            Dim rcScreen As Rectangle = SystemInformation.VirtualScreen
            Try
                Using bmp As New Bitmap(rcScreen.Width, rcScreen.Height)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.CopyFromScreen(rcScreen.Location, Point.Empty, rcScreen.Size)
                    End Using
                    Using ms As New MemoryStream()
                        bmp.Save(ms, ImageFormat.Png)
                        m_Screenshot = ms.ToArray()
                    End Using
                End Using
            Catch ex As Exception
                ' Some desktops refuse screen captures (a locked or remote session); the report is
                ' still worth sending without the picture.
                IO.Debug.LogError(ex)
                m_Screenshot = Nothing
            End Try
        End Sub

        Public Sub BeginSubmit()
            Dim values As New NameValueCollection()
            values.Add("version", Application.ProductVersion)
            values.Add("report", m_ReportText)
            values.Add("email", UserEmail)
            values.Add("info", UserInfo)
            If SendScreenshot AndAlso m_Screenshot IsNot Nothing Then
                values.Add("screenshot", Convert.ToBase64String(m_Screenshot))
            End If

            m_Client = New WebClient()
            AddHandler m_Client.UploadValuesCompleted, AddressOf OnUploadValuesCompleted
            Try
                m_Client.UploadValuesAsync(New Uri(WebAddress.Resolve(SubmitUrl)), "POST", values)
            Catch ex As Exception
                ' A malformed server address fails here rather than in the upload; the caller
                ' still hears of it through SubmitCompleted.
                RaiseEvent SubmitCompleted(Me, New AsyncCompletedEventArgs(ex, False, Nothing))
            End Try
        End Sub

        Public Sub Cancel()
            If m_Client IsNot Nothing Then m_Client.CancelAsync()
        End Sub

        Private Sub OnUploadValuesCompleted(ByVal sender As Object, ByVal e As UploadValuesCompletedEventArgs)
            RaiseEvent SubmitCompleted(Me, e)
        End Sub

    End Class

End Namespace
