' One test a job, each through the real exe against the stand-in service on a free local port.
Public Class JobTests
    ''' <summary>
    ''' With no POSID set, CALVONIA mode writes 001 as the second field of invData.txt, followed by
    ''' the QR code and name from QueryOfficeInfo, four empty fields and the ini password.
    ''' </summary>
    <Fact>
    Public Sub InitInCalvoniaMode()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Calvonia()
            s.Run("init", "12345678")
            Dim o = svc.Offices("12345678")
            Assert.Equal($"12345678,001,{o.QRCode},{o.Name},,,,pw1234", s.Text("inv", "invData.txt"))
            Assert.Contains("QRCode=" & o.QRCode, s.Text("InvPost.ini"))
        End Using
    End Sub

    <Fact>
    Public Sub InitInRegistryMode()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Registry("cafe99")
            ' The POSID kept in the registry becomes the second field of invData.txt, in place of
            ' the 001 that CALVONIA mode writes.
            s.SetReg("BK3", "SYS", "POSID", "002")
            s.Run("init", "87654321")
            Dim o = svc.Offices("87654321")
            Assert.Equal($"87654321,002,{o.QRCode},{o.Name},,,,cafe99", s.Text("inv", "invData.txt"))
            ' In registry mode the QR code and office id are saved back under BK3/IP rather than
            ' in the ini.
            Assert.Equal(o.QRCode, s.GetReg("BK3", "IP", "QRCode"))
            Assert.Equal("87654321", s.GetReg("BK3", "IP", "BNO"))
        End Using
    End Sub

    <Fact>
    Public Sub GetNextAndGetTermTakeTwoBlocks()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Calvonia()
            s.Run("getnext", "2026,12")
            ' Each job files its block as first number, last number, apply id, year and month; the
            ' year 2026 reaches the service as 115, that is 1911 less.
            s.Run("getterm", "2026,12")
            Dim blocks = {"invNOBENext.txt", "invNextTerm.txt"}.Select(Function(f) s.Text("inv", f).Split(","c)).ToArray()
            For Each f In blocks
                Dim a = svc.Applies(f(2))
                Assert.Equal({$"AB{a.First:D8}", $"AB{a.First + 49:D8}", f(2), "115", "12"}, f)
                Assert.Equal({"115", "12"}, {a.Year, a.Term})
            Next
            Assert.NotEqual(blocks(0)(0), blocks(1)(0))
        End Using
    End Sub

    <Fact>
    Public Sub UploadsInvoicesAndAllowances()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Calvonia()
            Dim no = s.GetNext()
            ' Item lines are name:quantity:amount; the & and < in the names check that the text
            ' comes through the invoice XML unchanged.
            s.Put(Shop.Line1 & vbCrLf & "牛肉麵&湯:1:80" & vbCrLf & "紅茶<大>:1:25" & vbCrLf, "ADD", no(0) & ".txt")
            ' An ADD file with no item lines is uploaded as a single item named 餐飲費.
            s.Put("2026-12-15,10:05:00,O2,,,,,200,10,210,,,,0", "ADD", no(1) & ".txt")
            s.Put("D0001,2026-12-16,2026-12-15,,1,20,1" & vbCrLf & "紅茶<大>:1:20:1:x" & vbCrLf, "DISC", no(0) & ".txt")
            s.Run()
            Assert.Empty(Directory.GetFiles(s.Inv, "*", SearchOption.AllDirectories).Where(Function(f) f.Contains("ADD") OrElse f.Contains("DISC")))
            Dim items = Function(n As String) svc.Invoices("12345678:" & n).Xml.Descendants("Description").Select(Function(d) d.Value).ToArray()
            Assert.Equal({"牛肉麵&湯", "紅茶<大>"}, items(no(0)))
            Assert.Equal({"餐飲費"}, items(no(1)))
            Assert.Equal(no(0), CStr(svc.Allowances("12345678:D0001").Element("InvoiceNumber")))
        End Using
    End Sub

    <Fact>
    Public Sub DuCancelsAndUndoesTheCancellation()
        Dim s As New Shop()
        Using svc As New Service(s.Port)
            s.Calvonia()
            Dim no = s.GetNext()(0)
            s.Put(Shop.Line1, "ADD", no & ".txt")
            s.Put("2026-12-15,2026-12-16,11:00:00", "Void", no & ".txt") ' too few fields: it stays
            ' Without an Unvoid folder, du must not read the Void file as a void-undo, so no
            ' six-field error for it may appear in the log.
            s.Run("du") ' no Unvoid folder: the Void file is no void-undo
            Assert.DoesNotContain("欄位數少於6", s.Text("InvPost.log"))
            Directory.Delete(Path.Combine(s.Inv, "Void"), True)
            Dim disc = Path.Combine(s.Inv, "DISC", no & ".txt")
            s.Put("D0001,2026-12-16,2026-12-15,,1,30,1" & vbCrLf & "紅茶:1:20:1:x", "DISC", no & ".txt") ' A7: it stays
            ' The 30 sale against a 20 item total gives A7, so the DISC file stays.
            s.Run("du") ' no Void folder: the allowance is no cancellation
            Assert.True(File.Exists(disc))
            File.Delete(disc)
            s.Put("2026-12-15,2026-12-16,11:00:00,", "Void", no & ".DEL")
            s.Put("x,2026-12-15,,2026-12-16,12:00:00,誤開", "Unvoid", no & ".RTN")
            ' A plain run leaves the Void and Unvoid files in place and does not cancel the
            ' invoice; only du handles them.
            s.Run()
            Assert.True(File.Exists(Path.Combine(s.Inv, "Void", no & ".DEL")))
            Assert.True(File.Exists(Path.Combine(s.Inv, "Unvoid", no & ".RTN")))
            Assert.False(svc.Invoices("12345678:" & no).Cancelled)
            s.Run("du")
            Assert.Empty(Directory.GetFiles(Path.Combine(s.Inv, "Void")))
            Assert.Empty(Directory.GetFiles(Path.Combine(s.Inv, "Unvoid")))
            Assert.True(svc.Invoices("12345678:" & no).Undone)
        End Using
    End Sub
End Class
