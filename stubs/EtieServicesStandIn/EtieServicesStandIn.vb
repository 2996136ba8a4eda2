' Stand-in for Hacienda's EtieServices e-file SOAP service, which cannot be had here. It listens on
' 127.0.0.1 only and answers every operation of the fenroria client with the real work done on what
' it receives: vendor login with a session key that expires, documents stored with a receipt number,
' users, PINs and merchants registered, returns found by year and SSN. Everything is kept in memory
' for as long as it runs. Its result codes are ones ModuleEF.codigoerr1 knows.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml

Public Class StandInService

    Public Const Ns As String = "http://etie.hacienda.gobierno.pr/EtieServices/EtieServices"
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const SessionMinutes As Integer = 30

    Private ReadOnly vendorId As String
    Private ReadOnly vendorPassword As String
    Private ReadOnly listener As New HttpListener()
    Private ReadOnly guard As New Object()
    Private ReadOnly sessions As New Dictionary(Of String, Date)()
    Private ReadOnly users As New Dictionary(Of String, String)()
    Private ReadOnly pins As New Dictionary(Of String, String)()
    Private ReadOnly merchants As New Dictionary(Of String, String)()
    Private ReadOnly returns As New List(Of StoredDocument)()
    Private ReadOnly ivuForms As New List(Of StoredDocument)()
    Private lastReceipt As Integer = 1000

    Private Class StoredDocument
        Public Receipt As String
        Public Year As Integer
        Public Ssn As String
        Public Kind As String
        Public Status As String
    End Class

    Public Sub New(ByVal vendorId As String, ByVal vendorPassword As String, ByVal port As Integer)
        Me.vendorId = vendorId
        Me.vendorPassword = vendorPassword
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
    End Sub

    Public Sub Start()
        listener.Start()
        Dim worker As New Thread(AddressOf Serve)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            ThreadPool.QueueUserWorkItem(Sub(c) Answer(CType(c, HttpListenerContext)), context)
        End While
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim body As String
        Dim status As Integer = 200
        Try
            Dim request As New XmlDocument()
            request.Load(context.Request.InputStream)
            body = Dispatch(request)
        Catch ex As Exception
            status = 500
            body = "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & SecurityElement(ex.Message) & "</faultstring></soap:Fault>"
        End Try
        Dim bytes As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNs & """><soap:Body>" & body & "</soap:Body></soap:Envelope>")
        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    Private Shared Function SecurityElement(ByVal text As String) As String
        Return System.Security.SecurityElement.Escape(If(text, ""))
    End Function

    Private Function Dispatch(ByVal request As XmlDocument) As String
        Dim names As New XmlNamespaceManager(request.NameTable)
        names.AddNamespace("soap", SoapNs)
        names.AddNamespace("e", Ns)
        Dim operation As XmlElement = CType(request.SelectSingleNode("/soap:Envelope/soap:Body/*", names), XmlElement)
        Dim sessionKey As String = Text(request.SelectSingleNode("/soap:Envelope/soap:Header/e:AuthHeader", names), "SessionKey")
        Dim result As String
        SyncLock guard
            Select Case operation.LocalName
                Case "LoginSofwareProvider"
                    result = LoginSofwareProvider(operation("EtieLogin", Ns))
                Case "Login"
                    result = Login(operation("EtieLogin", Ns))
                Case "CitizenRegistration"
                    result = Register(users, Text(operation("UserInformation", Ns), "UserName"), Text(operation("UserInformation", Ns), "Password"))
                Case "IVUMerchantRegistration"
                    Dim merchant As XmlNode = operation("UserInformation", Ns)
                    result = Register(merchants, Text(merchant, "MerchantRegistrationNO"), Text(merchant, "UserName"))
                Case "CitizenPINRegistration"
                    result = RegisterPin(operation("UserInformation", Ns))
                Case "TestEventLog"
                    result = ResponseXml("0", Text(operation, "testerror") & " " & Text(operation, "testintegrationservices"), "", "")
                Case Else
                    Dim refused As String = CheckSession(sessionKey)
                    If refused <> "" Then
                        result = ResponseXml(refused, "Invalid session", "", "")
                    Else
                        result = WithSession(operation)
                    End If
            End Select
        End SyncLock
        Return "<" & operation.LocalName & "Response xmlns=""" & Ns & """><" & operation.LocalName & "Result>" & result & "</" & operation.LocalName & "Result></" & operation.LocalName & "Response>"
    End Function

    Private Function WithSession(ByVal operation As XmlElement) As String
        Select Case operation.LocalName
            Case "Upload"
                Return Store(Text(operation, "UploadXmlDocument"), returns, "Return")
            Case "UploadIVU"
                Dim document As Byte() = Convert.FromBase64String(Text(operation, "Document"))
                Dim xml As String
                Using reader As New StreamReader(New MemoryStream(document), True)
                    xml = reader.ReadToEnd()
                End Using
                Return Store(xml, ivuForms, Text(operation, "UploadType"))
            Case "IVUQuerySingleFormStatus"
                Dim reference As String = Text(operation, "strTransReference")
                Dim form As StoredDocument = ivuForms.Find(Function(d) d.Receipt = reference)
                If form Is Nothing Then Return ResponseXml("-100", "Form not found", "", "")
                Return ResponseXml("0", form.Status, form.Receipt, FormXml(form))
            Case "IVUQueryAllFormsStatus"
                Dim reference As String = Text(operation, "strTransReference")
                Dim list As New StringBuilder("<Forms>")
                For Each form As StoredDocument In ivuForms
                    If reference = "" OrElse form.Receipt = reference Then list.Append(FormXml(form))
                Next
                Return ResponseXml("0", "OK", "", list.Append("</Forms>").ToString())
            Case "GetTaxFormConfirmationNumber_old"
                Dim found As StoredDocument = FindReturn(operation)
                Return If(found Is Nothing, "", found.Receipt)
            Case "GetTaxFormConfirmationNumber"
                Dim found As StoredDocument = FindReturn(operation)
                If found Is Nothing Then Return ResponseXml("-112105", "Taxpayer not filed", "", "")
                Return ResponseXml("0", "OK", found.Receipt, "")
        End Select
        Throw New InvalidOperationException("Unknown operation " & operation.LocalName)
    End Function

    Private Function LoginSofwareProvider(ByVal login As XmlNode) As String
        If Text(login, "SoftwareVendorId") <> vendorId OrElse Text(login, "SoftwareVendorPassword") <> vendorPassword Then
            Return TicketXml(-101, "Invalid vendor id or password", "", "")
        End If
        Return OpenSession(vendorId, "SoftwareProvider")
    End Function

    Private Function Login(ByVal credentials As XmlNode) As String
        Dim user As String = Text(credentials, "UserId")
        If Not users.ContainsKey(user) Then Return TicketXml(-130, "User not registered", "", "")
        If users(user) <> Text(credentials, "UserPassword") Then Return TicketXml(-101, "Invalid user name or password", "", "")
        Return OpenSession(user, "Citizen")
    End Function

    Private Function OpenSession(ByVal user As String, ByVal role As String) As String
        Dim key As String = Guid.NewGuid().ToString("N")
        sessions(key) = Date.UtcNow.AddMinutes(SessionMinutes)
        Return TicketXml(0, "OK", key, role) & "<UserName>" & SecurityElement(user) & "</UserName>"
    End Function

    ''' <summary>"" for a live session, else the code that refuses it.</summary>
    Private Function CheckSession(ByVal key As String) As String
        If key = "" OrElse Not sessions.ContainsKey(key) Then Return "-129"
        If sessions(key) < Date.UtcNow Then Return "-102"
        Return ""
    End Function

    Private Function Register(ByVal store As Dictionary(Of String, String), ByVal key As String, ByVal value As String) As String
        If key = "" Then Return ResponseXml("-100", "Missing name", "", "")
        If store.ContainsKey(key) Then Return ResponseXml("-903", "Already registered", "", "")
        store(key) = value
        Return ResponseXml("0", "OK", "", "")
    End Function

    Private Function RegisterPin(ByVal info As XmlNode) As String
        Dim ssn As String = Text(info, "TaxPayerSSNo").Replace("-", "")
        If ssn.Length <> 9 OrElse Not ssn.All(AddressOf Char.IsDigit) Then Return ResponseXml("-112103", "Invalid SSN", "", "")
        Dim pin As String = Text(info, "PIN")
        If pin = "" Then Return ResponseXml("-112901", "Invalid PIN", "", "")
        If pins.ContainsValue(pin) Then Return ResponseXml("-112906", "PIN already used", "", "")
        pins(ssn) = pin
        Return ResponseXml("0", "OK", "", "")
    End Function

    Private Function Store(ByVal xml As String, ByVal target As List(Of StoredDocument), ByVal kind As String) As String
        Dim document As New XmlDocument()
        Try
            document.LoadXml(xml)
        Catch ex As XmlException
            Return ResponseXml("-200", "Not well-formed XML: " & ex.Message, "", "")
        End Try
        Dim root As String = document.DocumentElement.LocalName
        Dim year As Integer = 0
        Integer.TryParse(root.Substring(root.LastIndexOf("_"c) + 1), year)
        Dim ssnNode As XmlNode = document.SelectSingleNode("//*[local-name()='SocialSecurityNo']")
        lastReceipt += 1
        Dim stored As New StoredDocument()
        stored.Receipt = "R" & lastReceipt
        stored.Year = year
        stored.Ssn = If(ssnNode Is Nothing, "", ssnNode.InnerText.Replace("-", ""))
        stored.Kind = kind
        stored.Status = "Received"
        target.Add(stored)
        Return ResponseXml("0", "OK", stored.Receipt, "")
    End Function

    Private Function FindReturn(ByVal operation As XmlNode) As StoredDocument
        Dim year As Integer = CInt(Val(Text(operation, "taxyear")))
        Dim ssn As String = Text(operation, "ssn").Replace("-", "")
        Return returns.FindLast(Function(d) d.Year = year AndAlso d.Ssn = ssn)
    End Function

    Private Shared Function FormXml(ByVal form As StoredDocument) As String
        Return "<Form Receipt=""" & form.Receipt & """ Type=""" & SecurityElement(form.Kind) & """ Status=""" & form.Status & """ />"
    End Function

    Private Shared Function Text(ByVal parent As XmlNode, ByVal name As String) As String
        If parent Is Nothing Then Return ""
        Dim child As XmlNode = parent(name, Ns)
        Return If(child Is Nothing, "", child.InnerText)
    End Function

    Private Shared Function ResponseXml(ByVal code As String, ByVal message As String, ByVal receipt As String, ByVal data As String) As String
        Return "<ResponseCode>" & code & "</ResponseCode><ResponseMessage>" & SecurityElement(message) & "</ResponseMessage><ReceiptNumber>" & receipt & "</ReceiptNumber>" &
            If(data = "", "", "<XmlData>" & data & "</XmlData>")
    End Function

    Private Function TicketXml(ByVal code As Integer, ByVal message As String, ByVal key As String, ByVal role As String) As String
        Dim expiration As Date = If(key = "", Date.MinValue, sessions(key))
        Return "<ResponseCode>" & code & "</ResponseCode><ResponseMessage>" & SecurityElement(message) & "</ResponseMessage><SessionKey>" & key &
            "</SessionKey><Expiration>" & XmlConvert.ToString(expiration, XmlDateTimeSerializationMode.Utc) & "</Expiration><SessionRole>" & role & "</SessionRole><UserType>" & role & "</UserType>"
    End Function
End Class

Public Module Program
    ''' <summary>EtieServicesStandIn.exe [vendor id] [vendor password] [port]</summary>
    Public Sub Main(ByVal args As String())
        Dim vendor As String = If(args.Length > 0, args(0), "vendor")
        Dim password As String = If(args.Length > 1, args(1), "secret")
        Dim port As Integer = If(args.Length > 2, CInt(args(2)), 18731)
        Dim service As New StandInService(vendor, password, port)
        service.Start()
        Console.WriteLine("EtieServices stand-in on http://127.0.0.1:" & port & "/etieservices/etieservices.asmx (vendor " & vendor & "); Ctrl+C stops it.")
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
