''' <summary>
''' Start-up failures: with no service listening an upload keeps its ADD file and logs an IO error,
''' and with no office id getnext stops and writes no block.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub UploadWithNoServiceKeepsTheFile()
        Dim s As New Shop()
        s.Calvonia()
        s.Put(Shop.Line1, "ADD", "AB12345000.txt")
        s.Run()
        Assert.NotEqual("", s.Text("inv", "ADD", "AB12345000.txt"))
        Assert.Contains("IO錯誤/上傳失敗,發票號碼:AB12345000", s.Text("InvPostErr.txt"))
    End Sub

    <Fact>
    Public Sub NoOfficeIdStopsEveryJobButInit()
        Dim s As New Shop()
        s.Registry("pw1234")
        s.Run("getnext", "2026,12")
        Assert.Contains("未設定客戶統編或未做過初始化", s.Text("InvPostErr.txt"))
        Assert.False(File.Exists(Path.Combine(s.Inv, "invNOBENext.txt")))
    End Sub
End Class
