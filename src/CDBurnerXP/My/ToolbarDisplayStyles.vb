Namespace My

    ''' <summary>The main window's names for the toolbar styles; the values match TOOLSTRIP_STYLE.</summary>
    Public Enum ToolbarDisplayStyles
        IconOnly = 0
        IconAndDescription = 1
        DescriptionOnly = 2
    End Enum

End Namespace
