Imports Xunit

Public Class StartTests

    ''' <summary>
    ''' A plug-in as a user would drop one beside the exe.
    ''' </summary>
    Public Class CountingPlugin
        Inherits CutOpti2dPluginBase.PluginBase
        Public Shared RunWith As Object
        Public Overrides ReadOnly Property Name As String = "Zähler"
        Public Overrides ReadOnly Property Description As String = "zählt die Starts"
        Public Overrides Sub Run()
            RunWith = MainForm
        End Sub
    End Class

    <Fact>
    Public Sub PluginBesideTheExeRunsWithTheMainWindow()
        Dim Events As New List(Of String)
        AddHandler CutOpti2dPluginBase.PluginBase.Starting, Sub(s, e) Events.Add("Starting")
        AddHandler CutOpti2dPluginBase.PluginBase.Started, Sub(s, e) Events.Add("Started")
        Using Main As New PriviNix.MainForm
            Dim Plugins = PriviNix.PluginLoader.RunPlugins(Main, AppDomain.CurrentDomain.BaseDirectory)
            Assert.Single(Plugins.OfType(Of CountingPlugin))
            Assert.Same(Main, CountingPlugin.RunWith)
        End Using
        Assert.Equal({"Starting", "Started"}, Events)
    End Sub

End Class
