' Describes one replaceable variable: its key, description, value and format type, plus reflection
' data about its source. Init fills key, type and description. Init_Standard_Format or Init_Format
' then picks a format string and display factor from Appearances. DO_Replace_Text hands the
' replacement itself to mTools.
Imports System.ComponentModel

Imports RensaBex
Imports galdaTix.Intern.Args
Imports galdaTix.Intern.Tools
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection

Namespace Base.Replace
	<Serializable>
	Public Class ErsetzValue
		<Display(Name:="Key")>
		Public Property Key As String
		<Display(Name:="Beschreibung")>
		Public Property Description As String

		Public Value As String
		Public VarTyp As TypFormatEnum
		Public VarInfoAttribute As rensaBex.Attributes.VarInfoAttribute
		Public PropertyInfo As PropertyInfo

		''' <summary>
		''' These start as "" and 1 and keep those values for any VarTyp the format methods do not
		''' handle.
		''' </summary>
		Friend FMT_Standard As String = ""
		Friend Faktor As Double = 1

		Friend Sub Init_Standard_Format(Appearances As Appearances)
			' Lengths and areas take both a format and a display factor; number_g5 takes only a
			' format and keeps the current factor.
			Select Case VarTyp
				Case TypFormatEnum.number_g3
					FMT_Standard = Appearances.UnitFormats.FormatUnitLength
					Faktor = Appearances.Anzeige_FaktorLaengen
				Case TypFormatEnum.number_g5
					FMT_Standard = Appearances.UnitFormats.FormatUnitGain
				Case TypFormatEnum.number_g4
					FMT_Standard = Appearances.UnitFormats.FormatUnitArea
					Faktor = Appearances.Anzeige_FaktorFlaechen
			End Select
		End Sub

		Friend Sub Init_Format(Appearances As Appearances)
			Select Case VarTyp
				Case TypFormatEnum.number_g3
					FMT_Standard = Appearances.UnitFormats.FormatUnitLength
					Faktor = Appearances.Anzeige_FaktorLaengen
				Case TypFormatEnum.number_g5
					FMT_Standard = Appearances.UnitFormats.FormatUnitGain
				Case TypFormatEnum.number_g4
					FMT_Standard = Appearances.UnitFormats.FormatUnitArea
					Faktor = Appearances.Anzeige_FaktorFlaechen
			End Select
		End Sub

		Friend Sub Init(Key As String, VarTyp As TypFormatEnum, Description As String)
			Me.Key = Key
			Me.VarTyp = VarTyp
			Me.Description = Description
		End Sub

		Public Function Get_Text() As String
			' Example: Key "L", VarTyp number_g3 and Description "Breite" give "L (number_g3) -
			' Breite"; with an empty description the result is only "L (number_g3)".
			Dim Text As String = Me.Key & " (" & Me.VarTyp.ToString()
			Text = Text & ")"

			If Me.Description <> "" Then Text = Text & " - " & Me.Description

			Return Text
		End Function

		Friend Sub DO_Replace_Text(Args_ReplaceText As CArgs_ReplaceText, OB_mit_Values As Object)
			Call mTools.DO_Replace_Text(Args_ReplaceText, Me, OB_mit_Values)
		End Sub

		Public Overrides Function ToString() As String
			Return Key
		End Function

	End Class

End Namespace
