''' <summary>
''' A printer for the tests that print or preview, on a machine that has none: a CUPS daemon of the
''' test's own (Debian's cups-daemon) with one raw queue printing to /dev/null, which Mono finds
''' through CUPS_SERVER (test.sh sets it before the run). One daemon serves the whole run: a window
''' made meanwhile keeps the printer it found, so it stops with the test process.
''' </summary>
Public Class PrinterFixture
    Implements IDisposable

    Private Shared ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-cups-" & Guid.NewGuid.ToString("N"))
    Private Shared daemon As Process

    Public Sub New()
        If Not IsNothing(daemon) Then Return
        ' test.sh names the socket for the whole run (CUPS_SERVER): the CUPS library reads it once, at the
        ' first printer any window asks for, which may come before this fixture.
        Dim socket As String = Environment.GetEnvironmentVariable("CUPS_SERVER")
        If String.IsNullOrEmpty(socket) OrElse Not socket.StartsWith("/") Then socket = Path.Combine(folder, "cups.sock")
        If File.Exists(socket) Then File.Delete(socket)
        For Each subFolder In {"cache", "state", "spool", "log"}
            Directory.CreateDirectory(Path.Combine(folder, subFolder))
        Next
        File.WriteAllLines(Path.Combine(folder, "cupsd.conf"), {"Listen " & socket, "WebInterface No", "DefaultAuthType None"})
        File.WriteAllLines(Path.Combine(folder, "cups-files.conf"), {"FileDevice Yes", "ServerRoot " & folder,
            "CacheDir " & folder & "/cache", "StateDir " & folder & "/state", "RequestRoot " & folder & "/spool", "TempDir " & folder & "/spool",
            "ErrorLog " & folder & "/log/error_log", "AccessLog " & folder & "/log/access_log", "PageLog " & folder & "/log/page_log"})
        File.WriteAllLines(Path.Combine(folder, "printers.conf"), {"<DefaultPrinter chp-test>", "DeviceURI file:///dev/null", "State Idle", "Accepting Yes", "</DefaultPrinter>"})
        daemon = Process.Start(New ProcessStartInfo("/usr/sbin/cupsd", "-f -c " & folder & "/cupsd.conf -s " & folder & "/cups-files.conf") With {.UseShellExecute = False})
        For waited As Integer = 0 To 100
            If File.Exists(socket) Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Environment.SetEnvironmentVariable("CUPS_SERVER", socket)
        ' The runner unloads the tests' domain before the process ends.
        AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf DaemonStop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

    Private Shared Sub DaemonStop(sender As Object, e As EventArgs)
        If daemon.HasExited Then Return
        daemon.Kill()
        daemon.WaitForExit()
        Directory.Delete(folder, True)
    End Sub
End Class
