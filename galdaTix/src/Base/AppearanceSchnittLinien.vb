' Defines how cut lines are drawn and labelled, plus the reusable border settings used across the
' appearance classes. AppearanceSchnittLinien combines these settings: a line color and pixel
' width, a text style, suffixes appended for horizontal or vertical cuts, the label's anchor point
' for each direction, and its distance in mm from the line end. OptiBorder pairs a pixel width
' with a color. Its constructor fills both with a standard value, so every new border starts at
' width 1, and the lazy border getters in the appearance classes rely on that.
Imports System.ComponentModel

Namespace Base
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceSchnittLinien
	Inherits PropertyChangedBaseDraw

	Private _Text As OptiText
	Private _LineColor As Color
	Private _LineWidth As Integer
	Private _Offset_to_LineEnd As Single
	Private _TextAppend_if_Hor As String
	Private _TextAppend_if_Ver As String
	Private _Alignment_Hor As ContentAlignment
	Private _Alignment_Ver As ContentAlignment

	Public Sub New()
		LineColor = System.Drawing.Color.Red
	End Sub

	<Description("Texteigenschaften"),
	  DevExpress.Utils.Serializing.XtraSerializableProperty(),
	  System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
	Public Property Text As OptiText
		Get
			' Created on first read, so ToString and callers can use Text without a null check.
			If _Text Is Nothing Then _Text = New OptiText
			Return _Text
		End Get
		Set(value As OptiText)
			SetValue(_Text, value, "Text")
		End Set
	End Property


	<Description("Randfarbe"),
	DevExpress.Utils.Serializing.XtraSerializableProperty()>
	Public Property LineColor As Color
		Get
			Return _LineColor
		End Get
		Set(value As Color)
			SetValue(_LineColor, value, "LineColor")
		End Set
	End Property

	<Description("Randlinienbreite in Pixel"),
		DevExpress.Utils.Serializing.XtraSerializableProperty(),
		DefaultValue(1)>
	Public Property LineWidth As Integer
		Get
			Return _LineWidth
		End Get
		Set(value As Integer)
			SetValue(_LineWidth, value, "LineWidth")
		End Set
	End Property


	<Description("Abstand vom Linienende in mm"),
		DevExpress.Utils.Serializing.XtraSerializableProperty(),
		DefaultValue(1.0F)>
	Public Property Offset_to_LineEnd As Single
		Get
			Return _Offset_to_LineEnd
		End Get
		Set(value As Single)
			SetValue(_Offset_to_LineEnd, value, "Offset_to_LineEnd")
		End Set
	End Property

	<Description("anzuhängender Text, wenn Schnitt horizontal ist"),
		DevExpress.Utils.Serializing.XtraSerializableProperty(),
		DefaultValue("h")>
	Public Property TextAppend_if_Hor As String
		Get
			Return _TextAppend_if_Hor
		End Get
		Set(value As String)
			SetValue(_TextAppend_if_Hor, value, "TextAppend_if_Hor")
		End Set
	End Property

	<Description("anzuhängender Text, wenn Schnitt vertikal ist"),
		DevExpress.Utils.Serializing.XtraSerializableProperty(),
		DefaultValue("v")>
	Public Property TextAppend_if_Ver As String
		Get
			Return _TextAppend_if_Ver
		End Get
		Set(value As String)
			SetValue(_TextAppend_if_Ver, value, "TextAppend_if_Ver")
		End Set
	End Property

	''' <summary>
	''' Chooses which of the ContentAlignment points of the text is placed on a horizontal cut. For
	''' example, BottomRight puts the text's lower right corner at the line.
	''' </summary>
	<Description("gibt an, welcher Punkt des Textes an horizontalen Schnitt kommt"),
		DevExpress.Utils.Serializing.XtraSerializableProperty(),
		DefaultValue(ContentAlignment.BottomRight)>
	Public Property Alignment_Hor As ContentAlignment
		Get
			Return _Alignment_Hor
		End Get
		Set(value As ContentAlignment)
			SetValue(_Alignment_Hor, value, "Alignment_Hor")
		End Set
	End Property

	<Description("gibt an, welcher Punkt des Textes an vertikalen Schnitt kommt"),
		DevExpress.Utils.Serializing.XtraSerializableProperty(),
		DefaultValue(ContentAlignment.BottomRight)>
	Public Property Alignment_Ver As ContentAlignment
		Get
			Return _Alignment_Ver
		End Get
		Set(value As ContentAlignment)
			SetValue(_Alignment_Ver, value, "Alignment_Ver")
		End Set
	End Property


	''' <summary>
	''' Sets both anchors in one call. Each assignment goes through its property setter, so each
	''' value is stored by SetValue under its own name.
	''' </summary>
	Public Sub Init_Align(LineHor As ContentAlignment, LineVer As ContentAlignment)
		Alignment_Hor = LineHor
		Alignment_Ver = LineVer
	End Sub


	Public Overrides Function ToString() As String
		Return Text.Text_Masked
	End Function

End Class

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
<Description("Rand")>
Public Class OptiBorder
	Inherits PropertyChangedBaseDraw

	Private _Width_Px As Integer
	Private _Color As Color

	''' <summary>
	''' Calls Init_Standard, so a new border always has the standard color and width 1. Code that
	''' wants no frame sets Width_Px to 0 afterwards, as the appearance constructors do.
	''' </summary>
	Public Sub New()
		Init_Standard()
	End Sub

	<Description("Randbreite in Pixel"),
	DevExpress.Utils.Serializing.XtraSerializableProperty(),
	DefaultValue(1)>
	Public Property Width_Px As Integer
		Get
			Return _Width_Px
		End Get
		Set(value As Integer)
			SetValue(_Width_Px, value, "Width_Px")
		End Set
	End Property

	<Description("Farbe"),
	DevExpress.Utils.Serializing.XtraSerializableProperty()>
	Public Property Color As Color
		Get
			Return _Color
		End Get
		Set(value As Color)
			SetValue(_Color, value, "Color")
		End Set
	End Property


	Public Sub Init_Standard()
		Init(System.Drawing.Color.FromArgb(-11842741), 1)
	End Sub

	''' <summary>
	''' Assigns through the properties rather than the fields, so both changes pass through
	''' SetValue. The color is set before the width.
	''' </summary>
	Public Sub Init(Color As Color, Width_Px As Integer)
		Me.Color = Color
		Me.Width_Px = Width_Px
	End Sub

	''' <summary>
	''' Shows only the width, e.g. "1", as the collapsed text of this expandable property.
	''' </summary>
	Public Overrides Function ToString() As String
		Return Width_Px.ToString()
	End Function
End Class
End Namespace
