''' <summary>
''' Reads and writes Shift_JIS text files, runs a command line through the shell named by the
''' ComSpec environment variable, drops blank items from string arrays, and picks fields out of
''' comma-separated text. The helpers share no state and can be called in any order.
''' </summary>
Module Util
    '与えられたテキストをファイルに書き込む
    Public Sub WriteFile(ByVal file As String, ByVal data As String)
        ' Passing False overwrites any existing file instead of appending to it.
        Dim writer As New System.IO.StreamWriter(file, False, System.Text.Encoding.GetEncoding("shift_jis"))
        writer.Write(data)
        writer.Close()
    End Sub

    '与えられたパスのファイルを読み込む
    Public Function ReadFile(ByVal file As String) As String
        Dim reader As New System.IO.StreamReader(file, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim fileData As String
        fileData = reader.ReadToEnd()
        reader.Close()
        Return fileData
    End Function

    '与えられたコマンドを実行する
    Public Sub ExecCmd(ByVal cmd As String)
        Dim p As New System.Diagnostics.Process()
        '起動するファイルのパスを指定する
        p.StartInfo.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
        '出力を読み取れるようにする
        p.StartInfo.UseShellExecute = False
        ' The redirected output is read only to drain the pipe; its text is thrown away, so
        ' callers get neither the output nor an exit code.
        p.StartInfo.RedirectStandardOutput = True
        '入力を読み取れるようにする
        p.StartInfo.RedirectStandardInput = False
        '黒い画面を表示しない
        p.StartInfo.CreateNoWindow = True
        'コマンドラインを指定（"/c"は実行後閉じるために必要）
        p.StartInfo.Arguments = "/c " + cmd
        'ｱﾌﾟﾘｹｰｼｮﾝの起動
        p.Start()
        '出力を読み取る
        p.StandardOutput.ReadToEnd()
        'WaitForExitはReadToEndの後である必要がある
        'bug : http://support.microsoft.com/kb/822593/ja
        p.WaitForExit()
        p.Close()
    End Sub

    '配列の要素で空のものをすべて抜き取る
    Public Function RemoveEmptyItem(ByRef src As String()) As String()
        '初期化
        Dim res As String() = Nothing

        ' A Nothing input returns Nothing, and so does an array with no non-blank items.
        If Not src Is Nothing Then
            Dim j As Integer = 0
            For i As Integer = 0 To src.Count - 1
                ' Because of Trim, whitespace-only items count as empty, but kept items are copied
                ' untrimmed.
                If Not String.IsNullOrEmpty(src(i).Trim) Then
                    ' Grows the result one slot per kept item; for example, {"a", " ", "b"}
                    ' becomes {"a", "b"}.
                    ReDim Preserve res(j)
                    res(j) = src(i)
                    j += 1
                End If
            Next
        End If

        Return res
    End Function

    '読みを取得する（ただしカタカナ）
    Public Function GetKana(ByRef csv As String) As String
        Dim words As String() = csv.Split(",")
        ' Takes the second-to-last field, so "x,y,z" gives "y"; text with no comma yields index -1
        ' and throws.
        Return words(words.Count - 2)
    End Function

    '品詞小分類を取得する
    Public Function GetShi(ByRef csv As String) As String
        Dim words As String() = csv.Split(",")
        ' Text with no comma returns the whole string.
        Return words(0)
    End Function

End Module
