''' <summary>How the toolbars show their buttons. The values match My.ToolbarDisplayStyles.</summary>
Public Enum TOOLSTRIP_STYLE
    IMAGE = 0
    TEXT_AND_IMAGE = 1
    TEXT = 2
End Enum
