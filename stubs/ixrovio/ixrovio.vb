' STAND-IN for the IXROVIO SOAP web service, a server that can't be had here. It listens on
' 127.0.0.1 only, on the port given as its argument, and answers the four SOAP 1.1 operations
' of belraLor's wsvcIxrovio contract (namespace http://torneNor.com/, operation named by the
' SOAPAction header): ping; requestMaterialCatalog, the names of material/<programCode>/*.xml
' beside it; requestMaterial, one such file's text; submitBadQuestion, appended to
' badQuestions.txt beside it. Usage: mono ixrovio.exe <port>; stop it with kill.

Module ixrovio

    Const Ns As String = "http://torneNor.com/"
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const XsiNs As String = "http://www.w3.org/2001/XMLSchema-instance"
    Const XsdNs As String = "http://www.w3.org/2001/XMLSchema"

    ReadOnly home As String = AppDomain.CurrentDomain.BaseDirectory

    Function Main(ByVal args As String()) As Integer
        If args.Length <> 1 Then Console.Error.WriteLine("usage: mono ixrovio.exe <port>") : Return 2
        Dim listener As New HttpListener
        ' Both names of this machine's loopback address, so no other address is bound.
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Prefixes.Add("http://localhost:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("IXROVIO stand-in on http://localhost:" & args(0) & "/")
        Do
            answer(listener.GetContext())
        Loop
    End Function

    Private Sub answer(ByVal context As HttpListenerContext)
        Dim operation As String = ("" & context.Request.Headers("SOAPAction")).Trim(""""c)
        operation = operation.Substring(operation.LastIndexOf("/"c) + 1)
        Dim buffer As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(buffer, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteAttributeString("xmlns", "xsi", Nothing, XsiNs)
            w.WriteAttributeString("xmlns", "xsd", Nothing, XsdNs)
            w.WriteStartElement("Body", SoapNs)
            Try
                Dim request As New XmlDocument
                request.Load(context.Request.InputStream)
                Dim body As XmlElement = CType(request.GetElementsByTagName("Body", SoapNs)(0).SelectSingleNode("*"), XmlElement)
                If body Is Nothing OrElse body.LocalName <> operation Then Throw New ArgumentException("Unknown operation: " & operation)
                Dim result As Object = perform(body)
                w.WriteStartElement(operation & "Response", Ns)
                w.WriteStartElement(operation & "Result", Ns)
                If TypeOf result Is String Then
                    w.WriteString(CStr(result))
                Else
                    For Each name As String In CType(result, String())
                        w.WriteStartElement("anyType", Ns)
                        w.WriteAttributeString("type", XsiNs, "xsd:string")
                        w.WriteString(name)
                        w.WriteEndElement()
                    Next
                End If
                w.WriteEndElement()
                w.WriteEndElement()
            Catch ex As Exception
                context.Response.StatusCode = 500
                w.WriteStartElement("soap", "Fault", SoapNs)
                w.WriteElementString("faultcode", "soap:Client")
                w.WriteElementString("faultstring", ex.Message)
                w.WriteEndElement()
            End Try
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Console.WriteLine(context.Response.StatusCode & " " & operation)
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = buffer.Length
        context.Response.OutputStream.Write(buffer.ToArray(), 0, CInt(buffer.Length))
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' The operation's result: a string, or the catalog's names.
    ''' </summary>
    Private Function perform(ByVal body As XmlElement) As Object
        Select Case body.LocalName
            Case "ping"
                Return "pong"
            Case "requestMaterialCatalog"
                Return catalog(field(body, "programCode"))
            Case "requestMaterial"
                Dim programCode As String = field(body, "programCode")
                If Array.IndexOf(catalog(programCode), field(body, "name")) < 0 Then Return ""
                Return File.ReadAllText(Path.Combine(home, "material", programCode, field(body, "name") & ".xml"))
            Case "submitBadQuestion"
                Dim fields As String = ""
                For Each name As String In {"timestamp", "questionSetName", "reference", "questionText", "answerText", "notes"}
                    fields &= name & ": " & field(body, name) & vbLf
                Next
                File.AppendAllText(Path.Combine(home, "badQuestions.txt"), fields & vbLf)
                Return "Bad question received for " & field(body, "reference") & "."
        End Select
        Throw New ArgumentException("Unknown operation: " & body.LocalName)
    End Function

    ''' <summary>
    ''' The question set names held for a program; none for an unknown one.
    ''' </summary>
    Private Function catalog(ByVal programCode As String) As String()
        Dim folder As String = Path.Combine(home, "material", programCode)
        If programCode = "" OrElse programCode.IndexOfAny({"/"c, "\"c, "."c}) >= 0 OrElse Not Directory.Exists(folder) Then Return New String() {}
        Dim names As String() = Directory.GetFiles(folder, "*.xml")
        For i As Integer = 0 To names.Length - 1
            names(i) = Path.GetFileNameWithoutExtension(names(i))
        Next
        Array.Sort(names, StringComparer.Ordinal)
        Return names
    End Function

    Private Function field(ByVal body As XmlElement, ByVal name As String) As String
        For Each child As XmlNode In body.ChildNodes
            If child.LocalName = name Then Return child.InnerText
        Next
        Return ""
    End Function

End Module
