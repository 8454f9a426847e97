' Two polling timers drive the trading schedule and account health. Timer1 works from local time
' shifted by TimeDiff. It colours the main menu by the stop state, halts on Sundays, runs a
' weekday 7:55 rebalance and an 8:00 browser reload, pauses through 4:55–8:05, and otherwise
' follows hourly on/off checkboxes. Timer4 watches the network and the first HighLow browser. It
' reloads every browser after an outage, latches balance-based stops into BalanceFlag and logs
' back in when the balance element disappears. Both handlers stop their own timer on entry and
' restart it before leaving, and HLBRO reloads browsers one at a time for both.
Option Strict On
Imports System.Text.RegularExpressions
Imports CefSharp.WinForms
Imports CefSharp

Partial Public Class SettingForm


    Private Async Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Stopping first keeps this handler from re-entering while it awaits the 8:00 reload; each
        ' exit path below starts the timer again.
        Timer1.Stop()

        ' Red while any stop is active (schedule pause, Emergency or a balance stop from Timer4),
        ' green when trading is allowed.
        If TimeStop = True Or m_form1.Emergency = True Or BalanceFlag = True Then
            m_form1.MenuStrip1.BackColor = Color.FromArgb(255, 192, 192)
        Else
            m_form1.MenuStrip1.BackColor = Color.FromArgb(192, 255, 192)
        End If

        ' TimeDiff shifts local time onto the schedule's clock; TimeDiffSub recomputes it after a
        ' network outage in Timer4_Tick.
        Dim NowAddTimeDiff = DateTime.Now.Add(TimeDiff)

        ' The day name comes from the current culture, so the Japanese comparisons and the Replace
        ' chain only match under a Japanese culture; Nowprefix becomes the leading part of an
        ' hourly checkbox name.
        Dim Nowday = NowAddTimeDiff.ToString("dddd")
        Dim Nowprefix = Nowday.Replace("月曜日", "Sun_").Replace("火曜日", "Mon_").Replace("水曜日", "Tue_").Replace("木曜日", "Wed_").Replace("金曜日", "Fri_").Replace("土曜日", "Sat_")

        ' %H gives the hour without padding, so at 9:30 this is "9" and the checkbox looked up is
        ' Nowprefix & "9".
        Dim Nowtime = NowAddTimeDiff.ToString("%H")

        ' HHmm packed as a number, e.g. 07:55 gives "0755" and then 755, so minute windows can be
        ' compared numerically.
        Dim Nowtime2 = CInt(NowAddTimeDiff.ToString("HHmm"))

        ' Sunday halts trading for the whole day before any other check runs; the message is
        ' posted once because TimeStop latches.
        If Nowday = "日曜日" Then
            If TimeStop = False Then
                TimeStop = True
                m_form1.Comment("日曜日のため動作を停止します。")
            End If
            Timer1.Start()
            Exit Sub
        End If

        ' On weekdays with CheckBox12 ticked, Rebalance runs once at 7:55: RBFlg is cleared on the
        ' first tick in that minute and re-armed on any tick outside it.
        If CheckBox12.Checked = True AndAlso Nowday <> "土曜日" AndAlso Nowday <> "日曜日" Then
            If Nowtime2 = 755 Then
                If RBFlg Then
                    m_form1.setting.Show()
                    Rebalance()
                End If
                RBFlg = False
            Else
                If RBFlg = False Then
                    RBFlg = True
                End If
            End If
        End If

        ' ReHLFlg limits the 8:00 work to the first tick of that minute; any other minute resets
        ' it.
        If Nowtime2 = 800 Then
            Invoke(New SettingForm.SetFocusDelegate(AddressOf m_form1.InitializeIndicator))


            If ReHLFlg = False Then
                If m_form1.HighLow.Count > 0 Then
                    For Each Browser In m_form1.HighLow
                        ' Reads the #time element's text, blocking until the script returns;
                        ' 'false' means the element is missing.
                        Dim time As String = CStr(Browser.Browser.EvaluateScriptAsync("function LC() {var a = document.querySelector('#time');if(a){return a.innerText;}else{return 'false'}};LC();").Result.Result)
                        If time = "false" Then
                            m_form1.Comment("ハイロータイムが正常に取得できなかったためリロードが正常に行われていない可能性があります。")
                            Exit For
                        End If
                        time = time.Replace(":", "")
                        ' For example 08:00:00 becomes 80000, so all browsers are reloaded only
                        ' while this page clock is at or before 8:00:00.
                        If Integer.Parse(time) <= 80000 Then
                            Await Task.Delay(3000)
                            ' ToList snapshots the list so browsers removed during the awaits do
                            ' not break enumeration; Contains skips ones already gone.
                            For Each newbrowser In m_form1.HighLow.ToList()
                                If Not m_form1.HighLow.Contains(newbrowser) Then Continue For
                                newbrowser.ReloadTub()
                                Await Task.Run(Sub()
                                                   ' Polls off the UI thread every 200 ms until reload
                                                   ' clears or the browser is disposed, so reloads run
                                                   ' one browser at a time.
                                                   While newbrowser.reload = True AndAlso Not newbrowser.IsDisposed
                                                       Threading.Thread.Sleep(200)
                                                   End While
                                               End Sub)

                                Await Task.Delay(200)
                                newbrowser.ChartFocus()
                            Next
                        End If

                        m_form1.Comment("ブラウザをリロードしました。")
                        ' Both paths leave after the first browser, so only the first browser's
                        ' clock decides whether all are reloaded.
                        Exit For
                    Next
                Else
                    m_form1.Comment("リロード可能なブラウザが見つかりませんでした。")
                End If

                ReHLFlg = True
            End If
        Else
            If ReHLFlg = True Then
                ReHLFlg = False
            End If
        End If


        ' Restarted here, before the pause-window check, so the Exit Sub below still leaves the
        ' timer running.
        Timer1.Start()

        ' Covers 455 to 804 inclusive; on entering it, the settings, window layout and both logs
        ' are saved once.
        If Nowtime2 >= 455 AndAlso Nowtime2 < 805 Then
            If TimeStop = False Then
                TimeStop = True
                SaveData()
                m_form1.Windowdata()
                ' Invoke needs a concrete delegate type, so SaveLog wraps the parameterless log
                ' writers.
                Invoke(New SettingForm.SaveLog(AddressOf My.Application.RLogwrite))
                Invoke(New SettingForm.SaveLog(AddressOf My.Application.DLogwrite))
                m_form1.Comment("Turbo(スプレッド)の受付を停止します。(４：５５～８：０５)")
                Exit Sub
            End If
        Else
            ' Outside the pause window, the checkbox named for the current day and hour in each
            ' schedule tab except 'その他' sets TimeStop, with a message only on a change; if no box
            ' matches, TimeStop keeps its value.
            For Each tp As TabPage In TabControl1_G3.Controls
                If tp.Text <> "その他" Then
                    For Each cbx As CheckBox In tp.Controls
                        If cbx.Name = Nowprefix & Nowtime Then
                            If cbx.Checked = True Then
                                If TimeStop = True Then
                                    TimeStop = False
                                    m_form1.Comment(Nowday & " " & Nowtime & "時になったため動作を再開します")
                                End If
                            Else
                                If TimeStop = False Then
                                    TimeStop = True
                                    m_form1.Comment(Nowday & " " & Nowtime & "時になったため動作を停止します")
                                End If
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

    End Sub


    Private Async Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        ' Stopped on entry and restarted on every exit path, so a tick that awaits a reload or
        ' login cannot overlap the next.
        Timer4.Stop()

        ' While offline, network only records that an outage happened; recovery runs on the first
        ' tick back online.
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = False Then
            If network = False Then
                network = True
            End If
            Timer4.Start()
            Exit Sub
        End If

        ' After an outage Timer1 is held off while the clock offset is resynced and every browser
        ' is reloaded to the real or demo page, chosen by RealLogin.
        If network = True Then
            Timer1.Stop()

            TimeDiffSub()

            If m_form1.RealLogin = True Then
                Await HLBRO("https://trade.highlow.com/")
            Else
                Await HLBRO("https://demotrade.highlow.com/Account/QuickDemoLogin")
            End If

            Timer1.Start()

            Timer4.Start()

            network = False
        Else
            If m_form1.HighLow.Count > 0 Then
                Dim result As String()
                Try
                    ' Returns the title, whether #account-balance exists, and the #balance text
                    ' joined by '_', with 'false' for missing parts; a script failure just skips
                    ' this tick.
                    result = m_form1.HighLow(0).Browser.EvaluateScriptAsync("function LC(){var x='false',y='false',z='false';var a = document.querySelector('head > title');if (a) {x = a.innerText;};if (document.querySelector('#account-balance')) {y = 'true';};a = document.querySelector('#balance');if (a) {z = a.innerText;};return x+'_'+y+'_'+z;};LC();").Result.Result.ToString.Split("_"c)
                Catch ex As Exception
                    Timer4.Start()
                    Exit Sub
                End Try
                ' A maintenance title or no title means no usable page, so the balance and login
                ' checks wait for a later tick.
                If result(0) = "メンテナンス中" OrElse result(0) = "false" Then
                    Timer4.Start()
                    Exit Sub
                End If
                Try
                    ' Keeps only digits, e.g. '¥12,345' gives 12345; any exception in this block
                    ' is swallowed and leaves the stop flags as they were.
                    Dim BalanceG As Integer = System.Convert.ToInt32(Regex.Replace(result(2), "[^\d]", ""))
                    If CheckBox13.Checked = True Then
                        ' ProfitStop, LossStop and LowBalanceStop latch the take-profit, stop-loss and
                        ' minimum-balance halts. Messages appear only when a flag changes.
                        If Integer.Parse(TextBox3.Text.Replace(",", "")) < BalanceG Then
                            If ProfitStop = False Then
                                ProfitStop = True
                                m_form1.Comment("勝ち逃げ設定額より口座残高が上回った為エントリーを停止します。")
                                m_form1.Alert("勝ち逃げ設定額に到達しました。")
                            End If
                        Else
                            If ProfitStop = True Then
                                ProfitStop = False
                                m_form1.Comment("勝ち逃げ設定額より口座残高が下回った為エントリーを再開します。")
                                m_form1.Alert("勝ち逃げ設定が変更されたため取引を再開します。")
                            End If
                        End If
                    Else
                        If ProfitStop = True Then
                            m_form1.Comment("勝ち逃げ設定が変更されたため取引を再開します。")
                            m_form1.Alert("勝ち逃げ設定が変更されたため取引を再開します。")
                            ProfitStop = False
                        End If
                    End If
                    ' Mirrors the take-profit check: latched while the balance is below TextBox4's
                    ' amount, released when it recovers or CheckBox14 is cleared.
                    If CheckBox14.Checked = True Then
                        If Integer.Parse(TextBox4.Text.Replace(",", "")) > BalanceG Then
                            If LossStop = False Then
                                LossStop = True
                                m_form1.Comment("ストップロス設定額より口座残高が下回った為エントリーを停止します。")
                                m_form1.Alert("ストップ設定額に到達しました。")
                            End If
                        Else
                            If LossStop = True Then
                                LossStop = False
                                m_form1.Comment("ストップロス設定額より口座残高が上回った為エントリーを再開します。")
                                m_form1.Alert("ストップ設定が変更されたため取引を再開します。")
                            End If
                        End If
                    Else
                        If LossStop = True Then
                            m_form1.Comment("ストップ設定が変更されたため取引を再開します。")
                            m_form1.Alert("ストップ設定が変更されたため取引を再開します。")
                            LossStop = False
                        End If
                    End If
                    ' A fixed floor of 1000 applies regardless of the checkboxes.
                    If BalanceG < 1000 Then
                        If LowBalanceStop = False Then
                            LowBalanceStop = True
                            m_form1.Comment("口座残高が1000円を切った為エントリーを停止します。")
                        End If
                    Else
                        If LowBalanceStop = True Then
                            LowBalanceStop = False
                        End If
                    End If
                    ' BalanceFlag combines the three latches; Timer1 turns the menu red while it
                    ' is set.
                    If ProfitStop = False AndAlso LossStop = False AndAlso LowBalanceStop = False Then
                        BalanceFlag = False
                    Else
                        BalanceFlag = True
                    End If
                Catch ex As Exception
                End Try

                ' A missing #account-balance element is treated as logged out; Timer1 is held
                ' until the session is restored.
                If result(1) = "false" Then
                    Timer1.Stop()
                    If m_form1.RealLogin = True Then
                        Show()
                        ReloadLogin = True
                        Autologin = True
                        Autoflgmeg = "処理中"
                        LoginPro()
                        ' LoginPro's outcome is awaited by polling ReloadLogin every 200 ms; on
                        ' '失敗' Timer1 is not restarted, so the next Timer4 tick tries again.
                        While m_form1.setting.ReloadLogin = True
                            Await Task.Delay(200)
                        End While
                        If m_form1.setting.Autoflgmeg = "失敗" Then
                            m_form1.Comment("ログインに失敗しました。")
                            Timer4.Start()
                            Exit Sub
                        Else
                            Await HLBRO("https://trade.highlow.com/")
                        End If
                    Else
                        ' A demo session is re-entered through the quick demo login page instead
                        ' of LoginPro.
                        Await HLBRO("https://trade.highlow.com/Account/QuickDemoLogin")
                    End If
                    m_form1.Comment("ログアウトされていたため、再ログインしました。")
                    Timer1.Start()
                End If
            End If
            Timer4.Start()
        End If


    End Sub

    ''' <summary>
    ''' Concrete delegate types for Control.Invoke; SetFocusDelegate and SaveLog are the ones used
    ''' above.
    ''' </summary>
    Public Delegate Sub SetFocusDelegate()
    Public Delegate Sub BC(i As Integer)
    Public Delegate Sub BIPE(ByVal bool As Boolean, browser As ChromiumWebBrowser)
    Public Delegate Sub SaveLog()
    Public Delegate Sub SendById(Result As String, Id As String, UserName As String)

    ''' <summary>
    ''' Loads str into each HighLow browser in turn, waiting for one to finish before starting the
    ''' next, then focusing its chart.
    ''' </summary>
    Private Async Function HLBRO(str As String) As Task
        If m_form1.HighLow.Count > 0 Then
            For Each HLF In m_form1.HighLow.ToList()
                If m_form1.HighLow.Contains(HLF) Then
                    AddHandler HLF.Browser.LoadingStateChanged, AddressOf HLF.WebBrowserOnLoadingStateChanged
                    ' reload is raised before Load so the wait below does not see a stale False;
                    ' the wait ends when reload is cleared or the browser is disposed.
                    HLF.reload = True
                    HLF.Browser.Load(str)
                    Await Task.Run(Sub()
                                       While HLF.reload = True AndAlso Not HLF.IsDisposed
                                           System.Threading.Thread.Sleep(200)
                                       End While
                                   End Sub)
                    Await Task.Delay(200)
                    HLF.ChartFocus()
                End If
            Next
        End If
    End Function

End Class
