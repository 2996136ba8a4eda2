using System;
using System.Windows.Forms;
using System.IO;
using System.Xml;
using automlib;

namespace Garmebex
{
    /// <summary>
    /// Writes one electronic filing package for the employer return chosen by the planilla
    /// argument. The package has three files: the SOAP envelope at the given path, the return data
    /// at the same path prefixed with "1", and a MIME text file prefixed with "3" and suffixed with
    /// ".TXT" that holds both. The TipoPlanilla and Servidor properties and the fc field are not
    /// read by Guarda_94xlm; the form type comes only from its planilla argument.
    /// </summary>
    public class ClassXLmdomi
    {
        private int tipoplanilla;
        private string servidor = "";
        Classfechas1 fc = new Classfechas1();
        Cautom c = new Cautom();
        public ClassXLmdomi()
        { 
        }
        public int TipoPlanilla
        {
            get { return tipoplanilla; }
            set { tipoplanilla = value; }
        }
        public string Servidor
        {
            get { return servidor; }
            set { servidor = value; }
        }
        /// <summary>
        /// Returns true only when every file was written and the launch of the MIME text file
        /// reported success. Any exception is passed to c.trampa as its message and turns into
        /// false. planilla 1 adds the annual section and 2 adds the quarterly section; any other
        /// value still writes the headers, but with no schemaLocation and no form section. data is
        /// read by fixed index, so it must be long enough for every index the chosen branch
        /// touches: 39 for planilla 1 and 45 for planilla 2. CompanyData must reach index 37.
        /// </summary>
        public bool Guarda_94xlm(string achivoaguardar, String[] data, String[] CompanyData, int planilla, String[] data2)
        {
            bool devuelve;
            try
            {
                
                XmlWriterSettings wSettings = new XmlWriterSettings();
                wSettings.Indent = true;
                wSettings.IndentChars = ("\t");
                // Fragment conformance keeps the writer from enforcing document-level rules. The
                // same settings object is reused later for the return data writer, so both files
                // get tab indentation, "\n" line ends and one attribute per line.
                wSettings.ConformanceLevel = ConformanceLevel.Fragment;
                wSettings.NewLineChars = "\n";
                wSettings.NewLineOnAttributes = true;
                XmlWriter toback = XmlWriter.Create(achivoaguardar, wSettings);
                // These two identifiers tie the parts of the package together. transmitionid is
                // written as TransmissionId, as the manifest's originId and as OriginId.
                // contentlocalition must match the ItemReference in the envelope, the second MIME
                // part's Content-Location header, and the ContentLocation element of the return
                // data. If one copy changes, change them all.
                String transmitionid = "12458ghjk";
                String contentlocalition = "locasionnn12458ghjk";
                toback.WriteStartElement("SOAP", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/");
                toback.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                toback.WriteAttributeString("xmlns", "efile", null, "http://www.irs.gov/efile");
                toback.WriteAttributeString("xsi", "schemaLocation", null, "http://schemas.xmlsoap.org/soap/envelope/../message/SOAP.xsd http://www.irs.gov/efile ../message/efileMessage.xsd");
                toback.WriteStartElement("SOAP", "Header", null);
                toback.WriteStartElement("efile", "TransmissionHeader", null);
                toback.WriteElementString("TransmissionId", transmitionid);
                toback.WriteElementString("Timestamp", "2001-12-17T09:30:47Z");
                toback.WriteStartElement("Transmitter");
                toback.WriteElementString("ETIN", "0009");
                toback.WriteEndElement();
                toback.WriteElementString("ProcessType", "T");
                toback.WriteStartElement("TransmissionManifest");
                // originHeaderCount has to stay equal to the number of OriginHeaderReference
                // elements written below it; there is exactly one.
                toback.WriteAttributeString("originHeaderCount", "1");
                toback.WriteStartElement("OriginHeaderReference");
                toback.WriteAttributeString("originId", transmitionid);
                toback.WriteEndElement();
                toback.WriteEndElement();
                toback.WriteEndElement();
                toback.WriteEndElement();
                toback.WriteStartElement("SOAP", "Body", null);
                toback.WriteStartElement("efile", "OriginHeader", null);
                toback.WriteStartElement("ReturnOriginHeader");
                toback.WriteElementString("OriginId", transmitionid);
                toback.WriteElementString("Timestamp", "2001-12-17T09:30:47Z");
                toback.WriteStartElement("OriginManifest");
                // itemCount has to match the number of ItemReference entries inside
                // OriginManifest; there is one.
                toback.WriteAttributeString("itemCount", "1");
                //aqui el name item
                toback.WriteStartElement("ItemReference");
                toback.WriteAttributeString("contentLocation", contentlocalition);
                toback.WriteEndElement();
                toback.WriteEndElement();
                toback.WriteStartElement("Originator");
                toback.WriteElementString("EFIN", "1252e");
                toback.WriteElementString("Type", "ERO");
                toback.WriteEndElement();
                toback.WriteElementString("ISPNumber", "1252e");
                toback.WriteEndElement();
                toback.WriteEndElement();
                toback.WriteEndElement();
                toback.WriteEndElement();
                // The writer must be flushed and closed before the file is loaded back. Otherwise
                // the XML may still sit in the writer's buffer, and the Load would fail or see a
                // truncated document.
                toback.Flush();
                toback.Close();
                // The envelope is reloaded into an XmlDocument instead of copying the file text.
                // With the default PreserveWhitespace of false, the indentation whitespace is
                // dropped, so the markup written into the MIME part is compact.
                XmlDocument rs = new XmlDocument();
                rs.Load(achivoaguardar);

                // The MIME file stays open while the return data file is built, so its second part
                // is completed only after that file is closed and reloaded.
                StreamWriter toaque = new StreamWriter("3" + achivoaguardar + ".TXT");
                toaque.WriteLine("MIME-Version: 1.0");
                // The boundary named here must match every "--MIME94xBoundary" line below, and the
                // last one must carry the trailing "--" that closes the multipart body.
                toaque.WriteLine("Content-Type: Multipart/Related; boundary=MIME94xBoundary; type=text/xml;");
                toaque.WriteLine("X-eFileRoutingCode: 94x");
                toaque.WriteLine("Content-Description: Tax return");
                toaque.WriteLine();


                toaque.WriteLine("--MIME94xBoundary");
                toaque.WriteLine("Content-Type: text/xml; charset=UTF-8");
                toaque.WriteLine("Content-Transfer-Encoding: 8bit");
                // This Content-Location names the envelope part. The return data part further down
                // uses contentlocalition instead, which is the value the envelope's ItemReference
                // points to.
                toaque.WriteLine("Content-Location: Envelope94x");
                toaque.WriteLine();
                
                toaque.Write(rs.InnerXml);
                

                // Write adds no line break after the XML, so this WriteLine keeps the next
                // boundary on a line of its own.
                toaque.WriteLine();
                //AKI VA EL INICIO OTRA VES
                toaque.WriteLine("--MIME94xBoundary");
                toaque.WriteLine("Content-Type: text/xml; charset=UTF-8");
                toaque.WriteLine("Content-Transfer-Encoding: 8bit");
                toaque.WriteLine("Content-Location: " + contentlocalition);
                toaque.WriteLine();
                // The variable is reused for a second writer on a new file. The envelope writer
                // was closed above, so only the new file is affected.
                toback = XmlWriter.Create("1" + achivoaguardar, wSettings);

                // ReturnData is placed in the efile namespace as its default namespace, so the
                // child elements written with no namespace inherit it.
                toback.WriteStartElement("ReturnData", "http://www.irs.gov/efile");
                toback.WriteAttributeString("documentCount", "1");
                // Only planilla 1 and 2 select a schema file. Any other value leaves ReturnData
                // without a schemaLocation.
                if (planilla == 1)
                {
                    toback.WriteAttributeString("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", "http://www.irs.gov/efile ReturnData940PR.xsd");
                }
                if (planilla == 2)
                {
                    toback.WriteAttributeString("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance", "http://www.irs.gov/efile ReturnData941PR.xsd");
                }
                toback.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                toback.WriteElementString("ContentLocation", contentlocalition);
                toback.WriteStartElement("ReturnHeader94x");
                toback.WriteAttributeString("documentId", "nombredocum");
                toback.WriteElementString("ElectronicPostmark", "2001-12-17T09:30:47Z");
                toback.WriteElementString("TaxPeriodEndDate", "1967-08-13");
                toback.WriteElementString("DisasterRelief", "!");
                toback.WriteElementString("ISPNumber", "000000");
                toback.WriteStartElement("PreparerFirm");
                toback.WriteElementString("EIN", "");
                toback.WriteElementString("BusinessName1", " kjhkj");
                toback.WriteElementString("BusinessName2", "#");
                toback.WriteElementString("Address1", "xxxx");
                toback.WriteElementString("Address2", "xxxx");
                toback.WriteElementString("City", "xxxx");
                toback.WriteElementString("State", "xxxx");
                toback.WriteElementString("ZIPCode", "xxxx");
                toback.WriteEndElement();
                toback.WriteElementString("SoftwareId", "00000000");

                toback.WriteElementString("ReturnType", planilla == 1 ? "940PR" : "941PR");



                toback.WriteStartElement("Business");
                // The Business block takes the EIN, name and address from fixed positions in
                // CompanyData: 12, 37, 1, 35, 3 and 4.
                toback.WriteElementString("EIN", CompanyData[12]);
                toback.WriteElementString("BusinessName1", CompanyData[37]);
                toback.WriteElementString("BusinessName2", "#");
                toback.WriteElementString("InCareOfNameLine", "Linetyty");
                toback.WriteStartElement("USAddress");
                toback.WriteElementString("AddressLine", CompanyData[1]);
                toback.WriteElementString("City", CompanyData[35]);
                toback.WriteElementString("State", CompanyData[3]);
                toback.WriteElementString("ZIPCode", CompanyData[4]);
                toback.WriteEndElement();
                toback.WriteEndElement();
                toback.WriteStartElement("Preparer");
                toback.WriteElementString("Name", "xxxx");
                toback.WriteElementString("SSN", "xxxx");
                toback.WriteElementString("Phone", "xxxx");
                toback.WriteElementString("EmailAddress", "xxxx");
                toback.WriteElementString("SelfEmployed", "X");
                toback.WriteEndElement();
                toback.WriteStartElement("ReturnSigner");
                toback.WriteElementString("Name", "xxxx");
                toback.WriteElementString("Title", "xxxx");
                toback.WriteElementString("Phone", "xxxx");
                toback.WriteElementString("EmailAddress", "xxxx");
                toback.WriteElementString("Signature", "xxxx");
                toback.WriteElementString("DateSigned", "1967-08-13");
                toback.WriteEndElement();
                toback.WriteStartElement("ThirdPartyAuthorization");
                toback.WriteElementString("AuthorizeThirdParty", "X");
                toback.WriteElementString("DesigneeName", "xxxx");
                toback.WriteElementString("DesigneePhone", "xxxx");
                toback.WriteElementString("DPIN", "xxxx");
                toback.WriteEndElement();
                // This closes ReturnHeader94x. The form sections that follow are siblings of the
                // header under ReturnData.
                toback.WriteEndElement();
                if (planilla == 1)
                {
                    toback.WriteStartElement("IRS940PR");
                    toback.WriteAttributeString("documentId", "-");
                    // tax_year is assigned but not used afterwards.
                    string tax_year = data[1];
                    // Every flag in this section is written only when its data entry is exactly
                    // "1". Any other value, including "" or "X", omits the element.
                    if (data[36] == "1")
                    {
                        toback.WriteElementString("AmendedReturn", "X");
                    }
                    if (data[37] == "1")
                    {
                        toback.WriteElementString("SuccessorEmployer", "X");
                    }
                    if (data[38] == "1")
                    {
                        toback.WriteElementString("NoPayments", "X");
                    }
                    if (data[39] == "1")
                    {
                        toback.WriteElementString("FinalReturn", "X");
                    }
                    // The two tests on data[27] are complementary, so exactly one of
                    // SingleStateCode or MultiStateContribution is always written. SingleStateCode
                    // is data[1] and data[2] joined with no separator.
                    if (data[27] != "1")
                    {
                        toback.WriteElementString("SingleStateCode", data[1] + data[2]);
                    }
                    if (data[27] == "1")
                    {
                        toback.WriteElementString("MultiStateContribution", "X");
                    }
                    if (data[28] == "1")
                    {
                        toback.WriteElementString("CreditReduction", "X");
                    }
                    toback.WriteElementString("TotalWages", data[3]);
                    // ExemptionCategory is always written inside ExemptWages, even when none of
                    // the flags from data[30] to data[34] is "1"; in that case it is empty.
                    toback.WriteStartElement("ExemptWages");
                    toback.WriteElementString("ExemptWagesAmt", data[4]);
                    toback.WriteStartElement("ExemptionCategory");
                    if (data[30] == "1")
                    {
                        toback.WriteElementString("FringeBenefits", "X");
                    }
                    if (data[31] == "1")
                    {
                        toback.WriteElementString("GroupTermLifeIns", "X");
                    }
                    if (data[32] == "1")
                    {
                        toback.WriteElementString("RetirementPension", "X");
                    }
                    if (data[33] == "1")
                    {
                        toback.WriteElementString("DependentCare", "X");
                    }
                    if (data[34] == "1")
                    {
                        toback.WriteElementString("OtherExemption", "X");
                    }
                    toback.WriteEndElement();
                    toback.WriteEndElement();
                    toback.WriteElementString("WagesOverLimitAmt", data[5]);
                    toback.WriteElementString("TotalExemptWagesAmt", data[6]);
                    toback.WriteElementString("TotalTaxableWagesAmt", data[7]);
                    toback.WriteElementString("FUTATaxBeforeAdjustmentsAmt", data[8]);
                    toback.WriteElementString("MaximumCreditAmt", data[9]);
                    toback.WriteElementString("FUTATaxAfterAdjustments", data[10]);
                    toback.WriteElementString("TotalTaxDepositedAmt", data[11]);
                    //aqui ba balance
                    toback.WriteElementString("BalanceDue", data[12]);
                    toback.WriteElementString("Quarter1LiabilityAmt", data[16]);
                    toback.WriteElementString("Quarter2LiabilityAmt", data[17]);
                    toback.WriteElementString("Quarter3LiabilityAmt", data[18]);
                    toback.WriteElementString("Quarter4LiabilityAmt", data[19]);
                    toback.WriteElementString("TotalYearLiabilityAmt", data[20]);
                    // This closes IRS940PR. ReturnData itself is closed after both branches.
                    toback.WriteEndElement();
                }
                if (planilla == 2)
                {
                    toback.WriteStartElement("IRS941PR");
                    toback.WriteAttributeString("documentId", "name3");
                    toback.WriteElementString("DepositStateCode", "PR");
                    if (data[44] == "1")
                    {
                        toback.WriteElementString("FinalReturn", "X");
                    }
                     // The date is built as data[34]-data[33]-data[32] with no padding added. The
                     // parts must already carry their leading zeros; for example, a month of "3"
                     // would give a one-digit month in the output. This element is written even
                     // when FinalReturn is not flagged.
                     toback.WriteElementString("DateFinalWagesPaid", data[34] + "-" + data[33] + "-" + data[32]);
                    if (data[45] == "1")
                    {
                        toback.WriteElementString("SeasonalEmployer", "X");
                    }
                    toback.WriteElementString("NumberOfEmployees",data[1]);
                    toback.WriteElementString("TaxableSocialSecurityWages", data[5]);
                    toback.WriteElementString("TaxOnSocialSecurityWages", data[6]);
                    toback.WriteElementString("TaxableSocialSecurityTips", data[7]);
                    toback.WriteElementString("TaxOnSocialSecurityTips", data[8]);
                    toback.WriteElementString("TaxableMedicareWagesTips", data[9]);
                    toback.WriteElementString("TaxOnMedicareWagesTips", data[10]);
                    toback.WriteElementString("TotalSocialSecurityMedTaxes", data[11]);
                    // The order follows the element sequence and not the index. data[14] is
                    // written before data[13], and data[12] and data[15] are not used.
                    toback.WriteElementString("SickPayAdjustment", data[14]);
                    toback.WriteElementString("FractionsOfCentsAdjustment", data[13]);
                    toback.WriteElementString("TotalAdjustmentSSMedicareTaxes", data[16]);
                    toback.WriteElementString("AdjustedTotalSSMedicareTaxes", data[17]);
                    toback.WriteElementString("TotalDepositsOverpaymentForQtr", data[18]);
                   
                   

                    // The COBRA block appears only when data[19] is not the empty string. When it
                    // is written, data[20] supplies the recipient count.
                    if (data[19] != "")
                    {
                        toback.WriteStartElement("CobraAssistance");
                        toback.WriteElementString("CobraPremiumPayments", data[19]);
                        toback.WriteElementString("NumberOfRecipients", data[20]);
                        toback.WriteEndElement();
                    }
                    toback.WriteElementString("PaymentCreditTotal", data[21]);
                    toback.WriteElementString("BalanceDue", data[24]);

                    // The three monthly liabilities and their quarter total are written only when
                    // data[42] is "1". Otherwise nothing from data[28] to data[31] is written.
                    if (data[42] == "1")
                    {
                        toback.WriteElementString("SemiweeklyScheduleDepositor", "X");
                        toback.WriteElementString("Month1Liability", data[28]);
                        toback.WriteElementString("Month2Liability", data[29]);
                        toback.WriteElementString("Month3Liability", data[30]);
                        toback.WriteElementString("TotalQuarterLiability", data[31]);
                    }
                    
                    // This closes IRS941PR. The daily schedule is written as a sibling element
                    // after it, not nested inside it.
                    toback.WriteEndElement();
                    // The daily schedule is written only for planilla 2, and only when data2 is
                    // supplied. data2 needs at least 98 entries, and index 0 is never read. The
                    // layout is as follows. Day d of month m is at index 31*(m-1)+d; for example,
                    // month 2 day 5 is 31+5 = 36. Index 94 holds the quarter total, and 95 to 97
                    // hold the totals for months 1 to 3.
                    if (data2 != null)
                    {
                        
                        toback.WriteStartElement("IRS941PRScheduleB");
                        toback.WriteAttributeString("documentId", "name4");
                        // Each month always gets all 31 day elements, whatever the calendar length
                        // of the month, so days beyond the month's end are filled from data2 as
                        // well.
                        toback.WriteStartElement("Month1Liabilities");
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "01");
                        // WriteValue with a string writes it as escaped text content, so the
                        // amount is not parsed or reformatted.
                        toback.WriteValue(data2[1]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "02");
                        toback.WriteValue(data2[2]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "03");
                        toback.WriteValue(data2[3]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "04");
                        toback.WriteValue(data2[4]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "05");
                        toback.WriteValue(data2[5]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "06");
                        toback.WriteValue(data2[6]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "07");
                        toback.WriteValue(data2[7]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "08");
                        toback.WriteValue(data2[8]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "09");
                        toback.WriteValue(data2[9]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "10");
                        toback.WriteValue(data2[10]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "11");
                        toback.WriteValue(data2[11]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "12");
                        toback.WriteValue(data2[12]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "13");
                        toback.WriteValue(data2[13]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "14");
                        toback.WriteValue(data2[14]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "15");
                        toback.WriteValue(data2[15]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "16");
                        toback.WriteValue(data2[16]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "17");
                        toback.WriteValue(data2[17]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "18");
                        toback.WriteValue(data2[18]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "19");
                        toback.WriteValue(data2[19]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "20");
                        toback.WriteValue(data2[20]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "21");
                        toback.WriteValue(data2[21]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "22");
                        toback.WriteValue(data2[22]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "23");
                        toback.WriteValue(data2[23]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "24");
                        toback.WriteValue(data2[24]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "25");
                        toback.WriteValue(data2[25]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "26");
                        toback.WriteValue(data2[26]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "27");
                        toback.WriteValue(data2[27]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "28");
                        toback.WriteValue(data2[28]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "29");
                        toback.WriteValue(data2[29]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "30");
                        toback.WriteValue(data2[30]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "31");
                        toback.WriteValue(data2[31]);
                        toback.WriteEndElement();
                        toback.WriteEndElement();
                        // The month 1 total sits after the closing tag of Month1Liabilities, as a
                        // sibling element, and is read from index 95, not next to the daily
                        // values.
                        toback.WriteElementString("TotalMonth1Liability", data2[95]);

                        //aqui segundo mes
                        toback.WriteStartElement("Month2Liabilities");
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "01");
                        toback.WriteValue(data2[32]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "02");
                        toback.WriteValue(data2[33]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "03");
                        toback.WriteValue(data2[34]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "04");
                        toback.WriteValue(data2[35]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "05");
                        toback.WriteValue(data2[36]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "06");
                        toback.WriteValue(data2[37]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "07");
                        toback.WriteValue(data2[38]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "08");
                        toback.WriteValue(data2[39]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "09");
                        toback.WriteValue(data2[40]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "10");
                        toback.WriteValue(data2[41]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "11");
                        toback.WriteValue(data2[42]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "12");
                        toback.WriteValue(data2[43]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "13");
                        toback.WriteValue(data2[44]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "14");
                        toback.WriteValue(data2[45]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "15");
                        toback.WriteValue(data2[46]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "16");
                        toback.WriteValue(data2[47]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "17");
                        toback.WriteValue(data2[48]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "18");
                        toback.WriteValue(data2[49]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "19");
                        toback.WriteValue(data2[50]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "20");
                        toback.WriteValue(data2[51]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "21");
                        toback.WriteValue(data2[52]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "22");
                        toback.WriteValue(data2[53]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "23");
                        toback.WriteValue(data2[54]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "24");
                        toback.WriteValue(data2[55]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "25");
                        toback.WriteValue(data2[56]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "26");
                        toback.WriteValue(data2[57]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "27");
                        toback.WriteValue(data2[58]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "28");
                        toback.WriteValue(data2[59]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "29");
                        toback.WriteValue(data2[60]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "30");
                        toback.WriteValue(data2[61]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "31");
                        toback.WriteValue(data2[62]);
                        toback.WriteEndElement();
                        toback.WriteEndElement();
                        // The month 2 total comes from data2[96].
                        toback.WriteElementString("TotalMonth2Liability", data2[96]);

                        //aqui el mes3
                        toback.WriteStartElement("Month3Liabilities");
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "01");
                        toback.WriteValue(data2[63]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "02");
                        toback.WriteValue(data2[64]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "03");
                        toback.WriteValue(data2[65]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "04");
                        toback.WriteValue(data2[66]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "05");
                        toback.WriteValue(data2[67]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "06");
                        toback.WriteValue(data2[68]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "07");
                        toback.WriteValue(data2[69]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "08");
                        toback.WriteValue(data2[70]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "09");
                        toback.WriteValue(data2[71]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "10");
                        toback.WriteValue(data2[72]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "11");
                        toback.WriteValue(data2[73]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "12");
                        toback.WriteValue(data2[74]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "13");
                        toback.WriteValue(data2[75]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "14");
                        toback.WriteValue(data2[76]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "15");
                        toback.WriteValue(data2[77]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "16");
                        toback.WriteValue(data2[78]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "17");
                        toback.WriteValue(data2[79]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "18");
                        toback.WriteValue(data2[80]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "19");
                        toback.WriteValue(data2[81]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "20");
                        toback.WriteValue(data2[82]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "21");
                        toback.WriteValue(data2[83]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "22");
                        toback.WriteValue(data2[84]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "23");
                        toback.WriteValue(data2[85]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "24");
                        toback.WriteValue(data2[86]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "25");
                        toback.WriteValue(data2[87]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "26");
                        toback.WriteValue(data2[88]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "27");
                        toback.WriteValue(data2[89]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "28");
                        toback.WriteValue(data2[90]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "29");
                        toback.WriteValue(data2[91]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "30");
                        toback.WriteValue(data2[92]);
                        toback.WriteEndElement();
                        toback.WriteStartElement("LiabilityAmount");
                        toback.WriteAttributeString("liabilityDay", "31");
                        toback.WriteValue(data2[93]);
                        toback.WriteEndElement();
                        toback.WriteEndElement();
                        toback.WriteElementString("TotalMonth3Liability", data2[97]);

                        // The quarter total comes from data2[94], which is placed before the three
                        // month totals in the array. It is written after them in the XML.
                        toback.WriteElementString("TotalQuarterLiability", data2[94]);
                        // This closes IRS941PRScheduleB.
                        toback.WriteEndElement();
                    }
                }
                // This closes ReturnData, the root of the second file. The writer must be closed
                // before the reload below for the same reason as with the envelope.
                toback.WriteEndElement();
                toback.Flush();
                toback.Close();
                // Loading again into rs replaces the envelope that it held before. The envelope
                // was already written out, so nothing is lost.
                rs.Load("1" + achivoaguardar);
                // The return data becomes the second MIME part. The closing boundary with its
                // trailing "--" has to come last, after the line break.
                toaque.Write(rs.OuterXml);
                toaque.WriteLine();
                toaque.WriteLine("--MIME94xBoundary--");
                toaque.Flush();
                toaque.Close();


                // The envelope and the return data file are opened first and the MIME file last.
                // Only the last launch's result is returned; the first two results are ignored.
                automlib.lasador_de_programas aqui = new automlib.lasador_de_programas("3" + achivoaguardar + ".TXT");
                automlib.lasador_de_programas tester = new automlib.lasador_de_programas(achivoaguardar);
                tester.Launch();
                automlib.lasador_de_programas tester2 = new automlib.lasador_de_programas("1" + achivoaguardar);
                tester2.Launch();
                bool re=aqui.Launch();
                devuelve = re;

            }
            catch (Exception wat)
            {
                // Any failure along the way ends up here: a missing CompanyData or data index, a
                // null entry, an I/O error or a launch problem. Only the message is reported, and
                // the method returns false.
                c.trampa(wat.Message);
                devuelve = false;

            }
            return devuelve;
        }

      
       
    }
}
