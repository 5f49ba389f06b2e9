Namespace Dx.Forms
    ''' <summary>
    ''' How a form's layout is filled. NichtsFüllen (0) stands for the plain key mode of the layout
    ''' provider (ModeKeyRealEnum.Key), as the designer's cast uses it.
    ''' </summary>
    Public Enum EnumFüllen
        NichtsFüllen
    End Enum
End Namespace
