' Stand-in for the insurance centre's settlement server, which can't be had here. It takes the
' SOAP 1.1 RPC/literal requests of the settlement service (authValidate, preSettleAccounts,
' toSettleAccounts, correctDocument, undoDocument, printDocument), each carrying its request XML
' as escaped text in xml_arg, and answers <result operation="name">request document</result> in
' the response's return element. Malformed request XML or an unknown operation gets a SOAP fault.
' Usage: SettleService.exe <url prefix>, for example http://localhost:18081/settle/api/
Imports System.Net
Imports System.Text

Module SettleService
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Service As XNamespace = "http://webservice.jaltanex.example/"
    Private ReadOnly Operations As String() = {"authValidate", "preSettleAccounts", "toSettleAccounts", "correctDocument", "undoDocument", "printDocument"}

    Sub Main(ByVal args As String())
        Dim listener = New HttpListener()
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("SettleService listening on " & args(0))
        Do
            Dim context = listener.GetContext()
            Dim reply As XElement
            Try
                Dim operation = XElement.Load(context.Request.InputStream).Element(Soap + "Body").Elements().First()
                If operation.Name.Namespace <> Service OrElse Not Operations.Contains(operation.Name.LocalName) Then
                    Throw New ArgumentException("No operation " & operation.Name.ToString() & ".")
                End If
                Dim request = XElement.Parse(CStr(operation.Elements().First(Function(x) x.Name.LocalName = "xml_arg")))
                Dim result = New XElement("result", New XAttribute("operation", operation.Name.LocalName), request)
                reply = New XElement(Service + (operation.Name.LocalName & "Response"), New XElement("return", result.ToString(SaveOptions.DisableFormatting)))
            Catch ex As Exception
                context.Response.StatusCode = 500
                reply = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Client"), New XElement("faultstring", ex.Message), New XElement("detail"))
            End Try
            Dim body = Encoding.UTF8.GetBytes(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", reply)).ToString(SaveOptions.DisableFormatting))
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
