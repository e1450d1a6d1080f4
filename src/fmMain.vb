''' <summary>
''' Drives electronic invoice uploads from queued text files to a SOAP invoice service, and ends the
''' process when done, so the form is only a host. initForm reads settings from an INI file or the
''' registry, builds the service client, then runs one command or drains the queue folders (ADD,
''' DISC, and with "du" also Void and Unvoid) under _invDir. Each Send function reads one file,
''' builds an XML document with writeLineXML and calls one service method. CheckReturnCode turns the
''' reply into true or false, and the file is deleted only on true, so failed files stay queued for
''' the next run. Every call shares _invClient, _posno and _posid.
''' </summary>
Public Class fmMain
    ''' <summary>
    ''' Holds a fixed eight-character prefix; initForm appends the API password to it, and the
    ''' result goes as the last argument of every service call.
    ''' </summary>
    Dim _posid As String = "00000000"
    ''' <summary>
    ''' Sent as the InvoiceType element of each uploaded invoice.
    ''' </summary>
    Dim _invtype As String = "03"
    Dim _officeid As String = ""
    Dim _posno As String = ""
    ''' <summary>
    ''' Replaced in initForm by a client bound to the configured endpoint before any call is made.
    ''' </summary>
    Dim _invClient As New SyvovexService.InvoiceAPIClient
    ''' <summary>
    ''' Deleted at startup, so it only holds the messages from the current run; CheckReturnCode
    ''' writes each outcome here as well as to the main log.
    ''' </summary>
    Dim _errFile As String = ""
    ''' <summary>
    ''' Root queue folder; after initForm it ends with a backslash and has ADD, DISC, Void and
    ''' Unvoid subfolders that the upload loops read.
    ''' </summary>
    Dim _invDir As String = ""
    Dim _apiPwd As String = ""
    ''' <summary>
    ''' Set from the INI "Mode" key. The value "CALVONIA" moves the work directory and the settings
    ''' source to the INI file and stops registry writes for the invoice number batch.
    ''' </summary>
    Dim msMode As String = ""
    ''' <summary>
    ''' Written to the log at startup so each run records which build produced it.
    ''' </summary>
    Dim msVER_ID As String = "R.251112"
    Private Sub initForm()
        On Error GoTo ErrorHandler
        ' The service calls below block this thread; Mono's WCF would post their completions to the
        ' WinForms context of this thread, which nothing pumps, and wait until the timeout.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' The INI file sits beside the executable and has the executable's name; getIni and putIni
        ' read and write this path, so it must be set before the first getIni call.
        gINIFile = App.Path & "\" & App.EXEName & ".ini"

        '20151124
        Dim mbDU As Boolean
        Dim msEndPoint As String
        ' When the INI has no EndPoint value, the built-in service address is used.
        msEndPoint = getIni("EndPoint")
        If msEndPoint = "" Then
            msEndPoint = "https://invoice.syvovex.com.tw/InvoiceEntitySync/InvoiceAPI"
        End If
        msMode = getIni("Mode")
        ' The binding is built in code rather than read from an app.config, so the endpoint can
        ' come from the INI file.
        Dim eBinding As New System.ServiceModel.BasicHttpBinding
        eBinding.Name = "InvoiceAPIPortBinding"
        ' Transport security is turned on only for https addresses; an http endpoint gets a
        ' binding with no security.
        If msEndPoint.ToLower.StartsWith("https:") Then eBinding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.Transport
        Dim eEndpointAddress As New System.ServiceModel.EndpointAddress(msEndPoint)
        _invClient = New SyvovexService.InvoiceAPIClient(eBinding, eEndpointAddress)

        Dim stFiles As IEnumerable(Of String)
        Dim msFile As String
        Dim msDisc As String, msLog As String = ""

        ' The registry work directory is used first, then a fixed default; CALVONIA mode always
        ' uses the executable's folder instead.
        gWorkDir = GetSetting("SYS", "AP7", "WorkDir", "")
        If gWorkDir = "" Then
            gWorkDir = "C:\APClient"
        End If
        If msMode = "CALVONIA" Then
            gWorkDir = App.Path
        End If
        ' AddBackslash guarantees a trailing separator, so the log and error paths below can be
        ' joined by plain concatenation.
        gWorkDir = AddBackslash(gWorkDir, "\")
        If Not DirExists(gWorkDir) Then
            IO.Directory.CreateDirectory(gWorkDir)
        End If
        mbDU = False
        gLOGFile = gWorkDir & App.EXEName & ".log"
        gERRFile = gWorkDir & App.EXEName & ".err"
        ' The per-run error text file is removed here, so callers that read it after the process
        ' exits see only this run's problems.
        _errFile = gWorkDir & App.EXEName & "Err.txt"
        If FileExists(_errFile) Then
            IO.File.Delete(_errFile)
        End If
        ' In normal mode the queue root comes from the registry; CALVONIA mode reads it from the
        ' INI file and falls back to a fixed folder.
        _invDir = GetSetting("BK3", "IP", "InvE_Dir", "")
        If msMode = "CALVONIA" Then
            _invDir = getIni("InvE_Dir")
            If _invDir = "" Then
                _invDir = "C:\InvE_CALVONIA"
            End If
        End If
        ' The folder is created before the trailing backslash is added; the check at the end of
        ' this setup then only fails if creation did not succeed.
        If Not DirExists(_invDir) Then
            IO.Directory.CreateDirectory(_invDir)
        End If
        _invDir = AddBackslash(_invDir, "\")
        ' ADD holds new invoices and DISC holds allowance files; both are created so the
        ' enumerations below never meet a missing folder.
        If Not DirExists(_invDir & "ADD") Then
            IO.Directory.CreateDirectory(_invDir & "ADD")
        End If
        If Not DirExists(_invDir & "DISC") Then
            IO.Directory.CreateDirectory(_invDir & "DISC")
        End If

        ' In normal mode the POS number, business number and API password come from the registry;
        ' CALVONIA mode overwrites them from the INI file and defaults the POS number to "001".
        _posno = GetSetting("BK3", "SYS", "POSID", "")
        _officeid = GetSetting("BK3", "IP", "BNO", "")

        _apiPwd = GetSetting("BK3", "IP", "APIPassword", "")
        msLog = "版號:" & msVER_ID
        WriteLog(msLog)
        If msMode = "CALVONIA" Then
            _posno = getIni("POSID")
            _officeid = getIni("BNO")
            _apiPwd = getIni("APIPassword")
            If _posno = "" Then _posno = "001"
            If _officeid = "" Then _officeid = "00000000"
            msLog = "CALVONIA:" & _invDir & "/" & _officeid & "/" & _posno
            WriteLog(msLog)
        End If
        ' This must run after the CALVONIA overrides, so the credential carries the final
        ' password; running it earlier would send the registry value instead.
        _posid &= _apiPwd
        If Not DirExists(_invDir) Then
            WriteLog("發票檔目錄未設定" & _invDir)
            End
        End If

        ' Commands: "init <BNO>" queries the store data, "getnext year,term" and "getterm
        ' year,term" fetch an invoice number batch into a file, and "du" also processes the Void
        ' and Unvoid folders. Apart from "du", each command ends the process once it finishes.
        If Not (My.Application.CommandLineArgs Is Nothing) Then
            If My.Application.CommandLineArgs.Count > 0 Then
                msFile = ""
                ' Without a business number only "init" may run; any other command logs the
                ' problem, writes it to the error file and ends.
                If _officeid = "" Then
                    If My.Application.CommandLineArgs.Item(0).ToLower <> "init" Then
                        msLog = "未設定客戶統編或未做過初始化"
                        WriteLog(msLog)
                        WriteText(msLog, _errFile, Nothing)
                        End
                    End If
                End If
                Select Case My.Application.CommandLineArgs.Item(0).ToLower
                    Case "init"
                        GetStoreData(My.Application.CommandLineArgs.Item(1), _posno)
                        End
                    Case "getnext"
                        Dim stData() As String
                        ' The second argument must hold the year and term separated by a comma,
                        ' for example "2024,01"; GetInvNo turns the year into the value sent to
                        ' the service.
                        stData = Split(My.Application.CommandLineArgs.Item(1), ",")
                        msFile = _invDir & "invNOBENext.txt"
                        GetInvNo(msFile, stData(0), stData(1))
                        End
                    Case "getterm"
                        Dim stData() As String
                        stData = Split(My.Application.CommandLineArgs.Item(1), ",")
                        msFile = _invDir & "invNextTerm.txt"
                        GetInvNo(msFile, stData(0), stData(1))
                        End
                    Case "du"
                        mbDU = True
                End Select

            End If
        End If

        ' Reached with no command or with "du"; the queues cannot be uploaded without a business
        ' number.
        If _officeid = "" Then
            msLog = "未設定客戶統編或未做過初始化"
            WriteLog(msLog)
            End
        End If

        ' A file is deleted only when SendInvoice returns true, so a failed upload is retried on
        ' the next run.
        stFiles = IO.Directory.EnumerateFiles(AddBackslash(_invDir, "\") & "ADD", "*.txt")
        For Each msFile In stFiles
            msLog = "上傳發票:" & msFile
            WriteLog(msLog, gLOGFile)
            If SendInvoice(msFile) Then
                IO.File.Delete(msFile)
            End If
        Next

        ' Allowance files follow the same rule: they are deleted only after a result that
        ' CheckReturnCode accepts.
        stFiles = IO.Directory.EnumerateFiles(AddBackslash(_invDir, "\") & "DISC", "*.txt")
        For Each msDisc In stFiles
            msLog = "上傳折讓發票:" & msDisc
            WriteLog(msLog)
            If SendDiscInv(msDisc) Then
                IO.File.Delete(msDisc)
            End If
        Next

        ' Without "du" the run stops here, so cancellations and void uploads happen only when that
        ' command is given.
        If Not mbDU Then End

        If Not DirExists(_invDir & "Void") Then
            IO.Directory.CreateDirectory(_invDir & "Void")
        End If
        ' Both *.DEL and *.txt files in Void go through SendDelInv, which sends a cancellation.
        stFiles = IO.Directory.EnumerateFiles(AddBackslash(_invDir, "\") & "Void", "*.DEL")
        For Each msFile In stFiles
            WriteLog("作廢發票:" & msFile)
            If SendDelInv(msFile) Then
                IO.File.Delete(msFile)
            End If
        Next

        stFiles = IO.Directory.EnumerateFiles(AddBackslash(_invDir, "\") & "Void", "*.txt")
        For Each msFile In stFiles
            If SendDelInv(msFile) Then
                IO.File.Delete(msFile)
            End If
        Next

        If Not DirExists(_invDir & "Unvoid") Then
            IO.Directory.CreateDirectory(_invDir & "Unvoid")
        End If
        ' Both *.RTN and *.txt files in Unvoid go through SendReturnInv, which sends a
        ' void-invoice document.
        stFiles = IO.Directory.EnumerateFiles(AddBackslash(_invDir, "\") & "Unvoid", "*.RTN")
        For Each msFile In stFiles
            If SendReturnInv(msFile) Then
                IO.File.Delete(msFile)
            End If
        Next

        stFiles = IO.Directory.EnumerateFiles(AddBackslash(_invDir, "\") & "Unvoid", "*.txt")
        For Each msFile In stFiles
            If SendReturnInv(msFile) Then
                IO.File.Delete(msFile)
            End If
        Next
        On Error Resume Next
        End
        Exit Sub
' ErrorSave records the failing routine, and Resume Next goes on with the statement after the one
' that failed, so one bad step does not stop the run.
ErrorHandler:
        ErrorSave("initForm", "")
        Resume Next
    End Sub
    ''' <summary>
    ''' Builds an invoice XML from one ADD file and uploads it. The first line holds at least 14
    ''' comma fields: date, time, order id, buyer id, carrier number, donation code, random number,
    ''' sale, tax, total, pay way, carrier type, item name and tax-free amount. Any further lines
    ''' are items. The result comes from CheckReturnCode, so true means the file may be deleted.
    ''' </summary>
    Private Function SendInvoice(ByVal psFile As String) As Boolean
        On Error GoTo ErrorHandler
        Dim stFields() As String, stAll() As String
        Dim xmlContent As Text.StringBuilder
        Dim miTotal As Integer, miFreeTaxAmount As Integer
        Dim stTotalAmount As String, stSaleAmount As String, stTaxAmount As String, stFreeTaxAmount As String, stRandomNo As String, stTaxType As String
        Dim msRes As String, msLog As String = ""
        Dim stDtyp As String, stPayWay As String, stDonateMark As String, stCarrierType As String, stCarrierNo As String, stCarrierId1 As String, stCarrierId2 As String, stNPOBAN As String
        Dim stInvDate As String, stInvtime As String, stOrderId As String, stBuyerIdentifier As String
        Dim stName As String, stQty As String, stUnitPrice As String
        Dim stQuote As String
        Dim msOffice As String, msINo As String, msText As String
        Dim stCarrierIds() As String
        Dim miI As Integer, msLine As String, stAmount As String
        Dim msBaseName As String, msINoFile As String
        Dim dcAmount As Decimal

        ' Stays false on every early exit, which leaves the file in the queue.
        SendInvoice = False
        msBaseName = GetFileNameNoExt(GetFileName(psFile))
        ' The base name gives the target office and invoice number. For example
        ' "12345678_AB00000001" sends "AB00000001" for office "12345678". A name without an
        ' underscore is used whole as the invoice number, and the configured business number is
        ' used as the office.
        stFields = Split(msBaseName, "_")
        msOffice = ""
        msINo = ""
        If stFields.Length >= 2 Then
            msOffice = stFields(0)
            msINo = stFields(1)
        Else
            msOffice = _officeid
            msINo = msBaseName
        End If

        msText = GetFileText(psFile)
        ' A missing or unreadable file also reads as an empty string, so those cases are logged
        ' the same way and leave the file in place.
        If msText = "" Then
            WriteLog("發票資料檔是空的")
            Exit Function
        End If

        ' The text is split on CRLF only. The first element is the header, and each remaining
        ' non-blank element is one item line.
        stAll = Split(msText, vbCrLf)
        xmlContent = New Text.StringBuilder
        stQuote = Chr(34)
        stFields = Split(stAll(0), ",")
        If stFields.Length < 14 Then
            WriteLog("資料格式錯誤:" & psFile & " 欄位數少於14:" & stFields.Length)
            Exit Function
        End If
        stInvDate = Trim(stFields(0))
        stInvtime = Trim(stFields(1))
        stOrderId = Trim(stFields(2))
        stBuyerIdentifier = Trim(stFields(3))
        stCarrierNo = Trim(stFields(4))
        stNPOBAN = Trim(stFields(5))
        stRandomNo = Trim(stFields(6))
        stSaleAmount = Trim(stFields(7))
        stTaxAmount = Trim(stFields(8))
        stTotalAmount = Trim(stFields(9))
        stPayWay = Trim(stFields(10))
        stCarrierType = Trim(stFields(11))
        stName = Trim(stFields(12))
        stFreeTaxAmount = Trim(stFields(13))

        ' Tax type comes from the tax-free amount. Zero gives "1". A tax-free amount equal to the
        ' total, such as 100 of 100, gives "3". A smaller one, such as 50 of 150, gives "9"
        ' (mixed).
        stTaxType = "1"
        miFreeTaxAmount = ValFS(stFreeTaxAmount)
        miTotal = ValFS(stTotalAmount)
        stInvDate = Replace(stInvDate, "-", "/")  '20160120
        If miFreeTaxAmount > 0 Then
            If miFreeTaxAmount = miTotal Then
                stTaxType = "3" '20160323
            Else
                stTaxType = "9" '20160323
            End If
        End If
        ' Donate mark defaults to "2". Any carrier type sets it to "0", and a donation code sets
        ' it to "1" because that check comes later and wins. A carrier type of "0" maps to
        ' "3J0002"; any other non-empty value maps to "CQ0001".
        stDonateMark = "2"
        If stCarrierType <> "" Then
            If stCarrierType = "0" Then
                stCarrierType = "3J0002"
            Else
                stCarrierType = "CQ0001"
            End If
            stDonateMark = "0"
        End If
        If stNPOBAN <> "" Then
            stDonateMark = "1"
        End If
        ' Empty pay way and random number get fixed defaults so those elements are never blank.
        If stPayWay = "" Then
            stPayWay = "1"
        End If
        If stRandomNo = "" Then
            stRandomNo = "1234"
        End If
        stCarrierId1 = stCarrierNo
        stCarrierId2 = stCarrierNo

        If stCarrierType = "EK0002" Then
            stCarrierIds = Split(stCarrierNo, "||")
            If stCarrierIds.Length = 2 Then
                stCarrierId1 = stCarrierIds(0)
                stCarrierId2 = stCarrierIds(1)
            End If
        End If
        '20160304 上傳發票的funcion，改為 : UploadInvoice in InvoiceAPI
        xmlContent.Append("<?xml version=")
        xmlContent.Append(stQuote)
        xmlContent.Append("1.0")
        xmlContent.Append(stQuote)
        xmlContent.Append(" encoding=")
        xmlContent.Append(stQuote)
        xmlContent.Append("UTF-8")
        xmlContent.Append(stQuote)
        xmlContent.Append("?>")
        xmlContent.Append(vbCrLf)

        xmlContent.Append("<Invoice XSDVersion=")
        xmlContent.Append(stQuote)
        xmlContent.Append("2.8")
        xmlContent.Append(stQuote)
        xmlContent.Append(">")
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("InvoiceNumber", msINo))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("InvoiceDate", stInvDate))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("InvoiceTime", stInvtime)) '20160126
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("OrderId", stOrderId))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("OrderDate", stInvDate))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerIdentifier", stBuyerIdentifier))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerName", "")) '20160412 改為空值
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerAddress", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerPersonInCharge", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerTelephoneNumber", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerFacsimileNumber", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerEmailAddress", ""))
        xmlContent.Append(vbCrLf)
        ' The check number is the last three characters of the invoice number, for example "001"
        ' from "AB00000001".
        xmlContent.Append(writeLineXML("CheckNumber", RightFS(msINo, 3)))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("Remark", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("InvoiceType", _invtype))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("TaxType", stTaxType))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("DonateMark", stDonateMark))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("CarrierType", stCarrierType))  '20160309
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("CarrierId1", stCarrierId1))  '20160309
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("CarrierId2", stCarrierId2))  '20160629
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("NPOBAN", stNPOBAN))  '20160309
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("RandomNumber", stRandomNo))  '20160126
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("SaleAmount", stSaleAmount))
        xmlContent.Append(vbCrLf)
        ' The tax-free and zero-tax sales elements are written only for the mixed type "9".
        If stTaxType = "9" Then
            xmlContent.Append(writeLineXML("FreeTaxSalesAmount", stFreeTaxAmount))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("ZeroTaxSalesAmount", "0"))
            xmlContent.Append(vbCrLf)
        End If
        xmlContent.Append(writeLineXML("TaxAmount", stTaxAmount))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("TotalAmount", stTotalAmount))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("PayWay", stPayWay))  '20160323
        xmlContent.Append(vbCrLf)
        xmlContent.Append("<Details>")
        xmlContent.Append(vbCrLf)
        ' The fallback name is used for the single summary item when the file has no item lines.
        If stName = "" Then
            stName = "餐飲費"
        End If
        stDtyp = ""
        ' With no item lines, one item of quantity 1 is sent, priced at the whole total, so the
        ' details add up to TotalAmount.
        If stAll.Length = 1 OrElse (String.IsNullOrEmpty(stAll(1).Trim)) Then
            xmlContent.Append("<ProductItem>")
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("ProductionCode", "0000"))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Description", stName))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Quantity", "1"))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Unit", ""))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("UnitPrice", stTotalAmount))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Amount", stTotalAmount))
            xmlContent.Append(vbCrLf)
            xmlContent.Append("</ProductItem>")
            xmlContent.Append(vbCrLf)

        Else
            For miI = 1 To stAll.Length - 1
                msLine = stAll(miI)
                If msLine.Trim = "" Then
                    Continue For
                End If
                ' Item lines are colon separated as name:quantity:unit price, with an optional
                ' fourth field for the item tax kind.
                stFields = Split(msLine, ":")
                stName = stFields(0)
                stQty = stFields(1)
                stUnitPrice = stFields(2)
                stDtyp = ""
                If stFields.Length >= 4 Then stDtyp = stFields(3)
                ' The amount is quantity times unit price, for example "Tea:2:35" gives 70. The
                ' Decimal is turned into text by implicit conversion.
                dcAmount = ValFS(stQty) * Val(stUnitPrice)
                stAmount = dcAmount
                xmlContent.Append("<ProductItem>")
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("ProductionCode", "0000"))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Description", stName))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Quantity", stQty))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Unit", ""))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("UnitPrice", stUnitPrice))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Amount", stAmount))
                xmlContent.Append(vbCrLf)
                ' A DType element is added only for tax types "3" and "9"; an item marked "NT" is
                ' sent as "TN", and every other item gets an empty value.
                If stTaxType = "9" OrElse stTaxType = "3" Then
                    If stDtyp = "NT" Then
                        xmlContent.Append(writeLineXML("DType", "TN"))
                    Else
                        xmlContent.Append(writeLineXML("DType", ""))
                    End If
                End If
                xmlContent.Append("</ProductItem>")
                xmlContent.Append(vbCrLf)
            Next

        End If

        xmlContent.Append("</Details>")
        xmlContent.Append(vbCrLf)
        xmlContent.Append("</Invoice>")
        msRes = ""
        ' Errors are caught inline here. A failed call logs, writes the XML to "<invoice>_xml.txt"
        ' under the current directory for inspection, and is mapped to "localerrormsg" so
        ' CheckReturnCode returns false.
        On Error Resume Next
        msRes = _invClient.UploadInvoice(xmlContent.ToString, msOffice, _posno, _posid)
        If Err.Number Then
            msLog = "UploadInvoice Error:" & msRes
            WriteLog(msLog, gLOGFile)
            msINoFile = ".\" & msINo & "_xml.txt"
            WriteText(xmlContent.ToString, msINoFile, Nothing)
            msRes = "localerrormsg"
        End If
        On Error GoTo ErrorHandler

        ' Success codes such as "s0", or "s2" for an invoice already uploaded, let initForm delete
        ' the file.
        SendInvoice = CheckReturnCode(msRes, msINo)
        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorSave("SendInvoice", "")
        Resume Next
    End Function
    ''' <summary>
    ''' Builds an allowance XML from one DISC file and uploads it with UploadAllowance. The header
    ''' needs at least 7 comma fields: allowance number, allowance date, invoice date, buyer id, tax
    ''' type, sale amount and tax amount, plus an optional reason. The file naming rule and the
    ''' true/false meaning match SendInvoice.
    ''' </summary>
    Private Function SendDiscInv(psFile As String) As Boolean
        On Error GoTo ErrorHandler

        Dim msRes As String, msLog As String = ""
        Dim stFields() As String, stAll() As String
        Dim xmlContent As Text.StringBuilder
        Dim msAllowanceNo As String, msAllowanceDate As String
        Dim mstQuote As String
        Dim msInvDate As String, msBuyerIdentifier As String, msTaxType As String, msSaleAmount As String, msTaxAmount As String, msReason As String
        Dim msOffice As String, msINo As String, msText As String
        Dim miI As Integer, mdRowTotal As Decimal, mstRowTotal As String
        Dim msBaseName As String
        Dim msName As String, msQty As String, msUnitPrice As String, msTax As String, msInCheckData As String
        Dim msLine As String

        SendDiscInv = False
        msBaseName = GetFileNameNoExt(GetFileName(psFile))
        stFields = Split(msBaseName, "_")
        msOffice = ""
        msINo = ""
        If stFields.Length >= 2 Then
            msOffice = stFields(0)
            msINo = stFields(1)
        Else
            msOffice = _officeid
            msINo = msBaseName
        End If

        msText = GetFileText(psFile)
        If msText = "" Then
            WriteLog("發票資料檔是空的")
            Exit Function
        End If

        stAll = Split(msText, vbCrLf)
        xmlContent = New Text.StringBuilder
        mstQuote = Chr(34)
        stFields = Split(stAll(0), ",")
        If stFields.Length < 7 Then
            WriteLog("資料格式錯誤:" & psFile & " 欄位數少於7:" & stFields.Length)
            Exit Function
        End If
        msAllowanceNo = Trim(stFields(0))
        msAllowanceDate = Trim(stFields(1))
        msInvDate = Trim(stFields(2))
        msBuyerIdentifier = Trim(stFields(3))
        msTaxType = Trim(stFields(4))
        msSaleAmount = Trim(stFields(5))
        msTaxAmount = Trim(stFields(6)) '20160421
        msReason = ""
        ' A missing or blank reason is replaced by a fixed default, so the Reason element always
        ' has text.
        If stFields.Length > 7 Then msReason = Trim(stFields(7))
        If msReason = "" Then msReason = "退回"
        msInvDate = Replace(msInvDate, "-", "/")  '20160120
        msAllowanceDate = Replace(msAllowanceDate, "-", "/")  '20160120

        xmlContent.Append("<?xml version=")
        xmlContent.Append(mstQuote)
        xmlContent.Append("1.0")
        xmlContent.Append(mstQuote)
        xmlContent.Append(" encoding=")
        xmlContent.Append(mstQuote)
        xmlContent.Append("UTF-8")
        xmlContent.Append(mstQuote)
        xmlContent.Append("?>")
        xmlContent.Append(vbCrLf)

        xmlContent.Append("<Allowance XSDVersion=")
        xmlContent.Append(mstQuote)
        xmlContent.Append("2.8")
        xmlContent.Append(mstQuote)
        xmlContent.Append(">")
        xmlContent.Append(vbCrLf)

        xmlContent.Append(writeLineXML("AllowanceNumber", msAllowanceNo))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("AllowanceDate", msAllowanceDate))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("InvoiceNumber", msINo))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("InvoiceDate", msInvDate))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerIdentifier", msBuyerIdentifier))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerName", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerAddress", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerPersonInCharge", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerTelephoneNumber", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerFacsimileNumber", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerEmailAddress", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("TaxType", msTaxType))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("Reason", msReason))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("SaleAmount", msSaleAmount))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("TaxAmount", msTaxAmount))
        xmlContent.Append(vbCrLf)
        xmlContent.Append("<Details>")
        xmlContent.Append(vbCrLf)
        ' With no item lines, one item carries the whole sale and tax amounts, which keeps the
        ' sums equal to the header. The service checks those sums and reports "a7" or "a8" when
        ' they differ.
        If stAll.Length = 1 OrElse (String.IsNullOrEmpty(stAll(1).Trim)) Then
            xmlContent.Append("<ProductItem>")
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("ProductionCode", "0000"))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Description", "餐飲費"))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Quantity", "1"))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Unit", ""))
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("UnitPrice", msSaleAmount)) '20160517
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Amount", msSaleAmount)) '20160517
            xmlContent.Append(vbCrLf)
            xmlContent.Append(writeLineXML("Tax", msTaxAmount))
            xmlContent.Append(vbCrLf)
            xmlContent.Append("</ProductItem>")
            xmlContent.Append(vbCrLf)

        Else
            For miI = 1 To stAll.Length - 1
                msLine = stAll(miI)
                If msLine.Trim = "" Then
                    Continue For
                End If
                ' Allowance item lines need five colon fields: name, quantity, unit price, tax and
                ' a fifth value. A tax of "NT" is sent as "0".
                stFields = Split(msLine, ":")
                msName = stFields(0)
                msQty = stFields(1)
                msUnitPrice = stFields(2)
                msTax = stFields(3)
                If msTax = "NT" Then msTax = "0"
                msInCheckData = stFields(4)
                ' The row total is quantity times unit price, for example 3 at 20 gives 60, and is
                ' sent as Amount.
                mdRowTotal = ValFS(msQty) * ValFS(msUnitPrice)
                mstRowTotal = mdRowTotal
                xmlContent.Append("<ProductItem>")
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("ProductionCode", "0000"))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Description", msName))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Quantity", msQty))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Unit", ""))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("UnitPrice", msUnitPrice))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Amount", mstRowTotal))
                xmlContent.Append(vbCrLf)
                xmlContent.Append(writeLineXML("Tax", msTax))
                xmlContent.Append(vbCrLf)
                xmlContent.Append("</ProductItem>")
                xmlContent.Append(vbCrLf)
            Next

        End If
        xmlContent.Append("</Details>")
        xmlContent.Append(vbCrLf)
        xmlContent.Append("</Allowance>")
        msRes = ""
        ' A failed call dumps the XML next to the current directory, reusing msInCheckData for the
        ' file name, and becomes "localerrormsg".
        On Error Resume Next
        msRes = _invClient.UploadAllowance(xmlContent.ToString, msOffice, _posno, _posid)
        If Err.Number Then
            msLog = "UploadAllowance Error:" & msRes
            WriteLog(msLog, gLOGFile)
            msInCheckData = ".\" & msINo & "_xml.txt"
            WriteText(xmlContent.ToString, msInCheckData, Nothing)
            msRes = "localerrormsg"
        End If
        On Error GoTo ErrorHandler
        ' "a0" and "a6" (already uploaded) return true and remove the file; the other "a" codes
        ' keep it queued.
        SendDiscInv = CheckReturnCode(msRes, msINo)
        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorSave("SendDiscInv", "")
        Resume Next
    End Function
    ''' <summary>
    ''' Sends one Unvoid file through UploadVoidInvoice. The file is a single comma line of at least
    ''' six fields; field 0 is not read, and fields 1 to 5 are invoice date, buyer id, void date,
    ''' void time and reason. Only the service call is wrapped in Try, so an exception in the file
    ''' parsing goes up to initForm's error handler.
    ''' </summary>
    Private Function SendReturnInv(psFile As String) As Boolean
        Dim msBaseName As String, msText As String
        Dim stFields() As String
        Dim xmlContent As Text.StringBuilder
        Dim msInvDate As String, msVoidDate As String, msVoidTime As String, msBuyerId As String
        Dim msQuote As String, msReason As String
        Dim msOffice As String, msINo As String, mstRes As String
        Dim msRemark As String



        msBaseName = GetFileNameNoExt(GetFileName(psFile))
        stFields = Split(msBaseName, "_")
        msOffice = ""
        msINo = ""
        If stFields.Length >= 2 Then
            msOffice = stFields(0)
            msINo = stFields(1)
        Else
            msOffice = _officeid
            msINo = msBaseName
        End If

        msText = GetFileText(psFile)
        If msText = "" Then
            WriteLog("發票資料檔是空的")
            Return False
        End If
        ' The whole text is split on commas with no line handling, so a trailing line break stays
        ' attached to the last field until Trim removes it.
        stFields = msText.Split(",")
        If stFields.Length < 6 Then
            WriteLog("資料格式錯誤:" & psFile & " 欄位數少於6:" & stFields.Length)
            Return False
        End If
        msInvDate = Trim(stFields(1))
        msBuyerId = Trim(stFields(2))
        msVoidDate = Trim(stFields(3))
        msVoidTime = Trim(stFields(4))
        msReason = Trim(stFields(5))
        msInvDate = Replace(msInvDate, "-", "/")  '20160120
        msVoidDate = Replace(msVoidDate, "-", "/")  '20160120
        msRemark = ""
        If stFields.Length >= 7 Then
            msRemark = Trim(stFields(6))
        End If
        xmlContent = New Text.StringBuilder
        msQuote = Chr(34)
        '20160304 dev new funciton XMl for UploadVoidInvoice
        xmlContent.Append("<?xml version=")
        xmlContent.Append(msQuote)
        xmlContent.Append("1.0")
        xmlContent.Append(msQuote)
        xmlContent.Append(" encoding=")
        xmlContent.Append(msQuote)
        xmlContent.Append("UTF-8")
        xmlContent.Append(msQuote)
        xmlContent.Append("?>")
        xmlContent.Append(vbCrLf)

        xmlContent.Append("<Invoice XSDVersion=")
        xmlContent.Append(msQuote)
        xmlContent.Append("2.8")
        xmlContent.Append(msQuote)
        xmlContent.Append(">")
        xmlContent.Append(vbCrLf)

        xmlContent.Append(writeLineXML("InvoiceNumber", msINo))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("InvoiceDate", msInvDate)) '20160428
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerId", msBuyerId))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("VoidDate", msVoidDate))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("VoidTime", msVoidTime))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("Reason", msReason))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("Remark", "")) '20160408
        xmlContent.Append(vbCrLf)
        xmlContent.Append("</Invoice>")
        mstRes = ""
        ' Any exception from the call is written by WriteErr and becomes "localerrormsg", which
        ' keeps the file queued.
        Try
            mstRes = _invClient.UploadVoidInvoice(xmlContent.ToString, msOffice, _posno, _posid)
        Catch ex As Exception
            WriteErr(ex, "SendReturnInv")
            mstRes = "localerrormsg"
        End Try

        ' The "v" codes decide the result: "v0", "v3" and "v5" count as done; "v1", "v2" and "v4"
        ' keep the file for a retry.
        Return CheckReturnCode(mstRes, msINo)
    End Function
    ''' <summary>
    ''' Sends one Void file through UploadCancelInvoice. The file is a comma line with at least four
    ''' fields: invoice date, cancel date, cancel time and buyer id. The reason is always the fixed
    ''' return text, and ReturnTaxDocumentNumber is sent empty.
    ''' </summary>
    Private Function SendDelInv(psFile As String) As Boolean
        On Error GoTo ErrorHandler
        Dim msLog As String = ""
        Dim stFields() As String
        Dim xmlContent As Text.StringBuilder
        Dim msInvDate As String, msCancelDate As String, msCancelTime As String, msBuyerId As String
        Dim msQuote As String
        Dim mstRes As String
        Dim msBaseName As String, msText As String
        Dim msOffice As String, msINo As String

        SendDelInv = False
        msBaseName = GetFileNameNoExt(GetFileName(psFile))
        stFields = Split(msBaseName, "_")
        msOffice = ""
        msINo = ""
        If stFields.Length >= 2 Then
            msOffice = stFields(0)
            msINo = stFields(1)
        Else
            msOffice = _officeid
            msINo = msBaseName
        End If

        msText = GetFileText(psFile)
        If msText = "" Then
            WriteLog("發票資料檔是空的")
            Exit Function
        End If
        stFields = msText.Split(",")
        If stFields.Length < 4 Then
            WriteLog("資料格式錯誤:" & psFile & " 欄位數少於4:" & stFields.Length)
            Exit Function
        End If
        msInvDate = Trim(stFields(0))
        msCancelDate = Trim(stFields(1))
        msCancelTime = Trim(stFields(2))
        msBuyerId = Trim(stFields(3))
        msInvDate = Replace(msInvDate, "-", "/")  '20160120
        msCancelDate = Replace(msCancelDate, "-", "/")  '20160120

        xmlContent = New Text.StringBuilder
        msQuote = Chr(34)
        xmlContent.Append("<?xml version=")
        xmlContent.Append(msQuote)
        xmlContent.Append("1.0")
        xmlContent.Append(msQuote)
        xmlContent.Append(" encoding=")
        xmlContent.Append(msQuote)
        xmlContent.Append("UTF-8")
        xmlContent.Append(msQuote)
        xmlContent.Append("?>")
        xmlContent.Append(vbCrLf)

        xmlContent.Append("<Invoice XSDVersion=")
        xmlContent.Append(msQuote)
        xmlContent.Append("2.8")
        xmlContent.Append(msQuote)
        xmlContent.Append(">")
        xmlContent.Append(vbCrLf)

        xmlContent.Append(writeLineXML("InvoiceNumber", msINo))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("InvoiceDate", msInvDate))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("BuyerId", msBuyerId))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("CancelDate", msCancelDate))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("CancelTime", msCancelTime))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("Reason", "退貨"))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("ReturnTaxDocumentNumber", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append(writeLineXML("Remark", ""))
        xmlContent.Append(vbCrLf)
        xmlContent.Append("</Invoice>")
        mstRes = ""
        ' A failed call logs the invoice number with the full XML and becomes "localerrormsg".
        On Error Resume Next
        mstRes = _invClient.UploadCancelInvoice(xmlContent.ToString, msOffice, _posno, _posid)
        If Err.Number Then
            WriteLog("SendDelInv_Error: " & msINo & "=>" & xmlContent.ToString)
            mstRes = "localerrormsg"
        End If
        On Error GoTo ErrorHandler
        ' "c0", "c3", "c4" and "c5" return true and delete the file, even though c3 to c5 are not
        ' successful cancellations; only "c1" and the general errors keep it queued.
        SendDelInv = CheckReturnCode(mstRes, msINo)
        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorSave("SendDelInv", "")
        Resume Next
    End Function
    ''' <summary>
    ''' Runs for the "init" command: it queries the office data for a business number and POS id. It
    ''' saves the QR code, and in normal mode also the business number, then writes invData.txt in
    ''' the queue root.
    ''' </summary>
    Private Function GetStoreData(psBNo As String, psPOSID As String) As Boolean
        On Error GoTo ErrorHandler
        GetStoreData = False
        On Error Resume Next
        ' The old invData.txt is removed first, so after a failed query no stale store data is
        ' left.
        If FileExists(_invDir & "invData.txt") Then
            IO.File.Delete(_invDir & "invData.txt")
        End If

        Dim msRes As String, msQRCode As String, msBName As String

        ' Errors from the query are caught inline and become "localerrormsg", which
        ' CheckReturnCode reports as a failure.
        msRes = _invClient.QueryOfficeInfo(psBNo, psPOSID, _posid)
        If Err.Number Then
            msRes = "localerrormsg"
        End If
        On Error GoTo ErrorHandler

        ' pbVoidElse is true because a successful reply is XML data rather than a status code. An
        ' unknown reply then counts as success and is parsed, while a known error code stops here.
        If CheckReturnCode(msRes, psBNo & "/" & psPOSID, True) = False Then
            GetStoreData = True
        Else
            msQRCode = GetTag(msRes, "QRCode")
            msBName = GetTag(msRes, "Name")

            If msMode = "CALVONIA" Then
                WriteLog(msRes)
                putIni("QRCode", msQRCode)
                ' Writes one comma record: business number, POS id, QR code, name, three empty
                ' fields, then the API password.
                WriteText(psBNo & "," & psPOSID & "," & msQRCode & "," & msBName & ",,,," & _apiPwd, _invDir & "invData.txt", Nothing)
                GetStoreData = True
            Else
                SaveSetting("BK3", "IP", "QRCode", msQRCode)
                ' Normal mode stores the business number in the registry, which is what later runs
                ' read as _officeid; CALVONIA mode keeps it only in the INI file.
                SaveSetting("BK3", "IP", "BNO", psBNo)
                WriteText(psBNo & "," & psPOSID & "," & msQRCode & "," & msBName & ",,,," & _apiPwd, _invDir & "invData.txt", Nothing)
                GetStoreData = True
            End If
        End If

        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorSave("GetStoreData", "")
        Resume Next
    End Function
    ''' <summary>
    ''' Pulls the text between an opening and a closing tag by string search, without an XML parser.
    ''' For "&lt;QRCode&gt;abc&lt;/QRCode&gt;", the tag text starts at 2, the data at 2+6+1=9, and
    ''' "/QRCode" at 13, so Mid takes 13-9-1=3 characters and returns "abc". The first match of the
    ''' tag text is used, and the result is an empty string when the tags are not found.
    ''' </summary>
    Private Function GetTag(psXMLData As String, psTag As String) As String
        On Error GoTo ErrorHandler
        GetTag = ""
        Dim miStart As Integer, miEnd As Integer, miTagDataStart As Integer
        Dim msTagData As String
        miStart = InStr(1, psXMLData, psTag)
        miEnd = InStr(1, psXMLData, "/" & psTag)
        If miStart >= 1 AndAlso miStart <= miEnd Then
            miTagDataStart = miStart + Len(psTag) + 1
            msTagData = Mid(psXMLData, miTagDataStart, miEnd - miTagDataStart - 1)
            GetTag = msTagData
        End If

        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorSave("GetTag", "")
        Resume Next
    End Function
    ''' <summary>
    ''' Fetches an invoice number batch in two service steps, ApplyInvoiceNumber and then
    ''' TakeInvoiceNumber. It writes the batch as "start,end,applyNo,year,term" to psFile and, in
    ''' normal mode, to the NextBatch registry value.
    ''' </summary>
    Private Function GetInvNo(psFile As String, psYear As String, psTerm As String) As Boolean
        On Error GoTo ErrorHandler
        Dim stFields() As String

        GetInvNo = False
        Dim msMsg As String = ""

        ' The numeric year has 1911 subtracted and is stored back as text, for example "2024"
        ' becomes "113".
        psYear = ValFS(psYear) - 1911

        '20160104
        Dim msApplyNo As String = "" '20160308
        ' A saved apply number from an earlier run that did not finish skips the apply step, so
        ' the same application is taken again. CALVONIA mode never keeps one.
        msApplyNo = GetSetting("BK35", "IP", "ApplyNo", "") '20160820
        If msMode = "CALVONIA" Then
            msApplyNo = ""
        End If

        Dim msRes As String
        msRes = ""
        On Error Resume Next
        If msApplyNo = "" Then
            msRes = _invClient.ApplyInvoiceNumber(psYear, psTerm, _officeid, _posno, _posid)
            If Err.Number Then
                msRes = "localerrormsg"
            End If

            ' An empty reply means no apply number came back; this is logged to both files and the
            ' function returns false.
            If msRes = "" Then
                msMsg = "發票申請：沒有拿到回傳的申請號碼-" & psYear & "/" & psTerm
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                GoTo ExitPoint
            End If

            WriteLog(msRes)
            ' A reply that is a known error code ends the function here; any other text is treated
            ' as the apply number.
            If CheckReturnCode(msRes, psYear & "/" & psTerm, True) = False Then
                GetInvNo = True
                GoTo ExitPoint
            End If

            msApplyNo = msRes
            If msMode = "CALVONIA" Then
            Else
                ' The apply number is saved before the take step, so a failed take can resume with
                ' it on the next run.
                SaveSetting("BK35", "IP", "ApplyNo", msApplyNo) '20160820
            End If
        End If

        msRes = _invClient.TakeInvoiceNumber(msApplyNo, _officeid, _posno, _posid)
        If Err.Number Then
            msRes = "localerrormsg"
        End If
        On Error GoTo ErrorHandler

        If msRes = "" Then
            msMsg = "發票申請：沒有拿到回傳的發票-" & psYear & "/" & psTerm & "/" & msApplyNo
            WriteLog(msMsg, gLOGFile)
            WriteLog(msMsg, _errFile)
            GoTo ExitPoint
        End If

        WriteLog(msRes)
        ' The saved apply number is cleared only when the take reply is neither a local failure
        ' nor "error"; otherwise it stays for a retry.
        If msMode = "CALVONIA" OrElse msRes = "localerrormsg" OrElse msRes.ToLower = "error" Then
        Else
            SaveSetting("BK35", "IP", "ApplyNo", "") '20160308
        End If
        If CheckReturnCode(msRes, psYear & "/" & psTerm, True) = False Then
            GetInvNo = False
            GoTo ExitPoint
        End If

        ' A successful reply is split on ";" into a prefix, a start and an end. For example
        ' "AB;12345678;12345699" gives start "AB12345678" and end "AB12345699".
        stFields = Split(msRes, ";")
        Dim msDate As String, msS As String, msE As String
        Dim stData As String
        msDate = stFields(0)
        msS = msDate & stFields(1)
        msE = msDate & stFields(2)
        stData = msS & "," & msE & "," & msApplyNo & "," & psYear & "," & psTerm
        If msMode = "CALVONIA" Then
        Else
            SaveSetting("BK3", "IP", "NextBatch", stData)
        End If
        WriteText(stData, psFile, Nothing)

        GetInvNo = True

ExitPoint:
        On Error Resume Next
        Exit Function
ErrorHandler:
        ErrorSave("GetInvNo", "")
        Resume Next
    End Function
    ''' <summary>
    ''' Maps a service reply, compared case-insensitively, to a log message and a result. The result
    ''' decides whether the queue file is deleted: true for success codes and for states that a
    ''' retry could not change. Every recognized code is logged to both the main log and the per-run
    ''' error file.
    ''' </summary>
    Private Function CheckReturnCode(psMsg As String, Optional psInvNo As String = "", Optional pbVoidElse As Boolean = False) As Boolean
        Dim msMsg = ""
        Select Case psMsg.ToLower
            ' Set locally by the callers when the service call throws or cannot be made.
            Case "localerrormsg"
                msMsg = "IO錯誤/上傳失敗,發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "invalid"
                msMsg = "認證錯誤,發票號碼/上傳參數:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "error"
                msMsg = "發票系統錯誤,發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "nodata"
                msMsg = "發票申請:沒有拿到申請號碼/發票:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "s0"
                msMsg = "上傳成功,發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = True
            Case "c0"
                msMsg = "上傳成功,作廢發票號碼:" & psInvNo
                '20151118
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = True
            Case "a0"
                msMsg = "上傳成功,折讓發票號碼:" & psInvNo
                '20151126
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = True
            Case "a1"
                msMsg = "上傳失敗,折讓發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "a3" '20160324
                msMsg = "所有該發票號碼的折讓單金額不能超過原發票總金額,折讓發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "a4"
                msMsg = "該發票號碼不存在,折讓發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "a5"
                msMsg = "該發票號碼已經被作廢，無法折讓,折讓發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "a6"
                msMsg = "該折讓單已經被上傳過,折讓發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                ' An allowance that was already uploaded counts as done, so the duplicate file is
                ' removed rather than resent.
                CheckReturnCode = True
            Case "a7"
                msMsg = "銷售額(SaleAmount)不等於明細小計(Amount)加總,折讓發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "a8"
                msMsg = "營業稅額(TaxAmount)不等於明細稅額(Tax)加總,折讓發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "s1"
                msMsg = "上傳失敗,發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "s2"
                msMsg = "已上傳,發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                ' An invoice that was already uploaded also counts as done.
                CheckReturnCode = True
            Case "c1"
                msMsg = "上傳失敗,作廢發票號碼:" & psInvNo  '20151118
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "c3"
                msMsg = "該發票已過申報期間,需填入核準作廢文號,作廢發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                ' c3, c4 and c5 return true, so such files leave the Void queue instead of being
                ' resent on every run.
                CheckReturnCode = True
            Case "c4"
                msMsg = "沒有該發票號碼可作廢,作廢發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = True
            Case "c5"
                msMsg = "該發票號碼已作廢,作廢發票號碼:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = True
            Case "v1"
                'A101 = 作廢取消上傳失敗
                msMsg = "作廢取消上傳失敗:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "v2"
                'A102 = 發票狀態為開立或折讓，無法取消作廢
                msMsg = "發票狀態為開立或折讓，無法取消作廢:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "v3"
                'A103 = 該發票已過申報期間
                msMsg = "該發票已過申報期間:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = True
            Case "v4"
                'A104 = 沒有該發票號碼，無法取消作廢
                msMsg = "沒有該發票號碼可取消作廢:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = False
            Case "v5"
                'A105 = 該發票號碼已經取消作廢
                msMsg = "該發票號碼已經取消作廢:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = True
            Case "v0"
                'A100 = 上傳成功
                msMsg = "作廢取消發票上傳成功:" & psInvNo
                WriteLog(msMsg, gLOGFile)
                WriteLog(msMsg, _errFile)
                CheckReturnCode = True
            ' An unknown reply is a format error for uploads. With pbVoidElse it is accepted
            ' instead, so data replies from the query and numbering calls pass through.
            Case Else
                If Not pbVoidElse Then
                    msMsg = "資料格式錯誤,發票號碼/上傳參數:" & psInvNo & " 代碼" & psMsg
                    WriteLog(msMsg, gLOGFile)
                    WriteLog(msMsg, _errFile)
                    CheckReturnCode = False
                Else
                    Return True
                End If
        End Select
    End Function
    ''' <summary>
    ''' Escapes the value with SecurityElement.Escape before wrapping it in the tag, so "A&amp;B"
    ''' becomes "&lt;Description&gt;A&amp;amp;B&lt;/Description&gt;". Callers add the line breaks
    ''' themselves.
    ''' </summary>
    Private Function writeLineXML(psTag As String, psData As String)
        Return "<" & psTag & ">" & Security.SecurityElement.Escape(psData) & "</" & psTag & ">"
    End Function
    ''' <summary>
    ''' Reads the whole file with the system default ANSI code page. A missing file or a read
    ''' failure returns an empty string, which the Send functions log as an empty data file.
    ''' </summary>
    Private Function GetFileText(psFile As String) As String
        If FileExists(psFile) = False Then
            Return ""
        End If
        Dim objReader As New IO.StreamReader(psFile, System.Text.Encoding.Default)
        Try
            Dim msText As String = ""
            msText = objReader.ReadToEnd()
            objReader.Close()
            Return msText
        Catch ex As Exception
            If objReader IsNot Nothing Then objReader.Close()
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' initForm runs from the constructor. Its normal paths all end with End, so the process
    ''' finishes before the form could be shown.
    ''' </summary>
    Sub New()
        ' 此為設計工具所需的呼叫。
        InitializeComponent()
        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        initForm()
    End Sub
End Class
