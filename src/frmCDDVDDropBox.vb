' Provides a small floating drop target that adds files to the owning data compilation form's
' queue, from drag and drop, Ctrl+V or the context menu's Paste, under a folder chosen with a
' folder picker. It keeps no size figures of its own: UpdateSizeBarValue copies the owner's
' Sizebar values, and OnPaint turns those copies into lines for files, directories, used,
' estimated and remaining space. While the form is open, the owner's MsgBoxOwner points at it, and
' closing points it back. The window position is read from application settings on load and saved
' there on close.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Text
Imports System.Windows.Forms
Imports RocketDivision.StarBurnX
Imports System.Drawing.Drawing2D


Public Class frmCDDVDDropBox
    Inherits CDBurnerXP.Forms.BaseForm

#Region "Members"

    Private m_OwnerForm As frmDataCompilation
    Private m_Device As Drive
    Private m_LayoutManager As CDBurnerXP.Controls.FileLayoutManager

    ''' <summary>
    ''' Read from the drive's disc info in OnLoad, only when a drive was given, and again in
    ''' OnMediaChanged; it decides whether the remaining-space line can be computed.
    ''' </summary>
    Private m_MediaType As STARBURN_DISC_TYPE
    ''' <summary>
    ''' Target folder passed to AddToQueue for every drop and paste; only the folder picker changes
    ''' it, and an empty path is labelled Root there.
    ''' </summary>
    Private m_sDropPath As String = ""

    ''' <summary>
    ''' Display label only, drawn beside the folder icon; it is never used as a path.
    ''' </summary>
    Private m_sCurrentFolder As String

#End Region

    ''' <summary>
    ''' Localized format strings filled in OnLoad and consumed by DrawIntoGraphics on each paint.
    ''' </summary>
    Private strFiles As String
    Private strOnDisc As String
    Private strTotal As String
    Private strFree As String
    Private strFreeUnknown As String

    Private strCurrentFolder As String

#Region " New "

    Public Sub New(ByRef device As Drive, ByRef layoutManager As CDBurnerXP.Controls.FileLayoutManager, ByRef Owner As frmDataCompilation)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_Device = device
        m_LayoutManager = layoutManager
        m_OwnerForm = Owner
        ' Runs only after m_OwnerForm is set, because it copies the owner's Sizebar values.
        UpdateSizeBarValue()
    End Sub

#End Region

#Region " OnLoad "

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' User painting with double buffering lets OnPaint draw all the text itself without
        ' flicker on the frequent Invalidate calls.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)

        strFiles = CDBurnerXP.Forms.BaseForm.RM.GetString("Files: {0}")
        strOnDisc = CDBurnerXP.Forms.BaseForm.RM.GetString("Used: {0}")
        strTotal = CDBurnerXP.Forms.BaseForm.RM.GetString("Estimated size: {0}")
        strFree = CDBurnerXP.Forms.BaseForm.RM.GetString("Remaining: {0}")
        strFreeUnknown = CDBurnerXP.Forms.BaseForm.RM.GetString("Remaining: (Unknown)")

        strCurrentFolder = CDBurnerXP.Forms.BaseForm.RM.GetString("Current Drop Folder:")

        cmnuDropboxPaste.Text = CDBurnerXP.Forms.BaseForm.RM.GetString("Paste")
        cmnuDropboxSelectDropFolder.Text = CDBurnerXP.Forms.BaseForm.RM.GetString("Select folder to drop into")

        ' Starts as Root to match the initially empty drop path.
        m_sCurrentFolder = CDBurnerXP.Forms.BaseForm.RM.GetString("Root")

        Sizebar.UseWarning = False

        'Make the mainform accept no messages, it will be the dropbox
        m_OwnerForm.MsgBoxOwner = Me

        If Not (m_Device Is Nothing) Then
            m_MediaType = CType(m_Device.DiscInfo.DiscType, STARBURN_DISC_TYPE)
        End If

        ' Restores the position that OnClosed stored.
        Me.Location = CDBurnerXP.ApplicationSettings.DataDropFormLocation
        UpdateSizeBarValue()
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)
        ' Message boxes go back to the owner once the drop box is gone; FormClosed repeats the
        ' same assignment.
        m_OwnerForm.MsgBoxOwner = m_OwnerForm
        CDBurnerXP.ApplicationSettings.DataDropFormLocation = Me.Location
    End Sub

    Protected Overrides Sub OnMediaChanged(ByVal VolumeLabel As String)
        ' Re-reading the disc type lets the remaining-space line switch between a figure and the
        ' unknown text.
        m_MediaType = CType(m_Device.DiscInfo.DiscType, STARBURN_DISC_TYPE)
        Me.Invalidate()
        UpdateSizeBarValue()
    End Sub

#End Region

