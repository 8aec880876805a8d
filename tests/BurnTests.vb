Imports CDBurnerXP
Imports CDBurnerXP.Burning
Imports CDBurnerXP_Pro
Imports CDBurnerXP.Controls
Imports DiscUtils.Iso9660
Imports RocketDivision.StarBurnX
Imports VirtualRecorder

' Issues 7 and 8 through the program's windows, over a virtual recorder folder made per test.
Public Class BurnTests
    Implements IDisposable

    ''' <summary>
    ''' Each test class instance gets its own temporary folder under a fresh GUID, so the source
    ''' files and recorders of one test never meet those of another; Dispose deletes it.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "cdbxp-burn-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Kept so Dispose can put the variable back as it was before the constructor overwrote it.
    ''' </summary>
    Private ReadOnly m_OldFolder As String = Environment.GetEnvironmentVariable("CDBXP_RECORDERS")
    Private ReadOnly m_Messages As New List(Of String)
    ' Called on the burn thread at each progress step.
    Private m_OnProgress, m_Relay As GenericDataBurner.BurnProgressEventHandler
    ''' <summary>
    ''' 300000 bytes counting 0 to 250 and starting over. Because 251 does not divide 2048, no two
    ''' 2048-byte sectors hold the same bytes at the same offsets, so a sector written in the wrong
    ''' place changes the compared content.
    ''' </summary>
    Private ReadOnly m_Data As Byte() = Enumerable.Range(0, 300000).Select(Function(i) CByte(i Mod 251)).ToArray()
    ' What the shutdown stand-in traces.
    Private ReadOnly m_Trace As New StringWriter()
    ''' <summary>
    ''' Added to the global Trace listeners in the constructor, so anything traced during a test,
    ''' including the shutdown lines that Shutdowns counts, lands in m_Trace.
    ''' </summary>
    Private ReadOnly m_TraceListener As New Diagnostics.TextWriterTraceListener(m_Trace)

    Public Sub New()
        ' Points CDBXP_RECORDERS at a folder inside this test's folder, so the recorders used here
        ' live under m_Folder and are deleted with it.
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", Path.Combine(m_Folder, "recorders"))
        Directory.CreateDirectory(Src("docs"))
        File.WriteAllText(Src("readme.txt"), "hello disc")
        File.WriteAllBytes(Src("docs", "data.bin"), m_Data)
        ' These settings are global and some tests change them (the multisession test turns
        ' finalizing off and disc-at-once on), so every constructor sets them back. Finalizing on
        ' is what makes r.IsClosed true in the plain burn and copy tests.
        ApplicationSettings.DataBurnEject = False
        ApplicationSettings.IsoEjectDisc = False
        ApplicationSettings.DataBurnFinalize = True
        ApplicationSettings.DataUseDiscAtOnce = False
        Diagnostics.Trace.Listeners.Add(m_TraceListener)
        ' Optional messages switched off answer OK at once.
        For Each key As String In {"DataCompleted", "DataCancelled", "IsoCompleted", "CopyCompleted"}
            Settings.SetValue("MessageBoxes", key, False)
        Next
        ' The ?. makes a progress event with no test handler set a no-op, not a
        ' NullReferenceException on the burn thread.
        m_Relay = Sub(sender, verifying, percent, remaining) m_OnProgress?.Invoke(sender, verifying, percent, remaining)
        AddHandler GenericDataBurner.BurnProgress, m_Relay
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The event is shared, so without this removal every later test would still run this
        ' instance's relay.
        RemoveHandler GenericDataBurner.BurnProgress, m_Relay
        Diagnostics.Trace.Listeners.Remove(m_TraceListener)
        Environment.SetEnvironmentVariable("CDBXP_RECORDERS", m_OldFolder)
        ' One test hooks the verify-error display. Clearing the hook here keeps later tests from
        ' calling a closure that writes into a finished test.
        CDBurnerXP.Forms.BurningBaseForm.OnShowVerifyErrors = Nothing
        Try
            ' Deletes recursively. An IOException from a file still held open is swallowed, so
            ' cleanup alone never fails a test.
            Directory.Delete(m_Folder, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Function Shutdowns() As Integer
        ' Counts occurrences of "ForceShutdown" in the trace text: splitting on the word yields
        ' one more piece than there are matches. For example, "x ForceShutdown y ForceShutdown"
        ' splits into 3 pieces and gives 2.
        Return m_Trace.ToString().Split({"ForceShutdown"}, StringSplitOptions.None).Length - 1
    End Function

    ''' <summary>Answers the next-disc prompt after putting the written disc aside, so that a blank one is in; notes the shutdowns so far.</summary>
    Private Sub NextDiscWhenAsked(r As Recorder, shutdownsAtPrompt As List(Of Integer))
        ' The handler is registered before the burn starts and fires for the first form whose type
        ' name contains "MessageBox". That form is the prompt for the next disc in the two-copy
        ' tests.
        WhenShown(Of Form)(Function(f) f.GetType().Name.Contains("MessageBox"),
                           Sub(box)
                               ' Recording the count at the moment of the prompt lets the tests
                               ' assert it was 0, meaning no shutdown was traced between the first
                               ' and second disc.
                               shutdownsAtPrompt.Add(Shutdowns())
                               ' Moving the recorder's "disc" folder to m_Folder\first leaves the
                               ' recorder without the written disc, and keeps that disc's
                               ' track01.iso for the later File.Exists check.
                               Directory.Move(Path.Combine(r.Folder, "disc"), Path.Combine(m_Folder, "first"))
                               ' Setting DialogResult on the shown box closes it with OK, as if
                               ' the user had confirmed.
                               box.DialogResult = DialogResult.OK
                           End Sub)
    End Sub

    ''' <summary>
    ''' Writes the medium name, such as "CD-R" or "DVD+R", into the medium.txt of the recorder at
    ''' that index in Recorder.All(), then returns the same recorder. Index 1 is used only in the
    ''' copy test, which needs two recorders.
    ''' </summary>
    Private Shared Function Insert(index As Integer, medium As String) As Recorder
        File.WriteAllText(Path.Combine(Recorder.All()(index).Folder, "medium.txt"), medium)
        Return Recorder.All()(index)
    End Function

    Private Function Src(ParamArray names As String()) As String
        ' Prefixes m_Folder and "files" to the given names. For example, Src("docs", "data.bin")
        ' gives m_Folder/files/docs/data.bin.
        Return Path.Combine({m_Folder, "files"}.Concat(names).ToArray())
    End Function

    Private Function Layout(label As String, ParamArray names As String()) As FileLayoutManager
        Dim manager As New FileLayoutManager()
        ' Clear takes the volume label, which the first test later reads back from the recorder as
        ' VolumeLabel.
        manager.Clear(label)
        ' The empty string is the target folder. The disc listings asserted in the tests show the
        ' files at the root ("readme.txt", "docs\data.bin").
        manager.AddFiles(names.Select(Function(n) Src(n)).ToArray(), "")
        Return manager
    End Function

    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        ' Polls every 50 ms while pumping window messages, for at most 20 seconds. On timeout it
        ' returns without error, so a burn that never finishes surfaces as a failed assertion
        ' right after.
        Dim until As Date = Date.Now.AddSeconds(20)
        Do Until condition() OrElse Date.Now > until
            Pump(50)
        Loop
    End Sub

    Private Shared Function DiscFiles(r As Recorder) As SortedDictionary(Of String, Byte())
        Dim result As New SortedDictionary(Of String, Byte())
        ' Reads only the last track, which after a second session or a second copy is the newest
        ' one written.
        Using track As Stream = r.OpenTrack(r.Tracks.Last().Number)
            ' DiscUtils reads the track as ISO9660; the True argument asks it to prefer Joliet
            ' names, which keeps file names in their original case.
            Dim reader As New CDReader(track, True)
            For Each name As String In reader.GetFiles("\", "*.*", SearchOption.AllDirectories)
                Using s As Stream = reader.OpenFile(name, FileMode.Open), ms As New MemoryStream()
                    s.CopyTo(ms)
                    ' Strips the ISO version suffix and the leading backslash. For example,
                    ' "\docs\data.bin;1" becomes the key "docs\data.bin". The SortedDictionary
                    ' makes Keys come out in sorted order for the array comparisons.
                    result(name.Split(";"c)(0).TrimStart("\"c)) = ms.ToArray()
                End Using
            Next
        End Using
        Return result
    End Function

    ' By name: the common controls of the burn windows are not public.
    Private Shared Function Ctl(Of T As Control)(form As Form, name As String) As T
        ' Searches all nested containers. If no control has the name, indexing the empty result
        ' throws, so a renamed control fails the test here.
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Log(form As Form) As String()
        ' Returns the text of the second column of the status list, where the tests look for lines
        ' such as "Verification started".
        Return Ctl(Of ListView)(form, "lvwStatus").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    Private Shared Sub Start(form As Form)
        Dim cmdStart As Button = Ctl(Of Button)(form, "cmdStartBurn")
        cmdStart.PerformClick()
        ' The start button comes back enabled when the burn is over, so waiting for it makes Start
        ' return only after the burn, or after the 20-second limit.
        WaitFor(Function() cmdStart.Enabled)
    End Sub

    ''' <summary>
    ''' The setup action runs after Show and before the start click, so the options it sets (verify,
    ''' copies, shutdown, simulate) apply to this burn. The dialog comes back still open so its log
    ''' can be read; callers dispose it.
    ''' </summary>
    Private Shared Function BurnData(manager As FileLayoutManager, r As Recorder, Optional setup As Action(Of frmCDDVDBurn) = Nothing) As frmCDDVDBurn
        Dim dlg As New frmCDDVDBurn(manager, New Drive(r))
        dlg.Show()
        setup?.Invoke(dlg)
        Start(dlg)
        Return dlg
    End Function

    <Fact>
    Public Sub BurnDataCompilationWritesIsoWithFilesAndLabel()
        Dim r As Recorder = Insert(0, "CD-R")
        ' Verify is switched on, so the log must show both the verification and the completion
        ' line.
        Using dlg As frmCDDVDBurn = BurnData(Layout("My Backup", "readme.txt", "docs"), r, Sub(f) f.chkVerify.Checked = True)
            Assert.Contains("Verification started", Log(dlg))
            Assert.Contains(Log(dlg), Function(l) l.StartsWith("Burning process is successfully completed"))
        End Using
        ' DiscFiles reads the disc image again on each call; this compares the file's bytes with
        ' m_Data, and the next line compares the set of names.
        Assert.Equal(m_Data, DiscFiles(r)("docs\data.bin"))
        Assert.Equal({"docs\data.bin", "readme.txt"}, DiscFiles(r).Keys)
        Assert.Equal("My Backup", r.VolumeLabel)
        ' Closed because the constructor sets DataBurnFinalize to True.
        Assert.True(r.IsClosed)
    End Sub

    <Fact>
    Public Sub TwoCopiesAskForTheSecondDiscAndBurnItAndShutDownAfterIt()
        Dim r As Recorder = Insert(0, "DVD+R")
        Dim shutdownsAtPrompt As New List(Of Integer)
        ' Must be registered before BurnData, because the prompt appears during the burn, while
        ' Start is still pumping messages.
        NextDiscWhenAsked(r, shutdownsAtPrompt)
        Using dlg As frmCDDVDBurn = BurnData(Layout("Copies", "readme.txt"), r, Sub(f)
                                                                                 f.NumberOfCopies = 2
                                                                                 f.chkShutdown.Checked = True
                                                                             End Sub)
            ' Two completion lines in the one log show that both copies were written by the same
            ' dialog.
            Assert.Equal(2, Log(dlg).Count(Function(l) l.StartsWith("Burning process is successfully completed")))
        End Using
        ' After the first disc is moved away, the recorder's remaining disc is the second copy,
        ' and it holds the same compilation.
        Assert.Equal({"readme.txt"}, DiscFiles(r).Keys)
        Assert.True(File.Exists(Path.Combine(m_Folder, "first", "track01.iso")))
        ' {0} for the prompt and 1 in total: the shutdown came only after the last copy, not after
        ' the first.
        Assert.Equal({0}, shutdownsAtPrompt)
        Assert.Equal(1, Shutdowns())
    End Sub

    <Fact>
    Public Sub SimulateWritesNothing()
        Dim r As Recorder = Insert(0, "CD-R")
        ' Registered before the burn, so the single completion box of a simulation is answered and
        ' its text recorded.
        AnswerMessageBox(m_Messages)
        BurnData(Layout("Test", "readme.txt"), r, Sub(f) f.optSimulate.Checked = True).Dispose()
        Assert.StartsWith("Test burning process is successfully completed", m_Messages.Single())
        ' A simulated burn must leave the medium blank.
        Assert.True(r.IsBlank)
    End Sub

    <Fact>
    Public Sub VerifyListsTheFileChangedAfterWriting()
        Dim r As Recorder = Insert(0, "CD-R")
        Dim source As String = Src("readme.txt")
        ' Runs on the burn thread. At 100 % of writing, and before verifying starts, it overwrites
        ' readme.txt, so only that file differs when the disc is compared with its source.
        m_OnProgress = Sub(sender, verifying, percent, remaining)
                           If Not verifying AndAlso percent = 100 Then File.WriteAllText(source, "changed after burning")
                       End Sub
        Dim failed As String() = Nothing
        ' Replaces the verify-error display with a capture of the failing file list; Dispose
        ' clears it again.
        CDBurnerXP.Forms.BurningBaseForm.OnShowVerifyErrors = Sub(owner, files, details) failed = files
        BurnData(Layout("Verify", "readme.txt", "docs"), r, Sub(f) f.chkVerify.Checked = True).Dispose()
        ' Only readme.txt is listed; docs\data.bin was not changed and must verify cleanly.
        Assert.Equal({"\readme.txt"}, failed)
    End Sub

    <Fact>
    Public Sub CancelStopsTheBurnAndLeavesTheDiscBlank()
        Dim r As Recorder = Insert(0, "CD-R")
        ' Slows the burn down, so that the cancel comes while it writes.
        m_OnProgress = Sub(sender, verifying, percent, remaining) Threading.Thread.Sleep(1000)
        Using dlg As New frmCDDVDBurn(Layout("Cancel", "readme.txt", "docs"), New Drive(r))
            dlg.Show()
            Dim cmdStart As Button = Ctl(Of Button)(dlg, "cmdStartBurn")
            cmdStart.PerformClick()
            ' Waits until progress is above zero, so the cancel below comes while writing is under
            ' way.
            WaitFor(Function() Ctl(Of ProgressBar)(dlg, "prgProgress").Value > 0)
            ' Registered before the cancel click, because the cancel button asks for confirmation,
            ' and that box is answered Yes.
            AnswerMessageBox(m_Messages, DialogResult.Yes)
            Ctl(Of Button)(dlg, "cmdCancel").PerformClick()
            ' The start button comes back enabled once the cancelled burn has wound down.
            WaitFor(Function() cmdStart.Enabled)
            Assert.Contains("Burning cancelled", Log(dlg))
        End Using
        Assert.True(r.IsBlank)
    End Sub

    <Fact>
    Public Sub SecondSessionAfterImportHoldsOldAndNewFiles()
        ' Without finalizing, the first session leaves the disc open for a second one.
        ApplicationSettings.DataBurnFinalize = False
        Dim r As Recorder = Insert(0, "DVD+R")
        BurnData(Layout("Multi", "readme.txt"), r).Dispose()
        Dim manager As New FileLayoutManager()
        ' Imports session 1 of the disc into the new layout, so the second session is built on the
        ' files already there.
        manager.ImportFromDisc(New Drive(r), 1)
        manager.AddFiles({Src("docs")}, "")
        ' Disc-at-once does not close a disc whose session was imported.
        ApplicationSettings.DataUseDiscAtOnce = True
        BurnData(manager, r).Dispose()
        ' Two sessions, the disc still open, and the last track listing both the imported
        ' readme.txt and the newly added docs folder.
        Assert.Equal(2, r.SessionCount)
        Assert.False(r.IsClosed)
        Assert.Equal({"docs\data.bin", "readme.txt"}, DiscFiles(r).Keys)
    End Sub

    <Fact>
    Public Sub CompilationTooBigForTheDiscIsRefused()
        Dim r As Recorder = Insert(0, "CD-R")
        Using big As New FileStream(Src("big.bin"), FileMode.Create)
            ' 800 MiB (838,860,800 bytes) set by SetLength, without writing any data.
            big.SetLength(800L * 1024 * 1024)
        End Using
        AnswerMessageBox(m_Messages)
        BurnData(Layout("Big", "big.bin"), r).Dispose()
        ' Exactly one message box, the refusal, and the disc stays blank.
        Assert.StartsWith("There is not enough free space on the disc", m_Messages.Single())
        Assert.True(r.IsBlank)
    End Sub

    Private Function MakeIso(name As String) As String
        Dim target As String = Path.Combine(m_Folder, name)
        ' DiscUtils builds an ISO9660 image with Joliet names and the volume identifier "IMAGE",
        ' holding only docs\data.bin with the m_Data pattern.
        Dim builder As New CDBuilder With {.UseJoliet = True, .VolumeIdentifier = "IMAGE"}
        builder.AddFile("docs\data.bin", m_Data)
        builder.Build(target)
        Return target
    End Function

    <Fact>
    Public Sub BurnIsoImageWritesItByteForByteAndVerifies()
        Dim r As Recorder = Insert(0, "DVD+RW")
        Dim iso As String = MakeIso("image.iso")
        ' The first argument is Nothing, and the image path is given directly. The test expects
        ' the write to go to the first recorder, which Insert has just loaded with a DVD+RW.
        Using dlg As New frmCDDVDBurnIso(Nothing, iso)
            dlg.Show()
            dlg.chkVerify.Checked = True
            Start(dlg)
            Assert.Contains("Verification started", Log(dlg))
            Assert.Contains(Log(dlg), Function(l) l.StartsWith("Writing process is successfully completed"))
        End Using
        ' The single track file of the recorder must equal the image byte for byte.
        Assert.Equal(File.ReadAllBytes(iso), File.ReadAllBytes(r.Tracks.Single().FilePath))
    End Sub

    <Fact>
    Public Sub IsoCopiesAskForTheNextDiscAndShutDownAfterTheLast()
        Dim r As Recorder = Insert(0, "DVD+R")
        Dim shutdownsAtPrompt As New List(Of Integer)
        ' As in the data two-copy test, the prompt handler is set before the dialog starts
        ' writing.
        NextDiscWhenAsked(r, shutdownsAtPrompt)
        Using dlg As New frmCDDVDBurnIso(Nothing, MakeIso("image.iso"))
            dlg.Show()
            dlg.NumberOfCopies = 2
            dlg.chkShutdown.Checked = True
            Start(dlg)
            Assert.Equal(2, Log(dlg).Count(Function(l) l.StartsWith("Writing process is successfully completed")))
        End Using
        Assert.True(File.Exists(Path.Combine(m_Folder, "first", "track01.iso")))
        Assert.Equal({0}, shutdownsAtPrompt)
        ' One shutdown, after the second disc, and none before the prompt.
        Assert.Equal(1, Shutdowns())
    End Sub

    <Fact>
    Public Sub BurnIsoRefusesAnEmptyOrMissingPath()
        Using dlg As New frmCDDVDBurnIso(Nothing, "")
            dlg.Show()
            ' Each click shows one message box, so a fresh answer is registered before each click;
            ' m_Messages(0) and m_Messages(1) are therefore the empty-path and missing-path
            ' messages in that order.
            AnswerMessageBox(m_Messages)
            Ctl(Of Button)(dlg, "cmdStartBurn").PerformClick()
            dlg.txtISOPath.Text = Path.Combine(m_Folder, "missing.iso")
            AnswerMessageBox(m_Messages)
            Ctl(Of Button)(dlg, "cmdStartBurn").PerformClick()
        End Using
        Assert.Equal("No ISO image has been loaded.", m_Messages(0))
        Assert.Contains("missing.iso", m_Messages(1))
    End Sub

    Private Sub Convert(source As String, target As String, Optional whileConverting As Action(Of frmCDDVDConvertISO) = Nothing)
        Using dlg As New frmCDDVDConvertISO()
            dlg.Show()
            dlg.txtImageFile.Text = source
            dlg.txtISOPath.Text = target
            ' A 1 ms WinForms timer, enabled only when an action is given. It ticks on the UI
            ' thread, so the action runs while the conversion started by the click below lets
            ' window messages through.
            Dim timer As New Timer With {.Interval = 1, .Enabled = whileConverting IsNot Nothing}
            AddHandler timer.Tick, Sub()
                                       ' Stops first, so the action runs only once even though the
                                       ' interval is 1 ms.
                                       timer.Stop()
                                       whileConverting(dlg)
                                   End Sub
            ' Each conversion ends in one message box. In the conversion test, m_Messages(2) and
            ' m_Messages(3) are the messages of the third and fourth conversions.
            AnswerMessageBox(m_Messages)
            dlg.cmdConvertToISO.PerformClick()
        End Using
    End Sub

    ' A Nero image holding the ISO as one track of Nero mode 0 (data) or 7 (audio).
    Private Function MakeNrg(iso As Byte(), mode As Byte, name As String) As String
        Dim target As String = Path.Combine(m_Folder, name)
        Using w As New BinaryWriter(File.Create(target))
            ' Writes the low count bytes of value with the most significant first. On a
            ' little-endian machine, BitConverter gives the low byte first, and Take then Reverse
            ' turn it around. For example, bigEndian(2048, 2) writes 08 00.
            Dim bigEndian = Sub(value As Long, count As Integer) w.Write(BitConverter.GetBytes(value).Take(count).Reverse().ToArray())
            Dim tag = Sub(id As String) w.Write(Text.Encoding.ASCII.GetBytes(id))
            ' The ISO bytes come first, so the chunk written next starts at offset iso.Length.
            ' That same offset is written as the last 8 bytes of the file after the NER5 tag.
            w.Write(iso)
            tag("DAOX")
            bigEndian(22 + 42, 4)
            w.Write(New Byte(33) {})
            bigEndian(2048, 2)
            ' The mode byte is the argument that differs between the data and the audio image; the
            ' three zero bytes complete a 4-byte field.
            w.Write({mode, CByte(0), CByte(0), CByte(0)})
            w.Write(New Byte(15) {})
            bigEndian(iso.Length, 8)
            tag("END!")
            bigEndian(0, 4)
            tag("NER5")
            bigEndian(iso.Length, 8)
        End Using
        Return target
    End Function

    <Fact>
    Public Sub ConvertBinAndNrgGiveTheOriginalIso()
        Dim iso As Byte() = File.ReadAllBytes(MakeIso("original.iso"))
        Dim bin As String = Path.Combine(m_Folder, "image.bin")
        ' Each sector of the .bin file is this 16-byte header, 2048 bytes of the ISO, and 288 zero
        ' bytes: 2352 bytes per sector.
        Dim header As Byte() = {0, 255, 255, 255, 255, 255, 255, 255, 255, 255, 255, 0, 0, 2, 0, 1}
        Using w As New BinaryWriter(File.Create(bin))
            ' Integer division over 2048. A CDBuilder image is a whole number of 2048-byte
            ' sectors, so no ISO bytes are left out.
            For sector As Integer = 0 To iso.Length \ 2048 - 1
                w.Write(header)
                w.Write(iso, sector * 2048, 2048)
                w.Write(New Byte(287) {})
            Next
        End Using
        Convert(bin, Path.Combine(m_Folder, "from-bin.iso"))
        ' Converting the .bin must drop every header and tail and give back exactly the original
        ' ISO.
        Assert.Equal(iso, File.ReadAllBytes(Path.Combine(m_Folder, "from-bin.iso")))
        Convert(MakeNrg(iso, 0, "image.nrg"), Path.Combine(m_Folder, "from-nrg.iso"))
        Assert.Equal(iso, File.ReadAllBytes(Path.Combine(m_Folder, "from-nrg.iso")))
        Convert(MakeNrg(iso, 7, "audio.nrg"), Path.Combine(m_Folder, "from-audio.iso"))
        Assert.Contains("audio disc image", m_Messages(2))
        ' The audio-mode image is refused with a message, and no ISO file is created.
        Assert.False(File.Exists(Path.Combine(m_Folder, "from-audio.iso")))
        ' 1000 zero bytes, in neither the .bin nor the Nero layout, must be reported as not being
        ' a disc image.
        File.WriteAllBytes(Path.Combine(m_Folder, "noise.bin"), New Byte(999) {})
        Convert(Path.Combine(m_Folder, "noise.bin"), Path.Combine(m_Folder, "from-noise.iso"))
        Assert.Contains("is no disc image", m_Messages(3))
    End Sub

    <Fact>
    Public Sub CancelledConversionKeepsTheFileThatWasThere()
        Dim bin As String = Path.Combine(m_Folder, "big.bin")
        Using w As New FileStream(bin, FileMode.Create)
            ' 94,080,000 bytes set by SetLength, 40,000 sectors of 2352 bytes, so the conversion
            ' is still running when the timer clicks cancel.
            w.SetLength(2352L * 40000)
        End Using
        Dim target As String = Path.Combine(m_Folder, "kept.iso")
        ' An existing target that the cancelled conversion must leave untouched.
        File.WriteAllText(target, "was here")
        Convert(bin, target, Sub(dlg) dlg.cmdCancel.PerformClick())
        Assert.Equal("ISO file creation was cancelled.", m_Messages.Single())
        Assert.Equal("was here", File.ReadAllText(target))
        ' No other file whose name starts with kept.iso remains after the cancel.
        Assert.Equal({target}, Directory.GetFiles(m_Folder, "kept.iso*"))
    End Sub

    <Fact>
    Public Sub CopyDiscToASecondRecorderReadsBackTheSame()
        Dim source As Recorder = Insert(0, "CD-R")
        Using image As New FileStream(MakeIso("source.iso"), FileMode.Open)
            ' Puts the ISO on the source recorder directly, without the burn windows, so the copy
            ' dialog has a written disc to read.
            source.WriteSession({New WriteTrack(image, False)}, True, False)
        End Using
        Dim target As Recorder = Insert(1, "DVD+R")
        Using dlg As New frmCDDVDCopy(Nothing)
            dlg.Show()
            ' The second recorder is chosen as the target by its drive letter in the dialog's
            ' device selector.
            dlg.cdbBS.DeviceSelect.SelectedDeviceLetter = target.Letter
            dlg.chkVerify.Checked = True
            Start(dlg)
            Assert.Contains(Log(dlg), Function(l) l.StartsWith("The disc was copied successfully"))
        End Using
        ' The target's only track must equal the source's only track byte for byte.
        Assert.Equal(File.ReadAllBytes(source.Tracks.Single().FilePath), File.ReadAllBytes(target.Tracks.Single().FilePath))
        Assert.True(target.IsClosed)
    End Sub

End Class
