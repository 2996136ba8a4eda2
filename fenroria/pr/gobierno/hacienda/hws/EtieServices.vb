' Wraps a remote SOAP service as a .NET client class. Each remote operation has three parts: a
' blocking method that calls Invoke and casts the first result, a pair of Async overloads that
' start InvokeAsync, and a private completion handler that turns the framework's completion
' arguments into an event for that operation. Several operations send the AuthHeaderValue property
' as a SOAP header, so it must be set before those calls, and it is shared by every call made
' through the same instance. The endpoint is read from application settings at construction. The
' Url and UseDefaultCredentials overrides share one flag, so default credentials that were
' switched on automatically for a localhost endpoint on a high port are switched off again when
' the endpoint moves elsewhere, unless a caller set them explicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace pr.gobierno.hacienda.hws
    
    ''' <summary>
    ''' The binding attribute ties every operation to the named SOAP binding and namespace.
    ''' DebuggerStepThrough makes the debugger step over these members instead of into them. The
    ''' designer category makes design tools open the class as code rather than as a component
    ''' surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="EtieServicesSoap", [Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class EtieServices
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each completion delegate field stays Nothing until the first asynchronous call of its
        ''' operation. That call creates the delegate and caches it here, so later calls reuse one
        ''' delegate instead of allocating a new one. There is one such field per remote operation,
        ''' filled lazily in the same way.
        ''' </summary>
        Private LoginSofwareProviderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backing store for the SOAP header. It is Nothing until a caller assigns it, and it keeps
        ''' its value across calls until replaced.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        Private UploadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadIVUOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CitizenRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CitizenPINRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IVUMerchantRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IVUQuerySingleFormStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IVUQueryAllFormsStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTaxFormConfirmationNumber_oldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTaxFormConfirmationNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestEventLogOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on automatically for a local
        ''' endpoint. It becomes True when the constructor sees a non-local endpoint or when any
        ''' caller assigns UseDefaultCredentials. The Url setter reads it to decide whether it may
        ''' undo the automatic choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the endpoint first and then decides the credential policy, because the policy
        ''' depends on whether that endpoint is local.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The address comes from the application's settings under the named key, so the
            ' endpoint can change without a code change. The assignment passes through the
            ' shadowing Url setter below.
            Me.Url = Global.fenroria.My.MySettings.Default.efile_pr_gobierno_hacienda_hws_EtieServices
            ' For example, a settings value pointing at localhost on port 8080 takes the first
            ' branch, while a remote host or localhost on port 80 takes the second.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowing property, which sets the explicit
                ' flag to True as a side effect.
                Me.UseDefaultCredentials = true
                ' This must come after the previous line. It marks the automatic choice as not
                ' explicit. Without it, a later move of Url to a remote host would keep sending
                ' the process's default credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the base default is left untouched, and marking the
                ' choice explicit means later Url assignments never change UseDefaultCredentials
                ' on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The SoapHeader attributes on Upload, UploadIVU, both IVUQuery methods and both
        ''' GetTaxFormConfirmationNumber methods name this property. When serializing those requests
        ''' the framework reads it and writes its value as a header. The other operations never send
        ''' it. What it must contain is decided by the caller, not here.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                Return Me.authHeaderValueField
            End Get
            Set
                Me.authHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows rather than overrides the base Url. A caller holding this object through a
        ''' base-class variable reaches MyBase.Url directly and skips the credential bookkeeping.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold. Worked case: the object was built against localhost
                ' on port 8080, so credentials were turned on automatically and the flag is False.
                ' Setting Url to a remote host passes every test, and credentials go off. If the
                ' caller had assigned UseDefaultCredentials at any point, the flag is True and
                ' nothing changes. A move from one local endpoint to another also leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays False and the
                    ' decision still counts as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored after the credential check, because the check must
                ' compare against the old address still held in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property marks the choice as explicit, even an assignment of
        ''' False. After that, the Url setter no longer touches the setting.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' This line is what the constructor relies on and then immediately undoes for the
                ' local case.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised when the matching Async call finishes. If no handler is attached,
        ''' the completion is silently dropped, including any error it carries.
        ''' </summary>
        Public Event LoginSofwareProviderCompleted As LoginSofwareProviderCompletedEventHandler
        
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event UploadCompleted As UploadCompletedEventHandler
        
        Public Event UploadIVUCompleted As UploadIVUCompletedEventHandler
        
        Public Event CitizenRegistrationCompleted As CitizenRegistrationCompletedEventHandler
        
        Public Event CitizenPINRegistrationCompleted As CitizenPINRegistrationCompletedEventHandler
        
        Public Event IVUMerchantRegistrationCompleted As IVUMerchantRegistrationCompletedEventHandler
        
        Public Event IVUQuerySingleFormStatusCompleted As IVUQuerySingleFormStatusCompletedEventHandler
        
        Public Event IVUQueryAllFormsStatusCompleted As IVUQueryAllFormsStatusCompletedEventHandler
        
        Public Event GetTaxFormConfirmationNumber_oldCompleted As GetTaxFormConfirmationNumber_oldCompletedEventHandler
        
        Public Event GetTaxFormConfirmationNumberCompleted As GetTaxFormConfirmationNumberCompletedEventHandler
        
        Public Event TestEventLogCompleted As TestEventLogCompletedEventHandler
        
        ''' <summary>
        ''' The attribute sets the SOAPAction, the request and response namespaces, literal encoding
        ''' and wrapped parameters. So the request body is one element named after the operation,
        ''' with one child per parameter. There is no SoapHeader attribute, so AuthHeaderValue is
        ''' not sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/LoginSofwareProvider", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginSofwareProvider(ByVal EtieLogin As EtieSecurity) As ServiceTicket
            ' Invoke looks up this method by its name and serializes the array in the order of the
            ' declared parameters. It then blocks until the response arrives, and a SOAP fault
            ' surfaces as an exception here.
            Dim results() As Object = Me.Invoke("LoginSofwareProvider", New Object() {EtieLogin})
            ' Element 0 of the results is the deserialized return value. This operation has no out
            ' parameters, so nothing else is read.
            Return CType(results(0),ServiceTicket)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so completions started through this overload cannot be
        ''' told apart by their UserState.
        ''' </summary>
        Public Overloads Sub LoginSofwareProviderAsync(ByVal EtieLogin As EtieSecurity)
            Me.LoginSofwareProviderAsync(EtieLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels unchanged to the completion event and is the key that CancelAsync uses
        ''' to find this call.
        ''' </summary>
        Public Overloads Sub LoginSofwareProviderAsync(ByVal EtieLogin As EtieSecurity, ByVal userState As Object)
            ' Lazy creation means the delegate is built once per instance and reused by later
            ' calls.
            If (Me.LoginSofwareProviderOperationCompleted Is Nothing) Then
                Me.LoginSofwareProviderOperationCompleted = AddressOf Me.OnLoginSofwareProviderOperationCompleted
            End If
            ' Returns at once. When the call ends, the framework posts the callback through the
            ' synchronization context captured at the start, so in a UI application the handler
            ' runs on the thread that started the call.
            Me.InvokeAsync("LoginSofwareProvider", New Object() {EtieLogin}, Me.LoginSofwareProviderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion arguments as Object and forwards them to the typed
        ''' event.
        ''' </summary>
        Private Sub OnLoginSofwareProviderOperationCompleted(ByVal arg As Object)
            ' Reads the hidden backing field that Visual Basic creates for the event. The typed
            ' arguments are built only when at least one handler is attached.
            If (Not (Me.LoginSofwareProviderCompletedEvent) Is Nothing) Then
                ' The framework always hands this callback an InvokeCompletedEventArgs. It carries
                ' the raw results array, any error, the cancelled flag and the caller's state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error is passed along inside the event arguments rather than thrown, so
                ' handlers must check it before reading the result.
                RaiseEvent LoginSofwareProviderCompleted(Me, New LoginSofwareProviderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same message shape, parameter type and return type as LoginSofwareProvider, but it
        ''' targets a different remote operation, and it also sends no authentication header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/Login", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal EtieLogin As EtieSecurity) As ServiceTicket
            Dim results() As Object = Me.Invoke("Login", New Object() {EtieLogin})
            Return CType(results(0),ServiceTicket)
        End Function
        
        Public Overloads Sub LoginAsync(ByVal EtieLogin As EtieSecurity)
            Me.LoginAsync(EtieLogin, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same lazy-delegate and InvokeAsync pattern as the other asynchronous
        ''' starters, with Login as the operation name.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal EtieLogin As EtieSecurity, ByVal userState As Object)
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            Me.InvokeAsync("Login", New Object() {EtieLogin}, Me.LoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SoapHeader attribute makes this call carry AuthHeaderValue. The document is sent as
        ''' a single string element, so any XML inside it is escaped as text rather than embedded as
        ''' markup.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/Upload", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Upload(ByVal UploadXmlDocument As String) As Response
            ' The single string is the only parameter. Element 0 of the results is the Response
            ' returned by the service.
            Dim results() As Object = Me.Invoke("Upload", New Object() {UploadXmlDocument})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub UploadAsync(ByVal UploadXmlDocument As String)
            Me.UploadAsync(UploadXmlDocument, Nothing)
        End Sub
        
        ''' <summary>
        ''' The header is attached from this instance's AuthHeaderValue, so changing that property
        ''' while calls are pending affects whatever requests are serialized afterwards.
        ''' </summary>
        Public Overloads Sub UploadAsync(ByVal UploadXmlDocument As String, ByVal userState As Object)
            If (Me.UploadOperationCompleted Is Nothing) Then
                Me.UploadOperationCompleted = AddressOf Me.OnUploadOperationCompleted
            End If
            Me.InvokeAsync("Upload", New Object() {UploadXmlDocument}, Me.UploadOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadCompleted(Me, New UploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The element attribute on Document makes the serializer write the byte array as base64
        ''' text. UploadType follows as a second child element. The call also carries
        ''' AuthHeaderValue.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/UploadIVU", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadIVU(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Document() As Byte, ByVal UploadType As String) As Response
            ' The array order, Document then UploadType, must match the declaration, because
            ' Invoke binds values to parameters by position.
            Dim results() As Object = Me.Invoke("UploadIVU", New Object() {Document, UploadType})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub UploadIVUAsync(ByVal Document() As Byte, ByVal UploadType As String)
            Me.UploadIVUAsync(Document, UploadType, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same two values are passed in the same order as the blocking version, so both paths
        ''' produce identical requests.
        ''' </summary>
        Public Overloads Sub UploadIVUAsync(ByVal Document() As Byte, ByVal UploadType As String, ByVal userState As Object)
            If (Me.UploadIVUOperationCompleted Is Nothing) Then
                Me.UploadIVUOperationCompleted = AddressOf Me.OnUploadIVUOperationCompleted
            End If
            Me.InvokeAsync("UploadIVU", New Object() {Document, UploadType}, Me.UploadIVUOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadIVUOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadIVUCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadIVUCompleted(Me, New UploadIVUCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends no header. The Users object is serialized as the single parameter element, using
        ''' its public members.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/CitizenRegistration", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CitizenRegistration(ByVal UserInformation As Users) As Response
            Dim results() As Object = Me.Invoke("CitizenRegistration", New Object() {UserInformation})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub CitizenRegistrationAsync(ByVal UserInformation As Users)
            Me.CitizenRegistrationAsync(UserInformation, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of CitizenRegistration. Its completion arrives through
        ''' CitizenRegistrationCompleted.
        ''' </summary>
        Public Overloads Sub CitizenRegistrationAsync(ByVal UserInformation As Users, ByVal userState As Object)
            If (Me.CitizenRegistrationOperationCompleted Is Nothing) Then
                Me.CitizenRegistrationOperationCompleted = AddressOf Me.OnCitizenRegistrationOperationCompleted
            End If
            Me.InvokeAsync("CitizenRegistration", New Object() {UserInformation}, Me.CitizenRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnCitizenRegistrationOperationCompleted(ByVal arg As Object)
            If (Not (Me.CitizenRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CitizenRegistrationCompleted(Me, New CitizenRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends no header. It differs from CitizenRegistration only in the parameter type and the
        ''' operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/CitizenPINRegistration", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CitizenPINRegistration(ByVal UserInformation As UserPinInformation) As Response
            Dim results() As Object = Me.Invoke("CitizenPINRegistration", New Object() {UserInformation})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub CitizenPINRegistrationAsync(ByVal UserInformation As UserPinInformation)
            Me.CitizenPINRegistrationAsync(UserInformation, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the lazy-delegate pattern. Completion arrives through
        ''' CitizenPINRegistrationCompleted.
        ''' </summary>
        Public Overloads Sub CitizenPINRegistrationAsync(ByVal UserInformation As UserPinInformation, ByVal userState As Object)
            If (Me.CitizenPINRegistrationOperationCompleted Is Nothing) Then
                Me.CitizenPINRegistrationOperationCompleted = AddressOf Me.OnCitizenPINRegistrationOperationCompleted
            End If
            Me.InvokeAsync("CitizenPINRegistration", New Object() {UserInformation}, Me.CitizenPINRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnCitizenPINRegistrationOperationCompleted(ByVal arg As Object)
            If (Not (Me.CitizenPINRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CitizenPINRegistrationCompleted(Me, New CitizenPINRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends no header. The registration object is serialized as the single parameter element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/IVUMerchantRegistration", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IVUMerchantRegistration(ByVal UserInformation As IVUMerchantregistration) As Response
            Dim results() As Object = Me.Invoke("IVUMerchantRegistration", New Object() {UserInformation})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub IVUMerchantRegistrationAsync(ByVal UserInformation As IVUMerchantregistration)
            Me.IVUMerchantRegistrationAsync(UserInformation, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of IVUMerchantRegistration. The userState is returned in the
        ''' completion event's UserState.
        ''' </summary>
        Public Overloads Sub IVUMerchantRegistrationAsync(ByVal UserInformation As IVUMerchantregistration, ByVal userState As Object)
            If (Me.IVUMerchantRegistrationOperationCompleted Is Nothing) Then
                Me.IVUMerchantRegistrationOperationCompleted = AddressOf Me.OnIVUMerchantRegistrationOperationCompleted
            End If
            Me.InvokeAsync("IVUMerchantRegistration", New Object() {UserInformation}, Me.IVUMerchantRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnIVUMerchantRegistrationOperationCompleted(ByVal arg As Object)
            If (Not (Me.IVUMerchantRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IVUMerchantRegistrationCompleted(Me, New IVUMerchantRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries AuthHeaderValue. It sends two string references, in the declared order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/IVUQuerySingleFormStatus", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IVUQuerySingleFormStatus(ByVal strTransReference As String, ByVal strDocumentReference As String) As Response
            ' Both arguments are strings, so swapping them would compile but would send each value
            ' under the other's element name.
            Dim results() As Object = Me.Invoke("IVUQuerySingleFormStatus", New Object() {strTransReference, strDocumentReference})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub IVUQuerySingleFormStatusAsync(ByVal strTransReference As String, ByVal strDocumentReference As String)
            Me.IVUQuerySingleFormStatusAsync(strTransReference, strDocumentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same two strings, in the same order as the blocking version, followed by the
        ''' caller's state.
        ''' </summary>
        Public Overloads Sub IVUQuerySingleFormStatusAsync(ByVal strTransReference As String, ByVal strDocumentReference As String, ByVal userState As Object)
            If (Me.IVUQuerySingleFormStatusOperationCompleted Is Nothing) Then
                Me.IVUQuerySingleFormStatusOperationCompleted = AddressOf Me.OnIVUQuerySingleFormStatusOperationCompleted
            End If
            Me.InvokeAsync("IVUQuerySingleFormStatus", New Object() {strTransReference, strDocumentReference}, Me.IVUQuerySingleFormStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnIVUQuerySingleFormStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.IVUQuerySingleFormStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IVUQuerySingleFormStatusCompleted(Me, New IVUQuerySingleFormStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries AuthHeaderValue and sends only the transaction reference. It differs from the
        ''' single-form query in the missing document reference.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/IVUQueryAllFormsStatus", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IVUQueryAllFormsStatus(ByVal strTransReference As String) As Response
            ' Element 0 holds the Response for all forms under that reference.
            Dim results() As Object = Me.Invoke("IVUQueryAllFormsStatus", New Object() {strTransReference})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub IVUQueryAllFormsStatusAsync(ByVal strTransReference As String)
            Me.IVUQueryAllFormsStatusAsync(strTransReference, Nothing)
        End Sub
        
        Public Overloads Sub IVUQueryAllFormsStatusAsync(ByVal strTransReference As String, ByVal userState As Object)
            If (Me.IVUQueryAllFormsStatusOperationCompleted Is Nothing) Then
                Me.IVUQueryAllFormsStatusOperationCompleted = AddressOf Me.OnIVUQueryAllFormsStatusOperationCompleted
            End If
            Me.InvokeAsync("IVUQueryAllFormsStatus", New Object() {strTransReference}, Me.IVUQueryAllFormsStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnIVUQueryAllFormsStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.IVUQueryAllFormsStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IVUQueryAllFormsStatusCompleted(Me, New IVUQueryAllFormsStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries AuthHeaderValue. Unlike the later operation of similar name, it returns a plain
        ''' string rather than a Response object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/GetTaxFormConfirmationNum"& _ 
            "ber_old", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTaxFormConfirmationNumber_old(ByVal taxyear As Integer, ByVal ssn As String) As String
            ' taxyear is boxed as an Integer in the array. The serializer writes it as an int
            ' element before ssn.
            Dim results() As Object = Me.Invoke("GetTaxFormConfirmationNumber_old", New Object() {taxyear, ssn})
            ' The result is cast to String, so the caller receives the raw text returned by the
            ' service.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetTaxFormConfirmationNumber_oldAsync(ByVal taxyear As Integer, ByVal ssn As String)
            Me.GetTaxFormConfirmationNumber_oldAsync(taxyear, ssn, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of the string-returning operation. Its event arguments wrap that
        ''' string result.
        ''' </summary>
        Public Overloads Sub GetTaxFormConfirmationNumber_oldAsync(ByVal taxyear As Integer, ByVal ssn As String, ByVal userState As Object)
            If (Me.GetTaxFormConfirmationNumber_oldOperationCompleted Is Nothing) Then
                Me.GetTaxFormConfirmationNumber_oldOperationCompleted = AddressOf Me.OnGetTaxFormConfirmationNumber_oldOperationCompleted
            End If
            Me.InvokeAsync("GetTaxFormConfirmationNumber_old", New Object() {taxyear, ssn}, Me.GetTaxFormConfirmationNumber_oldOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTaxFormConfirmationNumber_oldOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTaxFormConfirmationNumber_oldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTaxFormConfirmationNumber_oldCompleted(Me, New GetTaxFormConfirmationNumber_oldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries AuthHeaderValue and sends six values. Compared with the string-returning
        ''' operation, it adds Refund, BalanceTaxDue, TaxPayerName and SoftwareId, and it returns a
        ''' Response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/GetTaxFormConfirmationNumber", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTaxFormConfirmationNumber(ByVal taxyear As Integer, ByVal ssn As String, ByVal Refund As Integer, ByVal BalanceTaxDue As Integer, ByVal TaxPayerName As String, ByVal SoftwareId As Integer) As Response
            ' The six values must stay in the declared order. Refund and BalanceTaxDue are both
            ' Integers, so swapping them would compile but send each amount under the other's
            ' name.
            Dim results() As Object = Me.Invoke("GetTaxFormConfirmationNumber", New Object() {taxyear, ssn, Refund, BalanceTaxDue, TaxPayerName, SoftwareId})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub GetTaxFormConfirmationNumberAsync(ByVal taxyear As Integer, ByVal ssn As String, ByVal Refund As Integer, ByVal BalanceTaxDue As Integer, ByVal TaxPayerName As String, ByVal SoftwareId As Integer)
            Me.GetTaxFormConfirmationNumberAsync(taxyear, ssn, Refund, BalanceTaxDue, TaxPayerName, SoftwareId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passes the same six values in the same order as the blocking version, then the caller's
        ''' state.
        ''' </summary>
        Public Overloads Sub GetTaxFormConfirmationNumberAsync(ByVal taxyear As Integer, ByVal ssn As String, ByVal Refund As Integer, ByVal BalanceTaxDue As Integer, ByVal TaxPayerName As String, ByVal SoftwareId As Integer, ByVal userState As Object)
            If (Me.GetTaxFormConfirmationNumberOperationCompleted Is Nothing) Then
                Me.GetTaxFormConfirmationNumberOperationCompleted = AddressOf Me.OnGetTaxFormConfirmationNumberOperationCompleted
            End If
            Me.InvokeAsync("GetTaxFormConfirmationNumber", New Object() {taxyear, ssn, Refund, BalanceTaxDue, TaxPayerName, SoftwareId}, Me.GetTaxFormConfirmationNumberOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTaxFormConfirmationNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTaxFormConfirmationNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTaxFormConfirmationNumberCompleted(Me, New GetTaxFormConfirmationNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends no header. The Boolean is serialized as a boolean element after the string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://etie.hacienda.gobierno.pr/EtieServices/EtieServices/TestEventLog", RequestNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", ResponseNamespace:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestEventLog(ByVal testerror As String, ByVal testintegrationservices As Boolean) As Response
            ' Element 0 holds the Response from the service.
            Dim results() As Object = Me.Invoke("TestEventLog", New Object() {testerror, testintegrationservices})
            Return CType(results(0),Response)
        End Function
        
        Public Overloads Sub TestEventLogAsync(ByVal testerror As String, ByVal testintegrationservices As Boolean)
            Me.TestEventLogAsync(testerror, testintegrationservices, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of TestEventLog, with completion through TestEventLogCompleted.
        ''' </summary>
        Public Overloads Sub TestEventLogAsync(ByVal testerror As String, ByVal testintegrationservices As Boolean, ByVal userState As Object)
            If (Me.TestEventLogOperationCompleted Is Nothing) Then
                Me.TestEventLogOperationCompleted = AddressOf Me.OnTestEventLogOperationCompleted
            End If
            Me.InvokeAsync("TestEventLog", New Object() {testerror, testintegrationservices}, Me.TestEventLogOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestEventLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestEventLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestEventLogCompleted(Me, New TestEventLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Exposes the base class's cancellation publicly on this class. It cancels the pending
        ''' asynchronous call that was started with the same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address is localhost on a port of 1024 or higher. The constructor and
        ''' the Url setter use the answer to switch default credentials on or off.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing address counts as not local and returns before any Uri is built.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a string that is not an absolute
            ' URI. That exception reaches whoever assigned the address, whether the constructor or
            ' the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Only the host name is compared, ignoring case. Worked cases: LOCALHOST on port 8080
            ' gives True; localhost with no port uses the scheme default of 80 and gives False; a
            ' numeric loopback address gives False because it is not the name.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, or any port below 1024, is treated as a non-local endpoint.
            Return false
        End Function
    End Class
    
End Namespace
