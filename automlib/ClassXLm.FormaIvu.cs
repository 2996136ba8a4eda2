/*
 * Writes a sales-and-use-tax return as an indented UTF-16 XML file from three string arrays: a
 * configuration record read through c.BinRecordLectorI supplies preparer details, Heading supplies
 * merchant identity and address, and datas supplies the return amounts, yes/no flags and bank
 * details. The document has a FileHeader with a generated transmission id, then a Form holding the
 * return, a Payment block, a ChangesInAddress block and an empty DeptTreasuryUseOnly group. Flags
 * in datas count as set only when the entry is exactly "1". The method returns true once the
 * writer is closed; on any exception it passes the message to c.trampa and returns false.
 */
using System;
using System.Text;
using System.Windows.Forms;
using System.Globalization;
using System.Xml;


namespace automlib
{
    public partial class ClassXLm: Clasedata
    {

        private void tudo()
        { }

        #region .: METODOS :.

        /// <summary>
        /// achivoaguardar is the output path. Heading must hold at least 80 entries, because
        /// indexes up to 79 are read. datas, when not null, must hold at least 35 entries, because
        /// index 34 is read. Otherwise the index error is caught and the method returns false.
        /// </summary>
        public bool Guarda_FormaIvuef(string achivoaguardar, string clienteid, string[] Heading, string[] datas)
        {
            try
            {
                // These 200 empty strings replace a null datas or a null configuration. Every
                // later index then reads "" instead of throwing. With datas null, no flag equals
                // "1", so AmendedReturn is "false", ChangeOfAddress is "N" and the address block
                // gets placeholders.
                string[] vacio = new string[200];
                for (int i = 0; i < vacio.Length; i++)
                {
                    vacio[i] = "";
                    vacio[i].Trim();
                }
                if (datas == null)
                    datas = vacio;
                string[] configuracion;
                configuracion = c.BinRecordLectorI(SetupyConfig, "");
                if (configuracion == null)
                    configuracion = vacio;

                string Respuesta = "";
                // The file at the path is created, or overwritten if it exists, and written with
                // Encoding.Unicode. An unusable path throws here and goes straight to the catch.
                XmlTextWriter xWriter = new XmlTextWriter(achivoaguardar, Encoding.Unicode);
                xWriter.Formatting = Formatting.Indented;
                xWriter.Indentation = 5;
                xWriter.Namespaces = true;
                xWriter.WriteStartDocument();
                xWriter.WriteStartElement("IVU");
                xWriter.WriteAttributeString("xmlns:n", "http://Hac.ETie.Tax.schemas2008.IVUSingleFiling IVU2008.xsd");
                xWriter.WriteAttributeString("xmlns:xs", "http://www.w3.org/2001/XMLSchema");

                xWriter.WriteStartElement("FileHeader");

                xWriter.WriteStartElement("Preparer");
                // Four configuration entries are joined with single spaces, and empty entries
                // still keep their separators. For example, "Ana", "Ruiz", "" and "Lopez" become
                // "Ana Ruiz  Lopez". SpecialistName further down is built the same way.
                xWriter.WriteElementString("PreparerName", (configuracion[1] + " " + configuracion[2]) + " " + configuracion[6] + " " + configuracion[7]);
                xWriter.WriteElementString("PreparerTIN", configuracion[12]);
                xWriter.WriteElementString("PreparerPhone", configuracion[5]);
                xWriter.WriteElementString("PreparerEmailAddress", configuracion[9]);
                xWriter.WriteEndElement();
                xWriter.WriteElementString("DateReceived", fc.fechahuy());
                xWriter.WriteElementString("FilingType", "SingleReg");

                xWriter.WriteStartElement("AcknowledgementManifest");

                // Count is fixed at "1" because each file carries one transmission.
                xWriter.WriteAttributeString("Count", "1");
                xWriter.WriteStartElement("TransmissionReference");
                Classeencriptaydecripta d = new Classeencriptaydecripta();
                // The serial is generated once and reused, so TransmissionId, DocumentId and the
                // Form's ReferenceDocumentId all get the same "CQI" + fecha + "AO" + serial value.
                // For example, day 5 of month 3 makes fecha start "53", followed by the year
                // digits.
                string Serialn = d.GeneraSerial("jorvik ");
                DateTime DiaObtenido = DateTime.Now;
                GregorianCalendar cal = new GregorianCalendar();
                // Date parts are joined without padding or separators, so different dates can
                // give the same text. For example, day 1 of month 12 and day 11 of month 2 both
                // start "112".
                string fecha = cal.GetDayOfMonth(DiaObtenido).ToString() + cal.GetMonth(DiaObtenido).ToString() + cal.GetYear(DiaObtenido).ToString();
                xWriter.WriteAttributeString("TransmissionId", "CQI" + fecha + "AO" + Serialn);
                xWriter.WriteEndElement();
                xWriter.WriteStartElement("DocumentReference");
                xWriter.WriteAttributeString("DocumentId", "CQI" + fecha + "AO" + Serialn);
                xWriter.WriteEndElement();

                // This closes AcknowledgementManifest, and the next end closes FileHeader, so Form
                // becomes a sibling of FileHeader under IVU.
                xWriter.WriteEndElement();

                xWriter.WriteEndElement();

                xWriter.WriteStartElement("Form");
                xWriter.WriteStartElement("ElectronicReturn");
                xWriter.WriteElementString("ReferenceDocumentId", "CQI" + fecha + "AO" + Serialn);
                xWriter.WriteElementString("TaxEntityId", "00");
                // TipoPlanilla 1 or 3 builds the merchant name from Heading 24, 23, 22 and 29
                // joined with spaces. Any other value uses Heading[37] alone.
                if (TipoPlanilla == 1 || TipoPlanilla == 3)
                {
                    xWriter.WriteElementString("NameOfMerchant", Heading[24] + " " + Heading[23] + " " + Heading[22] + " " + Heading[29]);
                }
                else
                {
                    xWriter.WriteElementString("NameOfMerchant", Heading[37]);
                }

                xWriter.WriteElementString("MerchantRegistrationNo", Heading[78]);
                
                // The same TipoPlanilla split chooses the identifier: Heading[28] for types 1 and
                // 3, Heading[10] otherwise.
                if (TipoPlanilla == 1 || TipoPlanilla == 3)
                {
                    xWriter.WriteElementString("SSNoOrEmployerNo", Heading[28]);
                }
                else
                {
                    xWriter.WriteElementString("SSNoOrEmployerNo", Heading[10]);
                }
                
                // Respuesta is reused for each flag. datas[27] equal to "1" gives "true"; anything
                // else, including "", gives "false".
                Respuesta = "false";
                if (datas[27] == "1")
                {
                    Respuesta = "true";
                }
                xWriter.WriteElementString("AmendedReturn", Respuesta);
                Respuesta = "N";
                // datas[26] also decides, further down, whether ChangesInAddress carries the
                // Heading address or placeholder spaces.
                if (datas[26] == "1")
                { Respuesta="Y" ;}
                xWriter.WriteElementString("ChangeOfAddress", Respuesta);
                // Period is month followed by datas[17] with no separator; Year below is the same
                // datas[17].
                xWriter.WriteElementString("PeriodMonthYear", datas[22] + datas[17]);
                xWriter.WriteElementString("Name", datas[31]);
                xWriter.WriteElementString("Title", datas[30]);
                xWriter.WriteElementString("Day", datas[19]);
                xWriter.WriteElementString("Month", datas[22]);
                xWriter.WriteElementString("Year", datas[17]);
                xWriter.WriteElementString("SpecialistName", (configuracion[1] + " " + configuracion[2]) + " " + configuracion[6] + " " + configuracion[7]);
                xWriter.WriteElementString("RegistrationNo", configuracion[12]);
                // Amounts pass through c.tranformatode before writing; the bank routing, name and
                // fecha values further down use the same conversion.
                xWriter.WriteElementString("TotalSales", c.tranformatode(datas[ 1]));
                xWriter.WriteElementString("ExemptSales", c.tranformatode( datas[ 2]));
                xWriter.WriteElementString("DeductionForReturns", c.tranformatode(datas[ 3]));
                xWriter.WriteElementString("PurchasesSubjectToUseTax", c.tranformatode(datas[ 4]));
                xWriter.WriteElementString("TotalAmountSubjectToTax", c.tranformatode(datas[ 5]));
                xWriter.WriteElementString("SalesAndUseTax", c.tranformatode(datas[ 6]));
                xWriter.WriteElementString("DepositsMadeDuringPeriod", c.tranformatode(datas[ 7]));
                xWriter.WriteElementString("Adjustments", c.tranformatode(datas[ 8]));
                xWriter.WriteElementString("SalesAndUseTaxDue", c.tranformatode(datas[ 9]));
                xWriter.WriteElementString("Interest", c.tranformatode(datas[ 10]));
                xWriter.WriteElementString("SurCharges", c.tranformatode(datas[ 11]));
                xWriter.WriteElementString("Penalties", c.tranformatode(datas[ 12]));
                xWriter.WriteElementString("TotalAmountDueWithReturns", c.tranformatode(datas[ 13]));

                // This closes ElectronicReturn, so Payment is written as its sibling inside Form.
                xWriter.WriteEndElement();

                xWriter.WriteStartElement("Payment");

                Respuesta = "";
                // PaymentMethodType is "CHK" only when datas[25] is "1"; otherwise the element is
                // written empty.
                if( datas[25] =="1")
                { Respuesta = "CHK"; }

                xWriter.WriteElementString("PaymentMethodType",Respuesta);
                xWriter.WriteStartElement("PaymentInstrument");
                xWriter.WriteStartElement("ACHDebit");

                xWriter.WriteElementString("RoutingTransitNumber", c.tranformatode(datas[15]));
                xWriter.WriteElementString("BankName", c.tranformatode(datas[14]));
                xWriter.WriteElementString("BankAccountNumber", c.tranformatode(datas[16]));

                // datas[29] is tested after datas[28], so when both are "1" AccountType is "2".
                // When neither is "1", the element is empty.
                Respuesta = "";
                if (datas[28] == "1")
                { Respuesta = "1"; }
                if( datas[29] == "1")
                { Respuesta = "2"; }

                xWriter.WriteElementString("AccountType",Respuesta);
                Respuesta = "";

                // AccountHolderType uses the same order: datas[34] set to "1" overrides datas[33],
                // giving "2", and neither set leaves it empty.
                if (datas[33] == "1")
                { Respuesta = "1"; }
                if (datas[34] == "1")
                { Respuesta = "2"; }
                
                xWriter.WriteElementString("AccountHolderType", Respuesta);
                
                xWriter.WriteElementString("AccountHolderName", datas[23]);

                // These two ends close ACHDebit and then PaymentInstrument. The elements that
                // follow sit directly under Payment.
                xWriter.WriteEndElement();
                xWriter.WriteEndElement();
                // PaymentIdentifier, OriginationDate, ReferenceDocumentId and PaymentReceipt are
                // written as empty elements so the Payment block always has the same set of
                // children.
                xWriter.WriteElementString("PaymentIdentifier", "");
                // TotalPaymentAmount is taken from datas[21] and is not passed through
                // tranformatode.
                xWriter.WriteElementString("TotalPaymentAmount", datas[21]);
                xWriter.WriteElementString("OriginationDate", "");
                xWriter.WriteElementString("ReferenceDocumentId", "");
                xWriter.WriteElementString("PaymentReceipt", "");

                xWriter.WriteEndElement();

                // ChangesInAddress is written either way. When datas[26] is not "1", each child
                // holds a single space instead of being empty. Telephone joins Heading[2] and
                // Heading[26] with a space, so "787" and "5550000" give "787 5550000".
                if (datas[26] == "1")
                {
                    xWriter.WriteStartElement("ChangesInAddress");
                    xWriter.WriteElementString("AddressLine1", Heading[7]);
                    xWriter.WriteElementString("AddressLine2", Heading[8]);
                    xWriter.WriteElementString("Municipality",Heading[77] );
                    xWriter.WriteElementString("State", Heading[75]);
                    xWriter.WriteElementString("ZipCode", Heading[3]);
                    xWriter.WriteElementString("Telephone", Heading[2] + " " + Heading[26]);
                    xWriter.WriteElementString("Extension", "");
                    xWriter.WriteElementString("Email", Heading[27]);
                    xWriter.WriteElementString("WebPage", Heading[79]);
                    xWriter.WriteEndElement();
                }
                else
                {
                    xWriter.WriteStartElement("ChangesInAddress");
                    xWriter.WriteElementString("AddressLine1", " ");
                    xWriter.WriteElementString("AddressLine2", " ");
                    xWriter.WriteElementString("Municipality", " ");
                    xWriter.WriteElementString("State", " ");
                    xWriter.WriteElementString("ZipCode", " ");
                    xWriter.WriteElementString("Telephone", " ");
                    xWriter.WriteElementString("Extension", " ");
                    xWriter.WriteElementString("Email", " ");
                    xWriter.WriteElementString("WebPage", " ");
                    xWriter.WriteEndElement();
                }

                // These are five empty placeholder elements, written on every run.
                xWriter.WriteStartElement("DeptTreasuryUseOnly");
                xWriter.WriteElementString("UserPart1", "");
                xWriter.WriteElementString("UserPart2", "");
                xWriter.WriteElementString("UserPart3", "");
                xWriter.WriteElementString("UserPart4", "");
                xWriter.WriteElementString("UserPart5", "");
                xWriter.WriteEndElement();

                // The first end closes Form and the second closes the IVU root, which leaves no
                // element open before the flush.
                xWriter.WriteEndElement();

                xWriter.WriteEndElement();

                // Flush writes any buffered XML and Close releases the file. True is returned only
                // after both succeed.
                xWriter.Flush();
                xWriter.Close();
                return true;
            }
            catch (Exception EX)
            {
                // Any failure reaches this point, whether an index past the end of Heading or
                // datas, or an I/O error. The caller sees only false, and the message goes to
                // c.trampa.
                c.trampa(EX.Message);
                return false;
            }
        }


        #endregion


    }
}
