Imports DevExpress.Utils.Svg

Namespace DxFw
    ''' <summary>Which set of embedded SVG icons an icon is taken from.</summary>
    Public Enum Icon
        Standard
        Dialog
    End Enum
End Namespace

Namespace DxFw.Utils
    Public Module mUtils
        ''' <summary>
        ''' Loads the embedded SVG "DorraLor.DxFw.Icons.[Dialog.]Name.svg" of this assembly.
        ''' </summary>
        Public Function GetSvgImageFromResource(Name As String, Optional Kind As Icon = Icon.Standard) As SvgImage
            Dim ResName = "DorraLor.DxFw.Icons." & If(Kind = Icon.Dialog, "Dialog.", "") & Name & ".svg"
            Using s = GetType(mUtils).Assembly.GetManifestResourceStream(ResName)
                If s Is Nothing Then Throw New ArgumentException($"SVG resource '{ResName}' not found.", NameOf(Name))
                Return SvgImage.FromStream(s)
            End Using
        End Function
    End Module
End Namespace
