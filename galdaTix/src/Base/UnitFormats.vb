' Holds the number format strings used to show lengths, areas, gain, and metre-based lengths and
' areas, each picked in the property grid through ConverterNumberFormats.
' GetUserZahlenFormatForEnum maps a TypFormatEnum to the matching string, and Clone gives a
' field-by-field copy.
Imports System.ComponentModel
Imports DevExpress.Utils.Serializing
Imports DorraLor.TypeConverter
Imports RensaBex
Imports galdaTix.Base

Namespace Base
	<Serializable>
	<TypeConverter(GetType(ExpandableObjectConverter))>
	Public Class UnitFormats
		Inherits PropertyChangedBaseDraw

		<Description("Anzeigeformat für Längen")>
		<DefaultValue("n0")>
		<TypeConverter(GetType(ConverterNumberFormats))>
		Public Property FormatUnitLength As String

		<Description("Anzeigeformat für Flächen")>
		<DefaultValue("n0")>
		<TypeConverter(GetType(ConverterNumberFormats))>
		Public Property FormatUnitArea As String

		<Description("Anzeigeformat für Ausbeute")>
		<DefaultValue("n1")>
		<TypeConverter(GetType(ConverterNumberFormats))>
		Public Property FormatUnitGain As String

		<Description("Anzeigeformat für Flächen in Metern")>
		<DefaultValue("n3")>
		<TypeConverter(GetType(ConverterNumberFormats))>
		Public Property FormatUnitAreaQMeter As String

		<Description("Anzeigeformat für Längen in Meter")>
		<DefaultValue("n3")>
		<TypeConverter(GetType(ConverterNumberFormats))>
		Public Property FormatUnitLengthMeter As String


		''' <summary>
		''' Only number_g3, g4, g5, g8 and g9 have a format; any other value returns an empty
		''' string.
		''' </summary>
		Public Function GetUserZahlenFormatForEnum(TypZahlenFormat As TypFormatEnum) As String
			Select Case TypZahlenFormat
				Case TypFormatEnum.number_g3
					Return FormatUnitLength
				Case TypFormatEnum.number_g4
					Return FormatUnitArea
				Case TypFormatEnum.number_g5
					Return FormatUnitGain

				Case TypFormatEnum.number_g8
					Return FormatUnitLengthMeter
				Case TypFormatEnum.number_g9
					Return FormatUnitAreaQMeter
				Case Else
					Return ""
			End Select
		End Function

		Public Overrides Function ToString() As String
			Return ""
		End Function

		Public Shadows Function Clone() As Base.UnitFormats
			' MemberwiseClone copies the fields, so the clone starts with the same format strings;
			' setting a format on the clone replaces only the clone's auto-property field.
			Return MyBase.MemberwiseClone
		End Function

	End Class
End Namespace
