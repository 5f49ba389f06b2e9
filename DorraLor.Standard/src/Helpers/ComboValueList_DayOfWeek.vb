' Combo value list of weekday names, short or long, each paired with its DayOfWeek value.
Namespace Helpers
   Public Class ComboValueList_DayOfWeek
      Inherits ComboValueList

		Public Sub New(Kurz As Boolean, Optional ValueTyp As Type = Nothing)

			Dim EL As New EnumValueListT(Of DayOfWeek)
			For Each EV In EL
				Dim v As Object = EV.Value_Enum
				' When ValueTyp is given, the underlying value is converted to that type instead
				' of keeping the enum value.
				If ValueTyp IsNot Nothing Then
					v = Convert.ChangeType(EV.Value, ValueTyp)
				End If

				Me.Add_CV(FktDate.Hole_Name_WoTag(CType(EV.Value_Enum, DayOfWeek), Kurz), v)
			Next

		End Sub

	End Class
End Namespace