#Region " OnPaint "

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim xTextStart As Integer = 4
        ' For mirrored layout the text is drawn into an offscreen bitmap starting near the right
        ' edge, then the bitmap is flipped horizontally and painted over a white background.
        If Me.RightToLeftLayout Then
            Using bufferBitmap = New Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                Using bitmapGraphics = Graphics.FromImage(bufferBitmap)
                    xTextStart = Me.ClientRectangle.Width - 4
                    DrawIntoGraphics(bitmapGraphics, xTextStart)
                End Using

                bufferBitmap.RotateFlip(RotateFlipType.RotateNoneFlipX)
                e.Graphics.Clear(Color.White)
                e.Graphics.DrawImageUnscaled(bufferBitmap, Me.ClientRectangle.Location)
            End Using
        Else
            DrawIntoGraphics(e.Graphics, xTextStart)
        End If

        ' Drawn after the mirrored bitmap, straight onto the screen graphics, so the icon is never
        ' flipped and always sits at x 4, y 84.
        e.Graphics.DrawImage(CDBurnerXP.Controls.FileLayoutManager.FileIcons.Images("?Folder"), 4, 84, 16, 16)
    End Sub

    Private Sub DrawIntoGraphics(ByVal graphics As Graphics, ByVal xStart As Integer)
        ' Centres the background with integer division; for example, a width of 200 and an image
        ' width of 120 give x = 40.
        graphics.DrawImage(Me.picBkg.Image, ((Me.Width - picBkg.Image.Width) \ 2), ((Me.ClientSize.Height - picBkg.Image.Height) \ 2), picBkg.Image.Width, picBkg.Image.Height)
        graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        Dim bkgBrush As New SolidBrush(Color.FromArgb(180, 0, 0, 0))
        Dim stringFormat = New StringFormat
        If CDBurnerXP.Forms.BaseForm.IsRightToLeftCulture Then stringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
        ' Text rows are 12 pixels apart at y 12, 24, 36, 48 and 60, with the folder label at 72
        ' and the folder name at 86.
        graphics.DrawString(String.Format(strFiles, m_LayoutManager.GetFileCount()), Me.Font, bkgBrush, xStart, 12, stringFormat)
        graphics.DrawString(CDBurnerXP.Forms.BaseForm.FormatTranslation("Directories: {0}", m_LayoutManager.GetFolderCount()), Me.Font, bkgBrush, xStart, 24, stringFormat)

        ' Sizebar values are scaled by 1024 * 1024 before formatting, so an OnDiscValue of 3 is
        ' passed as 3,145,728.
        graphics.DrawString(String.Format(strOnDisc, CDBurnerXP.IO.FormatFileSize.Format(Sizebar.OnDiscValue * 1024 * 1024)), Me.Font, bkgBrush, xStart, 36, stringFormat)

        ' The estimated size is the space already on the disc plus the compilation's bar value.
        graphics.DrawString(String.Format(strTotal, CDBurnerXP.IO.FormatFileSize.Format((Sizebar.OnDiscValue + Sizebar.BarValue) * 1024 * 1024)), Me.Font, bkgBrush, xStart, 48, stringFormat)

        graphics.DrawString(String.Format(strCurrentFolder, m_sCurrentFolder), Me.Font, bkgBrush, xStart, 72, stringFormat)
        If CDBurnerXP.Forms.BaseForm.IsRightToLeftCulture Then
            ' The 20-pixel offset leaves room for the 16-pixel folder icon; it goes leftward for
            ' right-to-left cultures.
            graphics.DrawString(m_sCurrentFolder, Me.Font, bkgBrush, xStart - 20, 86, stringFormat)
        Else
            graphics.DrawString(m_sCurrentFolder, Me.Font, bkgBrush, xStart + 20, 86, stringFormat)
        End If

        ' A media type of STARBURN_DISC_TYPE_NONE means no disc type is known, so the remaining
        ' space cannot be worked out.
        If m_MediaType <> STARBURN_DISC_TYPE.STARBURN_DISC_TYPE_NONE Then
            ' For example, an OverDiscValue of 700, a BarValue of 100 and an OnDiscValue of 50
            ' leave 550, which is formatted as 576,716,800.
            graphics.DrawString(String.Format(strFree, CDBurnerXP.IO.FormatFileSize.Format((Sizebar.OverDiscValue - Sizebar.BarValue - Sizebar.OnDiscValue) * 1024 * 1024)), Me.Font, bkgBrush, xStart, 60, stringFormat)
        Else
            graphics.DrawString(strFreeUnknown, Me.Font, bkgBrush, xStart, 60, stringFormat)
        End If

        bkgBrush.Dispose()
        stringFormat.Dispose()
    End Sub

#End Region

#Region " frmCDDVDDropBox_DragOver "

    Private Sub frmCDDVDDropBox_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        ' Every drag is offered a copy; data that is not a file list is filtered out only at the
        ' drop.
        e.Effect = DragDropEffects.Copy
    End Sub

#End Region

