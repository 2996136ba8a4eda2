Imports automlib
Imports fenroria.pr.gobierno.hacienda.hws
Imports Garmebex

''' <summary>
''' The host program's part of e-filing a 2009 short-form return: save the client's pages, write the
''' XML, log in as the software vendor and upload it.
''' EfileExample.exe [data folder] [vendor id] [vendor password]
''' </summary>
Public Module Program
    Public Sub Main(ByVal args As String())
        ' With no first argument the data folder is a fixed subfolder of the temp path, and
        ' CreateDirectory leaves an existing folder as it is.
        Dim carpeta As String = If(args.Length > 0, args(0), Path.Combine(Path.GetTempPath(), "efile-ejemplo"))
        Dim cliente As String = "1001"
        Directory.CreateDirectory(carpeta)

        Dim c As New Cautom()
        Dim d As New Clasedata()
        ' The array holds 60 slots, 0 to 59; only slots 20 and 21 are filled, and the rest stay
        ' Nothing.
        Dim pagina3(59) As String
        pagina3(20) = "0"
        pagina3(21) = "350"
        c.GuardadatabinI(pagina3, cliente & d.FCorta3, carpeta)

        Dim heding(199) As String
        ' Every one of the 200 slots starts as an empty string rather than Nothing; only slot
        ' &H1C, which is 28, gets a value.
        For i As Integer = 0 To heding.Length - 1
            heding(i) = ""
        Next
        heding(&H1C) = "581-00-1234"
        Dim corta As New ClassXLmcorta()
        corta.Servidor = carpeta
        Dim archivo As String = Path.Combine(carpeta, cliente & "corta2009.xml")
        If Not corta.Guarda_Formacortaxlm(archivo, cliente, heding) Then
            Console.WriteLine("The return could not be written.")
            Return
        End If
        Console.WriteLine("Written: " & archivo)

        Dim ws As New EtieServices()
        Dim login As New EtieSecurity()
        login.SoftwareVendorId = If(args.Length > 1, args(1), "vendor")
        login.SoftwareVendorPassword = If(args.Length > 2, args(2), "secret")
        Dim ticket As ServiceTicket = ws.LoginSofwareProvider(login)
        ' This starts as the login code, so a refused login reports that code at the end.
        Dim respuesta As String = CStr(ticket.ResponseCode)
        If ticket.ResponseCode = 0 Then
            ' Upload sends AuthHeaderValue as a SOAP header, so the session key must be set before
            ' calling it.
            ws.AuthHeaderValue = New AuthHeader()
            ws.AuthHeaderValue.SessionKey = ticket.SessionKey
            Dim recibo As Response = ws.Upload(File.ReadAllText(archivo))
            ' The upload's code replaces the login code, so a refused upload reports its own code.
            respuesta = recibo.ResponseCode
            If recibo.ResponseCode = "0" Then
                Console.WriteLine("Receipt: " & recibo.ReceiptNumber)
                Return
            End If
        End If
        fenroria.codigoerr1(respuesta)
        Console.WriteLine("Refused: " & fenroria.mensage1 & " " & fenroria.mensage2 & " " & fenroria.mensage3)
    End Sub
End Module
