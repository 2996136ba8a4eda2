' Defines the data shapes exchanged with a SOAP web service and the argument objects that deliver
' the results of asynchronous calls. The XML-serializable classes map each public read/write
' property to a child element of the same name, all in one shared XML namespace, and AuthHeader
' can also travel as a SOAP header. ServiceTicket returns the same four session values that
' AuthHeader sends. Response carries a code, a message, a receipt number and raw XML. Each
' completed-event class keeps the object array from an asynchronous call and hands out its first
' item, typed, only after checking for an error or cancellation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace pr.gobierno.hacienda.hws
    
    ''' <summary>
    ''' Inheriting SoapHeader lets this object ride in the SOAP header instead of the body. XmlRoot
    ''' gives it a root element in the service namespace, with IsNullable false so no xsi:nil form
    ''' is declared for it. Serializable lets runtime serialization copy its private fields, apart
    ''' from the XML mapping. DebuggerStepThrough makes the debugger step over these accessors, so a
    ''' breakpoint inside one is the only way to stop in them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices", IsNullable:=false)>  _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Backing field for SessionKey. XmlSerializer ignores private fields, so only the public
        ''' property decides what goes on the wire. A value of Nothing makes the element be left out
        ''' rather than sent empty.
        ''' </summary>
        Private sessionKeyField As String
        
        Private sessionRoleField As String
        
        Private userTypeField As String
        
        Private userNameField As String
        
        ''' <summary>
        ''' Holds every attribute on the header element that no named member claims. The serializer
        ''' fills and reads it only through the AnyAttr property.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' The element takes its name from the property, SessionKey, case included. Renaming the
        ''' property changes the XML the service receives, while renaming the field changes nothing.
        ''' </summary>
        Public Property SessionKey() As String
            Get
                Return Me.sessionKeyField
            End Get
            Set
                Me.sessionKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SessionRole, UserType, UserName and SessionKey have the same names and String types as
        ''' the matching ServiceTicket members, so a ticket's values can be copied across one for
        ''' one.
        ''' </summary>
        Public Property SessionRole() As String
            Get
                Return Me.sessionRoleField
            End Get
            Set
                Me.sessionRoleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A plain get/set with no validation. Any string, including an empty one, is stored and
        ''' sent exactly as given.
        ''' </summary>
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
        ''' XmlAnyAttribute gathers attributes the serializer cannot map to a named member when
        ''' reading, and writes them back when serializing. Extra attributes on the incoming header
        ''' therefore survive a round trip through this object instead of being dropped.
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
    ''' Has no XmlRoot of its own; its XmlType puts its elements in the same namespace as the
    ''' header. All 28 members are strings, so nothing here parses, checks or converts a number,
    ''' date or code. Any format rule is left to the caller or the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class IVUMerchantregistration
        
        ''' <summary>
        ''' UserType is a free string. No set of allowed values is enforced here.
        ''' </summary>
        Private userTypeField As String
        
        ''' <summary>
        ''' Identification numbers stay strings, so leading zeros and any dashes are kept exactly as
        ''' entered. Nothing in this class strips or pads them.
        ''' </summary>
        Private merchantSSNoField As String
        
        Private merchantRegistrationNOField As String
        
        ''' <summary>
        ''' A PIN held as a string keeps its leading zeros: 0042 stays four characters, where a
        ''' numeric type would turn it into 42.
        ''' </summary>
        Private pINField As String
        
        Private nameField As String
        
        Private lastNameField As String
        
        Private secondLastNameField As String
        
        Private socialSecurityField As String
        
        Private userNameField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' The home block and the postal block, from PostalLine1 on, are separate sets of fields.
        ''' Nothing copies one into the other when they are the same, so a caller who wants both
        ''' sent must fill both.
        ''' </summary>
        Private homeLine1Field As String
        
        Private homeLine2Field As String
        
        ''' <summary>
        ''' The home block declares State before City, while the postal block declares City before
        ''' State. Element order follows property order, so the two blocks go out in different
        ''' sequences.
        ''' </summary>
        Private homeStateField As String
        
        Private homeCityField As String
        
        ''' <summary>
        ''' The ZIP code is split into two string parts. For 12345-6789, HomeZip5 holds 12345 and
        ''' HomeZip4 holds 6789. A Zip4 left as Nothing is simply not written.
        ''' </summary>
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
        ''' The vendor credentials travel inside the same object as the person's data, so each
        ''' registration carries them again. They are plain strings and get no encoding or
        ''' transformation here.
        ''' </summary>
        Private softwareVendorIdField As String
        
        Private softwareVendorPasswordField As String
        
        Private softwareCertificateField As String
        
        ''' <summary>
        ''' Every property in this class is a straight get/set over its field, with no trimming,
        ''' validation or change notification. The element name is the property name.
        ''' </summary>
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
        
        ''' <summary>
        ''' The element is named PIN in capitals after the property, even though the field is
        ''' pINField. The field name never reaches the XML.
        ''' </summary>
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
        
        ''' <summary>
        ''' Address lines are independent strings. An empty HomeLine2 is sent as an empty element,
        ''' while Nothing omits the element entirely.
        ''' </summary>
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
        
        ''' <summary>
        ''' The first property of the postal block. Setting it has no effect on the home fields.
        ''' </summary>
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
        
        ''' <summary>
        ''' Because PostalState comes after PostalCity here, the postal state element follows the
        ''' postal city element in the serialized output.
        ''' </summary>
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
        
        ''' <summary>
        ''' The same three vendor members recur in UserPinInformation and Users with identical
        ''' names. Code filling any of these types can therefore set them the same way.
        ''' </summary>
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
    ''' Same layout as IVUMerchantregistration, except that its second and third members are
    ''' TaxPayerSSNo and SpouseSSNo instead of MerchantSSNo and MerchantRegistrationNO. The other 26
    ''' string members match by name and order. The two classes share no base type, so converting
    ''' between them means copying each property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class UserPinInformation
        
        Private userTypeField As String
        
        ''' <summary>
        ''' Like the other identification fields, it is kept as text, so its format is carried
        ''' through unchanged.
        ''' </summary>
        Private taxPayerSSNoField As String
        
        ''' <summary>
        ''' Leave it as Nothing when there is no value. The element is then omitted rather than sent
        ''' empty.
        ''' </summary>
        Private spouseSSNoField As String
        
        Private pINField As String
        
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
        
        Private softwareVendorIdField As String
        
        Private softwareVendorPasswordField As String
        
        Private softwareCertificateField As String
        
        ''' <summary>
        ''' UserType is the first element written for this type, since it is the first property
        ''' declared.
        ''' </summary>
        Public Property UserType() As String
            Get
                Return Me.userTypeField
            End Get
            Set
                Me.userTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element is named TaxPayerSSNo. A caller moving data from IVUMerchantregistration
        ''' must map MerchantSSNo here by hand, because the names differ.
        ''' </summary>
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
        
        ''' <summary>
        ''' Same string PIN as in the merchant type, so leading zeros are kept.
        ''' </summary>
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
        
        ''' <summary>
        ''' The home and postal address properties mirror those in IVUMerchantregistration in name
        ''' and in order.
        ''' </summary>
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
        
        ''' <summary>
        ''' PostalCity precedes PostalState here as well, matching the merchant type's element
        ''' order.
        ''' </summary>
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
        
        ''' <summary>
        ''' The last property declared, so its element is the last one written for this type.
        ''' </summary>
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
    ''' Holds identity, address and contact data plus a tax amount and refund details. It has no
    ''' UserType or PIN, unlike the two registration types. Three members are value types, so they
    ''' are always written, even when never set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class Users
        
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
        ''' Decimal keeps amounts such as cents exact. An unset value is 0 and is still sent as 0,
        ''' not omitted, because a Decimal member cannot be Nothing.
        ''' </summary>
        Private taxDeterminedField As Decimal
        
        ''' <summary>
        ''' Defaults to False and, like the Decimal members, is always present in the XML.
        ''' </summary>
        Private refundField As Boolean
        
        ''' <summary>
        ''' Nothing ties RefundAmount to Refund. A False flag with a non-zero amount, or True with
        ''' 0, is stored and sent as given.
        ''' </summary>
        Private refundAmountField As Decimal
        
        Private softwareVendorIdField As String
        
        Private softwareVendorPasswordField As String
        
        Private softwareCertificateField As String
        
        ''' <summary>
        ''' Users starts with Name rather than UserType, so its element sequence opens differently
        ''' from the registration types.
        ''' </summary>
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
        
        ''' <summary>
        ''' XmlSerializer formats the Decimal with invariant culture, so the separator is always a
        ''' period, for example 1234.5, whatever the machine's regional settings.
        ''' </summary>
        Public Property TaxDetermined() As Decimal
            Get
                Return Me.taxDeterminedField
            End Get
            Set
                Me.taxDeterminedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as the XML Schema boolean text, true or false in lower case.
        ''' </summary>
        Public Property Refund() As Boolean
            Get
                Return Me.refundField
            End Get
            Set
                Me.refundField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When incoming XML lacks this element, the value stays 0. A 0 therefore cannot tell "no
        ''' amount" apart from "element missing".
        ''' </summary>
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
        
        ''' <summary>
        ''' The last of the vendor members. It is kept as an opaque string, and nothing here parses
        ''' or checks it as a certificate.
        ''' </summary>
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
    ''' A general result object; nine of the completed-event classes below return it. Its code is a
    ''' String, while ServiceTicket's is an Integer, so a comparison must use the matching form, for
    ''' example "0" here versus 0 there.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class Response
        
        ''' <summary>
        ''' Kept as text, so leading zeros or spaces in the reply are preserved, and "00" and "0"
        ''' compare as different values.
        ''' </summary>
        Private responseCodeField As String
        
        Private responseMessageField As String
        
        ''' <summary>
        ''' Stays Nothing when the reply carries no receipt element, so check for Nothing before
        ''' using it.
        ''' </summary>
        Private receiptNumberField As String
        
        ''' <summary>
        ''' An untyped XML node. Whatever structure arrives under it reaches the caller without
        ''' being mapped to a class and must be read with the XML DOM.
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
        ''' Setting Nothing omits the element when serializing. A caller receiving a Response should
        ''' test for Nothing before navigating the node.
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
    ''' The result type of the two login event classes below. It carries a response code and
    ''' message, the session values and an expiration time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class ServiceTicket
        
        ''' <summary>
        ''' An Integer, unlike Response's String code. An absent element leaves 0, which cannot be
        ''' told apart from a real code of 0.
        ''' </summary>
        Private responseCodeField As Integer
        
        Private responseMessageField As String
        
        Private sessionKeyField As String
        
        ''' <summary>
        ''' A Date value type. An absent element leaves Date.MinValue, year 1, so any comparison
        ''' with the current time treats such a ticket as long expired.
        ''' </summary>
        Private expirationField As Date
        
        Private sessionRoleField As String
        
        Private userTypeField As String
        
        Private userNameField As String
        
        ''' <summary>
        ''' The numeric code lets callers branch with Select Case on integers instead of string
        ''' comparison.
        ''' </summary>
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
        
        ''' <summary>
        ''' Nothing here compares Expiration with the clock. Deciding whether a session is still
        ''' usable is left to the caller.
        ''' </summary>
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
    ''' A credential set for calling software and its user: vendor id and password, software name
    ''' and version, a certificate string, a form version, and a user id and password. It does not
    ''' inherit SoapHeader and has no XmlRoot, so it travels as an ordinary typed element rather
    ''' than as a header like AuthHeader.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://etie.hacienda.gobierno.pr/EtieServices/EtieServices")>  _
    Public Class EtieSecurity
        
        ''' <summary>
        ''' All eight members are strings with no defaults. Any left as Nothing are omitted from the
        ''' XML.
        ''' </summary>
        Private softwareVendorIdField As String
        
        Private softwareVendorPasswordField As String
        
        Private softwareNameField As String
        
        Private softwareVersionField As String
        
        Private softwareCertificateField As String
        
        ''' <summary>
        ''' FormVersion is a free string. Nothing here checks it against the other version field.
        ''' </summary>
        Private formVersionField As String
        
        ''' <summary>
        ''' The user credential is named UserId here but UserName in the other types, so the
        ''' elements differ and values must be mapped by hand.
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
        
        ''' <summary>
        ''' The element is named UserId with a lower-case d, exactly as the property is written.
        ''' </summary>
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
    ''' Carries the outcome of an asynchronous call whose result is a ServiceTicket.
    ''' AsyncCompletedEventArgs supplies Error, Cancelled and UserState, and this class adds only
    ''' the typed Result. The type name is spelled Sofware, and handler code must use that spelling
    ''' exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginSofwareProviderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw return values of the call. Item 0 holds the method's return value, and this
        ''' class never reads past it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these objects. The base constructor
        ''' stores exception, cancelled and userState, which later decide whether Result throws.
        ''' UserState lets a caller match a completion to the request that started it when several
        ''' calls overlap.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result after a failed or cancelled call throws instead of returning. Check Error
        ''' and Cancelled first to handle those cases without an exception.
        ''' </summary>
        Public ReadOnly Property Result() As ServiceTicket
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled. The cast below runs only when
                ' neither holds.
                Me.RaiseExceptionIfNecessary
                ' CType passes Nothing through as Nothing and throws InvalidCastException if item
                ' 0 is some other type. An empty array makes the index throw
                ' IndexOutOfRangeException.
                Return CType(Me.results(0),ServiceTicket)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The same shape as LoginSofwareProviderCompletedEventArgs and also yields a ServiceTicket.
    ''' The two are distinct types, so one handler serves both only if it takes the
    ''' AsyncCompletedEventArgs base and casts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept by reference, so the Result getter reads whatever item 0 holds at
            ' the time it is called.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The same guard-then-cast pattern: the ServiceTicket comes from results(0) only after the
        ''' error and cancellation check passes.
        ''' </summary>
        Public ReadOnly Property Result() As ServiceTicket
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ServiceTicket)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The first of the completed-event classes whose Result is a Response. The outcome of the call
    ''' is then read from that object's ResponseCode and ResponseMessage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A call that completes without error can still deliver Nothing in item 0. Handlers should
        ''' test the Response for Nothing before reading its fields.
        ''' </summary>
        Public ReadOnly Property Result() As Response
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Identical to UploadCompletedEventArgs apart from its name. Separate classes give each event
    ''' its own handler type.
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
                Me.RaiseExceptionIfNecessary
                ' Same cast rules as above: Nothing passes through, and a non-Response item throws
                ' InvalidCastException.
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Another Response-returning completion. Its Result follows the same guard, index and cast
    ''' steps as the others.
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
                Me.RaiseExceptionIfNecessary
                ' The service's verdict for this call is in the returned Response's code and
                ' message, not in whether Result throws. Result throws only for transport-level
                ' failure or cancellation.
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A separate class from CitizenRegistrationCompletedEventArgs, with the same Response result,
    ''' so handlers for the two events are not interchangeable.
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
    ''' The name capitalizes Registration, unlike the IVUMerchantregistration data class above. The
    ''' two names are distinct identifiers and must be written exactly.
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
    ''' Yields a Response. Any structured detail would arrive through its XmlData node, which is
    ''' untyped.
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
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same layout as the single-form variant. Only the class name distinguishes the two
    ''' completions.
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
    ''' The only completed-event class here whose Result is a plain String rather than a Response or
    ''' ServiceTicket.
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
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Casting Object to String in Visual Basic runs the language's string conversion,
                ' so an Integer 5 in item 0 would come back as "5" instead of failing. Nothing
                ' stays Nothing, and a type with no string conversion throws InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the _old variant, its Result is a Response. The caller reads the reply through
    ''' ResponseCode, ResponseMessage, ReceiptNumber and XmlData rather than from a bare string.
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
                ' Same cast rules as the other Response results: Nothing passes through, and a
                ' mismatched type throws.
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The last of the Response-returning completions, with the same error and cancellation rules
    ''' as the rest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestEventLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array without copying or checking it, so its length and contents are only
            ' examined when Result is read.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Response
            Get
                ' Reading Result is the only point where this class surfaces a stored error or
                ' cancellation. Merely receiving the event never throws.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Response)
            End Get
        End Property
    End Class
    
End Namespace
