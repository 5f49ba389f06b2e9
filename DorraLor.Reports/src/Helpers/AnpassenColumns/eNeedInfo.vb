' Event payload carrying total width and adjustment mode on request.
Namespace Helpers.AnpassenColumns
Public Class eNeedInfo

  Public Property ModeColumnAnpassen As ModeColumnAnpassen = ModeColumnAnpassen.RelativZuAktBreite
  Public Property GesamtBreite As Double = 0

End Class
End Namespace
