' Property attribute collecting display and edit formatting: display format and null text, format
' and mask types, alignment, nullability with its error text, and text format. Each constructor
' overload fills one group of settings and leaves the rest at their declared defaults.
Imports DorraLor.En
Imports DorraLor.En.Dx
Imports DorraLor.Extensions

Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> Public Class FormatAttribute
    Inherits Attribute

    Public Property DisplayFormat As String = ""
    Public Property NullDisplayText As String = ""

    ' Für DisplayFormat wenn Leer() und FormatType="DateTime"
    Public Property FormatType As FormatType = FormatType.None


    Public Property EditMask As String = ""
    Public Property MaskType As En.Dx.MaskType = Dx.MaskType.None


    Public Property UseMaskAsDisplayFormat As Boolean = True
    Public Property ShowSpinEditButtonNumeric As Boolean = False

    ' Ausrichtung in Tabelle
    Public Property HorzAlignment As En.Dx.HorzAlignment = Dx.HorzAlignment.Default

    ' Nullbar und Not-Null-Fehlertext
    Public Property AllowNull As Boolean = True
    Public Property NotNullErrorText As String = ""

    Public Property TextFormat As En.TextFormatEnum = TextFormatEnum.Plain

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Sets only the display format and its type; the mask fields keep their empty and None
    ''' defaults.
    ''' </summary>
    Public Sub New(DisplayFormat As String, FormatType As En.Dx.FormatType)
        Me.FormatType = FormatType
        Me.DisplayFormat = DisplayFormat
    End Sub
    ''' <summary>
    ''' Configures the edit mask, whether the mask also serves as display format, and the column
    ''' alignment.
    ''' </summary>
    Public Sub New(EditMask As String, MaskType As Dx.MaskType, UseMaskAsDisplayFormat As Boolean, HorzAlignment As Dx.HorzAlignment)
        Me.EditMask = EditMask
        Me.MaskType = MaskType
        Me.UseMaskAsDisplayFormat = UseMaskAsDisplayFormat
        Me.HorzAlignment = HorzAlignment
    End Sub

    Public Overrides Function ToString() As String
        Return Me.DisplayFormat
    End Function
End Class
End Namespace
