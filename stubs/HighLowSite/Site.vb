' Stand-in for the broker's web sites (highlow.com, trade.highlow.com, demotrade.highlow.com) and for the
' licence server, which always refuses. Plain HTTP on 127.0.0.1; the browser stand-in sends every host here.
' Usage: HighLowSite.exe [port] [account file]   (defaults: 8080, account.txt beside the program)
' The account file (key=value lines: id, name, password, real, demo, maintenance on/off) is read on every request.
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Each loopback connection is served on its own task: Serve reads the request line, headers and a
''' body sized by Content-Length, and Route picks the answer by host and path, rereading the account
''' file every time. The Sessions dictionary is shared across those tasks, so every read or write of
''' it is taken under a lock on the dictionary. A successful POST login adds a real-account token,
''' the quick demo login adds a demo token, and log-off removes the token. The cookie carrying the
''' token is set on the parent domain, so every subdomain sees it. Each connection gets exactly one
''' response and is then closed.
''' </summary>
Module Site

    Private AccountFile As String
    ' Session token -> True for a real account session, False for a demo session.
    Private ReadOnly Sessions As New Dictionary(Of String, Boolean)

    Sub Main(args As String())
        Dim port = If(args.Length > 0, Integer.Parse(args(0)), 8080)
        AccountFile = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "account.txt"))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("HighLowSite on http://127.0.0.1:" & port & "/")
        Do
            Dim client = listener.AcceptTcpClient()
            Threading.Tasks.Task.Run(Sub() Serve(client))
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Using stream = client.GetStream(), reader = New StreamReader(stream, Encoding.ASCII)
            Dim request = reader.ReadLine()
            If request Is Nothing Then Return
            Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Do
                Dim line = reader.ReadLine()
                If String.IsNullOrEmpty(line) Then Exit Do
                Dim colon = line.IndexOf(":"c)
                If colon > 0 Then headers(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
            Loop
            Dim body = ""
            If headers.ContainsKey("Content-Length") Then
                Dim buffer(Integer.Parse(headers("Content-Length")) - 1) As Char
                reader.ReadBlock(buffer, 0, buffer.Length)
                body = New String(buffer)
            End If
            Dim parts = request.Split(" "c)
            Dim host = If(headers.ContainsKey("Host"), headers("Host").Split(":"c)(0).ToLowerInvariant(), "")
            Dim answer = Route(parts(0), host, parts(1).Split("?"c)(0), headers, body)
            Dim bytes = Encoding.UTF8.GetBytes(answer.Body)
            Dim head = "HTTP/1.1 " & answer.Status & vbCrLf &
                "Date: " & DateTime.UtcNow.ToString("r") & vbCrLf &
                "Content-Type: " & answer.ContentType & vbCrLf &
                "Content-Length: " & bytes.Length & vbCrLf &
                answer.Headers & "Connection: close" & vbCrLf & vbCrLf
            Dim headBytes = Encoding.UTF8.GetBytes(head)
            stream.Write(headBytes, 0, headBytes.Length)
            stream.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    Private Class Answer
        Public Status As String = "200 OK"
        Public ContentType As String = "text/html; charset=utf-8"
        Public Headers As String = ""
        Public Body As String = ""
    End Class

    Private Function Route(method As String, host As String, path As String, headers As Dictionary(Of String, String), body As String) As Answer
        If path = "/licence" Then Return New Answer With {.ContentType = "text/plain", .Body = "NG"}
        Dim account = File.ReadAllLines(AccountFile, Encoding.UTF8).Where(Function(l) l.Contains("=")).
            ToDictionary(Function(l) l.Substring(0, l.IndexOf("="c)).Trim(), Function(l) l.Substring(l.IndexOf("="c) + 1).Trim())
        If account("maintenance") = "on" Then Return Page("メンテナンス中", "<p>ただいまメンテナンス中です。</p>")

        Dim token = SessionOf(headers)
        Dim isReal As Boolean
        Dim hasSession As Boolean
        SyncLock Sessions
            hasSession = token IsNot Nothing AndAlso Sessions.TryGetValue(token, isReal)
        End SyncLock

        If host = "highlow.com" AndAlso path = "/login" Then
            If method = "POST" Then
                Dim form = ParseForm(body)
                If form.ContainsKey("username") AndAlso form.ContainsKey("password") AndAlso
                    form("username") = account("id") AndAlso form("password") = account("password") Then
                    Dim answer = Redirect("http://trade.highlow.com/")
                    answer.Headers &= NewSession(True)
                    Return answer
                End If
                Return LoginPage(True)
            End If
            Return LoginPage(False)
        ElseIf host = "highlow.com" AndAlso path = "/my-account/dashboard" Then
            If Not hasSession Then Return Redirect("http://highlow.com/login")
            Return Page("    ダッシュボード |   HighLow ",
                "<div id=""balance-holder""><div class=""container""><div><div class=""my-account-id"">" &
                "<label>ID: <a href=""#"">" & WebUtility.HtmlEncode(account("id")) & "</a></label>" &
                "<span>" & WebUtility.HtmlEncode(account("name")) & "</span></div></div>" &
                "<span><div>残高 <span>" & Yen(account(If(isReal, "real", "demo"))) & "</span></div></span></div></div>")
        ElseIf (host = "demotrade.highlow.com" OrElse host = "trade.highlow.com") AndAlso path = "/Account/QuickDemoLogin" Then
            Dim answer = TradePage(True, account("demo"))
            answer.Headers &= NewSession(False)
            Return answer
        ElseIf host = "trade.highlow.com" AndAlso path = "/LogOff" Then
            If hasSession Then
                SyncLock Sessions
                    Sessions.Remove(token)
                End SyncLock
            End If
            Dim answer = Redirect("http://highlow.com/login")
            answer.Headers &= "Set-Cookie: session=; Domain=highlow.com; Path=/; Max-Age=0" & vbCrLf
            Return answer
        ElseIf (host = "trade.highlow.com" OrElse host = "demotrade.highlow.com") AndAlso path = "/" Then
            Return TradePage(hasSession, account(If(isReal, "real", "demo")))
        ElseIf path = "/" Then
            Return New Answer With {.ContentType = "text/plain", .Body = "HighLowSite"}
        End If
        Return New Answer With {.Status = "404 Not Found", .ContentType = "text/plain", .Body = "Not Found"}
    End Function

    Private Function SessionOf(headers As Dictionary(Of String, String)) As String
        If Not headers.ContainsKey("Cookie") Then Return Nothing
        For Each cookie In headers("Cookie").Split(";"c)
            Dim pair = cookie.Trim().Split("="c)
            If pair(0) = "session" AndAlso pair.Length > 1 Then Return pair(1)
        Next
        Return Nothing
    End Function

    Private Function NewSession(isReal As Boolean) As String
        Dim token = Guid.NewGuid().ToString("N")
        SyncLock Sessions
            Sessions(token) = isReal
        End SyncLock
        Return "Set-Cookie: session=" & token & "; Domain=highlow.com; Path=/" & vbCrLf
    End Function

    Private Function ParseForm(body As String) As Dictionary(Of String, String)
        Dim form As New Dictionary(Of String, String)
        For Each pair In body.Split("&"c).Where(Function(p) p.Contains("="))
            Dim kv = pair.Split("="c)
            form(WebUtility.UrlDecode(kv(0))) = WebUtility.UrlDecode(kv(1))
        Next
        Return form
    End Function

    Private Function Yen(amount As String) As String
        Return "¥" & Long.Parse(amount).ToString("#,0")
    End Function

    Private Function Redirect(location As String) As Answer
        Return New Answer With {.Status = "302 Found", .Headers = "Location: " & location & vbCrLf}
    End Function

    Private Function Page(title As String, content As String) As Answer
        Return New Answer With {.Body = "<!DOCTYPE html><html><head><meta charset=""utf-8""><title>" & title & "</title></head><body>" & content & "</body></html>"}
    End Function

    Private Function LoginPage(failed As Boolean) As Answer
        Return Page("ログイン |   HighLow ",
            "<div class=""page-content signup""><nav>HighLow</nav>" &
            "<div id=""signin-popup""><div class=""modal-dialog-wrapper""><div><div class=""modal-dialog"">" &
            "<div class=""modal-body grid-bg""><form method=""post"" action=""/login""><div>" &
            "<div>ログイン</div>" &
            "<div><input id=""login-username"" name=""username"" placeholder=""ID""></div>" &
            "<div><input id=""login-password"" name=""password"" type=""password"" placeholder=""パスワード""></div>" &
            "<div></div><div></div>" &
            "<div><button type=""submit""><span class=""default"">ログイン</span></button></div>" &
            If(failed, "<div class=""form-message-error form-message shake animated shown"">IDまたはパスワードが正しくありません。</div>", "") &
            "</div></form></div>" &
            "<div class=""modal-footer clearfix"">口座をお持ちでない方</div>" &
            "</div></div></div><div class=""modal-bottom-strip"">HighLow</div></div></div>")
    End Function

    ' The trade page: the site's clock in #time, and the balance only while a session is open.
    Private Function TradePage(hasSession As Boolean, balance As String) As Answer
        Dim now = DateTime.Now
        Return Page("取引| HighLowバイナリーオプション",
            "<div id=""time"">" & now.ToString("HH:mm:ss") & "</div>" &
            If(hasSession, "<div id=""account-balance"">残高 <span id=""balance"">" & Yen(balance) & "</span></div>", "") &
            "<script>var t0 = Date.now(), s0 = " & CInt(now.TimeOfDay.TotalSeconds) & ";" &
            "setInterval(function () { var s = (s0 + Math.floor((Date.now() - t0) / 1000)) % 86400;" &
            "document.getElementById('time').innerText = [s / 3600, s / 60 % 60, s % 60].map(function (n) { return ('0' + Math.floor(n)).slice(-2); }).join(':'); }, 1000);</script>")
    End Function

End Module
