' Extends the shared border-and-text appearance with settings for a package header: its background
' color, its own border, and the gap in mm between the heading and the blank below it. The
' constructor gives the header border width 0 and a white background. ToString reuses the
' inherited summary of masked text and border width.
Imports System.ComponentModel
Imports DevExpress.Utils.Serializing
Imports RensaBex

Namespace Base
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearancePackage
	Inherits AppearanceRoZu

	Private _Abstand_Text_Package As Single
	Private _Header_BackColor As Color
	Private _Header_Border As OptiBorder

	Public Sub New()
		' Reading Header_Border creates an OptiBorder with the standard color and width 1. Setting
		' 0 here keeps that color but makes the header border start at width 0.
		Header_Border.Width_Px = 0
		Header_BackColor = System.Drawing.Color.White
	End Sub

	<Description("Abstand der Überschrift (unten) zum Rohling (oben) in mm"),
	DevExpress.Utils.Serializing.XtraSerializableProperty()>
	<DefaultValue(0.0F)>
	Public Property Abstand_Text_Package As Single
		Get
			Return _Abstand_Text_Package
		End Get
		Set(value As Single)
			SetValue(_Abstand_Text_Package, value, "Abstand_Text_Package")
		End Set
	End Property


	<Description("Hintergrundfarbe des Headers"),
	DevExpress.Utils.Serializing.XtraSerializableProperty()>
	Public Property Header_BackColor As Color
		Get
			Return _Header_BackColor
		End Get
		Set(value As Color)
			SetValue(_Header_BackColor, value, "Header_BackColor")
		End Set
	End Property

	<Description("Umrandung"),
	XtraSerializableProperty(),
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
	Public Property Header_Border As OptiBorder
		Get
			If _Header_Border Is Nothing Then _Header_Border = New OptiBorder
			Return _Header_Border
		End Get
		Set(value As OptiBorder)
			SetValue(_Header_Border, value, "Header_Border")
		End Set
	End Property


	Public Overrides Function ToString() As String
		Return MyBase.ToString()
	End Function

End Class
End Namespace
