Namespace My

    ''' <summary>
    ''' The settings the main window reads. They are the same values as CDBurnerXP.ApplicationSettings,
    ''' which the options dialog and the toolbars write, so both see one store.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Saves the one shared store, so it also writes any values the options dialog or the
        ''' toolbars changed.
        ''' </summary>
        Public Overrides Sub Save()
            CDBurnerXP.ApplicationSettings.Save()
        End Sub

        ''' <summary>
        ''' Each property here only forwards to ApplicationSettings and keeps no copy, so a value
        ''' written elsewhere is seen on the next read without reloading.
        ''' </summary>
        Public Property AppLanguage() As String
            Get
                Return CDBurnerXP.ApplicationSettings.AppLanguage
            End Get
            Set(ByVal value As String)
                CDBurnerXP.ApplicationSettings.AppLanguage = value
            End Set
        End Property

        Public Property OnlyUseSingleUnit() As Boolean
            Get
                Return CDBurnerXP.ApplicationSettings.OnlyUseSingleUnit
            End Get
            Set(ByVal value As Boolean)
                CDBurnerXP.ApplicationSettings.OnlyUseSingleUnit = value
            End Set
        End Property

        Public Property DataCacheFilesAutomatically() As Boolean
            Get
                Return CDBurnerXP.ApplicationSettings.DataCacheFilesAutomatically
            End Get
            Set(ByVal value As Boolean)
                CDBurnerXP.ApplicationSettings.DataCacheFilesAutomatically = value
            End Set
        End Property

        ''' <summary>The toolbar style under the main window's names; the values of both enums match.</summary>
        Public Property ToolbarDisplayStyle() As CDBurnerXP.My.ToolbarDisplayStyles
            Get
                ' CType keeps the number, so TEXT_AND_IMAGE (1) becomes IconAndDescription (1);
                ' this holds only while both enums keep the same values, and a number outside 0 to
                ' 2 passes through unchanged.
                Return CType(CDBurnerXP.ApplicationSettings.ToolbarDisplayStyle, CDBurnerXP.My.ToolbarDisplayStyles)
            End Get
            Set(ByVal value As CDBurnerXP.My.ToolbarDisplayStyles)
                ' The same numeric cast in the other direction: DescriptionOnly (2) is stored as
                ' TEXT (2).
                CDBurnerXP.ApplicationSettings.ToolbarDisplayStyle = CType(value, CDBurnerXP.TOOLSTRIP_STYLE)
            End Set
        End Property

        Public Property MainWindowOpenMaximized() As Boolean
            Get
                Return CDBurnerXP.ApplicationSettings.MainWindowOpenMaximized
            End Get
            Set(ByVal value As Boolean)
                CDBurnerXP.ApplicationSettings.MainWindowOpenMaximized = value
            End Set
        End Property

        ''' <summary>
        ''' Point is a structure, so the getter hands out a copy; changing its X or Y changes
        ''' nothing stored, and a new position must be assigned as a whole.
        ''' </summary>
        Public Property MainWindowLocation() As Point
            Get
                Return CDBurnerXP.ApplicationSettings.MainWindowLocation
            End Get
            Set(ByVal value As Point)
                CDBurnerXP.ApplicationSettings.MainWindowLocation = value
            End Set
        End Property

        ''' <summary>
        ''' Like MainWindowLocation, a changed size must be assigned as a whole Size, since the
        ''' getter returns a copy.
        ''' </summary>
        Public Property MainWindowSize() As Size
            Get
                Return CDBurnerXP.ApplicationSettings.MainWindowSize
            End Get
            Set(ByVal value As Size)
                CDBurnerXP.ApplicationSettings.MainWindowSize = value
            End Set
        End Property

        ''' <summary>
        ''' This is ApplicationSettings.AutoUpdate, not AllowOnlineUpdate, which
        ''' Net.AutoUpdate.IsOnlineUpdateAllowed reads once when that class is first used.
        ''' </summary>
        Public Property AutoUpdate() As Boolean
            Get
                Return CDBurnerXP.ApplicationSettings.AutoUpdate
            End Get
            Set(ByVal value As Boolean)
                CDBurnerXP.ApplicationSettings.AutoUpdate = value
            End Set
        End Property

        Public Property StartLastUsedProjectType() As Boolean
            Get
                Return CDBurnerXP.ApplicationSettings.StartLastUsedProjectType
            End Get
            Set(ByVal value As Boolean)
                CDBurnerXP.ApplicationSettings.StartLastUsedProjectType = value
            End Set
        End Property

        ''' <summary>
        ''' The number is passed through as ApplicationSettings holds it, with no check of its range
        ''' here.
        ''' </summary>
        Public Property LastUsedProjectType() As Integer
            Get
                Return CDBurnerXP.ApplicationSettings.LastUsedProjectType
            End Get
            Set(ByVal value As Integer)
                CDBurnerXP.ApplicationSettings.LastUsedProjectType = value
            End Set
        End Property

        Public Property ExitToNotify() As Boolean
            Get
                Return CDBurnerXP.ApplicationSettings.ExitToNotify
            End Get
            Set(ByVal value As Boolean)
                CDBurnerXP.ApplicationSettings.ExitToNotify = value
            End Set
        End Property

        ''' <summary>
        ''' The Short is handed on unchanged, so its type must match
        ''' ApplicationSettings.DataQuickEraseOption.
        ''' </summary>
        Public Property DataQuickEraseOption() As Short
            Get
                Return CDBurnerXP.ApplicationSettings.DataQuickEraseOption
            End Get
            Set(ByVal value As Short)
                CDBurnerXP.ApplicationSettings.DataQuickEraseOption = value
            End Set
        End Property

        Public Property DataEraseEject() As Boolean
            Get
                Return CDBurnerXP.ApplicationSettings.DataEraseEject
            End Get
            Set(ByVal value As Boolean)
                CDBurnerXP.ApplicationSettings.DataEraseEject = value
            End Set
        End Property

    End Class

End Namespace
