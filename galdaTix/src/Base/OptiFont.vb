' Describes a font by name, bold and italic flags and point sizes. Get_Font turns it into a
' System.Drawing.Font on request, combining the flags through Get_FontStyle.
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.Utils.Serializing
Imports galdaTix.Base

Namespace Base
	<Serializable>
	<TypeConverter(GetType(ExpandableObjectConverter))>
	Public Class OptiFont
		Inherits PropertyChangedBaseDraw

		<Description("Name der Schriftart")>
		<DefaultValue("Arial")>
		<XtraSerializableProperty>
		Public Property Name As String

		<Description("Schriftart ist fett")>
		<DefaultValue(False)>
		<XtraSerializableProperty>
		Public Property Bold As Boolean

		<Description("Schriftart ist kursiv")>
		<DefaultValue(False)>
		<XtraSerializableProperty>
		Public Property Italic As Boolean

		<Description("alle Texte --> Mindestschriftgrösse (Points)")>
		<DefaultValue(6.0F)>
		<XtraSerializableProperty>
		Public Property Text_Mindest_Hoehe_Points As Single

		<Description("alle Texte --> Startschriftgrösse (Points)")>
		<DefaultValue(9.0F)>
		<XtraSerializableProperty>
		Public Property Text_Start_Hoehe_Points As Single


		''' <summary>
		''' A height of 0, including the omitted argument, falls back to Text_Start_Hoehe_Points;
		''' the size is always in points.
		''' </summary>
		Friend Function Get_Font(Optional Hoehe As Single = 0) As Font
			If Hoehe = 0 Then Hoehe = Text_Start_Hoehe_Points
			Return New Font(Name, Hoehe, Get_FontStyle, GraphicsUnit.Point)
		End Function

		Private Function Get_FontStyle() As FontStyle
			' Starts from Regular and ORs in each set flag, so Bold and Italic both set give Bold
			' Or Italic.
			Dim style As FontStyle = FontStyle.Regular
			If Bold Then style = style Or FontStyle.Bold
			If Italic Then style = style Or FontStyle.Italic
			Return style
		End Function

		Public Overrides Function ToString() As String
			Return ""
		End Function

	End Class
End Namespace
