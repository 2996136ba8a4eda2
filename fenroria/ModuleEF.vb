' Keeps the shared, module-level state that the electronic filing code reads and writes. This
' includes login and certificate strings, payment and refund choices, one flag per attached
' schedule, web service proxy objects and helper objects. Because every member is a module field,
' any form or class in the project can read or change it. The values last for the life of the
' process, and nothing in this module resets them between returns. codigoerr1 turns a numeric
' result code, passed as a string, into up to three display lines in mensage1, mensage2 and
' mensage3, which callers read after the call.
Imports System.Security.Cryptography
Imports Garmebex
Imports System.Web.Services.Protocols.SoapHttpClientProtocol


''' <summary>
''' Members of a module are shared by all code in the project without qualification, and there is
''' never an instance to create or pass around.
''' </summary>
Module ModuleEF


    Public NUMERO_DE_CONFIRMACION As String ' numero de confirmacion del serveer
    Public clienteauasarse As String = ""

    Public tipoforma As Integer = 0
    Public comopagara As Integer = 0

    Public fechapagoarealisar As String = ""
    Public pagoaefectuarElectr As String = ""
    Public CantidadaReint As String = ""
    Friend fileReader As String = ""
    Friend datasalidasyactivado As Boolean = False
    Public datos As Efiledataextra
    Public efs As ClassEfilesuport
    ''' <summary>
    ''' These proxy objects are built once, when the module is first used, and then shared by every
    ''' caller. Any property set on one of them, such as header fields, stays in place for later
    ''' calls.
    ''' </summary>
    Friend Security As New pr.gobierno.hacienda.hws.EtieSecurity()
    Friend WSProcessTransaction As New pr.gobierno.hacienda.hws.EtieServices()
    Friend ServiceTiket As New pr.gobierno.hacienda.hws.ServiceTicket()
    Friend ObjAutHeader As New pr.gobierno.hacienda.hws.AuthHeader()
    Friend MyResponse As New pr.gobierno.hacienda.hws.Response()
    Private outxml As String

    ''' <summary>
    ''' Two separate Users objects, so two user records can be held at the same time.
    ''' </summary>
    Friend usuario As New pr.gobierno.hacienda.hws.Users()
    Friend usuario1 As New pr.gobierno.hacienda.hws.Users()

    Friend userpininfo As New pr.gobierno.hacienda.hws.UserPinInformation()

    ''' <summary>
    ''' Each of these is built once, when the module is first used. xL, xx and xx1 are project
    ''' classes, and the others come from automlib.
    ''' </summary>
    Public xL As New ClassXLMLARGA
    Public f1 As New automlib.Classfechas1
    Public xx As New ClassXLmcorta
    Public cc As New automlib.Cautom
    Public dt As New automlib.Clasedata

    Public xx1 As New ClassXLmdomi
    Public dd As New automlib.Classdatahandler

    Friend especialista As Boolean
    ''' <summary>
    ''' An upper bound of 152 gives 153 slots, indices 0 through 152. heading uses the same bound,
    ''' so any index valid in one array is valid in the other.
    ''' </summary>
    Public CompanyData(152) As String
    Public Servidor As String = ""

    Friend Companyid As String = ""
    Friend heading(152) As String
    Friend plan9X As Integer = 0
    Public usuarioo As String = ""
    Public palabraclave As String = ""
    Public certificadosseg As String = ""
    Public tipoform As String = ""
    ''' <summary>
    ''' Independent flags that all start False. Nothing in this module sets or clears them, so
    ''' whatever other code assigns carries over for the whole session.
    ''' </summary>
    Public Corta As Boolean = False
    Public AnejoA As Boolean = False
    Public AnejoA1 As Boolean = False
    Public AnejoB As Boolean = False
    Public AnejoB1 As Boolean = False
    Public AnejoC As Boolean = False
    Public AnejoCh As Boolean = False
    Public AnejoCo As Boolean = False
    Public AnejoD As Boolean = False
    Public AnejoD1 As Boolean = False
    Public AnejoD2 As Boolean = False
    Public AnejoE As Boolean = False
    Public AnejoF As Boolean = False
    Public AnejoG As Boolean = False
    Public AnejoH As Boolean = False
    Public AnejoI As Boolean = False
    Public AnejoI2 As Boolean = False
    Public AnejoJ As Boolean = False
    Public AnejoK As Boolean = False
    Public AnejoL As Boolean = False
    Public AnejoM As Boolean = False
    Public AnejoN As Boolean = False
    Public AnejoO As Boolean = False
    Public AnejoP As Boolean = False
    Public AnejoQ As Boolean = False
    Public AnejoR As Boolean = False
    Public AnejoS As Boolean = False
    Public AnejoT As Boolean = False
    Public AnejoSerPro As Boolean = False
    Public AnejoW2 As Boolean = False
    ''' <summary>
    ''' Output of codigoerr1. They change only when the code string converts without error, so after
    ''' a failed call they still hold the previous messages.
    ''' </summary>
    Public mensage1 As String = ""
    Public mensage2 As String = ""
    Public mensage3 As String = ""
    ''' <summary>
    ''' Chooses the messages with a Select Case on the integer value of the code. For example,
    ''' "-112906" becomes -112906, sets mensage1 and mensage2 to the two halves of the
    ''' PIN-already-used text, and sets mensage3 to the code string itself.
    ''' </summary>
    Public Sub codigoerr1(ByVal number As String)
        Try
            ' Val reads the leading numeric part of the string and returns a Double, which CInt
            ' rounds to Int32. "-101" and "-101xyz" both give -101, while an empty or non-numeric
            ' string gives 0 and so takes the OK case. A value outside the Int32 range makes CInt
            ' throw, and control jumps to the Catch before any message field is assigned.
            Dim nm As Int32 = CInt(Val(number))

            Select Case nm
                ' Zero is the only code handled as success, and all three lines become "OK".
                Case 0
                    mensage1 = "OK"
                    mensage2 = "OK"
                    mensage3 = "OK"
                Case -100
                    mensage1 = "Eror Tecnico"
                    mensage2 = ""
                    mensage3 = number
                Case -101
                    mensage1 = "El nombre de usuario"
                    mensage2 = "o contraseña no es válido."
                    mensage3 = "" + number
                Case -102
                    mensage1 = "Su sesión ha expirado."
                    mensage2 = ""
                    mensage3 = "" + number
                ' Several codes share the same texts. mensage3 is set either to number or to "" +
                ' number, which produce the same string.
                Case -103
                    mensage1 = "Eror Tecnico"
                    mensage2 = ""
                    mensage3 = number
                Case -104
                    mensage1 = "confrontando problemas técnicos."
                    mensage2 = ""
                    mensage3 = number
                Case -105
                    mensage1 = "Eror Tecnico"
                    mensage2 = ""
                    mensage3 = number
                Case -107
                    mensage1 = "Su sesión ha expirado"
                    mensage2 = ""
                    mensage3 = "" + number
                Case -109
                    mensage1 = "Información de reintegro del año contributivo 2008"
                    mensage2 = "no coincide con los récords del Departamento de Hacienda."
                    mensage3 = "Departamento al (787) 722-0216." + number
                ' In these cases mensage3 carries text before the code, so the code ends up at the
                ' end of the third line and is not separated by a space.
                Case -110
                    mensage1 = "Contribución determinada del año contributivo 2008"
                    mensage2 = "no coincide con los récords del Departamento de Hacienda. "
                    mensage3 = "Departamento al (787) 722-0216." + number
                Case -111
                    mensage1 = "Número de seguro social o nombre del contribuyente"
                    mensage2 = "no coincide con los récords del Departamento de Hacienda."
                    mensage3 = "" + number
                Case -201

                    mensage1 = "Fecha de Pago Invalida"
                    mensage2 = ""
                    mensage3 = "" + number
                Case -112103
                    mensage1 = "Número de seguro social inválido."
                    mensage2 = ""
                    mensage3 = "" + number
                Case -112104
                    mensage1 = "Según los récords del Departamento de Hacienda"
                    mensage2 = "ya existe una planilla radicada "
                    mensage3 = "para este contribuyente.  " + number
                Case -112501
                    mensage1 = "RPC no disponible.  "
                    mensage2 = "Favor de notificar al (787) 721-2020"
                    mensage3 = " extensiones 2662, 2663 ó 2664." & number

                Case -112901
                    mensage1 = "El Número de Identificación "
                    mensage2 = "Personal (PIN) es inválido. "
                    mensage3 = "" + number
                Case -112906
                    mensage1 = "El Número de Identificación Personal"
                    mensage2 = "(PIN) ya fue utilizado."
                    mensage3 = "" + number
                Case -112907
                    mensage1 = "El Número de Identificación Personal (PIN) "
                    mensage2 = "del cónyuge ya fue utilizado."
                    mensage3 = "" + number
                Case -113
                    mensage1 = "Según los récords del Departamento de Hacienda"
                    mensage2 = "ya existe una planilla radicada electrónicamente"
                    mensage3 = " para este contribuyente.  (787) 721-2020" & number
                Case -114
                    mensage1 = "Error en la información de pago"
                    mensage2 = ""
                    mensage3 = "" + number
                Case -130
                    mensage1 = "Usuario no registrado."
                    mensage2 = ""
                    mensage3 = "" + number
                Case -131
                    mensage1 = "Invalid Social Security Number"
                    mensage2 = ""
                    mensage3 = "" + number
                Case -200
                    mensage1 = "Formato de planilla inválido."
                    mensage2 = "  Favor comunicarse con el proveedor de su programa"
                    mensage3 = "" + number
                Case -300
                    mensage1 = "La deducción de molinos de viento fue reclamada"
                    mensage2 = " en un periodo contributivo anterior."
                    mensage3 = "" + number
                Case -301
                    mensage1 = "La deducción de equipo solar fue reclamada"
                    mensage2 = " en un periodo contributivo anterior"
                    mensage3 = "" + number
                Case -302
                    mensage1 = "La deducción de compra de computadora fue"
                    mensage2 = " reclamada en un periodo contributivo anterior. "
                    mensage3 = "" + number
                Case -303
                    mensage1 = "El número de ruta del banco es inválido"
                    mensage2 = "Favor corregir y tratar nuevamente su proceso de radicación"
                    mensage3 = "" + number
                Case -112105
                    mensage1 = "Taxpayer Not Filed 2008 Tax Form"
                    mensage2 = "No aparece planilla radicada para el año contributivo 2008."
                    mensage3 = "" + number
                Case -903

                    mensage1 = "El nombre de usuario existe."
                    mensage2 = "El nombre de usuario existe."
                    mensage3 = " tenga al menos 7 caracteres." + number
                Case -129
                    mensage1 = "Invalid Soap Header"
                    mensage2 = "El encabezado de autenticación de la aplicación es inválido."
                    mensage3 = number
                ' Any code without its own case, including every positive value, lands here. The
                ' original string is still kept in mensage3 so it can be shown to the user.
                Case Else
                    mensage1 = "Confrontando problemas técnicos."
                    mensage2 = "Posible no conecion con Hacienda"

                    mensage3 = number
            End Select
        Catch ex As Exception
            ' Shows the exception message joined to the name of the failing member from
            ' TargetSite, then passes the same message to cc.trampa with 1 as the first argument.
            MsgBox(ex.Message & ex.TargetSite.ToString, , " Planillas.example")
            cc.trampa(1, ex.Message)

        End Try


    End Sub
    ''' <summary>
    ''' Declared after the method, which is fine because order inside a module does not affect
    ''' access. Both start at an empty string or zero and are not read or written by this module.
    ''' </summary>
    Friend estadopersonalfinalano As String = ""
    Friend cualificaformalarga As Integer = 0


End Module
