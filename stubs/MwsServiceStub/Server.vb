' Stand-in for the mwsService SOAP server that src/My_Test_Service/Reference.vb calls
' (its default Url, http://services.example/mwsService/services/mwsService, is not reachable here).
' It answers the one operation the client has, Say_Hello(token, data, in1, in2) As String, sent as a
' SOAP 1.1 RPC/encoded call with empty namespaces, with a greeting built from the arguments in the
' Say_HelloReturn element. Listens on 127.0.0.1 only.
' Start: mono stubs/MwsServiceStub/bin/Debug/net48/MwsServiceStub.exe [port]   (default port 8099)
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Public Class Server
    Private Const Soap As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly listener As New HttpListener()

    Public Sub New(ByVal port As Integer)
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
    End Sub

    Public Sub Start()
        listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        Do
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception ' closed by [Stop]
                Return
            End Try
            Answer(ctx)
        Loop
    End Sub

    ''' <summary>Reads the call in the SOAP Body and writes the rpc/encoded reply, or a Fault.</summary>
    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim status = 200, reply() As Byte
        Try
            Dim doc As New XmlDocument()
            doc.Load(ctx.Request.InputStream)
            Dim body = doc.DocumentElement.Item("Body", Soap)
            Dim op = body.ChildNodes.OfType(Of XmlElement)().First()
            If op.LocalName <> "Say_Hello" Then Throw New InvalidOperationException("No operation " & op.LocalName)
            reply = Envelope(Sub(w)
                                 w.WriteStartElement("Say_HelloResponse")
                                 w.WriteStartElement("Say_HelloReturn")
                                 w.WriteAttributeString("xsi", "type", "http://www.w3.org/2001/XMLSchema-instance", "xsd:string")
                                 w.WriteString(SayHello(Arg(op, "token"), Convert.FromBase64String(If(Arg(op, "data"), "")), Arg(op, "in1"), Arg(op, "in2")))
                                 w.WriteEndElement()
                                 w.WriteEndElement()
                             End Sub)
        Catch ex As Exception
            status = 500
            reply = Envelope(Sub(w)
                                 w.WriteStartElement("soap", "Fault", Soap)
                                 w.WriteElementString("faultcode", "soap:Client")
                                 w.WriteElementString("faultstring", ex.Message)
                                 w.WriteEndElement()
                             End Sub)
        End Try
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = reply.Length
        ctx.Response.OutputStream.Write(reply, 0, reply.Length)
        ctx.Response.Close()
    End Sub

    Private Shared Function SayHello(ByVal token As String, ByVal data() As Byte, ByVal in1 As String, ByVal in2 As String) As String
        Return "Hello " & in1 & " and " & in2 & ", " & data.Length & " bytes received"
    End Function

    ''' <summary>Text of the call's parameter element (unqualified, as RequestNamespace is empty);
    ''' Nothing when the client left it out, as it does for a Nothing argument.</summary>
    Private Shared Function Arg(ByVal op As XmlElement, ByVal name As String) As String
        Return op.Item(name)?.InnerText
    End Function

    Private Shared Function Envelope(ByVal content As Action(Of XmlWriter)) As Byte()
        Dim ms As New MemoryStream()
        Using w = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", Soap)
            w.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            w.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            w.WriteStartElement("soap", "Body", Soap)
            w.WriteAttributeString("soap", "encodingStyle", Soap, "http://schemas.xmlsoap.org/soap/encoding/")
            content(w)
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Return ms.ToArray()
    End Function
End Class
