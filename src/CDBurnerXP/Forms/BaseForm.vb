Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports System.Resources
Imports System.Runtime.InteropServices
Imports RocketDivision.StarBurnX

Namespace Forms

    ''' <summary>
    ''' The base of the program's windows: translation through the program's string table, a hook that
    ''' runs once the window is first shown, remembered positions and the media and erase notifications.
    ''' </summary>
    Public Class BaseForm
        Inherits Form

        Private Shared m_RM As ResourceManager
        Public Shared Culture As CultureInfo = CultureInfo.CurrentUICulture
        ''' <summary>Turned off while a burn runs, so that a new disc is not imported meanwhile.</summary>
        Public Shared m_AutoImportEnabled As Boolean = True

        Private m_SavePosition As Boolean

        ''' <summary>The program's strings (base name CDBurnerXP_Pro.Strings); a key without a text is shown as is.</summary>
        Public Shared ReadOnly Property RM() As ResourceManager
            Get
                If m_RM Is Nothing Then m_RM = New KeyFallbackResourceManager("CDBurnerXP_Pro.Strings", Assembly.GetEntryAssembly())
                Return m_RM
            End Get
        End Property

        Public Shared Function FormatTranslation(ByVal key As String, ByVal ParamArray args() As Object) As String
            Return String.Format(RM.GetString(key), args)
        End Function

        ''' <summary>Whether the designer texts of the window's controls are translated when it loads.</summary>
        Protected Overridable ReadOnly Property AutoTranslate() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Whether closing the window also ends the program.</summary>
        Public Overridable ReadOnly Property ExitApplicationAfterClose() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Whether the window's location and size are kept between runs.</summary>
        <DefaultValue(False)> _
        Public Property SavePosition() As Boolean
            Get
                Return m_SavePosition
            End Get
            Set(ByVal value As Boolean)
                m_SavePosition = value
            End Set
        End Property

        ''' <summary>Sets the window title; may be called from a worker thread.</summary>
        Public Sub SetTitle(ByVal title As String)
            If InvokeRequired Then
                BeginInvoke(New Action(Of String)(AddressOf SetTitle), title)
            Else
                Text = title
            End If
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If AutoTranslate Then TranslateControls(Controls)
            If m_SavePosition Then
                Dim bounds As Rectangle = CType(Settings.GetValue("Positions", Name, Rectangle.Empty), Rectangle)
                If Not bounds.IsEmpty Then
                    StartPosition = FormStartPosition.Manual
                    Me.Bounds = bounds
                End If
            End If
            MyBase.OnLoad(e)
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            OnLoaded(Me, e)
        End Sub

        ''' <summary>Runs once, after the window was first shown.</summary>
        Protected Overridable Sub OnLoaded(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        Protected Overrides Sub OnClosed(ByVal e As EventArgs)
            If m_SavePosition AndAlso WindowState = FormWindowState.Normal Then Settings.SetValue("Positions", Name, Bounds)
            MyBase.OnClosed(e)
        End Sub

        Private Sub TranslateControls(ByVal list As Control.ControlCollection)
            For Each child As Control In list
                If child.Text <> "" AndAlso Not TypeOf child Is TextBoxBase Then child.Text = RM.GetString(child.Text)
                TranslateControls(child.Controls)
            Next
            If Text <> "" Then Text = RM.GetString(Text)
        End Sub

        ''' <summary>Whether the chosen language is written from right to left.</summary>
        Public Shared ReadOnly Property IsRightToLeftCulture() As Boolean
            Get
                Return Culture IsNot Nothing AndAlso Culture.TextInfo.IsRightToLeft
            End Get
        End Property

        ''' <summary>
        ''' Handles the recorder errors that only say what state the drive is in: no disc, an open tray
        ''' or a medium the drive cannot use. The window already shows the missing disc; an unusable
        ''' medium is explained. Returns False for any other error, which the caller passes on.
        ''' </summary>
        Protected Shared Function HandleStarBurnError(ByVal owner As IWin32Window, ByVal ex As COMException, ByVal drive As Drive) As Boolean
            If ex Is Nothing Then Return False
            Select Case CType(ex.ErrorCode, STARBURN_RESULT_CODES)
                Case STARBURN_RESULT_CODES.STARBURN_ERROR_NO_DISC, STARBURN_RESULT_CODES.STARBURN_ERROR_TRAY_OPEN
                    Return True
                Case STARBURN_RESULT_CODES.STARBURN_ERROR_UNSUPPORTED_MEDIUM
                    MessageBox.Show(owner, FormatTranslation("The disc in drive {0} cannot be used by this drive.", If(drive Is Nothing, "", drive.DriveInfo.Letter)), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>Tells the user that a session of the disc could not be imported, and why.</summary>
        Public Shared Sub HandleStarBurnImportError(ByVal owner As IWin32Window, ByVal ex As COMException, ByVal drive As Drive, ByVal session As Short)
            IO.Debug.LogError(ex)
            MessageBox.Show(owner, FormatTranslation("Session {0} could not be imported:", session + 1) & " " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

#Region "Media and erase notifications"

        Protected Overridable Sub OnMediaChanged(ByVal VolumeLabel As String)
        End Sub

        Protected Overridable Sub OnMediaInserted(ByVal VolumeLabel As String)
        End Sub

        Protected Overridable Sub OnMediaRemoved(ByVal VolumeLabel As String)
        End Sub

        ''' <summary>Called by MediaNotifier; passes the change on to the window's overridables on its own thread.</summary>
        Friend Sub NotifyMediaChange(ByVal inserted As Boolean, ByVal volumeLabel As String)
            If IsDisposed OrElse Not IsHandleCreated Then Return
            If InvokeRequired Then
                BeginInvoke(New Action(Of Boolean, String)(AddressOf NotifyMediaChange), inserted, volumeLabel)
                Return
            End If
            OnMediaChanged(volumeLabel)
            If inserted Then
                OnMediaInserted(volumeLabel)
            Else
                OnMediaRemoved(volumeLabel)
            End If
        End Sub

        Protected Overridable Sub EngineOnEraseStatus(ByVal nDeviceIndex As Integer, ByVal status As NMSDVDXLib.eEraseStatusCodeX, ByVal nProgress As Short)
        End Sub

        Protected Overridable Sub EngineOnEraseError(ByVal nDeviceIndex As Integer, ByRef objError As NMSDVDXLib.DeviceErrorX)
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            AddHandler NMSDVDXLib.DeviceX.EraseStatus, AddressOf HandleEraseStatus
            AddHandler NMSDVDXLib.DeviceX.EraseError, AddressOf HandleEraseError
        End Sub

        Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
            RemoveHandler NMSDVDXLib.DeviceX.EraseStatus, AddressOf HandleEraseStatus
            RemoveHandler NMSDVDXLib.DeviceX.EraseError, AddressOf HandleEraseError
            MyBase.OnHandleDestroyed(e)
        End Sub

        ' The erase runs on the engine's thread; the overridables touch controls, so they run on the window's.
        Private Sub HandleEraseStatus(ByVal nDeviceIndex As Integer, ByVal status As NMSDVDXLib.eEraseStatusCodeX, ByVal nProgress As Short)
            If IsDisposed Then Return
            BeginInvoke(New Action(Of Integer, NMSDVDXLib.eEraseStatusCodeX, Short)(AddressOf EngineOnEraseStatusCall), nDeviceIndex, status, nProgress)
        End Sub

        Private Sub EngineOnEraseStatusCall(ByVal nDeviceIndex As Integer, ByVal status As NMSDVDXLib.eEraseStatusCodeX, ByVal nProgress As Short)
            EngineOnEraseStatus(nDeviceIndex, status, nProgress)
        End Sub

        Private Sub HandleEraseError(ByVal nDeviceIndex As Integer, ByVal objError As NMSDVDXLib.DeviceErrorX)
            If IsDisposed Then Return
            BeginInvoke(New Action(Of Integer, NMSDVDXLib.DeviceErrorX)(AddressOf EngineOnEraseErrorCall), nDeviceIndex, objError)
        End Sub

        Private Sub EngineOnEraseErrorCall(ByVal nDeviceIndex As Integer, ByVal objError As NMSDVDXLib.DeviceErrorX)
            EngineOnEraseError(nDeviceIndex, objError)
        End Sub

#End Region

        ''' <summary>Looks up the program's strings and falls back to the key itself, which is the English text.</summary>
        Private Class KeyFallbackResourceManager
            Inherits ResourceManager

            Public Sub New(ByVal baseName As String, ByVal assembly As Assembly)
                MyBase.New(baseName, If(assembly, GetType(BaseForm).Assembly))
            End Sub

            Public Overrides Function GetString(ByVal name As String, ByVal culture As CultureInfo) As String
                Dim text As String = Nothing
                Try
                    text = MyBase.GetString(name, culture)
                Catch ex As MissingManifestResourceException
                    ' Without the string table (as under a test runner) every key reads as its English text.
                End Try
                Return If(text, name)
            End Function

            Public Overrides Function GetString(ByVal name As String) As String
                Return GetString(name, Nothing)
            End Function
        End Class

    End Class

End Namespace
