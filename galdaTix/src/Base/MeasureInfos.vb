' Keeps the settings for dimensioning a pattern: the minimum length worth dimensioning, line ends,
' text placement, font and the spacing of the auxiliary lines, all persisted through DevExpress
' XtraSerializable. Show_Details and Show_Total use ToolStripStatusLabelBorderSides as a flag set
' naming which sides get dimension lines, and Init_Visible sets both at once. Get_Laenge_Total
' turns those flags and the spacing values into the space in mm that the dimensioning needs on one
' side.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils.Serializing
Imports galdaTix.CO
Imports galdaTix.Base

Namespace Base
	<Serializable>
	<TypeConverter(GetType(ExpandableObjectConverter))>
	Public Class MeasureInfos
		Inherits PropertyChangedBaseDraw

		<Description("kleinere Längen auf dem Papier werden nicht bemasst (in mm)")>
		<DefaultValue(3.0F)>
		<XtraSerializableProperty>
		Public Property MinValue_to_Measure_At_Paper As Single

		<Description("Linienlänge (bei Typ=Positionen) in mm")>
		<DefaultValue(2.0F)>
		<XtraSerializableProperty>
		Public Property MeasurePosition_LineLength As Single

		<Description("Ende der Bemassungslinien")>
		<DefaultValue(EN.MeasurelineEndTyp.LITTLE_PFEIL)>
		<XtraSerializableProperty>
		Public Property MeasurelineEndTyp As EN.MeasurelineEndTyp

		<Description("Ende der Bemassungslinien")>
		<DefaultValue(EN.MeasureTextPosition.OFFSET_TOP)>
		<XtraSerializableProperty>
		Public Property MeasureTextPosition As EN.MeasureTextPosition

		<Description("Größe der Pfeile der Bemassungslinienenden in mm (Height ist die parallel zur Bemassungslinie)")>
		<XtraSerializableProperty>
		Public Property ArrorSize As New SizeF(2.0F, 2.0F)

		<Description("Farbe")>
		<XtraSerializableProperty>
		Public Property Helpline_Color As Color = System.Drawing.Color.FromArgb(255, 45, 45, 45)

		<Description("Abstand der ersten Hilfslinie vom Packmuster in mm")>
		<DefaultValue(0.7F)>
		<XtraSerializableProperty>
		Public Property Helpline1_Offset As Single

		<Description("Länge der ersten Hilfslinien ohne Überstand in mm")>
		<DefaultValue(7.0F)>
		<XtraSerializableProperty>
		Public Property Helpline_Length1 As Single

		<Description("Abstand der folgenden Hilfslinie zur vorherigen Hilfslinie in mm")>
		<DefaultValue(4.0F)>
		<XtraSerializableProperty>
		Public Property Helplines_Differenz As Single

		<Description("Überstand der letzten Hilfslinie in mm")>
		<DefaultValue(1.0F)>
		<XtraSerializableProperty>
		Public Property LastHelpline_Over As Single


		''' <summary>
		''' Flag set of the sides that get an overall dimension; None (0) means no side.
		''' </summary>
		<Description("bemassen der Gesamtlänge/Breite des Packmusters")>
		<DefaultValue(0)>
		<XtraSerializableProperty>
		Public Property Show_Total As ToolStripStatusLabelBorderSides

		<Description("bemassen der am Rand anliegenden Zuschnitte des Packmusters")>
		<DefaultValue(0)>
		<XtraSerializableProperty>
		Public Property Show_Details As ToolStripStatusLabelBorderSides

		<Description("Länge der kreuzenden Linien am Ende der Hilfslinie in mm")>
		<DefaultValue(3.0F)>
		<XtraSerializableProperty>
		Public Property HelpCrossLine_End_Length As Single

		<Description("Winkel der kreuzenden Linien am Ende der Hilfslinie in Grad")>
		<DefaultValue(20.0F)>
		<XtraSerializableProperty>
		Public Property HelpCrossLine_End_Angle As Single


		<Description("die Eigenschaften der Schriftart")>
		<XtraSerializableProperty>
		Public Property Font As New OptiFont()

		''' <summary>
		''' Dimension text starts at 8.5 points; the other font values are left as OptiFont creates
		''' them.
		''' </summary>
		Sub New()
			Font.Text_Start_Hoehe_Points = 8.5
		End Sub

		Sub Init_Visible(Detail As ToolStripStatusLabelBorderSides, Total As ToolStripStatusLabelBorderSides)
			Show_Details = Detail
			Show_Total = Total
		End Sub

		''' <summary>
		''' True only when both a detail side and a total side are set; if either flag set is None
		''' the result is False.
		''' </summary>
		Friend Function Get_Hat_Bemasseng() As Boolean
			If Show_Details <> ToolStripStatusLabelBorderSides.None Then
				If Show_Total <> ToolStripStatusLabelBorderSides.None Then
					Return True
				End If
			End If

			Return False
		End Function

		''' <summary>
		''' Each flag set that contains every flag of Seite adds one line, so a Seite of None passes
		''' both tests.
		''' </summary>
		Friend Function Get_Laenge_Total(Seite As ToolStripStatusLabelBorderSides, MeasureTyp As EN.MeasureTyp) As Single
			Dim Anzahl_Linien As Integer = 0
			If (Me.Show_Details And Seite) = Seite Then Anzahl_Linien = Anzahl_Linien + 1
			If (Me.Show_Total And Seite) = Seite Then Anzahl_Linien = Anzahl_Linien + 1

			' Position-type dimensioning counts at most one line per side, so two matches count as
			' one.
			If MeasureTyp = EN.MeasureTyp.Positions Then
				If Anzahl_Linien > 1 Then Anzahl_Linien = 1
			End If

			Dim L As Single = 0
			If Anzahl_Linien > 0 Then
				'erste HilfsLinie
				L = L + Me.Helpline_Length1

				'2. bis letzte Hilfslinie
				If Anzahl_Linien > 1 Then
					L = L + Me.Helplines_Differenz
				End If
			End If
			' Worked example with the DefaultValue figures and both flag sets on the side: 7 + 4 +
			' 1 + 0.7 = 12.7 mm. With MeasureTyp Positions the count drops to 1, giving 7 + 1 +
			' 0.7 = 8.7 mm. With no match the result stays 0.
			If L > 0 Then L = L + Me.LastHelpline_Over + Me.Helpline1_Offset
			Return L
		End Function


		Public Overrides Function ToString() As String
			Return ""
		End Function

	End Class
End Namespace
