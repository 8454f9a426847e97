Imports CefSharp
Imports CefSharp.WinForms

'ハイローの取引画面のウィンドウ
Public Class HlFrom
    Inherits Form

    Public Browser As ChromiumWebBrowser
    Public reload As Boolean
    ''' <summary>
    ''' The main form whose HighLow list holds this window while it is open.
    ''' </summary>
    Private ReadOnly m_form1 As Form1

    Public Sub New(form1 As Form1)
        m_form1 = form1
        Text = "HighLow"
        ClientSize = New Size(1000, 700)
        ' RealLogin is read once here, so real accounts open the trade page and others the quick
        ' demo login.
        Browser = New ChromiumWebBrowser(If(form1.RealLogin, "https://trade.highlow.com/", "https://demotrade.highlow.com/Account/QuickDemoLogin")) With {.Dock = DockStyle.Fill}
        Controls.Add(Browser)
        m_form1.HighLow.Add(Me)
    End Sub

    Private Sub HlFrom_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        m_form1.HighLow.Remove(Me)
    End Sub

    Public Sub ReloadTub()
        ' Stays True until the handler sees loading end, and callers poll it to wait for the
        ' reload.
        reload = True
        ' Added for each reload and removed by the handler on the first event where loading has
        ' ended.
        AddHandler Browser.LoadingStateChanged, AddressOf WebBrowserOnLoadingStateChanged
        Browser.Reload()
    End Sub

    '読み込みが終わったら reload を下ろし、自分を外す
    Public Sub WebBrowserOnLoadingStateChanged(sender As Object, e As LoadingStateChangedEventArgs)
        If Not e.IsLoading Then
            RemoveHandler Browser.LoadingStateChanged, AddressOf WebBrowserOnLoadingStateChanged
            reload = False
        End If
    End Sub

    Public Sub ChartFocus()
        Browser.Focus()
    End Sub

End Class
