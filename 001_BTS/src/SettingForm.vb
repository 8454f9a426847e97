Imports System.IO
Imports System.Text
Imports CefSharp

Partial Public Class SettingForm
    Inherits Form

    Private Async Sub LoginClass(ByVal sender As Object, ByVal e As CefSharp.LoadingStateChangedEventArgs)
        If Not e.IsLoading Then
            Dim myBrowser As WinForms.ChromiumWebBrowser = CType(sender, WinForms.ChromiumWebBrowser)
            RemoveHandler myBrowser.LoadingStateChanged, AddressOf LoginClass
            Await Task.Delay(1000)
            e.Browser.StopLoad()
            myBrowser.SetZoomLevel(-2)
            Dim Blflg As Boolean = False
            Do While myBrowser IsNot Nothing
                Try
                    Await Task.Delay(500)
                    Dim address2 As String = myBrowser.EvaluateScriptAsync("function MyStatusName() {var a = document.querySelector('head > title');if (a) {return a.innerText;};return null};MyStatusName();").Result.Result.ToString()
                    address2 = EraceCtrlString(address2)
                    Select Case address2
                        Case "ログイン |   HighLow ", "HighLow - My Account"
                            If Logout Then
                                Invoke(New SendById(AddressOf DateTimeCheackById), "Logout", "Logout", Nothing)
                                Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                myBrowser.Dispose()
                                Invoke(New SetFocusDelegate(AddressOf MenuTrue))
                                Logout = False
                                Exit Sub

                            End If
                            If Blflg Then Continue Do
                            If Not Autologin Then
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
                            Try
                                Using sr = New StreamReader("log\UserData\logincache.data", Encoding.UTF8)
                                    LoginStr = sr.ReadLine
                                End Using
                                If LoginStr = "" Then
                                    Autoflgmeg = "失敗"
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                Autoflgmeg = "失敗"
                                Exit Sub
                            End Try
                            Invoke(DelegateLog2)
                            Blflg = True
                            If Not Autologin Then
                                Dim Answer As DialogResult
                                Invoke(Sub() Answer = MessageBox.Show("保存されているログイン情報で" & vbCrLf & "ログインを行いますか？", "BTS", MessageBoxButtons.YesNo, MessageBoxIcon.Information))
                                Select Case Answer
                                    Case DialogResult.No
                                        Invoke(DelegateLog3)
                                        Continue Do
                                End Select
                            End If
                            Dim ArrLoginStr() As String = Base64Decode(LoginStr, Encoding.UTF8).Split("|"c)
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
                            Await Task.Delay(3000)
                            myBrowser.Load("https://highlow.com/my-account/dashboard")
                            Await Task.Delay(2000)
                        Case " ダッシュボード |   HighLow  ",
                             "HighLow Markets",
                             "    ダッシュボード |   HighLow ",
                             "    管理画面 |   HighLow "
                            IsLoginNow = False
                            If ReloadLogin Then
                                ReloadLogin = False
                                Autologin = False
                                Invoke(New SetFocusDelegate(AddressOf myBrowser.Parent.Dispose))
                                myBrowser.Dispose()

                                Exit Sub
                            Else
                                If m_form1.RealLogin Then
                                    m_form1.RealLogin = False
                                    AddHandler myBrowser.LoadingStateChanged, AddressOf LoginClass
                                    myBrowser.Load("https://trade.highlow.com/LogOff")
                                    Invoke(New SendById(AddressOf DateTimeCheackById), "Logout", "Logout", Nothing)
                                    Exit Sub

                                End If
                            End If
                            Do While myBrowser IsNot Nothing
                                Await Task.Delay(2000)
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
                                    Invoke(New BC(AddressOf Balancechange), Integer.Parse(Result(2)))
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
                End Try
            Loop
        End If
    End Sub

End Class
