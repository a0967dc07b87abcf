Imports System.Diagnostics

''' <summary>
''' Starts one of the stand-ins of stubs/ on a free loopback port for a test, and stops it.
''' </summary>
Public NotInheritable Class StandIn
    Implements IDisposable

    Private ReadOnly server As Process
    Public ReadOnly Port As Integer

    Public Sub New(script As String, Optional arguments As String = "")
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(root, "stubs"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c, "\"c))
        Loop
        Dim info As New ProcessStartInfo("python3", """" & Path.Combine(root, "stubs", script) & """ --port 0 " & arguments)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        server = Process.Start(info)
        Port = CInt(server.StandardOutput.ReadLine().Split(" "c)(2))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
        server.Dispose()
    End Sub
End Class
