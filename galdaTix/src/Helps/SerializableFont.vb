' Stores a font as four plain values (family name, unit, size and style) so it can be serialized,
' and rebuilds a Drawing.Font from them on demand. Font has no field of its own: reading it calls
' ToFont, and writing it calls FromFont, which sends each part through SetValue.
Imports System.ComponentModel
Imports DevExpress.Utils.Serializing
Imports System.Drawing
Imports System.Xml.Serialization

Namespace Helps
<Serializable, TypeConverter(GetType(ExpandableObjectConverter))>
Public Class SerializableFont : Inherits PropertyChangedBaseDraw

    Sub New()
        Me.Font = SystemFonts.DefaultFont
    End Sub
    Sub New(f As Drawing.Font)
        Me.Font = f
    End Sub
    ''' <summary>
    ''' Left out of XML serialization because the four parts carry the same data; each read
    ''' constructs a new Font, so two reads give two distinct objects.
    ''' </summary>
    <XmlIgnore>
    Public Property Font() As Drawing.Font
        Get
            Return ToFont()
        End Get
        Set(value As Drawing.Font)
            FromFont(value)
        End Set
    End Property

    Private _FontFamily As String
    <Description("Schriftname")>
    <XtraSerializableProperty>
    Public Property FontFamily() As String
        Get
            Return _FontFamily
        End Get
        Set(ByVal value As String)
            SetValue(_FontFamily, value, "FontFamily")
        End Set
    End Property

    Private _GraphicsUnit As GraphicsUnit
    <Description("Einheit der Size")>
    <XtraSerializableProperty, DefaultValue(GraphicsUnit.Point)>
    Public Property GraphicsUnit() As GraphicsUnit
        Get
            Return _GraphicsUnit
        End Get
        Set(ByVal value As GraphicsUnit)
            SetValue(_GraphicsUnit, value, "GraphicsUnit")
        End Set
    End Property

    Private _Size As Single
    <Description("Schriftgröße")>
    <XtraSerializableProperty, DefaultValue(8)>
    Public Property Size() As Single
        Get
            Return _Size
        End Get
        Set(ByVal value As Single)
            SetValue(_Size, value, "Size")
        End Set
    End Property

    Private _Style As FontStyle
    <Description("FontStyle")>
    <XtraSerializableProperty, DefaultValue(FontStyle.Regular)>
    Public Property Style() As FontStyle
        Get
            Return _Style
        End Get
        Set(ByVal value As FontStyle)
            SetValue(_Style, value, "Style")
        End Set
    End Property

    ''' <summary>
    ''' A Nothing argument fails at the first member access; the four parts are written one after
    ''' another.
    ''' </summary>
    Sub FromFont(f As Drawing.Font)
        FontFamily = f.FontFamily.Name
        GraphicsUnit = f.Unit
        Size = f.Size
        Style = f.Style
    End Sub
    ''' <summary>
    ''' Example: values family F, 10, Bold and Point rebuild a 10-point bold font of family F.
    ''' </summary>
    Function ToFont() As Drawing.Font
        Return New Drawing.Font(FontFamily, Size, Style, GraphicsUnit)
    End Function
End Class
End Namespace
