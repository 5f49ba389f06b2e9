''' <summary>
''' The program's start: prepares what the parts need and shows the main window.
''' </summary>
Public Module Program

    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Dim Database As New ProgramDatabase(ProgramDatabase.DefaultFilename)
        Startup.Init(Database)
        Dim Main As New MainForm With {.Database = Database}
        PluginLoader.RunPlugins(Main, AppDomain.CurrentDomain.BaseDirectory)
        Application.Run(Main)
    End Sub

End Module
