' Declares the audio compilation form's designer-side state: its toolbar, menu, list and size-bar
' controls, plus private fields for the drive, burner, player, error dialog and close behaviour.
' Dispose releases the designer's component container before handing off to BaseForm. The controls
' are WithEvents fields, so event handlers elsewhere in the partial class can attach to them with
' Handles clauses.
Imports RocketDivision.StarBurnX
Imports CDBurnerXP.IO
Imports CDBurnerXP.Forms
Imports CDBurnerXP.CDText
Imports CDBurnerXP.Burning
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Player
Imports CDBurnerXP.Utils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAudioCompilation
    Inherits BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, not on the finalizer path,
        ' and only if the designer created it; otherwise the call would hit a null reference.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both the explicit and the finalizer path, so BaseForm's own cleanup is never
        ' skipped when there is no container to release.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared Friend, so code anywhere in the same assembly can reach these controls, not only
    ''' this form.
    ''' </summary>
    Friend WithEvents cboDrives As CDBurnerXP.Controls.DeviceSelectToolstip
    Friend WithEvents tbMidDriveSplit As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblDrivePic As System.Windows.Forms.ToolStripLabel
    Friend WithEvents mnuFileFilter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddFiles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRecorderSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRecorderInfo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportDrive As System.Windows.Forms.MenuItem
    Friend WithEvents m_VistaMenu As CDBurnerXP.Controls.VistaMenu
    Friend WithEvents mnuTileHorizontal As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents mnuTileVertical As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents olvTracks As CDBurnerXP.Controls.ManagedAudioListView
    Friend WithEvents m_AudioLayoutManager As CDBurnerXP.Controls.AudioLayoutManager
    Friend WithEvents cmnuTracksPaste As System.Windows.Forms.MenuItem
    Friend WithEvents tbLblCopies As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbNumCopies As CDBurnerXP.Controls.NumericUpDownToolstrip
    Friend WithEvents mnuCDText As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuProperties As System.Windows.Forms.MenuItem
    Friend WithEvents cmuSizebar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuSizebarRefreshDisc As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSizebarForceDiscType As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Auto-detect and the CD sizes are RadioMenuItem controls, while the refresh item and the
    ''' force-disc-type parent are plain MenuItem controls.
    ''' </summary>
    Friend WithEvents cmnuSizebarAutoDetect As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD21 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD63 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD74 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD80 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD90 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuTracksSep4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCueSheet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAudioDisc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlaylist As System.Windows.Forms.MenuItem
    Friend WithEvents sepDiscSizes As System.Windows.Forms.MenuItem
    Friend WithEvents tsUpdatingDisc As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents mnuInvertSelection As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddFolder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRandomizeTracks As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSep3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIdentifyOnline As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIdentifyAudioTracksOnline As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Shared, so a single reference is held for the whole application and is not tied to any one
    ''' form instance.
    ''' </summary>
    Public Shared AudioInstance As frmAudioCompilation

    'Window handles to use as owner for windows
    Dim m_MsgBoxOwner As Form

    Private m_FileReport As FileAddErrorsDialog

    Private mDevice As RocketDivision.StarBurnX.Drive
    Private mAudioImage As AudioBurner

    ''' <summary>
    ''' Like the other Boolean fields here, this starts as False until code assigns it.
    ''' </summary>
    Private m_NoAudioDevice As Boolean
    Private m_AudioPlayer As frmAudioPlayer

    Private m_ForceMedia As Single

    ''' <summary>
    ''' WithEvents lets handlers bind to the main toolbar's events through Handles clauses.
    ''' </summary>
    Friend WithEvents m_MainToolbar As MainToolStrip

    Private m_ExitApplicationAfterClose As Boolean

End Class
