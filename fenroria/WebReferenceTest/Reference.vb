' Defines the XML-serializable message types exchanged with a SOAP web service, plus the
' event-argument types that deliver the results of its asynchronous calls. AuthHeader derives from
' SoapHeader and carries a session key, role, user type and user name. ServiceTicket holds members
' with those same four names and types, so a caller can copy them from a ticket into a header.
' UserPinInformation, IVUMerchantregistration, Users and EtieSecurity are outgoing payloads made
' only of get/set properties, and Response and ServiceTicket hold what comes back. The ten
' CompletedEventArgs classes each keep a results array and expose its first element, cast to one
' type, through Result. Result throws first if the call failed or was cancelled.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebReferenceTest

    ''' <summary>
    ''' Because it inherits SoapHeader, the web services infrastructure can place an instance in the
    ''' SOAP Header section instead of the Body, and it also inherits members such as MustUnderstand
    ''' and Actor. With XmlRoot and IsNullable false, an instance serialized as a top-level element
    ''' is named AuthHeader in the service namespace, and a Nothing instance is not written as an
    ''' xsi:nil element. DebuggerStepThrough makes the debugger step over its accessors, so set
    ''' breakpoints inside them if you need to stop there.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", IsNullable:=false)>  _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' Starts as Nothing. XmlSerializer writes no element for a Nothing string, so a header
        ''' whose key was never set reaches the service with no SessionKey element at all, rather
        ''' than an empty one.
        ''' </summary>
        Private sessionKeyField As String

        ''' <summary>
        ''' None of the four header strings is checked or trimmed here. Whatever text a caller
        ''' assigns is written to the header exactly as given.
        ''' </summary>
        Private sessionRoleField As String

        Private userTypeField As String

        Private userNameField As String

        ''' <summary>
        ''' Backing store for AnyAttr. It stays Nothing until the serializer or a caller fills it.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute

        ''' <summary>
        ''' There is no XmlElement attribute, so the serializer uses each property name as the XML
        ''' element name. Renaming SessionKey or any other property therefore changes the wire
        ''' format, and the service stops matching it. The same holds for every class in this
        ''' namespace.
        ''' </summary>
        Public Property SessionKey() As String
            Get
                Return Me.sessionKeyField
            End Get
            Set
                Me.sessionKeyField = value
            End Set
        End Property

        Public Property SessionRole() As String
            Get
                Return Me.sessionRoleField
            End Get
            Set
                Me.sessionRoleField = value
            End Set
        End Property

        Public Property UserType() As String
            Get
                Return Me.userTypeField
            End Get
            Set
                Me.userTypeField = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlAnyAttribute makes the serializer collect into this array any attribute on the header
        ''' element that matches no declared member, and write them back when the header is
        ''' serialized again. Attributes the class does not model are therefore kept on a
        ''' read-modify-send round trip. When the array is Nothing, no extra attributes are written.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' An outgoing payload with identity numbers, a PIN, login credentials, home and postal address
    ''' blocks, contact data, and the vendor credential trio. It has XmlType but no XmlRoot, so its
    ''' type belongs to the service namespace, while the element name comes from wherever the object
    ''' is placed in a message. Every member is a String, so no format, length or required-field
    ''' rule is enforced on the client side.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class UserPinInformation

        ''' <summary>
        ''' Unlike AuthHeader.UserType, this is unrelated storage. Setting one does not affect the
        ''' other, even though the names match.
        ''' </summary>
        Private userTypeField As String

        ''' <summary>
        ''' TaxPayerSSNo, SpouseSSNo and SocialSecurity are three separate strings. Nothing in this
        ''' class derives one from another or checks that they agree.
        ''' </summary>
        Private taxPayerSSNoField As String

        Private spouseSSNoField As String

        ''' <summary>
        ''' Held as String rather than a number, so a value such as "0042" keeps its leading zeros
        ''' when serialized. A numeric type would send 42.
        ''' </summary>
        Private pINField As String

        Private nameField As String

        Private lastNameField As String

        Private secondLastNameField As String

        Private socialSecurityField As String

        Private userNameField As String

        ''' <summary>
        ''' The password is written into the message text exactly as set. This type applies no
        ''' transformation.
        ''' </summary>
        Private passwordField As String

        ''' <summary>
        ''' The home block (Line1, Line2, State, City, Zip5, Zip4) and the postal block below are
        ''' filled independently. Copying one block into the other is up to the caller.
        ''' </summary>
        Private homeLine1Field As String

        Private homeLine2Field As String

        Private homeStateField As String

        Private homeCityField As String

        ''' <summary>
        ''' Zip5 and Zip4 are split into two strings. For example, "01234" and "0056" are sent as
        ''' written, with leading zeros kept, whereas Integer fields would send 1234 and 56.
        ''' </summary>
        Private homeZip5Field As String

        Private homeZip4Field As String

        Private postalLine1Field As String

        Private postalLine2Field As String

        Private postalCityField As String

        Private postalStateField As String

        Private postalZip5Field As String

        Private postalZip4Field As String

        ''' <summary>
        ''' Phone, Fax and Email are free text with no pattern check, so punctuation and spacing
        ''' reach the service unchanged.
        ''' </summary>
        Private phoneField As String

        Private faxField As String

        Private emailField As String

        ''' <summary>
        ''' The vendor id, vendor password and certificate also appear in IVUMerchantregistration,
        ''' Users and EtieSecurity. Because these types share no base class, the caller has to set
        ''' the trio separately on each payload object.
        ''' </summary>
        Private softwareVendorIdField As String

        Private softwareVendorPasswordField As String

        Private softwareCertificateField As String

        Public Property UserType() As String
            Get
                Return Me.userTypeField
            End Get
            Set
                Me.userTypeField = value
            End Set
        End Property

        Public Property TaxPayerSSNo() As String
            Get
                Return Me.taxPayerSSNoField
            End Get
            Set
                Me.taxPayerSSNoField = value
            End Set
        End Property

        Public Property SpouseSSNo() As String
            Get
                Return Me.spouseSSNoField
            End Get
            Set
                Me.spouseSSNoField = value
            End Set
        End Property

        Public Property PIN() As String
            Get
                Return Me.pINField
            End Get
            Set
                Me.pINField = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property

        Public Property SecondLastName() As String
            Get
                Return Me.secondLastNameField
            End Get
            Set
                Me.secondLastNameField = value
            End Set
        End Property

        Public Property SocialSecurity() As String
            Get
                Return Me.socialSecurityField
            End Get
            Set
                Me.socialSecurityField = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property

        Public Property HomeLine1() As String
            Get
                Return Me.homeLine1Field
            End Get
            Set
                Me.homeLine1Field = value
            End Set
        End Property

        Public Property HomeLine2() As String
            Get
                Return Me.homeLine2Field
            End Get
            Set
                Me.homeLine2Field = value
            End Set
        End Property

        Public Property HomeState() As String
            Get
                Return Me.homeStateField
            End Get
            Set
                Me.homeStateField = value
            End Set
        End Property

        Public Property HomeCity() As String
            Get
                Return Me.homeCityField
            End Get
            Set
                Me.homeCityField = value
            End Set
        End Property

        Public Property HomeZip5() As String
            Get
                Return Me.homeZip5Field
            End Get
            Set
                Me.homeZip5Field = value
            End Set
        End Property

        Public Property HomeZip4() As String
            Get
                Return Me.homeZip4Field
            End Get
            Set
                Me.homeZip4Field = value
            End Set
        End Property

        Public Property PostalLine1() As String
            Get
                Return Me.postalLine1Field
            End Get
            Set
                Me.postalLine1Field = value
            End Set
        End Property

        Public Property PostalLine2() As String
            Get
                Return Me.postalLine2Field
            End Get
            Set
                Me.postalLine2Field = value
            End Set
        End Property

        Public Property PostalCity() As String
            Get
                Return Me.postalCityField
            End Get
            Set
                Me.postalCityField = value
            End Set
        End Property

        Public Property PostalState() As String
            Get
                Return Me.postalStateField
            End Get
            Set
                Me.postalStateField = value
            End Set
        End Property

        Public Property PostalZip5() As String
            Get
                Return Me.postalZip5Field
            End Get
            Set
                Me.postalZip5Field = value
            End Set
        End Property

        Public Property PostalZip4() As String
            Get
                Return Me.postalZip4Field
            End Get
            Set
                Me.postalZip4Field = value
            End Set
        End Property

        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property

        Public Property SoftwareVendorId() As String
            Get
                Return Me.softwareVendorIdField
            End Get
            Set
                Me.softwareVendorIdField = value
            End Set
        End Property

        Public Property SoftwareVendorPassword() As String
            Get
                Return Me.softwareVendorPasswordField
            End Get
            Set
                Me.softwareVendorPasswordField = value
            End Set
        End Property

        Public Property SoftwareCertificate() As String
            Get
                Return Me.softwareCertificateField
            End Get
            Set
                Me.softwareCertificateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has the same members in the same order as UserPinInformation, except that MerchantSSNo and
    ''' MerchantRegistrationNO replace TaxPayerSSNo and SpouseSSNo. The two classes have no common
    ''' base or interface, so converting one into the other means copying property by property. Its
    ''' XmlType has no XmlRoot, as with the other payloads.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class IVUMerchantregistration

        Private userTypeField As String

        ''' <summary>
        ''' Sits alongside SocialSecurity further down. The class treats the two as unrelated
        ''' strings.
        ''' </summary>
        Private merchantSSNoField As String

        ''' <summary>
        ''' A String, so registration numbers with leading zeros or non-digit characters pass
        ''' through unchanged.
        ''' </summary>
        Private merchantRegistrationNOField As String

        ''' <summary>
        ''' Same string handling as UserPinInformation.PIN: leading zeros are kept, and nothing
        ''' checks the length.
        ''' </summary>
        Private pINField As String

        Private nameField As String

        Private lastNameField As String

        Private secondLastNameField As String

        Private socialSecurityField As String

        Private userNameField As String

        ''' <summary>
        ''' Sent as plain element text, exactly as assigned.
        ''' </summary>
        Private passwordField As String

        Private homeLine1Field As String

        Private homeLine2Field As String

        Private homeStateField As String

        Private homeCityField As String

        Private homeZip5Field As String

        Private homeZip4Field As String

        Private postalLine1Field As String

        Private postalLine2Field As String

        Private postalCityField As String

        Private postalStateField As String

        Private postalZip5Field As String

        Private postalZip4Field As String

        Private phoneField As String

        Private faxField As String

        Private emailField As String

        ''' <summary>
        ''' The vendor credential trio is repeated here. Set it on this object as well as on any
        ''' other payload being sent.
        ''' </summary>
        Private softwareVendorIdField As String

        Private softwareVendorPasswordField As String

        Private softwareCertificateField As String

        Public Property UserType() As String
            Get
                Return Me.userTypeField
            End Get
            Set
                Me.userTypeField = value
            End Set
        End Property

        Public Property MerchantSSNo() As String
            Get
                Return Me.merchantSSNoField
            End Get
            Set
                Me.merchantSSNoField = value
            End Set
        End Property

        Public Property MerchantRegistrationNO() As String
            Get
                Return Me.merchantRegistrationNOField
            End Get
            Set
                Me.merchantRegistrationNOField = value
            End Set
        End Property

        Public Property PIN() As String
            Get
                Return Me.pINField
            End Get
            Set
                Me.pINField = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property

        Public Property SecondLastName() As String
            Get
                Return Me.secondLastNameField
            End Get
            Set
                Me.secondLastNameField = value
            End Set
        End Property

        Public Property SocialSecurity() As String
            Get
                Return Me.socialSecurityField
            End Get
            Set
                Me.socialSecurityField = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property

        Public Property HomeLine1() As String
            Get
                Return Me.homeLine1Field
            End Get
            Set
                Me.homeLine1Field = value
            End Set
        End Property

        Public Property HomeLine2() As String
            Get
                Return Me.homeLine2Field
            End Get
            Set
                Me.homeLine2Field = value
            End Set
        End Property

        Public Property HomeState() As String
            Get
                Return Me.homeStateField
            End Get
            Set
                Me.homeStateField = value
            End Set
        End Property

        Public Property HomeCity() As String
            Get
                Return Me.homeCityField
            End Get
            Set
                Me.homeCityField = value
            End Set
        End Property

        Public Property HomeZip5() As String
            Get
                Return Me.homeZip5Field
            End Get
            Set
                Me.homeZip5Field = value
            End Set
        End Property

        Public Property HomeZip4() As String
            Get
                Return Me.homeZip4Field
            End Get
            Set
                Me.homeZip4Field = value
            End Set
        End Property

        Public Property PostalLine1() As String
            Get
                Return Me.postalLine1Field
            End Get
            Set
                Me.postalLine1Field = value
            End Set
        End Property

        Public Property PostalLine2() As String
            Get
                Return Me.postalLine2Field
            End Get
            Set
                Me.postalLine2Field = value
            End Set
        End Property

        Public Property PostalCity() As String
            Get
                Return Me.postalCityField
            End Get
            Set
                Me.postalCityField = value
            End Set
        End Property

        Public Property PostalState() As String
            Get
                Return Me.postalStateField
            End Get
            Set
                Me.postalStateField = value
            End Set
        End Property

        Public Property PostalZip5() As String
            Get
                Return Me.postalZip5Field
            End Get
            Set
                Me.postalZip5Field = value
            End Set
        End Property

        Public Property PostalZip4() As String
            Get
                Return Me.postalZip4Field
            End Get
            Set
                Me.postalZip4Field = value
            End Set
        End Property

        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property

        Public Property SoftwareVendorId() As String
            Get
                Return Me.softwareVendorIdField
            End Get
            Set
                Me.softwareVendorIdField = value
            End Set
        End Property

        Public Property SoftwareVendorPassword() As String
            Get
                Return Me.softwareVendorPasswordField
            End Get
            Set
                Me.softwareVendorPasswordField = value
            End Set
        End Property

        Public Property SoftwareCertificate() As String
            Get
                Return Me.softwareCertificateField
            End Get
            Set
                Me.softwareCertificateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a person's name, identifiers, credentials, addresses and contacts, without UserType or
    ''' PIN. It adds three value-type members: a tax amount, a refund flag and a refund amount. As
    ''' with the other payloads, property names become element names in the service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class Users

        ''' <summary>
        ''' Name, LastName and SecondLastName are separate elements. The class never joins or splits
        ''' them.
        ''' </summary>
        Private nameField As String

        Private lastNameField As String

        Private secondLastNameField As String

        Private socialSecurityField As String

        Private userNameField As String

        Private passwordField As String

        Private homeLine1Field As String

        Private homeLine2Field As String

        Private homeStateField As String

        Private homeCityField As String

        Private homeZip5Field As String

        Private homeZip4Field As String

        Private postalLine1Field As String

        Private postalLine2Field As String

        Private postalCityField As String

        Private postalStateField As String

        Private postalZip5Field As String

        Private postalZip4Field As String

        Private phoneField As String

        Private faxField As String

        Private emailField As String

        ''' <summary>
        ''' Decimal is a value type, so unlike the String members it can never be Nothing. No
        ''' TaxDeterminedSpecified companion exists, so XmlSerializer always writes this element. A
        ''' new Users object with nothing assigned sends TaxDetermined as 0, and the service cannot
        ''' tell that apart from a real zero.
        ''' </summary>
        Private taxDeterminedField As Decimal

        ''' <summary>
        ''' Defaults to False, and for the same reason is always written, as the xs:boolean text
        ''' "false" when never set.
        ''' </summary>
        Private refundField As Boolean

        ''' <summary>
        ''' Stored independently of Refund, and nothing here keeps the two consistent. Refund False
        ''' with RefundAmount 25.50 is serialized just as set. An untouched object sends 0 here.
        ''' </summary>
        Private refundAmountField As Decimal

        ''' <summary>
        ''' The vendor credential trio, repeated once more for this payload type.
        ''' </summary>
        Private softwareVendorIdField As String

        Private softwareVendorPasswordField As String

        Private softwareCertificateField As String

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property

        Public Property SecondLastName() As String
            Get
                Return Me.secondLastNameField
            End Get
            Set
                Me.secondLastNameField = value
            End Set
        End Property

        Public Property SocialSecurity() As String
            Get
                Return Me.socialSecurityField
            End Get
            Set
                Me.socialSecurityField = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property

        Public Property HomeLine1() As String
            Get
                Return Me.homeLine1Field
            End Get
            Set
                Me.homeLine1Field = value
            End Set
        End Property

        Public Property HomeLine2() As String
            Get
                Return Me.homeLine2Field
            End Get
            Set
                Me.homeLine2Field = value
            End Set
        End Property

        Public Property HomeState() As String
            Get
                Return Me.homeStateField
            End Get
            Set
                Me.homeStateField = value
            End Set
        End Property

        Public Property HomeCity() As String
            Get
                Return Me.homeCityField
            End Get
            Set
                Me.homeCityField = value
            End Set
        End Property

        Public Property HomeZip5() As String
            Get
                Return Me.homeZip5Field
            End Get
            Set
                Me.homeZip5Field = value
            End Set
        End Property

        Public Property HomeZip4() As String
            Get
                Return Me.homeZip4Field
            End Get
            Set
                Me.homeZip4Field = value
            End Set
        End Property

        Public Property PostalLine1() As String
            Get
                Return Me.postalLine1Field
            End Get
            Set
                Me.postalLine1Field = value
            End Set
        End Property

        Public Property PostalLine2() As String
            Get
                Return Me.postalLine2Field
            End Get
            Set
                Me.postalLine2Field = value
            End Set
        End Property

        Public Property PostalCity() As String
            Get
                Return Me.postalCityField
            End Get
            Set
                Me.postalCityField = value
            End Set
        End Property

        Public Property PostalState() As String
            Get
                Return Me.postalStateField
            End Get
            Set
                Me.postalStateField = value
            End Set
        End Property

        Public Property PostalZip5() As String
            Get
                Return Me.postalZip5Field
            End Get
            Set
                Me.postalZip5Field = value
            End Set
        End Property

        Public Property PostalZip4() As String
            Get
                Return Me.postalZip4Field
            End Get
            Set
                Me.postalZip4Field = value
            End Set
        End Property

        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property

        Public Property TaxDetermined() As Decimal
            Get
                Return Me.taxDeterminedField
            End Get
            Set
                Me.taxDeterminedField = value
            End Set
        End Property

        Public Property Refund() As Boolean
            Get
                Return Me.refundField
            End Get
            Set
                Me.refundField = value
            End Set
        End Property

        Public Property RefundAmount() As Decimal
            Get
                Return Me.refundAmountField
            End Get
            Set
                Me.refundAmountField = value
            End Set
        End Property

        Public Property SoftwareVendorId() As String
            Get
                Return Me.softwareVendorIdField
            End Get
            Set
                Me.softwareVendorIdField = value
            End Set
        End Property

        Public Property SoftwareVendorPassword() As String
            Get
                Return Me.softwareVendorPasswordField
            End Get
            Set
                Me.softwareVendorPasswordField = value
            End Set
        End Property

        Public Property SoftwareCertificate() As String
            Get
                Return Me.softwareCertificateField
            End Get
            Set
                Me.softwareCertificateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The typed reply for eight of the ten asynchronous result classes below. It carries a textual
    ''' code, a message, a receipt number and an untyped XML fragment. Members missing from the
    ''' incoming XML keep their defaults, which is Nothing for every member here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class Response

        ''' <summary>
        ''' A String here, whereas ServiceTicket.ResponseCode is an Integer. Comparisons are
        ''' therefore textual: "0" and "00" are different values here, but both would read as 0 in a
        ''' ticket.
        ''' </summary>
        Private responseCodeField As String

        ''' <summary>
        ''' Free text from the service, passed through unchanged. It is Nothing when the reply has
        ''' no ResponseMessage element.
        ''' </summary>
        Private responseMessageField As String

        ''' <summary>
        ''' Left as Nothing when the reply has no ReceiptNumber element. Test for Nothing before
        ''' using it, rather than assuming every successful code came with a receipt.
        ''' </summary>
        Private receiptNumberField As String

        ''' <summary>
        ''' Typed as XmlNode, so the serializer keeps this part of the reply as raw XML instead of
        ''' mapping it to a class. Consumers must navigate it themselves, for example with
        ''' SelectSingleNode or SelectNodes. It is Nothing when the element is absent.
        ''' </summary>
        Private xmlDataField As System.Xml.XmlNode

        Public Property ResponseCode() As String
            Get
                Return Me.responseCodeField
            End Get
            Set
                Me.responseCodeField = value
            End Set
        End Property

        Public Property ResponseMessage() As String
            Get
                Return Me.responseMessageField
            End Get
            Set
                Me.responseMessageField = value
            End Set
        End Property

        Public Property ReceiptNumber() As String
            Get
                Return Me.receiptNumberField
            End Get
            Set
                Me.receiptNumberField = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a node here hands over that node object itself. Changes made to it later
        ''' through another reference are visible here too.
        ''' </summary>
        Public Property XmlData() As System.Xml.XmlNode
            Get
                Return Me.xmlDataField
            End Get
            Set
                Me.xmlDataField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' LoginSofwareProviderCompletedEventArgs.Result returns this type. SessionKey, SessionRole,
    ''' UserType and UserName have the same names and types as the AuthHeader members, and
    ''' Expiration records when the ticket lapses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class ServiceTicket

        ''' <summary>
        ''' An Integer, unlike Response.ResponseCode. If the reply omits the element, the value
        ''' stays 0, which looks the same as an explicit 0 from the service.
        ''' </summary>
        Private responseCodeField As Integer

        Private responseMessageField As String

        ''' <summary>
        ''' Nothing until filled from a reply. Copying it into AuthHeader.SessionKey while it is
        ''' Nothing sends a header with no SessionKey element.
        ''' </summary>
        Private sessionKeyField As String

        ''' <summary>
        ''' Date maps to xs:dateTime. If the reply has no Expiration element, the field stays
        ''' Date.MinValue, so compare against Date.MinValue before treating it as a real expiry.
        ''' Time-zone handling follows XmlSerializer's rules for xs:dateTime.
        ''' </summary>
        Private expirationField As Date

        Private sessionRoleField As String

        Private userTypeField As String

        ''' <summary>
        ''' UserName, SessionRole and UserType are echoed back as strings, with no parsing into
        ''' enums or flags here.
        ''' </summary>
        Private userNameField As String

        Public Property ResponseCode() As Integer
            Get
                Return Me.responseCodeField
            End Get
            Set
                Me.responseCodeField = value
            End Set
        End Property

        Public Property ResponseMessage() As String
            Get
                Return Me.responseMessageField
            End Get
            Set
                Me.responseMessageField = value
            End Set
        End Property

        Public Property SessionKey() As String
            Get
                Return Me.sessionKeyField
            End Get
            Set
                Me.sessionKeyField = value
            End Set
        End Property

        Public Property Expiration() As Date
            Get
                Return Me.expirationField
            End Get
            Set
                Me.expirationField = value
            End Set
        End Property

        Public Property SessionRole() As String
            Get
                Return Me.sessionRoleField
            End Get
            Set
                Me.sessionRoleField = value
            End Set
        End Property

        Public Property UserType() As String
            Get
                Return Me.userTypeField
            End Get
            Set
                Me.userTypeField = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Bundles the vendor credential trio with the software name and version, a form version, and a
    ''' user id and password. It does not inherit SoapHeader, so it is serialized as ordinary XML
    ''' content rather than added to the message header as AuthHeader is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class EtieSecurity

        Private softwareVendorIdField As String

        Private softwareVendorPasswordField As String

        Private softwareNameField As String

        ''' <summary>
        ''' SoftwareVersion and FormVersion are strings. No parsing or ordering happens here, so
        ''' "10" and "9" are just different texts.
        ''' </summary>
        Private softwareVersionField As String

        Private softwareCertificateField As String

        Private formVersionField As String

        ''' <summary>
        ''' UserId and UserPassword are separate from the UserName and Password members of the other
        ''' payloads. Filling one type does not fill the other.
        ''' </summary>
        Private userIdField As String

        Private userPasswordField As String

        Public Property SoftwareVendorId() As String
            Get
                Return Me.softwareVendorIdField
            End Get
            Set
                Me.softwareVendorIdField = value
            End Set
        End Property

        Public Property SoftwareVendorPassword() As String
            Get
                Return Me.softwareVendorPasswordField
            End Get
            Set
                Me.softwareVendorPasswordField = value
            End Set
        End Property

        Public Property SoftwareName() As String
            Get
                Return Me.softwareNameField
            End Get
            Set
                Me.softwareNameField = value
            End Set
        End Property

        Public Property SoftwareVersion() As String
            Get
                Return Me.softwareVersionField
            End Get
            Set
                Me.softwareVersionField = value
            End Set
        End Property

        Public Property SoftwareCertificate() As String
            Get
                Return Me.softwareCertificateField
            End Get
            Set
                Me.softwareCertificateField = value
            End Set
        End Property

        Public Property FormVersion() As String
            Get
                Return Me.formVersionField
            End Get
            Set
                Me.formVersionField = value
            End Set
        End Property

        Public Property UserId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property

        Public Property UserPassword() As String
            Get
                Return Me.userPasswordField
            End Get
            Set
                Me.userPasswordField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the outcome of the asynchronous login call. From AsyncCompletedEventArgs it inherits
    ''' Error, Cancelled and UserState, and adds a ServiceTicket through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginSofwareProviderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the values returned by the call. Only index 0 is ever read, through Result.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can construct it. The exception, cancelled flag
        ''' and user state go to the base class, which exposes them as Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the caller's array reference rather than a copy. Anything that later changes
            ' that array changes what Result returns.
            Me.results = results
        End Sub

        ''' <summary>
        ''' Read only inside a completion handler, after checking Error and Cancelled, if you want
        ''' to avoid exceptions.
        ''' </summary>
        Public ReadOnly Property Result() As ServiceTicket
            Get
                ' When Error is set, this throws a TargetInvocationException wrapping that error.
                ' When Cancelled is True, it throws an InvalidOperationException. Otherwise it
                ' returns, and the cast below runs.
                Me.RaiseExceptionIfNecessary
                ' If results(0) holds some other type, this throws InvalidCastException. A Nothing
                ' element yields Nothing. A Nothing array throws NullReferenceException, and an
                ' empty array throws IndexOutOfRangeException.
                Return CType(Me.results(0),ServiceTicket)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the login result class, but Result is typed as Response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadIVUCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Response
            Get
                ' Throws, wrapping Error or reporting cancellation, before the results array is
                ' touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion data for the citizen registration call. It has the same structure as
    ''' UploadIVUCompletedEventArgs and returns a Response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CitizenRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Response
            Get
                ' Throws first on a failed or cancelled call, so Result never hands back a partial
                ' value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion data for the citizen PIN registration call, returning a Response through the same
    ''' throw-then-cast sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CitizenPINRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Response
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion data for the merchant registration call. Its Result is a Response, not an
    ''' IVUMerchantregistration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IVUMerchantRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Response
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion data for the single-form status query. Any detail beyond code, message and
    ''' receipt arrives in Response.XmlData.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IVUQuerySingleFormStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Response
            Get
                ' Same guard as the other Result getters: it rethrows failure and cancellation
                ' before reading index 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion data for the all-forms status query. Like the single-form class, it returns a
    ''' Response, so multiple forms can only come back inside XmlData or the message text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IVUQueryAllFormsStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Response
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The only result class here whose Result is a String instead of a typed object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTaxFormConfirmationNumber_oldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Callers get plain text and must interpret it themselves. There is no code or message
        ''' split as in Response.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String goes through VB conversion, not a reference cast. A
                ' boxed Integer 5 comes back as "5" instead of raising InvalidCastException as the
                ' other Result getters would, and a Nothing element gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Returns a Response, unlike the String-returning class above, so the confirmation value has
    ''' to be read from the Response members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTaxFormConfirmationNumberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Response
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion data for the event-log test call, returning a Response through the same
    ''' throw-then-cast sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestEventLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Response
            Get
                Me.RaiseExceptionIfNecessary
                ' Reached only when Error is Nothing and Cancelled is False. A Nothing element
                ' yields Nothing, and any other non-Response element throws InvalidCastException.
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class

End Namespace
