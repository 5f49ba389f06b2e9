Namespace Attributes

    ''' <summary>
    ''' Which standard a CanStandard property takes: the plain standard or a special value (KW1).
    ''' </summary>
    Public Enum StandardValueEnum
        Standard
        KW1
    End Enum

End Namespace
