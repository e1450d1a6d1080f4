' The rules of src/fmMain.vb that the jobs rest on, through the real exe against the stand-in.
Public Class RuleTests
    <Fact>
    Public Sub RepliesCountedAsDoneRemoveTheFile()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Calvonia()
            Dim no = s.GetNext()
            For pass = 1 To 2 ' the second time: S2, A6, C5
                s.Put(Shop.Line1, "ADD", no(0) & ".txt")
                s.Put(Shop.Line1, "ADD", no(1) & ".txt")
                s.Put("D0001,2026-12-16,2026-12-15,,1,20,1" & vbCrLf & "紅茶:1:20:1:x", "DISC", no(0) & ".txt")
                s.Put("2026-12-15,2026-12-16,11:00:00,", "Void", no(1) & ".DEL")
                s.Run("du")
                ' The AB* pattern matches every file named after an invoice number in ADD, DISC
                ' and Void.
                Assert.Empty(Directory.GetFiles(s.Inv, "AB*", SearchOption.AllDirectories))
            Next
            Dim err = s.Text("InvPostErr.txt")
            Assert.Contains("已上傳,發票號碼:" & no(0), err)
            Assert.Contains("該折讓單已經被上傳過,折讓發票號碼:" & no(0), err)
            Assert.Contains("該發票號碼已作廢,作廢發票號碼:" & no(1), err)
        End Using
    End Sub

    <Fact>
    Public Sub RepliesCountedAsFailedKeepTheFileAndSayWhy()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Calvonia()
            Dim no = s.GetNext()
            s.Put(Shop.Line1, "ADD", "ZZ00000001.txt")
            s.Put(Shop.Line1, "ADD", no(0) & ".txt")
            s.Put("D0001,2026-12-16,2026-12-15,,1,30,1" & vbCrLf & "紅茶:1:20:1:x", "DISC", no(0) & ".txt")
            s.Run()
            Dim kept = Function(f As String) File.Exists(Path.Combine(s.Inv, f))
            Assert.True(kept("ADD/ZZ00000001.txt") AndAlso kept($"DISC/{no(0)}.txt") AndAlso Not kept($"ADD/{no(0)}.txt"))
            ' Each failure reason is written to the log and to InvPostErr.txt alike.
            For Each msg In {"上傳失敗,發票號碼:ZZ00000001", "銷售額(SaleAmount)不等於明細小計(Amount)加總,折讓發票號碼:" & no(0)}
                Assert.Contains(msg, s.Text("InvPost.log"))
                Assert.Contains(msg, s.Text("InvPostErr.txt"))
            Next

            s.Calvonia(password:="wrong")
            s.Run()
            Assert.True(kept("ADD/ZZ00000001.txt"))
            Assert.Contains("認證錯誤,發票號碼/上傳參數:ZZ00000001", s.Text("InvPostErr.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub InvoiceXmlFollowsTheAddFile()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Calvonia()
            Dim no = s.GetNext()
            s.Put(Shop.Line1, "ADD", no(0) & ".txt")
            ' Field 5 is the carrier id, fields 8 to 10 are sale, tax and total, field 12 is the
            ' carrier type and field 14 is the free-tax amount, here equal to the total.
            s.Put("2026-12-15,10:00:00,O2,,/ABC+123,,,50,0,50,,1,,50" & vbCrLf & "書:1:50", "ADD", no(1) & ".txt")
            ' Fields 6 and 7 give the NPOBAN and the random number, and field 11 the pay way. The
            ' free-tax 30 is below the total of 114, so the invoice is mixed, TaxType 9.
            s.Put("2026-12-15,10:00:00,O3,,,8585,5678,80,4,114,2,,,30" & vbCrLf & "麵:1:84" & vbCrLf & "菜:1:30:NT", "ADD", no(2) & ".txt")
            s.Put("2026-12-15,10:00:00,O4,,ABC123,,,100,5,105,,0,,0", "ADD", no(3) & ".txt")
            s.Run()
            Dim x = Function(i As Integer) svc.Invoices("12345678:" & no(i)).Xml
            ' Reads one child of invoice i as text, giving Nothing when the tag is absent.
            Dim v = Function(i As Integer, tag As String) CStr(x(i).Element(tag))
            ' TaxType 1, no carrier: DonateMark 2, PayWay 1 and RandomNumber 1234 when blank, one item of the total
            Assert.Equal({"1", "2", "1", "1234", "2026/12/15", no(0).Substring(7)}, {v(0, "TaxType"), v(0, "DonateMark"), v(0, "PayWay"), v(0, "RandomNumber"), v(0, "InvoiceDate"), v(0, "CheckNumber")})
            ' The single item carries quantity 1 and both unit price and amount set to the 105
            ' total.
            Assert.Equal({"0000", "餐飲費", "1", "", "105", "105"}, x(0).Descendants("ProductItem").Single().Elements().Select(Function(e) e.Value))
            ' free-tax amount = total: TaxType 3; carrier type 1: CQ0001 and DonateMark 0
            Assert.Equal({"3", "CQ0001", "0", "/ABC+123"}, {v(1, "TaxType"), v(1, "CarrierType"), v(1, "DonateMark"), v(1, "CarrierId1")})
            ' part free-tax: TaxType 9 with FreeTaxSalesAmount and ZeroTaxSalesAmount, :NT lines DType TN; NPOBAN: DonateMark 1
            Assert.Equal({"9", "30", "0", "1", "2", "5678"}, {v(2, "TaxType"), v(2, "FreeTaxSalesAmount"), v(2, "ZeroTaxSalesAmount"), v(2, "DonateMark"), v(2, "PayWay"), v(2, "RandomNumber")})
            ' Only the :NT line has DType TN; the taxed line's DType is empty.
            Assert.Equal({"", "TN"}, x(2).Descendants("DType").Select(Function(e) e.Value))
            ' A fully taxed invoice has no FreeTaxSalesAmount element at all.
            Assert.Null(x(0).Element("FreeTaxSalesAmount"))
            ' carrier type 0: 3J0002
            Assert.Equal({"3J0002", "0"}, {v(3, "CarrierType"), v(3, "DonateMark")})
        End Using
    End Sub

    <Fact>
    Public Sub MalformedFilesStayWithoutACall()
        Dim s As New Shop()
        s.Calvonia() ' nothing listens: a call would log IO錯誤
        s.Put("2026-12-15,10:00:00,O1,,,,,100,5,105,,,", "ADD", "AB12345000.txt")
        s.Put("", "ADD", "AB12345001.txt")
        s.Put("D0001,2026-12-16,2026-12-15,,1,20", "DISC", "AB12345000.txt")
        s.Put("2026-12-15,2026-12-16,11:00:00", "Void", "AB12345000.DEL")
        s.Put("x,2026-12-15,,2026-12-16,12:00:00", "Unvoid", "AB12345000.RTN")
        s.Run("du")
        ' All five files stay where they were put.
        Assert.Equal(5, Directory.GetFiles(s.Inv, "AB*", SearchOption.AllDirectories).Length)
        Dim log = s.Text("InvPost.log")
        For Each msg In {"欄位數少於14:13", "欄位數少於7:6", "欄位數少於4:3", "欄位數少於6:5", "發票資料檔是空的"}
            Assert.Contains(msg, log)
        Next
        Assert.DoesNotContain("IO錯誤", log)
    End Sub

    <Fact>
    Public Sub InitForAnOfficeTheServiceDoesNotKnowSavesNothing()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Registry("pw1234")
            s.Run("init", "99999999")
            Assert.False(File.Exists(Path.Combine(s.Inv, "invData.txt")))
            Assert.Null(s.GetReg("BK3", "IP", "QRCode"))
            Assert.Null(s.GetReg("BK3", "IP", "BNO"))
            Assert.Contains("沒有拿到申請號碼/發票:99999999/", s.Text("InvPostErr.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub FileNameNamesTheOffice()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Calvonia("11223344")
            Dim branch = s.GetNext()(0)
            ' The ini is switched back to 12345678 before the run, so the 11223344_ prefix alone
            ' has to pick the branch's office.
            s.Calvonia()
            Dim own = s.GetNext()(0)
            s.Put(Shop.Line1, "ADD", $"11223344_{branch}.txt")
            s.Put(Shop.Line1, "ADD", own & ".txt")
            s.Run()
            Assert.Equal({"11223344:" & branch, "12345678:" & own}, svc.Invoices.Keys.OrderBy(Function(k) k))
        End Using
    End Sub
End Class
