' A small floating drop target for the audio compilation window. Files dropped on it, pasted from
' its context menu or pasted with Ctrl+V go to the owner's AddToCompilation with index -1, and the
' owner does the adding. Its Sizebar copies the owner's Sizebar values through UpdateSizeBarValue,
' which runs on construction, load, each drop, each timer tick and each media change. OnPaint
' draws track count, used, estimated and remaining sizes from those copied values. While open it
' is the owner's MsgBoxOwner, and closing restores the owner and saves the window position.
Imports RocketDivision.StarBurnX
Imports LogicNP.FolderViewControl
Imports CDBurnerXP.Controls

Public Class frmAudioDropBox : Inherits CDBurnerXP.Forms.BaseForm

    Private m_OwnerForm As frmAudioCompilation = frmAudioCompilation.AudioInstance
    Private m_LayoutManager As AudioLayoutManager

    ''' <summary>
    ''' May be Nothing; painting and OnMediaChanged check for that, and painting then shows the
    ''' unknown-remaining text.
    ''' </summary>
    Private m_Device As Drive

    ' Strings
    Private m_Track, m_OnDisc, m_Total, m_Free, m_FreeUnknown As String

    ''' <summary>
    ''' Drag-to-move state: whether the left button is held, and the client point where it went
    ''' down.
    ''' </summary>
    Private m_MoveMouseDown As Boolean
    Private m_MoveX, m_MoveY As Integer

    Private Delegate Sub DragDropDelegate(ByVal Data() As String, ByVal insertindex As Integer)

    Public Sub New(ByRef device As Drive, ByRef Owner As frmAudioCompilation, ByRef layoutManager As AudioLayoutManager)
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        Me.m_Device = device
        Me.m_LayoutManager = layoutManager
        ' The owner must be set before UpdateSizeBarValue, which reads the owner's Sizebar. It
        ' replaces the AudioInstance value from the field initializer.
        Me.m_OwnerForm = Owner
        UpdateSizeBarValue()

    End Sub

#Region "Form Init"
    Private Sub frmAudioDropBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All drawing happens in OnPaint, double buffered, so the frequent Invalidate calls from
        ' UpdateSizeBarValue repaint without flicker.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)

        ' These are format templates whose {0} is filled in DrawIntoGraphics.
        m_Track = RM.GetString("Tracks: {0}")
        m_OnDisc = RM.GetString("Used: {0}")
        m_Total = RM.GetString("Estimated size: {0}")
        m_Free = RM.GetString("Remaining: {0}")
        m_FreeUnknown = RM.GetString("Remaining: (Unknown)")

        cmnuDropboxPaste.Text = RM.GetString("Paste")

        Sizebar.DiscType = CDBSizebar.enmDiscType.CD
        Me.Sizebar.UseWarning = False

        ' While this box is open, the owner's message boxes are parented to it; OnClosed hands
        ' that back to the owner.
        m_OwnerForm.MsgBoxOwner = Me

        ' Restored from the same setting that OnClosed writes.
        Me.Location = CDBurnerXP.ApplicationSettings.DataDropFormLocation
        ' Copies the owner's values again, since they may have changed since the constructor ran.
        UpdateSizeBarValue()
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)

        m_OwnerForm.MsgBoxOwner = m_OwnerForm

        CDBurnerXP.ApplicationSettings.DataDropFormLocation = Me.Location
    End Sub
#End Region

#Region "OnPaint"
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        Dim xStart As Integer = 4

        ' For mirrored layouts the text is drawn into a bitmap starting near the right edge, for
        ' example at x = 196 on a 200-pixel-wide client. The whole bitmap is then flipped
        ' horizontally and blitted over a white background.
        If Me.RightToLeftLayout Then
            Dim tempImage As New Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

            Using newGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(tempImage)
                xStart = Me.ClientRectangle.Width - 4
                DrawIntoGraphics(newGraphics, xStart)
            End Using

            tempImage.RotateFlip(RotateFlipType.RotateNoneFlipX)

            e.Graphics.Clear(Color.White)
            e.Graphics.DrawImageUnscaled(tempImage, Me.ClientRectangle.Location)
            tempImage.Dispose()
        Else
            DrawIntoGraphics(e.Graphics, xStart)
        End If
    End Sub
#Region "DrawIntoGraphics Method"
    Private Sub DrawIntoGraphics(ByVal graphics As System.Drawing.Graphics, ByVal xStart As Integer)
        graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' Centers the background image in the form.
        graphics.DrawImage(picBkg.Image, (Me.Width - picBkg.Image.Width) \ 2, (Me.ClientRectangle.Height - picBkg.Image.Height) \ 2, picBkg.Image.Width, picBkg.Image.Height)

        Dim textFormat As New Drawing.StringFormat
        If CDBurnerXP.Forms.BaseForm.IsRightToLeftCulture Then textFormat.FormatFlags = Drawing.StringFormatFlags.DirectionRightToLeft
        ' Black at alpha 180, so the background shows faintly through the text.
        Dim textfgBrush As New Drawing.SolidBrush(Color.FromArgb(180, 0, 0, 0))

        'Track Count
        graphics.DrawString(String.Format(m_Track, m_LayoutManager.Tracks.Length), Me.Font, textfgBrush, xStart, 12, textFormat)

        ' Data in layout
        graphics.DrawString(String.Format(m_OnDisc, CDBurnerXP.IO.FormatFileSize.Format(CDBurnerXP.IO.FormatFileSize.SecondsToBytes(CInt(Me.Sizebar.OnDiscValue)))), Me.Font, textfgBrush, xStart, 36, textFormat)

        ' Approximatly total space
        graphics.DrawString(String.Format(m_Total, CDBurnerXP.IO.FormatFileSize.Format(CDBurnerXP.IO.FormatFileSize.SecondsToBytes(CInt(Me.Sizebar.OnDiscValue + Me.Sizebar.BarValue)))), Me.Font, textfgBrush, xStart, 48, textFormat)

        ' Free space
        If Not m_Device Is Nothing AndAlso m_Device.DiscInfo.DiscType <> RocketDivision.StarBurnX.DiscTypes.None Then
            ' Remaining seconds are capacity minus the compilation minus what is already on the
            ' disc, for example 4800 - 1200 - 600 = 3000, converted to bytes for display.
            graphics.DrawString(String.Format(m_Free, CDBurnerXP.IO.FormatFileSize.Format(CDBurnerXP.IO.FormatFileSize.SecondsToBytes(CInt(Me.Sizebar.OverDiscValue - Me.Sizebar.BarValue - Me.Sizebar.OnDiscValue)))), Me.Font, textfgBrush, xStart, 60, textFormat)
        Else
            ' Shown when there is no device or no disc in it.
            graphics.DrawString(m_FreeUnknown, Me.Font, textfgBrush, xStart, 60, textFormat)
        End If
        textfgBrush.Dispose()
        textFormat.Dispose()
    End Sub
