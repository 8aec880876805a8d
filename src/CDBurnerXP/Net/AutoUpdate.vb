Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace Net

    ''' <summary>
    ''' Looks for a newer version on the maker's web server and fetches its setup file.
    ''' The server's version file holds the newest version number on its first line and the
    ''' address of that version's setup file, relative to the version file, on its second.
    ''' </summary>
    Public Class AutoUpdate

        Private Const VersionUrl As String = "https://discburner.example/version.txt"

        ''' <summary>
        ''' Administrators who roll out updates themselves switch online updates off in the
        ''' settings file (AllowOnlineUpdate); the program then neither offers nor fetches them.
        ''' </summary>
        Public Shared ReadOnly IsOnlineUpdateAllowed As Boolean = ApplicationSettings.AllowOnlineUpdate

        ''' <summary>
        ''' The check the user asked for: he always hears the outcome, and may fetch a newer
        ''' version at once.
        ''' </summary>
        Public Shared Sub CheckUpdateOnWebsite()
            Dim newest As Version
            Dim downloadUrl As Uri = Nothing
            Cursor.Current = Cursors.WaitCursor
            Try
                newest = GetNewestVersion(downloadUrl)
            Catch ex As Exception
                IO.Debug.LogError(ex)
                Forms.MessageBox.Show(Form.ActiveForm, "Could not check for a newer version. " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Finally
                Cursor.Current = Cursors.Default
            End Try

            If newest > ParseVersion(Application.ProductVersion) Then
                If Forms.MessageBox.Show(Form.ActiveForm, String.Format("Version {0} is available (you are using {1}). Do you want to download it now?", newest, Application.ProductVersion), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim context As SynchronizationContext = SynchronizationContext.Current
                    ThreadPool.QueueUserWorkItem(Sub(state) Download(newest, downloadUrl, context, True))
                End If
            Else
                Forms.MessageBox.Show(Form.ActiveForm, String.Format("You are using the latest version ({0}).", Application.ProductVersion), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        ''' <summary>
        ''' The check at start-up: it runs in the background and speaks up only once a newer
        ''' setup file is ready to install.
        ''' </summary>
        Public Shared Sub BeginCheckAndDownloadUpdate()
            If Not IsOnlineUpdateAllowed Then Return

            Dim context As SynchronizationContext = SynchronizationContext.Current
            ThreadPool.QueueUserWorkItem(
                Sub(state)
                    Try
                        Dim downloadUrl As Uri = Nothing
                        Dim newest As Version = GetNewestVersion(downloadUrl)
                        If newest > ParseVersion(Application.ProductVersion) Then Download(newest, downloadUrl, context, False)
                    Catch ex As Exception
                        ' Nobody asked for this check, so being offline is no reason to bother the user.
                        IO.Debug.LogError(ex)
                    End Try
                End Sub)
        End Sub

        Private Shared Function GetNewestVersion(ByRef downloadUrl As Uri) As Version
            Dim versionUri As New Uri(WebAddress.Resolve(VersionUrl))
            Dim request As WebRequest = WebRequest.Create(versionUri)
            ' The user waits for the manual check, so an unreachable server must not hang it.
            request.Timeout = 10000

            Dim lines() As String
            Using response As WebResponse = request.GetResponse()
                Using reader As New StreamReader(response.GetResponseStream())
                    lines = reader.ReadToEnd().Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                End Using
            End Using
            If lines.Length < 2 Then Throw New InvalidDataException("The version file of the server is incomplete.")

            downloadUrl = New Uri(versionUri, lines(1).Trim())
            Return ParseVersion(lines(0))
        End Function

        ''' <summary>
        ''' Takes the leading numbers only, since a product version may carry a suffix such as
        ''' "+build", and fills missing parts with 0 so that 4.5 equals 4.5.0.0.
        ''' </summary>
        Private Shared Function ParseVersion(ByVal text As String) As Version
            Dim m As Match = Regex.Match(text.Trim(), "^\d+(\.\d+){0,3}")
            If Not m.Success Then Throw New FormatException("Not a version number: " & text)

            Dim parts As New List(Of Integer)(m.Value.Split("."c).Select(Function(s) Integer.Parse(s)))
            While parts.Count < 4
                parts.Add(0)
            End While
            Return New Version(parts(0), parts(1), parts(2), parts(3))
        End Function

        ''' <summary>
        ''' Runs off the UI thread; the question whether to install, or the error the user must
        ''' hear of, goes back to the thread that started the check.
        ''' </summary>
        Private Shared Sub Download(ByVal newest As Version, ByVal downloadUrl As Uri, ByVal context As SynchronizationContext, ByVal reportErrors As Boolean)
            Dim ask As SendOrPostCallback
            Try
                Dim sFolder As String = Path.Combine(Path.GetTempPath(), "Updates")
                Directory.CreateDirectory(sFolder)
                Dim sSetupFile As String = Path.Combine(sFolder, Path.GetFileName(downloadUrl.LocalPath))
                Using client As New WebClient()
                    client.DownloadFile(downloadUrl, sSetupFile)
                End Using

                ask = Sub(state)
                          If Forms.MessageBox.Show(Form.ActiveForm, String.Format("Version {0} has been downloaded. Do you want to install it now?", newest), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                              Process.Start(sSetupFile)
                          End If
                      End Sub
            Catch ex As Exception
                IO.Debug.LogError(ex)
                If Not reportErrors Then Return
                ask = Sub(state) Forms.MessageBox.Show(Form.ActiveForm, "Could not download the newer version. " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            If context Is Nothing Then ask(Nothing) Else context.Post(ask, Nothing)
        End Sub

    End Class

End Namespace
