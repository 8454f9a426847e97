Imports BTS

' The schedule (Timer1) and the watchdog (Timer4) as they tick; the schedule's clock is moved with TimeDiff.
<Collection("BTS")>
Public Class BtsTimerTests
    Inherits BtsTest

    Public Sub New(app As BtsApp)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' TimeDiff is set to the gap between the target and now; e.g. at 09:00:00 a target of 10:00:10
    ''' gives 01:00:10, and the shifted clock runs on from there.
    ''' </summary>
    Private Sub ShiftTo(time As DateTime)
        App.OnUi(Sub() App.Setting.TimeDiff = time - DateTime.Now)
    End Sub

    Private Function Box(name As String) As CheckBox
        ' Searches the whole tab control, so the page holding the box doesn't matter; Single
        ' throws unless exactly one control matches.
        Return App.OnUi(Function() CType(App.Setting.TabControl1_G3.Controls.Find(name, True).Single(), CheckBox))
    End Function

    ' Closes the other window when the first has loaded, while the windows are being reloaded in turn.
    Private Sub CloseWhenLoaded(loading As HlFrom, other As HlFrom)
        ' Declared first so the lambda can remove itself on the first loading-state change; Close
        ' goes through OnUi since CefSharp raises the event off the UI thread.
        Dim handler As EventHandler(Of CefSharp.LoadingStateChangedEventArgs) = Nothing
        handler = Sub()
                      RemoveHandler loading.Browser.LoadingStateChanged, handler
                      App.OnUi(Sub() other.Close())
                  End Sub
        AddHandler loading.Browser.LoadingStateChanged, handler
    End Sub

    Private Function MenuColor() As Color
        Return App.OnUi(Function() App.Form.MenuStrip1.BackColor)
    End Function

    <Fact>
    Public Sub ScheduleStopsAndResumesByTheDayHourBoxesAndStopsOnSunday()
        ' Shifted to a Monday at 10:00:10, the box for that hour decides whether the schedule
        ' runs; unchecking it stops the schedule and sets the stopped colour, checking it resumes.
        Dim mondayTen = Box("Sun_10")
        ShiftTo(#2026-12-14 10:00:10#)
        App.WaitFor(Function() Not App.Setting.TimeStop AndAlso MenuColor() = Color.FromArgb(192, 255, 192))
        App.OnUi(Sub()
                     App.Form.TextBox1.Clear()
                     mondayTen.Checked = False
                 End Sub)
        App.WaitComment("月曜日 10時になったため動作を停止します")
        App.WaitFor(Function() App.Setting.TimeStop AndAlso MenuColor() = Color.FromArgb(255, 192, 192))
        App.OnUi(Sub() mondayTen.Checked = True)
        App.WaitComment("月曜日 10時になったため動作を再開します")
        ' The emergency menu item toggles: the first click stops with the stopped colour, the
        ' second restores the running one.
        App.OnUi(Sub() App.Form.緊急停止ToolStripMenuItem.PerformClick())
        App.WaitFor(Function() App.Form.Emergency AndAlso MenuColor() = Color.FromArgb(255, 192, 192))
        App.OnUi(Sub() App.Form.緊急停止ToolStripMenuItem.PerformClick())
        App.WaitFor(Function() Not App.Form.Emergency AndAlso MenuColor() = Color.FromArgb(192, 255, 192))
        ' One day earlier is a Sunday, which gives its own stop message.
        ShiftTo(#2026-12-13 10:00:10#)
        App.WaitComment("日曜日のため動作を停止します。")
    End Sub

    <Fact>
    Public Sub EarlyMorningSavesSettingsWindowsAndLogsAndTheNextStartRestoresThem()
        Dim hl = App.AddBrowser()
        App.OnUi(Sub() App.Setting.Button1.PerformClick())
        App.OnUi(Sub()
                     hl.Bounds = New Rectangle(50, 60, 640, 480)
                     App.Setting.NumericUpDown8.Value = 250000
                 End Sub)
        Dim mondayThree = Box("Sun_3")
        App.OnUi(Sub() mondayThree.Checked = False)
        ' A run at 10:00:10 first, then 05:00:10 the same day, so the early-morning step is
        ' reached from a running state and saves the settings, window bounds and log.
        ShiftTo(#2026-12-15 10:00:10#)
        App.WaitFor(Function() Not App.Setting.TimeStop)
        ShiftTo(#2026-12-15 05:00:10#)
        App.WaitComment("Turbo(スプレッド)の受付を停止します。(４：５５～８：０５)")
        ' window.data holds the window's bounds as x,y,width,height; the daily log file is named
        ' from the real date, not the shifted one.
        Assert.Equal({"50,60,640,480"}, File.ReadAllLines("log\UserData\window.data"))
        Dim saved = File.ReadAllLines("log\UserData\setting.data")
        Assert.Contains("NumericUpDown8=250000", saved)
        Assert.Contains("Sun_3=False", saved)
        Assert.Contains("開始口座残高を更新しました。", File.ReadAllText("log\D_" & DateTime.Now.ToString("yyyyMMdd") & ".log"))

        ' Re-checked before the second Form1 is made, so a False there can only come from
        ' setting.data.
        App.OnUi(Sub() mondayThree.Checked = True)
        Dim nextStart = App.OnUi(Function()
                                     Dim f As New Form1()
                                     f.Show()
                                     Return f
                                 End Function)
        Try
            Assert.Equal(250000D, App.OnUi(Function() nextStart.setting.NumericUpDown8.Value))
            Assert.False(App.OnUi(Function() CType(nextStart.setting.TabPage1_G3.Controls("Sun_3"), CheckBox).Checked))
            Assert.Equal(New Rectangle(50, 60, 640, 480), App.OnUi(Function() nextStart.HighLow.Single().Bounds))
        Finally
            App.OnUi(Sub() nextStart.setting.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub RebalancesAt755AndReloadsTheWindowsAt800WhileThePageClockHasNotPassedIt()
        Dim hl = App.AddBrowser()
        App.OnUi(Sub()
                     App.Setting.CheckBox12.Checked = True
                     App.Setting.NumericUpDown8.Value = 100000
                 End Sub)
        ShiftTo(#2026-12-15 07:54:58#)
        ' With CheckBox12 on, the 07:55 step copies the page balance into NumericUpDown8; it is
        ' turned off again before the next step.
        App.WaitFor(Function() App.Setting.NumericUpDown8.Value = 1000000)
        App.OnUi(Sub() App.Setting.CheckBox12.Checked = False)

        ' Clearing interval ids 1 to 99 stops the page's own timers so its clock stays at
        ' 07:59:59; window.before marks the loaded page, and its absence afterwards shows the page
        ' was reloaded.
        App.Eval(hl, "for (var i = 1; i < 100; i++) clearInterval(i); document.getElementById('time').innerText = '07:59:59'; window.before = 1;")
        CloseWhenLoaded(hl, App.AddBrowser())
        ShiftTo(#2026-12-15 07:59:59#)
        App.WaitComment("ブラウザをリロードしました。")
        Assert.Equal("undefined", App.Eval(hl, "typeof window.before"))
        Assert.Contains("2026/12/15", App.OnUi(Function() App.Form.Text))

        ' Without the page clock nothing is reloaded, and the schedule goes on.
        App.Eval(hl, "document.getElementById('time').remove();")
        ShiftTo(#2026-12-15 07:59:59#)
        App.WaitComment("ハイロータイムが正常に取得できなかったためリロードが正常に行われていない可能性があります。")
        ShiftTo(#2026-12-14 10:00:10#)
        App.WaitFor(Function() Not App.Setting.TimeStop)
    End Sub

    <Fact>
    Public Sub BalanceLimitsStopAndResumeEntries()
        Dim hl = App.AddBrowser()
        Dim s = App.Setting
        ' Against the page's 1,000,000, a 500,000 start balance puts the upper limit below the
        ' balance, and a 2,000,000 start puts the lower limit above it.
        App.OnUi(Sub()
                     s.NumericUpDown8.Value = 500000
                     s.CheckBox13.Checked = True
                 End Sub)
        App.WaitComment("勝ち逃げ設定額より口座残高が上回った為エントリーを停止します。")
        App.WaitFor(Function() s.BalanceFlag)
        App.OnUi(Sub() s.CheckBox13.Checked = False)
        App.WaitComment("勝ち逃げ設定が変更されたため取引を再開します。")
        App.WaitFor(Function() Not s.BalanceFlag)

        App.OnUi(Sub()
                     s.NumericUpDown8.Value = 2000000
                     s.CheckBox14.Checked = True
                 End Sub)
        App.WaitComment("ストップロス設定額より口座残高が下回った為エントリーを停止します。")
        App.OnUi(Sub() s.NumericUpDown8.Value = 1000000)
        App.WaitComment("ストップロス設定額より口座残高が上回った為エントリーを再開します。")
        App.OnUi(Sub() s.CheckBox14.Checked = False)

        ' demo=500 drops the page balance under 1,000 yen after ReloadTub; SetAccount() and
        ' another reload restore it and entries resume.
        App.SetAccount(demo:=500)
        App.OnUi(Sub() hl.ReloadTub())
        App.WaitComment("口座残高が1000円を切った為エントリーを停止します。")
        App.WaitFor(Function() s.BalanceFlag)
        App.SetAccount()
        App.OnUi(Sub() hl.ReloadTub())
        App.WaitFor(Function() Not s.BalanceFlag)
    End Sub

    <Fact>
    Public Sub LoggedOutTradeWindowGetsTheDemoLoginAgain()
        Dim hl = App.AddBrowser()
        ' Loading the log-off page on the trade window leaves it logged out; the watchdog logs it
        ' back into the demo account.
        hl.Browser.Load("https://trade.highlow.com/LogOff")
        App.WaitComment("ログアウトされていたため、再ログインしました。")
        App.WaitBalance(hl, "¥1,000,000")
    End Sub

    <Fact>
    Public Sub LoggedOutRealAccountLogsInAgainWithTheSavedLogin()
        Dim hl = App.AddBrowser()
        ' With RealLogin True the re-login uses the saved login, and the 123,456 balance is the
        ' real one from account.txt.
        App.OnUi(Sub() App.Form.RealLogin = True)
        hl.Browser.Load("https://trade.highlow.com/LogOff")
        ' With no saved login it fails and the watchdog goes on, so it logs in once the login is saved.
        App.WaitComment("ログインに失敗しました。")
        SaveLogin("1234567", "pass1234")
        App.WaitComment("ログアウトされていたため、再ログインしました。")
        App.WaitBalance(hl, "¥123,456")
    End Sub

    <Fact>
    Public Sub AfterANetworkOutageTimeDiffIsRecomputedAndEveryWindowReloaded()
        Dim hl = App.AddBrowser()
        App.Eval(hl, "window.before = 1")
        CloseWhenLoaded(hl, App.AddBrowser())
        ' A five-hour TimeDiff with the network flag set; the watchdog recomputes TimeDiff from
        ' the site's time to within a minute of zero and reloads the windows, shown by the missing
        ' marker.
        App.OnUi(Sub()
                     App.Setting.TimeDiff = TimeSpan.FromHours(5)
                     App.Setting.network = True
                 End Sub)
        App.WaitFor(Function() Not App.Setting.network)
        Assert.InRange(App.OnUi(Function() App.Setting.TimeDiff.TotalMinutes), -1, 1)
        Assert.Equal("undefined", App.Eval(hl, "typeof window.before"))
    End Sub

End Class
