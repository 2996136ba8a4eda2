Imports automlib
Imports EtieServicesStandIn
Imports fenroria.pr.gobierno.hacienda.hws
Imports Garmebex

''' <summary>
''' Starts the stand-in of Hacienda's e-file service on the address the test configuration gives.
''' </summary>
Public Class ServicioLocal
    Implements IDisposable

    ''' <summary>
    ''' The vendor id, password and port must match what Cliente logs in with and the address in
    ''' App.config, which the upload test checks starts with port 18731.
    ''' </summary>
    Public ReadOnly Servicio As New StandInService("vendor", "secret", 18731)

    Public Sub New()
        ' Mono's settings provider finds no configuration when the library is loaded by a test
        ' runner (there is no entry assembly), so the address is copied from this project's
        ' App.config into the same setting the client reads.
        Dim seccion As System.Configuration.ClientSettingsSection = CType(System.Configuration.ConfigurationManager.GetSection("applicationSettings/fenroria.My.MySettings"), System.Configuration.ClientSettingsSection)
        Dim nombre As String = "efile_pr_gobierno_hacienda_hws_EtieServices"
        fenroria.My.MySettings.Default(nombre) = seccion.Settings.Get(nombre).Value.ValueXml.InnerText
        Servicio.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit builds this fixture once for all tests of EfileTests and disposes it after the
        ' last one, so the listener stays up across tests.
        Servicio.Stop()
    End Sub
End Class

Public Class EfileTests
    Implements IClassFixture(Of ServicioLocal), IDisposable

    ''' <summary>
    ''' xUnit makes a new EfileTests per test, and the Guid gives each test its own temporary
    ''' folder, which Dispose deletes with its contents.
    ''' </summary>
    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), "fenroria-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Taking the fixture here is what makes xUnit create and inject the shared ServicioLocal
    ''' before any test runs.
    ''' </summary>
    Public Sub New(ByVal servicio As ServicioLocal)
        Directory.CreateDirectory(carpeta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(carpeta, True)
    End Sub

    ''' <summary>
    ''' Builds n empty strings, then fills (index, value) pairs; e.g. Registro(60, &amp;H15, "300")
    ''' sets entry 21 to "300". An index of n or more, or an odd count of pares, throws.
    ''' </summary>
    Private Function Registro(ByVal n As Integer, ParamArray pares() As Object) As String()
        Dim r(n - 1) As String
        For i As Integer = 0 To n - 1
            r(i) = ""
        Next
        For i As Integer = 0 To pares.Length - 1 Step 2
            r(CInt(pares(i))) = CStr(pares(i + 1))
        Next
        Return r
    End Function

    Private Function Cliente() As EtieServices
        Dim ws As New EtieServices()
        Dim login As New EtieSecurity()
        login.SoftwareVendorId = "vendor"
        login.SoftwareVendorPassword = "secret"
        Dim ticket As ServiceTicket = ws.LoginSofwareProvider(login)
        Assert.Equal(0, ticket.ResponseCode)
        Assert.True(ticket.Expiration > Date.UtcNow)
        ws.AuthHeaderValue = New AuthHeader()
        ws.AuthHeaderValue.SessionKey = ticket.SessionKey
        Return ws
    End Function

    <Fact>
    Public Sub CodesBecomeTheThreeMessageLines()
        ' Each call sets the three module-level messages, so every assertion reads the result of
        ' the call just before it. The assertions expect an unlisted code such as "-7" to give the
        ' generic text, and a non-numeric one to count as "OK".
        codigoerr1("0")
        Assert.Equal("OK", mensage1)
        codigoerr1("-112104")
        Assert.Equal("ya existe una planilla radicada ", mensage2)
        Assert.EndsWith("-112104", mensage3)
        codigoerr1("-7")
        Assert.Equal("Confrontando problemas técnicos.", mensage1)
        codigoerr1("abc")
        Assert.Equal("OK", mensage3)
    End Sub

    <Theory>
    <InlineData("-100")>
    <InlineData("-101")>
    <InlineData("-102")>
    <InlineData("-103")>
    <InlineData("-104")>
    <InlineData("-105")>
    <InlineData("-107")>
    <InlineData("-109")>
    <InlineData("-110")>
    <InlineData("-111")>
    <InlineData("-201")>
    <InlineData("-112103")>
    <InlineData("-112104")>
    <InlineData("-112501")>
    <InlineData("-112901")>
    <InlineData("-112906")>
    <InlineData("-112907")>
    <InlineData("-113")>
    <InlineData("-114")>
    <InlineData("-130")>
    <InlineData("-131")>
    <InlineData("-200")>
    <InlineData("-300")>
    <InlineData("-301")>
    <InlineData("-302")>
    <InlineData("-303")>
    <InlineData("-112105")>
    <InlineData("-903")>
    <InlineData("-129")>
    Public Sub EachListedCodeHasItsOwnMessage(ByVal codigo As String)
        ' A listed code must not fall through to the generic message, and mensage3 must carry the
        ' code itself.
        codigoerr1(codigo)
        Assert.NotEqual("Confrontando problemas técnicos.", mensage1)
        Assert.Contains(codigo, mensage3)
    End Sub

    <Fact>
    Public Sub ErrorDialogShowsTheReasonAndClosesOnOk()
        Dim f As New Formerrorotcuali()
        f.Label1.Text = "Anejo CO"
        f.Show()
        ' DoEvents lets the form process its pending window messages before Visible is read.
        Application.DoEvents()
        Assert.True(f.Visible)
        Assert.Equal("Anejo CO", f.Label1.Text)
        f.Button6.PerformClick()
        Application.DoEvents()
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub ClientUploadsTheShortFormAndGetsAReceipt()
        Assert.StartsWith("http://127.0.0.1:18731/", New EtieServices().Url)
        Dim c As New Cautom()
        Dim d As New Clasedata()
        ' Entry 21 of the 60-field record carries "300", the value later passed as the third
        ' argument of GetTaxFormConfirmationNumber.
        c.GuardadatabinI(Registro(60, &H15, "300"), "5" & d.FCorta3, carpeta)
        Dim corta As New ClassXLmcorta()
        corta.Servidor = carpeta
        Dim archivo As String = Path.Combine(carpeta, "corta.xml")
        Assert.True(corta.Guarda_Formacortaxlm(archivo, "5", Registro(200, &H1C, "581-00-1234")))

        Dim ws As EtieServices = Cliente()
        Dim recibo As Response = ws.Upload(File.ReadAllText(archivo))
        Assert.Equal("0", recibo.ResponseCode)
        Assert.NotEmpty(recibo.ReceiptNumber)
        Assert.Equal(recibo.ReceiptNumber, ws.GetTaxFormConfirmationNumber(2009, "581001234", 300, 0, "", 19).ReceiptNumber)
        ' No return is stored for 2008, so the lookup fails with "-112105".
        Assert.Equal("-112105", ws.GetTaxFormConfirmationNumber(2008, "581001234", 0, 0, "", 19).ResponseCode)
        Assert.Equal("-200", ws.Upload("<PR481_2009>").ResponseCode)

        ws.AuthHeaderValue.SessionKey = "wrong"
        Dim rechazo As Response = ws.Upload(File.ReadAllText(archivo))
        codigoerr1(rechazo.ResponseCode)
        Assert.Equal("Invalid Soap Header", mensage1)
    End Sub

    <Fact>
    Public Sub WrongVendorPasswordIsRefused()
        Dim login As New EtieSecurity()
        login.SoftwareVendorId = "vendor"
        login.SoftwareVendorPassword = "guess"
        Dim ticket As ServiceTicket = New EtieServices().LoginSofwareProvider(login)
        ' ServiceTicket carries an Integer code, so it is converted for codigoerr1, which takes a
        ' string.
        codigoerr1(CStr(ticket.ResponseCode))
        Assert.Equal("o contraseña no es válido.", mensage2)
    End Sub

    <Fact>
    Public Sub RegisteredUserLogsIn()
        Dim ws As New EtieServices()
        Dim usuario As New Users()
        usuario.UserName = "juana" & Guid.NewGuid().ToString("N")
        usuario.Password = "clave123"
        Assert.Equal("0", ws.CitizenRegistration(usuario).ResponseCode)
        ' Registering the same name twice is expected to give "-903".
        Assert.Equal("-903", ws.CitizenRegistration(usuario).ResponseCode)
        Dim login As New EtieSecurity()
        login.UserId = usuario.UserName
        login.UserPassword = "clave123"
        Assert.Equal(0, ws.Login(login).ResponseCode)
    End Sub

    <Fact>
    Public Sub IvuReturnIsUploadedAndItsStatusRead()
        Dim x As New ClassXLm()
        Dim archivo As String = Path.Combine(carpeta, "ivu.xml")
        ' Entry 78 of the first record carries "1234567", and entry 1 of the second carries
        ' "500.00".
        Assert.True(x.Guarda_FormaIvuef(archivo, "5", Registro(80, 78, "1234567"), Registro(40, 1, "500.00")))
        Dim ws As EtieServices = Cliente()
        Dim recibo As Response = ws.UploadIVU(File.ReadAllBytes(archivo), "IVU")
        Assert.Equal("0", recibo.ResponseCode)
        Dim estado As Response = ws.IVUQuerySingleFormStatus(recibo.ReceiptNumber, "")
        Assert.Equal("Received", estado.ResponseMessage)
        Assert.Contains(recibo.ReceiptNumber, ws.IVUQueryAllFormsStatus("").XmlData.OuterXml)
    End Sub
End Class