#End Region
#End Region

#Region "DnD"
    Private Sub frmAudioDropBox_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        ' Any dragged data is offered Copy; DragDrop only acts on a file list.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub UpdateSizeBarValue()
        ' This bar only mirrors the compilation window's Sizebar. The painted text also reads
        ' these values, so the form is invalidated too.
        Me.Sizebar.MaxValue = m_OwnerForm.Sizebar.MaxValue
        Me.Sizebar.BarValue = m_OwnerForm.Sizebar.BarValue
        Me.Sizebar.OnDiscValue = m_OwnerForm.Sizebar.OnDiscValue
        Me.Sizebar.OverDiscValue = m_OwnerForm.Sizebar.OverDiscValue

        Me.Sizebar.UpdateSizeBar()
        Me.Invalidate()
    End Sub

    Private Sub frmAudioDropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Adding can take a while, so a wait cursor is shown until the size bar is refreshed.
        Me.Cursor = Cursors.WaitCursor

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' The same -1 index is passed by all three add paths: drop, menu paste and Ctrl+V.
            m_OwnerForm.AddToCompilation(CType(e.Data.GetData(DataFormats.FileDrop), String()), -1)
        End If

        ' Refreshes at once so the new totals appear without waiting for the timer; the paste
        ' paths rely on the timer instead.
        UpdateSizeBarValue()

        Me.Cursor = Cursors.Default
    End Sub
#End Region
   
#Region "Contextmenu"
    ''' <summary>
    ''' Paste is enabled only when the clipboard holds a file list, which is the only format the
    ''' paste handler uses.
    ''' </summary>
    Private Sub cmnuDropbox_Opening(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDropbox.Popup
        If CDBurnerXP.IO.SafeClipboard.IsDataPresent(DataFormats.FileDrop) Then
            cmnuDropboxPaste.Enabled = True
        Else
            cmnuDropboxPaste.Enabled = False
        End If
    End Sub

#End Region

#Region "MoveForm & Paste file"

    Private Sub frmAudioDropBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Left Then
            m_MoveMouseDown = True

            ' Client coordinates are kept so MouseMove can shift the form by the pointer's offset.
            ' Example: pressed at (10,10) and moved to (15,12), the form moves 5 right and 2 down,
            ' and the pointer is over (10,10) again.
            m_MoveX = e.X
            m_MoveY = e.Y
        End If
    End Sub

    Private Sub frmAudioDropBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        m_MoveMouseDown = False
    End Sub

    Private Sub frmAudioDropBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If m_MoveMouseDown Then
            If Me.RightToLeftLayout Then
                ' In mirrored layout client X grows leftward, so the offset is subtracted.
                Me.Left = Me.Left - (e.X - m_MoveX)
            Else
                Me.Left = Me.Left + (e.X - m_MoveX)
            End If

            Me.Top = Me.Top + (e.Y - m_MoveY)
        End If
    End Sub

    Private Sub mnuDropboxPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDropboxPaste.Click
        If CDBurnerXP.IO.SafeClipboard.IsDataPresent(DataFormats.FileDrop) Then
            m_OwnerForm.AddToCompilation(CType(CDBurnerXP.IO.SafeClipboard.GetData(DataFormats.FileDrop), String()), -1)
        End If
    End Sub

    Private Sub frmAudioDropBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.V
                ' Only Ctrl+V pastes; a plain V is ignored.
                If e.Control Then
                    If CDBurnerXP.IO.SafeClipboard.IsDataPresent(DataFormats.FileDrop) Then
                        m_OwnerForm.AddToCompilation(CType(CDBurnerXP.IO.SafeClipboard.GetData(DataFormats.FileDrop), String()), -1)
                    End If
                End If
        End Select
    End Sub
#End Region

    Protected Overrides Sub OnMediaChanged(ByVal VolumeLabel As String)
        If Not m_Device Is Nothing Then
            ' Re-reads the disc so the Remaining line sees the new disc type before the repaint.
            m_Device.DiscInfo.Refresh()
            Me.Invalidate()
            UpdateSizeBarValue()
        End If
    End Sub

    Private Sub tmrUpdateSizebar(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdateBar.Tick
        ' Polls the owner so changes made in the compilation window show up here too.
        UpdateSizeBarValue()
    End Sub
End Class
