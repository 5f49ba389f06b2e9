' Holds one shared Boolean switch for the whole process, False by default.
Namespace Xpo
Public Class GlobalSettings

    Public Shared Property CreateDataBaseAccessEventHelperForEveryNewSession As Boolean = False

End Class
End Namespace
