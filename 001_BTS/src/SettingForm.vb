Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Text
Imports CefSharp

Partial Public Class SettingForm
    Inherits Form

    ''' <summary>
    ''' Handler that LoginPro attaches to the login browser. It acts only once a load has finished
    ''' (IsLoading False), then polls the page title every 500 ms and branches on it. The login page
    ''' gets the saved credentials, the trade page is sent on to the dashboard, the dashboard is
    ''' read for account data and licence checks, and maintenance aborts. The run ends by Exit Sub,
    ''' or when the Catch finds the browser disposed.
    ''' </summary>
    Private Async Sub LoginClass(ByVal sender As Object, ByVal e As CefSharp.LoadingStateChangedEventArgs)
        If Not e.IsLoading Then
            Dim myBrowser As WinForms.ChromiumWebBrowser = CType(sender, WinForms.ChromiumWebBrowser)
            ' Detaching here keeps later navigations, such as the dashboard load, from starting a
            ' second polling loop. The only reattachment is in the logoff branch, which wants a
            ' fresh run after that page loads.
            RemoveHandler myBrowser.LoadingStateChanged, AddressOf LoginClass
            ' Waits a second, then stops the page loading. The title and DOM scripts below work on
            ' whatever has loaded by then.
            Await Task.Delay(1000)
            e.Browser.StopLoad()
            myBrowser.SetZoomLevel(-2)
            ' Makes credentials go in at most once per run. Afterwards, seeing the login title
            ' again just keeps polling instead of resubmitting.
            Dim LoginTried As Boolean = False
            Do While myBrowser IsNot Nothing
                Try
                    Await Task.Delay(500)
                    ' Result.Result blocks until the script finishes. When there is no title the
                    ' script returns null, ToString throws, and the Catch below swallows it so the
                    ' next poll retries.
                    Dim title As String = myBrowser.EvaluateScriptAsync("function MyStatusName() {var a = document.querySelector('head > title');if (a) {return a.innerText;};return null};MyStatusName();").Result.Result.ToString()
                    ' Newlines and tabs are stripped but spaces kept, which is why the case labels
                    ' below carry their leading and trailing spaces.
                    title = EraceCtrlString(title)
                    Select Case title
                        Case "ログイン |   HighLow ", "HighLow - My Account"
                            ' With Logout set, reaching the login page means logging out is
                            ' complete. The display is reset to unauthenticated, the login window
                            ' is closed, the menu is re-enabled and the flag is cleared.
                            If Logout Then
                                Invoke(New SendById(AddressOf DateTimeCheackById), "Logout", "Logout", Nothing)
                                ' Parent is the login form created in LoginPro, so disposing it
                                ' closes the whole window. Invoke runs this on the UI thread
                                ' because the browser raises this event on a thread of its own.
                                Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                myBrowser.Dispose()
                                Invoke(New SetFocusDelegate(AddressOf MenuTrue))
                                Logout = False
                                Exit Sub

                            End If
                            If LoginTried Then Continue Do
                            If Not Autologin Then
                                ' In manual mode, an already authenticated session is shown as
                                ' logged out before a new login begins.
                                If m_form1.RealLogin Then Invoke(New SendById(AddressOf DateTimeCheackById), "Logout", "Logout", Nothing)
                            End If
                            Dim LoginStr As String
                            Invoke(DelegateLog1)
                            '全てエレメントを削除する。
                            myBrowser.ExecuteScriptAsync(
                                "function deleteitem(item) {" +
                                "if (item) {item.parentNode.removeChild(item);};" +
                                "};" +
                                "deleteitem(document.querySelector('#signin-popup > div.modal-bottom-strip'));" +
                                "deleteitem(document.querySelector('body > div.page-content.signup > nav'));" +
                                "var a = document.querySelector('#signin-popup > div.modal-dialog-wrapper > div > div.modal-dialog > div.modal-footer.clearfix');" +
                                "if (a) {" +
                                "a.innerHTML = '次回自動ログインを行う場合は、<br>画面下部にある『入力情報の保存』を、<br>ID、PASSを入力後にクリックしてください。<br><br>※一度行っている場合は必要ありません※';" +
                                "a.style.color = '#fff';" +
                                "}")
                            ' logincache.data holds one line: base64 of "id|password" as written
                            ' by SaveLogin. A missing file (exception) and an empty file are both
                            ' failures, since ReadLine on an empty file returns Nothing and
                            ' Nothing = "" is True in VB. In auto mode the window is torn down; in
                            ' manual mode it stays open for typing.
                            Try
                                Using sr = New StreamReader("log\UserData\logincache.data", Encoding.UTF8)
                                    LoginStr = sr.ReadLine
                                End Using
                                If LoginStr = "" Then
                                    Autoflgmeg = "失敗"
                                    If Autologin Then
                                        ReloadLogin = False
                                        Autologin = False
                                        Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                        myBrowser.Dispose()
                                    End If
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                Autoflgmeg = "失敗"
                                If Autologin Then
                                    ReloadLogin = False
                                    Autologin = False
                                    Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                    myBrowser.Dispose()
                                End If
                                Exit Sub
                            End Try
                            Invoke(DelegateLog2)
                            ' Set before the prompt, so answering No leaves the user to type by
                            ' hand, and later login-title polls skip the injection.
                            LoginTried = True
                            If Not Autologin Then
                                Dim Answer As DialogResult
                                ' The lambda assigns Answer through a closure, so the result is
                                ' available here once Invoke returns.
                                Invoke(Sub() Answer = MessageBox.Show("保存されているログイン情報で" & vbCrLf & "ログインを行いますか？", "BTS", MessageBoxButtons.YesNo, MessageBoxIcon.Information))
                                Select Case Answer
                                    Case DialogResult.No
                                        Invoke(DelegateLog3)
                                        Continue Do
                                End Select
                            End If
                            ' The ID is the first field and the password the second, matching the
                            ' "id|password" format that SaveLogin writes.
                            Dim ArrLoginStr() As String = Base64Decode(LoginStr, Encoding.UTF8).Split("|"c)
                            ' Backslashes are escaped before quotes so the quote's escape is not
                            ' doubled. For example, a\' becomes a\\' and then a\\\', which
                            ' JavaScript reads back as a\'.
                            Dim LoginScript As String =
                                "function Login(){" & vbCrLf &
                                "            var a;" & vbCrLf &
                                "            a = document.querySelector('#login-username');" & vbCrLf &
                                "            if (a) {a.value = '" & ArrLoginStr(0).Replace("\", "\\").Replace("'", "\'") & "';} else {return false;};" & vbCrLf &
                                "            a = document.querySelector('#login-password');" & vbCrLf &
                                "            if (a) {a.value = '" & ArrLoginStr(1).Replace("\", "\\").Replace("'", "\'") & "';} else {return false;};" & vbCrLf &
                                "            a = document.querySelector('#signin-popup > div > div > div.modal-dialog > div.modal-body.grid-bg > form > div > div:nth-child(6) > button > span.default');" & vbCrLf &
                                "            if (a) {a.click();} else {return false;};" & vbCrLf &
                                "            return true" & vbCrLf &
                                "        };Login();"
                            ' The script returns false as soon as the ID field, the password field
                            ' or the submit button is missing.
                            If Not CBool(myBrowser.EvaluateScriptAsync(LoginScript).Result.Result) Then
                                If Autologin Then
                                    m_form1.Comment("ログイン情報の入力ができませんでした。")
                                    m_form1.Alert("ハイローの仕様変更の可能性があります。サポートにお問い合わせください。")
                                    Autoflgmeg = "失敗"
                                    ReloadLogin = False
                                    Autologin = False
                                    Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                    myBrowser.Dispose()
                                Else
                                    m_form1.Comment("ログイン情報の入力ができませんでした。")
                                    m_form1.Alert("ハイローの仕様変更の可能性があります。サポートにお問い合わせください。")
                                End If
                                Exit Sub

                            End If
                            Await Task.Delay(500)
                            ' Half a second after submitting, the shaking error box means the
                            ' credentials were rejected. Only auto mode gives up here; manual mode
                            ' keeps polling so the user can retype.
                            If CBool(myBrowser.EvaluateScriptAsync(
                               "function cheack() {
        	var a = document.querySelector('#signin-popup > div.modal-dialog-wrapper > div > div.modal-dialog > div.modal-body.grid-bg > form > div > div.form-message-error.form-message.shake.animated.shown');
        	if (a) {return true;};return false;};cheack();").Result.Result) Then
                                If Autologin Then
                                    m_form1.Comment("IDとPASSが間違っています。")
                                    m_form1.Alert("保存済のログイン情報に誤りがあります。")
                                    Autoflgmeg = "失敗"
                                    ReloadLogin = False
                                    Autologin = False
                                    Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                    myBrowser.Dispose()
                                    Exit Sub

                                End If
                            End If
                        Case "取引| HighLowバイナリーオプション",
                             "バイナリーオプション取引　オーストラリア、バイナリーオプション業者 - HighLow"
                            ' The trade page is not where account data is read. After a 3 s pause
                            ' the code loads the dashboard, and a later poll matches its title.
                            Await Task.Delay(3000)
                            myBrowser.Load("https://highlow.com/my-account/dashboard")
                            Await Task.Delay(2000)
                        Case " ダッシュボード |   HighLow  ",
                             "HighLow Markets",
                             "    ダッシュボード |   HighLow ",
                             "    管理画面 |   HighLow "
                            ' The login is finished once the dashboard shows. A ReloadLogin run
                            ' only restores the site session, so it closes without reading the
                            ' account.
                            IsLoginNow = False
                            If ReloadLogin Then
                                ReloadLogin = False
                                Autologin = False
                                Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                myBrowser.Dispose()

                                Exit Sub
                            Else
                                ' In manual mode an authenticated session is logged off first.
                                ' Reattaching LoginClass starts a new run once the logoff page has
                                ' loaded, and RealLogin is cleared so that run does not log off
                                ' again.
                                If m_form1.RealLogin Then
                                    m_form1.RealLogin = False
                                    AddHandler myBrowser.LoadingStateChanged, AddressOf LoginClass
                                    myBrowser.Load("https://trade.highlow.com/LogOff")
                                    Invoke(New SendById(AddressOf DateTimeCheackById), "Logout", "Logout", Nothing)
                                    Exit Sub

                                End If
                            End If
                            ' Polls every 2 s until the account ID, name and balance elements all
                            ' exist. Until then the script returns the string 'false'.
                            Do While myBrowser IsNot Nothing
                                Await Task.Delay(2000)
                                ' Returns "id|name|balance", with the full-width space in the name
                                ' made ordinary and the yen sign and commas dropped from the
                                ' balance. For example, ¥1,234,567 becomes 1234567.
                                Dim resp As String = myBrowser.EvaluateScriptAsync("function cheack() {
        	var a,b,c,d;
        	a = document.querySelector('#balance-holder > div.container > div > div.my-account-id > label > a');
        	if (a) {b = a.innerText;} else {return 'false';};
        	a = document.querySelector('#balance-holder > div.container > div > div.my-account-id > span');
        	if (a) {c = a.innerText.replace('　',' ');} else {return 'false';};
        	a = document.querySelector('#balance-holder > div.container > span > div:nth-child(1) > span');
        	if (a) {d = a.innerText.replace('¥','').split(',').join('');} else {return 'false';};
        	return b + '|' + c + '|' + d;
        };cheack();").Result.Result.ToString()
                                If resp <> "false" Then
                                    Dim Result() As String = resp.Split("|"c)
                                    ' The parsed balance becomes the starting balance in
                                    ' NumericUpDown8, which recomputes the target amounts through
                                    ' MoneyChanged.
                                    Invoke(New BC(AddressOf Balancechange), Integer.Parse(Result(2)))
                                    ' The licence server's answer for this ID is passed to
                                    ' DateTimeCheackById as its result. Only a date that is not in
                                    ' the past counts as authenticated.
                                    Dim myAccess As String = Access(Result(0))
                                    m_form1.IsOption1 = OptionCheack(Result(0))
                                    Invoke(New SendById(AddressOf DateTimeCheackById), myAccess, Result(0), Result(1))
                                    Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                    myBrowser.Dispose()
                                    Invoke(New SetFocusDelegate(AddressOf MenuTrue))
                                    Exit Sub

                                End If
                            Loop
                        Case "メンテナンス中"
                            m_form1.Comment("サイトがメンテナンス中のためログインに失敗しました。")
                            m_form1.Alert("サイトがメンテナンス中のためログインに失敗しました。")
                            ReloadLogin = False
                            Autologin = False
                            Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                            myBrowser.Dispose()
                            Invoke(New SetFocusDelegate(AddressOf MenuTrue))
                            Exit Sub

                    End Select
                Catch ex As Exception
                    ' Every exception in an iteration is swallowed. The loop only stops here once
                    ' the browser has been disposed.
                    If myBrowser.IsDisposed Then myBrowser = Nothing
                End Try
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Main form, used for the Comment and Alert log, the menu, RealLogin, IsOption1 and the list
    ''' of trading browsers.
    ''' </summary>
    Private ReadOnly m_form1 As Form1

    ''' <summary>
    ''' Set before a logout navigation. LoginClass clears it when the login page appears.
    ''' </summary>
    Public Logout As Boolean
    ''' <summary>
    ''' Auto mode: login failures close the window instead of leaving it open for the user.
    ''' </summary>
    Public Autologin As Boolean
    ''' <summary>
    ''' Re-login that only restores the session. The dashboard branch closes without reading the
    ''' account.
    ''' </summary>
    Public ReloadLogin As Boolean
    ''' <summary>
    ''' True from LoginPro until LoginClass reaches the dashboard.
    ''' </summary>
    Public IsLoginNow As Boolean
    Public TimeStop As Boolean
    Public BalanceFlag As Boolean
    Public RBFlg As Boolean
    Public ReHLFlg As Boolean
    Public network As Boolean
    Public ProfitStop As Boolean
    Public LossStop As Boolean
    Public LowBalanceStop As Boolean
    ''' <summary>
    ''' Set to the failure text when a login run fails.
    ''' </summary>
    Public Autoflgmeg As String
    ''' <summary>
    ''' Time server clock minus the local clock, filled by TimeDiffSub.
    ''' </summary>
    Public TimeDiff As TimeSpan

    'ログインの経過をコメント欄に書く
    Private ReadOnly DelegateLog1 As SetFocusDelegate = Sub() m_form1.Comment("ログイン画面を表示しました。")
    Private ReadOnly DelegateLog2 As SetFocusDelegate = Sub() m_form1.Comment("保存されているログイン情報を読み込みました。")
    Private ReadOnly DelegateLog3 As SetFocusDelegate = Sub() m_form1.Comment("保存されているログイン情報でのログインを取りやめました。")

    ''' <summary>
    ''' Builds the hour checkboxes before restoring settings, so saved hour states can find their
    ''' controls. It then recomputes the targets, measures the clock offset and starts the timer.
    ''' </summary>
    Public Sub New(form1 As Form1)
        InitializeComponent()
        m_form1 = form1
        '曜日ごとに0～23時のチェックボックスを並べる（名前は Timer1_Tick が探す頭文字＋時）
        Dim prefixes() As String = {"Sun_", "Mon_", "Tue_", "Wed_", "Fri_", "Sat_"}
        For i = 0 To 5
            For h As Integer = 0 To 23
                ' Four boxes per row, 70 px apart and 23 px per row. For example, hour 13 is at
                ' column 1, row 3, giving x=78 and y=75.
                DayPages(i).Controls.Add(New CheckBox With {.Name = prefixes(i) & h, .Text = h & "時", .Checked = True, .AutoSize = True,
                                                            .Location = New Point(8 + (h Mod 4) * 70, 6 + (h \ 4) * 23)})
            Next
        Next
        If File.Exists("log\UserData\setting.data") Then
            ' Each line is Name=Value, as written by SaveData, split at '=' into a dictionary
            ' keyed by control name.
            Dim saved = File.ReadAllLines("log\UserData\setting.data").Select(Function(l) l.Split("="c)).ToDictionary(Function(p) p(0), Function(p) p(1))
            ' Only controls named in the file are changed; the rest keep their defaults, and the
            ' hour boxes start checked. Object gives late binding so Value and Checked resolve at
            ' run time.
            For Each c As Object In SettingControls(Me).Where(Function(ctl) saved.ContainsKey(ctl.Name))
                If TypeOf c Is NumericUpDown Then c.Value = CDec(saved(c.Name)) Else c.Checked = CBool(saved(c.Name))
            Next
        End If
        ' Called directly so the panels and target amounts are right even when no settings file
        ' exists.
        MoneyChanged(Nothing, Nothing)
        TimeDiffSub()
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' The index matches the prefixes array in the constructor.
    ''' </summary>
    Private Function DayPages() As TabPage()
        Return {TabPage1_G3, TabPage2_G3, TabPage3_G3, TabPage4_G3, TabPage5_G3, TabPage6_G3}
    End Function

    '保存するコントロール（チェックボックス、ラジオボタン、数値）
    Private Iterator Function SettingControls(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            If TypeOf c Is CheckBox OrElse TypeOf c Is RadioButton OrElse TypeOf c Is NumericUpDown Then Yield c
            For Each child In SettingControls(c)
                Yield child
            Next
        Next
    End Function

    Public Sub SaveData()
        Directory.CreateDirectory("log\UserData")
        ' Writes Value as a decimal and Checked as True/False, the forms that CDec and CBool read
        ' back in the constructor.
        File.WriteAllLines("log\UserData\setting.data", SettingControls(Me).Select(Function(c As Object) CStr(c.Name & "=" & If(TypeOf c Is NumericUpDown, c.Value, c.Checked))))
    End Sub

    '閉じても隠すだけ（タイマーは動き続ける）
    Private Sub SettingForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close is turned into a hide. Other close reasons, such as application
        ' shutdown, go through.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

    Private Sub Button1_G1_Click(sender As Object, e As EventArgs) Handles Button1_G1.Click
        ' Both stay disabled until MenuTrue runs, either from LoginClass or when the login window
        ' closes.
        m_form1.MenuStrip1.Enabled = False
        Button1_G1.Enabled = False
        LoginPro()
    End Sub

    Public Sub MenuTrue()
        m_form1.MenuStrip1.Enabled = True
        Button1_G1.Enabled = True
    End Sub

    ''' <summary>
    ''' Shared handler: Button1_G3 checks every hour and Button2_G3 unchecks every hour. The cast in
    ''' the loop requires each day page to hold only CheckBoxes.
    ''' </summary>
    Private Sub Button1_G3_Click(sender As Object, e As EventArgs) Handles Button1_G3.Click, Button2_G3.Click
        For Each tp In DayPages()
            For Each cbx As CheckBox In tp.Controls
                cbx.Checked = sender Is Button1_G3
            Next
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Rebalance()
    End Sub

    '勝ち逃げ・ストップロスの設定額を開始口座残高から計算する
    Private Sub MoneyChanged(sender As Object, e As EventArgs) Handles CheckBox13.CheckedChanged, CheckBox14.CheckedChanged,
        RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged,
        NumericUpDown8.ValueChanged, NumericUpDown9.ValueChanged, NumericUpDown10.ValueChanged, NumericUpDown11.ValueChanged, NumericUpDown12.ValueChanged
        ' Each amount box is enabled only while its own radio button is chosen. The two targets
        ' are the starting balance plus the win amount and minus the loss amount. For example, a
        ' start of 100,000 with 10% win and 20% loss shows 110,000 and 80,000.
        Panel1.Enabled = CheckBox13.Checked
        Panel2.Enabled = CheckBox14.Checked
        NumericUpDown9.Enabled = RadioButton3.Checked
        NumericUpDown10.Enabled = RadioButton4.Checked
        NumericUpDown11.Enabled = RadioButton5.Checked
        NumericUpDown12.Enabled = RadioButton6.Checked
        Dim start = NumericUpDown8.Value
        TextBox3.Text = (start + If(RadioButton3.Checked, start * NumericUpDown9.Value / 100, NumericUpDown10.Value)).ToString("#,0")
        TextBox4.Text = (start - If(RadioButton5.Checked, start * NumericUpDown11.Value / 100, NumericUpDown12.Value)).ToString("#,0")
    End Sub

    Public Sub Balancechange(balance As Integer)
        ' NumericUpDown throws if the balance lies outside its Minimum and Maximum.
        NumericUpDown8.Value = balance
    End Sub

    '最初のブラウザの残高を開始口座残高にする
    Public Sub Rebalance()
        If m_form1.HighLow.Count = 0 Then
            m_form1.Comment("残高を取得できるブラウザが見つかりませんでした。")
            Exit Sub
        End If
        ' Every non-digit is stripped, so ¥50,000 becomes 50000. The script's 'false' reply
        ' becomes "" and is treated as a failure.
        Dim balance = Regex.Replace(CStr(m_form1.HighLow(0).Browser.EvaluateScriptAsync("function LC(){var a = document.querySelector('#balance');if (a) {return a.innerText;};return 'false';};LC();").Result.Result), "[^\d]", "")
        If balance = "" Then
            m_form1.Comment("残高を取得できませんでした。")
            Exit Sub
        End If
        Balancechange(CInt(balance))
        m_form1.Comment("開始口座残高を更新しました。")
    End Sub

    '時刻サーバーとの時差
    Public Sub TimeDiffSub()
        Try
            Using res = Net.WebRequest.Create(My.Settings.TimeUrl).GetResponse()
                ' The HTTP Date header is in GMT and is converted to local time. A server at
                ' 12:00:05 against a local 12:00:00 gives +5 s. On failure TimeDiff keeps its
                ' previous value.
                TimeDiff = DateTime.Parse(res.Headers("Date")).ToLocalTime - DateTime.Now
            End Using
        Catch ex As Exception
            m_form1.Comment("時刻の取得に失敗しました。")
        End Try
    End Sub

    'ログイン画面を開く（読み込みが終わると LoginClass が続ける）
    Public Sub LoginPro()
        IsLoginNow = True
        Dim loginForm As New Form With {.Text = "ログイン", .ClientSize = New Size(1000, 700)}
        ' The handler picks up the login once this first page has loaded.
        Dim browser As New WinForms.ChromiumWebBrowser("https://highlow.com/login") With {.Dock = DockStyle.Fill}
        AddHandler browser.LoadingStateChanged, AddressOf LoginClass
        Dim saveButton As New Button With {.Text = "入力情報の保存", .Dock = DockStyle.Bottom, .Height = 40}
        ' The closure keeps this window's browser for SaveLogin.
        AddHandler saveButton.Click, Sub() SaveLogin(browser)
        '閉じたら認証ボタンとメニューを戻す
        AddHandler loginForm.FormClosed, Sub() MenuTrue()
        loginForm.Controls.Add(browser)
        loginForm.Controls.Add(saveButton)
        loginForm.Show()
    End Sub

    '画面に入力されたIDとパスを次回の自動ログイン用に保存する
    Private Sub SaveLogin(browser As WinForms.ChromiumWebBrowser)
        ' Joins both fields with '|', the format LoginClass splits. If either field is missing the
        ' script errors, Result is Nothing and nothing is saved.
        Dim idPass = browser.EvaluateScriptAsync("document.querySelector('#login-username').value + '|' + document.querySelector('#login-password').value").Result.Result
        If idPass Is Nothing Then
            m_form1.Comment("ログイン情報を読み取れませんでした。")
            Exit Sub
        End If
        Directory.CreateDirectory("log\UserData")
        ' The trailing CrLf lets ReadLine in LoginClass return exactly the base64 text.
        File.WriteAllText("log\UserData\logincache.data", Convert.ToBase64String(Encoding.UTF8.GetBytes(idPass)) & vbCrLf)
        m_form1.Comment("ログイン情報を保存しました。")
    End Sub

    Public Function Base64Decode(text As String, enc As Encoding) As String
        ' Convert.FromBase64String throws FormatException on invalid text. In LoginClass that
        ' lands in the outer Catch.
        Return enc.GetString(Convert.FromBase64String(text))
    End Function

    '改行やタブなどの制御文字を取り除く（空白は残す）
    Public Function EraceCtrlString(text As String) As String
        Return Regex.Replace(text, "\p{Cc}", "")
    End Function

    'ライセンスサーバーの答え（設定がない、つながらない場合は空）
    Private Function LicenceAnswer(query As String) As String
        ' Any failure gives "". Access then yields a result that DateTimeCheackById cannot parse,
        ' and OptionCheack returns False because only "OK" passes.
        Try
            Using client As New Net.WebClient With {.Encoding = Encoding.UTF8}
                Return client.DownloadString(My.Settings.LicenceUrl & "?" & query)
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function Access(id As String) As String
        Return LicenceAnswer("id=" & Uri.EscapeDataString(id))
    End Function

    Public Function OptionCheack(id As String) As Boolean
        Return LicenceAnswer("id=" & Uri.EscapeDataString(id) & "&option=1") = "OK"
    End Function

    '認証結果を表示する（期限の過ぎていない日付が返ってきたときだけ認証済み）
    Public Sub DateTimeCheackById(result As String, id As String, userName As String)
        ' "Logout" is a marker, not a server answer: it resets the display without touching
        ' RealLogin.
        If result = "Logout" Then
            TextBox1_G1.Text = "未認証"
            TextBox2_G1.Text = "未認証"
            Label3_G1.Text = "※認証ボタンからユーザー認証をしてください。"
            Exit Sub
        End If
        TextBox1_G1.Text = id
        TextBox2_G1.Text = userName
        Dim limit As DateTime
        ' The expiry day itself still counts, because TryParse on a date-only answer gives
        ' midnight, which equals Today.
        If DateTime.TryParse(result, limit) AndAlso limit >= DateTime.Today Then
            m_form1.RealLogin = True
            Label3_G1.Text = "認証済み（有効期限 " & limit.ToString("yyyy/MM/dd") & "）"
            m_form1.Comment("ユーザー認証に成功しました。")
        Else
            Label3_G1.Text = "※ユーザー認証ができませんでした。"
            m_form1.Comment("ユーザー認証ができませんでした。")
        End If
    End Sub

End Class
