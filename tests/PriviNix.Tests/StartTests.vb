Imports System.IO
Imports Xunit

Public Class StartTests

    ''' <summary>
    ''' A plug-in as a user builds one (C#, against the dlls beside the exe): it writes the main window's title once the window shows, and closes it.
    ''' </summary>
    Private Const Plugin As String = "public class Probe : CutOpti2dPluginBase.PluginBase {
        public override string Name => ""Probe""; public override string Description => ""schreibt den Titel"";
        public override void Run() { var f = (System.Windows.Forms.Form)MainForm; f.Shown += (s, e) => { System.IO.File.WriteAllText(""shown.txt"", f.Text); f.Close(); }; } }"

    <Fact>
    Public Sub PluginBuiltAgainstTheProgramsOwnFilesRunsAtTheStartWithTheMainWindow()
        ' the program's build output (PriviNix/src/bin/…), copied, with the plug-in dropped beside the exe
        Dim Built = AppDomain.CurrentDomain.BaseDirectory.Replace(Path.Combine("tests", "PriviNix.Tests"), Path.Combine("PriviNix", "src"))
        ' The copy runs in its own folder, which later also serves as HOME and working directory.
        Dim Dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Dir)
        ' Only the top-level files are copied, because GetFiles does not recurse.
        For Each F In Directory.GetFiles(Built) : File.Copy(F, Path.Combine(Dir, Path.GetFileName(F))) : Next
        ' The plug-in is compiled against the copied dlls and written beside PriviNix.exe, where
        ' the test expects the program to pick it up.
        Dim Options As New CodeDom.Compiler.CompilerParameters({"System.dll", "System.Windows.Forms.dll", Path.Combine(Dir, "CutOpti2dPluginBase.dll"), Path.Combine(Dir, "DorraLor.Standard.dll")},
                                                               Path.Combine(Dir, "Probe.dll"))
        Dim Compiled = New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(Options, Plugin)
        Assert.False(Compiled.Errors.HasErrors, String.Join(vbLf, Compiled.Errors.Cast(Of CodeDom.Compiler.CompilerError)))
        ' UseShellExecute must be False to redirect stderr and to set environment variables.
        Dim Start As New ProcessStartInfo("mono", "PriviNix.exe") With {.WorkingDirectory = Dir, .UseShellExecute = False, .RedirectStandardError = True}
        ' Pointing HOME and XDG_CONFIG_HOME at Dir keeps the program's settings out of the real
        ' user profile. MONO_IOMAP=all lets Mono resolve paths case-insensitively.
        Start.EnvironmentVariables("HOME") = Dir : Start.EnvironmentVariables("XDG_CONFIG_HOME") = Dir : Start.EnvironmentVariables("MONO_IOMAP") = "all"
        ' The plug-in writes shown.txt by a relative path, which resolves against the working
        ' directory Dir.
        Dim Shown = Path.Combine(Dir, "shown.txt")
        Try
            Using Program = Process.Start(Start)
                ' Stderr is read asynchronously before waiting, so a full pipe cannot stall the
                ' child. Its text becomes the failure message.
                Dim Errors = Program.StandardError.ReadToEndAsync
                ' If the window never closes, the process is killed after 60 seconds.
                If Not Program.WaitForExit(60000) Then Program.Kill()
                Assert.True(File.Exists(Shown), Errors.Result)
            End Using
            Assert.StartsWith("PriviNix", File.ReadAllText(Shown))
        Finally
            ' The copied folder is deleted even when an assertion fails.
            Directory.Delete(Dir, True)
        End Try
    End Sub

End Class
