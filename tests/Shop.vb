<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' One till of a shop for a test: a temporary copy of the built InvPost.exe's folder, its own HOME
' (Mono keeps GetSetting's registry there) and its own InvE_Dir. Run starts the exe as the shop's
' POS software does, as its own process under Xvfb with MONO_IOMAP=all.
Public Class Shop
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "invpost-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Home As String = Path.Combine(Dir, "home")
    Public ReadOnly Inv As String = Path.Combine(Dir, "inv")

    Public Sub New()
        Dim root = AppContext.BaseDirectory
        Do Until File.Exists(Path.Combine(root, "src", "InvPost.vbproj"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        Directory.CreateDirectory(Home)
        For Each f In Directory.GetFiles(Path.Combine(root, "src", "bin", "Release", "net48"))
            File.Copy(f, Path.Combine(Dir, Path.GetFileName(f)))
        Next
    End Sub

    ' InvPost.ini beside the exe, for CALVONIA mode or just the EndPoint.
    Public Sub Ini(ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(Dir, "InvPost.ini"), lines)
    End Sub

    ' What the POS software writes with SaveSetting(app, section, name, value).
    Public Sub SetReg(app As String, section As String, name As String, value As String)
        Dim d = Path.Combine(Home, ".mono", "registry", "CurrentUser", "software", "vb and vba program settings", app.ToLower, section.ToLower)
        Directory.CreateDirectory(d)
        Dim x = New XElement("values", New XElement("value", New XAttribute("name", name), New XAttribute("type", "string"), value))
        x.Save(Path.Combine(d, "values.xml"))
    End Sub

    Public Function GetReg(app As String, section As String, name As String) As String
        Dim f = Path.Combine(Home, ".mono", "registry", "CurrentUser", "software", "vb and vba program settings", app.ToLower, section.ToLower, "values.xml")
        If Not File.Exists(f) Then Return Nothing
        Return XElement.Load(f).Elements("value").Where(Function(v) v.@name = name).Select(Function(v) v.Value).FirstOrDefault()
    End Function

    Public Sub Run(ParamArray args() As String)
        Dim psi As New ProcessStartInfo("xvfb-run") With {.WorkingDirectory = Dir}
        For Each a In {"-a", "mono", "InvPost.exe"}.Concat(args)
            psi.ArgumentList.Add(a)
        Next
        psi.Environment("HOME") = Home
        psi.Environment("MONO_IOMAP") = "all"
        psi.RedirectStandardError = True
        Using p = Process.Start(psi)
            Console.Error.WriteLine(p.StandardError.ReadToEnd())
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
