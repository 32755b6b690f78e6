''' <summary>
''' Tests pin down Util's Shift-JIS file round trip, waiting on commands, blank-item filtering and
''' feature-field extraction, each on its own temp file or literal strings.
''' </summary>
Public Class UtilTests
    'Shift-JISで書き、上書きし、読み戻す（使えない文字は"?"）
    <Fact>
    Public Sub WriteFileAndReadFile()
        Dim file As String = System.IO.Path.GetTempFileName()
        Util.WriteFile(file, "猫が好き" + ChrW(&HD55C))
        ' Nine bytes: two for each of the four Japanese characters, plus one for the character
        ' Shift-JIS cannot encode.
        Assert.Equal(New Byte() {&H94, &H4C, &H82, &HAA, &H8D, &H44, &H82, &HAB, &H3F}, System.IO.File.ReadAllBytes(file))
        ' Writing a shorter text second proves the file is overwritten rather than appended to.
        Util.WriteFile(file, "猫")
        Assert.Equal("猫", Util.ReadFile(file))
    End Sub

    'コマンドの結果はExecCmdが戻った時にある
    <Fact>
    Public Sub ExecCmdWaitsForCommand()
        Dim file As String = System.IO.Path.GetTempFileName()
        Util.ExecCmd("printf 'a b' | tr ab xy > " + file)
        Assert.Equal("x y", System.IO.File.ReadAllText(file))
    End Sub

    '空の要素を抜き取り、残りはそのまま
    <Fact>
    Public Sub RemoveEmptyItemDropsBlanks()
        Assert.Equal(New String() {"a", " b ", "c"}, Util.RemoveEmptyItem(New String() {"a", "", " b ", "  ", "c"}))
        Assert.Null(Util.RemoveEmptyItem(New String() {"", " "}))
        Assert.Null(Util.RemoveEmptyItem(Nothing))
    End Sub

    'MeCabの素性から読みと品詞を取る
    <Fact>
    Public Sub GetKanaAndGetShi()
        Assert.Equal("ネコ", Util.GetKana("名詞,一般,*,*,*,*,猫,ネコ,ネコ"))
        Assert.Equal("名詞", Util.GetShi("名詞,一般,*,*,*,*,猫,ネコ,ネコ"))
        ' With no commas there is no reading field to index, so GetKana throws while GetShi
        ' returns the whole string.
        Assert.Throws(Of System.IndexOutOfRangeException)(Function() Util.GetKana("EOS"))
        Assert.Equal("EOS", Util.GetShi("EOS"))
    End Sub
End Class
