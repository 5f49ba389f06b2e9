' Base appearance for drawn items that carry a border and a text. The border and text objects are
' created on first read, and ToString builds a short summary from them.
Imports System.ComponentModel
Imports DevExpress.Utils.Serializing

Namespace Base
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceRoZu
	Inherits PropertyChangedBaseDraw

	Private _Border As OptiBorder
	Private _Text As OptiText
	Private _TextDrehenMoeglich As Boolean

	Public Sub New()

	End Sub

	<Description("Umrandung"),
	DevExpress.Utils.Serializing.XtraSerializableProperty,
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
	Public Property Border As OptiBorder
		Get
			' If the property is set to Nothing, the next read replaces it with a default
			' OptiBorder of width 1.
			If _Border Is Nothing Then _Border = New OptiBorder
			Return _Border
		End Get
		Set(value As OptiBorder)
			SetValue(_Border, value, "Border")
		End Set
	End Property

	<Description("Texteigenschaften"),
	XtraSerializableProperty,
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
	Public Property Text As OptiText
		Get
			If _Text Is Nothing Then _Text = New OptiText
			Return _Text
		End Get
		Set(value As OptiText)
			SetValue(_Text, value, "Text")
		End Set
	End Property


	<Description("gibt an, ob der Text auch gedreht dargestellt werden kann"),
	XtraSerializableProperty,
	DefaultValue(True)>
	Public Property TextDrehenMoeglich As Boolean
		Get
			Return _TextDrehenMoeglich
		End Get
		Set(value As Boolean)
			SetValue(_TextDrehenMoeglich, value, "TextDrehenMoeglich")
		End Set
	End Property

	''' <summary>
	''' Reading Text and Border here creates them if they are missing. Example: masked text "A1"
	''' with border width 2 gives "A1 Rand=2", and with width 0 only "A1" is returned.
	''' </summary>
	Public Overrides Function ToString() As String
		Dim Res = Text.Text_Masked
		If Border.Width_Px > 0 Then Res += " Rand=" & Border.Width_Px
		Return Res
	End Function

End Class
End Namespace
