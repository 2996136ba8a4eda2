/*
 * Builds one client's short-form electronic return as an indented UTF-8 XML file by reading
 * fixed-position string records through Cautom.BinRecordLectorI and writing each value from a
 * hard-coded index. Guarda_Formacortaxlm does all the work in one pass. It writes IndividualInfo
 * from the caller's header array, then Part1 to Part5 from the stored records and the shared setup
 * record, then the optional schedules selected by the Tipo* flags, and finally the fixed treasury
 * block and the Payment block. Properties set before the call steer the output, and the call
 * writes refund, balance and CO state back into the same instance. Any exception stops the write
 * and the method returns false.
 */
namespace Garmebex
{
    using automlib;
    using System;
    using System.IO;
    using System.Xml;

    /// <summary>
    /// Turns the stored short-form records of one client into the electronic filing XML. The Tipo*
    /// flags select which optional schedules are written.
    /// </summary>
    public class ClassXLmcorta : Clasedata
    {
        /// <summary>
        /// Backing fields for the public properties below. Every flag starts false and most texts
        /// start empty, so a new instance writes no optional schedule and no payment data until the
        /// caller sets them.
        /// </summary>
        private bool tipoAnejA = false;
        private bool tipoW2 = false;
        private bool prueva = false;
        private bool tipoAnejA1 = false;
        private bool tipoAnejB = false;
        private bool tipoAnejC = false;
        private bool tipoAnejI = false;
        private bool tipoAnejCO = false;
        private bool tipoAnejH = false;
        private bool tipoAnejCH = false;
        /// <summary>
        /// Backs fechapagoarealisar. Its value goes through FormatDat as the Payment block's
        /// PaymentDate, and Guarda_Formacortaxlm resets it to empty when the refund is zero or
        /// less.
        /// </summary>
        private string fechapago = "";
        private string pagoelectronico = "";
        /// <summary>
        /// Each call overwrites this with the raw Part4 refund text, so after a call it describes
        /// that call's client, whatever the caller stored here before.
        /// </summary>
        private string cantidadaReint = "";
        /// <summary>
        /// Each call overwrites this with the raw Part4 balance text, before any Formatint
        /// conversion.
        /// </summary>
        private string balancependdePago = "";
        /// <summary>
        /// Empty until the caller sets it. It is passed as the second argument of every client
        /// record read, so it must be set before Guarda_Formacortaxlm runs.
        /// </summary>
        private string servidor = "";
        private int tipoplanilla = 0;
        private bool efileChek2008 = false;
        /// <summary>
        /// Starts as null rather than empty. The Part5 Date check tests for both cases, so either
        /// one leaves the Date element out.
        /// </summary>
        private string confecha = null;
        /// <summary>
        /// Date helper. The method's date conversions (FormatDat, transformaDD_MM_YYYYaxlmdate and
        /// formatofechaCCYY_MM_DDEfile) all go through this one instance.
        /// </summary>
        private Classfechas1 fc = new Classfechas1();
        /// <summary>
        /// Helper used for every record read and for the Formatint, FormatZZ, formatearEmail,
        /// tranformacadeainte, tranformacadealong and trampa calls. The instance is created once
        /// per ClassXLmcorta object and reused across calls.
        /// </summary>
        private Cautom c = new Cautom();
   

        /// <summary>
        /// Holds the refund text from Part4 after each call. A value that converts to zero or less
        /// clears the payment date and amount.
        /// </summary>
        public string CantidadaReint
        {
            get
            {
                return this.cantidadaReint;
            }
            set
            {
                // The value is stored as given. It is converted only when the Payment step passes
                // it to tranformacadeainte.
                this.cantidadaReint = value;
            }
        }

        /// <summary>
        /// This flag is only stored; the method shown does not read it.
        /// </summary>
        public bool EfileChek2008
        {
            get
            {
                return this.efileChek2008;
            }
            set
            {
                this.efileChek2008 = value;
            }
        }

        /// <summary>
        /// When set and non-empty, it is converted and written as Part5's Date element.
        /// </summary>
        public string Eileconfecha
        {
            get
            {
                return this.confecha;
            }
            set
            {
                this.confecha = value;
            }
        }

        /// <summary>
        /// The payment date written in the Payment block. It is cleared when there is no refund.
        /// </summary>
        public string fechapagoarealisar
        {
            get
            {
                return this.fechapago;
            }
            set
            {
                // No validation happens on store. The text reaches FormatDat unchanged when
                // PaymentDate is written, unless the no-refund rule has cleared it first.
                this.fechapago = value;
            }
        }

