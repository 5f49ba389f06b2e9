' Extends the shared border-and-text appearance with one fill color, which the constructor sets to
' a fixed ARGB value. ToString keeps the inherited summary of masked text and border width.
Imports System.ComponentModel
Imports DevExpress.Utils.Serializing
Imports RensaBex

Namespace Base
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceRest
	Inherits AppearanceRoZu

	Private _BackColor As Color

	Public Sub New()
		BackColor = System.Drawing.Color.FromArgb(-7482)
	End Sub

	<Description("Farbe"),
	DevExpress.Utils.Serializing.XtraSerializableProperty()>
	Public Property BackColor As Color
		Get
			Return _BackColor
		End Get
		Set(value As Color)
			SetValue(_BackColor, value, "BackColor")
		End Set
	End Property

	Public Overrides Function ToString() As String
		Return MyBase.ToString()
	End Function

End Class
End Namespace
