Imports System.Text
Imports BTS

' BTS's functions, each driven through its forms against the site and browser stand-ins.
<Collection("BTS")>
Public Class BtsTests
    Inherits BtsTest

    Public Sub New(app As BtsApp)
        MyBase.New(app)
    End Sub

    <Fact>
    Public Sub StartShowsTheMenuAndTheSettingsWithEveryDayHourBox()
        Assert.Equal({"設定", "ブラウザ追加", "緊急停止", "ログアウト"}, App.OnUi(Function() App.Form.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()))
        Dim s = App.Setting
        Assert.True(App.OnUi(Function() s.Visible AndAlso s.Icon IsNot Nothing))
        ' Prefixes and tab pages pair by index; each page must hold exactly 24 check boxes named
        ' prefix plus hour, e.g. "Mon_0" to "Mon_23" for i = 1, and Cast(Of CheckBox) throws on
        ' any other control.
        Dim prefixes = {"Sun_", "Mon_", "Tue_", "Wed_", "Fri_", "Sat_"}
        Dim pages = {s.TabPage1_G3, s.TabPage2_G3, s.TabPage3_G3, s.TabPage4_G3, s.TabPage5_G3, s.TabPage6_G3}
        For i = 0 To 5
            Dim page = pages(i), prefix = prefixes(i)
            Dim names = App.OnUi(Function() page.Controls.Cast(Of CheckBox).Select(Function(c) c.Name).ToArray())
            Assert.Equal(Enumerable.Range(0, 24).Select(Function(h) prefix & h), names)
        Next
        ' Closing hides the settings form without disposing it, so the menu item shows the same
        ' instance again.
        App.OnUi(Sub() s.Close())
        Assert.False(App.OnUi(Function() s.Visible OrElse s.IsDisposed))
        App.OnUi(Sub() App.Form.設定ToolStripMenuItem.PerformClick())
        Assert.True(App.OnUi(Function() s.Visible))
    End Sub

    <Fact>
    Public Sub TradeWindowOpensOnTheDemoPageGivesItsBalanceAndLeavesWhenClosed()
        Dim hl = App.AddBrowser()
        Assert.Equal(1, App.OnUi(Function() App.Form.HighLow.Count))
        ' Button1 reads the open window's balance into NumericUpDown8; once HighLow is empty the
        ' same click only logs that no window was found.
        App.OnUi(Sub() App.Setting.Button1.PerformClick())
        Assert.Equal(1000000D, App.OnUi(Function() App.Setting.NumericUpDown8.Value))
        App.OnUi(Sub() hl.Close())
        Assert.Empty(App.OnUi(Function() App.Form.HighLow))
        App.OnUi(Sub() App.Setting.Button1.PerformClick())
        App.WaitComment("残高を取得できるブラウザが見つかりませんでした。")
    End Sub

    Private Function LoginBrowser() As CefSharp.WinForms.ChromiumWebBrowser
        ' The login window is waited for, then found by its title, not by a reference.
        App.WaitFor(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Text = "ログイン"))
        Return App.OnUi(Function() Application.OpenForms.Cast(Of Form).First(Function(f) f.Text = "ログイン").Controls.OfType(Of CefSharp.WinForms.ChromiumWebBrowser).First())
    End Function

    <Fact>
    Public Sub LoginSavesTheTypedLoginThenLogsInWithItAndTheLicenceRefuses()
        Dim s = App.Setting
        App.OnUi(Sub() s.Button1_G1.PerformClick())
        ' While login runs, the menu and login button stay disabled until the login window closes.
        Assert.False(App.OnUi(Function() App.Form.MenuStrip1.Enabled OrElse s.Button1_G1.Enabled))
        Dim browser = LoginBrowser()
        App.WaitFor(Function() s.Autoflgmeg = "失敗")
        Assert.Contains("ログイン画面を表示しました。", App.Comments())
        ' The page's fields are filled by script; the save button is found by its text and must
        ' write the Base64 "id|pass" file.
        browser.EvaluateScriptAsync("document.querySelector('#login-username').value = '1234567'; document.querySelector('#login-password').value = 'pass1234';").Wait()
        App.OnUi(Sub() browser.Parent.Controls.OfType(Of Button).First(Function(b) b.Text = "入力情報の保存").PerformClick())
        Assert.Equal("1234567|pass1234", Encoding.UTF8.GetString(Convert.FromBase64String(File.ReadAllText("log\UserData\logincache.data").Trim())))
        App.OnUi(Sub() browser.Parent.FindForm().Close())
        Assert.True(App.OnUi(Function() App.Form.MenuStrip1.Enabled AndAlso s.Button1_G1.Enabled))

        ' With a saved login, the second click asks whether to use it; Yes logs in, and the
        ' 123,456 balance comes from the real= line of account.txt.
        App.OnUi(Sub() s.Button1_G1.PerformClick())
        App.Answer(DialogResult.Yes)
        App.WaitFor(Function() App.Form.MenuStrip1.Enabled)
        Assert.Equal(123456D, App.OnUi(Function() s.NumericUpDown8.Value))
        ' The check at LicenceUrl refuses, so RealLogin stays False and the refusal shows in
        ' Label3_G1.
        Assert.Equal({"1234567", "山田 太郎", "※ユーザー認証ができませんでした。"}, App.OnUi(Function() {s.TextBox1_G1.Text, s.TextBox2_G1.Text, s.Label3_G1.Text}))
        Assert.False(App.Form.RealLogin)
        Assert.Contains("ユーザー認証ができませんでした。", App.Comments())
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) f.Text = "ログイン")

        App.OnUi(Sub() App.Form.ログアウトToolStripMenuItem.PerformClick())
        ' Logout resets ID and name to "未認証" and clears Logout once done.
        App.WaitFor(Function() s.TextBox1_G1.Text = "未認証" AndAlso s.TextBox2_G1.Text = "未認証" AndAlso Not s.Logout)
    End Sub

    <Fact>
    Public Sub DeclinedSavedLoginIsLoggedAndNotUsed()
        SaveLogin("1234567", "pass1234")
        App.OnUi(Sub() App.Setting.Button1_G1.PerformClick())
        ' Answering No leaves the login page showing, checked by its title text, spaces included.
        App.Answer(DialogResult.No)
        App.WaitComment("保存されているログイン情報でのログインを取りやめました。")
        Assert.Equal("ログイン |   HighLow ", LoginBrowser().EvaluateScriptAsync("document.querySelector('head > title').textContent").Result.Result)
    End Sub

    <Fact>
    Public Sub AutomaticLoginWithAWrongSavedPasswordFails()
        SaveLogin("1234567", "wrong")
        ' LoginPro is called directly with the automatic-login flags set, on the UI thread;
        ' ReloadLogin goes False when the attempt ends.
        App.OnUi(Sub()
                     App.Setting.ReloadLogin = True
                     App.Setting.Autologin = True
                     App.Setting.LoginPro()
                 End Sub)
        App.WaitFor(Function() Not App.Setting.ReloadLogin)
        Assert.Equal("失敗", App.Setting.Autoflgmeg)
        App.WaitComment("IDとPASSが間違っています。")
    End Sub

    <Fact>
    Public Sub MaintenanceStopsTheLogin()
        ' maintenance=on in account.txt makes the login fail; the message box must be answered
        ' before the menu is enabled again.
        App.SetAccount(maintenance:="on")
        App.OnUi(Sub() App.Setting.Button1_G1.PerformClick())
        App.WaitComment("サイトがメンテナンス中のためログインに失敗しました。")
        App.Answer(DialogResult.OK)
        App.WaitFor(Function() App.Form.MenuStrip1.Enabled)
    End Sub

    <Fact>
    Public Sub MoneyManagementKeepsTheLimitsCurrent()
        Dim s = App.Setting
        App.OnUi(Sub()
                     s.NumericUpDown8.Value = 100000
                     s.CheckBox13.Checked = True
                     s.CheckBox14.Checked = True
                 End Sub)
        ' From 100,000 with the default amounts, the limits sit 3,000 either side: 103,000 and
        ' 97,000.
        Assert.Equal({"103,000", "97,000"}, App.OnUi(Function() {s.TextBox3.Text, s.TextBox4.Text}))
        Assert.True(App.OnUi(Function() s.Panel1.Enabled AndAlso s.Panel2.Enabled AndAlso s.NumericUpDown9.Enabled AndAlso Not s.NumericUpDown10.Enabled))
        App.OnUi(Sub()
                     s.RadioButton4.Checked = True
                     s.NumericUpDown10.Value = 5000
                     s.RadioButton6.Checked = True
                     s.NumericUpDown12.Value = 20000
                     s.NumericUpDown8.Value = 200000
                 End Sub)
        ' RadioButton4 with 5,000 and RadioButton6 with 20,000 on 200,000 give 200,000 + 5,000 =
        ' 205,000 and 200,000 − 20,000 = 180,000; these choices enable NumericUpDown10 and disable
        ' 9 and 11.
        Assert.Equal({"205,000", "180,000"}, App.OnUi(Function() {s.TextBox3.Text, s.TextBox4.Text}))
        Assert.True(App.OnUi(Function() Not s.NumericUpDown9.Enabled AndAlso s.NumericUpDown10.Enabled AndAlso Not s.NumericUpDown11.Enabled))
        App.OnUi(Sub()
                     s.RadioButton3.Checked = True
                     s.RadioButton5.Checked = True
                     s.CheckBox13.Checked = False
                     s.CheckBox14.Checked = False
                 End Sub)
        ' Unchecking both boxes disables both panels.
        Assert.False(App.OnUi(Function() s.Panel1.Enabled OrElse s.Panel2.Enabled))
    End Sub

End Class
