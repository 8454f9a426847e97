Imports System.IO

''' <summary>
''' Main window that owns the settings form, the list of open trade-browser windows and the
''' timestamped comment pane. On load it creates and shows SettingForm, shows the trading date in
''' its title and, if CheckBox1 on the settings form is checked, reopens one HlFrom per saved line
''' of log\UserData\window.data. Windowdata writes that file back from the current HighLow list.
''' Comment appends to TextBox1 and to My.Application's RLog or DLog buffer, chosen by RealLogin.
''' The menu items set Emergency, reopen the settings, add a browser or log out through the settings
''' form.
''' </summary>
Public Class Form1

    Public RealLogin As Boolean
    Public IsOption1 As Boolean
    Public Emergency As Boolean
    Public HighLow As New List(Of HlFrom)
    Public setting As SettingForm

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must come before InitializeIndicator, which reads setting.TimeDiff.
        setting = New SettingForm(Me)
        setting.Show()
        InitializeIndicator()
        '前回のブラウザを同じ位置に開き直す
        If setting.CheckBox1.Checked AndAlso File.Exists("log\UserData\window.data") Then
            For Each line In File.ReadAllLines("log\UserData\window.data")
                Dim b = line.Split(","c)
                ' Each line holds left, top, width and height as written by Windowdata. The HlFrom
                ' constructor adds the window to HighLow itself.
                Dim hl As New HlFrom(Me) With {.StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(CInt(b(0)), CInt(b(1)), CInt(b(2)), CInt(b(3)))}
                hl.Show()
            Next
        End If
    End Sub

    'コメント欄に時刻付きで追記する（どのスレッドからでも呼べる）
    Public Sub Comment(text As String)
        If InvokeRequired Then
            ' Invoke runs Comment again on the UI thread and blocks the caller until the line is
            ' added.
            Invoke(New Action(Of String)(AddressOf Comment), text)
            Exit Sub
        End If
        Dim line = DateTime.Now.ToString("HH:mm:ss") & " " & text & vbCrLf
        TextBox1.AppendText(line)
        If RealLogin Then My.Application.RLog.Append(line) Else My.Application.DLog.Append(line)
    End Sub

    '呼び出し元を待たせずにメッセージを表示する
    Public Sub Alert(text As String)
        BeginInvoke(New Action(Sub() MessageBox.Show(Me, text, "BTS", MessageBoxButtons.OK, MessageBoxIcon.Warning)))
    End Sub

    '8時に切り替わる取引日をタイトルに表示する
    Public Sub InitializeIndicator()
        ' The title shows the date of the clock shifted by TimeDiff, less 8 hours, so a shifted
        ' time of 07:59 still shows the previous day and 08:00 shows the current one.
        Text = "BTS  取引日 " & DateTime.Now.Add(setting.TimeDiff).AddHours(-8).ToString("yyyy/MM/dd (ddd)")
    End Sub

    'ブラウザの位置と大きさを保存する
    Public Sub Windowdata()
        Directory.CreateDirectory("log\UserData")
        ' Writes one line per open browser, in HighLow order, replacing the old file.
        File.WriteAllLines("log\UserData\window.data", HighLow.Select(Function(f) f.Left & "," & f.Top & "," & f.Width & "," & f.Height))
    End Sub

    Private Sub 設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 設定ToolStripMenuItem.Click
        setting.Show()
        setting.Activate()
    End Sub

    Private Sub ブラウザ追加ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ブラウザ追加ToolStripMenuItem.Click
        Dim hl As New HlFrom(Me)
        hl.Show()
    End Sub

    Private Sub 緊急停止ToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles 緊急停止ToolStripMenuItem.CheckedChanged
        Emergency = 緊急停止ToolStripMenuItem.Checked
    End Sub

    Private Sub ログアウトToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ログアウトToolStripMenuItem.Click
        setting.Logout = True
        setting.LoginPro()
    End Sub

End Class
