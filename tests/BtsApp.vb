Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports BTS

' Starts the site stand-in and BTS's main form on a UI thread of its own, as My.Application does, in a
' fresh working folder (the program writes log\... there). Shared by every BTS test.
Public Class BtsApp
    Implements IDisposable

    ''' <summary>
    ''' A new GUID-named folder per fixture; the constructor makes it the current directory, so
    ''' every relative "log\..." path in the tests lands here.
    ''' </summary>
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "bts" & Guid.NewGuid().ToString("N"))
    Public Form As Form1
    Private ReadOnly Site As Process

    ''' <summary>
    ''' Order matters: account.txt must exist before the site starts with its path, and the form
    ''' must have loaded before OnUi can Invoke on it.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Dir)
        Environment.CurrentDirectory = Dir
        SetAccount()
        ' Port 0 lets the system pick a free port; the listener is stopped so the site can bind
        ' that number.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Site = Process.Start(New ProcessStartInfo("mono", "HighLowSite.exe " & port & " """ & Path.Combine(Dir, "account.txt") & """") With {
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False, .RedirectStandardOutput = True})
        ' Waits for the site's first line of output, discarding it, before BTS is pointed at the
        ' site.
        Site.StandardOutput.ReadLine()
        Environment.SetEnvironmentVariable("STUB_SITE", "127.0.0.1:" & port)
        BTS.My.MySettings.Default("TimeUrl") = "http://127.0.0.1:" & port & "/"
        BTS.My.MySettings.Default("LicenceUrl") = "http://127.0.0.1:" & port & "/licence"

        ' Set from the form's Load handler, so the constructor returns only once the form is
        ' loading on its own thread.
        Dim ready As New ManualResetEventSlim
        Dim ui As New Thread(Sub()
                                 Form = New Form1()
                                 AddHandler Form.Load, Sub() ready.Set()
                                 Application.Run(Form)
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.Wait()
        ' Timer4 ticks every 1000 ms during tests, keeping waits on it well inside WaitFor's
        ' limit.
        OnUi(Sub() Form.setting.Timer4.Interval = 1000)
    End Sub

    Public ReadOnly Property Setting As SettingForm
        Get
            Return Form.setting
        End Get
    End Property

    ''' <summary>
    ''' Rewrites account.txt whole; the defaults give the ¥1,000,000 demo and 123,456 real balances
    ''' the tests expect, and BtsTest.Dispose calls it without arguments to restore them.
    ''' </summary>
    Public Sub SetAccount(Optional real As Integer = 123456, Optional demo As Integer = 1000000, Optional maintenance As String = "off")
        File.WriteAllText(Path.Combine(Dir, "account.txt"),
            "id=1234567" & vbLf & "name=山田　太郎" & vbLf & "password=pass1234" & vbLf &
            "real=" & real & vbLf & "demo=" & demo & vbLf & "maintenance=" & maintenance & vbLf)
    End Sub

    Public Sub OnUi(action As Action)
        Form.Invoke(action)
    End Sub

    Public Function OnUi(Of T)(f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
    End Function

    ''' <summary>
    ''' Polls condition on the UI thread every 100 ms and fails the test after the deadline, quoting
    ''' TextBox1; 40 seconds means about 400 polls.
    ''' </summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 40)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until OnUi(condition)
            Assert.True(DateTime.Now < limit, "timed out; comments: " & Form.TextBox1.Text)
            Thread.Sleep(100)
        Loop
    End Sub

    Public Function Comments() As String
        Return OnUi(Function() Form.TextBox1.Text)
    End Function

    Public Sub WaitComment(text As String)
        WaitFor(Function() Form.TextBox1.Text.Contains(text))
    End Sub

    ' Answers the message box the program is showing.
    Public Sub Answer(result As DialogResult)
        ' Setting DialogResult on a modal form closes it and hands that value to the code that
        ' showed it.
        WaitFor(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "MessageBoxForm"))
        OnUi(Sub() Application.OpenForms.Cast(Of Form).First(Function(f) f.GetType().Name = "MessageBoxForm").DialogResult = result)
    End Sub

    Public Function Eval(hl As HlFrom, script As String) As Object
        ' The first Result blocks until the script finishes; the second is the script's value.
        Return hl.Browser.EvaluateScriptAsync(script).Result.Result
    End Function

    ' ブラウザ追加 as a user clicks it; returns once the page shows the balance.
    Public Function AddBrowser() As HlFrom
        OnUi(Sub() Form.ブラウザ追加ToolStripMenuItem.PerformClick())
        Dim hl = OnUi(Function() Form.HighLow.Last())
        WaitBalance(hl, "¥1,000,000")
        Return hl
    End Function

    Public Sub WaitBalance(hl As HlFrom, balance As String)
        ' The script gives null until #balance exists; calling Equals on the expected string makes
        ' a Nothing compare False rather than throw.
        WaitFor(Function() balance.Equals(Eval(hl, "var a = document.querySelector('#balance'); a ? a.innerText : null")))
    End Sub

    ' Closes every window but the main and settings forms, message boxes and login windows included.
    Public Sub CloseOthers()
        ' Modal dialogs are cancelled and waited out before other windows are closed; ToList
        ' copies each selection because closing forms changes OpenForms mid-loop.
        OnUi(Sub()
                 For Each f In Application.OpenForms.Cast(Of Form).Where(Function(w) w.Modal).ToList()
                     f.DialogResult = DialogResult.Cancel
                 Next
             End Sub)
        WaitFor(Function() Not Application.OpenForms.Cast(Of Form).Any(Function(w) w.Modal))
        OnUi(Sub()
                 For Each f In Application.OpenForms.Cast(Of Form).Where(Function(w) w IsNot Form AndAlso w IsNot Setting).ToList()
                     f.Close()
                 Next
             End Sub)
    End Sub

    ''' <summary>
    ''' Closing the main form ends Application.Run on the UI thread; the site process is then
    ''' killed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseOthers()
        OnUi(Sub() Form.Close())
        Site.Kill()
    End Sub

End Class

''' <summary>
''' xUnit makes one BtsApp for all classes in the BTS collection and runs those classes one after
''' another, not in parallel.
''' </summary>
<CollectionDefinition("BTS")>
Public Class BtsCollection
    Implements ICollectionFixture(Of BtsApp)
End Class

' What every BTS test class shares: the app, and a clean state after each test.
<Collection("BTS")>
Public MustInherit Class BtsTest
    Implements IDisposable

    Protected ReadOnly App As BtsApp

    Public Sub New(app As BtsApp)
        Me.App = app
        app.OnUi(Sub() app.Form.TextBox1.Clear())
    End Sub

    ''' <summary>
    ''' Undoes what a test may change; File.Delete ignores a missing file, and the relative path
    ''' resolves against the fixture's folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        App.CloseOthers()
        App.SetAccount()
        File.Delete("log\UserData\logincache.data")
        App.OnUi(Sub()
                     App.Setting.TimeDiff = TimeSpan.Zero
                     App.Form.RealLogin = False
                 End Sub)
    End Sub

    ''' <summary>
    ''' Same format the login test reads back: "id|pass" as UTF-8, then Base64.
    ''' </summary>
    Protected Shared Sub SaveLogin(id As String, pass As String)
        Directory.CreateDirectory("log\UserData")
        File.WriteAllText("log\UserData\logincache.data", Convert.ToBase64String(Encoding.UTF8.GetBytes(id & "|" & pass)))
    End Sub

End Class
