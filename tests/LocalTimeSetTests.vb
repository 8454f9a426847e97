Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class LocalTimeSetTests

    ' A one-shot local server that answers with the given status and Date header (or none); returns
    ' the URL that TimeUrl is pointed at.
    Friend Shared Function StartServer(status As String, dateHeader As String, listener As TcpListener) As String
        listener.Start()
        Task.Run(Sub()
                     Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                         stream.Read(New Byte(4095) {}, 0, 4096)
                         Dim head = "HTTP/1.1 " & status & vbCrLf &
                             If(dateHeader Is Nothing, "", "Date: " & dateHeader & vbCrLf) &
                             "Content-Length: 2" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "ok"
                         Dim bytes = Encoding.ASCII.GetBytes(head)
                         stream.Write(bytes, 0, bytes.Length)
                     End Using
                 End Sub)
        Return "http://127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port & "/"
    End Function

    ' Runs the built LocalTimeSet.exe under Mono with TimeUrl pointed at StartServer, the kernel32
    ' stand-in preloaded.
    Private Shared Function RunWithServer(dateHeader As String, ByRef exited As Boolean, Optional status As String = "200 OK") As String
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        Dim url = StartServer(status, dateHeader, listener)

        Dim dir = Path.Combine(Path.GetTempPath(), "lts" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim exe = GetType(LocalTimeSet.Form1).Assembly.Location
        File.Copy(exe, Path.Combine(dir, "LocalTimeSet.exe"))
        File.WriteAllText(Path.Combine(dir, "LocalTimeSet.exe.config"),
            Text.RegularExpressions.Regex.Replace(File.ReadAllText(exe & ".config"), "<value>.*</value>", "<value>" & url & "</value>"))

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

        output = RunWithServer("Tue, 15 Dec 2026 03:04:05 GMT", exited, "404 Not Found")
        Assert.True(exited)
        Assert.DoesNotContain("SetLocalTime", output)
    End Sub

End Class

' Form1 in the test process, where its window's text can be read. Mono's WinForms sends every thread's
' Await continuations to the first thread that made a form, so it is shown on BTS's UI thread.
<Collection("BTS")>
Public Class LocalTimeSetWindowTests

    Private ReadOnly App As BtsApp

    Public Sub New(app As BtsApp)
        Me.App = app
    End Sub

    Private Declare Function dlopen Lib "libdl.so.2" (file As String, mode As Integer) As IntPtr

    ' The kernel32 stand-in is loaded for every library (RTLD_NOW | RTLD_GLOBAL) and told to refuse as
    ' Windows does without the privilege to change the time.
    <Fact>
    Public Sub WithoutThePrivilegeTheWindowSaysTheTimeWasNotSet()
        dlopen(Path.Combine(LocalTimeSetTests.RepoRoot(), "stubs", "kernel32", "libkernel32.so"), &H102)
        Environment.SetEnvironmentVariable("SETLOCALTIME_NO_PRIVILEGE", "1")
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        LocalTimeSet.My.MySettings.Default("TimeUrl") = LocalTimeSetTests.StartServer("200 OK", "Tue, 15 Dec 2026 03:04:05 GMT", listener)
        Dim shown = ""
        Dim form = App.OnUi(Function() New LocalTimeSet.Form1())
        AddHandler form.TextBox1.TextChanged, Sub() shown = form.TextBox1.Text
        App.OnUi(Sub() form.Show())
        App.WaitFor(Function() form.IsDisposed, 30)
        listener.Stop()
        Environment.SetEnvironmentVariable("SETLOCALTIME_NO_PRIVILEGE", Nothing)
        Assert.Contains("ローカル時刻を更新します" & vbCrLf & vbCrLf & "ローカル時刻の更新に失敗しました", shown)
    End Sub

End Class
