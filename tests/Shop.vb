<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' One till of a shop for a test: a temporary copy of the built InvPost.exe's folder, its own HOME
' (Mono keeps GetSetting's registry there) and its own InvE_Dir. Run starts the exe as the shop's
' POS software does, as its own process under Xvfb with MONO_IOMAP=all.
Public Class Shop
    ' Line 1 of an ADD file: a taxed sale of 100 + 5, no carrier, no item lines.
    Public Const Line1 = "2026-12-15,10:00:00,O1,,,,,100,5,105,,,,0"
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "invpost-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Home As String = Path.Combine(Dir, "home")
    Public ReadOnly Inv As String = Path.Combine(Dir, "inv")

    Public ReadOnly Port As Integer = FreePort()
    Public ReadOnly Property EndPoint As String = $"http://127.0.0.1:{Port}/InvoiceEntitySync/InvoiceAPI"

    ' One X server for the whole run (WinForms under Mono needs a display), with no reset when a
    ' client leaves: during a reset it takes no one.
    Private Shared ReadOnly Display As String = StartXvfb()

    Private Shared Function StartXvfb() As String
        Dim x = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -nolisten tcp -noreset") With {.RedirectStandardOutput = True})
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Process.Start("kill", x.Id.ToString()).WaitForExit()
        Return ":" & x.StandardOutput.ReadLine() ' written once it takes clients
    End Function

    Public Sub New()
        Dim root = AppContext.BaseDirectory
        Do Until File.Exists(Path.Combine(root, "src", "InvPost.vbproj"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        Directory.CreateDirectory(Home)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Directory.Delete(Dir, True)
        For Each f In {"InvPost.exe", "InvPost.exe.config"}
            File.Copy(Path.Combine(root, "src", "bin", "Release", "net48", f), Path.Combine(Dir, f))
        Next
    End Sub

    Private Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ' InvPost.ini beside the exe, for CALVONIA mode or just the EndPoint.
    Public Sub Ini(ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(Dir, "InvPost.ini"), lines)
    End Sub

    ' CALVONIA mode for an office of the stand-in's offices.txt.
    Public Sub Calvonia(Optional bno As String = "12345678", Optional password As String = "pw1234")
        Ini("Mode=CALVONIA", "EndPoint=" & EndPoint, "InvE_Dir=" & Inv, "BNO=" & bno, "APIPassword=" & password)
    End Sub

    ' Registry mode: the settings that the POS software keeps, and no office id yet.
    Public Sub Registry(password As String)
        Ini("EndPoint=" & EndPoint)
        SetReg("SYS", "AP7", "WorkDir", Dir)
        SetReg("BK3", "IP", "InvE_Dir", Inv)
        SetReg("BK3", "IP", "APIPassword", password)
    End Sub

    ' Runs getnext and gives the invoice numbers of the block it took.
    Public Function GetNext() As String()
        Run("getnext", "2026,12")
        Dim f = Text("inv", "invNOBENext.txt").Split(","c)
        Return Enumerable.Range(CInt(f(0).Substring(2)), 50).Select(Function(n) f(0).Substring(0, 2) & n.ToString("D8")).ToArray()
    End Function

    ' What the POS software writes with SaveSetting(app, section, name, value).
    Public Sub SetReg(app As String, section As String, name As String, value As String)
        Dim f = RegFile(app, section)
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        Dim x = If(File.Exists(f), XElement.Load(f), New XElement("values"))
        x.Add(New XElement("value", New XAttribute("name", name), New XAttribute("type", "string"), value))
        x.Save(f)
    End Sub

    Public Function GetReg(app As String, section As String, name As String) As String
        Dim f = RegFile(app, section)
        If Not File.Exists(f) Then Return Nothing
        Return XElement.Load(f).Elements("value").Where(Function(v) v.@name = name).Select(Function(v) v.Value).FirstOrDefault()
    End Function

    Private Function RegFile(app As String, section As String) As String
        Return Path.Combine(Home, ".mono", "registry", "CurrentUser", "software", "vb and vba program settings", app.ToLower, section.ToLower, "values.xml")
    End Function

    Public Sub Run(ParamArray args() As String)
        Dim psi As New ProcessStartInfo("mono") With {.WorkingDirectory = Dir}
        For Each a In {"InvPost.exe"}.Concat(args)
            psi.ArgumentList.Add(a)
        Next
        psi.Environment("DISPLAY") = Display
        psi.Environment("HOME") = Home
        psi.Environment("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            Assert.True(p.WaitForExit(120000), "InvPost.exe did not end")
        End Using
    End Sub

    ' A file under the shop's folder, "" when it is not there.
    Public Function Text(ParamArray parts() As String) As String
        Dim f = Path.Combine({Dir}.Concat(parts).ToArray())
        Return If(File.Exists(f), File.ReadAllText(f), "")
    End Function

    Public Sub Put(text As String, ParamArray parts() As String)
        Dim f = Path.Combine({Inv}.Concat(parts).ToArray())
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllText(f, text)
    End Sub
End Class
