/*
 * Builds an electronic return submission from string arrays and writes it as three files: a SOAP
 * envelope at the given path, a ReturnData XML document at the same path with "1" in front, and a
 * multipart MIME text file named "3" + path + ".TXT" that carries the envelope as its first part
 * and the return data as its second. Guarda_94xlm does all of this in one pass and in a fixed
 * order: it writes and closes the envelope, writes the MIME headers and first part, writes and
 * closes ReturnData, copies it into the still-open MIME file, and then closes that file. The
 * planilla argument chooses between an IRS940PR block and an IRS941PR block, and the 941PR choice
 * can add a daily-liability schedule taken from data2. Each file name is then passed to an
 * automlib.lasador_de_programas object and Launch is called on each, with the MIME file last; that
 * final bool is the return value, while any exception yields false after its message goes to
 * c.trampa.
 */
using System;
using System.Windows.Forms;
using System.IO;
using System.Xml;
using automlib;

namespace Garmebex
{
    /// <summary>
    /// Keeps nothing between calls to Guarda_94xlm: everything that method writes comes from its
    /// arguments and from literals, and the two properties only hold what a caller assigns.
    /// </summary>
    public class ClassXLmdomi
    {
        /// <summary>
        /// Backing field for TipoPlanilla, starting at 0; the form choice inside Guarda_94xlm comes
        /// from its own planilla argument, not from here.
        /// </summary>
        private int tipoplanilla;
        /// <summary>
        /// Backing field for Servidor; the empty-string initializer makes an unset Servidor read as
        /// "" rather than null.
        /// </summary>
        private string servidor = "";
        Classfechas1 fc = new Classfechas1();
        /// <summary>
        /// Receives the exception message when Guarda_94xlm fails.
        /// </summary>
        Cautom c = new Cautom();
        /// <summary>
        /// Empty constructor; the field initializers still run for each instance, so every object
        /// gets its own fc and c.
        /// </summary>
        public ClassXLmdomi()
        { 
        }
        /// <summary>
        /// Plain get/set pair with no range check, so any int, negative values included, is stored
        /// as given.
        /// </summary>
        public int TipoPlanilla
        {
            get { return tipoplanilla; }
            set { tipoplanilla = value; }
        }
        /// <summary>
        /// Plain get/set pair; assigning null replaces the "" default with null, because the setter
        /// does no check.
        /// </summary>
        public string Servidor
        {
            get { return servidor; }
            set { servidor = value; }
        }
        /// <summary>
        /// achivoaguardar names the envelope file and is also the base for the other two file
        /// names. data holds form values at fixed indexes. CompanyData holds the business identity
        /// at indexes 1, 3, 4, 12, 35 and 37. planilla picks the form, and data2 holds schedule
        /// values at indexes 1 through 97.
        /// </summary>
        public bool Guarda_94xlm(string achivoaguardar, String[] data, String[] CompanyData, int planilla, String[] data2)
        {
            // devuelve is set on both paths: from the MIME file's Launch call at the end of the
            // try block, or to false in the catch.
            bool devuelve;
            try
            {
                
                // Both XML writers share these settings: tab indentation, "\n" line ends and one
                // attribute per line keep the files on disk readable, and Fragment conformance
                // stops the writer from emitting an XML declaration.
                XmlWriterSettings wSettings = new XmlWriterSettings();
                wSettings.Indent = true;
                wSettings.IndentChars = ("\t");
                wSettings.ConformanceLevel = ConformanceLevel.Fragment;
                wSettings.NewLineChars = "\n";
                wSettings.NewLineOnAttributes = true;
                // Creates or overwrites the file at achivoaguardar; the writer keeps it open until
                // the Close call further down.
                XmlWriter escritor = XmlWriter.Create(achivoaguardar, wSettings);
                // These two identifiers tie the parts of the package together. transmitionid is
                // written as TransmissionId, as the manifest's originId and as OriginId.
                // contentlocation must match the ItemReference in the envelope, the second MIME
                // part's Content-Location header, and the ContentLocation element of the return
                // data. If one copy changes, change them all.
                String transmitionid = "12458ghjk";
                String contentlocation = "locasionnn12458ghjk";
                // Root element; passing the namespace here binds the "SOAP" prefix, and the
                // xmlns:xsi and xmlns:efile attributes below declare the other two prefixes that
                // later calls use with a null namespace.
                escritor.WriteStartElement("SOAP", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/");
                escritor.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                escritor.WriteAttributeString("xmlns", "efile", null, "http://www.irs.gov/efile");
                // The xsi prefix resolves through the xmlns:xsi declaration just above, so that
                // declaration has to stay ahead of this attribute on the same element.
                escritor.WriteAttributeString("xsi", "schemaLocation", null, "http://schemas.xmlsoap.org/soap/envelope/../message/SOAP.xsd http://www.irs.gov/efile ../message/efileMessage.xsd");
                // Header contains only TransmissionHeader; no default namespace is in scope for
                // its unprefixed children, so they end up in no namespace, unlike their
                // efile-prefixed parent.
                escritor.WriteStartElement("SOAP", "Header", null);
                escritor.WriteStartElement("efile", "TransmissionHeader", null);
                escritor.WriteElementString("TransmissionId", transmitionid);
                // The timestamp is a literal, not the current time; the same literal is reused for
                // the origin timestamp and for the electronic postmark in the return header.
                escritor.WriteElementString("Timestamp", "2001-12-17T09:30:47Z");
                escritor.WriteStartElement("Transmitter");
                // ETIN and ProcessType are literals, as are the EFIN, Type and ISPNumber values in
                // the origin header below.
                escritor.WriteElementString("ETIN", "0009");
                escritor.WriteEndElement();
                escritor.WriteElementString("ProcessType", "T");
                escritor.WriteStartElement("TransmissionManifest");
                // originHeaderCount is a literal "1" that agrees with the single
                // OriginHeaderReference written next; adding references means changing this count
                // as well.
                escritor.WriteAttributeString("originHeaderCount", "1");
                escritor.WriteStartElement("OriginHeaderReference");
                escritor.WriteAttributeString("originId", transmitionid);
                // The four closes run innermost first: OriginHeaderReference,
                // TransmissionManifest, TransmissionHeader, then SOAP:Header. As a result, the
                // Body opened next is a sibling of the Header under the envelope.
                escritor.WriteEndElement();
                escritor.WriteEndElement();
                escritor.WriteEndElement();
                escritor.WriteEndElement();
                escritor.WriteStartElement("SOAP", "Body", null);
                // Body holds efile:OriginHeader, whose ReturnOriginHeader carries the origin id,
                // timestamp, manifest, originator and ISP number, in that order.
                escritor.WriteStartElement("efile", "OriginHeader", null);
                escritor.WriteStartElement("ReturnOriginHeader");
                escritor.WriteElementString("OriginId", transmitionid);
                escritor.WriteElementString("Timestamp", "2001-12-17T09:30:47Z");
                escritor.WriteStartElement("OriginManifest");
                // itemCount "1" agrees with the single ItemReference written below, whose
                // contentLocation names the return data part of the MIME file.
                escritor.WriteAttributeString("itemCount", "1");
                //aqui el name item
                escritor.WriteStartElement("ItemReference");
                escritor.WriteAttributeString("contentLocation", contentlocation);
                // Closes ItemReference and then OriginManifest, so Originator follows the manifest
                // inside ReturnOriginHeader.
                escritor.WriteEndElement();
                escritor.WriteEndElement();
                escritor.WriteStartElement("Originator");
                escritor.WriteElementString("EFIN", "1252e");
                escritor.WriteElementString("Type", "ERO");
                escritor.WriteEndElement();
                escritor.WriteElementString("ISPNumber", "1252e");
                // Closes ReturnOriginHeader, efile:OriginHeader, SOAP:Body and finally
                // SOAP:Envelope; after these four calls no element is open and the document is
                // complete.
                escritor.WriteEndElement();
                escritor.WriteEndElement();
                escritor.WriteEndElement();
                escritor.WriteEndElement();
                // The writer must be closed before the load below, because until then output may
                // still be buffered and the writer holds the file open.
                escritor.Flush();
                escritor.Close();
                // Reads the envelope back so its markup can be copied as one string. XmlDocument
                // does not preserve whitespace by default, so the writer's tabs and line breaks
                // are dropped and the MIME part gets the markup without indentation.
                XmlDocument documento = new XmlDocument();
                documento.Load(achivoaguardar);

                // Creates or overwrites the MIME file. Its name is the whole path with "3" in
                // front and ".TXT" behind, so "sobre.xml" becomes "3sobre.xml.TXT", while
                // "out\sobre.xml" becomes "3out\sobre.xml.TXT", which points into a different
                // folder. A StreamWriter built from a path writes UTF-8 with no byte order mark,
                // which agrees with the charset given in the part headers.
                StreamWriter mime = new StreamWriter("3" + achivoaguardar + ".TXT");
                mime.WriteLine("MIME-Version: 1.0");
                // The boundary parameter names the delimiter. Each part starts with a line
                // "--MIME94xBoundary", and the body ends with that line plus a trailing "--", so
                // every use has to change together with this header.
                mime.WriteLine("Content-Type: Multipart/Related; boundary=MIME94xBoundary; type=text/xml;");
                // The routing code and description are literals and are written the same way
                // whatever planilla is.
                mime.WriteLine("X-eFileRoutingCode: 94x");
                mime.WriteLine("Content-Description: Tax return");
                // The empty line ends the top-level headers; without it, the first delimiter would
                // be read as one more header line.
                mime.WriteLine();


                // Opens the first part, which carries the envelope; its headers follow, and an
                // empty line separates them from the content.
                mime.WriteLine("--MIME94xBoundary");
                mime.WriteLine("Content-Type: text/xml; charset=UTF-8");
                mime.WriteLine("Content-Transfer-Encoding: 8bit");
                // This Content-Location names the envelope part. The return data part further down
                // uses contentlocation instead, which is the value the envelope's ItemReference
                // points to.
                mime.WriteLine("Content-Location: Envelope94x");
                mime.WriteLine();
                
                // Write is used instead of WriteLine, so the WriteLine below supplies the line
                // break that puts the next delimiter at the start of its own line, as a MIME
                // delimiter requires.
                mime.Write(documento.InnerXml);
                

                mime.WriteLine();
                //AKI VA EL INICIO OTRA VES
                mime.WriteLine("--MIME94xBoundary");
                // Headers for the second part. Its content is not written here: it is copied in
                // only after the ReturnData file has been built and closed, so the MIME writer
                // stays open through that whole section.
                mime.WriteLine("Content-Type: text/xml; charset=UTF-8");
                mime.WriteLine("Content-Transfer-Encoding: 8bit");
                mime.WriteLine("Content-Location: " + contentlocation);
                mime.WriteLine();
                // Reuses the variable and the same settings for a second file named "1" +
                // achivoaguardar, such as "1sobre.xml" or, with a folder, "1out\sobre.xml". The
                // first writer is already closed at this point.
                escritor = XmlWriter.Create("1" + achivoaguardar, wSettings);

                // ReturnData is written in the efile namespace with no prefix, which makes that
                // namespace the default. Every unprefixed element written under it, down to the
                // schedule, therefore also falls in the efile namespace.
                escritor.WriteStartElement("ReturnData", "http://www.irs.gov/efile");
                escritor.WriteAttributeString("documentCount", "1");
                // Apart from ReturnType, this schemaLocation is the only part written before the
                // form block that depends on planilla. For any planilla other than 1 or 2, no
                // schemaLocation is written, but the rest of ReturnData still is.
                if (planilla == 1)
                {
                    escritor.WriteAttributeString("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", "http://www.irs.gov/efile ReturnData940PR.xsd");
                }
                if (planilla == 2)
                {
                    escritor.WriteAttributeString("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", "http://www.irs.gov/efile ReturnData941PR.xsd");
                }
                // Declares xsi on the root using the same namespace the schemaLocation attribute
                // above was written with, so the prefix keeps a single meaning.
                escritor.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                escritor.WriteElementString("ContentLocation", contentlocation);
                // ReturnHeader94x is written the same way for both forms and is closed after
                // ThirdPartyAuthorization; apart from ReturnType and the Business block, every
                // value in it is a literal.
                escritor.WriteStartElement("ReturnHeader94x");
                escritor.WriteAttributeString("documentId", "nombredocum");
                escritor.WriteElementString("ElectronicPostmark", "2001-12-17T09:30:47Z");
                escritor.WriteElementString("TaxPeriodEndDate", "1967-08-13");
                escritor.WriteElementString("DisasterRelief", "!");
                escritor.WriteElementString("ISPNumber", "000000");
                escritor.WriteStartElement("PreparerFirm");
                // An empty string still produces an EIN element, just with no text in it.
                escritor.WriteElementString("EIN", "");
                escritor.WriteElementString("BusinessName1", " kjhkj");
                escritor.WriteElementString("BusinessName2", "#");
                escritor.WriteElementString("Address1", "xxxx");
                escritor.WriteElementString("Address2", "xxxx");
                escritor.WriteElementString("City", "xxxx");
                escritor.WriteElementString("State", "xxxx");
                escritor.WriteElementString("ZIPCode", "xxxx");
                escritor.WriteEndElement();
                escritor.WriteElementString("SoftwareId", "00000000");

                // Any planilla other than 1 gives "941PR" here, so planilla 0 or 3 is labelled
                // 941PR even though neither form block below is written for it.
                escritor.WriteElementString("ReturnType", planilla == 1 ? "940PR" : "941PR");



                // Business is the only part of the header taken from input. A CompanyData array
                // with fewer than 38 entries throws here, and the catch turns that into false.
                escritor.WriteStartElement("Business");
                escritor.WriteElementString("EIN", CompanyData[12]);
                escritor.WriteElementString("BusinessName1", CompanyData[37]);
                escritor.WriteElementString("BusinessName2", "#");
                escritor.WriteElementString("InCareOfNameLine", "Linetyty");
                // USAddress nests inside Business; the first close below ends USAddress and the
                // second ends Business.
                escritor.WriteStartElement("USAddress");
                escritor.WriteElementString("AddressLine", CompanyData[1]);
                escritor.WriteElementString("City", CompanyData[35]);
                escritor.WriteElementString("State", CompanyData[3]);
                escritor.WriteElementString("ZIPCode", CompanyData[4]);
                escritor.WriteEndElement();
                escritor.WriteEndElement();
                // Preparer, ReturnSigner and ThirdPartyAuthorization are written from literals and
                // closed one after another, as siblings inside the header.
                escritor.WriteStartElement("Preparer");
                escritor.WriteElementString("Name", "xxxx");
                escritor.WriteElementString("SSN", "xxxx");
                escritor.WriteElementString("Phone", "xxxx");
                escritor.WriteElementString("EmailAddress", "xxxx");
                escritor.WriteElementString("SelfEmployed", "X");
                escritor.WriteEndElement();
                escritor.WriteStartElement("ReturnSigner");
                escritor.WriteElementString("Name", "xxxx");
                escritor.WriteElementString("Title", "xxxx");
                escritor.WriteElementString("Phone", "xxxx");
                escritor.WriteElementString("EmailAddress", "xxxx");
                escritor.WriteElementString("Signature", "xxxx");
                escritor.WriteElementString("DateSigned", "1967-08-13");
                escritor.WriteEndElement();
                escritor.WriteStartElement("ThirdPartyAuthorization");
                escritor.WriteElementString("AuthorizeThirdParty", "X");
                escritor.WriteElementString("DesigneeName", "xxxx");
                escritor.WriteElementString("DesigneePhone", "xxxx");
                escritor.WriteElementString("DPIN", "xxxx");
                escritor.WriteEndElement();
                // Closes ReturnHeader94x, so the form block that follows becomes its sibling under
                // ReturnData.
                escritor.WriteEndElement();
                // In the 940PR block, flags in data are compared with the exact string "1", so
                // "0", "", null or "X" all leave the flag element out; amounts are copied as text
                // with no parsing or formatting. Flags up to data[39] are read, so data needs at
                // least 40 entries here.
                if (planilla == 1)
                {
                    escritor.WriteStartElement("IRS940PR");
                    escritor.WriteAttributeString("documentId", "-");
                    string tax_year = data[1];
                    if (data[36] == "1")
                    {
                        escritor.WriteElementString("AmendedReturn", "X");
                    }
                    if (data[37] == "1")
                    {
                        escritor.WriteElementString("SuccessorEmployer", "X");
                    }
                    if (data[38] == "1")
                    {
                        escritor.WriteElementString("NoPayments", "X");
                    }
                    if (data[39] == "1")
                    {
                        escritor.WriteElementString("FinalReturn", "X");
                    }
                    // Exactly one of SingleStateCode and MultiStateContribution is written, chosen
                    // by data[27]. The state code is data[1] and data[2] joined with no separator,
                    // and a null part adds nothing to it.
                    if (data[27] != "1")
                    {
                        escritor.WriteElementString("SingleStateCode", data[1] + data[2]);
                    }
                    if (data[27] == "1")
                    {
                        escritor.WriteElementString("MultiStateContribution", "X");
                    }
                    if (data[28] == "1")
                    {
                        escritor.WriteElementString("CreditReduction", "X");
                    }
                    // ExemptWages holds the amount and an ExemptionCategory. The category element
                    // is written even when none of data[30] to data[34] is "1", and in that case
                    // it is empty.
                    escritor.WriteElementString("TotalWages", data[3]);
                    escritor.WriteStartElement("ExemptWages");
                    escritor.WriteElementString("ExemptWagesAmt", data[4]);
                    escritor.WriteStartElement("ExemptionCategory");
                    if (data[30] == "1")
                    {
                        escritor.WriteElementString("FringeBenefits", "X");
                    }
                    if (data[31] == "1")
                    {
                        escritor.WriteElementString("GroupTermLifeIns", "X");
                    }
                    if (data[32] == "1")
                    {
                        escritor.WriteElementString("RetirementPension", "X");
                    }
                    if (data[33] == "1")
                    {
                        escritor.WriteElementString("DependentCare", "X");
                    }
                    if (data[34] == "1")
                    {
                        escritor.WriteElementString("OtherExemption", "X");
                    }
                    // The first close ends ExemptionCategory and the second ends ExemptWages, so
                    // the amounts that follow sit directly under IRS940PR.
                    escritor.WriteEndElement();
                    escritor.WriteEndElement();
                    escritor.WriteElementString("WagesOverLimitAmt", data[5]);
                    escritor.WriteElementString("TotalExemptWagesAmt", data[6]);
                    escritor.WriteElementString("TotalTaxableWagesAmt", data[7]);
                    escritor.WriteElementString("FUTATaxBeforeAdjustmentsAmt", data[8]);
                    escritor.WriteElementString("MaximumCreditAmt", data[9]);
                    escritor.WriteElementString("FUTATaxAfterAdjustments", data[10]);
                    escritor.WriteElementString("TotalTaxDepositedAmt", data[11]);
                    //aqui ba balance
                    escritor.WriteElementString("BalanceDue", data[12]);
                    // After BalanceDue from data[12], the quarter amounts come from data[16]
                    // through data[19] and the year total from data[20].
                    escritor.WriteElementString("Quarter1LiabilityAmt", data[16]);
                    escritor.WriteElementString("Quarter2LiabilityAmt", data[17]);
                    escritor.WriteElementString("Quarter3LiabilityAmt", data[18]);
                    escritor.WriteElementString("Quarter4LiabilityAmt", data[19]);
                    escritor.WriteElementString("TotalYearLiabilityAmt", data[20]);
                    // Closes IRS940PR, leaving ReturnData as the only open element.
                    escritor.WriteEndElement();
                }
                // The 941PR block reads flags up to data[45], so data needs at least 46 entries
                // here; as in the 940PR block, only the exact string "1" counts as set.
                if (planilla == 2)
                {
                    escritor.WriteStartElement("IRS941PR");
                    escritor.WriteAttributeString("documentId", "name3");
                    // DepositStateCode is a literal and is not taken from data.
                    escritor.WriteElementString("DepositStateCode", "PR");
                    if (data[44] == "1")
                    {
                        escritor.WriteElementString("FinalReturn", "X");
                    }
                     // DateFinalWagesPaid is written on every 941PR, not only when FinalReturn is
                     // set. It joins data[34], data[33] and data[32] with hyphens in that order,
                     // so three empty entries give "--".
                     escritor.WriteElementString("DateFinalWagesPaid", data[34] + "-" + data[33] + "-" + data[32]);
                    if (data[45] == "1")
                    {
                        escritor.WriteElementString("SeasonalEmployer", "X");
                    }
                    // Elements come out in the order shown, which is not index order:
                    // SickPayAdjustment reads data[14] before FractionsOfCentsAdjustment reads
                    // data[13], and the adjusted totals continue from data[16].
                    escritor.WriteElementString("NumberOfEmployees",data[1]);
                    escritor.WriteElementString("TaxableSocialSecurityWages", data[5]);
                    escritor.WriteElementString("TaxOnSocialSecurityWages", data[6]);
                    escritor.WriteElementString("TaxableSocialSecurityTips", data[7]);
                    escritor.WriteElementString("TaxOnSocialSecurityTips", data[8]);
                    escritor.WriteElementString("TaxableMedicareWagesTips", data[9]);
                    escritor.WriteElementString("TaxOnMedicareWagesTips", data[10]);
                    escritor.WriteElementString("TotalSocialSecurityMedTaxes", data[11]);
                    escritor.WriteElementString("SickPayAdjustment", data[14]);
                    escritor.WriteElementString("FractionsOfCentsAdjustment", data[13]);
                    escritor.WriteElementString("TotalAdjustmentSSMedicareTaxes", data[16]);
                    escritor.WriteElementString("AdjustedTotalSSMedicareTaxes", data[17]);
                    escritor.WriteElementString("TotalDepositsOverpaymentForQtr", data[18]);
                   
                   

                    // CobraAssistance appears only when data[19] is not the empty string. A null
                    // data[19] is also unequal to "" and so produces the block too, with premium
                    // and recipient values from data[19] and data[20].
                    if (data[19] != "")
                    {
                        escritor.WriteStartElement("CobraAssistance");
                        escritor.WriteElementString("CobraPremiumPayments", data[19]);
                        escritor.WriteElementString("NumberOfRecipients", data[20]);
                        escritor.WriteEndElement();
                    }
                    // PaymentCreditTotal comes from data[21] and BalanceDue from data[24].
                    escritor.WriteElementString("PaymentCreditTotal", data[21]);
                    escritor.WriteElementString("BalanceDue", data[24]);

                    // When data[42] is "1", the semiweekly flag is written together with the three
                    // month amounts and the total from data[28] to data[31]; otherwise none of
                    // those five elements appears.
                    if (data[42] == "1")
                    {
                        escritor.WriteElementString("SemiweeklyScheduleDepositor", "X");
                        escritor.WriteElementString("Month1Liability", data[28]);
                        escritor.WriteElementString("Month2Liability", data[29]);
                        escritor.WriteElementString("Month3Liability", data[30]);
                        escritor.WriteElementString("TotalQuarterLiability", data[31]);
                    }
                    
                    // Closes IRS941PR; the schedule below is written as its sibling under
                    // ReturnData, not inside it.
                    escritor.WriteEndElement();
                    // data2 is read only here, so it has no effect for planilla 1, and a null
                    // data2 simply leaves the schedule out.
                    if (data2 != null)
                    {
                        
                        // data2 layout: day d of month 1 is data2[d], of month 2 is data2[31 + d]
                        // and of month 3 is data2[62 + d], so day 15 of month 2 reads data2[46]
                        // and day 31 of month 3 reads data2[93]. The month totals are data2[95],
                        // data2[96] and data2[97], and the quarter total is data2[94], so data2
                        // needs at least 98 entries; data2[0] is not read.
                        escritor.WriteStartElement("IRS941PRScheduleB");
                        escritor.WriteAttributeString("documentId", "name4");
                        // Each month always gets 31 LiabilityAmount elements with liabilityDay
                        // "01" to "31", whatever the month's real length; WriteValue writes each
                        // string as escaped text content.
                        escritor.WriteStartElement("Month1Liabilities");
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "01");
                        escritor.WriteValue(data2[1]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "02");
                        escritor.WriteValue(data2[2]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "03");
                        escritor.WriteValue(data2[3]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "04");
                        escritor.WriteValue(data2[4]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "05");
                        escritor.WriteValue(data2[5]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "06");
                        escritor.WriteValue(data2[6]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "07");
                        escritor.WriteValue(data2[7]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "08");
                        escritor.WriteValue(data2[8]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "09");
                        escritor.WriteValue(data2[9]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "10");
                        escritor.WriteValue(data2[10]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "11");
                        escritor.WriteValue(data2[11]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "12");
                        escritor.WriteValue(data2[12]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "13");
                        escritor.WriteValue(data2[13]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "14");
                        escritor.WriteValue(data2[14]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "15");
                        escritor.WriteValue(data2[15]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "16");
                        escritor.WriteValue(data2[16]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "17");
                        escritor.WriteValue(data2[17]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "18");
                        escritor.WriteValue(data2[18]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "19");
                        escritor.WriteValue(data2[19]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "20");
                        escritor.WriteValue(data2[20]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "21");
                        escritor.WriteValue(data2[21]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "22");
                        escritor.WriteValue(data2[22]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "23");
                        escritor.WriteValue(data2[23]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "24");
                        escritor.WriteValue(data2[24]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "25");
                        escritor.WriteValue(data2[25]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "26");
                        escritor.WriteValue(data2[26]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "27");
                        escritor.WriteValue(data2[27]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "28");
                        escritor.WriteValue(data2[28]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "29");
                        escritor.WriteValue(data2[29]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "30");
                        escritor.WriteValue(data2[30]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "31");
                        escritor.WriteValue(data2[31]);
                        escritor.WriteEndElement();
                        // Closes Month1Liabilities; the month total is written after the list as
                        // its sibling, not inside it.
                        escritor.WriteEndElement();
                        escritor.WriteElementString("TotalMonth1Liability", data2[95]);

                        //aqui segundo mes
                        escritor.WriteStartElement("Month2Liabilities");
                        // Month 2 starts at data2[32], right after month 1's last day in
                        // data2[31].
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "01");
                        escritor.WriteValue(data2[32]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "02");
                        escritor.WriteValue(data2[33]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "03");
                        escritor.WriteValue(data2[34]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "04");
                        escritor.WriteValue(data2[35]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "05");
                        escritor.WriteValue(data2[36]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "06");
                        escritor.WriteValue(data2[37]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "07");
                        escritor.WriteValue(data2[38]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "08");
                        escritor.WriteValue(data2[39]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "09");
                        escritor.WriteValue(data2[40]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "10");
                        escritor.WriteValue(data2[41]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "11");
                        escritor.WriteValue(data2[42]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "12");
                        escritor.WriteValue(data2[43]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "13");
                        escritor.WriteValue(data2[44]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "14");
                        escritor.WriteValue(data2[45]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "15");
                        escritor.WriteValue(data2[46]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "16");
                        escritor.WriteValue(data2[47]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "17");
                        escritor.WriteValue(data2[48]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "18");
                        escritor.WriteValue(data2[49]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "19");
                        escritor.WriteValue(data2[50]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "20");
                        escritor.WriteValue(data2[51]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "21");
                        escritor.WriteValue(data2[52]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "22");
                        escritor.WriteValue(data2[53]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "23");
                        escritor.WriteValue(data2[54]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "24");
                        escritor.WriteValue(data2[55]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "25");
                        escritor.WriteValue(data2[56]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "26");
                        escritor.WriteValue(data2[57]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "27");
                        escritor.WriteValue(data2[58]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "28");
                        escritor.WriteValue(data2[59]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "29");
                        escritor.WriteValue(data2[60]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "30");
                        escritor.WriteValue(data2[61]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "31");
                        escritor.WriteValue(data2[62]);
                        escritor.WriteEndElement();
                        escritor.WriteEndElement();
                        escritor.WriteElementString("TotalMonth2Liability", data2[96]);

                        //aqui el mes3
                        escritor.WriteStartElement("Month3Liabilities");
                        // Month 3 starts at data2[63], right after month 2's last day in
                        // data2[62].
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "01");
                        escritor.WriteValue(data2[63]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "02");
                        escritor.WriteValue(data2[64]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "03");
                        escritor.WriteValue(data2[65]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "04");
                        escritor.WriteValue(data2[66]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "05");
                        escritor.WriteValue(data2[67]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "06");
                        escritor.WriteValue(data2[68]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "07");
                        escritor.WriteValue(data2[69]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "08");
                        escritor.WriteValue(data2[70]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "09");
                        escritor.WriteValue(data2[71]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "10");
                        escritor.WriteValue(data2[72]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "11");
                        escritor.WriteValue(data2[73]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "12");
                        escritor.WriteValue(data2[74]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "13");
                        escritor.WriteValue(data2[75]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "14");
                        escritor.WriteValue(data2[76]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "15");
                        escritor.WriteValue(data2[77]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "16");
                        escritor.WriteValue(data2[78]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "17");
                        escritor.WriteValue(data2[79]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "18");
                        escritor.WriteValue(data2[80]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "19");
                        escritor.WriteValue(data2[81]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "20");
                        escritor.WriteValue(data2[82]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "21");
                        escritor.WriteValue(data2[83]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "22");
                        escritor.WriteValue(data2[84]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "23");
                        escritor.WriteValue(data2[85]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "24");
                        escritor.WriteValue(data2[86]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "25");
                        escritor.WriteValue(data2[87]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "26");
                        escritor.WriteValue(data2[88]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "27");
                        escritor.WriteValue(data2[89]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "28");
                        escritor.WriteValue(data2[90]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "29");
                        escritor.WriteValue(data2[91]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "30");
                        escritor.WriteValue(data2[92]);
                        escritor.WriteEndElement();
                        escritor.WriteStartElement("LiabilityAmount");
                        escritor.WriteAttributeString("liabilityDay", "31");
                        escritor.WriteValue(data2[93]);
                        escritor.WriteEndElement();
                        // Closes Month3Liabilities. Its total follows, and the quarter total comes
                        // last even though its index, 94, is lower than those of the month totals.
                        escritor.WriteEndElement();
                        escritor.WriteElementString("TotalMonth3Liability", data2[97]);

                        escritor.WriteElementString("TotalQuarterLiability", data2[94]);
                        // Closes IRS941PRScheduleB.
                        escritor.WriteEndElement();
                    }
                }
                // Closes ReturnData, which is the only element still open whichever form branch
                // ran.
                escritor.WriteEndElement();
                escritor.Flush();
                // As with the envelope, the writer is closed before its file is loaded back.
                escritor.Close();
                // Loading again into documento replaces the envelope that it held before. The envelope
                // was already written out, so nothing is lost.
                documento.Load("1" + achivoaguardar);
                // The loaded document's OuterXml gives the return data markup, again without the
                // writer's indentation, and this becomes the content of the second MIME part.
                mime.Write(documento.OuterXml);
                // The line break puts the closing delimiter at the start of its own line.
                mime.WriteLine();
                // The closing delimiter, with "--" after the boundary name, ends the multipart
                // body.
                mime.WriteLine("--MIME94xBoundary--");
                mime.Flush();
                // The MIME writer is flushed and closed here, before any lasador_de_programas
                // object is created for its file.
                mime.Close();


                // One automlib.lasador_de_programas object is created per file. Launch is called
                // on the envelope and return data objects first, and their results are not kept;
                // the MIME object is called last, so its result alone becomes the return value.
                automlib.lasador_de_programas visorMime = new automlib.lasador_de_programas("3" + achivoaguardar + ".TXT");
                automlib.lasador_de_programas visorSobre = new automlib.lasador_de_programas(achivoaguardar);
                visorSobre.Launch();
                automlib.lasador_de_programas visorDatos = new automlib.lasador_de_programas("1" + achivoaguardar);
                visorDatos.Launch();
                devuelve = visorMime.Launch();

            }
            catch (Exception wat)
            {
                // Any exception in the try block ends up here, whether from an index past the end
                // of data, CompanyData or data2, a null array, or a file error. Its message is
                // passed to c.trampa and the method returns false, and files created before the
                // failure stay on disk.
                c.trampa(wat.Message);
                devuelve = false;

            }
            return devuelve;
        }

      
       
    }
}
