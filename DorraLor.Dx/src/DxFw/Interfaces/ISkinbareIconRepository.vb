Imports DevExpress.Utils.Svg

Namespace DxFw.Interfaces
    ''' <summary>The skinnable icons of the framework (DxFw.Skins.Icons).</summary>
    Public Interface ISkinbareIconRepository
        ''' <summary>
        ''' Each property is get-only and typed SvgImage, so implementers supply every icon and
        ''' callers can only read them, never swap one in through this interface.
        ''' </summary>
        ReadOnly Property Audit As SvgImage
        ReadOnly Property Archive As SvgImage
        ReadOnly Property Debug As SvgImage
        ReadOnly Property User As SvgImage
        ReadOnly Property Password As SvgImage
        ReadOnly Property Phone As SvgImage
        ReadOnly Property Email As SvgImage
        ReadOnly Property Send As SvgImage
        ReadOnly Property Receive As SvgImage
        ''' <summary>
        ''' A property named New would need brackets, because New is a Visual Basic keyword.
        ''' </summary>
        ReadOnly Property New1 As SvgImage
        ReadOnly Property DuplicateItem As SvgImage
        ReadOnly Property Delete As SvgImage
        ReadOnly Property Edit As SvgImage
        ReadOnly Property AddItem As SvgImage
        ReadOnly Property RibbonType As SvgImage
        ReadOnly Property UseRts As SvgImage
    End Interface
End Namespace