#Region " UpdateSizeBarValue "

    ''' <summary>
    ''' Mirrors the main form's Sizebar. The 500 ms timer calls this as well, so changes made
    ''' elsewhere show up here.
    ''' </summary>
    Private Sub UpdateSizeBarValue()
        Sizebar.MaxValue = m_OwnerForm.Sizebar.MaxValue
        Sizebar.BarValue = m_OwnerForm.Sizebar.BarValue
        Sizebar.OnDiscValue = m_OwnerForm.Sizebar.OnDiscValue
        Sizebar.OverDiscValue = m_OwnerForm.Sizebar.OverDiscValue
        Sizebar.UpdateSizeBar()
        Invalidate()
    End Sub

#End Region

#Region " frmCDDVDDropBox_DragDrop "

    Private Sub frmCDDVDDropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Exit Sub
        End If
        ' The file list is queued under the current drop folder, and the size bar is refreshed at
        ' once rather than waiting for the timer.
        m_OwnerForm.AddToQueue(CType(e.Data.GetData(DataFormats.FileDrop), String()), m_sDropPath)
        UpdateSizeBarValue()
    End Sub

#End Region

#Region " Context menu/clicks "

    Private Sub cmnuDropbox_Opening(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDropbox.Popup
        ' Paste is enabled only when the clipboard holds a file list.
        If CDBurnerXP.IO.SafeClipboard.IsDataPresent(DataFormats.FileDrop) Then
            cmnuDropboxPaste.Enabled = True
        Else
            cmnuDropboxPaste.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' State for moving the form by dragging its client area with the left button.
    ''' </summary>
    Private MoveMouseDown As Boolean
    Private MoveX, MoveY As Integer

    Private Sub frmCDDVDDropBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            MoveMouseDown = True
            ' Remembers the press point in client coordinates; each later move shifts the form by
            ' the difference, so pressing at X 10 and moving to X 15 moves Left by 5.
            MoveX = e.X
            MoveY = e.Y
        End If
    End Sub

    Private Sub frmCDDVDDropBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        MoveMouseDown = False
    End Sub

    Private Sub frmCDDVDDropBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If MoveMouseDown Then
            If Me.RightToLeftLayout Then
                ' Under RightToLeftLayout the client X coordinates grow leftward, so the delta is
                ' subtracted.
                Me.Left = Me.Left - (e.X - MoveX)
            Else
                Me.Left = Me.Left + (e.X - MoveX)
            End If
            Me.Top = Me.Top + (e.Y - MoveY)
        End If
    End Sub

    Private Sub cmnuDropboxPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDropboxPaste.Click
        If CDBurnerXP.IO.SafeClipboard.IsDataPresent(DataFormats.FileDrop) Then
            ' Unlike a drop, a paste does not refresh the size bar here; the next timer tick does.
            m_OwnerForm.AddToQueue(CType(CDBurnerXP.IO.SafeClipboard.GetData(DataFormats.FileDrop), String()), m_sDropPath)
        End If
    End Sub

    Private Sub frmCDDVDDropBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.V
                ' Only Ctrl+V pastes; a plain V is ignored. It behaves like the context menu's
                ' Paste.
                If e.Control Then
                    If CDBurnerXP.IO.SafeClipboard.IsDataPresent(DataFormats.FileDrop) Then
                        m_OwnerForm.AddToQueue(CType(CDBurnerXP.IO.SafeClipboard.GetData(DataFormats.FileDrop), String()), m_sDropPath)
                    End If
                End If
        End Select
    End Sub

    Private Sub cmnuDropboxSelectDropFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDropboxSelectDropFolder.Click
        ' The picker gets the owner's directory tree, so only folders already in the compilation
        ' can be chosen.
        Dim selectDropFolderForm As New frmCDDVDSelectDropFolder(m_OwnerForm.tvDirectories)
        selectDropFolderForm.ShowDialog(Me)
        ' Lets pending paint messages run once the dialog has closed.
        Application.DoEvents()
        ' A cancelled dialog chose no node and keeps the folder dropped into so far.
        If selectDropFolderForm.SelectedNode Is Nothing Then
            selectDropFolderForm.Dispose()
            Exit Sub
        End If
        ' The tree supplies the path used for queuing, while the node's text becomes the displayed
        ' label.
        m_sDropPath = m_OwnerForm.tvDirectories.GetPath(selectDropFolderForm.SelectedNode)
        If String.IsNullOrEmpty(m_sDropPath) Then
            m_sCurrentFolder = CDBurnerXP.Forms.BaseForm.RM.GetString("Root")
        Else
            m_sCurrentFolder = selectDropFolderForm.SelectedNode.Text
        End If
        selectDropFolderForm.Dispose()
        Invalidate()
    End Sub


    Private Sub tmrUpdateSizebar(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrUpdateBar.Tick
        UpdateSizeBarValue()
    End Sub

    Private Sub frmCDDVDDropBox_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Duplicates the reset done in OnClosed, so the owner gets its message boxes back once
        ' this form has closed.
        m_OwnerForm.MsgBoxOwner = m_OwnerForm
    End Sub


#End Region

End Class
