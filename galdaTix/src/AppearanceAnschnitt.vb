' Holds the fill and border colors for one appearance setting that a property grid can expand. The
' constructor gives both colors a fixed ARGB default, and each setter passes the field, the new
' value and the property name to SetValue.
Imports System.ComponentModel

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class AppearanceAnschnitt
	Inherits PropertyChangedBaseDraw

	Private _BackColor As Color
	Private _BorderColor As Color

	Public Sub New()
		Me.BackColor = System.Drawing.Color.FromArgb(-9767)
		Me.BorderColor = System.Drawing.Color.FromArgb(-8816263)
	End Sub

	<Description("Standard Füllfarbe"), DevExpress.Utils.Serializing.XtraSerializableProperty()>
	Public Property BackColor As Color
		Get
			Return _BackColor
		End Get
		Set(value As Color)
			SetValue(_BackColor, value, "BackColor")
		End Set
	End Property


	<Description("Standard Randfarbe"), DevExpress.Utils.Serializing.XtraSerializableProperty()>
	Public Property BorderColor As Color
		Get
			Return _BorderColor
		End Get
		Set(value As Color)
			SetValue(_BorderColor, value, "BorderColor")
		End Set
	End Property


	''' <summary>
	''' Returning an empty string leaves the collapsed row of this object without summary text.
	''' </summary>
	Public Overrides Function ToString() As String
		Return ""
	End Function

End Class
