' Stand-in for the exam host's web service, which cannot be reached from here. It serves, with
' HttpListener at the address given as its argument, the one operation that the program calls:
' Validate_MAC (SOAP 1.1, document/literal). Validate_MAC is a registration (licence) check, so
' this stand-in always refuses: its answer never starts with "1", whatever it is sent.
Module WebService
    Private ReadOnly xSoap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly xService As XNamespace = "https://localhost/examhost.example/WebServices"

    Sub Main(ByVal args() As String)
        Dim oListener As New HttpListener()
        oListener.Prefixes.Add(args(0).TrimEnd("/"c) & "/")
        oListener.Start()
        Console.WriteLine("Serving Validate_MAC at " & args(0))
        Console.Out.Flush()
        Do
            Answer(oListener.GetContext())
        Loop
    End Sub

    Private Sub Answer(ByVal oContext As HttpListenerContext)
        Dim xBody As XElement
        Dim oStatus As HttpStatusCode = HttpStatusCode.OK
        Try
            Dim sAction As String = If(oContext.Request.Headers("SOAPAction"), "").Trim(""""c)
            If sAction <> xService.NamespaceName & "/Validate_MAC" Then
                Throw New InvalidOperationException("Server did not recognize the value of HTTP Header SOAPAction: " & sAction & ".")
            End If
            Dim xRequest As XDocument = XDocument.Load(oContext.Request.InputStream)
            Dim sMAC As String = CStr(xRequest.Descendants(xService + "sMAC_Address").Single())
            Console.WriteLine("Validate_MAC: " & sMAC)
            Console.Out.Flush()
            xBody = New XElement(xService + "Validate_MACResponse",
                                 New XElement(xService + "Validate_MACResult", "0|The MAC address " & sMAC & " is not registered."))
        Catch oExcept As Exception
            oStatus = HttpStatusCode.InternalServerError
            xBody = New XElement(xSoap + "Fault",
                                 New XElement("faultcode", "soap:Client"),
                                 New XElement("faultstring", oExcept.Message))
        End Try
        Dim xEnvelope As New XDocument(New XElement(xSoap + "Envelope",
                                                    New XAttribute(XNamespace.Xmlns + "soap", xSoap),
                                                    New XElement(xSoap + "Body", xBody)))
        oContext.Response.StatusCode = oStatus
        oContext.Response.ContentType = "text/xml; charset=utf-8"
        Using oWriter As New IO.StreamWriter(oContext.Response.OutputStream, New Text.UTF8Encoding(False))
            xEnvelope.Save(oWriter)
        End Using
    End Sub
End Module
