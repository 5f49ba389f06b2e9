Imports System.IO
Imports System.Net

''' <summary>
''' Starts the local servers that the mail and web tests talk to, on a free loopback port.
''' </summary>
Public Class LocalServer
    Implements IDisposable

    Public ReadOnly Port As Integer
    Private ReadOnly Proc As Process

    Public Sub New(FileName As String, ArgsAfterPort As String, ReadyText As String)
        ' Port 0 makes the system pick a free loopback port; the listener is stopped at once so
        ' the child process can bind that port.
        Dim L As New Sockets.TcpListener(IPAddress.Loopback, 0)
        L.Start() : Port = CType(L.LocalEndpoint, IPEndPoint).Port : L.Stop()
        ' FileName is split on spaces: the first word is the program, and the rest come before the
        ' port and ArgsAfterPort. With port 5000, "mono x.exe" and key "k" give program "mono" and
        ' arguments "x.exe 5000 k".
        Dim Start As New ProcessStartInfo(FileName.Split(" "c)(0), $"{String.Join(" ", FileName.Split(" "c).Skip(1))} {Port} {ArgsAfterPort}") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        Proc = Process.Start(Start)
        ' Blocks until a line of standard output contains ReadyText; if the output ends first,
        ' ReadLine gives Nothing and the constructor throws.
        Do
            Dim Line = Proc.StandardOutput.ReadLine()
            If Line Is Nothing Then Throw New InvalidOperationException($"{FileName} ended before it was ready")
            If Line.Contains(ReadyText) Then Exit Do
        Loop
    End Sub

    Public Shared Function Smtp(OutDir As String) As LocalServer
        Return New LocalServer("/usr/bin/python3 Data/smtpd.py", OutDir, "ready")
    End Function

    Public Shared Function WebApi(SecretKey As String) As LocalServer
        Return New LocalServer("mono ../../../../../stubs/WebApi/bin/Debug/net48/WebApi.exe", SecretKey, "listening")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed only if it still runs, and WaitForExit makes Dispose return only
        ' after it has ended.
        If Not Proc.HasExited Then Proc.Kill()
        Proc.WaitForExit()
    End Sub

End Class
