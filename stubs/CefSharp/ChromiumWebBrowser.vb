' Stand-in for CefSharp (CefSharp.dll and CefSharp.WinForms.dll), which is not served here and does not load
' under Mono. Only the members that BTS calls, doing the work through Debian's chromium + chromedriver
' (Selenium.WebDriver). Chromium runs headless and sends every host to the site stand-in named by the
' environment variable STUB_SITE (default 127.0.0.1:8080); https addresses are loaded as http.
Imports System.Collections.Generic
Imports System.Linq
Imports OpenQA.Selenium.Chrome

Public Interface IBrowser
    Sub StopLoad()
End Interface

Public Class JavascriptResponse
    Public Property Result As Object
End Class

Public Class LoadingStateChangedEventArgs
    Inherits EventArgs
    Public Property IsLoading As Boolean
    Public Property Browser As IBrowser
End Class

Namespace WinForms

    ''' <summary>
    ''' The browser control. All browsers share one headless Chromium, one tab each, so that they share their
    ''' cookies as CEF's browsers do. Driver commands run on worker threads, one at a time, so that callers
    ''' blocking on a result on the UI thread never wait for that thread.
    ''' </summary>
    Public Class ChromiumWebBrowser
        Inherits Control
        Implements IBrowser

        Private Shared ReadOnly Gate As New Object
        Private Shared Driver As ChromeDriver
        Private Shared ReadOnly Live As New List(Of ChromiumWebBrowser)
        Private Tab As String
        Private Gone As Boolean

        Public Event LoadingStateChanged As EventHandler(Of LoadingStateChangedEventArgs)

        Shared Sub New()
            ' Chromium does not outlive the program, whichever windows it left undisposed.
            AddHandler AppDomain.CurrentDomain.ProcessExit,
                Sub()
                    SyncLock Gate
                        If Driver IsNot Nothing Then Driver.Quit()
                        Driver = Nothing
                    End SyncLock
                End Sub
        End Sub

        Public Sub New(address As String)
            Load(address)
        End Sub

        ' Runs one driver command in this browser's tab on a worker thread; Nothing when the browser is gone
        ' or the command fails.
        Private Function Run(command As Func(Of ChromeDriver, Object)) As Task(Of Object)
            Return Task.Run(Function() As Object
                                SyncLock Gate
                                    If Gone Then Return Nothing
                                    Try
                                        If Tab Is Nothing Then OpenTab()
                                        Driver.SwitchTo().Window(Tab)
                                        Return command(Driver)
                                    Catch ex As Exception
                                        Return Nothing
                                    End Try
                                End SyncLock
                            End Function)
        End Function

        Private Sub OpenTab()
            If Driver Is Nothing Then
                Driver = StartDriver()
                Tab = Driver.CurrentWindowHandle
            Else
                Driver.SwitchTo().Window(Live(0).Tab)
                Dim before = Driver.WindowHandles
                Driver.ExecuteScript("window.open('about:blank');")
                Tab = Driver.WindowHandles.Except(before).First()
            End If
            Live.Add(Me)
        End Sub

        Private Shared Function StartDriver() As ChromeDriver
            Dim site = If(Environment.GetEnvironmentVariable("STUB_SITE"), "127.0.0.1:8080")
            Dim service = ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver")
            service.SuppressInitialDiagnosticInformation = True
            service.HideCommandPromptWindow = True
            Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
            options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-background-networking",
                                 "--disable-component-update", "--no-first-run", "--host-resolver-rules=MAP * " & site)
            Dim d As New ChromeDriver(service, options, TimeSpan.FromSeconds(60))
            d.Manage().Timeouts().PageLoad = TimeSpan.FromSeconds(30)
            Return d
        End Function

        ' Raised on a worker thread once the page has loaded, as CEF does.
        Private Sub Navigate(command As Func(Of ChromeDriver, Object))
            Run(command).ContinueWith(
                Sub(t)
                    If Not Gone Then RaiseEvent LoadingStateChanged(Me, New LoadingStateChangedEventArgs With {.IsLoading = False, .Browser = Me})
                End Sub)
        End Sub

        Public Sub Load(url As String)
            If url.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then url = "http://" & url.Substring(8)
            Navigate(Function(d)
                         d.Navigate().GoToUrl(url)
                         Return Nothing
                     End Function)
        End Sub

        Public Sub Reload()
            Navigate(Function(d)
                         d.Navigate().Refresh()
                         Return Nothing
                     End Function)
        End Sub

        ' Completes without the caller's thread, which may be blocking on the result.
        Public Function EvaluateScriptAsync(script As String) As Task(Of JavascriptResponse)
            Return Run(Function(d) d.ExecuteScript("return eval(arguments[0]);", script)).
                ContinueWith(Function(t) New JavascriptResponse With {.Result = t.Result})
        End Function

        Public Sub ExecuteScriptAsync(script As String)
            Run(Function(d) d.ExecuteScript(script))
        End Sub

        Public Sub SetZoomLevel(zoomLevel As Double)
            ' CEF's zoom level: each step is a factor of 1.2.
            ExecuteScriptAsync("document.documentElement.style.zoom = '" & Math.Pow(1.2, zoomLevel).ToString(Globalization.CultureInfo.InvariantCulture) & "';")
        End Sub

        Private Sub StopLoad() Implements IBrowser.StopLoad
            ExecuteScriptAsync("window.stop();")
        End Sub

        ' Closes this browser's tab; Chromium quits with the last one.
        Protected Overrides Sub Dispose(disposing As Boolean)
            SyncLock Gate
                Gone = True
                If Tab IsNot Nothing AndAlso Driver IsNot Nothing Then
                    Live.Remove(Me)
                    If Live.Count = 0 Then
                        Driver.Quit()
                        Driver = Nothing
                    Else
                        Driver.SwitchTo().Window(Tab)
                        Driver.Close()
                    End If
                End If
                Tab = Nothing
            End SyncLock
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
