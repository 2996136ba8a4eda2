/*
 * Writes a sales-and-use tax return as an indented UTF-16 XML file under an IVU root.
 * Guarda_FormaIvuef takes preparer data from a stored setup record, merchant identity and address
 * from Heading, and amounts, flags, period and bank data from datas. TipoPlanilla chooses which
 * Heading slots name and identify the merchant. One identifier built from the current date and a
 * generated serial is written as the transmission, document and return reference, so all three
 * match. The method returns true once the file is flushed and closed, and false after passing the
 * exception message to c.trampa.
 */
using System;
using System.Text;
using System.Xml;

namespace Garmebex
{
    class ClassiVu
    {
        /// <summary>
        /// Defaults to 0, which takes the else branches, so the merchant name comes from
        /// Heading[37] and the id from Heading[10].
        /// </summary>
        int tipoplanilla;

        public int TipoPlanilla
        {
            get { return tipoplanilla; }
            set { tipoplanilla = value; }
        }
        string servidor = "";
        public string Servidor
        {
            get { return servidor; }
            set { servidor = value; }
        }
        automlib.Classfechas1 fc = new automlib.Classfechas1();
        automlib.Cautom c = new automlib.Cautom();
        automlib.Clasedata dt = new automlib.Clasedata();
        /// <summary>
        /// Heading must be non-null and hold at least 79 entries, because index 78 is always read;
        /// with a change of address, index 79 is read too. datas indices read run up to 34. Any
        /// out-of-range or null access lands in the catch and returns false.
        /// </summary>
        public bool Guarda_FormaIvuef(string achivoaguardar,string clienteid,string[] Heading, string[] datas)
        {
            try
            {
                // Fallback of 200 empty strings, used when datas or the setup record is null, so
                // every index read below exists.
                string[] vacio = new string[200];
                for (Int32 ii = 0; ii < vacio.Length; ii++)
                {
                    vacio[ii] = "";
                    vacio[ii].Trim();

                }
                if (datas == null) { datas = vacio; }
                // The setup record is read with an empty server argument.
                string[] configuracion = c.BinRecordLectorI(dt.SetupyConfig,"");
                if (configuracion == null) { configuracion = vacio; }
                string t = "";


                // Encoding.Unicode writes UTF-16, and each nesting level is indented by five
                // spaces.
                XmlTextWriter writer = new XmlTextWriter(achivoaguardar, System.Text.Encoding.Unicode);
                writer.Formatting = Formatting.Indented;
                writer.Indentation = 5;

                writer.Namespaces = true;

                writer.WriteStartDocument();
                writer.WriteStartElement("IVU");
                writer.WriteAttributeString("xmlns:n", "http://Hac.ETie.Tax.schemas2008.IVUSingleFiling IVU2008.xsd");
                writer.WriteAttributeString("xmlns:xs", "http://www.w3.org/2001/XMLSchema");


                // FileHeader holds Preparer, DateReceived, FilingType and AcknowledgementManifest.
                // The two closes after DocumentReference end the manifest and then FileHeader.
                writer.WriteStartElement("FileHeader");


                writer.WriteStartElement("Preparer");
                // Joins setup slots 1, 2, 6 and 7 with single spaces; empty slots leave extra
                // spaces. The same text is reused as SpecialistName.
                writer.WriteElementString("PreparerName", configuracion[1] + " " + configuracion[2] + " " + configuracion[6] + " " + configuracion[7]);
                writer.WriteElementString("PreparerTIN", configuracion[12]);
                writer.WriteElementString("PreparerPhone", configuracion[5]);
                writer.WriteElementString("PreparerEmailAddress", configuracion[9]);

                writer.WriteEndElement();


                writer.WriteElementString("DateReceived", fc.fechahuy());
                writer.WriteElementString("FilingType", "SingleReg");

                writer.WriteStartElement("AcknowledgementManifest");
                writer.WriteAttributeString("Count", "1");

                writer.WriteStartElement("TransmissionReference");

                automlib.Classeencriptaydecripta clabaseautentificar = new automlib.Classeencriptaydecripta();
                // Produced once per call and reused in all three reference ids.
                string serialauto = clabaseautentificar.GeneraSerial("zalvivia ");
                System.DateTime diaObtenido;
                diaObtenido = System.DateTime.Now;

                System.Globalization.GregorianCalendar cal;
                cal = new System.Globalization.GregorianCalendar();

                // Day, month and year are concatenated with no padding or separators, so different
                // dates can produce the same text, for example 1/11 and 11/1 in the same year both
                // give "111" followed by the year.
                string fecha = cal.GetDayOfMonth(diaObtenido).ToString() + cal.GetMonth(diaObtenido).ToString() + cal.GetYear(diaObtenido).ToString();
                // The id is "CQI", then the date digits, then "AO", then the serial. The identical
                // string is written as DocumentId and ReferenceDocumentId below.
                writer.WriteAttributeString("TransmissionId", "CQI" + fecha + "AO" + serialauto);
                writer.WriteEndElement();

                writer.WriteStartElement("DocumentReference");
                writer.WriteAttributeString("DocumentId", "CQI" + fecha + "AO" + serialauto);
                writer.WriteEndElement();
                writer.WriteEndElement();

                writer.WriteEndElement();

                writer.WriteStartElement("Form");

                writer.WriteStartElement("ElectronicReturn");
                writer.WriteElementString("ReferenceDocumentId", "CQI" + fecha + "AO" + serialauto);
                writer.WriteElementString("TaxEntityId", "00");
                // Types 1 and 3 build the merchant name from four Heading parts and take the id
                // from Heading[28]; any other type uses single slots.
                if (TipoPlanilla == 1 || TipoPlanilla == 3)
                {writer.WriteElementString("NameOfMerchant", Heading[24] + " " + Heading[23] + " " + Heading[22] + " " + Heading[29]);}
                else{writer.WriteElementString("NameOfMerchant", Heading[37]);}

                writer.WriteElementString("MerchantRegistrationNo", Heading[78]);
                if (TipoPlanilla == 1 || TipoPlanilla == 3)
                { writer.WriteElementString("SSNoOrEmployerNo", Heading[28]); }
                else { writer.WriteElementString("SSNoOrEmployerNo", Heading[10]); }
                // Flags in datas are "1" for set. Anything else, including "", gives "false" for
                // AmendedReturn and "N" for ChangeOfAddress.
                t = "false";
                if (datas[27] == "1") { t = "true"; }
                writer.WriteElementString("AmendedReturn", t);
                t = "N";
                if (datas[26] == "1") { t = "Y"; }
                writer.WriteElementString("ChangeOfAddress", t);
                // Month and year text are joined with no separator: month "03" and year "21" give
                // "0321".
                writer.WriteElementString("PeriodMonthYear",  datas[22]+datas[17]);

                writer.WriteElementString("Name", datas[31]);
                writer.WriteElementString("Title", datas[30]);
                writer.WriteElementString("Day", datas[19]);
                writer.WriteElementString("Month",datas[22]);
                // Year is the period's year, datas[17]; TotalPaymentAmount reads datas[21].
                writer.WriteElementString("Year", datas[17]);
                writer.WriteElementString("SpecialistName",configuracion[1] + " " + configuracion[2] + " " + configuracion[6] + " " + configuracion[7]);
                writer.WriteElementString("RegistrationNo", configuracion[12]);

                // Amounts are copied as text from datas[1] through datas[13] in order, with no
                // parsing or totals computed here.
                writer.WriteElementString("TotalSales", datas[1]);
                writer.WriteElementString("ExemptSales", datas[2]);
                writer.WriteElementString("DeductionForReturns", datas[3]);
                writer.WriteElementString("PurchasesSubjectToUseTax", datas[4]);
                writer.WriteElementString("TotalAmountSubjectToTax", datas[5]);
                writer.WriteElementString("SalesAndUseTax", datas[6]);
                writer.WriteElementString("DepositsMadeDuringPeriod", datas[7]);
                writer.WriteElementString("Adjustments", datas[8]);
                writer.WriteElementString("SalesAndUseTaxDue", datas[9]);
                writer.WriteElementString("Interest", datas[10]);
                writer.WriteElementString("SurCharges", datas[11]);
                writer.WriteElementString("Penalties", datas[12]);
                writer.WriteElementString("TotalAmountDueWithReturns", datas[13]);
                writer.WriteEndElement();
                writer.WriteStartElement("Payment");
                t = "";
                // Only datas[25] set gives "CHK"; otherwise the element is written empty.
                if (datas[25] == "1") { t = "CHK"; }
                writer.WriteElementString("PaymentMethodType",t);
                writer.WriteStartElement("PaymentInstrument");
                writer.WriteStartElement("ACHDebit");


                writer.WriteElementString("RoutingTransitNumber", datas[15]);
                writer.WriteElementString("BankName", datas[14]);
                writer.WriteElementString("BankAccountNumber", datas[16]);
                // datas[29] is checked after datas[28], so if both are "1" the account type is
                // "2". The holder type works the same way, with datas[34] winning over datas[33].
                t = "";
                if (datas[28] == "1") { t = "1"; }
                if (datas[29] == "1") { t = "2"; }
                writer.WriteElementString("AccountType",t);
                t = "";
                if (datas[33] == "1") { t = "1"; }
                if (datas[34] == "1") { t = "2"; }
                writer.WriteElementString("AccountHolderType", t);
                writer.WriteElementString("AccountHolderName", datas[23]);
                writer.WriteEndElement();
                writer.WriteEndElement();
                writer.WriteElementString("PaymentIdentifier","");
                writer.WriteElementString("TotalPaymentAmount", datas[21]);
                writer.WriteElementString("OriginationDate", "");
                writer.WriteElementString("ReferenceDocumentId", "");
                writer.WriteElementString("PaymentReceipt", "");
                writer.WriteEndElement();

                // The same datas[26] flag that set ChangeOfAddress to "Y" decides whether the real
                // address is written.
                if (datas[26] == "1")
                {
                    writer.WriteStartElement("ChangesInAddress");
                    writer.WriteElementString("AddressLine1", Heading[7]);
                    writer.WriteElementString("AddressLine2", Heading[8]);
                    writer.WriteElementString("Municipality",Heading[77]);
                    writer.WriteElementString("State", Heading[75]);
                    writer.WriteElementString("ZipCode", Heading[3]);
                    // Joins Heading[2] and Heading[26] with a space.
                    writer.WriteElementString("Telephone", Heading[2] + " " + Heading[26]);
                    writer.WriteElementString("Extension", "");
                    writer.WriteElementString("Email", Heading[27]);
                    writer.WriteElementString("WebPage", Heading[79]);
                    writer.WriteEndElement();
                }
                else
                {
                    // Without a change of address, the element is still written, with single
                    // spaces in every field.
                    writer.WriteStartElement("ChangesInAddress");
                    writer.WriteElementString("AddressLine1", " ");
                    writer.WriteElementString("AddressLine2", " ");
                    writer.WriteElementString("Municipality", " ");
                    writer.WriteElementString("State", " ");
                    writer.WriteElementString("ZipCode", " ");
                    writer.WriteElementString("Telephone", " ");
                    writer.WriteElementString("Extension", " ");
                    writer.WriteElementString("Email", " ");
                    writer.WriteElementString("WebPage", " ");
                    writer.WriteEndElement();
                }

                // Five empty placeholders are always written.
                writer.WriteStartElement("DeptTreasuryUseOnly");
                writer.WriteElementString("UserPart1","");
                writer.WriteElementString("UserPart2", "");
                writer.WriteElementString("UserPart3", "");
                writer.WriteElementString("UserPart4", "");
                writer.WriteElementString("UserPart5", "");
                writer.WriteEndElement();
                // Closes Form and then the IVU root. Close after Flush writes the buffered output
                // to the file.
                writer.WriteEndElement();
                writer.WriteEndElement();
                writer.Flush();
                writer.Close();

                return true;
            }
            catch (Exception ex)
            {
                // Any failure along the way, such as a short Heading or a file that cannot be
                // created, ends here with false.
                c.trampa(ex.Message);
                return false;
            }
        }
    }
}
