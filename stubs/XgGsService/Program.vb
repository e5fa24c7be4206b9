' Stand-in for the host of the account web service XgGsService.Service1 (an ASP.NET .asmx service,
' SOAP 1.1, document/literal wrapped, namespace http://tempuri.org/) that 002_PrivoVia calls through
' its generated client (002_PrivoVia/src/XgGsService/Service1.vb). It listens on 127.0.0.1, reads
' each SOAP request, hands the five operations the program calls to Service1 and writes the
' response the client deserializes. Any other operation gets the SOAP fault the real host gives.
'
' Start: mono XgGsService.exe [port [accounts-connection-string]]
'   port: XGGS_PORT, default 8090
'   accounts: XGGS_ACCOUNTS, default "DSN=GsGo" (the table goaccount on that DSN)
Imports System.Net
Imports System.Text
Imports System.Xml.Serialization

Module Program

    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const ServiceNs As String = "http://tempuri.org/"

    Private ReadOnly m_Serializers As New Dictionary(Of String, XmlSerializer)

    Function Main(args() As String) As Integer
        Dim port As String = If(args.Length > 0, args(0), Environment.GetEnvironmentVariable("XGGS_PORT"))
        If String.IsNullOrEmpty(port) Then port = "8090"
        Dim accounts As String = If(args.Length > 1, args(1), Environment.GetEnvironmentVariable("XGGS_ACCOUNTS"))
        If String.IsNullOrEmpty(accounts) Then accounts = "DSN=GsGo"

        Dim service As New Service1(accounts)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("XgGsService stand-in on http://127.0.0.1:{0}/Service1.asmx, accounts in {1}", port, accounts)
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Answer(ctx, service)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString)
                ctx.Response.Abort()
            End Try
        Loop
    End Function

    ''' <summary>
    ''' Reads the envelope, calls the operation named by the body's first element and writes its
    ''' wrapped response (opResponse/opResult), or a SOAP fault.
    ''' </summary>
    Private Sub Answer(ctx As HttpListenerContext, service As Service1)
        If ctx.Request.HttpMethod <> "POST" Then
            ctx.Response.StatusCode = 405
            ctx.Response.Close()
            Return
        End If
        Dim op As String = ""
        Dim body As New MemoryStream
        Dim w As XmlWriter = XmlWriter.Create(body, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
        StartEnvelope(w)
        Try
            Dim doc As New XmlDocument
            doc.Load(ctx.Request.InputStream)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("soap", SoapNs)
            Dim req As XmlElement = CType(doc.SelectSingleNode("/soap:Envelope/soap:Body/*", ns), XmlElement)
            If req Is Nothing OrElse req.NamespaceURI <> ServiceNs Then
                Throw New SoapClientFault("Server did not recognize the value of HTTP Header SOAPAction: " & ctx.Request.Headers("SOAPAction") & ".")
            End If
            op = req.LocalName
            Console.WriteLine("{0} {1}", DateTime.Now.ToString("s"), op)
            w.WriteStartElement(op & "Response", ServiceNs)
            Select Case op
                Case "GetGoAccount"
                    WriteDataSet(w, op, service.GetGoAccount(Arg(req, "argWebID"), Arg(req, "argPwd"), Arg(req, "argComputerName")))
                Case "AddGoAccount"
                    w.WriteElementString(op & "Result", ServiceNs, XmlConvert.ToString(service.AddGoAccount(ArgDataSet(req, "argDataset"), Arg(req, "argAuthorization"))))
                Case "UpdateGoAccount"
                    w.WriteElementString(op & "Result", ServiceNs, XmlConvert.ToString(service.UpdateGoAccount(ArgDataSet(req, "argDataset"), Arg(req, "argAuthorization"))))
                Case "GetLastErrorMessage"
                    Dim msg As String = service.GetLastErrorMessage()
                    If msg IsNot Nothing Then w.WriteElementString(op & "Result", ServiceNs, msg)
                Case "GetOdbcDataSet"
                    WriteDataSet(w, op, service.GetOdbcDataSet(Arg(req, "Database"), Arg(req, "argSQL"), Arg(req, "argTablename"), Arg(req, "argPWD")))
                Case Else
                    Throw New SoapClientFault("Server did not recognize the value of HTTP Header SOAPAction: " & ctx.Request.Headers("SOAPAction") & ".")
            End Select
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.Flush()
            Send(ctx, 200, body)
        Catch ex As Exception
            Console.Error.WriteLine("{0} failed: {1}", op, ex.Message)
            body = New MemoryStream
            w = XmlWriter.Create(body, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            StartEnvelope(w)
            w.WriteStartElement("soap", "Fault", SoapNs)
            w.WriteElementString("faultcode", If(TypeOf ex Is SoapClientFault, "soap:Client", "soap:Server"))
            w.WriteElementString("faultstring", ex.Message)
            w.WriteElementString("detail", "")
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.Flush()
            Send(ctx, 500, body)
        End Try
    End Sub

    Private Sub StartEnvelope(w As XmlWriter)
        w.WriteStartDocument()
        w.WriteStartElement("soap", "Envelope", SoapNs)
        w.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
        w.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
        w.WriteStartElement("soap", "Body", SoapNs)
    End Sub

    Private Sub Send(ctx As HttpListenerContext, status As Integer, body As MemoryStream)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = body.Length
        ctx.Response.OutputStream.Write(body.GetBuffer(), 0, CInt(body.Length))
        ctx.Response.Close()
    End Sub

    ''' <summary>A string parameter: Nothing when the client left it out (it does for Nothing).</summary>
    Private Function Arg(req As XmlElement, name As String) As String
        Dim e As XmlNode = req.Item(name, ServiceNs)
        If e Is Nothing Then Return Nothing
        Return e.InnerText
    End Function

    ''' <summary>
    ''' A DataSet parameter: the element holds the DataSet's schema and its diffgram, read back
    ''' the way the client's XmlSerializer wrote them.
    ''' </summary>
    Private Function ArgDataSet(req As XmlElement, name As String) As DataSet
        Dim e As XmlNode = req.Item(name, ServiceNs)
        If e Is Nothing Then Return Nothing
        Return CType(Serializer(name).Deserialize(New XmlNodeReader(e)), DataSet)
    End Function

    ''' <summary>A DataSet result: schema plus diffgram; no element for Nothing.</summary>
    Private Sub WriteDataSet(w As XmlWriter, op As String, ds As DataSet)
        If ds Is Nothing Then Return
        Serializer(op & "Result").Serialize(w, ds)
    End Sub

    Private Function Serializer(element As String) As XmlSerializer
        If Not m_Serializers.ContainsKey(element) Then
            m_Serializers(element) = New XmlSerializer(GetType(DataSet), New XmlRootAttribute(element) With {.Namespace = ServiceNs})
        End If
        Return m_Serializers(element)
    End Function

    ''' <summary>A request the host cannot dispatch: answered with faultcode soap:Client.</summary>
    Private Class SoapClientFault
        Inherits Exception
        Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Module
