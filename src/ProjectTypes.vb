''' <summary>The choices of the project menu (frmSelectProject).</summary>
Public Enum ProjectTypes
    None
    Data
    Audio
    BurnIso
    CopyDisc
    CopyAudioDisc
    ConvertIso
    EraseDisc
    [Exit]
End Enum
