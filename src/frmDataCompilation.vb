' Designer-side half of the data compilation form: it declares the controls the form owns as
' WithEvents fields and releases the component container when the form is disposed. The fields
' cover the main and context menus, a group of RadioMenuItem entries, two timers, layout open and
' save dialogs, a directory tree with a file list, and toolstrip items for the drive and the copy
' count. A shared field keeps one form instance reachable without a form reference, while the
' device and media fields hold per-form state.
Imports System.ComponentModel
Imports CsLib
Imports System.Windows.Forms.ControlPaint
Imports CDBurnerXP.Controls
Imports CDBurnerXP.Forms
Imports RocketDivision.StarBurnX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDataCompilation
    Inherits CDBurnerXP.Forms.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed cleanup runs only when disposing is True, which means Dispose was called
        ' explicitly rather than from the finalizer. The Nothing check covers a form whose
        ' container was never created, so disposing such a form does not throw a
        ' NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If, so BaseForm releases its own resources on both the
        ' explicit path and the finalizer path, and it runs after the child components have been
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Disposing this one container releases every component added to it in a single call, which is
    ''' why Dispose touches no other field directly.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents makes Handles clauses follow the field rather than the object: assigning a new
    ''' RadioMenuItem here detaches the handlers from the old object and attaches them to the new
    ''' one.
    ''' </summary>
    Friend WithEvents cmnuSizebarCD21 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD63 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD74 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD80 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarCD90 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarDVD5 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarDVD9 As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents tmrAutoImportWait As System.Windows.Forms.Timer
    Friend WithEvents m_SaveLayoutDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenLayoutDialog As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' The separator after Open in the File menu. Like every entry of the main menu it is a MenuItem
    ''' with the text "-", not a ToolStripSeparator.
    ''' </summary>
    Friend WithEvents mnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddFiles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewFolder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileFilter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The separator before Select all in the Edit menu. Like every entry of the main menu it is a
    ''' MenuItem with the text "-", not a ToolStripSeparator.
    ''' </summary>
    Friend WithEvents mnuEditSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSystem As System.Windows.Forms.MenuItem
    Friend WithEvents cboDrives As CDBurnerXP.Controls.DeviceSelectToolstip
    Friend WithEvents tbDriveSplit As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblDriveImage As System.Windows.Forms.ToolStripLabel
    Friend WithEvents mnuUpdateCompilation As System.Windows.Forms.MenuItem
    Friend WithEvents tvDirectories As CDBurnerXP.Controls.ManagedDirectoryTreeView
    Friend WithEvents lvFiles As CDBurnerXP.Controls.ManagedFileListView
    Friend WithEvents m_FileLayoutManager As CDBurnerXP.Controls.FileLayoutManager
    Friend WithEvents m_VistaMenu As CDBurnerXP.Controls.VistaMenu
    ''' <summary>
    ''' The context menus use the classic ContextMenu and MenuItem types, the same kind of item as
    ''' the main menu, so menu code works with a single item type throughout.
    ''' </summary>
    Friend WithEvents cmuCompilation As System.Windows.Forms.ContextMenu
    Friend WithEvents cmuiClear As System.Windows.Forms.MenuItem
    Friend WithEvents cmuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmuiRemove As System.Windows.Forms.MenuItem
    Friend WithEvents cmuiRename As System.Windows.Forms.MenuItem
    Friend WithEvents tmrQueue As System.Windows.Forms.Timer
    Friend WithEvents cmuSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmuiCreateDirectory As System.Windows.Forms.MenuItem
    Friend WithEvents cmuSep3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmuiSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents cmuiInvertSelection As System.Windows.Forms.MenuItem
    Friend WithEvents cmuiPaste As System.Windows.Forms.MenuItem
    Friend WithEvents cmuiUpdateCompilation As System.Windows.Forms.MenuItem
    Friend WithEvents cmuSizebar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmuiProperties As System.Windows.Forms.MenuItem
    Friend WithEvents cmuSep4 As System.Windows.Forms.MenuItem
    Friend WithEvents tbLblCopies As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbNumCopies As CDBurnerXP.Controls.NumericUpDownToolstrip
    Friend WithEvents cmnuSizebarHDDVDSingle As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarHDDVDDual As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarBDSingle As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents cmnuSizebarBDDual As CDBurnerXP.Forms.RadioMenuItem
    Friend WithEvents mnuDiscSpanning As System.Windows.Forms.MenuItem
    Friend WithEvents sepDiscSizes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddFolder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInvertSelection As System.Windows.Forms.MenuItem

#Region "Local variables"
    'Contains instance of an opened CD/DVD window
    Public Shared CDDVDInstance As frmDataCompilation

    'Indicates whether an imported session was added to the compilation.

    'Indicates which media is forced, or no forced media (-1)

    Private mDevice As Drive

    ''' <summary>
    ''' Private and per-instance, unlike the shared CDDVDInstance. It stays Nothing until assigned,
    ''' so code that reads it has to check for Nothing first.
    ''' </summary>
    Private m_CurrentMediaInfo As MediaInformation

#End Region

End Class
