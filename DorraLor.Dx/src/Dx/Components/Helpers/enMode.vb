' Names three modes: open, save and folder selection.
Namespace Dx.Components.Helpers
Public Enum enMode
    Open
    [Save]
    Folder
End Enum
End Namespace
