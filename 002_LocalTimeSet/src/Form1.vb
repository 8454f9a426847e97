' On startup, the form requests the URL held in settings, reads the HTTP Date header of the
' response and sets the Windows local clock from it through the kernel32 SetLocalTime call. Each
' step and any error is appended to TextBox1. Five seconds later the form disposes itself.
Imports System.Net

Public Class Form1

    '時刻を設定する必要な関数
    <System.Runtime.InteropServices.DllImportAttribute("kernel32.dll")>
    Public Shared Function SetLocalTime(ByRef sysTime As SystemTime) As Boolean
    End Function

    ''' <summary>
    ''' Fields are Shorts in the Win32 SYSTEMTIME order, because the structure is passed ByRef to
    ''' SetLocalTime; wDayOfWeek is left at zero.
    ''' </summary>
    Structure SystemTime
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDayOfWeek As Short
        Dim wDay As Short
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
        Dim wMilliseconds As Short
    End Structure

    'システムのローカル時刻を設定する
    Private Sub SetSysTime(dtm As DateTime)
        Dim sysTm = New SystemTime
        sysTm.wYear = dtm.Year
        sysTm.wMonth = dtm.Month
        sysTm.wDay = dtm.Day
        sysTm.wHour = dtm.Hour
        sysTm.wMinute = dtm.Minute
        sysTm.wSecond = dtm.Second
        sysTm.wMilliseconds = dtm.Millisecond

        ' A failed call is only logged and raises no exception.
        If Not SetLocalTime(sysTm) Then
            Comment("ローカル時刻の更新に失敗しました")
        End If
    End Sub

    Private Sub Comment(Com As String)
        TextBox1.Text = TextBox1.Text + Com + vbCrLf & vbCrLf

    End Sub

    ''' <summary>
    ''' GetResponse blocks the UI thread, while the later Await keeps the countdown responsive.
    ''' </summary>
    Private Async Sub Me_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim url As String = My.Settings.TimeUrl 'Google

        'リクエストのオブジェクトを作成
        Dim req As System.Net.HttpWebRequest = Nothing

        Try
            Comment("Googleにリクエストを開始します")
            'オブジェクトの作成
            req = System.Net.WebRequest.Create(url)

            'サーバーからのレスポンスを受信
            Using res As System.Net.WebResponse = req.GetResponse()
                Comment("時刻を取得します")
                'ヘッダーからDateを取得
                Dim DateTimeStr As String = res.Headers("Date")
                If DateTimeStr = Nothing Then
                    Comment("時刻の取得に失敗しました")
                    ' Exit Try skips the clock update, but Finally still runs.
                    Exit Try
                End If
                Comment("ローカル時刻を更新します")
                SetSysTime(DateTime.Parse(DateTimeStr).ToLocalTime)
                Comment(DateTimeStr)
            End Using
        Catch ex As Exception
            Comment("時刻の取得に失敗しました")
            Comment(ex.Message)
        Finally
            Comment("リクエストを終了します")
            'リクエストを終了
            If req IsNot Nothing Then
                ' Abort runs whether or not the response arrived.
                req.Abort()
            End If
        End Try


        ' 5秒後にアプリケーションを終了
        Dim TX As String = TextBox1.Text
        For i As Integer = 0 To 4
            ' Rebuilding from the TX snapshot shows only the latest timestamp instead of
            ' accumulating them.
            TextBox1.Text = TX + "(" + DateTime.Now.ToString + ")"
            Await Task.Delay(1000)
        Next
        'ウィンドウを閉じる
        Dispose()
    End Sub

End Class