        /// <summary>
        /// Writes the full short-form XML to achivoaguardar for one client. Besides the file, it
        /// updates TipoAnejCO, BalancependdePago and CantidadaReint, and clears fechapagoarealisar
        /// and pagoaefectuarElectr when there is no refund. It returns true only when the whole
        /// file was written and closed.
        /// </summary>
        public bool Guarda_Formacortaxlm(string achivoaguardar, string clienteid, string[] heding)
        {
            // Everything, including the file open, runs inside this try. A header array that is
            // too short, a record with too few entries and an I/O error all end in the catch and
            // give a false result.
            try
            {
                // These locals serve the schedule sections further down. posA1 and posH are marker
                // positions, indice steps through the CO amount lists, dueno is the ScheduleI
                // owner offset, fila is the start of a depreciation row, and registro is reused
                // for the A1, CH, H and W2 records in turn.
                int posA1;
                int indice;
                int posH;
                int num7;
                int fila;
                int num27;
                int dueno;
                string[] registro;
                int index = 0;
                // A 200-entry array of empty strings replaces any record that cannot be read, so
                // reads below index 200 find "" instead of failing. Each record that falls back
                // gets this same array object, not a copy. An in-place write to one fallen-back
                // record, such as the Part2 and Part3 writes below, therefore shows up in every
                // other record that fell back.
                string[] vacio = new string[200];
                for (index = 0; index < vacio.Length; index++)
                {
                    vacio[index] = "";
                    vacio[index].Trim();
                }
                // Each record is found by the client id plus a suffix from the base class and read
                // from Servidor. When the read returns null, the shared blank array is used
                // instead.
                string[] fCorta1 = this.c.BinRecordLectorI(clienteid + base.FCorta1, this.Servidor);
                if (fCorta1 == null)
                {
                    fCorta1 = vacio;
                }
                for (int i = 0; i < fCorta1.Length; i++)
                {
                    fCorta1[i].Trim();
                }
                // The Part3 deduction record. Its entries [11] and [12] are overwritten in place
                // further down before Part3 is written.
                string[] fCorta2 = this.c.BinRecordLectorI(clienteid + base.FCorta2, this.Servidor);
                if (fCorta2 == null)
                {
                    fCorta2 = vacio;
                }
                for (int j = 0; j < fCorta2.Length; j++)
                {
                    fCorta2[j].Trim();
                }
                // The Part4 and Part5 record. The refund at [21], the balance at [20], the bank
                // fields at [22]–[25] and the account-type flags at [31] and [32] are used again
                // in the Payment block at the end.
                string[] fCorta3 = this.c.BinRecordLectorI(clienteid + base.FCorta3, this.Servidor);
                if (fCorta3 == null)
                {
                    fCorta3 = vacio;
                }
                for (int k = 0; k < fCorta3.Length; k++)
                {
                    fCorta3[k].Trim();
                }
                // This record holds the Part1 yes/no flags, where "1" means yes and any other
                // value means no.
                string[] fCortacb = this.c.BinRecordLectorI(clienteid + base.FCortacb, this.Servidor);
                if (fCortacb == null)
                {
                    fCortacb = vacio;
                }
                // Withholding amounts for Part2's per-statement list. They are used only when
                // Schedule CO does not apply.
                string[] fCortaco = this.c.BinRecordLectorI(clienteid + base.FCortaco, this.Servidor);
                if (fCortaco == null)
                {
                    fCortaco = vacio;
                }
                for (int m = 0; m < fCortaco.Length; m++)
                {
                    fCortaco[m].Trim();
                }
                // Wage amounts matched to fCortaco by position. Entry n of this record is written
                // right after entry n of fCortaco.
                string[] fCortaco2 = this.c.BinRecordLectorI(clienteid + base.FCortaco2, this.Servidor);
                if (fCortaco2 == null)
                {
                    fCortaco2 = vacio;
                }
                for (int n = 0; n < fCortaco2.Length; n++)
                {
                    fCortaco2[n].Trim();
                }
                // The setup record is not client-specific, so its key has no client id and the
                // server argument is empty.
                string[] configuracion = this.c.BinRecordLectorI(base.SetupyConfig, "");
                if (configuracion == null)
                {
                    configuracion = vacio;
                }
                // A scratch value reused for every Y/N flag, code and ZIP choice. Each choice
                // below sets it on every path before it is written, so a value left from an
                // earlier section does not leak into a later element.
                string valor = "";
                // The file is UTF-8 with an XML declaration and indentation, and each attribute
                // goes on its own line.
                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Indent = true;
                settings.OmitXmlDeclaration = false;
                settings.ConformanceLevel = ConformanceLevel.Document;
                settings.NewLineOnAttributes = true;
                settings.Encoding = System.Text.Encoding.UTF8;
                // XmlWriter.Create creates or overwrites the file at achivoaguardar here, before
                // any element is written. The target path is therefore replaced even when a later
                // step throws.
                XmlWriter writer = XmlWriter.Create(achivoaguardar, settings);
                // The root element uses prefix n1 in the short-form namespace. The schemaLocation
                // attribute pairs that same namespace URI with the schema file name, so the two
                // must change together.
                writer.WriteStartElement("n1", "PR481_2009", "http://Hac.ETie.Tax.schemas2009.ShortForm");
                // These three identifying attributes are fixed text and do not depend on client
                // data.
                writer.WriteAttributeString("SoftwareVersion", "2009");
                writer.WriteAttributeString("SoftwareId", "Tributa - Individuo");
                writer.WriteAttributeString("DocumentId", "Planilla Corta 2009");
                // WriteAttributeString with the xmlns prefix writes a namespace declaration that
                // binds xsi for the schemaLocation attribute on the next line. The n1 prefix was
                // already declared by WriteStartElement.
                writer.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                writer.WriteAttributeString("xsi", "schemaLocation", null, "http://Hac.ETie.Tax.schemas2009.ShortForm ShortForm2009.xsd");
                // IndividualInfo is built entirely from heding. The stored records are not
                // consulted until Part1.
                writer.WriteStartElement("IndividualInfo");
                // heding is the caller's header array, indexed by fixed positions up to 139
                // (139). A shorter array makes the method fail and return false.
                if (heding[38] == "1")
                {
                    valor = "Y";
                    writer.WriteElementString("DeseasedDuringTheYear", valor);
                    // The date is assembled from three header fields in the order [54]-[53]-[52]
                    // and then formatted by FormatDat.
                    writer.WriteElementString("DeseasedDate", this.fc.FormatDat(heding[54] + "-" + heding[53] + "-" + heding[52]));
                }
                else
                {
                    valor = "N";
                    writer.WriteElementString("DeseasedDuringTheYear", valor);
                }
                // Amended follows the same rule as the deceased flag: only the exact text "1"
                // gives Y, and anything else, including empty, gives N.
                if (heding[36] == "1")
                {
                    valor = "Y";
                    writer.WriteElementString("Amended", valor);
                }
                else
                {
                    valor = "N";
                    writer.WriteElementString("Amended", valor);
                }
                // Dashes are removed, so "123-45-6789" becomes "123456789". The same is done for
                // every SSN and employer id in the file.
                writer.WriteElementString("SocialSecurityNo", heding[28].Replace("-", ""));
                // The spouse SSN is always written, so an empty header field produces an empty
                // element rather than no element.
                writer.WriteElementString("SpousesSocialSecurityNo", heding[46].Replace("-", ""));
                // Name fields are written as they come from heding, without trimming or case
                // changes. The taxpayer initial is at [23], apart from the spouse initial at [59]
                // further down.
                writer.WriteElementString("FirstName", heding[24]);
                writer.WriteElementString("Initial", heding[23]);
                writer.WriteElementString("LastName", heding[22]);
                writer.WriteElementString("SecondLastName", heding[29]);
                writer.WriteElementString("PostalAddress", heding[4]);
                writer.WriteElementString("PostalAddress2", heding[5]);
                // City and state come from [76] and [74], far from the address lines at [4] and
                // [5]. A change to the header layout has to update these indices separately.
                writer.WriteElementString("PostalAddressCity", heding[76]);
                writer.WriteElementString("PostalAddresState", heding[74]);
                // The ZIP and its extension are joined with "-" before formatting.
                // HomeAddressZipCode below joins its two parts with no separator.
                writer.WriteElementString("ZipCode", this.c.FormatZZ(heding[6] + "-" + heding[83]));
                // Only "1" at [51] gives "M". Every other value, empty included, gives "F", so a
                // missing entry is written as F.
                if (heding[51] == "1")
                {
                    valor = "M";
                }
                else
                {
                    valor = "F";
                }
                writer.WriteElementString("Sex", valor);
                // Both birth dates are built like the deceased date, with the three parts taken
                // from the highest index to the lowest. For example, the taxpayer's date is
                // [42]-[41]-[40]. The spouse date is written even when no spouse fields are
                // filled.
                writer.WriteElementString("TaxPayersDateofBirth", this.fc.FormatDat(heding[42] + "-" + heding[41] + "-" + heding[40]));
                writer.WriteElementString("SpousesDateofBirth", this.fc.FormatDat(heding[49] + "-" + heding[48] + "-" + heding[47]));
                // ChangeofAddress uses the same exact-"1" test on [30].
                if (heding[30] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                writer.WriteElementString("ChangeofAddress", valor);
                // ReturnLanguage is left out when the header field is empty. Only "1" gives "S";
                // any other value gives "E".
                if (heding[32] != "")
                {
                    if (heding[32] == "1")
                    {
                        valor = "S";
                    }
                    else
                    {
                        valor = "E";
                    }
                    writer.WriteElementString("ReturnLanguage", valor);
                }
                // The spouse block is always written. A return with no spouse carries empty
                // SpouseFirstName, SpouseInitial and name elements rather than leaving them out.
                writer.WriteElementString("SpouseFirstName", heding[43]);
                writer.WriteElementString("SpouseInitial", heding[59]);
                writer.WriteElementString("SpouseLastName", heding[44]);
                writer.WriteElementString("SpouseSecondLastName", heding[45]);
                writer.WriteElementString("HomeAddress", heding[7]);
                writer.WriteElementString("HomeAddress2", heding[8]);
                writer.WriteElementString("HomeCity", heding[75]);
                writer.WriteElementString("HomeState", heding[77]);
                // The two parts are concatenated as they are; the home telephone and office
                // telephone below are joined with "-".
                writer.WriteElementString("HomeAddressZipCode", heding[3] + heding[84]);
                // Each telephone is two header fields joined by "-". Two empty fields give the
                // single character "-", not an empty element.
                writer.WriteElementString("HomeTelephone", heding[1] + "-" + heding[25]);
                writer.WriteElementString("OfficeTelephone", heding[2] + "-" + heding[26]);
                // The email goes through formatearEmail before it is written. It is the only
                // header field that uses that helper.
                writer.WriteElementString("EmailAddress", this.c.formatearEmail(heding[27]));
                // Every WriteStartElement in this method is matched by a WriteEndElement in the
                // same order. Adding or removing one moves every later element under the wrong
                // parent.
                writer.WriteEndElement();
                // Each Part1 flag is compared with "1" exactly. Any other text, such as "Y" or "1
                // " with a trailing space, is written as N.
                writer.WriteStartElement("Part1");
                if (fCortacb[1] == "1")
                {
                    writer.WriteElementString("USCitizen", "Y");
                }
                else
                {
                    writer.WriteElementString("USCitizen", "N");
                }
                if (fCortacb[2] == "1")
                {
                    writer.WriteElementString("PRResident", "Y");
                }
                else
                {
                    writer.WriteElementString("PRResident", "N");
                }
                if (fCortacb[3] == "1")
                {
                    writer.WriteElementString("LotteryIncome", "Y");
                }
                else
                {
                    writer.WriteElementString("LotteryIncome", "N");
                }
                if (fCortacb[4] == "1")
                {
                    writer.WriteElementString("RaceTrackWinnings", "Y");
                }
                else
                {
                    writer.WriteElementString("RaceTrackWinnings", "N");
                }
                if (fCortacb[5] == "1")
                {
                    writer.WriteElementString("OtherExempt", "Y");
                }
                else
                {
                    writer.WriteElementString("OtherExempt", "N");
                }
                // AsumePayment reads [6]. The indices from [7] onward hold the grouped choices
                // handled below rather than single yes/no answers.
                if (fCortacb[6] == "1")
                {
                    writer.WriteElementString("AsumePayment", "Y");
                }
                else
                {
                    writer.WriteElementString("AsumePayment", "N");
                }
                // These checks run in order and a later match overwrites an earlier one. If both
                // [12] and [15] are "1", the result is "J", not "G", so only one source code is
                // ever written.
                valor = "";
                if (fCortacb[12] == "1")
                {
                    valor = "G";
                }
                if (fCortacb[13] == "1")
                {
                    valor = "H";
                }
                if (fCortacb[14] == "1")
                {
                    valor = "I";
                }
                if (fCortacb[15] == "1")
                {
                    valor = "J";
                }
                writer.WriteElementString("HighestSourceOfIncome", valor);
                // These two occupations are the only record values in the method that are written
                // through Trim(). Every other record text is written as stored.
                writer.WriteElementString("TaxpayerOcupation", fCorta1[8].Trim());
                writer.WriteElementString("SpouseOcupation", fCorta1[11].Trim());
                // The last flag set wins here as well. If [7] and [10] are both "1", FillingStatus
                // is "4".
                valor = "";
                if (fCortacb[7] == "1")
                {
                    valor = "1";
                }
                if (fCortacb[8] == "1")
                {
                    valor = "2";
                }
                if (fCortacb[9] == "1")
                {
                    valor = "3";
                }
                if (fCortacb[10] == "1")
                {
                    valor = "4";
                }
                writer.WriteElementString("FillingStatus", valor);
                valor = "";
                // This is the only place in the class that changes TipoAnejCO, and it can only set
                // it to true. Once one call has set it, the flag stays true on this instance for
                // every later call, even when that client has not checked the box, so Part2, Part3
                // and ScheduleCO will take the CO path.
                if (fCortacb[11] == "1")
                {
                    this.TipoAnejCO = true;
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                writer.WriteElementString("FillInScheduleCO", valor);
                writer.WriteEndElement();
                writer.WriteStartElement("Part2");
                // WagCommAllowTips carries the statement count as an attribute. Outside the CO
                // path it also holds the withheld and wage pairs as child elements.
                writer.WriteStartElement("WagCommAllowTips");
                // When Schedule CO applies, the statement count is forced to "0" and the
                // per-statement list is skipped. The total, wage and AGI fields below are then
                // written as "0" or as the Formatint of an empty string, because those figures are
                // reported inside ScheduleCO instead.
                if (this.TipoAnejCO)
                {
                    fCorta1[5] = "0";
                }
                // The attribute is whatever Formatint returns for fCorta1[5]. Under CO that entry
                // was just set to "0".
                writer.WriteAttributeString("NoWithholdingStatements", this.c.Formatint(fCorta1[5]));
                if (!this.TipoAnejCO)
                {
                    // pares counts the pairs already written so the loop can stop at four. Entries
                    // beyond the fourth in either record never appear in the XML.
                    int pares = 0;
                    if (fCortaco != null)
                    {
                        // The loop stops after 4 withholding/wage pairs. fCortaco2 is indexed with
                        // the same counter as fCortaco, so it must have at least as many entries
                        // as the pairs written.
                        for (int num26 = 0; num26 < fCortaco.Length; num26++)
                        {
                            if (pares == 4)
                            {
                                break;
                            }
                            // Each pair writes IncomeTaxWithheld and then WagesCommAllowTips, so
                            // the elements alternate: withheld, wage, withheld, wage.
                            writer.WriteElementString("IncomeTaxWithheld", this.c.Formatint(fCortaco[num26]));
                            writer.WriteElementString("WagesCommAllowTips", this.c.Formatint(fCortaco2[num26]));
                            pares++;
                        }
                    }
                }
                // This closes WagCommAllowTips. The totals written next are its siblings inside
                // Part2, not its children.
                writer.WriteEndElement();
                if (!this.TipoAnejCO)
                {
                    // Outside CO, every total comes from the Part2 record as stored: withheld
                    // [15], wages [16], tax withheld [7], federal wages [6], pensions [9] and
                    // adjusted gross income [10]. Nothing here adds up the listed pairs.
                    writer.WriteElementString("TotalIncomeTaxWithheld", this.c.Formatint(fCorta1[15]));
                    writer.WriteElementString("TotalWagesCommAllowTips", this.c.Formatint(fCorta1[16]));
                    writer.WriteElementString("IncomeTaxWithheld", this.c.Formatint(fCorta1[7]));
                    writer.WriteElementString("FederalWages", this.c.Formatint(fCorta1[6]));
                    writer.WriteElementString("IncomeAnnuitiesPensions", this.c.Formatint(fCorta1[9]));
                    writer.WriteElementString("AjustedGrossIncome", this.c.Formatint(fCorta1[10]));
                }
                else
                {
                    writer.WriteElementString("TotalIncomeTaxWithheld", "0");
                    writer.WriteElementString("TotalWagesCommAllowTips", "0");
                    writer.WriteElementString("IncomeTaxWithheld", this.c.Formatint(""));
                    writer.WriteElementString("FederalWages", this.c.Formatint(""));
                    writer.WriteElementString("IncomeAnnuitiesPensions", this.c.Formatint(""));
                    writer.WriteElementString("AjustedGrossIncome", this.c.Formatint(""));
                }
                writer.WriteEndElement();
                writer.WriteStartElement("Part3");
                // Part3's adjusted gross income is not taken from its own record. It is copied
                // from the Part2 record ([10]), or zeroed together with the deduction at [12]
                // under Schedule CO, and the copy is written back into fCorta2[11].
                if (this.TipoAnejCO)
                {
                    fCorta2[11] = "0";
                    fCorta2[12] = "0";
                }
                else
                {
                    // This copy keeps Part2's and Part3's adjusted gross income equal. Changing
                    // which index Part2 writes at [10] also changes what Part3 reports.
                    fCorta2[11] = fCorta1[10];
                }
                writer.WriteElementString("AdjustedGrossIncome", this.c.Formatint(fCorta2[11]));
                writer.WriteElementString("StdDedPersExeption", this.c.Formatint(fCorta2[12]));
                writer.WriteStartElement("AditionalDeductions");
                // Each of the three additional-deduction slots (amount at [17], [21] and [3]) is
                // written only when its amount is neither "0" nor empty. A zero entry leaves no
                // elements at all rather than an "Amount" of 0.
                if (("0" != fCorta2[17]) && ("" != fCorta2[17]))
                {
                    // Each additional-deduction slot writes four sibling elements straight under
                    // AditionalDeductions, with no wrapper per slot. A reader tells the entries
                    // apart only by their order.
                    writer.WriteElementString("EmployersIdNo", fCorta2[14].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(fCorta2[17]));
                    writer.WriteElementString("FinancialInstitutions", fCorta2[18]);
                    writer.WriteElementString("AccountNo", fCorta2[19]);
                }
                if (("0" != fCorta2[21]) && ("" != fCorta2[21]))
                {
                    writer.WriteElementString("EmployersIdNo", fCorta2[20].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(fCorta2[21]));
                    writer.WriteElementString("FinancialInstitutions", fCorta2[22]);
                    writer.WriteElementString("AccountNo", fCorta2[23]);
                }
                // The third slot's fields come earlier in the record, at [2]–[5], but the slot is
                // written last, after the slots at [14]–[19] and [20]–[23].
                if (("0" != fCorta2[3]) && ("" != fCorta2[3]))
                {
                    writer.WriteElementString("EmployersIdNo", fCorta2[2].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(fCorta2[3]));
                    writer.WriteElementString("FinancialInstitutions", fCorta2[4]);
                    writer.WriteElementString("AccountNo", fCorta2[5]);
                }
                writer.WriteEndElement();
                writer.WriteElementString("TotContributionsIndRetirementAcct", this.c.Formatint(fCorta2[13]));
                writer.WriteStartElement("HealthPlanContributions");
                // All health-plan entries go inside one Detail element, again without a wrapper
                // per entry, so two filled entries produce two runs of six siblings in the same
                // Detail.
                writer.WriteStartElement("Detail");
                // Each health-plan detail is gated on its employer id being non-empty, not on its
                // amount. A filled id with no amount still writes a block.
                if ("" != fCorta2[8])
                {
                    writer.WriteElementString("EmployersIdNo", fCorta2[8].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(fCorta2[9]));
                    writer.WriteElementString("Institution", fCorta2[10]);
                    writer.WriteElementString("Account", this.c.Formatint(fCorta2[15]));
                    writer.WriteElementString("Deductible", this.c.Formatint(fCorta2[16]));
                    writer.WriteElementString("Type", fCorta2[44]);
                }
                if ("" != fCorta2[45])
                {
                    writer.WriteElementString("EmployersIdNo", fCorta2[45].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(fCorta2[46]));
                    writer.WriteElementString("Institution", fCorta2[47]);
                    writer.WriteElementString("Account", fCorta2[48]);
                    writer.WriteElementString("Deductible", this.c.Formatint(fCorta2[49]));
                    writer.WriteElementString("Type", fCorta2[50]);
                }
                writer.WriteEndElement();
                // TotalContribution is taken from [57] as stored. Nothing here sums the entries
                // above, so the total depends entirely on the record.
                writer.WriteElementString("TotalContribution", this.c.Formatint(fCorta2[57]));
                writer.WriteEndElement();
                writer.WriteElementString("ContGovPensionretirementSystems", this.c.Formatint(fCorta2[24]));
                writer.WriteElementString("DeductionsVeterans", this.c.Formatint(fCorta2[25]));
                writer.WriteElementString("OrdinaryNecesaryExpenses", this.c.Formatint(fCorta2[26]));
                // AutomobileLoanInterest is always written, even when all its fields are empty.
                // Its employer id comes from [1], away from the bank and loan number at [28] and
                // [29] and the amount at [27].
                writer.WriteStartElement("AutomobileLoanInterest");
                writer.WriteElementString("Bank", fCorta2[28]);
                writer.WriteElementString("LoanNumber", fCorta2[29]);
                writer.WriteElementString("EmployersIdNo", fCorta2[1].Replace("-", ""));
                writer.WriteElementString("Amount", this.c.Formatint(fCorta2[27]));
                writer.WriteEndElement();
                writer.WriteElementString("YoungPeopleWork", this.c.Formatint(fCorta2[30]));
                writer.WriteElementString("EducContAcct", this.c.Formatint(fCorta2[31]));
                writer.WriteElementString("PersonalComputerDepend", this.c.Formatint(fCorta2[32]));
                // This amount is read from [7], out of order with its neighbours at [30]–[33].
                writer.WriteElementString("UniversityOfPuertoRicoFund", this.c.Formatint(fCorta2[7]));
                writer.WriteElementString("DeductionBothWork", this.c.Formatint(fCorta2[33]));
                writer.WriteElementString("TotAdditionalDeductions", this.c.Formatint(fCorta2[35]));
                writer.WriteElementString("TelephoneServicePayment", this.c.Formatint(fCorta2[43]));
                // Dependants are reported as three count and amount pairs: non-university
                // [6]/[37], university [34]/[39] and disabled [38]/[40].
                writer.WriteStartElement("ExemptionDependants");
                writer.WriteElementString("NonUniversityTotal", this.c.Formatint(fCorta2[6]));
                writer.WriteElementString("NonUnversityAmount", this.c.Formatint(fCorta2[37]));
                writer.WriteElementString("UniversityTotal", this.c.Formatint(fCorta2[34]));
                writer.WriteElementString("UniversityAmount", this.c.Formatint(fCorta2[39]));
                writer.WriteElementString("DisabledTotal", this.c.Formatint(fCorta2[38]));
                writer.WriteElementString("DisabledAmount", this.c.Formatint(fCorta2[40]));
                writer.WriteEndElement();
                writer.WriteElementString("TotalExemptionDependants", this.c.Formatint(fCorta2[36]));
                writer.WriteElementString("TotaldeductionsExemptions", this.c.Formatint(fCorta2[41]));
                writer.WriteElementString("NetTaxableIncome", this.c.Formatint(fCorta2[42]));
                writer.WriteEndElement();
                // Part4 reads only fCorta3. It mostly follows index order from [1] to [21], except
                // that the solar credit and tax liability come from [26] and [27] and the
                // overpayment and special contribution from [28] and [29].
                writer.WriteStartElement("Part4");
                writer.WriteElementString("TaxDetermined", this.c.Formatint(fCorta3[1]));
                writer.WriteElementString("CreditSalariedTaxpayers", this.c.Formatint(fCorta3[2]));
                writer.WriteElementString("CreditContributionsEducFund", this.c.Formatint(fCorta3[3]));
                writer.WriteElementString("CreditAlternatePowerCar", this.c.Formatint(fCorta3[4]));
                writer.WriteElementString("CreditSolarPowerEquip", this.c.Formatint(fCorta3[26]));
                writer.WriteElementString("TaxLiability", this.c.Formatint(fCorta3[27]));
                writer.WriteStartElement("TaxWithheld");
                writer.WriteElementString("TaxWithheldWages", this.c.Formatint(fCorta3[5]));
                writer.WriteElementString("TaxWithheldAnnuities", this.c.Formatint(fCorta3[6]));
                writer.WriteElementString("CompensatoryCreditForPens", this.c.Formatint(fCorta3[7]));
                writer.WriteElementString("CreditForWork", this.c.Formatint(fCorta3[8]));
                writer.WriteElementString("TotalTaxWithheld", this.c.Formatint(fCorta3[9]));
                writer.WriteEndElement();
                writer.WriteElementString("AmounttaxDue", this.c.Formatint(fCorta3[10]));
                writer.WriteElementString("LessAutomaticExtension", this.c.Formatint(fCorta3[11]));
                writer.WriteElementString("BalanceTaxDue", this.c.Formatint(fCorta3[12]));
                // LessAmountPaid groups the amount paid with the return, one other electronic
                // transaction, and the interest, surcharge and penalty amounts, with their
                // combined amount at [19].
                writer.WriteStartElement("LessAmountPaid");
                writer.WriteElementString("WithReturn", this.c.Formatint(fCorta3[13]));
                writer.WriteStartElement("OtherElectronicsTrans");
                // The transaction number is written as raw text, while its amount goes through
                // Formatint.
                writer.WriteElementString("TransactionNumber", fCorta3[14]);
                writer.WriteElementString("Amount", this.c.Formatint(fCorta3[15]));
                writer.WriteEndElement();
                writer.WriteElementString("Interest", this.c.Formatint(fCorta3[16]));
                writer.WriteElementString("Surcharge", this.c.Formatint(fCorta3[17]));
                writer.WriteElementString("Penalties", this.c.Formatint(fCorta3[18]));
                writer.WriteElementString("AmountSurchargePenalties", this.c.Formatint(fCorta3[19]));
                writer.WriteEndElement();
                // BalancetaxDue differs from the earlier BalanceTaxDue only in letter case. XML
                // names are case-sensitive, so these are two separate elements.
                writer.WriteElementString("BalancetaxDue", this.c.Formatint(fCorta3[20]));
                // The caller reads the balance due back through BalancependdePago once the file is
                // written.
                this.BalancependdePago = fCorta3[20];
                writer.WriteElementString("AmountOverPaid", this.c.Formatint(fCorta3[28]));
                writer.WriteElementString("SpecialContribution", this.c.Formatint(fCorta3[29]));
                writer.WriteElementString("AmountToBeRefunded", this.c.Formatint(fCorta3[21]));
                // The raw refund text is kept so the Payment block below can decide whether a
                // payment date and amount apply.
                this.CantidadaReint = fCorta3[21];
                valor = "";
                writer.WriteEndElement();
                writer.WriteStartElement("Part5");
                // If both account-type flags are "1", Savings wins. If neither is, the empty
                // string is written.
                if (fCorta3[31] == "1")
                {
                    valor = "Checks";
                }
                if (fCorta3[32] == "1")
                {
                    valor = "Savings";
                }
                writer.WriteElementString("TypeAccount", valor);
                // RouteNo comes from [23] and AccountNumber from [22], the reverse of their order
                // in the record. The Payment block reads them the same way.
                writer.WriteElementString("RouteNo", fCorta3[23]);
                writer.WriteElementString("AccountNumber", fCorta3[22]);
                writer.WriteElementString("AccountInNameof", fCorta3[24]);
                writer.WriteElementString("AccountInNameOfSpouse", fCorta3[25]);
                // The preparer details come from the setup record, whose key has no client id.
                // Every client's file therefore carries the same values here.
                writer.WriteElementString("SpecialistsName", configuracion[1]);
                writer.WriteElementString("NameFirmBusiness", configuracion[3]);
                writer.WriteElementString("RegistrationNo", configuracion[12]);
                writer.WriteElementString("EmployersIdentificationNo", configuracion[8]);
                // SelfEmployed is Y only when setup entry [16] is exactly "1".
                if (configuracion[16] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                writer.WriteElementString("SelfEmployed", valor);
                writer.WriteElementString("Address", configuracion[4]);
                writer.WriteElementString("Address2", configuracion[10]);
                writer.WriteElementString("City", configuracion[11]);
                writer.WriteElementString("State", configuracion[13]);
                // When the formatted ZIP comes back empty, the placeholder "00000-0000" is written
                // so the element is never blank.
                valor = this.c.FormatZZ(configuracion[14] + "-" + configuracion[21]);
                if (valor == "")
                {
                    valor = "00000-0000";
                }
                writer.WriteElementString("ZipCode", valor);
                valor = this.fc.transformaDD_MM_YYYYaxlmdate(this.fc.FormatDat(this.Eileconfecha));
                // The Date element is added only when Eileconfecha is neither null nor empty;
                // otherwise the element is left out.
                if ((this.Eileconfecha != "") && (this.Eileconfecha != null))
                {
                    // For the written Date, transformaDD_MM_YYYYaxlmdate is applied first and
                    // FormatDat second.
                    writer.WriteElementString("Date", this.fc.FormatDat(this.fc.transformaDD_MM_YYYYaxlmdate(this.Eileconfecha)));
                }
                if (heding[139] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                writer.WriteElementString("TaxReturnPrepPayment", valor);
                // This closes Part5. The main return is complete, and everything after this point
                // is an optional schedule or one of the two fixed closing blocks.
                writer.WriteEndElement();
                // The flat record holds one or more blocks, and each block starts with the
                // base.DSP marker. Every field is read at a fixed offset from where the marker was
                // found, up to marker + 113, so a block needs 113 more entries after its
                // marker. A record with two markers produces two ScheduleA1 elements.
                if (this.TipoAnejA1 && ((registro = this.c.BinRecordLectorI(clienteid + base.AnejA1, this.Servidor)) != null))
                {
                    // The scan tests every position, including positions inside a block already
                    // written. A field whose value equals the marker would also start a new
                    // ScheduleA1 at that point.
                    for (posA1 = 0; posA1 < registro.Length; posA1++)
                    {
                        if (base.DSP != registro[posA1])
                        {
                            continue;
                        }
                        // Each marker produces one ScheduleA1 with Part1, holding the head of
                        // household and dependents, and Part2, holding the education
                        // beneficiaries.
                        writer.WriteStartElement("ScheduleA1");
                        writer.WriteStartElement("Part1");
                        writer.WriteStartElement("HeadofHousehold");
                        // The head of household is written only when its name at +1 is filled.
                        // Otherwise HeadofHousehold stays an empty element, but the Dependents
                        // that follow are still written.
                        if (registro[1 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[1 + posA1]);
                            if (registro[2 + posA1] == "")
                            {
                                registro[2 + posA1] = "-";
                            }
                            // An empty initial is replaced by "-" in the record itself before it
                            // is written. Dependents below write "-" without changing the record.
                            writer.WriteElementString("Initial", registro[2 + posA1]);
                            writer.WriteElementString("LastName", registro[3 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[4 + posA1]);
                            writer.WriteElementString("Relationship", registro[6 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            // The head of household category is always written as "J"; dependents
                            // take theirs from the record.
                            writer.WriteElementString("Category", "J");
                            // A1 dates go through formatofechaCCYY_MM_DDEfile rather than the
                            // FormatDat used in the main parts. Every birth date in this schedule
                            // uses that converter.
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[5 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[7 + posA1].Replace("-", ""));
                        }
                        writer.WriteEndElement();
                        writer.WriteStartElement("Dependents");
                        // There are eight dependent slots of 8 fields each, starting at +8. Within
                        // a slot: name +0, initial +1, last +2, second last +3, birth date +4,
                        // relationship +5, category +6, SSN +7. For example, the second slot runs
                        // from +16 to +23.
                        if (registro[8 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[8 + posA1]);
                            if (registro[9 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[9 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[10 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[11 + posA1]);
                            // Unlike the other dependent slots, the first one writes no
                            // RelationshipDescription element.
                            writer.WriteElementString("Relationship", registro[13 + posA1]);
                            writer.WriteElementString("Category", registro[14 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[12 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[15 + posA1].Replace("-", ""));
                        }
                        // From the second slot on, each slot follows the layout described above,
                        // with bases at +16, +24, +32, +40, +48, +56 and +64. Only the base
                        // changes. For example, the last slot covers +64 to +71.
                        if (registro[16 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[16 + posA1]);
                            if (registro[17 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[17 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[18 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[19 + posA1]);
                            writer.WriteElementString("Relationship", registro[21 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", registro[22 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[20 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[23 + posA1].Replace("-", ""));
                        }
                        // In the third slot the name is at +24, the birth date at +28, the
                        // relationship at +29, the category at +30 and the SSN at +31.
                        if (registro[24 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[24 + posA1]);
                            if (registro[25 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[25 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[26 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[27 + posA1]);
                            writer.WriteElementString("Relationship", registro[29 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", registro[30 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[28 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[31 + posA1].Replace("-", ""));
                        }
                        if (registro[32 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[32 + posA1]);
                            if (registro[33 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[33 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[34 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[35 + posA1]);
                            writer.WriteElementString("Relationship", registro[37 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", registro[38 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[36 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[39 + posA1].Replace("-", ""));
                        }
                        // Empty slots are skipped completely, so a filled slot after an empty one
                        // is written directly after the previous filled slot. The XML gives no
                        // sign of the gap.
                        if (registro[40 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[40 + posA1]);
                            if (registro[41 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[41 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[42 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[43 + posA1]);
                            writer.WriteElementString("Relationship", registro[45 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", registro[46 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[44 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[47 + posA1].Replace("-", ""));
                        }
                        if (registro[48 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[48 + posA1]);
                            if (registro[49 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[49 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[50 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[51 + posA1]);
                            writer.WriteElementString("Relationship", registro[53 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", registro[54 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[52 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[55 + posA1].Replace("-", ""));
                        }
                        if (registro[56 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[56 + posA1]);
                            if (registro[57 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[57 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[58 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[59 + posA1]);
                            writer.WriteElementString("Relationship", registro[61 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", registro[62 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[60 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[63 + posA1].Replace("-", ""));
                        }
                        if (registro[64 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[64 + posA1]);
                            if (registro[65 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[65 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[66 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[67 + posA1]);
                            writer.WriteElementString("Relationship", registro[69 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", registro[70 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[68 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[71 + posA1].Replace("-", ""));
                        }
                        // This is the eighth and last dependent slot, running from +72 to +79,
                        // right before the beneficiary slots that start at +80.
                        if (registro[72 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[72 + posA1]);
                            if (registro[73 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[73 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[74 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[75 + posA1]);
                            writer.WriteElementString("Relationship", registro[77 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", registro[78 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[76 + posA1]));
                            writer.WriteElementString("SocialSecurityNo", registro[79 + posA1].Replace("-", ""));
                        }
                        // These two ends close Dependents and then ScheduleA1's Part1.
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("Part2");
                        writer.WriteStartElement("BeneficiariesEducationalContribution");
                        // There are three beneficiary slots of 11 fields each, starting at +80
                        // (80, 91, 102). Their ContributedAmount and the total at +113 are
                        // written raw, without Formatint.
                        if (registro[80 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[80 + posA1]);
                            // As with dependents, an empty initial is written as "-" while the
                            // record keeps its empty value.
                            if (registro[81 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[81 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[82 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[83 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[84 + posA1]));
                            writer.WriteElementString("Relationship", registro[85 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("SocialSecurityNo", registro[86 + posA1].Replace("-", ""));
                            writer.WriteElementString("FinancialInstitution", registro[87 + posA1]);
                            writer.WriteElementString("AccountNumber", registro[88 + posA1]);
                            writer.WriteElementString("EmployersIdNo", registro[89 + posA1].Replace("-", ""));
                            writer.WriteElementString("ContributedAmount", registro[90 + posA1]);
                        }
                        if (registro[91 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[91 + posA1]);
                            if (registro[92 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[92 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[93 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[94 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[95 + posA1]));
                            writer.WriteElementString("Relationship", registro[96 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("SocialSecurityNo", registro[97 + posA1].Replace("-", ""));
                            writer.WriteElementString("FinancialInstitution", registro[98 + posA1]);
                            writer.WriteElementString("AccountNumber", registro[99 + posA1]);
                            writer.WriteElementString("EmployersIdNo", registro[100 + posA1].Replace("-", ""));
                            writer.WriteElementString("ContributedAmount", registro[101 + posA1]);
                        }
                        // The third beneficiary occupies +102 to +112, and TotalContributions
                        // follows right after at +113.
                        if (registro[102 + posA1] != "")
                        {
                            writer.WriteElementString("Name", registro[102 + posA1]);
                            if (registro[103 + posA1] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", registro[103 + posA1]);
                            }
                            writer.WriteElementString("LastName", registro[104 + posA1]);
                            writer.WriteElementString("SecondLastName", registro[105 + posA1]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(registro[106 + posA1]));
                            writer.WriteElementString("Relationship", registro[107 + posA1]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("SocialSecurityNo", registro[108 + posA1].Replace("-", ""));
                            writer.WriteElementString("FinancialInstitution", registro[109 + posA1]);
                            writer.WriteElementString("AccountNumber", registro[110 + posA1]);
                            writer.WriteElementString("EmployersIdNo", registro[111 + posA1].Replace("-", ""));
                            writer.WriteElementString("ContributedAmount", registro[112 + posA1]);
                        }
                        writer.WriteEndElement();
                        // TotalContributions is written even when no beneficiary slot is filled,
                        // using the raw value at +113.
                        writer.WriteElementString("TotalContributions", registro[113 + posA1]);
                        // These ends close Part2 and then the ScheduleA1 for this marker. The scan
                        // then moves to the next position and may find another block.
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                    }
                }
                if (this.TipoAnejCO)
                {
                    // ScheduleCO is written only when its main record can be read. The three
                    // detail records fall back to empty arrays, so a missing detail record gives
                    // an empty amount list instead of an error.
                    string[] anejoCO = this.c.BinRecordLectorI(clienteid + base.AnejoCO, this.Servidor);
                    if (anejoCO != null)
                    {
                        // Going by the order they are written below, W supplies the Column A
                        // amounts, Y Column B and X Column C.
                        string[] anejoCOW = this.c.BinRecordLectorI(clienteid + base.AnejoCOW, this.Servidor) ?? new string[0];
                        string[] anejoCOY = this.c.BinRecordLectorI(clienteid + base.AnejoCOY, this.Servidor) ?? new string[0];
                        string[] anejoCOX = this.c.BinRecordLectorI(clienteid + base.AnejoCOX, this.Servidor) ?? new string[0];
                        writer.WriteStartElement("ScheduleCO");
                        writer.WriteStartElement("Item1");
                        writer.WriteStartElement("ColumnA");
                        writer.WriteStartElement("TaxWithHeld");
                        // indice is reset to 0 before each column so every list starts at the
                        // first entry of its own record.
                        indice = 0;
                        // Only entries that are exactly "0" are skipped; empty strings are still
                        // written through Formatint. A missing detail record lists no amounts.
                        while (anejoCOW.Length > indice)
                        {
                            // The limit counts positions, not amounts written. With entries "5",
                            // "0", "7", "8", "9", only 5, 7 and 8 are written: the "0" is skipped
                            // and the fifth entry lies past the limit of four.
                            if (4 == indice)
                            {
                                break;
                            }
                            if ("0" != anejoCOW[indice])
                            {
                                writer.WriteElementString("Amount", this.c.Formatint(anejoCOW[indice]));
                            }
                            indice++;
                        }
                        writer.WriteEndElement();
                        writer.WriteElementString("Total", this.c.Formatint(anejoCO[5]));
                        writer.WriteEndElement();
                        // Each column lists at most 4 non-"0" amounts from its own record,
                        // followed by a total taken from the main CO record.
                        writer.WriteStartElement("ColumnB");
                        writer.WriteStartElement("TaxPayer");
                        indice = 0;
                        while (anejoCOY.Length > indice)
                        {
                            if (4 == indice)
                            {
                                break;
                            }
                            if ("0" != anejoCOY[indice])
                            {
                                writer.WriteElementString("Amount", this.c.Formatint(anejoCOY[indice]));
                            }
                            indice++;
                        }
                        writer.WriteEndElement();
                        writer.WriteElementString("Total", this.c.Formatint(anejoCO[6]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("ColumnC");
                        writer.WriteStartElement("Spouse");
                        indice = 0;
                        while (anejoCOX.Length > indice)
                        {
                            if (4 == indice)
                            {
                                break;
                            }
                            if ("0" != anejoCOX[indice])
                            {
                                writer.WriteElementString("Amount", this.c.Formatint(anejoCOX[indice]));
                            }
                            indice++;
                        }
                        writer.WriteEndElement();
                        writer.WriteElementString("Total", this.c.Formatint(anejoCO[7]));
                        writer.WriteEndElement();
                        // Item1 ends with the total of withholding statements from [1], which is
                        // also taken as stored.
                        writer.WriteElementString("TotalWithHoldinStatements", this.c.Formatint(anejoCO[1]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item2");
                        // Items 2 to 4 copy single amounts per column. Item2 has columns A to C at
                        // [8]–[10], while Items 3 and 4 have only columns B and C.
                        writer.WriteElementString("ColumnA", this.c.Formatint(anejoCO[8]));
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[9]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[10]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item3");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[11]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[12]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item4");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[13]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[14]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item5");
                        // Item5 is written as the fixed figure 3075 in both columns, whatever the
                        // client data holds.
                        writer.WriteElementString("ColumnB", "3075");
                        writer.WriteElementString("ColumnC", "3075");
                        writer.WriteEndElement();
                        // Item6 groups parts A to K. A and B hold lists with their own totals, C
                        // to E are plain column pairs, F adds loan details to its pair, and G to K
                        // are column pairs again.
                        writer.WriteStartElement("Item6");
                        writer.WriteStartElement("A");
                        writer.WriteStartElement("List");
                        // Part A has up to three entries of four fields, starting at [15], [19]
                        // and [23]. Each entry is written only when its employer id is filled,
                        // regardless of its amount.
                        if (anejoCO[15] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", anejoCO[15].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(anejoCO[16]));
                            writer.WriteElementString("FinancialInstitution", anejoCO[17]);
                            writer.WriteElementString("AccountNumber", anejoCO[18]);
                        }
                        if (anejoCO[19] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", anejoCO[19].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(anejoCO[20]));
                            writer.WriteElementString("FinancialInstitution", anejoCO[21]);
                            writer.WriteElementString("AccountNumber", anejoCO[22]);
                        }
                        if (anejoCO[23] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", anejoCO[23].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(anejoCO[24]));
                            writer.WriteElementString("FinancialInstitution", anejoCO[25]);
                            writer.WriteElementString("AccountNumber", anejoCO[26]);
                        }
                        writer.WriteEndElement();
                        writer.WriteStartElement("Total");
                        // Part A's column totals come from [27] and [28] as stored.
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[27]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[28]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("B");
                        writer.WriteStartElement("List");
                        // Part B's list entries sit at [88]–[99], after the F–K items, while
                        // its totals come from [80] and [81].
                        if (anejoCO[88] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", anejoCO[88].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(anejoCO[89]));
                            writer.WriteElementString("FinancialInstitution", anejoCO[90]);
                            writer.WriteElementString("AccountNumber", anejoCO[91]);
                            writer.WriteElementString("Deductible", this.c.Formatint(anejoCO[92]));
                            writer.WriteElementString("Type", anejoCO[93]);
                        }
                        // Part B's second entry uses the same six-field layout, starting at [94].
                        if (anejoCO[94] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", anejoCO[94].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(anejoCO[95]));
                            writer.WriteElementString("FinancialInstitution", anejoCO[96]);
                            writer.WriteElementString("AccountNumber", anejoCO[97]);
                            writer.WriteElementString("Deductible", this.c.Formatint(anejoCO[98]));
                            writer.WriteElementString("Type", anejoCO[99]);
                        }
                        writer.WriteEndElement();
                        writer.WriteStartElement("Total");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[80]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[81]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("C");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[29]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[30]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("D");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[31]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[32]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("E");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[33]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[34]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("F");
                        writer.WriteElementString("FinancialInstitution", anejoCO[35]);
                        writer.WriteElementString("LoanNumber", anejoCO[36]);
                        // The employer id for item F is stored at [67], away from the other F
                        // fields at [35]–[38].
                        writer.WriteElementString("EmployersIdNo", anejoCO[67].Replace("-", ""));
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[37]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[38]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("G");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[39]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[40]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("H");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[41]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[42]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("I");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[43]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[44]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("J");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[45]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[46]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("K");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[47]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[48]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item7");
                        // From Item7 on, the main CO record is read in index order from [49] to
                        // [66]. Most lines take a column pair, LineD takes one amount and Item12
                        // one total.
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[49]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[50]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item8");
                        // Item8 has five lines. LineA to LineC each write a Total and an Amount,
                        // LineD writes only an Amount, and LineE writes a column pair.
                        writer.WriteStartElement("LineA");
                        writer.WriteElementString("Total", this.c.Formatint(anejoCO[51]));
                        writer.WriteElementString("Amount", this.c.Formatint(anejoCO[52]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("LineB");
                        writer.WriteElementString("Total", this.c.Formatint(anejoCO[53]));
                        writer.WriteElementString("Amount", this.c.Formatint(anejoCO[54]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("LineC");
                        writer.WriteElementString("Total", this.c.Formatint(anejoCO[55]));
                        writer.WriteElementString("Amount", this.c.Formatint(anejoCO[56]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("LineD");
                        writer.WriteElementString("Amount", this.c.Formatint(anejoCO[57]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("LineE");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[58]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[59]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item9");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[60]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[61]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item10");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[62]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[63]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item11");
                        writer.WriteElementString("ColumnB", this.c.Formatint(anejoCO[64]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(anejoCO[65]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item12");
                        writer.WriteElementString("Total", this.c.Formatint(anejoCO[66]));
                        writer.WriteEndElement();
                        // This closes ScheduleCO. The highest index read is [99], so the main CO
                        // record needs at least 100 entries or the method fails and returns false.
                        writer.WriteEndElement();
                    }
                }
                if (this.TipoAnejCH && ((registro = this.c.BinRecordLectorI(clienteid + base.AnejoCH, this.Servidor)) != null))
                {
                    writer.WriteStartElement("ScheduleCH");
                    writer.WriteStartElement("Part1");
                    // The CH record is read at fixed indices [1]–[21] with no marker scan, so at
                    // most one ScheduleCH is emitted.
                    writer.WriteElementString("NameParent", registro[1]);
                    // Up to five child names are written, and each only when filled. Empty slots
                    // are left out rather than written empty.
                    if (registro[2] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[2]);
                    }
                    if (registro[3] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[3]);
                    }
                    if (registro[4] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[4]);
                    }
                    if (registro[5] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[5]);
                    }
                    if (registro[6] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[6]);
                    }
                    writer.WriteElementString("SocialSecurityNo", registro[7].Replace("-", ""));
                    // Part1's date is assembled as [19]-[8]-[18] and formatted. Part2's date
                    // below is assembled the same way from its own slots but written raw.
                    writer.WriteElementString("Date", this.fc.FormatDat(registro[19] + "-" + registro[8] + "-" + registro[18]));
                    writer.WriteEndElement();
                    writer.WriteStartElement("Part2");
                    // Part2 reads its own parent name at [9] and the taxable years at [10].
                    writer.WriteElementString("NameParent", registro[9]);
                    writer.WriteElementString("TaxableYearsSpecify", registro[10]);
                    // In Part2, the presence checks read [11]–[15] while the child names written
                    // come from [2]–[6], the Part1 name slots.
                    if (registro[11] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[2]);
                    }
                    if (registro[12] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[3]);
                    }
                    if (registro[13] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[4]);
                    }
                    if (registro[14] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[5]);
                    }
                    if (registro[15] != "")
                    {
                        writer.WriteElementString("NameOfChild", registro[6]);
                    }
                    // Part2's SSN comes from [16]. Since [21] is read on the next line, the CH
                    // record needs at least 22 entries.
                    writer.WriteElementString("SocialSecurityNo", registro[16].Replace("-", ""));
                    writer.WriteElementString("Date", registro[21] + "-" + registro[17] + "-" + registro[20]);
                    writer.WriteEndElement();
                    writer.WriteEndElement();
                }
                if (this.TipoAnejH && ((registro = this.c.BinRecordLectorI(clienteid + base.AnejoH, this.Servidor)) != null))
                {
                    // As in the A1 scan, every position is tested against the marker. The +49 test
                    // runs for each marker found, so a marker within the last 49 entries pushes
                    // the index out of range and the whole method returns false.
                    for (posH = 0; posH < registro.Length; posH++)
                    {
                        // A Schedule H block is emitted only where the marker matches and its
                        // field at +49 is non-empty. Every other offset in the block is relative
                        // to the marker position posH.
                        if ((base.DSP == registro[posH]) && (registro[posH + 49] != ""))
                        {
                            writer.WriteStartElement("ScheduleH");
                            writer.WriteStartElement("Form");
                            valor = "";
                            // Each of these choices is a group of "1" flags where the last one set
                            // wins. If no flag is set, the element is written empty.
                            if (registro[51 + posH] == "1")
                            {
                                valor = "TaxPayer";
                            }
                            if (registro[52 + posH] == "1")
                            {
                                valor = "Spouse";
                            }
                            // For example, if both [51] and [52] are "1", RecipientPension is
                            // Spouse.
                            writer.WriteElementString("RecipientPension", valor);
                            valor = "";
                            if (registro[56 + posH] == "1")
                            {
                                valor = "Ela";
                            }
                            if (registro[57 + posH] == "1")
                            {
                                valor = "Federal";
                            }
                            if (registro[58 + posH] == "1")
                            {
                                valor = "Private";
                            }
                            // PensionGranted reads [56]–[58], and PlaceServicePerformed below
                            // reads [53]–[55]. The element order therefore differs from the record
                            // order.
                            writer.WriteElementString("PensionGranted", valor);
                            valor = "";
                            if (registro[53 + posH] == "1")
                            {
                                valor = "PR";
                            }
                            if (registro[54 + posH] == "1")
                            {
                                valor = "USA";
                            }
                            if (registro[55 + posH] == "1")
                            {
                                valor = "Other";
                            }
                            writer.WriteElementString("PlaceServicePerformed", valor);
                            // The date is built as [3]-[2]-[1] from the block start and written
                            // without going through FormatDat.
                            writer.WriteElementString("DateReceivingPension", registro[3 + posH] + "-" + registro[2 + posH] + "-" + registro[1 + posH]);
                            writer.WriteStartElement("Part1");
                            // CostAnnuity at +5 is the first numeric field. The block's single
                            // amounts run from +5 to +18, and the year and amount lists from +19
                            // to +48.
                            writer.WriteElementString("CostAnnuity", this.c.Formatint(registro[5 + posH]));
                            writer.WriteStartElement("PensionReceivedPreviousYRS");
                            // The first year/amount pair is always written, even when empty. Up to
                            // four more are added only when their year is filled. The fifth pair
                            // stores its amount before its year ([43] amount, [44] year). The
                            // bare Amount after the pairs is the subtotal.
                            writer.WriteElementString("Year", registro[19 + posH]);
                            writer.WriteElementString("Amount", this.c.Formatint(registro[23 + posH]));
                            if (registro[20 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[20 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[24 + posH]));
                            }
                            if (registro[21 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[21 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[25 + posH]));
                            }
                            if (registro[22 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[22 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[26 + posH]));
                            }
                            if (registro[44 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[44 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[43 + posH]));
                            }
                            writer.WriteElementString("Amount", this.c.Formatint(registro[6 + posH]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("Less");
                            // A dot is a legal character in an XML element name, so
                            // A.TaxablePension and B.TaxExempt are each written as a single
                            // element name.
                            writer.WriteStartElement("A.TaxablePension");
                            // This uses the same layout as the previous-years list: a leading
                            // pair, then optional pairs, and the fifth pair again stores amount
                            // then year ([45], [46]).
                            writer.WriteElementString("Year", registro[27 + posH]);
                            writer.WriteElementString("Amount", this.c.Formatint(registro[31 + posH]));
                            if (registro[28 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[28 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[32 + posH]));
                            }
                            if (registro[29 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[29 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[33 + posH]));
                            }
                            if (registro[30 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[30 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[34 + posH]));
                            }
                            if (registro[46 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[46 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[45 + posH]));
                            }
                            writer.WriteElementString("Amount", this.c.Formatint(registro[7 + posH]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("B.TaxExempt");
                            // The pattern repeats: a leading pair, optional pairs, and the fifth
                            // stored as amount [47] then year [48].
                            writer.WriteElementString("Year", registro[35 + posH]);
                            writer.WriteElementString("Amount", this.c.Formatint(registro[39 + posH]));
                            if (registro[36 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[36 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[40 + posH]));
                            }
                            if (registro[37 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[37 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[41 + posH]));
                            }
                            if (registro[38 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[38 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[42 + posH]));
                            }
                            if (registro[48 + posH] != "")
                            {
                                writer.WriteElementString("Year", registro[48 + posH]);
                                writer.WriteElementString("Amount", this.c.Formatint(registro[47 + posH]));
                            }
                            writer.WriteElementString("Amount", this.c.Formatint(registro[8 + posH]));
                            writer.WriteEndElement();
                            writer.WriteEndElement();
                            // Total, CostPension and CostRecovered at +9 to +11 are written inside
                            // Part1 after the Less group closes.
                            writer.WriteElementString("Total", this.c.Formatint(registro[9 + posH]));
                            writer.WriteElementString("CostPension", this.c.Formatint(registro[10 + posH]));
                            writer.WriteElementString("CostRecovered", this.c.Formatint(registro[11 + posH]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("Part2");
                            // Part2 writes the seven amounts from +12 to +18 in index order.
                            writer.WriteElementString("TotalAmountReceived", this.c.Formatint(registro[12 + posH]));
                            writer.WriteElementString("TaxExemptAmount", this.c.Formatint(registro[13 + posH]));
                            writer.WriteElementString("PensionIncomeLess", this.c.Formatint(registro[14 + posH]));
                            writer.WriteElementString("CostRecovered", this.c.Formatint(registro[15 + posH]));
                            writer.WriteElementString("PensionIncomeExcess", this.c.Formatint(registro[16 + posH]));
                            writer.WriteElementString("TaxablePensionIncome", this.c.Formatint(registro[17 + posH]));
                            writer.WriteElementString("TaxWithheldOnAnnuity", this.c.Formatint(registro[18 + posH]));
                            writer.WriteEndElement();
                            // These ends close Form and then ScheduleH. The scan continues, so
                            // each further marker with data at +49 adds another ScheduleH.
                            writer.WriteEndElement();
                            writer.WriteEndElement();
                        }
                    }
                }
                // ScheduleI uses two records: the first holds the expense figures for both owners
                // and the second holds the depreciation rows. When the first is missing, the
                // 200-entry blank array still covers indices up to 62, so both passes are written
                // from empty values.
                if (this.TipoAnejI)
                {
                    string[] anejoI = this.c.BinRecordLectorI(clienteid + base.AnejoI, this.Servidor);
                    if (anejoI == null)
                    {
                        anejoI = vacio;
                    }
                    for (num7 = 0; num7 < anejoI.Length; num7++)
                    {
                        anejoI[num7].Trim();
                    }
                    string[] anejoI2 = this.c.BinRecordLectorI(clienteid + base.AnejoI2, this.Servidor);
                    if (anejoI2 == null)
                    {
                        anejoI2 = vacio;
                    }
                    for (num27 = 0; num27 < anejoI2.Length; num27++)
                    {
                        anejoI2[num27].Trim();
                    }
                    if (anejoI != null)
                    {
                        dueno = 0;
                        // This loop runs exactly twice, with dueno = 0 and then dueno = 40. The
                        // first pass is labelled Taxpayer and the second Spouse, each reading its
                        // fields at dueno + 1 through dueno + 22. The first record must
                        // therefore hold at least 63 entries.
                        while (dueno < 60)
                        {
                            valor = "";
                            writer.WriteStartElement("ScheduleI");
                            if (dueno == 0)
                            {
                                valor = "Taxpayer";
                            }
                            if (dueno == 40)
                            {
                                valor = "Spouse";
                            }
                            // On the first pass this writes "Taxpayer" and on the second "Spouse".
                            // The owner tests in Part2 below compare against the same text.
                            writer.WriteElementString("FillIn", valor);
                            writer.WriteStartElement("Part1");
                            writer.WriteStartElement("MealsEntertainment");
                            // Fields map one-to-one to dueno + 1 through dueno + 22. On the spouse
                            // pass, MealsEntertainment's TotalExpenses is therefore read from [41]
                            // and DeductionOrdinaryExpenses from [62].
                            writer.WriteElementString("TotalExpenses", this.c.Formatint(anejoI[1 + dueno]));
                            writer.WriteElementString("ReimbursedExpenses", this.c.Formatint(anejoI[2 + dueno]));
                            writer.WriteElementString("Difference1B", this.c.Formatint(anejoI[3 + dueno]));
                            writer.WriteElementString("Difference1A", this.c.Formatint(anejoI[4 + dueno]));
                            writer.WriteElementString("Enter50percent", this.c.Formatint(anejoI[5 + dueno]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("OtherExpenses");
                            writer.WriteElementString("CostMaintenanceUniforms", this.c.Formatint(anejoI[6 + dueno]));
                            writer.WriteElementString("UnionDues", this.c.Formatint(anejoI[7 + dueno]));
                            writer.WriteElementString("EducationMaterials", this.c.Formatint(anejoI[8 + dueno]));
                            writer.WriteElementString("TechicalBooks", this.c.Formatint(anejoI[9 + dueno]));
                            writer.WriteElementString("EducationalImprovements", this.c.Formatint(anejoI[10 + dueno]));
                            writer.WriteElementString("Depreciation", this.c.Formatint(anejoI[11 + dueno]));
                            writer.WriteElementString("OtherExpenses", this.c.Formatint(anejoI[12 + dueno]));
                            writer.WriteElementString("TotalOtherExpenses", this.c.Formatint(anejoI[13 + dueno]));
                            writer.WriteElementString("ReimbursementExpenses", this.c.Formatint(anejoI[14 + dueno]));
                            writer.WriteElementString("Diference", this.c.Formatint(anejoI[15 + dueno]));
                            writer.WriteElementString("Line2hExceeds", this.c.Formatint(anejoI[16 + dueno]));
                            writer.WriteEndElement();
                            writer.WriteElementString("TotalOrdinary", this.c.Formatint(anejoI[17 + dueno]));
                            writer.WriteElementString("WagesCommissions", this.c.Formatint(anejoI[18 + dueno]));
                            writer.WriteElementString("FederalGovermentWages", this.c.Formatint(anejoI[19 + dueno]));
                            writer.WriteElementString("TotalWages", this.c.Formatint(anejoI[20 + dueno]));
                            writer.WriteElementString("MultiplyLine6", this.c.Formatint(anejoI[21 + dueno]));
                            writer.WriteElementString("DeductionOrdinaryExpenses", this.c.Formatint(anejoI[22 + dueno]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("Part2");
                            writer.WriteStartElement("DetailsOfDepreciation");
                            // The total starts at zero on each pass, so the taxpayer's
                            // depreciation is not added into the spouse's Total.
                            long totaldepreciacion = 0L;
                            if (anejoI2 != null)
                            {
                                // fila restarts at 0 on each pass, so the whole depreciation
                                // record is scanned once for the taxpayer and once for the spouse.
                                // Each pass keeps only the rows whose owner code matches.
                                fila = 0;
                                // The depreciation record is read in rows of 9 fields:
                                // classification, three date parts, cost, prior depreciation,
                                // useful life, current-year depreciation, and an owner code at +8.
                                // The code "1" belongs to the taxpayer and "2" to the spouse. A
                                // record whose length is not a multiple of 9 reads past its end on
                                // the last row.
                                while (fila < anejoI2.Length)
                                {
                                    // valor still holds the FillIn text set at the top of this
                                    // pass, and this test depends on nothing changing it in
                                    // between. A row with an empty classification is skipped for
                                    // both owners.
                                    if (((valor == "Taxpayer") && (anejoI2[fila] != "")) && ("1" == anejoI2[fila + 8]))
                                    {
                                        writer.WriteElementString("PropertyClassification", anejoI2[fila]);
                                        // For the taxpayer, the date parts are joined with "-" and
                                        // passed through Formatint before FormatDat. The spouse
                                        // row below joins them with "/" and calls FormatDat
                                        // directly.
                                        writer.WriteElementString("DateAcquired", this.fc.FormatDat(this.c.Formatint(anejoI2[fila + 1] + "-" + anejoI2[fila + 2] + "-" + anejoI2[fila + 3])));
                                        writer.WriteElementString("CostOrOtherBasis", this.c.Formatint(anejoI2[fila + 4]));
                                        writer.WriteElementString("DepreciationClaimed", this.c.Formatint(anejoI2[fila + 5]));
                                        writer.WriteElementString("EstimatedUsefullLife", anejoI2[fila + 6]);
                                        writer.WriteElementString("DepreciationClaimedThisYear", this.c.Formatint(anejoI2[fila + 7]));
                                        // Only rows that were written add to the total, through
                                        // tranformacadealong. For example, if that call returns
                                        // 100 and 250 for two taxpayer rows, the taxpayer's total
                                        // is 350.
                                        totaldepreciacion += this.c.tranformacadealong(anejoI2[fila + 7]);
                                    }
                                    if (((valor == "Spouse") && (anejoI2[fila] != "")) && ("2" == anejoI2[fila + 8]))
                                    {
                                        writer.WriteElementString("PropertyClassification", anejoI2[fila]);
                                        writer.WriteElementString("DateAcquired", this.fc.FormatDat(anejoI2[fila + 1] + "/" + anejoI2[fila + 2] + "/" + anejoI2[fila + 3]));
                                        writer.WriteElementString("CostOrOtherBasis", this.c.Formatint(anejoI2[fila + 4]));
                                        writer.WriteElementString("DepreciationClaimed", this.c.Formatint(anejoI2[fila + 5]));
                                        writer.WriteElementString("EstimatedUsefullLife", anejoI2[fila + 6]);
                                        writer.WriteElementString("DepreciationClaimedThisYear", this.c.Formatint(anejoI2[fila + 7]));
                                        totaldepreciacion += this.c.tranformacadealong(anejoI2[fila + 7]);
                                    }
                                    // Advancing by 9 keeps fila on row starts, so row k starts at
                                    // 9k. For example, the third row starts at [18] and its owner
                                    // code is at [26].
                                    fila += 9;
                                }
                            }
                            writer.WriteEndElement();
                            // totaldepreciacion is this year's depreciation of the rows written above.
                            writer.WriteElementString("Total", this.c.Formatint(totaldepreciacion.ToString("##,###,###,###,###")));
                            writer.WriteEndElement();
                            writer.WriteEndElement();
                            // dueno goes 0, 40 and then 80, and the value 80 ends the loop.
                            dueno += 40;
                        }
                    }
                }
                valor = "";
                // posW2 walks the W2 record one entry at a time, looking for markers.
                int posW2 = 0;
                if (this.TipoW2)
                {
                    // If the read returns null, the W2 element is written empty.
                    registro = this.c.BinRecordLectorI(clienteid + base.W2data, this.Servidor);
                    writer.WriteStartElement("W2");
                    if (registro != null)
                    {
                        while (posW2 < registro.Length)
                        {
                            // Every occurrence of the marker starts one W2 Form. Fields are read
                            // up to marker + 51, so each marker needs 51 more entries after it.
                            if (registro[posW2] == base.DSP)
                            {
                                // Within a form, the names are at +18 and +39, the SSN at +1, most
                                // amounts at +2 to +15, and the stored total at +51.
                                writer.WriteStartElement("Form");
                                writer.WriteElementString("FirstName", registro[18 + posW2]);
                                writer.WriteElementString("SurName", registro[39 + posW2]);
                                // The employee address is made from four fields joined with single
                                // spaces. Empty fields still add a space, for example "A  C D".
                                writer.WriteElementString("EmployeesMailingAddress", registro[16 + posW2] + " " + registro[17 + posW2] + " " + registro[19 + posW2] + " " + registro[22 + posW2]);
                                writer.WriteElementString("EmployersName", registro[24 + posW2]);
                                // The employer address joins +25 to +28 the same way, so four
                                // empty fields give a string of three spaces.
                                writer.WriteElementString("EmployersMailingAddress", registro[25 + posW2] + " " + registro[26 + posW2] + " " + registro[27 + posW2] + " " + registro[28 + posW2]);
                                writer.WriteElementString("EmployersTelephoneNumber", registro[29 + posW2]);
                                // Both dates here go through FormatDat as single stored values.
                                // Unlike the header dates, they are not assembled from parts.
                                writer.WriteElementString("PensionDate", this.fc.FormatDat(registro[30 + posW2]));
                                writer.WriteElementString("CeaseOfOperationsDate", this.fc.FormatDat(registro[31 + posW2]));
                                writer.WriteElementString("ControlNumber", registro[38 + posW2]);
                                writer.WriteElementString("SocialSecurityNo", registro[1 + posW2].Replace("-", ""));
                                valor = "";
                                // Only "1" maps to "M"; any other value, including empty, gives
                                // "S".
                                if ("1" == registro[34 + posW2])
                                {
                                    valor = "M";
                                }
                                else
                                {
                                    valor = "S";
                                }
                                writer.WriteElementString("CivilStatus", valor);
                                valor = "";
                                writer.WriteElementString("EmployersIdentNo", registro[32 + posW2].Replace("-", ""));
                                writer.WriteElementString("CostOfPensionorAnnuity", this.c.Formatint(registro[20 + posW2]));
                                writer.WriteElementString("Wages", this.c.Formatint(registro[2 + posW2]));
                                writer.WriteElementString("Commissions", this.c.Formatint(registro[3 + posW2]));
                                writer.WriteElementString("Allowances", this.c.Formatint(registro[4 + posW2]));
                                writer.WriteElementString("Tips", this.c.Formatint(registro[5 + posW2]));
                                // Total at +51 is the stored total, written between Tips and
                                // ReimbursedExpenses. It is not computed from the four amounts
                                // before it.
                                writer.WriteElementString("Total", this.c.Formatint(registro[51 + posW2]));
                                writer.WriteElementString("ReimbursedExpenses", this.c.Formatint(registro[6 + posW2]));
                                writer.WriteElementString("TaxWithheld", this.c.Formatint(registro[7 + posW2]));
                                writer.WriteElementString("RetirementFund", this.c.Formatint(registro[8 + posW2]));
                                writer.WriteElementString("ContributionsToCODA", this.c.Formatint(registro[9 + posW2]));
                                writer.WriteElementString("SalariesUnderAct324", this.c.Formatint(registro[10 + posW2]));
                                writer.WriteElementString("SocialSecurityWages", this.c.Formatint(registro[33 + posW2]));
                                writer.WriteElementString("SocialSecurityTaxWithheld", this.c.Formatint(registro[11 + posW2]));
                                writer.WriteElementString("MedicareWagesAndTips", this.c.Formatint(registro[21 + posW2]));
                                writer.WriteElementString("MedicareTaxWithheld", this.c.Formatint(registro[12 + posW2]));
                                writer.WriteElementString("SocialSecurityTips", this.c.Formatint(registro[13 + posW2]));
                                writer.WriteElementString("UncollectedSocialSecurityTaxOnTips", this.c.Formatint(registro[14 + posW2]));
                                writer.WriteElementString("UncollectedMedicareTaxOnTips", this.c.Formatint(registro[15 + posW2]));
                                valor = "";
                                // PensionIncome and FederalIncome follow the same rule: only "1"
                                // at +35 or +36 gives Y.
                                if ("1" == registro[35 + posW2])
                                {
                                    valor = "Y";
                                }
                                else
                                {
                                    valor = "N";
                                }
                                writer.WriteElementString("PensionIncome", valor);
                                valor = "";
                                if ("1" == registro[36 + posW2])
                                {
                                    valor = "Y";
                                }
                                else
                                {
                                    valor = "N";
                                }
                                writer.WriteElementString("FederalIncome", valor);
                                writer.WriteEndElement();
                            }
                            // The scan steps by one position, so a marker may sit anywhere in the
                            // record, not only at multiples of a fixed block size.
                            posW2++;
                        }
                    }
                    writer.WriteEndElement();
                }
                // These fields are always written empty.
                writer.WriteStartElement("DeptTreasuryUseOnly");
                writer.WriteElementString("UserPart1", "");
                writer.WriteElementString("UserPart2", "");
                writer.WriteElementString("UserPart3", "");
                writer.WriteElementString("UserPart4", "");
                writer.WriteElementString("UserPart5", "");
                writer.WriteEndElement();
                // The refund amount stored during Part4 decides what goes into the Payment block.
                // When it converts to zero or less, the payment date and amount properties are
                // cleared here. The caller sees them cleared after the method returns.
                int reintegro = this.c.tranformacadeainte(this.CantidadaReint);
                // For example, a refund that tranformacadeainte turns into 0 or a negative value
                // clears both properties, so Amount and PaymentDate below are written from empty
                // strings. A positive refund keeps whatever the caller set.
                if (reintegro <= 0)
                {
                    this.fechapagoarealisar = "";
                    this.pagoaefectuarElectr = "";
                }
                valor = "";
                // Payment repeats the Part5 bank details, reading the same account number [22] and
                // route [23] from fCorta3.
                writer.WriteStartElement("Payment");
                // The account holder is written as the two name fields joined by a space. If the
                // spouse name is empty, it ends with a trailing space.
                writer.WriteElementString("AccountInNameOf", fCorta3[24] + " " + fCorta3[25]);
                writer.WriteElementString("AccountNo", fCorta3[22]);
                writer.WriteElementString("RouteNo", fCorta3[23]);
                // The account type is worked out the same way as in Part5: Savings overrides
                // Checks, and the result is empty when neither flag is set.
                if (fCorta3[31] == "1")
                {
                    valor = "Checks";
                }
                if (fCorta3[32] == "1")
                {
                    valor = "Savings";
                }
                writer.WriteElementString("AccountType", valor);
                // The amount comes from pagoaefectuarElectr, which the caller sets. No record
                // supplies it.
                writer.WriteElementString("Amount", this.c.Formatint(this.pagoaefectuarElectr));
                // TransId, RecId and PaymentTime are always written empty here.
                writer.WriteElementString("TransId", "");
                writer.WriteElementString("RecId", "");
                writer.WriteElementString("PaymentDate", this.fc.FormatDat(this.fechapagoarealisar));
                writer.WriteElementString("PaymentTime", "");
                writer.WriteEndElement();
                // This closes the root element. Nothing may be written after this point.
                writer.WriteEndElement();
                // Flush and Close write out anything buffered and release the file before the
                // test-mode launch below.
                writer.Flush();
                writer.Close();
                // In test mode the written file is opened only after Close, so the file handle has
                // already been released.
                if (this.Prueva)
                {
                    lasador_de_programas programas = new lasador_de_programas(achivoaguardar);
                    programas.Launch();
                }
                // The method reaches this return only if nothing above threw, including the launch
                // in test mode. A failure in that launch returns false even though the file is
                // already closed.
                return true;
            }
            catch (Exception exception)
            {
                // The message is handed to trampa and no exception is rethrown, so the caller
                // learns of the failure only from the false result.
                this.c.trampa(exception.Message);
                return false;
            }
        }

        /// <summary>
        /// When true, the written file is opened after a successful write.
        /// </summary>
        public bool Prueva
        {
            get
            {
                return this.prueva;
            }
            set
            {
                this.prueva = value;
            }
        }

        /// <summary>
        /// The payment amount written in the Payment block. It is cleared when there is no refund.
        /// </summary>
        public string pagoaefectuarElectr
        {
            get
            {
                return this.pagoelectronico;
            }
            set
            {
                // The value is stored as given. Formatint is applied only when the Payment block
                // writes it.
                this.pagoelectronico = value;
            }
        }

        /// <summary>
        /// The server passed to every client record read; the setup record does not use it.
        /// </summary>
        public string Servidor
        {
            get
            {
                return this.servidor;
            }
            set
            {
                this.servidor = value;
            }
        }

        /// <summary>
        /// This value is only stored; the method shown does not read it.
        /// </summary>
        public int TipoPlanilla
        {
            get
            {
                return this.tipoplanilla;
            }
            set
            {
                this.tipoplanilla = value;
            }
        }

        /// <summary>
        /// TipoAnejA, TipoAnejB and TipoAnejC are only stored; the method shown writes no schedule
        /// for them.
        /// </summary>
        public bool TipoAnejA
        {
            get
            {
                return this.tipoAnejA;
            }
            set
            {
                this.tipoAnejA = value;
            }
        }

        /// <summary>
        /// Enables the ScheduleA1 blocks, which are written only when the A1 record exists.
        /// </summary>
        public bool TipoAnejA1
        {
            get
            {
                return this.tipoAnejA1;
            }
            set
            {
                this.tipoAnejA1 = value;
            }
        }

        public bool TipoAnejB
        {
            get
            {
                return this.tipoAnejB;
            }
            set
            {
                this.tipoAnejB = value;
            }
        }

        public bool TipoAnejC
        {
            get
            {
                return this.tipoAnejC;
            }
            set
            {
                this.tipoAnejC = value;
            }
        }

        /// <summary>
        /// Enables ScheduleCH, which is written only when its record exists.
        /// </summary>
        public bool TipoAnejCH
        {
            get
            {
                return this.tipoAnejCH;
            }
            set
            {
                this.tipoAnejCH = value;
            }
        }

        /// <summary>
        /// Also set to true by Guarda_Formacortaxlm when the CO box is checked. Nothing here sets
        /// it back to false.
        /// </summary>
        public bool TipoAnejCO
        {
            get
            {
                return this.tipoAnejCO;
            }
            set
            {
                // Guarda_Formacortaxlm only ever sets this flag to true. Setting it to false here
                // is therefore the only way to take the non-CO path again after a call has set it.
                this.tipoAnejCO = value;
            }
        }

        /// <summary>
        /// Enables the ScheduleH blocks, which are written only for marker blocks with data at
        /// +49.
        /// </summary>
        public bool TipoAnejH
        {
            get
            {
                return this.tipoAnejH;
            }
            set
            {
                this.tipoAnejH = value;
            }
        }

        /// <summary>
        /// Enables the two ScheduleI passes, taxpayer then spouse.
        /// </summary>
        public bool TipoAnejI
        {
            get
            {
                return this.tipoAnejI;
            }
            set
            {
                this.tipoAnejI = value;
            }
        }

        /// <summary>
        /// When true, a W2 element is always written, even if empty.
        /// </summary>
        public bool TipoW2
        {
            get
            {
                return this.tipoW2;
            }
            set
            {
                this.tipoW2 = value;
            }
        }

        /// <summary>
        /// The raw Part4 balance-due text, set on every call.
        /// </summary>
        public string BalancependdePago
        {
            get
            {
                return this.balancependdePago;
            }
            set
            {
                // This holds the raw text of fCorta3[20] before Formatint, so its format can
                // differ from the BalancetaxDue element written to the file.
                this.balancependdePago = value;
            }
        }
    }
}
