Imports System.IO
Imports System.Text

Namespace My

    Partial Friend Class MyApplication

        ' コメント欄の行のうち、まだログファイルに書いていないもの（R：実口座ログイン中、D：それ以外）。
        Friend ReadOnly RLog As New StringBuilder
        Friend ReadOnly DLog As New StringBuilder

        Public Sub RLogwrite()
            WriteLog(RLog, "R")
        End Sub

        Public Sub DLogwrite()
            WriteLog(DLog, "D")
        End Sub

        ' log\ の日付ごとのファイルに追記する。
        Private Sub WriteLog(lines As StringBuilder, kind As String)
            Directory.CreateDirectory("log")
            ' Real-account lines go to a file named R_ followed by yyyyMMdd and .log, and other
            ' lines to a D_ file. The date is taken at write time.
            File.AppendAllText("log\" & kind & "_" & DateTime.Now.ToString("yyyyMMdd") & ".log", lines.ToString(), Encoding.UTF8)
            ' Cleared so that the next write appends only lines added after this one.
            lines.Clear()
        End Sub

    End Class

End Namespace
