Imports System.IO

''' <summary>
''' The program's settings by name. Every value lives in the one store, CDBurnerXP.Settings (section
''' "Application"), which My.Settings of the program reads and writes as well.
''' </summary>
Public NotInheritable Class ApplicationSettings

    Private Const Section As String = "Application"

    Private Sub New()
    End Sub

    ''' <summary>Writes every setting to the settings file.</summary>
    Public Shared Sub Save()
        Settings.Save()
    End Sub

    ''' <summary>The folder for temporary ripped audio tracks: the custom temp folder when one is set.</summary>
    Public Shared Function GetTempRipPath() As String
        Dim root As String = Path.GetTempPath()
        If UseCustomTempFolder AndAlso CustomTempFolder <> "" Then root = CustomTempFolder
        Return Path.Combine(root, "CDBurnerXP")
    End Function

    Public Shared Property AppLanguage() As String
        Get
            Return CType(Settings.GetValue(Section, "AppLanguage", "en-US"), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "AppLanguage", value)
        End Set
    End Property

    Public Shared Property AudioAutoCDText() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "AudioAutoCDText", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "AudioAutoCDText", value)
        End Set
    End Property

    Public Shared Property AudioExplorer() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "AudioExplorer", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "AudioExplorer", value)
        End Set
    End Property

    Public Shared Property AudioExplorerPath() As String
        Get
            Return CType(Settings.GetValue(Section, "AudioExplorerPath", ""), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "AudioExplorerPath", value)
        End Set
    End Property

    Public Shared Property AudioExplorerViewStyle() As Integer
        Get
            Return CType(Settings.GetValue(Section, "AudioExplorerViewStyle", 0), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "AudioExplorerViewStyle", value)
        End Set
    End Property

    Public Shared Property AudioLastDeviceUsed() As String
        Get
            Return CType(Settings.GetValue(Section, "AudioLastDeviceUsed", ""), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "AudioLastDeviceUsed", value)
        End Set
    End Property

    Public Shared Property AudioPlayerPos() As Point
        Get
            Return CType(Settings.GetValue(Section, "AudioPlayerPos", Point.Empty), Point)
        End Get
        Set(ByVal value As Point)
            Settings.SetValue(Section, "AudioPlayerPos", value)
        End Set
    End Property

    Public Shared Property AudioPlayerSize() As Size
        Get
            Return CType(Settings.GetValue(Section, "AudioPlayerSize", Size.Empty), Size)
        End Get
        Set(ByVal value As Size)
            Settings.SetValue(Section, "AudioPlayerSize", value)
        End Set
    End Property

    Public Shared Property AudioReplayGain() As Integer
        Get
            Return CType(Settings.GetValue(Section, "AudioReplayGain", 0), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "AudioReplayGain", value)
        End Set
    End Property

    Public Shared Property AudioShowPlayer() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "AudioShowPlayer", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "AudioShowPlayer", value)
        End Set
    End Property

    Public Shared Property AudioTileVertical() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "AudioTileVertical", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "AudioTileVertical", value)
        End Set
    End Property

    Public Shared Property AutoUpdate() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "AutoUpdate", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "AutoUpdate", value)
        End Set
    End Property

    Public Shared Property CustomTempFolder() As String
        Get
            Return CType(Settings.GetValue(Section, "CustomTempFolder", ""), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "CustomTempFolder", value)
        End Set
    End Property

    Public Shared Property DataAskForSettings() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataAskForSettings", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataAskForSettings", value)
        End Set
    End Property

    Public Shared Property DataBurnEject() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataBurnEject", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataBurnEject", value)
        End Set
    End Property

    Public Shared Property DataBurnFinalize() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataBurnFinalize", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataBurnFinalize", value)
        End Set
    End Property

    Public Shared Property DataBurnVerify() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataBurnVerify", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataBurnVerify", value)
        End Set
    End Property

    Public Shared Property DataCacheFilesAutomatically() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataCacheFilesAutomatically", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataCacheFilesAutomatically", value)
        End Set
    End Property

    Public Shared Property DataCacheNetworkFilesAutomatically() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataCacheNetworkFilesAutomatically", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataCacheNetworkFilesAutomatically", value)
        End Set
    End Property

    Public Shared Property DataConvertTargetPath() As String
        Get
            Return CType(Settings.GetValue(Section, "DataConvertTargetPath", ""), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "DataConvertTargetPath", value)
        End Set
    End Property

    Public Shared Property DataDropFormLocation() As Point
        Get
            Return CType(Settings.GetValue(Section, "DataDropFormLocation", Point.Empty), Point)
        End Get
        Set(ByVal value As Point)
            Settings.SetValue(Section, "DataDropFormLocation", value)
        End Set
    End Property

    Public Shared Property DataEraseEject() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataEraseEject", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataEraseEject", value)
        End Set
    End Property

    Public Shared Property DataExplorer() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataExplorer", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataExplorer", value)
        End Set
    End Property

    Public Shared Property DataExplorerPath() As String
        Get
            Return CType(Settings.GetValue(Section, "DataExplorerPath", ""), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "DataExplorerPath", value)
        End Set
    End Property

    Public Shared Property DataExplorerViewStyle() As Integer
        Get
            Return CType(Settings.GetValue(Section, "DataExplorerViewStyle", 0), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "DataExplorerViewStyle", value)
        End Set
    End Property

    Public Shared Property DataFileSystemType() As Integer
        Get
            Return CType(Settings.GetValue(Section, "DataFileSystemType", -1), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "DataFileSystemType", value)
        End Set
    End Property

    Public Shared Property DataFloppyImagePath() As String
        Get
            Return CType(Settings.GetValue(Section, "DataFloppyImagePath", ""), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "DataFloppyImagePath", value)
        End Set
    End Property

    Public Shared Property DataLabel() As String
        Get
            Return CType(Settings.GetValue(Section, "DataLabel", "Disc"), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "DataLabel", value)
        End Set
    End Property

    Public Shared Property DataLastDeviceUsed() As String
        Get
            Return CType(Settings.GetValue(Section, "DataLastDeviceUsed", ""), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "DataLastDeviceUsed", value)
        End Set
    End Property

    Public Shared Property DataQuickEraseOption() As Short
        Get
            Return CType(Settings.GetValue(Section, "DataQuickEraseOption", 0S), Short)
        End Get
        Set(ByVal value As Short)
            Settings.SetValue(Section, "DataQuickEraseOption", value)
        End Set
    End Property

    Public Shared Property DataSplitterExplorer() As Integer
        Get
            Return CType(Settings.GetValue(Section, "DataSplitterExplorer", 0), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "DataSplitterExplorer", value)
        End Set
    End Property

    Public Shared Property DataSplitterLayout() As Integer
        Get
            Return CType(Settings.GetValue(Section, "DataSplitterLayout", 0), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "DataSplitterLayout", value)
        End Set
    End Property

    Public Shared Property DataSplitterVertical() As Integer
        Get
            Return CType(Settings.GetValue(Section, "DataSplitterVertical", 0), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "DataSplitterVertical", value)
        End Set
    End Property

    Public Shared Property DataTileVertical() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataTileVertical", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataTileVertical", value)
        End Set
    End Property

    Public Shared Property DataUdfVersion() As Integer
        Get
            Return CType(Settings.GetValue(Section, "DataUdfVersion", -1), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "DataUdfVersion", value)
        End Set
    End Property

    Public Shared Property DataUpdateAutomatically() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataUpdateAutomatically", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataUpdateAutomatically", value)
        End Set
    End Property

    Public Shared Property DataUseDiscAtOnce() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "DataUseDiscAtOnce", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "DataUseDiscAtOnce", value)
        End Set
    End Property

    Public Shared Property ExitToNotify() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "ExitToNotify", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "ExitToNotify", value)
        End Set
    End Property

    Public Shared Property IgnoreFileRenameRequirements() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "IgnoreFileRenameRequirements", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "IgnoreFileRenameRequirements", value)
        End Set
    End Property

    Public Shared Property IsoEjectDisc() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "IsoEjectDisc", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "IsoEjectDisc", value)
        End Set
    End Property

    Public Shared Property IsoFinalize() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "IsoFinalize", True), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "IsoFinalize", value)
        End Set
    End Property

    Public Shared Property IsoMode2XA() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "IsoMode2XA", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "IsoMode2XA", value)
        End Set
    End Property

    Public Shared Property LastDataBurnSpeed() As Long
        Get
            Return CType(Settings.GetValue(Section, "LastDataBurnSpeed", -1L), Long)
        End Get
        Set(ByVal value As Long)
            Settings.SetValue(Section, "LastDataBurnSpeed", value)
        End Set
    End Property

    Public Shared Property LastUsedIsoPath() As String
        Get
            Return CType(Settings.GetValue(Section, "LastUsedIsoPath", ""), String)
        End Get
        Set(ByVal value As String)
            Settings.SetValue(Section, "LastUsedIsoPath", value)
        End Set
    End Property

    Public Shared Property LastUsedProjectType() As Integer
        Get
            Return CType(Settings.GetValue(Section, "LastUsedProjectType", 1), Integer)
        End Get
        Set(ByVal value As Integer)
            Settings.SetValue(Section, "LastUsedProjectType", value)
        End Set
    End Property

    Public Shared Property LoggingEnabled() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "LoggingEnabled", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "LoggingEnabled", value)
        End Set
    End Property

    Public Shared Property MainWindowLocation() As Point
        Get
            Return CType(Settings.GetValue(Section, "MainWindowLocation", Point.Empty), Point)
        End Get
        Set(ByVal value As Point)
            Settings.SetValue(Section, "MainWindowLocation", value)
        End Set
    End Property

    Public Shared Property MainWindowOpenMaximized() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "MainWindowOpenMaximized", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "MainWindowOpenMaximized", value)
        End Set
    End Property

    Public Shared Property MainWindowSize() As Size
        Get
            Return CType(Settings.GetValue(Section, "MainWindowSize", New Size(1042, 782)), Size)
        End Get
        Set(ByVal value As Size)
            Settings.SetValue(Section, "MainWindowSize", value)
        End Set
    End Property

    Public Shared Property OnlyUseSingleUnit() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "OnlyUseSingleUnit", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "OnlyUseSingleUnit", value)
        End Set
    End Property

    Public Shared Property PreventDefaultDragDrop() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "PreventDefaultDragDrop", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "PreventDefaultDragDrop", value)
        End Set
    End Property

    Public Shared Property StartLastUsedProjectType() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "StartLastUsedProjectType", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "StartLastUsedProjectType", value)
        End Set
    End Property

    Public Shared Property ToolbarDisplayStyle() As TOOLSTRIP_STYLE
        Get
            Return CType(Settings.GetValue(Section, "ToolbarDisplayStyle", TOOLSTRIP_STYLE.IMAGE), TOOLSTRIP_STYLE)
        End Get
        Set(ByVal value As TOOLSTRIP_STYLE)
            Settings.SetValue(Section, "ToolbarDisplayStyle", value)
        End Set
    End Property

    Public Shared Property UseCustomTempFolder() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "UseCustomTempFolder", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "UseCustomTempFolder", value)
        End Set
    End Property

    Public Shared Property UseFastFolderSynchronisation() As Boolean
        Get
            Return CType(Settings.GetValue(Section, "UseFastFolderSynchronisation", False), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue(Section, "UseFastFolderSynchronisation", value)
        End Set
    End Property

    ''' <summary>The base address of the web services; "" keeps the addresses written in the code.</summary>
    Public Shared Property WebServiceUrl() As String
        Get
            Return CStr(Settings.GetValue("Web", "WebServiceUrl", ""))
        End Get
        Set(ByVal value As String)
            Settings.SetValue("Web", "WebServiceUrl", value)
        End Set
    End Property

    Public Shared Property AllowOnlineUpdate() As Boolean
        Get
            Return CBool(Settings.GetValue("Web", "AllowOnlineUpdate", True))
        End Get
        Set(ByVal value As Boolean)
            Settings.SetValue("Web", "AllowOnlineUpdate", value)
        End Set
    End Property

End Class
