' Stand-in for the e-invoice service: `dotnet run --project stubs/InvoiceService -- PORT` serves it
' at http://127.0.0.1:PORT/InvoiceEntitySync/InvoiceAPI until it is stopped.
Module Program
    Sub Main(args As String())
        Dim port = CInt(args(0))
        Using service As New Service(port)
            Console.WriteLine($"Stand-in e-invoice service at http://127.0.0.1:{port}/InvoiceEntitySync/InvoiceAPI")
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End Using
    End Sub
End Module
