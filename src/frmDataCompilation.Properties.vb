' Exposes the form's close behaviour and two auto-implemented settings, and declares the drive,
' file, folder and toolbar controls WithEvents so their events can be handled with Handles
' clauses.
Imports CDBurnerXP.Controls

Partial Public Class frmDataCompilation

    Inherits CDBurnerXP.Forms.BaseForm

    ''' <summary>
    ''' Read-only override that returns m_ExitApplicationAfterClose, so it changes only where that
    ''' field is assigned.
    ''' </summary>
    Public Overrides ReadOnly Property ExitApplicationAfterClose() As Boolean

        Get

            Return m_ExitApplicationAfterClose

        End Get

    End Property

    Public Property MsgBoxOwner() As Form

    Public Property UpdateCompilationAfterLoad() As Boolean

#Region "Declarations and Properties"

    Private WithEvents driveSelect As CDBurnerXP.Controls.RtlShComboBox
    Private WithEvents filSelect As CDBurnerXP.Controls.FileView
    Private WithEvents dirSelect As RtlFolderView
    Private WithEvents m_MainToolbar As MainToolStrip
#End Region

End Class
