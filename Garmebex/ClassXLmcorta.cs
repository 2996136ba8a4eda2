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
        private string fechapago = "";
        private string pagoelectronico = "";
        private string cantidadaReint = "";
        private string balancependdePago = "";
        private string servidor = "";
        private int tipoplanilla = 0;
        private bool efileChek2008 = false;
        private string confecha = null;
        private Classfechas1 fc = new Classfechas1();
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
            try
            {
                int num3;
                int num4;
                int num6;
                int num7;
                int num25;
                int num27;
                int num28;
                string[] strArray;
                int index = 0;
                string[] strArray2 = new string[0xc8];
                for (index = 0; index < strArray2.Length; index++)
                {
                    strArray2[index] = "";
                    strArray2[index].Trim();
                }
                // Each record is found by the client id plus a suffix from the base class and read
                // from Servidor. When the read returns null, the shared blank array is used
                // instead.
                string[] strArray3 = this.c.BinRecordLectorI(clienteid + base.FCorta1, this.Servidor);
                if (strArray3 == null)
                {
                    strArray3 = strArray2;
                }
                for (int i = 0; i < strArray3.Length; i++)
                {
                    strArray3[i].Trim();
                }
                string[] strArray4 = this.c.BinRecordLectorI(clienteid + base.FCorta2, this.Servidor);
                if (strArray4 == null)
                {
                    strArray4 = strArray2;
                }
                for (int j = 0; j < strArray4.Length; j++)
                {
                    strArray4[j].Trim();
                }
                string[] strArray5 = this.c.BinRecordLectorI(clienteid + base.FCorta3, this.Servidor);
                if (strArray5 == null)
                {
                    strArray5 = strArray2;
                }
                for (int k = 0; k < strArray5.Length; k++)
                {
                    strArray5[k].Trim();
                }
                // This record holds the Part1 yes/no flags, where "1" means yes and any other
                // value means no.
                string[] strArray6 = this.c.BinRecordLectorI(clienteid + base.FCortacb, this.Servidor);
                if (strArray6 == null)
                {
                    strArray6 = strArray2;
                }
                string[] strArray7 = this.c.BinRecordLectorI(clienteid + base.FCortaco, this.Servidor);
                if (strArray7 == null)
                {
                    strArray7 = strArray2;
                }
                for (int m = 0; m < strArray7.Length; m++)
                {
                    strArray7[m].Trim();
                }
                string[] strArray8 = this.c.BinRecordLectorI(clienteid + base.FCortaco2, this.Servidor);
                if (strArray8 == null)
                {
                    strArray8 = strArray2;
                }
                for (int n = 0; n < strArray8.Length; n++)
                {
                    strArray8[n].Trim();
                }
                // The setup record is not client-specific, so its key has no client id and the
                // server argument is empty.
                string[] strArray9 = this.c.BinRecordLectorI(base.SetupyConfig, "");
                if (strArray9 == null)
                {
                    strArray9 = strArray2;
                }
                string str2 = "";
                // The file is UTF-8 with an XML declaration and indentation, and each attribute
                // goes on its own line.
                XmlWriterSettings settings1 = new XmlWriterSettings();
                settings1.Indent = true;
                settings1.OmitXmlDeclaration = false;
                settings1.ConformanceLevel = ConformanceLevel.Document;
                settings1.NewLineOnAttributes = true;
                settings1.Encoding = System.Text.Encoding.UTF8;
                XmlWriter writer = XmlWriter.Create(achivoaguardar, settings1);
                // The root element uses prefix n1 in the short-form namespace. The schemaLocation
                // attribute pairs that same namespace URI with the schema file name, so the two
                // must change together.
                writer.WriteStartElement("n1", "PR481_2009", "http://Hac.ETie.Tax.schemas2009.ShortForm");
                writer.WriteAttributeString("SoftwareVersion", "2009");
                writer.WriteAttributeString("SoftwareId", "Tributa - Individuo");
                writer.WriteAttributeString("DocumentId", "Planilla Corta 2009");
                writer.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                writer.WriteAttributeString("xsi", "schemaLocation", null, "http://Hac.ETie.Tax.schemas2009.ShortForm ShortForm2009.xsd");
                writer.WriteStartElement("IndividualInfo");
                // heding is the caller's header array, indexed by fixed positions up to 0x8b
                // (139). A shorter array makes the method fail and return false.
                if (heding[38] == "1")
                {
                    str2 = "Y";
                    writer.WriteElementString("DeseasedDuringTheYear", str2);
                    // The date is assembled from three header fields in the order [54]-[53]-[52]
                    // and then formatted by FormatDat.
                    writer.WriteElementString("DeseasedDate", this.fc.FormatDat(heding[54] + "-" + heding[53] + "-" + heding[52]));
                }
                else
                {
                    str2 = "N";
                    writer.WriteElementString("DeseasedDuringTheYear", str2);
                }
                if (heding[36] == "1")
                {
                    str2 = "Y";
                    writer.WriteElementString("Amended", str2);
                }
                else
                {
                    str2 = "N";
                    writer.WriteElementString("Amended", str2);
                }
                // Dashes are removed, so "123-45-6789" becomes "123456789". The same is done for
                // every SSN and employer id in the file.
                writer.WriteElementString("SocialSecurityNo", heding[0x1c].Replace("-", ""));
                writer.WriteElementString("SpousesSocialSecurityNo", heding[0x2e].Replace("-", ""));
                writer.WriteElementString("FirstName", heding[0x18]);
                writer.WriteElementString("Initial", heding[0x17]);
                writer.WriteElementString("LastName", heding[0x16]);
                writer.WriteElementString("SecondLastName", heding[0x1d]);
                writer.WriteElementString("PostalAddress", heding[4]);
                writer.WriteElementString("PostalAddress2", heding[5]);
                writer.WriteElementString("PostalAddressCity", heding[0x4c]);
                writer.WriteElementString("PostalAddresState", heding[0x4a]);
                // The ZIP and its extension are joined with "-" before formatting.
                // HomeAddressZipCode below joins its two parts with no separator.
                writer.WriteElementString("ZipCode", this.c.FormatZZ(heding[6] + "-" + heding[0x53]));
                if (heding[0x33] == "1")
                {
                    str2 = "M";
                }
                else
                {
                    str2 = "F";
                }
                writer.WriteElementString("Sex", str2);
                writer.WriteElementString("TaxPayersDateofBirth", this.fc.FormatDat(heding[0x2a] + "-" + heding[0x29] + "-" + heding[40]));
                writer.WriteElementString("SpousesDateofBirth", this.fc.FormatDat(heding[0x31] + "-" + heding[0x30] + "-" + heding[0x2f]));
                if (heding[30] == "1")
                {
                    str2 = "Y";
                }
                else
                {
                    str2 = "N";
                }
                writer.WriteElementString("ChangeofAddress", str2);
                // ReturnLanguage is left out when the header field is empty. Only "1" gives "S";
                // any other value gives "E".
                if (heding[0x20] != "")
                {
                    if (heding[0x20] == "1")
                    {
                        str2 = "S";
                    }
                    else
                    {
                        str2 = "E";
                    }
                    writer.WriteElementString("ReturnLanguage", str2);
                }
                writer.WriteElementString("SpouseFirstName", heding[0x2b]);
                writer.WriteElementString("SpouseInitial", heding[0x3b]);
                writer.WriteElementString("SpouseLastName", heding[0x2c]);
                writer.WriteElementString("SpouseSecondLastName", heding[0x2d]);
                writer.WriteElementString("HomeAddress", heding[7]);
                writer.WriteElementString("HomeAddress2", heding[8]);
                writer.WriteElementString("HomeCity", heding[0x4b]);
                writer.WriteElementString("HomeState", heding[0x4d]);
                // The two parts are concatenated as they are; the home telephone and office
                // telephone below are joined with "-".
                writer.WriteElementString("HomeAddressZipCode", heding[3] + heding[0x54]);
                writer.WriteElementString("HomeTelephone", heding[1] + "-" + heding[0x19]);
                writer.WriteElementString("OfficeTelephone", heding[2] + "-" + heding[0x1a]);
                writer.WriteElementString("EmailAddress", this.c.formatearEmail(heding[0x1b]));
                writer.WriteEndElement();
                writer.WriteStartElement("Part1");
                if (strArray6[1] == "1")
                {
                    writer.WriteElementString("USCitizen", "Y");
                }
                else
                {
                    writer.WriteElementString("USCitizen", "N");
                }
                if (strArray6[2] == "1")
                {
                    writer.WriteElementString("PRResident", "Y");
                }
                else
                {
                    writer.WriteElementString("PRResident", "N");
                }
                if (strArray6[3] == "1")
                {
                    writer.WriteElementString("LotteryIncome", "Y");
                }
                else
                {
                    writer.WriteElementString("LotteryIncome", "N");
                }
                if (strArray6[4] == "1")
                {
                    writer.WriteElementString("RaceTrackWinnings", "Y");
                }
                else
                {
                    writer.WriteElementString("RaceTrackWinnings", "N");
                }
                if (strArray6[5] == "1")
                {
                    writer.WriteElementString("OtherExempt", "Y");
                }
                else
                {
                    writer.WriteElementString("OtherExempt", "N");
                }
                if (strArray6[6] == "1")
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
                str2 = "";
                if (strArray6[12] == "1")
                {
                    str2 = "G";
                }
                if (strArray6[13] == "1")
                {
                    str2 = "H";
                }
                if (strArray6[14] == "1")
                {
                    str2 = "I";
                }
                if (strArray6[15] == "1")
                {
                    str2 = "J";
                }
                writer.WriteElementString("HighestSourceOfIncome", str2);
                writer.WriteElementString("TaxpayerOcupation", strArray3[8].Trim());
                writer.WriteElementString("SpouseOcupation", strArray3[11].Trim());
                // The last flag set wins here as well. If [7] and [10] are both "1", FillingStatus
                // is "4".
                str2 = "";
                if (strArray6[7] == "1")
                {
                    str2 = "1";
                }
                if (strArray6[8] == "1")
                {
                    str2 = "2";
                }
                if (strArray6[9] == "1")
                {
                    str2 = "3";
                }
                if (strArray6[10] == "1")
                {
                    str2 = "4";
                }
                writer.WriteElementString("FillingStatus", str2);
                str2 = "";
                // This is the only place in the class that changes TipoAnejCO, and it can only set
                // it to true. Once one call has set it, the flag stays true on this instance for
                // every later call, even when that client has not checked the box, so Part2, Part3
                // and ScheduleCO will take the CO path.
                if (strArray6[11] == "1")
                {
                    this.TipoAnejCO = true;
                    str2 = "Y";
                }
                else
                {
                    str2 = "N";
                }
                writer.WriteElementString("FillInScheduleCO", str2);
                writer.WriteEndElement();
                writer.WriteStartElement("Part2");
                writer.WriteStartElement("WagCommAllowTips");
                // When Schedule CO applies, the statement count is forced to "0" and the
                // per-statement list is skipped. The total, wage and AGI fields below are then
                // written as "0" or as the Formatint of an empty string, because those figures are
                // reported inside ScheduleCO instead.
                if (this.TipoAnejCO)
                {
                    strArray3[5] = "0";
                }
                writer.WriteAttributeString("NoWithholdingStatements", this.c.Formatint(strArray3[5]));
                if (!this.TipoAnejCO)
                {
                    int num5 = 0;
                    if (strArray7 != null)
                    {
                        // The loop stops after 4 withholding/wage pairs. strArray8 is indexed with
                        // the same counter as strArray7, so it must have at least as many entries
                        // as the pairs written.
                        for (int num26 = 0; num26 < strArray7.Length; num26++)
                        {
                            if (num5 == 4)
                            {
                                break;
                            }
                            writer.WriteElementString("IncomeTaxWithheld", this.c.Formatint(strArray7[num26]));
                            writer.WriteElementString("WagesCommAllowTips", this.c.Formatint(strArray8[num26]));
                            num5++;
                        }
                    }
                }
                writer.WriteEndElement();
                if (!this.TipoAnejCO)
                {
                    writer.WriteElementString("TotalIncomeTaxWithheld", this.c.Formatint(strArray3[15]));
                    writer.WriteElementString("TotalWagesCommAllowTips", this.c.Formatint(strArray3[0x10]));
                    writer.WriteElementString("IncomeTaxWithheld", this.c.Formatint(strArray3[7]));
                    writer.WriteElementString("FederalWages", this.c.Formatint(strArray3[6]));
                    writer.WriteElementString("IncomeAnnuitiesPensions", this.c.Formatint(strArray3[9]));
                    writer.WriteElementString("AjustedGrossIncome", this.c.Formatint(strArray3[10]));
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
                // under Schedule CO, and the copy is written back into strArray4[11].
                if (this.TipoAnejCO)
                {
                    strArray4[11] = "0";
                    strArray4[12] = "0";
                }
                else
                {
                    strArray4[11] = strArray3[10];
                }
                writer.WriteElementString("AdjustedGrossIncome", this.c.Formatint(strArray4[11]));
                writer.WriteElementString("StdDedPersExeption", this.c.Formatint(strArray4[12]));
                writer.WriteStartElement("AditionalDeductions");
                // Each of the three additional-deduction slots (amount at [17], [21] and [3]) is
                // written only when its amount is neither "0" nor empty. A zero entry leaves no
                // elements at all rather than an "Amount" of 0.
                if (("0" != strArray4[0x11]) && ("" != strArray4[0x11]))
                {
                    writer.WriteElementString("EmployersIdNo", strArray4[0x0e].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(strArray4[0x11]));
                    writer.WriteElementString("FinancialInstitutions", strArray4[0x12]);
                    writer.WriteElementString("AccountNo", strArray4[0x13]);
                }
                if (("0" != strArray4[0x15]) && ("" != strArray4[0x15]))
                {
                    writer.WriteElementString("EmployersIdNo", strArray4[20].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(strArray4[0x15]));
                    writer.WriteElementString("FinancialInstitutions", strArray4[0x16]);
                    writer.WriteElementString("AccountNo", strArray4[0x17]);
                }
                if (("0" != strArray4[3]) && ("" != strArray4[3]))
                {
                    writer.WriteElementString("EmployersIdNo", strArray4[2].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(strArray4[3]));
                    writer.WriteElementString("FinancialInstitutions", strArray4[4]);
                    writer.WriteElementString("AccountNo", strArray4[5]);
                }
                writer.WriteEndElement();
                writer.WriteElementString("TotContributionsIndRetirementAcct", this.c.Formatint(strArray4[13]));
                writer.WriteStartElement("HealthPlanContributions");
                writer.WriteStartElement("Detail");
                // Each health-plan detail is gated on its employer id being non-empty, not on its
                // amount. A filled id with no amount still writes a block.
                if ("" != strArray4[8])
                {
                    writer.WriteElementString("EmployersIdNo", strArray4[8].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(strArray4[9]));
                    writer.WriteElementString("Institution", strArray4[10]);
                    writer.WriteElementString("Account", this.c.Formatint(strArray4[15]));
                    writer.WriteElementString("Deductible", this.c.Formatint(strArray4[0x10]));
                    writer.WriteElementString("Type", strArray4[0x2c]);
                }
                if ("" != strArray4[0x2d])
                {
                    writer.WriteElementString("EmployersIdNo", strArray4[0x2d].Replace("-", ""));
                    writer.WriteElementString("Amount", this.c.Formatint(strArray4[0x2e]));
                    writer.WriteElementString("Institution", strArray4[0x2f]);
                    writer.WriteElementString("Account", strArray4[0x30]);
                    writer.WriteElementString("Deductible", this.c.Formatint(strArray4[0x31]));
                    writer.WriteElementString("Type", strArray4[50]);
                }
                writer.WriteEndElement();
                writer.WriteElementString("TotalContribution", this.c.Formatint(strArray4[0x39]));
                writer.WriteEndElement();
                writer.WriteElementString("ContGovPensionretirementSystems", this.c.Formatint(strArray4[0x18]));
                writer.WriteElementString("DeductionsVeterans", this.c.Formatint(strArray4[0x19]));
                writer.WriteElementString("OrdinaryNecesaryExpenses", this.c.Formatint(strArray4[0x1a]));
                writer.WriteStartElement("AutomobileLoanInterest");
                writer.WriteElementString("Bank", strArray4[0x1c]);
                writer.WriteElementString("LoanNumber", strArray4[0x1d]);
                writer.WriteElementString("EmployersIdNo", strArray4[1].Replace("-", ""));
                writer.WriteElementString("Amount", this.c.Formatint(strArray4[0x1b]));
                writer.WriteEndElement();
                writer.WriteElementString("YoungPeopleWork", this.c.Formatint(strArray4[30]));
                writer.WriteElementString("EducContAcct", this.c.Formatint(strArray4[0x1f]));
                writer.WriteElementString("PersonalComputerDepend", this.c.Formatint(strArray4[0x20]));
                writer.WriteElementString("UniversityOfPuertoRicoFund", this.c.Formatint(strArray4[7]));
                writer.WriteElementString("DeductionBothWork", this.c.Formatint(strArray4[0x21]));
                writer.WriteElementString("TotAdditionalDeductions", this.c.Formatint(strArray4[0x23]));
                writer.WriteElementString("TelephoneServicePayment", this.c.Formatint(strArray4[0x2b]));
                writer.WriteStartElement("ExemptionDependants");
                writer.WriteElementString("NonUniversityTotal", this.c.Formatint(strArray4[6]));
                writer.WriteElementString("NonUnversityAmount", this.c.Formatint(strArray4[0x25]));
                writer.WriteElementString("UniversityTotal", this.c.Formatint(strArray4[0x22]));
                writer.WriteElementString("UniversityAmount", this.c.Formatint(strArray4[0x27]));
                writer.WriteElementString("DisabledTotal", this.c.Formatint(strArray4[0x26]));
                writer.WriteElementString("DisabledAmount", this.c.Formatint(strArray4[40]));
                writer.WriteEndElement();
                writer.WriteElementString("TotalExemptionDependants", this.c.Formatint(strArray4[0x24]));
                writer.WriteElementString("TotaldeductionsExemptions", this.c.Formatint(strArray4[0x29]));
                writer.WriteElementString("NetTaxableIncome", this.c.Formatint(strArray4[0x2a]));
                writer.WriteEndElement();
                writer.WriteStartElement("Part4");
                writer.WriteElementString("TaxDetermined", this.c.Formatint(strArray5[1]));
                writer.WriteElementString("CreditSalariedTaxpayers", this.c.Formatint(strArray5[2]));
                writer.WriteElementString("CreditContributionsEducFund", this.c.Formatint(strArray5[3]));
                writer.WriteElementString("CreditAlternatePowerCar", this.c.Formatint(strArray5[4]));
                writer.WriteElementString("CreditSolarPowerEquip", this.c.Formatint(strArray5[0x1a]));
                writer.WriteElementString("TaxLiability", this.c.Formatint(strArray5[0x1b]));
                writer.WriteStartElement("TaxWithheld");
                writer.WriteElementString("TaxWithheldWages", this.c.Formatint(strArray5[5]));
                writer.WriteElementString("TaxWithheldAnnuities", this.c.Formatint(strArray5[6]));
                writer.WriteElementString("CompensatoryCreditForPens", this.c.Formatint(strArray5[7]));
                writer.WriteElementString("CreditForWork", this.c.Formatint(strArray5[8]));
                writer.WriteElementString("TotalTaxWithheld", this.c.Formatint(strArray5[9]));
                writer.WriteEndElement();
                writer.WriteElementString("AmounttaxDue", this.c.Formatint(strArray5[10]));
                writer.WriteElementString("LessAutomaticExtension", this.c.Formatint(strArray5[11]));
                writer.WriteElementString("BalanceTaxDue", this.c.Formatint(strArray5[12]));
                writer.WriteStartElement("LessAmountPaid");
                writer.WriteElementString("WithReturn", this.c.Formatint(strArray5[13]));
                writer.WriteStartElement("OtherElectronicsTrans");
                writer.WriteElementString("TransactionNumber", strArray5[14]);
                writer.WriteElementString("Amount", this.c.Formatint(strArray5[15]));
                writer.WriteEndElement();
                writer.WriteElementString("Interest", this.c.Formatint(strArray5[0x10]));
                writer.WriteElementString("Surcharge", this.c.Formatint(strArray5[0x11]));
                writer.WriteElementString("Penalties", this.c.Formatint(strArray5[0x12]));
                writer.WriteElementString("AmountSurchargePenalties", this.c.Formatint(strArray5[0x13]));
                writer.WriteEndElement();
                writer.WriteElementString("BalancetaxDue", this.c.Formatint(strArray5[20]));
                // The caller reads the balance due back through BalancependdePago once the file is
                // written.
                this.BalancependdePago = strArray5[20];
                writer.WriteElementString("AmountOverPaid", this.c.Formatint(strArray5[0x1c]));
                writer.WriteElementString("SpecialContribution", this.c.Formatint(strArray5[0x1d]));
                writer.WriteElementString("AmountToBeRefunded", this.c.Formatint(strArray5[0x15]));
                // The raw refund text is kept so the Payment block below can decide whether a
                // payment date and amount apply.
                this.CantidadaReint = strArray5[0x15];
                str2 = "";
                writer.WriteEndElement();
                writer.WriteStartElement("Part5");
                // If both account-type flags are "1", Savings wins. If neither is, the empty
                // string is written.
                if (strArray5[0x1f] == "1")
                {
                    str2 = "Checks";
                }
                if (strArray5[0x20] == "1")
                {
                    str2 = "Savings";
                }
                writer.WriteElementString("TypeAccount", str2);
                writer.WriteElementString("RouteNo", strArray5[0x17]);
                writer.WriteElementString("AccountNumber", strArray5[0x16]);
                writer.WriteElementString("AccountInNameof", strArray5[0x18]);
                writer.WriteElementString("AccountInNameOfSpouse", strArray5[0x19]);
                writer.WriteElementString("SpecialistsName", strArray9[1]);
                writer.WriteElementString("NameFirmBusiness", strArray9[3]);
                writer.WriteElementString("RegistrationNo", strArray9[12]);
                writer.WriteElementString("EmployersIdentificationNo", strArray9[8]);
                if (strArray9[0x10] == "1")
                {
                    str2 = "Y";
                }
                else
                {
                    str2 = "N";
                }
                writer.WriteElementString("SelfEmployed", str2);
                writer.WriteElementString("Address", strArray9[4]);
                writer.WriteElementString("Address2", strArray9[10]);
                writer.WriteElementString("City", strArray9[11]);
                writer.WriteElementString("State", strArray9[13]);
                // When the formatted ZIP comes back empty, the placeholder "00000-0000" is written
                // so the element is never blank.
                str2 = this.c.FormatZZ(strArray9[14] + "-" + strArray9[0x15]);
                if (str2 == "")
                {
                    str2 = "00000-0000";
                }
                writer.WriteElementString("ZipCode", str2);
                str2 = this.fc.transformaDD_MM_YYYYaxlmdate(this.fc.FormatDat(this.Eileconfecha));
                // The Date element is added only when Eileconfecha is neither null nor empty;
                // otherwise the element is left out.
                if ((this.Eileconfecha != "") && (this.Eileconfecha != null))
                {
                    writer.WriteElementString("Date", this.fc.FormatDat(this.fc.transformaDD_MM_YYYYaxlmdate(this.Eileconfecha)));
                }
                if (heding[0x8b] == "1")
                {
                    str2 = "Y";
                }
                else
                {
                    str2 = "N";
                }
                writer.WriteElementString("TaxReturnPrepPayment", str2);
                writer.WriteEndElement();
                // The flat record holds one or more blocks, and each block starts with the
                // base.DSP marker. Every field is read at a fixed offset from where the marker was
                // found, up to marker + 0x71 (113), so a block needs 113 more entries after its
                // marker. A record with two markers produces two ScheduleA1 elements.
                if (this.TipoAnejA1 && ((strArray = this.c.BinRecordLectorI(clienteid + base.AnejA1, this.Servidor)) != null))
                {
                    for (num3 = 0; num3 < strArray.Length; num3++)
                    {
                        if (base.DSP != strArray[num3])
                        {
                            continue;
                        }
                        writer.WriteStartElement("ScheduleA1");
                        writer.WriteStartElement("Part1");
                        writer.WriteStartElement("HeadofHousehold");
                        if (strArray[1 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[1 + num3]);
                            if (strArray[2 + num3] == "")
                            {
                                strArray[2 + num3] = "-";
                            }
                            // An empty initial is replaced by "-" in the record itself before it
                            // is written. Dependents below write "-" without changing the record.
                            writer.WriteElementString("Initial", strArray[2 + num3]);
                            writer.WriteElementString("LastName", strArray[3 + num3]);
                            writer.WriteElementString("SecondLastName", strArray[4 + num3]);
                            writer.WriteElementString("Relationship", strArray[6 + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            // The head of household category is always written as "J"; dependents
                            // take theirs from the record.
                            writer.WriteElementString("Category", "J");
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[5 + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[7 + num3].Replace("-", ""));
                        }
                        writer.WriteEndElement();
                        writer.WriteStartElement("Dependents");
                        // There are eight dependent slots of 8 fields each, starting at +8. Within
                        // a slot: name +0, initial +1, last +2, second last +3, birth date +4,
                        // relationship +5, category +6, SSN +7. For example, the second slot runs
                        // from +0x10 to +0x17.
                        if (strArray[8 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[8 + num3]);
                            if (strArray[9 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[9 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[10 + num3]);
                            writer.WriteElementString("SecondLastName", strArray[11 + num3]);
                            // Unlike the other dependent slots, the first one writes no
                            // RelationshipDescription element.
                            writer.WriteElementString("Relationship", strArray[13 + num3]);
                            writer.WriteElementString("Category", strArray[14 + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[12 + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[15 + num3].Replace("-", ""));
                        }
                        if (strArray[0x10 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x10 + num3]);
                            if (strArray[0x11 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x11 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x12 + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x13 + num3]);
                            writer.WriteElementString("Relationship", strArray[0x15 + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", strArray[0x16 + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[20 + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[0x17 + num3].Replace("-", ""));
                        }
                        if (strArray[0x18 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x18 + num3]);
                            if (strArray[0x19 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x19 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x1a + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x1b + num3]);
                            writer.WriteElementString("Relationship", strArray[0x1d + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", strArray[30 + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x1c + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[0x1f + num3].Replace("-", ""));
                        }
                        if (strArray[0x20 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x20 + num3]);
                            if (strArray[0x21 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x21 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x22 + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x23 + num3]);
                            writer.WriteElementString("Relationship", strArray[0x25 + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", strArray[0x26 + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x24 + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[0x27 + num3].Replace("-", ""));
                        }
                        if (strArray[40 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[40 + num3]);
                            if (strArray[0x29 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x29 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x2a + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x2b + num3]);
                            writer.WriteElementString("Relationship", strArray[0x2d + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", strArray[0x2e + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x2c + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[0x2f + num3].Replace("-", ""));
                        }
                        if (strArray[0x30 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x30 + num3]);
                            if (strArray[0x31 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x31 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[50 + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x33 + num3]);
                            writer.WriteElementString("Relationship", strArray[0x35 + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", strArray[0x36 + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x34 + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[0x37 + num3].Replace("-", ""));
                        }
                        if (strArray[0x38 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x38 + num3]);
                            if (strArray[0x39 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x39 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x3a + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x3b + num3]);
                            writer.WriteElementString("Relationship", strArray[0x3d + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", strArray[0x3e + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[60 + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[0x3f + num3].Replace("-", ""));
                        }
                        if (strArray[0x40 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x40 + num3]);
                            if (strArray[0x41 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x41 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x42 + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x43 + num3]);
                            writer.WriteElementString("Relationship", strArray[0x45 + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", strArray[70 + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x44 + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[0x47 + num3].Replace("-", ""));
                        }
                        if (strArray[0x48 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x48 + num3]);
                            if (strArray[0x49 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x49 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x4a + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x4b + num3]);
                            writer.WriteElementString("Relationship", strArray[0x4d + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("Category", strArray[0x4e + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x4c + num3]));
                            writer.WriteElementString("SocialSecurityNo", strArray[0x4f + num3].Replace("-", ""));
                        }
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("Part2");
                        writer.WriteStartElement("BeneficiariesEducationalContribution");
                        // There are three beneficiary slots of 11 fields each, starting at +0x50
                        // (0x50, 0x5b, 0x66). Their ContributedAmount and the total at +0x71 are
                        // written raw, without Formatint.
                        if (strArray[0x50 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x50 + num3]);
                            if (strArray[0x51 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x51 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x52 + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x53 + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x54 + num3]));
                            writer.WriteElementString("Relationship", strArray[0x55 + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("SocialSecurityNo", strArray[0x56 + num3].Replace("-", ""));
                            writer.WriteElementString("FinancialInstitution", strArray[0x57 + num3]);
                            writer.WriteElementString("AccountNumber", strArray[0x58 + num3]);
                            writer.WriteElementString("EmployersIdNo", strArray[0x59 + num3].Replace("-", ""));
                            writer.WriteElementString("ContributedAmount", strArray[0x5a + num3]);
                        }
                        if (strArray[0x5b + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x5b + num3]);
                            if (strArray[0x5c + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x5c + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x5d + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x5e + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x5f + num3]));
                            writer.WriteElementString("Relationship", strArray[0x60 + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("SocialSecurityNo", strArray[0x61 + num3].Replace("-", ""));
                            writer.WriteElementString("FinancialInstitution", strArray[0x62 + num3]);
                            writer.WriteElementString("AccountNumber", strArray[0x63 + num3]);
                            writer.WriteElementString("EmployersIdNo", strArray[100 + num3].Replace("-", ""));
                            writer.WriteElementString("ContributedAmount", strArray[0x65 + num3]);
                        }
                        if (strArray[0x66 + num3] != "")
                        {
                            writer.WriteElementString("Name", strArray[0x66 + num3]);
                            if (strArray[0x67 + num3] == "")
                            {
                                writer.WriteElementString("Initial", "-");
                            }
                            else
                            {
                                writer.WriteElementString("Initial", strArray[0x67 + num3]);
                            }
                            writer.WriteElementString("LastName", strArray[0x68 + num3]);
                            writer.WriteElementString("SecondLastName", strArray[0x69 + num3]);
                            writer.WriteElementString("DateOfBirth", this.fc.formatofechaCCYY_MM_DDEfile(strArray[0x6a + num3]));
                            writer.WriteElementString("Relationship", strArray[0x6b + num3]);
                            writer.WriteElementString("RelationshipDescription", "");
                            writer.WriteElementString("SocialSecurityNo", strArray[0x6c + num3].Replace("-", ""));
                            writer.WriteElementString("FinancialInstitution", strArray[0x6d + num3]);
                            writer.WriteElementString("AccountNumber", strArray[110 + num3]);
                            writer.WriteElementString("EmployersIdNo", strArray[0x6f + num3].Replace("-", ""));
                            writer.WriteElementString("ContributedAmount", strArray[0x70 + num3]);
                        }
                        writer.WriteEndElement();
                        writer.WriteElementString("TotalContributions", strArray[0x71 + num3]);
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                    }
                }
                if (this.TipoAnejCO)
                {
                    string[] strArray10 = this.c.BinRecordLectorI(clienteid + base.AnejoCO, this.Servidor);
                    if (strArray10 != null)
                    {
                        string[] strArray11 = this.c.BinRecordLectorI(clienteid + base.AnejoCOW, this.Servidor) ?? new string[0];
                        string[] strArray12 = this.c.BinRecordLectorI(clienteid + base.AnejoCOY, this.Servidor) ?? new string[0];
                        string[] strArray13 = this.c.BinRecordLectorI(clienteid + base.AnejoCOX, this.Servidor) ?? new string[0];
                        writer.WriteStartElement("ScheduleCO");
                        writer.WriteStartElement("Item1");
                        writer.WriteStartElement("ColumnA");
                        writer.WriteStartElement("TaxWithHeld");
                        num4 = 0;
                        // Only entries that are exactly "0" are skipped; empty strings are still
                        // written through Formatint. A missing detail record lists no amounts.
                        while (strArray11.Length > num4)
                        {
                            if (4 == num4)
                            {
                                break;
                            }
                            if ("0" != strArray11[num4])
                            {
                                writer.WriteElementString("Amount", this.c.Formatint(strArray11[num4]));
                            }
                            num4++;
                        }
                        writer.WriteEndElement();
                        writer.WriteElementString("Total", this.c.Formatint(strArray10[5]));
                        writer.WriteEndElement();
                        // Each column lists at most 4 non-"0" amounts from its own record,
                        // followed by a total taken from the main CO record.
                        writer.WriteStartElement("ColumnB");
                        writer.WriteStartElement("TaxPayer");
                        num4 = 0;
                        while (strArray12.Length > num4)
                        {
                            if (4 == num4)
                            {
                                break;
                            }
                            if ("0" != strArray12[num4])
                            {
                                writer.WriteElementString("Amount", this.c.Formatint(strArray12[num4]));
                            }
                            num4++;
                        }
                        writer.WriteEndElement();
                        writer.WriteElementString("Total", this.c.Formatint(strArray10[6]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("ColumnC");
                        writer.WriteStartElement("Spouse");
                        num4 = 0;
                        while (strArray13.Length > num4)
                        {
                            if (4 == num4)
                            {
                                break;
                            }
                            if ("0" != strArray13[num4])
                            {
                                writer.WriteElementString("Amount", this.c.Formatint(strArray13[num4]));
                            }
                            num4++;
                        }
                        writer.WriteEndElement();
                        writer.WriteElementString("Total", this.c.Formatint(strArray10[7]));
                        writer.WriteEndElement();
                        writer.WriteElementString("TotalWithHoldinStatements", this.c.Formatint(strArray10[1]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item2");
                        writer.WriteElementString("ColumnA", this.c.Formatint(strArray10[8]));
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[9]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[10]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item3");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[11]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[12]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item4");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[13]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[14]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item5");
                        // Item5 is written as the fixed figure 3075 in both columns, whatever the
                        // client data holds.
                        writer.WriteElementString("ColumnB", "3075");
                        writer.WriteElementString("ColumnC", "3075");
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item6");
                        writer.WriteStartElement("A");
                        writer.WriteStartElement("List");
                        if (strArray10[15] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", strArray10[15].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(strArray10[0x10]));
                            writer.WriteElementString("FinancialInstitution", strArray10[0x11]);
                            writer.WriteElementString("AccountNumber", strArray10[0x12]);
                        }
                        if (strArray10[0x13] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", strArray10[0x13].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(strArray10[20]));
                            writer.WriteElementString("FinancialInstitution", strArray10[0x15]);
                            writer.WriteElementString("AccountNumber", strArray10[0x16]);
                        }
                        if (strArray10[0x17] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", strArray10[0x17].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(strArray10[0x18]));
                            writer.WriteElementString("FinancialInstitution", strArray10[0x19]);
                            writer.WriteElementString("AccountNumber", strArray10[0x1a]);
                        }
                        writer.WriteEndElement();
                        writer.WriteStartElement("Total");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x1b]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x1c]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("B");
                        writer.WriteStartElement("List");
                        // Part B's list entries sit at [0x58]–[0x63], after the F–K items, while
                        // its totals come from [80] and [0x51].
                        if (strArray10[0x58] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", strArray10[0x58].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(strArray10[0x59]));
                            writer.WriteElementString("FinancialInstitution", strArray10[90]);
                            writer.WriteElementString("AccountNumber", strArray10[0x5b]);
                            writer.WriteElementString("Deductible", this.c.Formatint(strArray10[0x5c]));
                            writer.WriteElementString("Type", strArray10[0x5d]);
                        }
                        if (strArray10[0x5e] != "")
                        {
                            writer.WriteElementString("EmployersIdNo", strArray10[0x5e].Replace("-", ""));
                            writer.WriteElementString("Amount", this.c.Formatint(strArray10[0x5f]));
                            writer.WriteElementString("FinancialInstitution", strArray10[0x60]);
                            writer.WriteElementString("AccountNumber", strArray10[0x61]);
                            writer.WriteElementString("Deductible", this.c.Formatint(strArray10[0x62]));
                            writer.WriteElementString("Type", strArray10[0x63]);
                        }
                        writer.WriteEndElement();
                        writer.WriteStartElement("Total");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[80]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x51]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("C");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x1d]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[30]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("D");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x1f]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x20]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("E");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x21]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x22]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("F");
                        writer.WriteElementString("FinancialInstitution", strArray10[0x23]);
                        writer.WriteElementString("LoanNumber", strArray10[0x24]);
                        // The employer id for item F is stored at [0x43], away from the other F
                        // fields at [0x23]–[0x26].
                        writer.WriteElementString("EmployersIdNo", strArray10[0x43].Replace("-", ""));
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x25]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x26]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("G");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x27]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[40]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("H");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x29]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x2a]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("I");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x2b]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x2c]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("J");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x2d]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x2e]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("K");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x2f]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x30]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item7");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x31]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[50]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item8");
                        writer.WriteStartElement("LineA");
                        writer.WriteElementString("Total", this.c.Formatint(strArray10[0x33]));
                        writer.WriteElementString("Amount", this.c.Formatint(strArray10[0x34]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("LineB");
                        writer.WriteElementString("Total", this.c.Formatint(strArray10[0x35]));
                        writer.WriteElementString("Amount", this.c.Formatint(strArray10[0x36]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("LineC");
                        writer.WriteElementString("Total", this.c.Formatint(strArray10[0x37]));
                        writer.WriteElementString("Amount", this.c.Formatint(strArray10[0x38]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("LineD");
                        writer.WriteElementString("Amount", this.c.Formatint(strArray10[0x39]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("LineE");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x3a]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x3b]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item9");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[60]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x3d]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item10");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x3e]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x3f]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item11");
                        writer.WriteElementString("ColumnB", this.c.Formatint(strArray10[0x40]));
                        writer.WriteElementString("ColumnC", this.c.Formatint(strArray10[0x41]));
                        writer.WriteEndElement();
                        writer.WriteStartElement("Item12");
                        writer.WriteElementString("Total", this.c.Formatint(strArray10[0x42]));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                    }
                }
                if (this.TipoAnejCH && ((strArray = this.c.BinRecordLectorI(clienteid + base.AnejoCH, this.Servidor)) != null))
                {
                    writer.WriteStartElement("ScheduleCH");
                    writer.WriteStartElement("Part1");
                    // The CH record is read at fixed indices [1]–[0x15] with no marker scan, so at
                    // most one ScheduleCH is emitted.
                    writer.WriteElementString("NameParent", strArray[1]);
                    if (strArray[2] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[2]);
                    }
                    if (strArray[3] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[3]);
                    }
                    if (strArray[4] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[4]);
                    }
                    if (strArray[5] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[5]);
                    }
                    if (strArray[6] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[6]);
                    }
                    writer.WriteElementString("SocialSecurityNo", strArray[7].Replace("-", ""));
                    // Part1's date is assembled as [0x13]-[8]-[0x12] and formatted. Part2's date
                    // below is assembled the same way from its own slots but written raw.
                    writer.WriteElementString("Date", this.fc.FormatDat(strArray[0x13] + "-" + strArray[8] + "-" + strArray[0x12]));
                    writer.WriteEndElement();
                    writer.WriteStartElement("Part2");
                    writer.WriteElementString("NameParent", strArray[9]);
                    writer.WriteElementString("TaxableYearsSpecify", strArray[10]);
                    // In Part2, the presence checks read [11]–[15] while the child names written
                    // come from [2]–[6], the Part1 name slots.
                    if (strArray[11] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[2]);
                    }
                    if (strArray[12] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[3]);
                    }
                    if (strArray[13] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[4]);
                    }
                    if (strArray[14] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[5]);
                    }
                    if (strArray[15] != "")
                    {
                        writer.WriteElementString("NameOfChild", strArray[6]);
                    }
                    writer.WriteElementString("SocialSecurityNo", strArray[0x10].Replace("-", ""));
                    writer.WriteElementString("Date", strArray[0x15] + "-" + strArray[0x11] + "-" + strArray[20]);
                    writer.WriteEndElement();
                    writer.WriteEndElement();
                }
                if (this.TipoAnejH && ((strArray = this.c.BinRecordLectorI(clienteid + base.AnejoH, this.Servidor)) != null))
                {
                    for (num6 = 0; num6 < strArray.Length; num6++)
                    {
                        // A Schedule H block is emitted only where the marker matches and its
                        // field at +0x31 is non-empty. Every other offset in the block is relative
                        // to the marker position num6.
                        if ((base.DSP == strArray[num6]) && (strArray[num6 + 0x31] != ""))
                        {
                            writer.WriteStartElement("ScheduleH");
                            writer.WriteStartElement("Form");
                            str2 = "";
                            // Each of these choices is a group of "1" flags where the last one set
                            // wins. If no flag is set, the element is written empty.
                            if (strArray[0x33 + num6] == "1")
                            {
                                str2 = "TaxPayer";
                            }
                            if (strArray[0x34 + num6] == "1")
                            {
                                str2 = "Spouse";
                            }
                            writer.WriteElementString("RecipientPension", str2);
                            str2 = "";
                            if (strArray[0x38 + num6] == "1")
                            {
                                str2 = "Ela";
                            }
                            if (strArray[0x39 + num6] == "1")
                            {
                                str2 = "Federal";
                            }
                            if (strArray[0x3a + num6] == "1")
                            {
                                str2 = "Private";
                            }
                            writer.WriteElementString("PensionGranted", str2);
                            str2 = "";
                            if (strArray[0x35 + num6] == "1")
                            {
                                str2 = "PR";
                            }
                            if (strArray[0x36 + num6] == "1")
                            {
                                str2 = "USA";
                            }
                            if (strArray[0x37 + num6] == "1")
                            {
                                str2 = "Other";
                            }
                            writer.WriteElementString("PlaceServicePerformed", str2);
                            // The date is built as [3]-[2]-[1] from the block start and written
                            // without going through FormatDat.
                            writer.WriteElementString("DateReceivingPension", strArray[3 + num6] + "-" + strArray[2 + num6] + "-" + strArray[1 + num6]);
                            writer.WriteStartElement("Part1");
                            writer.WriteElementString("CostAnnuity", this.c.Formatint(strArray[5 + num6]));
                            writer.WriteStartElement("PensionReceivedPreviousYRS");
                            // The first year/amount pair is always written, even when empty. Up to
                            // four more are added only when their year is filled. The fifth pair
                            // stores its amount before its year ([0x2b] amount, [0x2c] year). The
                            // bare Amount after the pairs is the subtotal.
                            writer.WriteElementString("Year", strArray[0x13 + num6]);
                            writer.WriteElementString("Amount", this.c.Formatint(strArray[0x17 + num6]));
                            if (strArray[20 + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[20 + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x18 + num6]));
                            }
                            if (strArray[0x15 + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x15 + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x19 + num6]));
                            }
                            if (strArray[0x16 + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x16 + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x1a + num6]));
                            }
                            if (strArray[0x2c + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x2c + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x2b + num6]));
                            }
                            writer.WriteElementString("Amount", this.c.Formatint(strArray[6 + num6]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("Less");
                            writer.WriteStartElement("A.TaxablePension");
                            // This uses the same layout as the previous-years list: a leading
                            // pair, then optional pairs, and the fifth pair again stores amount
                            // then year ([0x2d], [0x2e]).
                            writer.WriteElementString("Year", strArray[0x1b + num6]);
                            writer.WriteElementString("Amount", this.c.Formatint(strArray[0x1f + num6]));
                            if (strArray[0x1c + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x1c + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x20 + num6]));
                            }
                            if (strArray[0x1d + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x1d + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x21 + num6]));
                            }
                            if (strArray[30 + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[30 + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x22 + num6]));
                            }
                            if (strArray[0x2e + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x2e + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x2d + num6]));
                            }
                            writer.WriteElementString("Amount", this.c.Formatint(strArray[7 + num6]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("B.TaxExempt");
                            // The pattern repeats: a leading pair, optional pairs, and the fifth
                            // stored as amount [0x2f] then year [0x30].
                            writer.WriteElementString("Year", strArray[0x23 + num6]);
                            writer.WriteElementString("Amount", this.c.Formatint(strArray[0x27 + num6]));
                            if (strArray[0x24 + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x24 + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[40 + num6]));
                            }
                            if (strArray[0x25 + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x25 + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x29 + num6]));
                            }
                            if (strArray[0x26 + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x26 + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x2a + num6]));
                            }
                            if (strArray[0x30 + num6] != "")
                            {
                                writer.WriteElementString("Year", strArray[0x30 + num6]);
                                writer.WriteElementString("Amount", this.c.Formatint(strArray[0x2f + num6]));
                            }
                            writer.WriteElementString("Amount", this.c.Formatint(strArray[8 + num6]));
                            writer.WriteEndElement();
                            writer.WriteEndElement();
                            writer.WriteElementString("Total", this.c.Formatint(strArray[9 + num6]));
                            writer.WriteElementString("CostPension", this.c.Formatint(strArray[10 + num6]));
                            writer.WriteElementString("CostRecovered", this.c.Formatint(strArray[11 + num6]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("Part2");
                            writer.WriteElementString("TotalAmountReceived", this.c.Formatint(strArray[12 + num6]));
                            writer.WriteElementString("TaxExemptAmount", this.c.Formatint(strArray[13 + num6]));
                            writer.WriteElementString("PensionIncomeLess", this.c.Formatint(strArray[14 + num6]));
                            writer.WriteElementString("CostRecovered", this.c.Formatint(strArray[15 + num6]));
                            writer.WriteElementString("PensionIncomeExcess", this.c.Formatint(strArray[0x10 + num6]));
                            writer.WriteElementString("TaxablePensionIncome", this.c.Formatint(strArray[0x11 + num6]));
                            writer.WriteElementString("TaxWithheldOnAnnuity", this.c.Formatint(strArray[0x12 + num6]));
                            writer.WriteEndElement();
                            writer.WriteEndElement();
                            writer.WriteEndElement();
                        }
                    }
                }
                if (this.TipoAnejI)
                {
                    string[] strArray14 = this.c.BinRecordLectorI(clienteid + base.AnejoI, this.Servidor);
                    if (strArray14 == null)
                    {
                        strArray14 = strArray2;
                    }
                    for (num7 = 0; num7 < strArray14.Length; num7++)
                    {
                        strArray14[num7].Trim();
                    }
                    string[] strArray15 = this.c.BinRecordLectorI(clienteid + base.AnejoI2, this.Servidor);
                    if (strArray15 == null)
                    {
                        strArray15 = strArray2;
                    }
                    for (num27 = 0; num27 < strArray15.Length; num27++)
                    {
                        strArray15[num27].Trim();
                    }
                    if (strArray14 != null)
                    {
                        num28 = 0;
                        // This loop runs exactly twice, with num28 = 0 and then num28 = 40. The
                        // first pass is labelled Taxpayer and the second Spouse, each reading its
                        // fields at num28 + 1 through num28 + 0x16. The first record must
                        // therefore hold at least 63 entries.
                        while (num28 < 60)
                        {
                            str2 = "";
                            writer.WriteStartElement("ScheduleI");
                            if (num28 == 0)
                            {
                                str2 = "Taxpayer";
                            }
                            if (num28 == 40)
                            {
                                str2 = "Spouse";
                            }
                            // On the first pass this writes "Taxpayer" and on the second "Spouse".
                            // The owner tests in Part2 below compare against the same text.
                            writer.WriteElementString("FillIn", str2);
                            writer.WriteStartElement("Part1");
                            writer.WriteStartElement("MealsEntertainment");
                            writer.WriteElementString("TotalExpenses", this.c.Formatint(strArray14[1 + num28]));
                            writer.WriteElementString("ReimbursedExpenses", this.c.Formatint(strArray14[2 + num28]));
                            writer.WriteElementString("Difference1B", this.c.Formatint(strArray14[3 + num28]));
                            writer.WriteElementString("Difference1A", this.c.Formatint(strArray14[4 + num28]));
                            writer.WriteElementString("Enter50percent", this.c.Formatint(strArray14[5 + num28]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("OtherExpenses");
                            writer.WriteElementString("CostMaintenanceUniforms", this.c.Formatint(strArray14[6 + num28]));
                            writer.WriteElementString("UnionDues", this.c.Formatint(strArray14[7 + num28]));
                            writer.WriteElementString("EducationMaterials", this.c.Formatint(strArray14[8 + num28]));
                            writer.WriteElementString("TechicalBooks", this.c.Formatint(strArray14[9 + num28]));
                            writer.WriteElementString("EducationalImprovements", this.c.Formatint(strArray14[10 + num28]));
                            writer.WriteElementString("Depreciation", this.c.Formatint(strArray14[11 + num28]));
                            writer.WriteElementString("OtherExpenses", this.c.Formatint(strArray14[12 + num28]));
                            writer.WriteElementString("TotalOtherExpenses", this.c.Formatint(strArray14[13 + num28]));
                            writer.WriteElementString("ReimbursementExpenses", this.c.Formatint(strArray14[14 + num28]));
                            writer.WriteElementString("Diference", this.c.Formatint(strArray14[15 + num28]));
                            writer.WriteElementString("Line2hExceeds", this.c.Formatint(strArray14[0x10 + num28]));
                            writer.WriteEndElement();
                            writer.WriteElementString("TotalOrdinary", this.c.Formatint(strArray14[0x11 + num28]));
                            writer.WriteElementString("WagesCommissions", this.c.Formatint(strArray14[0x12 + num28]));
                            writer.WriteElementString("FederalGovermentWages", this.c.Formatint(strArray14[0x13 + num28]));
                            writer.WriteElementString("TotalWages", this.c.Formatint(strArray14[20 + num28]));
                            writer.WriteElementString("MultiplyLine6", this.c.Formatint(strArray14[0x15 + num28]));
                            writer.WriteElementString("DeductionOrdinaryExpenses", this.c.Formatint(strArray14[0x16 + num28]));
                            writer.WriteEndElement();
                            writer.WriteStartElement("Part2");
                            writer.WriteStartElement("DetailsOfDepreciation");
                            long num29 = 0L;
                            if (strArray15 != null)
                            {
                                num25 = 0;
                                // The depreciation record is read in rows of 9 fields:
                                // classification, three date parts, cost, prior depreciation,
                                // useful life, current-year depreciation, and an owner code at +8.
                                // The code "1" belongs to the taxpayer and "2" to the spouse. A
                                // record whose length is not a multiple of 9 reads past its end on
                                // the last row.
                                while (num25 < strArray15.Length)
                                {
                                    if (((str2 == "Taxpayer") && (strArray15[num25] != "")) && ("1" == strArray15[num25 + 8]))
                                    {
                                        writer.WriteElementString("PropertyClassification", strArray15[num25]);
                                        // For the taxpayer, the date parts are joined with "-" and
                                        // passed through Formatint before FormatDat. The spouse
                                        // row below joins them with "/" and calls FormatDat
                                        // directly.
                                        writer.WriteElementString("DateAcquired", this.fc.FormatDat(this.c.Formatint(strArray15[num25 + 1] + "-" + strArray15[num25 + 2] + "-" + strArray15[num25 + 3])));
                                        writer.WriteElementString("CostOrOtherBasis", this.c.Formatint(strArray15[num25 + 4]));
                                        writer.WriteElementString("DepreciationClaimed", this.c.Formatint(strArray15[num25 + 5]));
                                        writer.WriteElementString("EstimatedUsefullLife", strArray15[num25 + 6]);
                                        writer.WriteElementString("DepreciationClaimedThisYear", this.c.Formatint(strArray15[num25 + 7]));
                                        num29 += this.c.tranformacadealong(strArray15[num25 + 7]);
                                    }
                                    if (((str2 == "Spouse") && (strArray15[num25] != "")) && ("2" == strArray15[num25 + 8]))
                                    {
                                        writer.WriteElementString("PropertyClassification", strArray15[num25]);
                                        writer.WriteElementString("DateAcquired", this.fc.FormatDat(strArray15[num25 + 1] + "/" + strArray15[num25 + 2] + "/" + strArray15[num25 + 3]));
                                        writer.WriteElementString("CostOrOtherBasis", this.c.Formatint(strArray15[num25 + 4]));
                                        writer.WriteElementString("DepreciationClaimed", this.c.Formatint(strArray15[num25 + 5]));
                                        writer.WriteElementString("EstimatedUsefullLife", strArray15[num25 + 6]);
                                        writer.WriteElementString("DepreciationClaimedThisYear", this.c.Formatint(strArray15[num25 + 7]));
                                        num29 += this.c.tranformacadealong(strArray15[num25 + 7]);
                                    }
                                    num25 += 9;
                                }
                            }
                            writer.WriteEndElement();
                            // num29 is this year's depreciation of the rows written above.
                            writer.WriteElementString("Total", this.c.Formatint(num29.ToString("##,###,###,###,###")));
                            writer.WriteEndElement();
                            writer.WriteEndElement();
                            num28 += 40;
                        }
                    }
                }
                str2 = "";
                int num30 = 0;
                if (this.TipoW2)
                {
                    // The 300-slot array is replaced by the record read on the next line; if that
                    // read returns null, the W2 element is written empty.
                    strArray = new string[300];
                    strArray = this.c.BinRecordLectorI(clienteid + base.W2data, this.Servidor);
                    writer.WriteStartElement("W2");
                    if (strArray != null)
                    {
                        while (num30 < strArray.Length)
                        {
                            // Every occurrence of the marker starts one W2 Form. Fields are read
                            // up to marker + 0x33, so each marker needs 51 more entries after it.
                            if (strArray[num30] == base.DSP)
                            {
                                writer.WriteStartElement("Form");
                                writer.WriteElementString("FirstName", strArray[18 + num30]);
                                writer.WriteElementString("SurName", strArray[0x27 + num30]);
                                // The employee address is made from four fields joined with single
                                // spaces. Empty fields still add a space, for example "A  C D".
                                writer.WriteElementString("EmployeesMailingAddress", strArray[0x10 + num30] + " " + strArray[0x11 + num30] + " " + strArray[0x13 + num30] + " " + strArray[0x16 + num30]);
                                writer.WriteElementString("EmployersName", strArray[0x18 + num30]);
                                writer.WriteElementString("EmployersMailingAddress", strArray[0x19 + num30] + " " + strArray[0x1a + num30] + " " + strArray[0x1b + num30] + " " + strArray[0x1c + num30]);
                                writer.WriteElementString("EmployersTelephoneNumber", strArray[0x1d + num30]);
                                writer.WriteElementString("PensionDate", this.fc.FormatDat(strArray[30 + num30]));
                                writer.WriteElementString("CeaseOfOperationsDate", this.fc.FormatDat(strArray[0x1f + num30]));
                                writer.WriteElementString("ControlNumber", strArray[0x26 + num30]);
                                writer.WriteElementString("SocialSecurityNo", strArray[1 + num30].Replace("-", ""));
                                str2 = "";
                                // Only "1" maps to "M"; any other value, including empty, gives
                                // "S".
                                if ("1" == strArray[0x22 + num30])
                                {
                                    str2 = "M";
                                }
                                else
                                {
                                    str2 = "S";
                                }
                                writer.WriteElementString("CivilStatus", str2);
                                str2 = "";
                                writer.WriteElementString("EmployersIdentNo", strArray[0x20 + num30].Replace("-", ""));
                                writer.WriteElementString("CostOfPensionorAnnuity", this.c.Formatint(strArray[20 + num30]));
                                writer.WriteElementString("Wages", this.c.Formatint(strArray[2 + num30]));
                                writer.WriteElementString("Commissions", this.c.Formatint(strArray[3 + num30]));
                                writer.WriteElementString("Allowances", this.c.Formatint(strArray[4 + num30]));
                                writer.WriteElementString("Tips", this.c.Formatint(strArray[5 + num30]));
                                writer.WriteElementString("Total", this.c.Formatint(strArray[0x33 + num30]));
                                writer.WriteElementString("ReimbursedExpenses", this.c.Formatint(strArray[6 + num30]));
                                writer.WriteElementString("TaxWithheld", this.c.Formatint(strArray[7 + num30]));
                                writer.WriteElementString("RetirementFund", this.c.Formatint(strArray[8 + num30]));
                                writer.WriteElementString("ContributionsToCODA", this.c.Formatint(strArray[9 + num30]));
                                writer.WriteElementString("SalariesUnderAct324", this.c.Formatint(strArray[10 + num30]));
                                writer.WriteElementString("SocialSecurityWages", this.c.Formatint(strArray[0x21 + num30]));
                                writer.WriteElementString("SocialSecurityTaxWithheld", this.c.Formatint(strArray[11 + num30]));
                                writer.WriteElementString("MedicareWagesAndTips", this.c.Formatint(strArray[0x15 + num30]));
                                writer.WriteElementString("MedicareTaxWithheld", this.c.Formatint(strArray[12 + num30]));
                                writer.WriteElementString("SocialSecurityTips", this.c.Formatint(strArray[13 + num30]));
                                writer.WriteElementString("UncollectedSocialSecurityTaxOnTips", this.c.Formatint(strArray[14 + num30]));
                                writer.WriteElementString("UncollectedMedicareTaxOnTips", this.c.Formatint(strArray[15 + num30]));
                                str2 = "";
                                if ("1" == strArray[0x23 + num30])
                                {
                                    str2 = "Y";
                                }
                                else
                                {
                                    str2 = "N";
                                }
                                writer.WriteElementString("PensionIncome", str2);
                                str2 = "";
                                if ("1" == strArray[0x24 + num30])
                                {
                                    str2 = "Y";
                                }
                                else
                                {
                                    str2 = "N";
                                }
                                writer.WriteElementString("FederalIncome", str2);
                                writer.WriteEndElement();
                            }
                            num30++;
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
                int num31 = this.c.tranformacadeainte(this.CantidadaReint);
                if (num31 <= 0)
                {
                    this.fechapagoarealisar = "";
                    this.pagoaefectuarElectr = "";
                }
                str2 = "";
                writer.WriteStartElement("Payment");
                // The account holder is written as the two name fields joined by a space. If the
                // spouse name is empty, it ends with a trailing space.
                writer.WriteElementString("AccountInNameOf", strArray5[0x18] + " " + strArray5[0x19]);
                writer.WriteElementString("AccountNo", strArray5[0x16]);
                writer.WriteElementString("RouteNo", strArray5[0x17]);
                // The account type is worked out the same way as in Part5: Savings overrides
                // Checks, and the result is empty when neither flag is set.
                if (strArray5[0x1f] == "1")
                {
                    str2 = "Checks";
                }
                if (strArray5[0x20] == "1")
                {
                    str2 = "Savings";
                }
                writer.WriteElementString("AccountType", str2);
                writer.WriteElementString("Amount", this.c.Formatint(this.pagoaefectuarElectr));
                // TransId, RecId and PaymentTime are always written empty here.
                writer.WriteElementString("TransId", "");
                writer.WriteElementString("RecId", "");
                writer.WriteElementString("PaymentDate", this.fc.FormatDat(this.fechapagoarealisar));
                writer.WriteElementString("PaymentTime", "");
                writer.WriteEndElement();
                writer.WriteEndElement();
                writer.Flush();
                writer.Close();
                // In test mode the written file is opened only after Close, so the file handle has
                // already been released.
                if (this.Prueva)
                {
                    lasador_de_programas programas = new lasador_de_programas(achivoaguardar);
                    programas.Launch();
                }
                return true;
            }
            catch (Exception exception)
            {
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
                this.tipoAnejCO = value;
            }
        }

        /// <summary>
        /// Enables the ScheduleH blocks, which are written only for marker blocks with data at
        /// +0x31.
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
                this.balancependdePago = value;
            }
        }
    }
}
