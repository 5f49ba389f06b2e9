' Describes a text to draw: a masked text whose bracketed variables get replaced, and an
' alternative text for when the first does not fit. It also holds font, alignment and colour. Init
' sets all of them at once, and ToString shows the masked text in property grids.
Imports System.Drawing
Imports System.ComponentModel
Imports DevExpress.Utils.Serializing

Namespace Base
	<Serializable>
	<TypeConverter(GetType(ExpandableObjectConverter))>
	Public Class OptiText
		Inherits PropertyChangedBaseDraw

		<Description("die Eigenschaften der Schriftart")>
		<DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
		<XtraSerializableProperty>
		Public Property Font As New OptiFont

		<Description("der Text, in dem zu ersetzende Variablen in eckigen Klammern ersetzt werden mit dem Wert der Variable")>
		<DefaultValue("")>
		<Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))>
		<XtraSerializableProperty>
		Public Property Text_Masked As String

		<Description("wird verwendet wenn 'Text_Masked' nicht in vorhandene Größe passt")>
		<DefaultValue("")>
		<Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))>
		<XtraSerializableProperty>
		Public Property Text_Masked_Altenative As String

		<Description("Textausrichtung horizontal und vertikal")>
		<DefaultValue(ContentAlignment.MiddleCenter)>
		<XtraSerializableProperty>
		Public Property Alignment As ContentAlignment

		<Description("Farbe")>
		<XtraSerializableProperty>
		Public Property Color As Color = Color.Black

		Public Sub Init(Text_Masked As String, Text_Masked_Altenative As String, Font As OptiFont, Alignment As ContentAlignment, Color As Color)
			Me.Text_Masked = Text_Masked
			Me.Text_Masked_Altenative = Text_Masked_Altenative
			' The OptiFont is stored by reference, not copied, so later changes to the passed
			' object also change this text's font.
			Me.Font = Font
			Me.Alignment = Alignment
			Me.Color = Color
		End Sub

		Public Overrides Function ToString() As String
			Return Text_Masked
		End Function

	End Class
End Namespace
