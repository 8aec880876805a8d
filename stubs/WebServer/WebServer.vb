' Stands in for the maker's web servers: the update check and download, the error report upload
' and the drive report upload, on one loopback address.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Stores each posted report as a text file in ReportFolder (error reports with their screenshot
''' as a PNG file beside it) and serves the files of UpdateFolder, where version.txt names the
''' newest version and its setup file.
''' </summary>
Public Class WebServer

    Private ReadOnly m_Listener As New HttpListener()
    Private m_Count As Integer

    Public ReadOnly Property Url As String
    Public ReadOnly Property ReportFolder As String
    Public ReadOnly Property UpdateFolder As String

    Public Sub New(ByVal folder As String, ByVal port As Integer)
        ReportFolder = Path.Combine(folder, "reports")
        UpdateFolder = Path.Combine(folder, "update")
        Directory.CreateDirectory(ReportFolder)
        Directory.CreateDirectory(UpdateFolder)

        ' HttpListener cannot pick a port itself, so a free one is asked of the system.
        If port = 0 Then
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
        End If
        Url = "http://127.0.0.1:" & port & "/"
        m_Listener.Prefixes.Add(Url)
    End Sub

    Public Sub Start()
        m_Listener.Start()
        Dim t As New Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        m_Listener.Close()
    End Sub

    Private Sub Serve()
        Do
            Dim context As HttpListenerContext
            Try
                context = m_Listener.GetContext()
            Catch ex As Exception
                ' Stop closes the listener, which ends the wait with an exception.
                Return
            End Try
            Answer(context)
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim sName As String = request.Url.AbsolutePath.TrimStart("/"c)
        Dim iStatus As Integer = 200
        Dim baBody() As Byte
        Try
            If request.HttpMethod = "POST" AndAlso (sName = "submit_error.php" OrElse sName = "submit_drive.php") Then
                Dim sForm As String
                Using reader As New StreamReader(request.InputStream, Encoding.UTF8)
                    sForm = reader.ReadToEnd()
                End Using
                Dim sFile As String = StoreReport(If(sName = "submit_error.php", "error", "drive"), sForm)
                baBody = Encoding.UTF8.GetBytes("OK " & Path.GetFileName(sFile))
            ElseIf request.HttpMethod = "GET" AndAlso File.Exists(Path.Combine(UpdateFolder, Uri.UnescapeDataString(sName))) Then
                baBody = File.ReadAllBytes(Path.Combine(UpdateFolder, Uri.UnescapeDataString(sName)))
            Else
                iStatus = 404
                baBody = Encoding.UTF8.GetBytes("Not found")
            End If
        Catch ex As Exception
            iStatus = 500
            baBody = Encoding.UTF8.GetBytes(ex.Message)
        End Try

        Console.WriteLine(request.HttpMethod & " /" & sName & " " & iStatus)
        context.Response.StatusCode = iStatus
        context.Response.ContentLength64 = baBody.Length
        context.Response.OutputStream.Write(baBody, 0, baBody.Length)
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' Writes the decoded form fields one per line ("name: value"); a value of several lines
    ''' starts on the line after its name. A screenshot, sent as Base64, becomes a PNG file.
    ''' </summary>
    Private Function StoreReport(ByVal kind As String, ByVal form As String) As String
        Dim sBase As String = Path.Combine(ReportFolder, kind & "-" & DateTime.Now.ToString("yyyyMMdd-HHmmss") & "-" & Interlocked.Increment(m_Count).ToString("000"))
        Dim text As New StringBuilder()
        For Each sPair As String In form.Split("&"c)
            If sPair = "" Then Continue For
            Dim iEquals As Integer = sPair.IndexOf("="c)
            Dim sKey As String = WebUtility.UrlDecode(If(iEquals < 0, sPair, sPair.Substring(0, iEquals)))
            Dim sValue As String = If(iEquals < 0, "", WebUtility.UrlDecode(sPair.Substring(iEquals + 1)))
            If sKey = "screenshot" Then
                File.WriteAllBytes(sBase & ".png", Convert.FromBase64String(sValue))
                sValue = Path.GetFileName(sBase & ".png")
            End If
            If sValue.Contains(vbLf) Then
                text.AppendLine(sKey & ":").AppendLine(sValue)
            Else
                text.AppendLine(sKey & ": " & sValue)
            End If
        Next
        File.WriteAllText(sBase & ".txt", text.ToString())
        Console.WriteLine("Stored " & sBase & ".txt")
        Return sBase & ".txt"
    End Function

End Class
