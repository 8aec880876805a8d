Imports CDBurnerXP.Burning
Imports CDBurnerXP_Pro
Imports CDBurnerXP.Controls
Imports DiscUtils.Iso9660
Imports RocketDivision.StarBurnX
Imports VirtualRecorder

''' <summary>
''' Issues 7 and 8: burning a data compilation and an image, converting images and copying a disc, each
''' through the program's windows over a virtual recorder folder made for the test.
''' </summary>
Public Class BurnTests
    Implements IDisposable

    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "cdbxp-burn-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_OldFolder As String = Environment.GetEnvironmentVariable("CDBXP_RECORDERS")
    Private ReadOnly m_Messages As New List(Of String)

    Public Sub New()
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", Path.Combine(m_Folder, "recorders"))
        Directory.CreateDirectory(Path.Combine(m_Folder, "files", "docs"))
        File.WriteAllText(Path.Combine(m_Folder, "files", "readme.txt"), "hello disc")
        File.WriteAllBytes(Path.Combine(m_Folder, "files", "docs", "data.bin"), Enumerable.Range(0, 300000).Select(Function(i) CByte(i Mod 251)).ToArray())
        CDBurnerXP.ApplicationSettings.DataBurnVerify = False
        CDBurnerXP.ApplicationSettings.DataBurnEject = False
        CDBurnerXP.ApplicationSettings.DataBurnFinalize = True
        CDBurnerXP.ApplicationSettings.DataUseDiscAtOnce = False
        ' The result messages are optional ones; switched off they answer OK at once.
        For Each key As String In {"DataCompleted", "DataCancelled", "DataCompletedVerifyCancelled", "IsoCompleted", "IsoCancelled", "CopyCompleted", "CopyCancelled"}
            CDBurnerXP.Settings.SetValue("MessageBoxes", key, False)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", m_OldFolder)
        CDBurnerXP.Forms.BurningBaseForm.OnShowVerifyErrors = Nothing
        Try
            Directory.Delete(m_Folder, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Function Insert(index As Integer, medium As String) As Recorder
        Dim r As Recorder = Recorder.All()(index)
        File.WriteAllText(Path.Combine(r.Folder, "medium.txt"), medium)
        Return r
    End Function

    Private Function Layout(label As String, ParamArray names As String()) As FileLayoutManager
        Dim manager As New FileLayoutManager()
        manager.Clear(label)
        manager.AddFiles(names.Select(Function(n) Path.Combine(m_Folder, "files", n)).ToArray(), "")
        Return manager
    End Function

    Private Shared Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > until
            Pump(50)
        Loop
    End Sub

    ''' <summary>The files of the last data track of the recorder's disc, with their contents.</summary>
    Private Shared Function DiscFiles(r As Recorder, ByRef label As String) As Dictionary(Of String, Byte())
        Dim result As New Dictionary(Of String, Byte())
        Using track As Stream = r.OpenTrack(r.Tracks.Last(Function(t) Not t.IsAudio).Number)
            Dim reader As New CDReader(track, True)
            label = reader.VolumeLabel
            For Each name As String In reader.GetFiles("\", "*.*", SearchOption.AllDirectories)
                Using s As Stream = reader.OpenFile(name, FileMode.Open), ms As New MemoryStream()
                    s.CopyTo(ms)
                    result(name.Split(";"c)(0).TrimStart("\"c)) = ms.ToArray()
                End Using
            Next
        End Using
        Return result
    End Function

    ''' <summary>A control of a window by its name; the burn windows' common controls are not public.</summary>
    Private Shared Function Ctl(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Log(form As Form) As String()
        Return Ctl(Of ListView)(form, "lvwStatus").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    ''' <summary>Clicks Start and waits until the window is idle again.</summary>
    Private Shared Sub Start(form As Form)
        Dim cmdStart As Button = Ctl(Of Button)(form, "cmdStartBurn")
        cmdStart.PerformClick()
        WaitFor(Function() Not cmdStart.Enabled, 5)
        WaitFor(Function() cmdStart.Enabled)
    End Sub

    ''' <summary>Opens the data burn window as the compilation window does, lets setup act on it, and starts.</summary>
    Private Function BurnData(manager As FileLayoutManager, r As Recorder, Optional setup As Action(Of frmCDDVDBurn) = Nothing) As frmCDDVDBurn
        Dim drive As IDrive = New Drive(r)
        Dim dlg As New frmCDDVDBurn(manager, drive)
        dlg.Show()
        If setup IsNot Nothing Then setup(dlg)
        Start(dlg)
        Return dlg
    End Function

    <Fact>
    Public Sub BurnDataCompilationWritesIsoWithFilesAndLabel()
        Dim r As Recorder = Insert(0, "CD-R")
        Dim manager As FileLayoutManager = Layout("My Backup", "readme.txt", "docs")
        manager.DataImage.PublisherName = "Test Publisher"
        Using dlg As frmCDDVDBurn = BurnData(manager, r)
            Assert.Contains(Log(dlg), Function(line) line.StartsWith("Burning process is successfully completed"))
        End Using
        Dim label As String = Nothing
        Dim files As Dictionary(Of String, Byte()) = DiscFiles(r, label)
        Assert.Equal("My Backup", label)
        Assert.Equal({"docs\data.bin", "readme.txt"}, files.Keys.OrderBy(Function(k) k).ToArray())
        Assert.Equal(File.ReadAllBytes(Path.Combine(m_Folder, "files", "docs", "data.bin")), files("docs\data.bin"))
        Assert.True(r.IsClosed)
        Dim pvd As Byte() = r.ReadSectors(16, 1)
        Assert.Equal("TEST PUBLISHER", Text.Encoding.ASCII.GetString(pvd, 318, 14))
    End Sub

End Class
