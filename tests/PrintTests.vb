Imports System.Drawing.Printing
Imports CDBurnerXP
Imports CDBurnerXP_Pro

''' <summary>Issues 11 and 16: covers, thumbnails and track list, printed or in the print preview (under Mono it needs the printer test.sh installs).</summary>
Public Class PrintTests
    Implements IDisposable

    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "cdbxp-print-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Windows As New List(Of Form)

    Public Sub New()
        Assert.True(PrinterSettings.InstalledPrinters.Count > 0, "No printer is installed; test.sh installs one.")
        Directory.CreateDirectory(m_Folder)
        ApplicationSettings.AudioShowPlayer = False
        ApplicationSettings.DataLabel = "Holiday"
        Settings.SetValue("MessageBoxes", "SaveAudioCompilation", False)
        Settings.SetValue("MessageBoxes", "ResultSaveAudioCompilation", DialogResult.No)
        Settings.SetValue("MessageBoxes", "SaveDataCompilation", False)
        Settings.SetValue("MessageBoxes", "ResultSaveDataCompilation", DialogResult.No)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Windows.ForEach(Sub(w) w.Close())
        Ui.Pump()
        Directory.Delete(m_Folder, True)
    End Sub

    Private Function Show(Of T As Form)(w As T) As T
        m_Windows.Add(w) : w.Show() : Ui.Pump(600)
        Return w
    End Function

    ''' <summary>Silent 11 kHz mono WAV.</summary>
    Private Function Wav(name As String, seconds As Integer) As String
        Dim target As String = Path.Combine(m_Folder, name & ".wav"), size As Integer = seconds * 22050
        Using w As New BinaryWriter(File.Create(target))
            w.Write("RIFF".ToCharArray()) : w.Write(36 + size) : w.Write("WAVEfmt ".ToCharArray()) : w.Write(16)
            w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(11025) : w.Write(22050) : w.Write(CShort(2)) : w.Write(CShort(16))
            w.Write("data".ToCharArray()) : w.Write(size) : w.Write(New Byte(size - 1) {})
        End Using
        Return target
    End Function

    ''' <summary>
    ''' Clicks a print menu item and lays its pages out again into bitmaps, from the print preview or, for the
    ''' commands that print, from the print dialog answered with OK.
    ''' </summary>
    Private Shared Function PrintedPages(item As MenuItem, Optional preview As Boolean = False) As Bitmap()
        Dim c As New PreviewPrintController
        Ui.WhenShown(Of Form)(Function(f) TypeOf f Is PrintPreviewDialog OrElse f.GetType().Name = "DialogForm", Sub(dlg)
            Assert.Equal(preview, TypeOf dlg Is PrintPreviewDialog)
            If preview Then
                DirectCast(dlg, PrintPreviewDialog).Document.PrintController = c
                DirectCast(dlg, PrintPreviewDialog).Document.Print()
                dlg.Close()
            Else
                ' Mono's print dialog is a form of its own; the document prints through the controller set here.
                Dim owner As Object = dlg.GetType().GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dlg)
                DirectCast(owner, PrintDialog).Document.PrintController = c
                dlg.DialogResult = DialogResult.OK
            End If
        End Sub)
        item.PerformClick()
        Ui.ThrowFailure()
        Return c.GetPreviewPageInfo().Select(Function(p) CType(p.Image, Bitmap)).ToArray()
    End Function

    ''' <summary>Counts runs of pixel rows with dark pixels in the area.</summary>
    Private Shared Function TextLines(page As Bitmap, area As Rectangle) As Integer
        Dim lines As Integer, inked As Boolean
        For y As Integer = area.Top To area.Bottom - 1
            Dim dark As Boolean = Enumerable.Range(area.Left, area.Width).Any(Function(x) page.GetPixel(x, y).GetBrightness() < 0.5)
            If dark AndAlso Not inked Then lines += 1
            inked = dark
        Next
        Return lines
    End Function

    <Fact>
    Public Sub TrackListAndCoverShowNumberedTracksWithDurationsAndTheTotal()
        Dim w As frmAudioCompilation = Show(New frmAudioCompilation())
        w.AddToCompilation({Wav("Alpha", 1), Wav("Bravo", 2), Wav("Charlie", 3)}, -1)
        w.m_AudioLayoutManager.Tracks(1).Artist = "Ann"
        w.m_AudioLayoutManager.CDTextTitle = "Summer"

        Assert.Equal({"1. Alpha   0:01", "2. Bravo - Ann   0:02", "3. Charlie   0:03", "Total play time: 0:06"}, w.TrackListLines())
        Dim page As Bitmap = PrintedPages(w.mnuPrintTrackListPreview, True).Single()
        ' The label, three tracks and the total; on the cover, inside the case's frame, the CD-Text as well.
        Assert.Equal(5, TextLines(page, New Rectangle(0, 0, page.Width, page.Height)))
        Assert.Equal(6, TextLines(PrintedPages(w.mnuPrintCover).Single(), New Rectangle(105, 105, 400, 460)))
    End Sub

    <Fact>
    Public Sub DataCoverAndThumbnailsShowLabelEntriesAndPictures()
        Dim w As frmDataCompilation = Show(New frmDataCompilation())
        Dim files As String() = {Path.Combine(m_Folder, "notes.txt"), Path.Combine(m_Folder, "red.png")}
        File.WriteAllText(files(0), "x")
        Using b As New Bitmap(60, 40), g As Graphics = Graphics.FromImage(b)
            g.Clear(Color.Red) : b.Save(files(1), Imaging.ImageFormat.Png)
        End Using
        w.AddToQueue(files, "")
        Ui.Pump(1000)

        ' Inside the case's frame: the label and the two entries.
        Assert.Equal(3, TextLines(PrintedPages(w.mnuPrintCover).Single(), New Rectangle(105, 105, 400, 460)))
        Dim thumbs As Bitmap = PrintedPages(w.mnuPrintThumbs).Single()
        Assert.Equal(Color.Red.ToArgb(), thumbs.GetPixel(150, 150).ToArgb())
        ' The picture's name below it.
        Assert.Equal(1, TextLines(thumbs, New Rectangle(100, 100, 627, 180)))
    End Sub

End Class
