' Stand-in for the servers the client talks to (login, trade engine, chart and update services),
' which can't be had here: one HTTP server on 127.0.0.1 that answers the SOAP calls the proxies
' make, by their namespaces and SOAP actions, with the proxies' own data classes for the XML.
' Start: mono TradeServer.exe PORT [DATA-FOLDER]; the data folder holds accounts.txt,
' messages.txt and updates/<app name>/.
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports System.Xml
Imports System.Xml.Serialization
Imports FXClientControls.garletra.trade

Public Module Server
    Private ReadOnly myServices As New Dictionary(Of String, Object)
    Private ReadOnly mySerializers As New Dictionary(Of String, XmlSerializer)

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8765)
        Dim dataDir As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        Dim listener As HttpListener = Start(port, dataDir)
        Console.WriteLine("Listening on http://127.0.0.1:" & port & "/")
        While listener.IsListening
            Thread.Sleep(1000)
        End While
    End Sub

    ''' <summary>
    ''' Loads the data and starts answering on the port; each request runs on a pool thread.
    ''' </summary>
    Public Function Start(ByVal port As Integer, ByVal dataDir As String) As HttpListener
        Dim baseUrl As String = "http://127.0.0.1:" & port & "/"
        Dim market As New Market(dataDir)
        SyncLock myServices
            myServices("http://garletra.com/Login") = New LoginService(market, baseUrl)
            myServices("http://garletra.com/TradeEngine") = New TradeEngineService(market)
            myServices("http://garletra.com/ChartEngine") = New ChartEngineService(market)
            myServices("http://garletra.com/Updater") = New UpdaterService(Path.Combine(dataDir, "updates"))
        End SyncLock
        Dim listener As New HttpListener
        listener.Prefixes.Add(baseUrl)
        listener.Start()
        Dim accepter As New Thread(Sub()
                                   While listener.IsListening
                                       Try
                                           Dim context As HttpListenerContext = listener.GetContext()
                                           ThreadPool.QueueUserWorkItem(Sub(state) Answer(context))
                                       Catch ex As Exception
                                       End Try
                                   End While
                               End Sub)
        accepter.IsBackground = True
        accepter.Start()
        Return listener
    End Function

    Private Function Serializer(ByVal type As Type, ByVal name As String, ByVal ns As String) As XmlSerializer
        SyncLock mySerializers
            Dim key As String = type.FullName & "|" & name & "|" & ns
            If Not mySerializers.ContainsKey(key) Then
                mySerializers(key) = New XmlSerializer(type, New XmlRootAttribute(name) With {.Namespace = ns})
            End If
            Return mySerializers(key)
        End SyncLock
    End Function

    ''' <summary>
    ''' Calls the service method named by the SOAP action with the request's wrapped parameters,
    ''' the ClientSoapHeader going to a parameter of that type, and writes its result back; an
    ''' error becomes a SOAP fault.
    ''' </summary>
    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim reply As String
        Try
            Dim action As String = context.Request.Headers("SOAPAction").Trim(""""c)
            Dim ns As String = action.Substring(0, action.LastIndexOf("/"c))
            Dim operation As String = action.Substring(action.LastIndexOf("/"c) + 1)
            Dim doc As New XmlDocument
            doc.Load(context.Request.InputStream)
            Dim soap As New XmlNamespaceManager(doc.NameTable)
            soap.AddNamespace("soap", "http://schemas.xmlsoap.org/soap/envelope/")
            soap.AddNamespace("s", ns)
            Dim service As Object = Nothing
            SyncLock myServices
                myServices.TryGetValue(ns, service)
            End SyncLock
            Dim method As MethodInfo = Nothing
            If service IsNot Nothing Then method = service.GetType.GetMethod(operation, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If method Is Nothing Then Throw New InvalidOperationException("No operation " & action)
            Dim request As XmlNode = doc.SelectSingleNode("/soap:Envelope/soap:Body/s:" & operation, soap)
            Dim args As New List(Of Object)
            For Each p As ParameterInfo In method.GetParameters
                Dim node As XmlNode
                If p.ParameterType Is GetType(ClientSoapHeader) Then
                    node = doc.SelectSingleNode("/soap:Envelope/soap:Header/s:ClientSoapHeader", soap)
                Else
                    node = request.SelectSingleNode("s:" & p.Name, soap)
                End If
                If node Is Nothing Then
                    args.Add(If(p.ParameterType.IsValueType, Activator.CreateInstance(p.ParameterType), Nothing))
                Else
                    args.Add(Serializer(p.ParameterType, node.LocalName, ns).Deserialize(New XmlNodeReader(node)))
                End If
            Next
            Dim result As Object = method.Invoke(service, args.ToArray)
            Dim text As New StringWriter
            Using writer As XmlWriter = XmlWriter.Create(text, New XmlWriterSettings With {.OmitXmlDeclaration = True})
                writer.WriteStartElement(operation & "Response", ns)
                If result IsNot Nothing Then Serializer(method.ReturnType, operation & "Result", ns).Serialize(writer, result)
                writer.WriteEndElement()
            End Using
            reply = text.ToString
        Catch ex As Exception
            If TypeOf ex Is TargetInvocationException Then ex = ex.InnerException
            context.Response.StatusCode = 500
            reply = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
        End Try
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & reply & "</soap:Body></soap:Envelope>")
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub
End Module
