''' <summary>
''' Writes args(0) to input.txt, runs the command in args(1), then prints surface form, part of
''' speech and reading for each two-field tab-separated line of output.txt, skipping others such as
''' EOS.
''' </summary>
Module Program
    '文章をMeCabにかけ、単語ごとに表層形・品詞・読みを表示する
    Sub Main(ByVal args As String())
        Util.WriteFile("input.txt", args(0))
        Util.ExecCmd(args(1))
        Dim lines As String() = Util.RemoveEmptyItem(Util.ReadFile("output.txt").Split(vbLf))
        If lines Is Nothing Then Return
        For Each line As String In lines
            Dim fields As String() = line.Split(vbTab)
            If fields.Count = 2 Then System.Console.WriteLine(fields(0) + " " + Util.GetShi(fields(1)) + " " + Util.GetKana(fields(1)))
        Next
    End Sub
End Module
