''' <summary>
''' Keeps the program's global file paths and the helpers built on them. Key=value settings are read
''' and written in the file named by gINIFile, and timestamped lines are appended to gLOGFile or,
''' for errors, gERRFile. The rest are small path, number and string helpers. gINIFile, gLOGFile and
''' gERRFile start empty, so they must be set before getIni, putIni, WriteLog, ErrorSave or WriteErr
''' are called. putIni rewrites the whole settings file on each call, so a later getIni sees the new
''' value at once.
''' </summary>
Module modCommon
    Public gINIFile As String = ""
    Public gWorkDir As String = ""
    Public gLOGFile As String = ""
    Public gERRFile As String = ""

    Public Class App
        Public Shared ReadOnly Property Path() As String
            Get
                ' Folder of the entry assembly's file, which need not be the current working
                ' directory.
                Return IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location)
            End Get
        End Property
        Public Shared ReadOnly Property EXEName() As String
            Get
                Return IO.Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Compares the text before the first = on each line, trimmed and ignoring case, and returns
    ''' the trimmed rest of the first match: "  Mode = CALVONIA " with key mode gives CALVONIA. A
    ''' missing file, a missing key and an empty value all give the empty string.
    ''' </summary>
    Public Function getIni(psKey As String) As String
        If Not FileExists(gINIFile) Then Return ""
        For Each msLine As String In IO.File.ReadAllLines(gINIFile)
            Dim miPos As Integer = InStr(msLine, "=")
            If miPos > 0 AndAlso Trim(Left(msLine, miPos - 1)).ToLower = psKey.ToLower Then
                Return Trim(Mid(msLine, miPos + 1))
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Replaces every line whose key matches, so duplicates all take the new value, and appends
    ''' key=value when none matches; the key is written as the caller spelled it.
    ''' </summary>
    Public Sub putIni(psKey As String, psValue As String)
        Dim stLines As New List(Of String)
        Dim mbFound As Boolean = False
        If FileExists(gINIFile) Then stLines.AddRange(IO.File.ReadAllLines(gINIFile))
        For miI As Integer = 0 To stLines.Count - 1
            Dim miPos As Integer = InStr(stLines(miI), "=")
            If miPos > 0 AndAlso Trim(Left(stLines(miI), miPos - 1)).ToLower = psKey.ToLower Then
                stLines(miI) = psKey & "=" & psValue
                mbFound = True
            End If
        Next
        If Not mbFound Then stLines.Add(psKey & "=" & psValue)
        IO.File.WriteAllLines(gINIFile, stLines)
    End Sub
    Public Function AddBackslash(psPath As String, psSep As String) As String
        If psPath.EndsWith(psSep) Then Return psPath
        Return psPath & psSep
    End Function
    Public Function DirExists(psPath As String) As Boolean
        Return IO.Directory.Exists(psPath)
    End Function
    Public Function FileExists(psFile As String) As Boolean
        Return IO.File.Exists(psFile)
    End Function
    Public Sub WriteLog(psMsg As String, Optional psFile As String = "")
        If psFile = "" Then psFile = gLOGFile
        ' Writes one line per call: the current time, a space, the message and CRLF. AppendAllText
        ' creates the file when it is missing.
        IO.File.AppendAllText(psFile, Format(Now, "yyyy/MM/dd HH:mm:ss") & " " & psMsg & vbCrLf)
    End Sub
    Public Sub WriteText(psText As String, psFile As String, poEncoding As Text.Encoding)
        If poEncoding Is Nothing Then
            IO.File.WriteAllText(psFile, psText)
        Else
            IO.File.WriteAllText(psFile, psText, poEncoding)
        End If
    End Sub
    Public Sub ErrorSave(psProc As String, psInfo As String)
        ' Reads the VB Err object, so it reports only what the last On Error handling set;
        ' WriteErr takes a caught exception instead.
        WriteLog(Err.Number & " " & Err.Description & " " & psProc & " " & psInfo, gERRFile)
    End Sub
    Public Sub WriteErr(ex As Exception, psProc As String)
        WriteLog(ex.GetType.Name & " " & ex.Message & " " & psProc, gERRFile)
    End Sub
    Public Function GetFileName(psPath As String) As String
        ' LastIndexOfAny gives -1 when there is no separator, so +1 returns the whole string;
        ' inv/ADD/AB12345000.txt gives AB12345000.txt.
        Return psPath.Substring(psPath.LastIndexOfAny({"\"c, "/"c}) + 1)
    End Function
    Public Function GetFileNameNoExt(psFile As String) As String
        Return IO.Path.GetFileNameWithoutExtension(psFile)
    End Function
    Public Function ValFS(psData As String) As Double
        ' Nothing and non-numeric text give 0, where Val would parse the leading digits of text
        ' such as 12abc.
        If psData Is Nothing OrElse Not IsNumeric(psData) Then Return 0
        Return Val(psData)
    End Function
    Public Function RightFS(psData As String, piLen As Integer) As String
        Return Right(psData, piLen)
    End Function
End Module
