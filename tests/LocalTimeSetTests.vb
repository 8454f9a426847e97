Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class LocalTimeSetTests

    ' Runs the built LocalTimeSet.exe under Mono with TimeUrl pointed at a one-shot local server
    ' that answers with the given Date header (or none), the kernel32 stand-in preloaded.
    Private Shared Function RunWithServer(dateHeader As String, ByRef exited As Boolean) As String
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        Dim server = Task.Run(Sub()
                                  Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                                      stream.Read(New Byte(4095) {}, 0, 4096)
                                      Dim head = "HTTP/1.1 200 OK" & vbCrLf &
                                          If(dateHeader Is Nothing, "", "Date: " & dateHeader & vbCrLf) &
                                          "Content-Length: 2" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "ok"
                                      Dim bytes = Encoding.ASCII.GetBytes(head)
                                      stream.Write(bytes, 0, bytes.Length)
                                  End Using
                              End Sub)

        Dim dir = Path.Combine(Path.GetTempPath(), "lts" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim exe = GetType(LocalTimeSet.Form1).Assembly.Location
        File.Copy(exe, Path.Combine(dir, "LocalTimeSet.exe"))
        File.WriteAllText(Path.Combine(dir, "LocalTimeSet.exe.config"),
            Text.RegularExpressions.Regex.Replace(File.ReadAllText(exe & ".config"), "<value>.*</value>", "<value>http://127.0.0.1:" & port & "/</value>"))

        Dim psi As New ProcessStartInfo("mono", "LocalTimeSet.exe") With {
            .WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("LD_PRELOAD") = Path.Combine(RepoRoot(), "stubs", "kernel32", "libkernel32.so")
        psi.EnvironmentVariables("TZ") = "Asia/Tokyo"
        psi.EnvironmentVariables("LANG") = "ja_JP.UTF-8"
        Using p = Process.Start(psi)
            Dim output = p.StandardOutput.ReadToEndAsync()
            exited = p.WaitForExit(30000)
            If Not exited Then p.Kill()
            listener.Stop()
            Directory.Delete(dir, True)
            Return output.Result
        End Using
    End Function

    Friend Shared Function RepoRoot() As String
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(d.FullName, "stubs"))
            d = d.Parent
        End While
        Return d.FullName
    End Function

    <Fact>
    Public Sub SetsTheLocalTimeFromTheDateHeaderAndClosesItself()
        Dim exited As Boolean
        Dim output = RunWithServer("Tue, 15 Dec 2026 03:04:05 GMT", exited)
        Assert.True(exited)
        Assert.Contains("SetLocalTime 2026-12-15 12:04:05.000", output)
    End Sub

    <Fact>
    Public Sub WithoutDateHeaderSetsNothingAndStillCloses()
        Dim exited As Boolean
        Dim output = RunWithServer(Nothing, exited)
        Assert.True(exited)
        Assert.DoesNotContain("SetLocalTime", output)
    End Sub

End Class
