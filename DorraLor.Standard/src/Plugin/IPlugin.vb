Namespace Plugin.Interfaces

    ''' <summary>
    ''' A plug-in that the host program finds beside its exe and runs once at start.
    ''' </summary>
    Public Interface IPlugin

        ''' <summary>
        ''' The host's main window, set before Run.
        ''' </summary>
        Property MainForm As Object

        Sub Run()

    End Interface

End Namespace
