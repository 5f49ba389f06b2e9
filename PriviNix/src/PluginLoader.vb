Imports System.IO
Imports System.Reflection
Imports DorraLor
Imports DorraLor.Plugin.Interfaces

''' <summary>
''' Finds the plug-ins in the assemblies beside the exe and runs each once with the main window.
''' </summary>
Public Module PluginLoader

    Public Function RunPlugins(MainForm As Form, Folder As String) As List(Of IPlugin)
        Dim Assemblies As New List(Of Assembly)
        For Each File In Directory.GetFiles(Folder, "*.dll")
            Try
                Assemblies.Add(Assembly.Load(AssemblyName.GetAssemblyName(File)))
            Catch ex As BadImageFormatException
                ' Not a .NET assembly.
            End Try
        Next
        Dim Plugins As New List(Of IPlugin)
        For Each PluginType In FktAssembly.GetAllSubTypesOf(Of IPlugin)(Assemblies)
            Dim Plugin = CType(Activator.CreateInstance(PluginType), IPlugin)
            Plugin.MainForm = MainForm
            Plugin.Run()
            Plugins.Add(Plugin)
        Next
        Return Plugins
    End Function

End Module
