' Stand-in for the e-invoice service, which can't be had here. It answers the seven SOAP 1.1
' operations that InvPost calls, on the same wire format, from the offices in offices.txt and the
' state it keeps while it runs: apply ids, blocks of invoice numbers, uploaded invoices, allowances,
' cancellations and undone cancellations.
Public Class Office
    Public Name, QRCode, Password As String
End Class

Public Class Apply
    Public Office, Year, Term As String
    Public First As Integer  ' first number of its block, 0 until taken
End Class

Public Class Invoice
    Public Xml As XElement
    Public Allowed As Decimal  ' sale and tax of its allowances
    Public Cancelled, Undone As Boolean
End Class

Public Class Service
    Implements IDisposable
    Const Track = "AB"
    Shared ReadOnly Operations As String() = {"QueryOfficeInfo", "ApplyInvoiceNumber", "TakeInvoiceNumber", "UploadInvoice", "UploadAllowance", "UploadCancelInvoice", "UploadVoidInvoice"}
    Public ReadOnly Offices As New Dictionary(Of String, Office)
    Public ReadOnly Applies As New Dictionary(Of String, Apply)
    Public ReadOnly Issued As New HashSet(Of String)                ' "office:number" handed out
    Public ReadOnly Invoices As New Dictionary(Of String, Invoice)  ' "office:number" uploaded
    Public ReadOnly Allowances As New Dictionary(Of String, XElement)
    Private NextNumber As Integer = 12345000
    Private ReadOnly Listener As New HttpListener

    Public Sub New(port As Integer)
        For Each line In File.ReadAllLines(Path.Combine(AppContext.BaseDirectory, "offices.txt"))
            Dim f = line.Split(","c)
            If Not line.StartsWith("#") AndAlso f.Length = 4 Then Offices(f(0)) = New Office With {.Name = f(1), .QRCode = f(2), .Password = f(3)}
        Next
        Listener.Prefixes.Add($"http://127.0.0.1:{port}/InvoiceEntitySync/InvoiceAPI/")
        Listener.Start()
        Threading.Tasks.Task.Run(AddressOf Serve)
    End Sub

    Private Sub Serve()
        Do
            Dim c As HttpListenerContext
            Try
                c = Listener.GetContext()
            Catch ex As Exception ' stopped
                Return
            End Try
            ' WCF names the operation in SOAPAction: http://webservice.syvovex.com/InvoiceAPI/<op>Request
            Dim op = If(c.Request.Headers("SOAPAction"), "").Trim(""""c).Split("/"c).Last()
            op = If(op.EndsWith("Request"), op.Substring(0, op.Length - 7), "")
            If Not Operations.Contains(op) Then
                c.Response.StatusCode = 404
                c.Response.Close()
                Continue Do
            End If
            Dim result As String
            Try
                result = Answer(op, XDocument.Load(c.Request.InputStream).Root.Elements().First(Function(e) e.Name.LocalName = "Body").Elements().First())
            Catch ex As Exception
                result = "error"
            End Try
            Dim ns As XNamespace = "http://webservice.syvovex.com/"
            Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
            Dim reply = New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", soap),
                New XElement(soap + "Body", New XElement(ns + (op & "Response"), New XElement("return", result))))
            c.Response.ContentType = "text/xml; charset=utf-8"
            c.Response.Close(Text.Encoding.UTF8.GetBytes(reply.ToString(SaveOptions.DisableFormatting)), False)
        Loop
    End Sub

    ' The reply string of one operation; body is its wrapper element, with unqualified children.
    Private Function Answer(op As String, body As XElement) As String
        Dim arg = Function(name As String) If(CStr(body.Element(name)), "")
        Dim officeId = arg("officeid")
        Dim o As Office = Nothing
        If Not Offices.TryGetValue(officeId, o) Then Return "nodata"
        If arg("posid") <> "00000000" & o.Password Then Return "invalid"
        Select Case op
            Case "QueryOfficeInfo"
                Return New XElement("Office", New XElement("Name", o.Name), New XElement("QRCode", o.QRCode)).ToString(SaveOptions.DisableFormatting)
            Case "ApplyInvoiceNumber"
                Dim id = "AP" & (Applies.Count + 1).ToString("D8")
                Applies(id) = New Apply With {.Office = officeId, .Year = arg("year"), .Term = arg("month")}
                Return id
            Case "TakeInvoiceNumber"
                Dim a As Apply = Nothing
                If Not Applies.TryGetValue(arg("applyid"), a) OrElse a.Office <> officeId Then Return "nodata"
                If a.First = 0 Then
                    a.First = NextNumber
                    NextNumber += 50
                    For n = a.First To a.First + 49
                        Issued.Add(officeId & ":" & Track & n.ToString("D8"))
                    Next
                End If
                Return $"{Track};{a.First:D8};{a.First + 49:D8}"
        End Select

        Dim x = XDocument.Parse(arg(If(op = "UploadAllowance", "allowancexml", "invoicexml"))).Root
        Dim key = officeId & ":" & CStr(x.Element("InvoiceNumber"))
        Dim inv As Invoice = Nothing
        Dim known = Invoices.TryGetValue(key, inv)
        Select Case op
            Case "UploadInvoice"
                If known Then Return "S2"
                If Not Issued.Contains(key) Then Return "S1"
                Invoices(key) = New Invoice With {.Xml = x}
                Return "S0"
            Case "UploadAllowance"
                If Not known Then Return "A4"
                If inv.Cancelled Then Return "A5"
                Dim no = officeId & ":" & CStr(x.Element("AllowanceNumber"))
                If Allowances.ContainsKey(no) Then Return "A6"
                Dim items = x.Element("Details").Elements("ProductItem")
                Dim sale = CDec(x.Element("SaleAmount")), tax = CDec(x.Element("TaxAmount"))
                If items.Sum(Function(i) CDec(i.Element("Amount"))) <> sale Then Return "A7"
                If items.Sum(Function(i) CDec(i.Element("Tax"))) <> tax Then Return "A8"
                If inv.Allowed + sale + tax > CDec(inv.Xml.Element("TotalAmount")) Then Return "A3"
                inv.Allowed += sale + tax
                Allowances(no) = x
                Return "A0"
            Case "UploadCancelInvoice"
                If Not known Then Return "C4"
                If inv.Cancelled Then Return "C5"
                inv.Cancelled = True
                inv.Undone = False
                Return "C0"
            Case Else ' UploadVoidInvoice: undo a cancellation
                If Not known Then Return "V4"
                If inv.Undone Then Return "V5"
                If Not inv.Cancelled Then Return "V2"
                inv.Cancelled = False
                inv.Undone = True
                Return "V0"
        End Select
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub
End Class
