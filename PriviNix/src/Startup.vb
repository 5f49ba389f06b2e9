''' <summary>
''' What the parts need before the first window opens.
''' </summary>
Public Module Startup

    Public Sub Init(Database As ProgramDatabase)
        DorraLor.AutoLayoutProvider.GlobalSettings.DatabaseHelper = New UserLayoutStore(Database)
        DorraLor.Reports.GlobalEventHandlers.Init()
        AddHandler DorraLor.Xpo.GlobalEvents.NeedSessionForType, Sub(s, e) e.Session = Database.Session
    End Sub

End Module
