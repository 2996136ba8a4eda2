using System;
using System.Xml;
using System.Windows.Forms;
using System.IO;
using automlib;
namespace Garmebex
{
    public class ClassXLMLARGA : Clasedata
    {
        private string fechapago = "";
        public string fechapagoarealisar
        {

            set
            {
                fechapago = value;

            }
            get
            {
                return fechapago;
            }
        }
        private string pagoelectronico = "";
        public string pagoaefectuarElectr
        {

            set {
                pagoelectronico = value;
            }
            get
            {
                return pagoelectronico;
            }
        }
        private string servidor = "";
        public string Servidor {
            set
            {
                servidor = value;

            }

            get
            {
                return servidor;
            }
        }		
	 
        private int tipoplanilla;
        public int TipoPlanilla
        {

            get
            {
                return tipoplanilla;


            }
            set
            {
                tipoplanilla = value;
            }
        }
         
       
        private string cantidadaReint = "";
        public string CantidadaReint
        {
            set
            {
                cantidadaReint = value;
            }
            get
            {
                return cantidadaReint;
            }
        }
        private bool tipoAnejA;
        public bool TipoAnejA
        {
            get
            {
                return tipoAnejA;
            }
            set
            {
                tipoAnejA = value;
            }
        }

        private bool tipoAnejA1;
        public bool TipoAnejA1
        {
            set
            {
                tipoAnejA1 = value;

            }
            get
            {
                return tipoAnejA1;
            }
        }
        private bool tipoAnejB;
        public bool TipoAnejB
        {

            get
            {
                return tipoAnejB;
            }
            set
            {
                tipoAnejB = value;
            }
            


        }
        private bool tipoAnejC;
        public bool TipoAnejC
        {
            set
            {
                tipoAnejC = value;

            }
            get
            {
                return tipoAnejC;
            }
        }
        private bool tipoAnejD;
        public bool TipoAnejD
        {
            set
            {
                tipoAnejD = value;

            }
            get
            {
                return tipoAnejD;
            }
        }
        private bool tipoAnejD1;
        public bool TipoAnejD1
        {
            set
            {
                tipoAnejD1 = value;
            }
            get
            {
                return tipoAnejD1;
            }
        }
        private bool tipoAnejD2;
        public bool TipoAnejD2
        {
            set
            {
                tipoAnejD2 = value;
            }
            get
            {
                return tipoAnejD2;
            }
        }
        private bool tipoAnejF;
        public bool TipoAnejF
        {
            set{
                tipoAnejF = value;

            }
            get
            {
                return tipoAnejF;
            }
        }
        private bool tipoAnejG;
        public bool TipoAnejG
        {

            set {
                tipoAnejG = value;
            }
            get
            {
                return tipoAnejG;
            }
        }
        private bool tipoAnejCH;
        public bool TipoAnejCH
        {
            set
            {
                tipoAnejCH = value;
            }
            get
            {
                return tipoAnejCH;
            }


        }
        private bool tipoAnejE;
        public bool TipoAnejE
        {
        set{
                tipoAnejE = value;
            }
            get{
                return tipoAnejE;
            }
        }
        private bool tipoAnejCO;
        public bool TipoAnejCO
        {
        set{
                tipoAnejCO = value;
            }
            get{
                return tipoAnejCO;
            }
        }
        private bool tipoAnejI;
        public bool TipoAnejI
        {
            set
            {
                tipoAnejI = value;
            }
            get
            {
                return tipoAnejI;

            }


        }
        private bool tipoAnejK;
        public bool TipoAnejK
        {
            set
            {
                tipoAnejK = value;
            }
            get
            {
                return tipoAnejK;
            }
        }
        private bool tipoAnejL;
        public bool TipoAnejL
        {
            get
            {
                return tipoAnejL;
            }
            set
            {
                tipoAnejL = value;
            }
        }
        private bool tipoAnejM;
        public bool TipoAnejM
        {
            set
            {
                tipoAnejM = value;
            }
            get
            {
                return tipoAnejM;
            }
        }
        private bool tipoAnejN;
        public bool TipoAnejN
        {
            set
            {
                tipoAnejN = value;
            }
            get
            {
                return tipoAnejN;
            }
        }
        private bool tipoAnejO;
        public bool TipoAnejO
        {
            set
            {
                tipoAnejO = value;
            }
            get
            {
                return tipoAnejO;
            }
        }
        private bool tipoAnejP;
        public bool TipoAnejP
        {
            set
            {
                tipoAnejP = value;
            }
            get
            {
                return tipoAnejP;
            }
        }
        private bool tipoAnejR;
        public bool TipoAnejR
        {
            set
            {
                tipoAnejR = value;
            }
            get
            {
                return tipoAnejR;
            }
        }
        private bool tipoAnejH;
        public bool TipoAnejH
        {
            set
            {
                tipoAnejH = value;
            }
            get
            {
                return tipoAnejH;
            }
        }

        private bool tipoAnejJ;
        public bool TipoAnejJ
        {
            set
            {
                tipoAnejJ = value;
            }
            get
            {
                return tipoAnejJ;
            }
        }
        private bool tipoAnejT;
        public bool TipoAnejT
        {
            set
            {
                tipoAnejT = value;
            }
            get
            {
                return tipoAnejT;
            }
        }
        private bool efileChek2008;
        public bool EfileChek2008
        {
            set
            {
                efileChek2008 = value;
            }
            get
            {
                return efileChek2008;
            }
        }
        private bool anejoSerPro;
        public bool AnejoSerPro
        {
            set
            {
                anejoSerPro = value;
            }
            get
            {
                return anejoSerPro;
            }
        }
        private automlib.Classfechas1 fc = new Classfechas1();
        private automlib.Cautom  c = new Cautom();
        private bool tipoW2;
        public bool TipoW2
        {
            set
            {
                tipoW2 = value;
            }
            get
            {
                return tipoW2;
            }
        }
        private bool xmlvacio;
        public bool emtyxml
        {
            set
            {
                xmlvacio = value;
            }
            get
            {
                return xmlvacio;
            }
        }
        private bool prueva;
        public bool Prueva
        {
            set
            {
                prueva = value;
            }
            get
            {
                return prueva;
            }
        }
        private string confecha;
        public string Eileconfecha {
            set
            {
                confecha = value;
            }
            get
            {
                return confecha;
            }
        }
        private string balancependdePago = "";
         public string BalancependdePago {
            set{
                balancependdePago = value;

            }
            get {
                return balancependdePago;
            }
        }		
	 
       private string verciongratis = "Yes";
        public string Verciongratis {
            set
            {
                verciongratis = value;
            }
            get
            {
                return verciongratis;
            }

        }

        /// <summary>
        /// Writes the whole long-form return for one client to achivoaguardar and returns true, or
        /// reports the exception through c.trampa and returns false. heding holds the header fields
        /// read by fixed index, so it must have at least 85 entries. An index past the end of any
        /// array throws, which lands in the catch and ends the run with false.
        /// </summary>
        public  bool Guarda_FormaLargaxlm(string achivoaguardar, string clienteid, string[] heding)
        {
            int i, ix, x1;
            // Shared fallback of 200 empty strings, used for every record that reads back as null.
            // Any index of 200 or more on a missing record therefore throws and ends the run with
            // false.
            String[] a = new string[200];
            for (i = 0; i < a.Length; i++)
            {
                a[i] = "";
                a[i].Trim();

            }
            try
            {

                string[] d = new string[170];
                // Each record is keyed by the client id plus a fixed suffix from the base class
                // and read from Servidor. A null result means there is no record, and the fallback
                // array takes its place so that empty values get written.
                d = c.BinRecordLectorI(clienteid + FLarga, Servidor);
                if (d == null) { d = a; }
                for (ix = 0; ix < d.Length; ix++)
                {
                    d[ix].Trim();
                }
                string[] d2 = new string[170];
                d2 = c.BinRecordLectorI(clienteid + FLarga2, Servidor);
                if (d2 == null) { d2 = a; }
                string[] dc = new string[170];
                dc = c.BinRecordLectorI(clienteid + FLargaco, Servidor);

                if (dc == null) { dc = a; }
                string[] dc2 = new string[170];
                dc2 = c.BinRecordLectorI(clienteid + FLargaco2, Servidor);
                if (dc2 == null) { dc2 = a; }
                string[] Fan1b = new string[170];
                Fan1b = c.BinRecordLectorI(clienteid + AnejoFcb, Servidor);
                if (Fan1b == null) { Fan1b = a; }
                string[] dp3 = new string[170];
                dp3 = c.BinRecordLectorI(clienteid + AnejoFp3, Servidor);
                if (dp3 == null) { dp3 = a; }
                string[] cO = new string[170];
                cO = c.BinRecordLectorI(clienteid + AnejoO, Servidor);
                if (cO == null) { cO = a; }
                string[] cP = new string[170];
                cP = c.BinRecordLectorI(clienteid + AnejoP, Servidor);
                if (cP == null) { cP = a; }




                // The setup record is read with an empty server name, not with Servidor. Its
                // fields fill the preparer block in Part5.
                string[] CO = c.BinRecordLectorI(SetupyConfig, "");

                if (CO == null)
                {


                    CO = a;
                }

                string dia = "";

                // Tab indent, "\n" line ends and one attribute per line shape only the text
                // layout. None of these settings changes the XML content.
                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Indent = true;
                settings.IndentChars = ("\t");
                settings.ConformanceLevel = ConformanceLevel.Document;
                settings.NewLineChars = "\n";
                settings.NewLineOnAttributes = true;
                // Creating the writer overwrites any existing file at achivoaguardar.
                XmlWriter x = XmlWriter.Create(achivoaguardar, settings);
                // Root element with the n1 prefix in the long-form namespace. The xsi attributes
                // that follow point readers at the schema file that goes with this namespace.
                x.WriteStartElement("n1", "PR482_2009", "http://Hac.ETie.Tax.schemas2009.LongForm");
                x.WriteAttributeString("SoftwareId", "19");
                x.WriteAttributeString("DocumentVersion", "2009");
                x.WriteAttributeString("DocumentId", "Planilla Larga 2009");
                // Verciongratis defaults to "Yes", so FreeTaxForm is "Yes" unless the caller sets
                // something else.
                x.WriteAttributeString("FreeTaxForm", Verciongratis);
                x.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                x.WriteAttributeString("xsi", "schemaLocation", null, "http://Hac.ETie.Tax.schemas2009.LongForm LongForm2009.xsd");
                x.WriteStartElement("IndividualInfo");
                // A value of "1" means deceased. Only then is DeseasedDate written; the other
                // branch writes the flag alone.
                if (heding[38] == "1")
                {
                    dia = "Yes";
                    x.WriteElementString("DeseasedDuringTheYear", dia);
                    // The date is joined in the order 54-53-52 before FormatDat formats it. Keep
                    // this order if the header layout changes.
                    x.WriteElementString("DeseasedDate", fc.FormatDat(heding[54] + "-" + heding[53] + "-" + heding[52]));
                }
                else
                {
                    dia = "N";

                    x.WriteElementString("DeseasedDuringTheYear", dia);
                }
                if (heding[36] == "1")
                {
                    dia = "Y";

                    x.WriteElementString("Amended", dia);

                }
                else
                {
                    dia = "N";
                    x.WriteElementString("Amended", dia);
                }
                x.WriteElementString("FirstName", heding[24]);
                x.WriteElementString("Initial", heding[23]);
                x.WriteElementString("LastName", heding[22]);
                x.WriteElementString("SecondLastName", heding[29]);
                x.WriteElementString("PostalAddress", heding[4]);
                x.WriteElementString("PostalAddress2", heding[5]);
                x.WriteElementString("PostalAddressCity", heding[76]);
                x.WriteElementString("PostalAddressState", heding[74]);
                x.WriteElementString("PostalAddressZipCode", c.FormatZZ(heding[6] + "-" + heding[83]));
                // Dashes are stripped so the number is written as digits only. For example,
                // "123-45-6789" becomes "123456789". Every SSN and employer id below does the
                // same.
                x.WriteElementString("TaxPayerSocialSecurityNo", heding[28].Replace("-", ""));
                x.WriteElementString("DateBirth", fc.FormatDat(heding[42] + "-" + heding[41] + "-" + heding[40]));
                if (heding[51] == "1")
                {
                    dia = "m";
                }
                else
                {
                    dia = "f";
                }
                x.WriteElementString("Sex", dia);
                x.WriteElementString("SpouseSocialSecurityNo", heding[46].Replace("-", ""));
                // SpouseDateBirth is left out entirely when heding[49] is empty, rather than
                // written with an empty date.
                if ((heding[49] != ""))
                {
                    x.WriteElementString("SpouseDateBirth", fc.FormatDat(heding[49] + "-" + heding[48] + "-" + heding[47]));
                }
                // Phone numbers are written as two header fields joined by a dash.
                x.WriteElementString("HomeTelephone", heding[25] + "-" + heding[1]);
                x.WriteElementString("OfficeTelephone", heding[26] + "-" + heding[2]);
                if (heding[30] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }
                x.WriteElementString("ChangeOfAddress", dia);
                x.WriteElementString("SpouseFirstName", heding[43]);
                x.WriteElementString("SpouseInitial", heding[59]);
                x.WriteElementString("SpouseLastName", heding[44]);
                x.WriteElementString("SpouseSecondLastname", heding[45]);
                x.WriteElementString("HomeAddress", heding[7]);
                x.WriteElementString("HomeAddress2", heding[8]);
                x.WriteElementString("HomeAddressCity", heding[75]);
                x.WriteElementString("HomeAddressState", heding[77]);
                
                x.WriteElementString("HomeAddressZipCode", c.FormatZZ(heding[3] + "-" + heding[84]));
                x.WriteElementString("Email", c.formatearEmail(heding[27]));
                x.WriteEndElement();

                x.WriteStartElement("Part1");
                dia = "";
                if (d[1] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }
                x.WriteElementString("USCitizen", dia);
                dia = "";
                if (d[2] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }
                x.WriteElementString("PRResident", dia);
                dia = "";
                if (d[3] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }
                x.WriteElementString("LoteryIncome", dia);
                dia = "";
                if (d[4] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }
                x.WriteElementString("RaceTrackWinnings", dia);

                dia = "";
                if (d[5] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }
                x.WriteElementString("OtherExempt", dia);

                if (d[6] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }
                x.WriteElementString("AsumePayment", dia);
                dia = "";
                // The checks run in order, so the last flag set to "1" wins. If d[12] and d[16]
                // are both set, the result is "K". If no flag is set, the element is written
                // empty.
                if (d[12] == "1")
                {
                    dia = "G";
                }
                if (d[13] == "1")
                {
                    dia = "H";
                }
                if (d[14] == "1")
                {
                    dia = "I";
                }
                if (d[15] == "1")
                {
                    dia = "J";
                }
                if (d[16] == "1")
                {
                    dia = "K";
                }
                x.WriteElementString("HighestSourceOfIncome", dia);
                x.WriteElementString("TaxpayerOcupation", d[52]);
                x.WriteElementString("SpouseOcupation", d[51]);
                dia = "";
                // Filing status follows the same rule: the last set flag among d[7] to d[11] wins,
                // giving "1" to "5", and none set writes it empty.
                if (d[7] == "1")
                {
                    dia = "1";
                }
                if (d[8] == "1")
                {
                    dia = "2";
                }
                if (d[9] == "1")
                {
                    dia = "3";
                }
                if (d[10] == "1")
                {
                    dia = "4";
                }
                if (d[11] == "1")
                {
                    dia = "5";
                }
                x.WriteElementString("FillingStatus", dia);
                dia = "";
                if (d[17] == "1")
                {
                    dia = "Taxpayer";
                }
                if (d[18] == "1")
                {
                    dia = "Spouse";
                }
                // Placed after the two single checks so that both flags together override either
                // one alone.
                if (d[18] == "1" && d[17] == "1")
                {
                    dia = "Taxpayer and spouse";
                }
                x.WriteElementString("GovernmentContract", dia);

                dia = "";
                // This value is always replaced or left unused. ReturnLanguage is written only
                // inside the next block.
                if (heding[2] == "1")
                {
                    dia = "S";
                }
                else
                {
                    dia = "E";
                }

                // ReturnLanguage is written only when heding[32] is non-empty. An empty field
                // leaves the element out of the file.
                if (heding[32] != "")
                {

                    if (heding[32] == "1")
                    {
                        dia = "S";
                    }
                    else
                    {
                        dia = "E";
                    }
                    x.WriteElementString("ReturnLanguage", dia);
                }

                dia = "";
                if (d[61] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }

                x.WriteElementString("FillInScheduleCO", dia);


                x.WriteEndElement();
                x.WriteStartElement("Part2");
                x.WriteStartElement("WagesCommAllowTips");
                x.WriteAttributeString("NumberOfWitholdings", c.Formatint(d[21]));
                x.WriteAttributeString("TotalIncomeTaxWithheld", c.Formatint(d[24]));
                x.WriteAttributeString("TotalWagesCommAllowTips", c.Formatint(d[23]));
                x.WriteAttributeString("IncomeTaxWithheld", c.Formatint(d[22]));
                x.WriteAttributeString("FederalWages", c.Formatint(d[25]));

                // Writes withholding and wage pairs in an interleaved order: dc[i] is written, i
                // is incremented, then dc2[i] is written. The break at i >= 4 limits this to
                // dc[0..3] and dc2[1..4]. Empty entries are skipped.
                i = 0;
                while (dc.Length > i)
                {
                    if (dc[i] != "")
                    {

                        x.WriteElementString("IncomeTaxWithheld", c.Formatint(dc[i]));
                    }
                    i++;
                    if (dc2.Length > i)
                    {
                        if (dc2[i] != "")
                        {
                            x.WriteElementString("WagesCommAllowTips", c.Formatint(dc2[i]));
                        }
                    }
                    // Caps the list at four pairs whatever the record length.
                    if (i >= 4)
                    {

                        break;
                    }


                }

                x.WriteEndElement();


                x.WriteStartElement("OtherIncomeOrLosses");
                x.WriteElementString("InterestIncome", c.Formatint(d[26]));
                x.WriteElementString("DistributableSharePartnershipProfits", c.Formatint(d[27]));
                x.WriteElementString("DistributableSharePartnershipLosses", c.Formatint(d[28]));
                x.WriteElementString("DividentsSubjectWithholding", c.Formatint(d[29]));
                x.WriteElementString("DividentsNotSubjectWithholding", c.Formatint(d[30]));
                x.WriteElementString("DistributableShareProfit", c.Formatint(d[31]));
                x.WriteElementString("DistributionsFromGovermentalPlans", c.Formatint(d[48]));
                x.WriteElementString("MiscelaneousIncome", c.Formatint(d[32]));
                x.WriteElementString("DistributionsIndividualRetirementAccounts", c.Formatint(d[33]));
                x.WriteElementString("DividentsCapitalInvestment", c.Formatint(d[34]));
                x.WriteElementString("IncomeAnnutiesAndPensions", c.Formatint(d[35]));
                x.WriteElementString("AlimonyReceived", c.Formatint(d[36]));
                x.WriteElementString("PayersSocialSecurityNo", d[47].Replace("-", ""));
                x.WriteElementString("GainLossIndustryBusiness", c.Formatint(d[37]));
                x.WriteElementString("GainLossFarming", c.Formatint(d[38]));
                x.WriteElementString("GainLossProfessionsCommissions", c.Formatint(d[39]));
                x.WriteElementString("GainLossRentalBusiness", c.Formatint(d[40]));
                x.WriteElementString("GainLossSaleExchangeCapitalAssets", c.Formatint(d[41]));
                x.WriteElementString("QualifiedPlansAnContractAnnuities", c.Formatint(d[53]));
                x.WriteElementString("NetLongTermCapitalGainInvestmentFunds", c.Formatint(d[42]));
                x.WriteEndElement();
                x.WriteElementString("TotalGrossIncome", c.Formatint(d[43]));
                x.WriteElementString("AlimonyPaid", c.Formatint(d[44]));
                x.WriteElementString("RecipientSocialSecurityNo", d[46].Replace("-", ""));
                x.WriteElementString("JudgmentNo", d[50]);
                x.WriteElementString("AdjustedGrossIncome", c.Formatint(d[45]));




                x.WriteEndElement();
                x.WriteStartElement("Part3");
                x.WriteElementString("AdjustedGrossIncome", c.Formatint(d[45]));
                x.WriteElementString("StandardDeduction", c.Formatint(d2[2]));

                x.WriteElementString("TotalItemizedDeductions", c.Formatint(d2[3]));
                x.WriteElementString("StandarditemizedDeductions", c.Formatint(d2[4]));

                x.WriteElementString("TotalAdditionalDeductions", c.Formatint(d2[5]));
                x.WriteElementString("TelephoneServicePayment", c.Formatint(d2[6]));
                x.WriteElementString("PersonalExemption", c.Formatint(d2[7]));

                x.WriteStartElement("ExemptionDependents");
                x.WriteStartElement("NonUniversity");
                x.WriteElementString("AmountDependent", d2[8]);
                x.WriteElementString("Amount", c.Formatint(d2[10]));
                x.WriteEndElement();
                x.WriteStartElement("University");
                x.WriteElementString("AmountDependent", c.Formatint(d2[9]));
                x.WriteElementString("Amount", c.Formatint(d2[11]));
                x.WriteEndElement();
                x.WriteStartElement("Disabled");
                x.WriteElementString("AmountDependent", c.Formatint(d2[12]));
                x.WriteElementString("Amount", c.Formatint(d2[13]));
                x.WriteEndElement();
                x.WriteElementString("TotalExeptions", c.Formatint(d2[14]));
                x.WriteEndElement();

                x.WriteElementString("TotalDeductionsExeptions", c.Formatint(d2[15]));
                x.WriteElementString("NetTaxableIncome", c.Formatint(d2[16]));
                x.WriteEndElement();
                x.WriteStartElement("Part4");
                x.WriteStartElement("TaxAsPer");
                dia = "";
                if (d[81] == "1")
                {
                    dia = "TaxTable";
                }
                if (d[82] == "1")
                {
                    dia = "SpecialTaxCapitalGains";
                }
                if (d[83] == "1")
                {
                    dia = "NonResidentAlien";
                }
                x.WriteElementString("Choice", dia);
                x.WriteElementString("Amount", c.Formatint(d2[17]));
                x.WriteEndElement();
                x.WriteElementString("GradualAdjustmentAmount", c.Formatint(d2[18]));
                x.WriteElementString("ExcessAlternateBasicTax", c.Formatint(d2[19]));
                x.WriteElementString("TaxOnInterest", c.Formatint(d2[20]));
                x.WriteElementString("SpecialTaxOnCorporate", c.Formatint(d2[21]));
                x.WriteElementString("TaxOnDividentsFromCapital", c.Formatint(d2[22]));
                x.WriteElementString("TaxIRAEducationalDistribution", c.Formatint(d2[23]));
                x.WriteElementString("TaxIRADistributionsGovernment", c.Formatint(d2[24]));
                x.WriteElementString("TaxDistributionsAndTransferGovernmentalPlans", c.Formatint(d2[25]));
                x.WriteElementString("SpecialTaxNetIncome", c.Formatint(d2[26]));
                x.WriteElementString("IncomeTaxMajorLeague", c.Formatint(d2[52]));
                x.WriteElementString("TotalTaxDetermined", c.Formatint(d2[27]));
                x.WriteElementString("RecaptureCreditClaimedExcess", c.Formatint(d2[28]));
                x.WriteElementString("CreditSalariedTaxpayers", c.Formatint(d2[29]));
                x.WriteElementString("TaxCredits", c.Formatint(d2[30]));
                x.WriteElementString("TaxLiability", c.Formatint(d2[31]));

                x.WriteStartElement("TaxWithheldOrPaid");
                x.WriteElementString("TaxWithheldOnWages", c.Formatint(d2[33]));
                x.WriteElementString("TaxWithheldOnAnnuitiesAndPensions", c.Formatint(d2[34]));
                x.WriteElementString("OtherPaymentsWithholdings", c.Formatint(d2[35]));
                x.WriteElementString("CreditPensionLowIncome", c.Formatint(d2[58]));
                x.WriteElementString("CreditForWork", c.Formatint(d2[55]));
                x.WriteElementString("TotalTaxWithheldOrPaid", c.Formatint(d2[36]));
                x.WriteEndElement();
                x.WriteElementString("AmountTaxDue", c.Formatint(d2[37]));
                x.WriteElementString("LessAmountPaidAutomaticExtension", c.Formatint(d2[38]));
                x.WriteElementString("BalanceTaxDueLine34", c.Formatint(d2[39]));
                x.WriteElementString("AdditionTaxForFailurePayEstimatedTax", c.Formatint(d2[32]));
                x.WriteElementString("AdditionalTax", c.Formatint("0"));
                x.WriteElementString("LessExcessTaxWithheldOrPaid", c.Formatint(d2[51]));


                x.WriteStartElement("LessAmountPaid");
                x.WriteElementString("WithReturnOrElectronicTransfer", d2[40]);

                x.WriteStartElement("OtherElectronicTransfer");
                x.WriteElementString("TransactionNo", d2[42]);
                x.WriteElementString("Amount", c.Formatint(d2[41]));
                x.WriteEndElement();
                x.WriteElementString("Interest", c.Formatint(d2[43]));


                x.WriteStartElement("SurchargeAndPenalties");
                x.WriteElementString("Surcharges", c.Formatint(d2[44]));
                x.WriteElementString("Penalties", c.Formatint(d2[45]));
                x.WriteElementString("Amount", c.Formatint(d2[46]));
                x.WriteEndElement();

                x.WriteEndElement();

                x.WriteElementString("BalanceTaxDueLine38", c.Formatint(d2[47]));
                // Exposes the balance due as stored text for the caller after saving. It is not
                // passed through Formatint.
                BalancependdePago = d2[47];

                x.WriteElementString("AmountOverPaid", c.Formatint(d2[48]));
                x.WriteElementString("ToBeCredited", c.Formatint(d2[49]));
                x.WriteElementString("SpecialContribution", c.Formatint("0"));
                x.WriteElementString("ToBeRefunded", c.Formatint(d2[50]));

                // Exposes the refund amount to the caller in the same way.
                CantidadaReint = d2[50];


                x.WriteEndElement();

                // Savings is the default account type when neither d2[85] nor d2[86] is "1". When
                // both are set, Savings wins because it is checked last.
                dia = "Checks";
                dia = "Savings";
                x.WriteStartElement("Part5");
                if (d2[85] == "1")
                {
                    dia = "Checks";
                }
                if (d2[86] == "1")
                {
                    dia = "Savings";
                }
                x.WriteElementString("TypeOfAccount", dia);
                x.WriteElementString("RouteTransitNo", d2[53]);
                x.WriteElementString("AccountNo", d2[54]);
                x.WriteElementString("AccountInTheNameOf", d2[56]);
                x.WriteElementString("And", d2[57]);
                // Preparer fields come from the setup record CO, not from the client records.
                x.WriteElementString("SpecializedName", CO[1] + " " + CO[2] + " " + CO[6]);
                x.WriteElementString("NameFirmOrBusiness", CO[3]);
                x.WriteElementString("Address", CO[4] + " " + CO[10]);
                x.WriteElementString("Address2", CO[0]);
                x.WriteElementString("City", CO[11]);
                x.WriteElementString("State", CO[13]);
                x.WriteElementString("ZipCode", c.FormatZZ(CO[14] + "-" + CO[21]));
                x.WriteElementString("RegistrationNo", CO[12]);
                x.WriteElementString("EmployersIndentificationNo", CO[8]);
                // The one flag CO[16] fills both SelfEmployed and TaxReturnPrepPayment.
                if (CO[16] == "1")
                {
                    dia = "Y";
                }
                else
                {
                    dia = "N";
                }
                x.WriteElementString("SelfEmployed", dia);
                x.WriteElementString("TaxReturnPrepPayment", dia);
                x.WriteEndElement();
                // Each schedule is written only when its Tipo flag is set by the caller. The
                // schedules are written in the order of these blocks.
                if (TipoAnejA)
                {
                    string[] ha = new string[200];
                    ha = c.BinRecordLectorI(clienteid + AnejA, Servidor);

                    if (ha == null) { ha = a; }
                    x.WriteStartElement("ScheduleA");
                    x.WriteStartElement("Part1");
                    x.WriteStartElement("HomeMortgageInterest");
                    x.WriteStartElement("PrincipalResidence");
                    // The trimmed value is stored back into the array before the test. For a
                    // missing record, this array is the shared fallback.
                    ha[0] = ha[0].Trim();
                    // Each mortgage line is written only when its key field is non-empty. Fields
                    // for line n sit at offsets n+1, n+5, n+9 and n+13.
                    if (ha[0] != "")
                    {
                        x.WriteElementString("NameOfEntity", ha[1]);
                        x.WriteElementString("Mortage", "First");
                        x.WriteElementString("LoanNumber", ha[5]);
                        x.WriteElementString("EmpoyersIdentificationNo", ha[9]);
                        x.WriteElementString("Amount", c.Formatint(ha[13]));
                    }
                    ha[1] = ha[1].Trim();
                    if (ha[1] != "")
                    {
                        x.WriteElementString("NameOfEntity", ha[2]);
                        x.WriteElementString("Mortage", "Second");
                        x.WriteElementString("LoanNumber", ha[6]);
                        x.WriteElementString("EmpoyersIdentificationNo", ha[10]);
                        x.WriteElementString("Amount", c.Formatint(ha[14]));
                    }
                    x.WriteEndElement();
                    x.WriteStartElement("SecondResidence");
                    ha[2] = ha[2].Trim();
                    if (ha[2] != "")
                    {
                        x.WriteElementString("NameOfEntity", ha[3]);
                        x.WriteElementString("Mortage", "First");
                        x.WriteElementString("LoanNumber", ha[7]);
                        x.WriteElementString("EmpoyersIdentificationNo", ha[11]);
                        x.WriteElementString("Amount", c.Formatint(ha[15]));
                    }
                    ha[3] = ha[3].Trim();
                    if (ha[3] != "")
                    {
                        x.WriteElementString("NameOfEntity", ha[4]);
                        x.WriteElementString("Mortage", "Second");
                        x.WriteElementString("LoanNumber", ha[8]);
                        x.WriteElementString("EmpoyersIdentificationNo", ha[12]);
                        x.WriteElementString("Amount", c.Formatint(ha[16]));
                    }
                    x.WriteEndElement();
                    x.WriteElementString("LoanOriginationFees", c.Formatint(ha[17]));
                    x.WriteElementString("LoanDiscount", c.Formatint(ha[18]));
                    x.WriteElementString("TotalHomeMortgageInterestPaid", c.Formatint(ha[19]));
                    x.WriteEndElement();
                    x.WriteElementString("LicencePlatesPaid", c.Formatint(ha[20]));
                    x.WriteElementString("ChildCareExpenses", c.Formatint(ha[21]));
                    x.WriteElementString("ExpensesInCareElderlyPersons", c.Formatint(ha[68]));
                    x.WriteStartElement("RentPaid");
                    x.WriteElementString("LandLordSocialSecurityNo", ha[22].Replace("-", ""));
                    x.WriteElementString("Amount", c.Formatint(ha[23]));
                    x.WriteEndElement();
                    x.WriteElementString("PropertyTaxPrincipalResidence", c.Formatint(ha[24]));
                    x.WriteElementString("CasualtyLossPrincipalResidence", c.Formatint(ha[25]));
                    x.WriteElementString("MedicalExpenses", c.Formatint(ha[26]));
                    x.WriteElementString("CharitableContributions", c.Formatint(ha[27]));

                    x.WriteElementString("LossOfPersonalPoperty", c.Formatint(ha[28]));
                    x.WriteElementString("WindmillsExpenses", c.Formatint(ha[29]));
                    x.WriteStartElement("ExpensesTechnologicalAssistantHandicapedPersons");

                    // Defaults to TaxPayer. When several flags are set, the last one wins: Other
                    // over Wife over TaxPayer.
                    dia = "TaxPayer";
                    if (ha[81] == "1")
                    {
                        dia = "TaxPayer";
                    }
                    if (ha[82] == "1")
                    {
                        dia = "Wife";
                    }
                    if (ha[83] == "1")
                    {
                        dia = "Other";
                    }
                    x.WriteElementString("FillIn", dia);
                    dia = "";
                    x.WriteElementString("Amount", c.Formatint(ha[30]));
                    x.WriteEndElement();
                    x.WriteElementString("DependentsEducationExpenses", c.Formatint(ha[31]));
                    x.WriteElementString("SolarEquipmentExpenses", c.Formatint(ha[32]));
                    x.WriteStartElement("InterestPaidOnStudentsLoans");
                    x.WriteStartElement("Loans");
                    ha[33] = ha[33].Trim();
                    if (ha[33] != "")
                    {
                        x.WriteElementString("FinancialInst", ha[33]);
                        x.WriteElementString("LoanNo", ha[34]);
                        x.WriteElementString("EmployersIdentNo", ha[35]);
                        x.WriteElementString("Amount", c.Formatint(ha[36]));
                    }
                    if (ha[37].Trim() != "")
                    {
                        x.WriteElementString("FinancialInst", ha[37]);
                        x.WriteElementString("LoanNo", ha[38]);
                        x.WriteElementString("EmployersIdentNo", ha[39]);
                        x.WriteElementString("Amount", c.Formatint(ha[40]));
                    }
                    x.WriteEndElement();
                    x.WriteElementString("TotalInterestPaidLoans", c.Formatint(ha[41]));



                    x.WriteEndElement();
                    x.WriteElementString("ContributionFundCatastrophicDiseases", c.Formatint(ha[42]));
                    x.WriteElementString("TotalItemizedDeductions", c.Formatint(ha[43]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part2");
                    x.WriteStartElement("ContributionIndividualRetirementAccount");
                    x.WriteStartElement("RetirementAccounts");
                    ha[45] = ha[45].Trim();
                    if (ha[45] != "")
                    {
                        x.WriteElementString("FinancialInst", ha[45]);
                        x.WriteElementString("AccountNo", ha[46]);
                        x.WriteElementString("EmployersIdentNo", ha[47]);
                        x.WriteElementString("Amount", c.Formatint(ha[48]));
                    }
                    if (ha[49] != "")
                    {
                        x.WriteElementString("FinancialInst", ha[49]);
                        x.WriteElementString("AccountNo", ha[50]);
                        x.WriteElementString("EmployersIdentNo", ha[51]);
                        x.WriteElementString("Amount", c.Formatint(ha[52]));
                    }

                    if (ha[53] != "")
                    {
                        x.WriteElementString("FinancialInst", ha[53]);
                        x.WriteElementString("AccountNo", ha[54]);
                        x.WriteElementString("EmployersIdentNo", ha[55]);
                        x.WriteElementString("Amount", c.Formatint(ha[56]));
                    }
                    x.WriteEndElement();

                    x.WriteElementString("TotalContributionspaidIndRetirement", c.Formatint(ha[57]));
                    x.WriteEndElement();

                    x.WriteStartElement("HealthPlanContributions");
                    x.WriteStartElement("Detail");
                    // A health plan detail is written only when its employer id is present.
                    if ("" != ha[71])
                    {

                        x.WriteElementString("EmployersIdNo", ha[71].Replace("-", ""));
                        x.WriteElementString("Amount", c.Formatint(ha[72]));
                        x.WriteElementString("Institution", ha[73]);
                        x.WriteElementString("Account", c.Formatint(ha[74]));

                        x.WriteElementString("Deductible", c.Formatint(ha[75]));
                        x.WriteElementString("Type", ha[93]);
                    }
                    if ("" != ha[76])
                    {

                        x.WriteElementString("EmployersIdNo", ha[76].Replace("-", ""));
                        x.WriteElementString("Amount", c.Formatint(ha[77]));
                        x.WriteElementString("Institution", ha[78]);
                        x.WriteElementString("Account", ha[79]);

                        x.WriteElementString("Deductible", c.Formatint(ha[80]));
                        x.WriteElementString("Type", ha[94]);
                    }
                    x.WriteEndElement();
                    x.WriteElementString("TotalContribution", c.Formatint(ha[91]));
                    x.WriteEndElement();
                    x.WriteElementString("ContGovernmentalPensionRetirementSystems", c.Formatint(ha[69]));
                    x.WriteElementString("DeductionVeterans", c.Formatint(ha[59]));
                    x.WriteElementString("OrdinaryNecessaryExpenses", c.Formatint(ha[60]));
                    x.WriteStartElement("AutomobileLoan");
                    x.WriteElementString("Bank", ha[61]);
                    x.WriteElementString("LoanNo", ha[63]);
                    x.WriteElementString("EmployersIdentificationNo", ha[62]);
                    x.WriteElementString("Amount", c.Formatint(ha[64]));
                    x.WriteEndElement();
                    x.WriteElementString("YoungPeopleWork", c.Formatint(ha[70]));
                    x.WriteElementString("EducationalContributionAccount", c.Formatint(ha[65]));
                    x.WriteElementString("AcquisitionInstallationPersonalComputer", c.Formatint(ha[66]));
                    x.WriteElementString("UniversityOfPuertoRicoFund", c.Formatint(ha[44]));
                    x.WriteElementString("DeductionBothSpousesWork", c.Formatint(ha[58]));

                    x.WriteElementString("TotalAdditionalDeductions", c.Formatint(ha[67]));

                    x.WriteEndElement();
                    x.WriteEndElement();
                }


                if (TipoAnejA1)
                {
                    string[] A1 = new string[115];
                    A1 = c.BinRecordLectorI(clienteid + AnejA1, Servidor);

                    // A missing A1 record writes no ScheduleA1 at all, unlike the schedules that
                    // fall back to empty values.
                    if (A1 != null)
                    {
                        // Every position holding the DSP marker starts one ScheduleA1, and all
                        // following fields are read relative to that position. A marker must be
                        // followed by at least 113 fields, or the read throws.
                        for (int xx = 0; xx < A1.Length; xx++)
                        {
                            if (DSP == A1[xx])
                            {
                                x.WriteStartElement("ScheduleA1");
                                x.WriteStartElement("Part1");
                                x.WriteStartElement("HeadofHousehold");
                                // Head of household, then up to nine dependents in 8-field blocks
                                // starting at marker+8. Each block is written only when its first
                                // field is non-empty.
                                if (A1[1 + xx] != "")
                                {
                                    x.WriteElementString("Name", A1[1 + xx]);
                                    x.WriteElementString("Initial", A1[2 + xx]);
                                    x.WriteElementString("LastName", A1[3 + xx]);
                                    x.WriteElementString("SecondLastName", A1[4 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[6 + xx]);
                                    x.WriteElementString("Category", "J");
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[5 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[7 + xx].Replace("-", ""));
                                }
                                x.WriteEndElement();
                                x.WriteStartElement("Dependents");
                                if (A1[8 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[8 + xx]);
                                    x.WriteElementString("Initial", A1[9 + xx]);
                                    x.WriteElementString("LastName", A1[10 + xx]);
                                    x.WriteElementString("SecondLastName", A1[11 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[13 + xx]);
                                    x.WriteElementString("Category", A1[14 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[12 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[15 + xx].Replace("-", ""));
                                }
                                if (A1[16 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[16 + xx]);
                                    x.WriteElementString("Initial", A1[17 + xx]);
                                    x.WriteElementString("LastName", A1[18 + xx]);
                                    x.WriteElementString("SecondLastName", A1[19 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[21 + xx]);
                                    x.WriteElementString("Category", A1[22 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[20 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[23 + xx].Replace("-", ""));
                                }
                                if (A1[24 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[24 + xx]);
                                    x.WriteElementString("Initial", A1[25 + xx]);
                                    x.WriteElementString("LastName", A1[26 + xx]);
                                    x.WriteElementString("SecondLastName", A1[27 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[29 + xx]);
                                    x.WriteElementString("Category", A1[30 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[28 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[31 + xx].Replace("-", ""));

                                }
                                if (A1[32 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[32 + xx]);
                                    x.WriteElementString("Initial", A1[33 + xx]);
                                    x.WriteElementString("LastName", A1[34 + xx]);
                                    x.WriteElementString("SecondLastName", A1[35 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[37 + xx]);
                                    x.WriteElementString("Category", A1[38 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[36 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[39 + xx].Replace("-", ""));
                                }

                                if (A1[40 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[40 + xx]);
                                    x.WriteElementString("Initial", A1[41 + xx]);
                                    x.WriteElementString("LastName", A1[42 + xx]);
                                    x.WriteElementString("SecondLastName", A1[43 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[45 + xx]);
                                    x.WriteElementString("Category", A1[46 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[44 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[47 + xx].Replace("-", ""));

                                }
                                if (A1[48 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[48 + xx]);
                                    x.WriteElementString("Initial", A1[49 + xx]);
                                    x.WriteElementString("LastName", A1[50 + xx]);
                                    x.WriteElementString("SecondLastName", A1[51 + xx]);
                                    x.WriteElementString("Relationship", "");
                                    x.WriteElementString("RelationshipDescription", A1[53 + xx]);
                                    x.WriteElementString("Category", A1[54 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[52 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[55 + xx].Replace("-", ""));

                                }
                                if (A1[56 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[56 + xx]);
                                    x.WriteElementString("Initial", A1[57 + xx]);
                                    x.WriteElementString("LastName", A1[58 + xx]);
                                    x.WriteElementString("SecondLastName", A1[59 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[61 + xx]);
                                    x.WriteElementString("Category", A1[62 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[60 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[63 + xx].Replace("-", ""));

                                }
                                if (A1[64 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[64 + xx]);
                                    x.WriteElementString("Initial", A1[65 + xx]);
                                    x.WriteElementString("LastName", A1[66 + xx]);
                                    x.WriteElementString("SecondLastName", A1[67 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[69 + xx]);
                                    x.WriteElementString("Category", A1[70 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[68 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[71 + xx].Replace("-", ""));

                                }
                                if (A1[72 + xx] != "")
                                {
                                    x.WriteElementString("FirstName", A1[72 + xx]);
                                    x.WriteElementString("Initial", A1[73 + xx]);
                                    x.WriteElementString("LastName", A1[74 + xx]);
                                    x.WriteElementString("SecondLastName", A1[75 + xx]);
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[77 + xx]);
                                    x.WriteElementString("Category", A1[78 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[76 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[79 + xx].Replace("-", ""));

                                }
                                x.WriteEndElement();
                                x.WriteEndElement();
                                x.WriteStartElement("Part2");
                                x.WriteStartElement("BeneficiariesEducationalContribution");
                                // Up to three educational-contribution beneficiaries in 11-field
                                // blocks at marker+80, +91 and +102.
                                if (A1[80 + xx] != "")
                                {
                                    x.WriteElementString("Name", A1[80 + xx]);
                                    x.WriteElementString("Initial", A1[81 + xx]);
                                    x.WriteElementString("LastName", A1[82 + xx]);
                                    x.WriteElementString("SecondLastName", A1[83 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[84 + xx]));
                                    x.WriteElementString("Relationship", A1[85 + xx]);
                                    x.WriteElementString("RelationshipDescription", "");
                                    x.WriteElementString("SocialSecurityNo", A1[86 + xx].Replace("-", ""));
                                    x.WriteElementString("FinancialInstitution", A1[87 + xx]);
                                    x.WriteElementString("AccountNumber", A1[88 + xx]);
                                    x.WriteElementString("EmployersIdNo", A1[89 + xx].Replace("-", ""));
                                    x.WriteElementString("ContributedAmount", c.Formatint(A1[90 + xx]));



                                }
                                if (A1[91 + xx] != "")
                                {
                                    x.WriteElementString("Name", A1[91 + xx]);
                                    x.WriteElementString("Initial", A1[92 + xx]);
                                    x.WriteElementString("LastName", A1[93 + xx]);
                                    x.WriteElementString("SecondLastName", A1[94 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[95 + xx]));
                                    x.WriteElementString("Relationship", A1[96 + xx]);
                                    x.WriteElementString("RelationshipDescription", "");
                                    x.WriteElementString("SocialSecurityNo", A1[97 + xx].Replace("-", ""));
                                    x.WriteElementString("FinancialInstitution", A1[98 + xx]);
                                    x.WriteElementString("AccountNumber", A1[99 + xx]);
                                    x.WriteElementString("EmployersIdNo", A1[100 + xx].Replace("-", ""));
                                    x.WriteElementString("ContributedAmount", c.Formatint(A1[101 + xx]));

                                }
                                if (A1[102 + xx] != "")
                                {
                                    x.WriteElementString("Name", A1[102 + xx]);
                                    x.WriteElementString("Initial", A1[103 + xx]);
                                    x.WriteElementString("LastName", A1[104 + xx]);
                                    x.WriteElementString("SecondLastName", A1[105 + xx]);
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[106 + xx]));
                                    x.WriteElementString("Relationship", A1[107 + xx]);
                                    x.WriteElementString("RelationshipDescription", "");
                                    x.WriteElementString("SocialSecurityNo", A1[108 + xx].Replace("-", ""));
                                    x.WriteElementString("FinancialInstitution", A1[109 + xx]);
                                    x.WriteElementString("AccountNumber", A1[110 + xx]);
                                    x.WriteElementString("EmployersIdNo", A1[111 + xx].Replace("-", ""));
                                    x.WriteElementString("ContributedAmount", c.Formatint(A1[112 + xx]));

                                }
                                x.WriteEndElement();
                                x.WriteElementString("TotalContributions", c.Formatint(A1[113 + xx]));
                                x.WriteEndElement();
                                x.WriteEndElement();

                            }


                        }
                    }
                }


                if (TipoAnejB)
                {
                    string[] b, b2;
                    b = c.BinRecordLectorI(clienteid + AnejoB, Servidor);
                    // A missing B record falls back to empty values, so Schedule B is still
                    // written with blank fields.
                    if (b == null) { b = a; }
                    b2 = c.BinRecordLectorI(clienteid + AnejoBcb, Servidor);

                    if (b2 == null) { b2 = a; }
                    x.WriteStartElement("ScheduleB");
                    x.WriteStartElement("Part1");
                    x.WriteStartElement("RecaptureInvestmentCredits");
                    x.WriteStartElement("ColumnA");
                    dia = "";
                    x.WriteElementString("NameOfEntity", b[1]);
                    x.WriteElementString("EmployersIDNo", b[4]);
                    // Columns A, B and C read checkbox flags in steps of three. Column A uses
                    // b2[1], b2[4] and so on, column B uses b2[2], b2[5], and column C uses b2[3],
                    // b2[6].
                    if (b2[1] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("TourismDevelopment", dia);
                    if (b2[4] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("SolidWasteDisposal", dia);
                    if (b2[7] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("AgriculturalIncentives", dia);
                    if (b2[10] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("CapitalInvestmentFunds", dia);
                    if (b2[13] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("TheatricalDistrictOfSanturce", dia);
                    if (b2[16] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("FilmIndustryDevelopment", dia);
                    if (b2[19] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("HousingInfraestructure", dia);
                    if (b2[22] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("ConstructionReabilitationRental", dia);
                    if (b2[28] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("AcquisitionExemptBusinessClosingOperPR", dia);
                    if (b2[35] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("ConservationEasement", dia);
                    x.WriteElementString("Other", b[7]);
                    x.WriteEndElement();
                    x.WriteStartElement("ColumnB");
                    dia = "";
                    x.WriteElementString("NameOfEntity", b[2]);
                    x.WriteElementString("EmployersIDNo", c.formatear_seguro_sexsualPatron(b[5]));
                    if (b2[2] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("TourismDevelopment", dia);
                    if (b2[5] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("SolidWasteDisposal", dia);
                    if (b2[8] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("AgriculturalIncentives", dia);
                    if (b2[11] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("CapitalInvestmentFunds", dia);
                    if (b2[14] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("TheatricalDistrictOfSanturce", dia);
                    if (b2[17] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("FilmIndustryDevelopment", dia);
                    if (b2[20] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("HousingInfraestructure", dia);
                    if (b2[23] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("ConstructionReabilitationRental", dia);
                    if (b2[29] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("AcquisitionExemptBusinessClosingOperPR", dia);
                    if (b2[36] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("ConservationEasement", dia);
                    x.WriteElementString("Other", b[7]);
                    x.WriteEndElement();
                    x.WriteStartElement("ColumnC");
                    dia = "";
                    x.WriteElementString("NameOfEntity", b[3]);
                    x.WriteElementString("EmployersIDNo", c.formatear_seguro_sexsualPatron(b[6]));
                    if (b2[3] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("TourismDevelopment", dia);
                    if (b2[6] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("SolidWasteDisposal", dia);
                    if (b2[9] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("AgriculturalIncentives", dia);
                    if (b2[12] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("CapitalInvestmentFunds", dia);
                    if (b2[15] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("TheatricalDistrictOfSanturce", dia);
                    if (b2[18] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("FilmIndustryDevelopment", dia);
                    if (b2[21] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("HousingInfraestructure", dia);
                    if (b2[24] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("ConstructionReabilitationRental", dia);
                    if (b2[30] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("AcquisitionExemptBusinessClosingOperPR", dia);
                    if (b2[37] == "1")
                    {
                        dia = "Y";
                    }
                    else
                    {
                        dia = "N";
                    }
                    x.WriteElementString("ConservationEasement", dia);
                    x.WriteElementString("Other", b[7]);
                    x.WriteEndElement();
                    x.WriteElementString("TotalCreditClaimedExcess", c.Formatint(b[8]));
                    x.WriteElementString("RecaptureCreditClaimedinExcessPaidPrevYr", c.Formatint(b[9]));
                    x.WriteElementString("RecaptureCreditClaimedinExcessPaidThisYear", c.Formatint(b[10]));
                    x.WriteElementString("ExcessCreditDueNextYear", c.Formatint(b[11]));


                    x.WriteEndElement();
                    x.WriteEndElement();

                    x.WriteStartElement("Part2");
                    dia = "";
                    x.WriteElementString("CreditForTaxPaidUS", c.Formatint(b[12]));
                    x.WriteStartElement("CreditFor");
                    // When both section flags are set, Section3B wins because it is checked last.
                    if (b2[31] == "1") { dia = "Section4A"; }
                    if (b2[32] == "1") { dia = "Section3B"; }
                    x.WriteElementString("Section", dia);
                    x.WriteElementString("Amount", c.Formatint(b[13]));
                    x.WriteEndElement();
                    // This element is empty if neither b2[33] nor b2[34] is "1".
                    dia = "";
                    if (b2[33] == "1") { dia = "1"; }
                    if (b2[34] == "1") { dia = "2"; }
                    x.WriteElementString("CreditForInvestmentActNo362Choice", dia);
                    x.WriteElementString("CreditForInvestmentActNo362", c.Formatint(b[14]));
                    x.WriteElementString("CreditForInvestmentIncapital", c.Formatint(b[15]));
                    x.WriteElementString("CreditAttributableToLooses", c.Formatint(b[16]));
                    x.WriteElementString("CreditForContributions", c.Formatint(b[17]));
                    x.WriteElementString("CreditsForPaymentsMembershipCert", c.Formatint(b[18]));
                    x.WriteElementString("CreditForPurchaseTaxCredit", c.Formatint(b[19]));
                    x.WriteElementString("CreditForInvestmentHousingInfraestructure", c.Formatint(b[20]));
                    x.WriteElementString("CreditsInvestmentConstRehabiModerateIncomeFam", c.Formatint(b[21]));
                    x.WriteElementString("CreditForConstructionInvestmentUrbanCenters", c.Formatint(b[22]));
                    x.WriteElementString("CreditMerchantAffectedurbanCenterRevitalization", c.Formatint(b[23]));
                    x.WriteElementString("CreditToInvestorAcquireExemptBusiness", c.Formatint(b[24]));
                    x.WriteElementString("CreditPurchasesProductsManufInPR", c.Formatint(b[25]));
                    x.WriteElementString("CreditAlternativeEnergyAuto", c.Formatint(b[26]));
                    x.WriteElementString("CreditEstablishmentElegibleConservation", c.Formatint(b[27]));
                    x.WriteElementString("ExemptionForPersonsOperateBookseller", c.Formatint(b[29]));
                    x.WriteElementString("CreditInvestmentLaw73", c.Formatint(b[36]));
                    x.WriteElementString("CreditSolarEquipment", c.Formatint(b[37]));
                    x.WriteElementString("CreditsCarriedFromPreviousYear", c.Formatint(b[30]));
                    x.WriteElementString("OtherCreditsNotIncludedPrecedingLines", c.Formatint(b[31]));

                    x.WriteElementString("TotalTaxCredits", c.Formatint(b[32]));
                    x.WriteElementString("TotalTaxDetermined", c.Formatint(b[33]));
                    x.WriteElementString("CreditTobeClaimed", c.Formatint(b[34]));
                    x.WriteElementString("CarryfowardCredits", c.Formatint(b[35]));

                    x.WriteEndElement();
                    string[] B2, B2c;
                    B2 = c.BinRecordLectorI(clienteid + AnejoB2, Servidor);
                    if (B2 == null) { B2 = a; }
                    B2c = c.BinRecordLectorI(clienteid + AnejoB2cb, Servidor);

                    if (B2c == null) { B2c = a; }
                    x.WriteStartElement("Part3");

                    x.WriteElementString("EstimatedTaxPayment", c.Formatint(B2[1]));
                    x.WriteElementString("TaxPaidInExcess", c.Formatint(B2[2]));
                    x.WriteElementString("TaxWithheldNonResidents", c.Formatint(B2[3]));
                    x.WriteElementString("TaxWithheldOnInterest", c.Formatint(B2[4]));
                    x.WriteElementString("DividentsFromCorporationsOrDistPartnShedF", c.Formatint(B2[5]));
                    dia = "";
                    x.WriteStartElement("DividentsCorpDistriFromPartnActNo8");
                    // Maps the three checkboxes to a percent. When several are set, the last one
                    // wins, so "2" overrides "5" and "10".
                    if (B2c[1] == "1") { dia = "10"; }
                    if (B2c[2] == "1") { dia = "5"; }
                    if (B2c[3] == "1") { dia = "2"; }
                    x.WriteElementString("Percent", dia);
                    x.WriteElementString("Amount", c.Formatint(B2[6]));
                    x.WriteEndElement();


                    x.WriteElementString("DividentsFromCapitalInvestment", c.Formatint(B2[7]));
                    x.WriteElementString("ServicesRenderedIndividuals", c.Formatint(B2[8]));
                    x.WriteElementString("PaymentForJudiacialextrajudIndemnification", c.Formatint(B2[9]));
                    x.WriteElementString("TaxWithheldDistributableShareNetProfitsStockHolders", c.Formatint(B2[10]));
                    x.WriteElementString("TaxWithheldDistributableShareNetProfitsPartners", c.Formatint(B2[11]));
                    x.WriteElementString("TaxWithheldIRAEducationalContribution", c.Formatint(B2[12]));
                    x.WriteElementString("TaxWithheldIRADistributionsGovernmentPens", c.Formatint(B2[13]));
                    x.WriteElementString("TaxWithheldAtSourceQualifiedPensionPlan", c.Formatint(B2[14]));
                    x.WriteElementString("TaxWithheldDistributionsTransferGovermentalPlans", c.Formatint(B2[15]));
                    x.WriteElementString("OtherPaymentAndWithholdingsNotIncluded", c.Formatint(B2[16]));

                    x.WriteElementString("TotalOtherPaymentsAndWithholdings", c.Formatint(B2[17]));

                    x.WriteEndElement();
                    x.WriteStartElement("Part4");

                    x.WriteElementString("TourismDevelopment", c.Formatint(B2[20]));
                    x.WriteElementString("SolidWasteDisposal", c.Formatint(B2[21]));
                    x.WriteElementString("AgriculturalIncentives", c.Formatint(B2[22]));
                    x.WriteElementString("CapitalInvestmentFund", c.Formatint(B2[23]));
                    x.WriteElementString("TheatricalDistrictOfSanturece", c.Formatint(B2[24]));
                    x.WriteElementString("FilmIndustryDevelopment", c.Formatint(B2[25]));
                    x.WriteElementString("HousingInfrastructure", c.Formatint(B2[26]));
                    x.WriteElementString("ConstructionOrRehabilitationRentalHousing", c.Formatint(B2[27]));
                    x.WriteElementString("ConservationEasement", c.Formatint(B2[28]));
                    x.WriteElementString("RevitalizationUrbanCenters", c.Formatint(B2[29]));
                    x.WriteElementString("AcquisitionExemptBusinessProcessClosing", c.Formatint(B2[30]));
                    x.WriteElementString("InvestigationAndDevelopment", c.Formatint(B2[34]));
                    x.WriteElementString("StrategicProjects", c.Formatint(B2[35]));
                    x.WriteElementString("IndustrialInvestment", c.Formatint(B2[36]));
                    x.WriteStartElement("Other");
                    x.WriteElementString("OtherName", B2[32]);
                    x.WriteElementString("Amount", c.Formatint(B2[33]));
                    x.WriteEndElement();
                    x.WriteElementString("TotalCreditForPurchaseOfTaxCredits", c.Formatint(B2[31]));

                    x.WriteEndElement();
                    x.WriteEndElement();

                }

                if (TipoAnejC)
                {
                    string[] c1 = c.BinRecordLectorI(clienteid + AnejoC, Servidor);

                    if (c1 == null) { c1 = a; }
                    x.WriteStartElement("ScheduleC");
                    x.WriteStartElement("Part1");
                    x.WriteElementString("AdjustedGrossIncomeFromSourcesOutsidePR", c.Formatint(c1[1]));
                    x.WriteElementString("OptionalStandardItemizedDeductions", c.Formatint(c1[2]));
                    x.WriteElementString("AdjustedGrossIncomeOutsidePR", c.Formatint(c1[3]));
                    x.WriteElementString("AdjustedGrossIncomefromAllSources", c.Formatint(c1[4]));
                    x.WriteElementString("DivideLine3by4", c.Formatint(c1[5]));
                    x.WriteElementString("MultiplyLine2by5", c.Formatint(c1[6]));
                    x.WriteElementString("NetIncomeFromSources", c.Formatint(c1[7]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part2");
                    x.WriteElementString("AdjustedGrossIncomeFromSources", c.Formatint(c1[8]));
                    x.WriteElementString("OptionalStandardItemized", c.Formatint(c1[9]));
                    x.WriteElementString("NetIncomeFromAllSources", c.Formatint(c1[10]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part3");
                    // If neither flag is set, the element is empty.
                    dia = "";
                    if (c1[21] == "1") { dia = "Paid"; }
                    if (c1[22] == "1") { dia = "Accrued"; }
                    x.WriteElementString("CreditClaimedForTaxes", dia);
                    x.WriteElementString("DatepaidAccrued", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(c1[11])));

                    x.WriteElementString("TaxesPaidAccrued", c.Formatint(c1[12]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part4");
                    x.WriteElementString("NetIncomeFromSourcesOutPR", c.Formatint(c1[13]));
                    x.WriteElementString("NetIncomeFromAllSources", c.Formatint(c1[14]));
                    x.WriteElementString("TaxesToBePaidInPR", c.Formatint(c1[15]));
                    x.WriteElementString("DivideLine1By2", c.Formatint(c1[16]));
                    x.WriteElementString("Credit", c.Formatint(c1[17]));
                    x.WriteElementString("TaxesPaidToTheUS", c.Formatint(c1[18]));
                    x.WriteElementString("CreditToBeClaimed", c.Formatint(c1[19]));
                    x.WriteEndElement();
                    x.WriteEndElement();

                }

                if (TipoAnejE)
                {

                    string[] c1 = c.BinRecordLectorI(clienteid + AnejoE, Servidor);

                    if (c1 == null) { c1 = a; }
                    // Each index of c1 that holds the DSP marker is the offset of one block. A
                    // match needs at least 124 fields after it in c1.
                    for (x1 = 0; x1 < c1.Length; x1++)
                    {
                        if (DSP == c1[x1])
                        {
                            x.WriteStartElement("ScheduleE");
                            x.WriteStartElement("CurrentDepreciation");
                            // TotalEstimated and TotalDepreciation both take the same field.
                            x.WriteAttributeString("TotalEstimated", c1[25 + x1]);
                            x.WriteAttributeString("TotalDepreciation", c1[25 + x1]);
                            x.WriteStartElement("Table");
                            x.WriteElementString("TypeOfProperty", c1[1 + x1]);
                            x.WriteElementString("DateAcquired", c1[5 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[9 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[13 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[17 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[21 + x1]);

                            x.WriteElementString("TypeOfProperty", c1[2 + x1]);
                            x.WriteElementString("DateAcquired", c1[6 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[10 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[14 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[18 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[22 + x1]);

                            x.WriteElementString("TypeOfProperty", c1[3 + x1]);
                            x.WriteElementString("DateAcquired", c1[7 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[11 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[15 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[19 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[23 + x1]);

                            x.WriteEndElement();
                            x.WriteEndElement();
                            x.WriteStartElement("AcceleratedDepreciation");
                            x.WriteAttributeString("TotalEstimated", c1[75 + x1]);
                            x.WriteAttributeString("TotalDepreciation", c1[75 + x1]);
                            x.WriteStartElement("Table");
                            x.WriteElementString("TypeOfProperty", c1[28 + x1]);
                            x.WriteElementString("DateAcquired", c1[32 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[36 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[40 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[44 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[48 + x1]);

                            x.WriteElementString("TypeOfProperty", c1[29 + x1]);
                            x.WriteElementString("DateAcquired", c1[33 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[37 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[41 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[45 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[49 + x1]);

                            x.WriteElementString("TypeOfProperty", c1[51 + x1]);
                            x.WriteElementString("DateAcquired", c1[55 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[59 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[63 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[67 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[71 + x1]);

                            x.WriteEndElement();
                            x.WriteEndElement();
                            x.WriteStartElement("ImprovementsDepreciation");
                            x.WriteAttributeString("TotalEstimated", c1[100 + x1]);
                            x.WriteAttributeString("TotalDepreciation", c1[100 + x1]);
                            x.WriteStartElement("Table");
                            x.WriteElementString("TypeOfProperty", c1[52 + x1]);
                            x.WriteElementString("DateAcquired", c1[56 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[60 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[64 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[68 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[72 + x1]);

                            x.WriteElementString("TypeOfProperty", c1[53 + x1]);
                            x.WriteElementString("DateAcquired", c1[57 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[61 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[65 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[69 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[73 + x1]);

                            x.WriteElementString("TypeOfProperty", c1[54 + x1]);
                            x.WriteElementString("DateAcquired", c1[58 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[62 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[66 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[70 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[74 + x1]);

                            x.WriteEndElement();
                            x.WriteEndElement();
                            x.WriteStartElement("Amortization");
                            x.WriteAttributeString("TotalEstimated", c1[102 + x1]);
                            x.WriteAttributeString("TotalDepreciation", c1[102 + x1]);
                            x.WriteStartElement("Table");
                            x.WriteElementString("TypeOfProperty", c1[78 + x1]);
                            x.WriteElementString("DateAcquired", c1[82 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[86 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[90 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[94 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[98 + x1]);

                            x.WriteElementString("TypeOfProperty", c1[79 + x1]);
                            x.WriteElementString("DateAcquired", c1[83 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[87 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[91 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[95 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[99 + x1]);

                            x.WriteElementString("TypeOfProperty", c1[123 + x1]);
                            x.WriteElementString("DateAcquired", c1[119 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", c1[115 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", c1[111 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", c1[107 + x1]);
                            x.WriteElementString("DepreciationClaimed", c1[103 + x1]);

                            x.WriteEndElement();
                            x.WriteEndElement();
                            x.WriteElementString("TotalDepreciation", c1[101 + x1]);

                            x.WriteEndElement();

                        }
                    }

                }
                if (TipoAnejCH)
                {

                    string[] fa = new string[35];
                    fa = c.BinRecordLectorI(clienteid + AnejoCH, Servidor);
                    // A missing CH record skips the schedule entirely.
                    if (fa != null)
                    {
                        x.WriteStartElement("ScheduleCH");
                        x.WriteStartElement("Part1");
                        x.WriteElementString("NameParent", fa[1]);

                        if (fa[2] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[2]);

                        }
                        if (fa[3] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[3]);

                        }
                        if (fa[4] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[4]);

                        }
                        if (fa[5] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[5]);

                        }
                        if (fa[6] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[6]);

                        }

                        x.WriteElementString("SocialSecurityNo", fa[7].Replace("-", ""));

                        x.WriteElementString("Date", fc.FormatDat(fa[19] + "-" + fa[8] + "-" + fa[18]));
                        x.WriteEndElement();
                        x.WriteStartElement("Part2");

                        x.WriteElementString("NameParent", fa[9]);
                        x.WriteElementString("TaxableYearsSpecify", fa[10]);
                        if (fa[11] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[11]);

                        }
                        if (fa[12] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[12]);

                        }
                        if (fa[13] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[13]);

                        }
                        if (fa[14] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[14]);

                        }
                        if (fa[15] != "")
                        {
                            x.WriteElementString("NameOfChild", fa[15]);

                        }
                        x.WriteElementString("SocialSecurityNo", fa[16].Replace("-", ""));
                        // Part2's date is joined raw without FormatDat, unlike Part1's date.
                        x.WriteElementString("Date", fa[21] + "-" + fa[17] + "-" + fa[20]);
                        x.WriteEndElement();

                        x.WriteEndElement();



                    }
                }


                if (TipoAnejD)
                {
                    string[] d11, d1cb, dp3d, dp4;
                    d11 = c.BinRecordLectorI(clienteid + AnejoD, Servidor);
                    if (d11 == null) { d11 = a; }
                    d1cb = c.BinRecordLectorI(clienteid + AnejoDcb, Servidor);
                    if (d1cb == null) { d1cb = a; }
                    dp3d = c.BinRecordLectorI(clienteid + AnejoDp3, Servidor);
                    if (dp3d == null) { dp3d = a; }
                    dp4 = c.BinRecordLectorI(clienteid + AnejoDp4, Servidor);
                    if (dp4 == null) { dp4 = a; }

                    x.WriteStartElement("ScheduleD");

                    x.WriteStartElement("Part1");
                    x.WriteStartElement("ShortTermCapitalAssets");
                    // Short-term sales are three 7-field blocks starting at 1, 8 and 15. A block
                    // is written only when its description is non-empty.
                    if (d11[1] != "")
                    {
                        x.WriteElementString("DescriptionAndLocationOfProperty", d11[1]);
                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[2])));
                        x.WriteElementString("DateSold", fc.formatofechaCCYY_MM_DDEfile(d11[3]));
                        x.WriteElementString("SalePrice", c.Formatint(d11[4]));
                        x.WriteElementString("AdjustedBasis", c.Formatint(d11[5]));
                        x.WriteElementString("SellingExpenses", c.Formatint(d11[6]));
                        x.WriteElementString("GainOrLoss", c.Formatint(d11[7]));

                    }
                    if (d11[8] != "")
                    {
                        x.WriteElementString("DescriptionAndLocationOfProperty", d11[8]);
                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[9])));
                        x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[10])));
                        x.WriteElementString("SalePrice", c.Formatint(d11[11]));
                        x.WriteElementString("AdjustedBasis", c.Formatint(d11[12]));
                        x.WriteElementString("SellingExpenses", c.Formatint(d11[13]));
                        x.WriteElementString("GainOrLoss", c.Formatint(d11[14]));
                    }
                    if (d11[15] != "")
                    {
                        x.WriteElementString("DescriptionAndLocationOfProperty", d11[15]);
                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[16])));
                        x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[17])));
                        x.WriteElementString("SalePrice", c.Formatint(d11[18]));
                        x.WriteElementString("AdjustedBasis", c.Formatint(d11[19]));
                        x.WriteElementString("SellingExpenses", c.Formatint(d11[20]));
                        x.WriteElementString("GainOrLoss", c.Formatint(d11[21]));
                    }
                    x.WriteEndElement();
                    x.WriteElementString("NetShortTermCapitalGain", c.Formatint(d11[22]));
                    x.WriteElementString("NetShorttermCapitalGainOnSale", c.Formatint(d11[23]));
                    x.WriteElementString("NetShortTermCapitalGainFromInvestmentFunds", c.Formatint(d11[24]));
                    x.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromEstates", c.Formatint(d11[25]));
                    x.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromSpecialPartnerships", c.Formatint(d11[26]));
                    x.WriteElementString("DistributableShareOnNetShortTermFromSubchapterNCorp", c.Formatint(d11[27]));
                    x.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromEmployees", c.Formatint(d11[28]));
                    x.WriteElementString("NetShortTermCapitalGainAtributableToDirect", c.Formatint(d11[29]));
                    x.WriteElementString("NetCapitalLossCarryOver", c.Formatint(d11[30]));
                    x.WriteElementString("ExcessOfDeductionsOverIncome", c.Formatint(d11[31]));
                    x.WriteElementString("NetShortTermCapitalGainOrLossAddLine1To10", c.Formatint(d11[32]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part2");
                    x.WriteStartElement("LongTermCapitalAssetsGainsAndLooses");
                    // Long-term sales are three 7-field blocks starting at 33, 40 and 47. Each one
                    // takes its prepaid flag from d1cb[1], [2] and [3] in turn.
                    if (d11[33] != "")
                    {
                        if (d1cb[1] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }
                        x.WriteElementString("FillInIfYouPrepaid", dia);
                        x.WriteElementString("DescriptionAndLocationOfProperty", d11[33]);
                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[34])));
                        x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[35])));
                        x.WriteElementString("SalePrice", c.Formatint(d11[36]));
                        x.WriteElementString("AdjustedBasis", c.Formatint(d11[37]));
                        x.WriteElementString("SellingExpenses", c.Formatint(d11[38]));
                        x.WriteElementString("GainOrLoss", c.Formatint(d11[39]));


                    }
                    if (d11[40] != "")
                    {
                        if (d1cb[2] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }
                        x.WriteElementString("FillInIfYouPrepaid", dia);
                        x.WriteElementString("DescriptionAndLocationOfProperty", d11[40]);
                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[41])));
                        x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[42])));
                        x.WriteElementString("SalePrice", c.Formatint(d11[43]));
                        x.WriteElementString("AdjustedBasis", c.Formatint(d11[44]));
                        x.WriteElementString("SellingExpenses", c.Formatint(d11[45]));
                        x.WriteElementString("GainOrLoss", c.Formatint(d11[46]));


                    }
                    d11[47] = d11[47].Trim();
                    if (d11[47] != "")
                    {
                        if (d1cb[3] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }
                        x.WriteElementString("FillInIfYouPrepaid", dia);
                        x.WriteElementString("DescriptionAndLocationOfProperty", d11[47]);
                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[48])));
                        x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[49])));
                        x.WriteElementString("SalePrice", c.Formatint(d11[50]));
                        x.WriteElementString("AdjustedBasis", c.Formatint(d11[51]));
                        x.WriteElementString("SellingExpenses", c.Formatint(d11[52]));
                        x.WriteElementString("GainOrLoss", c.Formatint(d11[53]));
                    }
                    x.WriteEndElement();

                    x.WriteStartElement("NetLongTermCapitalGainOrLoss");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[54]));
                    x.WriteEndElement();

                    x.WriteStartElement("NetLongtermCapitalGainOnSale");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[55]));
                    x.WriteEndElement();
                    x.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromEstates");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[56]));
                    x.WriteEndElement();
                    x.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromSpecialPartnerships");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[57]));
                    x.WriteEndElement();
                    x.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromSubchapter");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[58]));
                    x.WriteEndElement();
                    x.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromEmployees");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[59]));
                    x.WriteEndElement();
                    x.WriteStartElement("NetLongTermCapitalGainAttributableToDirectInvestment");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[60]));
                    x.WriteEndElement();
                    x.WriteStartElement("ExcessOfDeductionsOverIncomeDerivedFromActivity");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[61]));
                    x.WriteEndElement();
                    x.WriteStartElement("NetLongTermCapital");
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[62]));
                    x.WriteEndElement();
                    x.WriteEndElement();



                    x.WriteStartElement("Part3");
                    x.WriteStartElement("LongTermCapitalAssetsGainsAndLooses");
                    x.WriteElementString("DescriptionAndLocationOfProperty", d11[72]);
                    if (dp4[4] == "1")
                    { dia = "Y"; }
                    else { dia = "N"; }
                    x.WriteElementString("CheckIfYouPrePaid", dia);
                    x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[71])));
                    x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[73])));
                    x.WriteElementString("SalePrice", c.Formatint(d11[70]));
                    x.WriteElementString("AdjustedBasis", c.Formatint(d11[69]));
                    x.WriteElementString("SellingExpenses", c.Formatint(d11[68]));
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[67]));

                    x.WriteEndElement();


                    x.WriteStartElement("NetLongTermCapital");
                    x.WriteElementString("LawNo", c.Formatint(d11[66]));
                    x.WriteElementString("ActNo", c.Formatint(d11[65]));
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[67]));
                    x.WriteEndElement();
                    x.WriteEndElement();

                    x.WriteStartElement("Part4");

                    x.WriteStartElement("TaxableAt20Taxpayer");
                    // Each lump-sum line is written only when its guard field is non-empty. The
                    // prepaid flags come from dp3d[41] to dp3d[44].
                    if (dp3d[1] != "")
                    {
                        dia = "";
                        if (dp3d[41] == "1") { dia = "Y"; } else { dia = "N"; }
                        x.WriteElementString("FillIfyouPrepaid", dia);
                        x.WriteElementString("DistributionDate", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[1])));
                        x.WriteElementString("TotalDistribution", c.Formatint(dp3d[2]));
                        x.WriteElementString("Base", c.Formatint(dp3d[3]));
                        x.WriteElementString("TaxableAmount", c.Formatint(dp3d[4]));

                    }
                    x.WriteEndElement();
                    x.WriteStartElement("TaxableAt20Spouse");
                    if (dp3d[6] != "")
                    {
                        dia = "";
                        if (dp3d[42] == "1") { dia = "Y"; } else { dia = "N"; }
                        x.WriteElementString("FillIfyouPrepaid", dia);

                        x.WriteElementString("DistributionDate", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[5])));
                        x.WriteElementString("TotalDistribution", c.Formatint(dp3d[6]));
                        x.WriteElementString("Base", c.Formatint(dp3d[7]));
                        x.WriteElementString("TaxableAmount", c.Formatint(dp3d[8]));
                    }
                    x.WriteEndElement();


                    x.WriteStartElement("TaxableAt10Taxpayer");
                    if (dp3d[10] != "")
                    {
                        dia = "";
                        if (dp3d[43] == "1") { dia = "Y"; } else { dia = "N"; }
                        x.WriteElementString("FillIfyouPrepaid", dia);

                        x.WriteElementString("DistributionDate", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[9])));
                        x.WriteElementString("TotalDistribution", c.Formatint(dp3d[10]));
                        x.WriteElementString("Base", c.Formatint(dp3d[11]));
                        x.WriteElementString("TaxableAmount", c.Formatint(dp3d[12]));
                    }
                    x.WriteEndElement();

                    x.WriteStartElement("TaxableAt10Spouse");
                    if (dp3d[14] != "")
                    {
                        dia = "";
                        if (dp3d[44] == "1") { dia = "Y"; } else { dia = "N"; }
                        x.WriteElementString("FillIfyouPrepaid", dia);

                        x.WriteElementString("DistributionDate", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[13])));
                        x.WriteElementString("TotalDistribution", c.Formatint(dp3d[14]));
                        x.WriteElementString("Base", c.Formatint(dp3d[15]));
                        x.WriteElementString("TaxableAmount", c.Formatint(dp3d[16]));
                    }
                    x.WriteEndElement();




                    x.WriteElementString("TotalLump", c.Formatint(dp3d[17]));
                    x.WriteElementString("LumTaxPayer", c.Formatint(dp3d[18]));
                    x.WriteElementString("LumSpouse", c.Formatint(dp3d[19]));
                    x.WriteElementString("TotalLum", c.Formatint(dp3d[20]));

                    x.WriteEndElement();
                    x.WriteStartElement("Part5");
                    x.WriteStartElement("EnterTheGainsDeterminedOnLines11and21");
                    x.WriteElementString("ColumnA", dp3d[21]);
                    x.WriteElementString("ColumnB", dp3d[22]);
                    x.WriteElementString("ColumnC", dp3d[23]);
                    x.WriteEndElement();
                    x.WriteStartElement("EnterTheLosesDetermined");
                    x.WriteElementString("ColumnA", c.Formatint(dp4[24]));
                    x.WriteElementString("ColumnB", c.Formatint(dp4[25]));
                    x.WriteElementString("ColumnC", c.Formatint(dp4[26]));
                    x.WriteEndElement();
                    x.WriteStartElement("IfAnyColumnBandCReflectaLoss");
                    x.WriteElementString("ColumnB", c.Formatint(dp4[27]));
                    x.WriteElementString("ColumnC", c.Formatint(dp4[28]));
                    x.WriteEndElement();
                    x.WriteStartElement("SubtractLine32fromLine30");
                    x.WriteElementString("ColumnB", c.Formatint(dp4[29]));
                    x.WriteElementString("ColumnC", c.Formatint(dp4[30]));
                    x.WriteEndElement();
                    x.WriteStartElement("ApplyLossFromLine31");
                    x.WriteElementString("ColumnB", c.Formatint(dp4[31]));
                    x.WriteElementString("ColumnC", c.Formatint(dp4[32]));
                    x.WriteEndElement();
                    x.WriteStartElement("SubtractLine34FromLine33");
                    x.WriteElementString("ColumnB", c.Formatint(dp4[33]));
                    x.WriteElementString("ColumnC", c.Formatint(dp4[34]));
                    x.WriteEndElement();
                    x.WriteStartElement("AddTheTotalOfColumnBandCandD");
                    x.WriteElementString("ColumnD", c.Formatint(dp4[35]));
                    x.WriteEndElement();
                    x.WriteStartElement("NetCapitalGainsOrLoss");
                    x.WriteElementString("ColumnC", c.Formatint(dp4[36]));
                    x.WriteEndElement();
                    x.WriteStartElement("IfLine37isMoreThanZero");
                    x.WriteElementString("ColumnC", c.Formatint(dp4[37]));
                    x.WriteEndElement();
                    x.WriteStartElement("IfLine37IsaNetLoss");
                    x.WriteElementString("ColumnC", c.Formatint(dp4[38]));
                    x.WriteEndElement();
                    x.WriteEndElement();

                    x.WriteEndElement();


                }

                if (TipoAnejD1)
                {

                    string[] d1, d1cb;
                    // The start tag is written before the reads. That is harmless here, because a
                    // null read falls back to empty values instead of throwing.
                    x.WriteStartElement("ScheduleD1");
                    d1 = c.BinRecordLectorI(clienteid + AnejoD1, Servidor);
                    if (d1 == null) { d1 = a; }
                    d1cb = c.BinRecordLectorI(clienteid + AnejoD1cb, Servidor);
                    if (d1cb == null) { d1cb = a; }
                    x.WriteStartElement("Part1");
                    // This date and the later D1 dates are joined raw, without FormatDat.
                    x.WriteElementString("DateInWithTheOldResidence", d1[23] + "-" + d1[22] + "-" + d1[1]);
                    x.WriteStartElement("WhereFundsFromIndividuals");
                    dia = "";
                    // For yes/no pairs, "N" is checked last, so it wins when both boxes are set.
                    // If neither is set, the element is empty.
                    if (d1cb[2] == "1") { dia = "Y"; }
                    if (d1cb[1] == "1") { dia = "N"; }
                    x.WriteElementString("Yes-NO", dia);
                    x.WriteElementString("Amount", d1[2]);
                    x.WriteEndElement();
                    x.WriteStartElement("HaveYouBoughtNewResidence");
                    dia = "";
                    if (d1cb[4] == "1") { dia = "Y"; }
                    if (d1cb[3] == "1") { dia = "N"; }
                    x.WriteElementString("Bought", dia);
                    dia = "";
                    if (d1cb[6] == "1") { dia = "Y"; }
                    if (d1cb[5] == "1") { dia = "N"; }
                    x.WriteElementString("Build", dia);
                    x.WriteElementString("Date", d1[25] + "-" + d1[24] + "-" + d1[3]);
                    x.WriteEndElement();
                    x.WriteElementString("SellingPriceOldResidence", d1[4]);
                    x.WriteElementString("SellingExenses", d1[5]);
                    x.WriteElementString("TotalRealized", d1[6]);
                    x.WriteElementString("AdjustedBasisOfResidenceSold", d1[7]);
                    dia = "";
                    if (d1cb[25] == "1")
                    { dia = "Y"; }
                    if (d1cb[26] == "1") { dia = "N"; }
                    x.WriteElementString("IncludesPrepayment", dia);
                    x.WriteElementString("GainRealizedOnSale", d1[8]);
                    dia = "";
                    if (d1cb[8] == "1") { dia = "Y"; }
                    if (d1cb[7] == "1") { dia = "N"; }
                    x.WriteElementString("IfYouHaveNoReplacedYourResidence", dia);
                    x.WriteEndElement();

                    x.WriteStartElement("Part2");
                    dia = "";
                    if (d1cb[16] == "1") { dia = "TaxPayer"; }
                    if (d1cb[17] == "1") { dia = "Spouse"; }
                    if (d1cb[18] == "1") { dia = "Both"; }
                    x.WriteElementString("AtTheTimeOfSale", dia);

                    dia = "";
                    if (d1cb[9] == "1") { dia = "TaxPayer"; }
                    if (d1cb[10] == "1") { dia = "Spouse"; }
                    if (d1cb[11] == "1") { dia = "Both"; }
                    x.WriteElementString("WhoWasAge60", dia);
                    dia = "";
                    if (d1cb[13] == "1") { dia = "Y"; }
                    if (d1cb[12] == "1") { dia = "N"; }
                    x.WriteElementString("DidPersonWhoWasAge60", dia);
                    dia = "";
                    if (d1cb[15] == "1") { dia = "Y"; }
                    if (d1cb[14] == "1") { dia = "N"; }
                    x.WriteElementString("IfLine12IsYes", dia);
                    x.WriteElementString("Exclusion", d1[9]);
                    x.WriteEndElement();

                    x.WriteStartElement("Part3");
                    x.WriteStartElement("RecognizeGain");
                    dia = "";
                    if (d1cb[19] == "1") { dia = "ShortTerm"; }
                    if (d1cb[20] == "1") { dia = "Longterm"; }
                    x.WriteElementString("ifLine15MoreThanZero", dia);

                    x.WriteElementString("Part2Line13", d1[10]);
                    x.WriteEndElement();
                    x.WriteElementString("Fixing", d1[11]);
                    x.WriteElementString("AddLines14and16", d1[12]);
                    x.WriteElementString("AdjustedSalePrice", d1[13]);
                    x.WriteStartElement("EnterTheDateYouMovedNewResidence");
                    x.WriteElementString("Date", d1[21] + "-" + d1[20] + "-" + d1[14]);
                    x.WriteElementString("CostNewResidence", d1[15]);
                    x.WriteEndElement();
                    x.WriteElementString("SubtractLine19BfromLine18", d1[16]);
                    x.WriteStartElement("TaxableGain");
                    dia = "";

                    if (d1cb[22] == "1") { dia = "ShortTerm"; }
                    if (d1cb[23] == "1") { dia = "Longterm"; }
                    x.WriteElementString("Ifitsagain", dia);
                    x.WriteElementString("Amount", d1[17]);
                    x.WriteEndElement();



                    x.WriteElementString("GainToBePostponed", d1[18]);
                    x.WriteElementString("AdjustedBasisNewResidence", d1[19]);
                    x.WriteEndElement();
                    x.WriteEndElement();




                }

                if (TipoAnejG)
                {

                    string[] Dan = new string[36];
                    string[] Dan6 = new string[36];

                    Dan = c.BinRecordLectorI(clienteid + AnejoG, Servidor);
                    if (Dan == null) { Dan = a; }
                    Dan6 = c.BinRecordLectorI(clienteid + AnejoGcb, Servidor);

                    if (Dan6 == null) { Dan6 = a; }




                    x.WriteStartElement("ScheduleG");
                    x.WriteStartElement("Part1");
                    dia = "";
                    x.WriteStartElement("DidYouElectToDeferTheGain");
                    if (Dan6[1] == "1") { dia = "Y"; }
                    if (Dan6[2] == "1") { dia = "N"; }
                    x.WriteElementString("YesNo", dia);
                    x.WriteElementString("TaxableYear", Dan[1]);
                    x.WriteElementString("AmountOfDeferrerGain", c.Formatint(Dan[2]));
                    x.WriteEndElement();
                    x.WriteElementString("AdjustedBasis", c.Formatint(Dan[3]));
                    dia = "";
                    if (Dan6[3] == "1") { dia = "Y"; }
                    if (Dan6[4] == "1") { dia = "N"; }
                    x.WriteElementString("DidYourSellYourSole", dia);

                    x.WriteElementString("DateInWhichTheFirstSolePropietary", Dan[4] + "-" + Dan[22] + "-" + Dan[21]);

                    x.WriteStartElement("DidYouBuyANewSole");
                    dia = "";
                    if (Dan6[5] == "1") { dia = "Y"; }
                    if (Dan6[6] == "1") { dia = "N"; }
                    x.WriteElementString("YesNo", dia);
                    x.WriteElementString("Date", Dan[5] + "-" + Dan[26] + "-" + Dan[25]);
                    x.WriteEndElement();
                    x.WriteEndElement();




                    x.WriteStartElement("Part2");
                    x.WriteElementString("SellingPrice", c.Formatint(Dan[6]));
                    x.WriteElementString("ExpensesofSale", c.Formatint(Dan[7]));
                    x.WriteElementString("TotalRealized", c.Formatint(Dan[8]));
                    x.WriteElementString("AdjustedBasis", c.Formatint(Dan[9]));
                    dia = "";
                    // Index 14 stands for yes and index 11 for no here. This breaks the paired
                    // order used by the other G flags.
                    if (Dan6[14] == "1") { dia = "Y"; }
                    if (Dan6[11] == "1") { dia = "N"; }
                    x.WriteElementString("IncludesPrepayment", dia);
                    x.WriteElementString("GainRealizedOnSale", c.Formatint(Dan[10]));
                    dia = "";
                    if (Dan6[7] == "1") { dia = "Y"; }
                    if (Dan6[8] == "1") { dia = "N"; }
                    x.WriteElementString("IfYouHaventReplacedYourFirstSole", dia);
                    x.WriteEndElement();

                    x.WriteStartElement("Part3");
                    x.WriteStartElement("RecognizedGain");
                    dia = "";
                    if (Dan6[9] == "1") { dia = "ShortTerm"; }
                    if (Dan6[10] == "1") { dia = "LongTerm"; }
                    x.WriteElementString("IfLine12IsMoreThanZero", dia);
                    x.WriteElementString("Amount", c.Formatint(Dan[11]));
                    x.WriteEndElement();
                    x.WriteElementString("SellingPrice", c.Formatint(Dan[12]));
                    x.WriteStartElement("EnterTheDateYouAcquiredTheNewSole");
                    x.WriteElementString("Date", Dan[24] + "-" + Dan[23] + "-" + Dan[13]);
                    x.WriteElementString("CostOfNewSole", c.Formatint(Dan[14]));
                    x.WriteEndElement();
                    x.WriteElementString("PurchasingCommissions", c.Formatint(Dan[15]));
                    x.WriteElementString("ReinvestedTotal", c.Formatint(Dan[16]));
                    x.WriteElementString("SubtracLine16", c.Formatint(Dan[17]));
                    x.WriteStartElement("TaxableGain");
                    dia = "";
                    if (Dan6[9] == "1") { dia = "ShortTerm"; }
                    if (Dan6[10] == "1") { dia = "LongTerm"; }
                    x.WriteElementString("IfItAGain", dia);
                    x.WriteElementString("Amount", c.Formatint(Dan[18]));
                    x.WriteEndElement();
                    x.WriteElementString("PostponedGain", c.Formatint(Dan[19]));
                    x.WriteElementString("AdjustedBasis", c.Formatint(Dan[20]));
                    x.WriteEndElement();




                    x.WriteEndElement();



                }

                if (TipoAnejD2)
                {
                    string[] d2e;
                    d2e = c.BinRecordLectorI(clienteid + AnejoD2, Servidor);
                    // A missing D2 record skips the schedule entirely.
                    if (d2e != null)
                    {

                        // Runs at most twice: xe is 0 for the first set of fields and 70 for the
                        // second. For example, AdjustedGrossIncome reads d2e[1] and then d2e[71].
                        // The next step of 140 ends the loop.
                        for (int xe = 0; xe <= 75; xe = xe + 70)
                        {
                            x.WriteStartElement("ScheduleD2");

                            dia = "";
                            if (d2e[51 + xe] == "1") { dia = "Taxpayer"; }
                            if (d2e[52 + xe] == "1") { dia = "Spouse"; }
                            // "Both" can be set only on the first pass.
                            if (d2e[53 + xe] == "1" && xe == 0) { dia = "Both"; }
                            x.WriteElementString("FillIn", dia);
                            x.WriteStartElement("Part1");
                            x.WriteElementString("AdjustedGrossIncome", c.Formatint(d2e[1 + xe]));
                            x.WriteStartElement("Less");
                            x.WriteElementString("ExcessOfNetLongTermCapitalGainOvertheNetShortTerm", c.Formatint(d2e[2 + xe]));
                            x.WriteElementString("LumpSumDistributionsFromQualifiedPensionPlansLine22Line23", c.Formatint(d2e[4 + xe]));
                            x.WriteElementString("LumpSumDistributionsFromQualifiedPensionPlansLine24Line25", c.Formatint(d2e[5 + xe]));
                            x.WriteElementString("LumpSumDistributionsFromQualifiedPensionPlansLine27Line28", c.Formatint(d2e[7 + xe]));
                            x.WriteElementString("ExcessOfNetLongTermCapitalLine2", c.Formatint(d2e[9 + xe]));
                            x.WriteElementString("ExcessOfNetLongTermCapitalLineAttributableToTheSales", c.Formatint(d2e[10 + xe]));
                            x.WriteElementString("Total", c.Formatint(d2e[11 + xe]));
                            x.WriteEndElement();
                            x.WriteElementString("AdjustedGrossIncomeSubtractLine2iFromLine1", c.Formatint(d2e[12 + xe]));
                            x.WriteStartElement("DeductionsAndExemptions");
                            x.WriteElementString("EnterTheLargerOfStandard", c.Formatint(d2e[13 + xe]));
                            x.WriteElementString("TotalAdditionalDeductions", c.Formatint(d2e[14 + xe]));
                            x.WriteElementString("PersonalExemption", c.Formatint(d2e[15 + xe]));
                            x.WriteElementString("TotalExemptionForDependants", c.Formatint(d2e[16 + xe]));
                            x.WriteElementString("TotalDeductionsAndExemptions", c.Formatint(d2e[17 + xe]));
                            x.WriteEndElement();
                            x.WriteElementString("NetTaxableIncome", c.Formatint(d2e[18 + xe]));
                            x.WriteElementString("DetermineTheTaxUpon", c.Formatint(d2e[19 + xe]));
                            x.WriteElementString("MultiplyTheSumLine2CBy20Percent", c.Formatint(d2e[20 + xe]));
                            x.WriteElementString("MultiplyLine2fBy10Percent", c.Formatint(d2e[21 + xe]));
                            x.WriteStartElement("MultiplyLine2iByApprovedPercent");
                            x.WriteElementString("ApprovedPercent", c.Formatint(d2e[33 + xe]));
                            x.WriteElementString("Amount", c.Formatint(d2e[23 + xe]));
                            x.WriteEndElement();
                            x.WriteElementString("TotalTaxUnderAlternateMethod", c.Formatint(d2e[24 + xe]));
                            x.WriteEndElement();
                            x.WriteStartElement("Part2");
                            x.WriteElementString("NetTaxableIncome", c.Formatint(d2e[25 + xe]));
                            x.WriteElementString("TaxOnTheAmount", c.Formatint(d2e[26 + xe]));
                            x.WriteElementString("DeterminedTax", c.Formatint(d2e[28 + xe]));
                            x.WriteEndElement();
                            x.WriteEndElement();

                            // When the first pass is marked Both, the second ScheduleD2 is not
                            // written.
                            if (d2e[53 + xe] == "1" && xe == 0) { break; }
                        }
                    }
                }

                if (TipoAnejF)
                {
                    String[] f, f2;
                    f = c.BinRecordLectorI(clienteid + AnejoF, Servidor);
                    if (f == null) { f = a; }
                    f2 = c.BinRecordLectorI(clienteid + AnejoFp2, Servidor);
                    if (f2 == null) { f2 = a; }
                    // A single ScheduleF element wraps every Part written for each DSP marker
                    // found in f and f2.
                    x.WriteStartElement("ScheduleF");
                    for (x1 = 0; x1 < f.Length; x1++)
                    {

                        if (f[x1] == DSP)
                        {
                            dia = "";
                            if (f[4 + x1] == "1")
                            {
                                dia = "Taxpayer";
                            }
                            if (f[5 + x1] == "1")
                            {
                                dia = "Spouse";
                            }
                            // Checked last, so Both wins over Taxpayer and Spouse.
                            if (f[6 + x1] == "1")
                            {
                                dia = "Both";
                            }
                            x.WriteElementString("FillIn", dia);

                            x.WriteStartElement("Part1");
                            x.WriteStartElement("Interest");
                            // Up to eight interest payers in 10-field blocks starting at marker+1.
                            if (f[x1 + 1] != "")
                            {
                                x.WriteElementString("PayersName", f[1 + x1]);
                                x.WriteElementString("EmployersIdentificationNo", f[2 + x1]);
                                x.WriteElementString("AccountNo", f[3 + x1]);
                                x.WriteElementString("ColumnA", c.Formatint(f[4 + x1]));
                                x.WriteElementString("ColumnB", c.Formatint(f[5 + x1]));
                                x.WriteElementString("ColumnC", c.Formatint(f[6 + x1]));
                                x.WriteElementString("ColumnD", c.Formatint(f[7 + x1]));
                                x.WriteElementString("ColumnE", c.Formatint(f[8 + x1]));
                                x.WriteElementString("ColumnF", c.Formatint(f[9 + x1]));
                            }
                            if (f[x1 + 11] != "")
                            {
                                x.WriteElementString("PayersName", f[11 + x1]);
                                x.WriteElementString("EmployersIdentificationNo", f[12 + x1]);
                                x.WriteElementString("AccountNo", f[13 + x1]);
                                x.WriteElementString("ColumnA", c.Formatint(f[14 + x1]));
                                x.WriteElementString("ColumnB", c.Formatint(f[15 + x1]));
                                x.WriteElementString("ColumnC", c.Formatint(f[16 + x1]));
                                x.WriteElementString("ColumnD", c.Formatint(f[17 + x1]));
                                x.WriteElementString("ColumnE", c.Formatint(f[18 + x1]));
                                x.WriteElementString("ColumnF", c.Formatint(f[19 + x1]));
                            }
                            if (f[x1 + 21] != "")
                            {
                                x.WriteElementString("PayersName", f[21 + x1]);
                                x.WriteElementString("EmployersIdentificationNo", f[22 + x1]);
                                x.WriteElementString("AccountNo", f[23 + x1]);
                                x.WriteElementString("ColumnA", c.Formatint(f[24 + x1]));
                                x.WriteElementString("ColumnB", c.Formatint(f[25 + x1]));
                                x.WriteElementString("ColumnC", c.Formatint(f[26 + x1]));
                                x.WriteElementString("ColumnD", c.Formatint(f[27 + x1]));
                                x.WriteElementString("ColumnE", c.Formatint(f[28 + x1]));
                                x.WriteElementString("ColumnF", c.Formatint(f[29 + x1]));
                            }
                            if (f[x1 + 31] != "")
                            {
                                x.WriteElementString("PayersName", f[31 + x1]);
                                x.WriteElementString("EmployersIdentificationNo", f[32 + x1]);
                                x.WriteElementString("AccountNo", f[33 + x1]);
                                x.WriteElementString("ColumnA", c.Formatint(f[34 + x1]));
                                x.WriteElementString("ColumnB", c.Formatint(f[35 + x1]));
                                x.WriteElementString("ColumnC", c.Formatint(f[36 + x1]));
                                x.WriteElementString("ColumnD", c.Formatint(f[37 + x1]));
                                x.WriteElementString("ColumnE", c.Formatint(f[38 + x1]));
                                x.WriteElementString("ColumnF", c.Formatint(f[39 + x1]));
                            }
                            if (f[x1 + 41] != "")
                            {
                                x.WriteElementString("PayersName", f[41 + x1]);
                                x.WriteElementString("EmployersIdentificationNo", f[42 + x1]);
                                x.WriteElementString("AccountNo", f[43 + x1]);
                                x.WriteElementString("ColumnA", c.Formatint(f[44 + x1]));
                                x.WriteElementString("ColumnB", c.Formatint(f[45 + x1]));
                                x.WriteElementString("ColumnC", c.Formatint(f[46 + x1]));
                                x.WriteElementString("ColumnD", c.Formatint(f[47 + x1]));
                                x.WriteElementString("ColumnE", c.Formatint(f[48 + x1]));
                                x.WriteElementString("ColumnF", c.Formatint(f[49 + x1]));
                            }
                            if (f[x1 + 51] != "")
                            {
                                x.WriteElementString("PayersName", f[51 + x1]);
                                x.WriteElementString("EmployersIdentificationNo", f[52 + x1]);
                                x.WriteElementString("AccountNo", f[53 + x1]);
                                x.WriteElementString("ColumnA", c.Formatint(f[54 + x1]));
                                x.WriteElementString("ColumnB", c.Formatint(f[55 + x1]));
                                x.WriteElementString("ColumnC", c.Formatint(f[56 + x1]));
                                x.WriteElementString("ColumnD", c.Formatint(f[57 + x1]));
                                x.WriteElementString("ColumnE", c.Formatint(f[58 + x1]));
                                x.WriteElementString("ColumnF", c.Formatint(f[59 + x1]));
                            }
                            if (f[x1 + 61] != "")
                            {
                                x.WriteElementString("PayersName", f[61 + x1]);
                                x.WriteElementString("EmployersIdentificationNo", f[62 + x1]);
                                x.WriteElementString("AccountNo", f[63 + x1]);
                                x.WriteElementString("ColumnA", c.Formatint(f[64 + x1]));
                                x.WriteElementString("ColumnB", c.Formatint(f[65 + x1]));
                                x.WriteElementString("ColumnC", c.Formatint(f[66 + x1]));
                                x.WriteElementString("ColumnD", c.Formatint(f[67 + x1]));
                                x.WriteElementString("ColumnE", c.Formatint(f[68 + x1]));
                                x.WriteElementString("ColumnF", c.Formatint(f[69 + x1]));
                            }
                            if (f[x1 + 71] != "")
                            {
                                x.WriteElementString("PayersName", f[71 + x1]);
                                x.WriteElementString("EmployersIdentificationNo", f[72 + x1]);
                                x.WriteElementString("AccountNo", f[73 + x1]);
                                x.WriteElementString("ColumnA", c.Formatint(f[74 + x1]));
                                x.WriteElementString("ColumnB", c.Formatint(f[75 + x1]));
                                x.WriteElementString("ColumnC", c.Formatint(f[76 + x1]));
                                x.WriteElementString("ColumnD", c.Formatint(f[77 + x1]));
                                x.WriteElementString("ColumnE", c.Formatint(f[78 + x1]));
                                x.WriteElementString("ColumnF", c.Formatint(f[79 + x1]));

                            }

                            x.WriteEndElement();
                            x.WriteStartElement("SubTotalOfInterest");
                            x.WriteElementString("ColumnA", c.Formatint(f[81 + x1]));
                            x.WriteElementString("ColumnB", c.Formatint(f[82 + x1]));
                            x.WriteElementString("ColumnC", c.Formatint(f[83 + x1]));
                            x.WriteElementString("ColumnD", c.Formatint(f[84 + x1]));
                            x.WriteElementString("ColumnE", c.Formatint(f[85 + x1]));
                            x.WriteElementString("ColumnF", c.Formatint(f[86 + x1]));
                            x.WriteEndElement();
                            x.WriteStartElement("LessInterestExclusion");

                            x.WriteElementString("ColumnB", c.Formatint(f[88 + x1]));
                            x.WriteElementString("ColumnC", c.Formatint(f[89 + x1]));
                            x.WriteElementString("ColumnD", c.Formatint(f[90 + x1]));
                            x.WriteElementString("ColumnE", c.Formatint(f[91 + x1]));

                            x.WriteEndElement();
                            x.WriteStartElement("TotalInterest");
                            x.WriteElementString("ColumnA", c.Formatint(f[93 + x1]));
                            x.WriteElementString("ColumnB", c.Formatint(f[94 + x1]));
                            x.WriteElementString("ColumnC", c.Formatint(f[95 + x1]));
                            x.WriteElementString("ColumnD", c.Formatint(f[96 + x1]));
                            x.WriteElementString("ColumnE", c.Formatint(f[97 + x1]));
                            x.WriteElementString("ColumnF", c.Formatint(f[99 + x1]));
                            x.WriteEndElement();
                            x.WriteStartElement("AddLine3");
                            x.WriteElementString("ColumnF", c.Formatint(f[100 + x1]));
                            x.WriteEndElement();
                            x.WriteStartElement("TaxEnter17");
                            x.WriteElementString("ColumnA", c.Formatint(f[101 + x1]));
                            x.WriteElementString("ColumnB", c.Formatint(f[102 + x1]));
                            x.WriteElementString("ColumnD", c.Formatint(f[103 + x1]));
                            x.WriteElementString("ColumnE", c.Formatint(f[104 + x1]));
                            x.WriteEndElement();
                            x.WriteStartElement("TotalTaxDetermided");
                            x.WriteElementString("ColumnF", c.Formatint(f[105 + x1]));
                            x.WriteEndElement();
                            x.WriteStartElement("TaxWithheld");
                            x.WriteElementString("ColumnA", c.Formatint(f[107 + x1]));
                            x.WriteElementString("ColumnB", c.Formatint(f[108 + x1]));
                            x.WriteElementString("ColumnD", c.Formatint(f[109 + x1]));
                            x.WriteElementString("ColumnE", c.Formatint(f[110 + x1]));
                            x.WriteEndElement();
                            x.WriteElementString("TotalTaxWithheld", c.Formatint(f[112 + x1]));
                            x.WriteElementString("Option", c.Formatint(f[113 + x1]));
                            x.WriteElementString("TotalInterestAddLine4and9", c.Formatint(f[114 + x1]));
                            x.WriteEndElement();

                        }
                    }
                    // Parts 2 to 5 are written once for each DSP marker found in f2, using offsets
                    // from that marker.
                    for (x1 = 0; x1 < f2.Length; x1++)
                    {
                        if (f2[x1] == DSP)
                        {
                            x.WriteStartElement("Part2");
                            x.WriteStartElement("CorporateDividents");
                            if (f2[x1 + 1] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 1]);
                                x.WriteElementString("EmployersIdentification", f2[x1 + 2]);
                                x.WriteElementString("AccountNumber", f2[x1 + 3]);
                                x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 4]));
                                x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 5]));
                            }
                            if (f2[x1 + 6] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 6]);
                                x.WriteElementString("EmployersIdentification", f2[x1 + 7]);
                                x.WriteElementString("AccountNumber", f2[x1 + 8]);
                                x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 9]));
                                x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 10]));
                            }
                            if (f2[x1 + 11] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 11]);
                                x.WriteElementString("EmployersIdentification", f2[x1 + 12]);
                                x.WriteElementString("AccountNumber", f2[x1 + 13]);
                                x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 14]));
                                x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 15]));
                            }
                            if (f2[x1 + 16] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 16]);
                                x.WriteElementString("EmployersIdentification", f2[x1 + 17]);
                                x.WriteElementString("AccountNumber", f2[x1 + 18]);
                                x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 19]));
                                x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 20]));
                            }
                            if (f2[x1 + 21] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 21]);
                                x.WriteElementString("EmployersIdentification", f2[x1 + 22]);
                                x.WriteElementString("AccountNumber", f2[x1 + 23]);
                                x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 24]));
                                x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 25]));
                            }
                            x.WriteEndElement();
                            x.WriteStartElement("TotalDistributedAmount");
                            x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 36]));
                            x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 37]));
                            x.WriteEndElement();
                            x.WriteElementString("Less", c.Formatint(f2[x1 + 40]));
                            x.WriteElementString("TotalTransfer", c.Formatint(f2[41 + x1]));
                            x.WriteElementString("SpecialTax10Percent", c.Formatint(f2[x1 + 42]));
                            x.WriteElementString("TaxWithheld2", c.Formatint(f2[x1 + 43]));
                            x.WriteEndElement();
                            x.WriteStartElement("Part3");
                            x.WriteStartElement("SpecialPartnershipsProfit");
                            if (f2[x1 + 48] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 48]);
                                x.WriteElementString("EmployersIdNo", f2[x1 + 49]);
                                x.WriteElementString("Profits", c.Formatint(f2[x1 + 50]));
                            }
                            if (f2[x1 + 51] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 51]);
                                x.WriteElementString("EmployersIdNo", f2[x1 + 52]);
                                x.WriteElementString("Profits", c.Formatint(f2[x1 + 53]));
                            }
                            if (f2[x1 + 54] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 54]);
                                x.WriteElementString("EmployersIdNo", f2[x1 + 55]);
                                x.WriteElementString("Profits", c.Formatint(f2[x1 + 56]));
                            }
                            x.WriteEndElement();
                            x.WriteElementString("TotalProfits", c.Formatint(f2[x1 + 57]));
                            x.WriteEndElement();
                            x.WriteStartElement("Part4");
                            x.WriteStartElement("ProfitsFromSubChapters");
                            if (f2[x1 + 58] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 58]);
                                x.WriteElementString("EmployersIdNo", f2[x1 + 59]);
                                x.WriteElementString("Profits", c.Formatint(f2[x1 + 60]));
                            }
                            if (f2[x1 + 61] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 61]);
                                x.WriteElementString("EmployersIdNo", f2[x1 + 62]);
                                x.WriteElementString("Profits", c.Formatint(f2[x1 + 63]));
                            }
                            if (f2[x1 + 64] != "")
                            {
                                x.WriteElementString("PayersName", f2[x1 + 64]);
                                x.WriteElementString("EmployersIdNo", f2[x1 + 65]);
                                x.WriteElementString("Profits", c.Formatint(f2[x1 + 66]));
                            }
                            x.WriteEndElement();
                            x.WriteElementString("NetProfit", c.Formatint(f2[x1 + 67]));
                            x.WriteElementString("Less", c.Formatint(f2[x1 + 68]));
                            x.WriteElementString("TotalProfits", c.Formatint(f2[x1 + 69]));
                            x.WriteEndElement();
                            x.WriteStartElement("Part5");
                            x.WriteStartElement("TaxableOrOrdinaryIncome");
                            dia = "";
                            // Only "1" and "0" map to Y and N. Any other value writes an empty
                            // flag.
                            if (f2[x1 + 91] == "1")
                            {
                                dia = "Y";
                            }
                            if (f2[x1 + 91] == "0")
                            {
                                dia = "N";
                            }
                            x.WriteElementString("FillIfYouPrepaid", dia);
                            x.WriteElementString("DateOfDistributions", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(f2[x1 + 70])));
                            x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 71]));
                            x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 72]));
                            x.WriteElementString("ColumnC", c.Formatint(f2[x1 + 73]));
                            x.WriteElementString("ColumnD", c.Formatint(f2[x1 + 74]));
                            x.WriteEndElement();
                            x.WriteStartElement("TaxableAt10Percent");
                            dia = "";
                            if (f2[x1 + 92] == "1")
                            {
                                dia = "Y";
                            }
                            if (f2[x1 + 92] == "0")
                            {
                                dia = "N";
                            }
                            x.WriteElementString("FillIfYouPrepaid", dia);
                            x.WriteElementString("DateOfDistributions", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(f2[x1 + 75])));
                            x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 76]));
                            x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 77]));
                            x.WriteElementString("ColumnE", c.Formatint(f2[x1 + 78]));
                            x.WriteElementString("ColumnF", c.Formatint(f2[x1 + 79]));
                            x.WriteEndElement();
                            x.WriteElementString("TaxOnDistributions", c.Formatint(f2[x1 + 80]));
                            x.WriteElementString("TaxWithheld", c.Formatint(f2[x1 + 81]));
                            x.WriteEndElement();
                        }
                    }

                    // Parts 6 to 9 read dp3, which is loaded once at the top of the method whether
                    // or not Schedule F is requested.
                    x.WriteStartElement("Part6");
                    x.WriteStartElement("MiscelaneousIncome");
                    if (dp3[1] != "")
                    {
                        x.WriteElementString("PayersName", dp3[1]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[2]);
                        x.WriteElementString("AccountNo", dp3[3]);
                        x.WriteElementString("MiscellaneousIncome", c.Formatint(dp3[4]));
                        x.WriteElementString("JudicialOrExtrajudicial", c.Formatint(dp3[5]));
                        x.WriteElementString("IncomeFromPrizes", c.Formatint(dp3[6]));
                        x.WriteElementString("IncomeFromMajorLeaguebaseball", c.Formatint(dp3[7]));
                    }
                    if (dp3[8] != "")
                    {
                        x.WriteElementString("PayersName", dp3[8]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[9]);
                        x.WriteElementString("AccountNo", dp3[10]);
                        x.WriteElementString("MiscellaneousIncome", c.Formatint(dp3[11]));
                        x.WriteElementString("JudicialOrExtrajudicial", c.Formatint(dp3[12]));
                        x.WriteElementString("IncomeFromPrizes", c.Formatint(dp3[13]));
                        x.WriteElementString("IncomeFromMajorLeaguebaseball", c.Formatint(dp3[14]));

                    }
                    if (dp3[15] != "")
                    {
                        x.WriteElementString("PayersName", dp3[15]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[16]);
                        x.WriteElementString("AccountNo", dp3[17]);
                        x.WriteElementString("MiscellaneousIncome", c.Formatint(dp3[18]));
                        x.WriteElementString("JudicialOrExtrajudicial", c.Formatint(dp3[19]));
                        x.WriteElementString("IncomeFromPrizes", c.Formatint(dp3[20]));
                        x.WriteElementString("IncomeFromMajorLeaguebaseball", c.Formatint(dp3[21]));

                    }


                    x.WriteEndElement();


                    x.WriteElementString("TotalMiscellaneousIncome", dp3[22]);
                    x.WriteElementString("TotalJudicialOrExtrajudicial", dp3[23]);
                    x.WriteElementString("TotalIncomeFromPrizes", dp3[24]);
                    x.WriteElementString("TotalIncomeFromMajorLeaguebaseball", dp3[25]);
                    x.WriteElementString("TaxOnIncomeMajorLeagueBaseball", dp3[26]);
                    x.WriteElementString("TotalMiscellaneousIncomeSumABC", dp3[27]);

                    x.WriteEndElement();
                    x.WriteStartElement("Part7");

                    x.WriteStartElement("DistributionsFromIndividualsRetirement");

                    if ((dp3[28] != ""))
                    {
                        x.WriteElementString("PayersName", dp3[28]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[29]);
                        x.WriteElementString("AccountNo", dp3[30]);
                        dia = "";

                        if (dp3[112] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }


                        x.WriteElementString("FillIfYouPrepaid", dia);
                        x.WriteElementString("ColumnA", c.Formatint(dp3[79]));
                        x.WriteElementString("ColumnB", c.Formatint(dp3[80]));
                        x.WriteElementString("ColumnC", c.Formatint(dp3[31]));
                        x.WriteElementString("ColumnD", c.Formatint(dp3[32]));
                        x.WriteElementString("ColumnE", c.Formatint(dp3[33]));

                    }

                    if (dp3[35] != "")
                    {
                        x.WriteElementString("PayersName", dp3[35]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[36]);
                        x.WriteElementString("AccountNo", dp3[37]);
                        dia = "";
                        if (dp3[113] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", dia);
                        x.WriteElementString("ColumnA", c.Formatint(dp3[81]));
                        x.WriteElementString("ColumnB", c.Formatint(dp3[82]));
                        x.WriteElementString("ColumnC", c.Formatint(dp3[38]));
                        x.WriteElementString("ColumnD", c.Formatint(dp3[39]));
                        x.WriteElementString("ColumnE", c.Formatint(dp3[40]));

                    }
                    if (dp3[42] != "")
                    {
                        x.WriteElementString("PayersName", dp3[42]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[43]);
                        x.WriteElementString("AccountNo", dp3[44]);
                        dia = "";
                        if (dp3[114] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", dia);
                        x.WriteElementString("ColumnA", c.Formatint(dp3[83]));
                        x.WriteElementString("ColumnB", c.Formatint(dp3[84]));
                        x.WriteElementString("ColumnC", c.Formatint(dp3[45]));
                        x.WriteElementString("ColumnD", c.Formatint(dp3[46]));
                        x.WriteElementString("ColumnE", c.Formatint(dp3[47]));

                    }
                    if (dp3[49] != "")
                    {
                        x.WriteElementString("PayersName", dp3[49]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[50]);
                        x.WriteElementString("AccountNo", dp3[51]);
                        dia = "";
                        if (dp3[115] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", dia);
                        x.WriteElementString("ColumnA", c.Formatint(dp3[85]));
                        x.WriteElementString("ColumnB", c.Formatint(dp3[86]));
                        x.WriteElementString("ColumnC", c.Formatint(dp3[52]));
                        x.WriteElementString("ColumnD", c.Formatint(dp3[53]));
                        x.WriteElementString("ColumnE", c.Formatint(dp3[54]));

                    }

                    if (dp3[56] != "")
                    {
                        x.WriteElementString("PayersName", dp3[56]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[57]);
                        x.WriteElementString("AccountNo", dp3[58]);
                        dia = "";
                        if (dp3[116] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", dia);
                        x.WriteElementString("ColumnA", c.Formatint(dp3[87]));
                        x.WriteElementString("ColumnB", c.Formatint(dp3[88]));
                        x.WriteElementString("ColumnC", c.Formatint(dp3[59]));
                        x.WriteElementString("ColumnD", c.Formatint(dp3[60]));
                        x.WriteElementString("ColumnE", c.Formatint(dp3[61]));

                    }
                    // In this sixth block the payer name, id and account run in descending index
                    // order (70, 69, 68).
                    if (dp3[70] != "")
                    {
                        x.WriteElementString("PayersName", dp3[70]);
                        x.WriteElementString("EmployersIdentificationNo", dp3[69]);
                        x.WriteElementString("AccountNo", dp3[68]);
                        dia = "";
                        if (dp3[117] == "1")
                        {
                            dia = "Y";
                        }
                        else
                        {
                            dia = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", dia);
                        x.WriteElementString("ColumnA", c.Formatint(dp3[89]));
                        x.WriteElementString("ColumnB", c.Formatint(dp3[90]));
                        x.WriteElementString("ColumnC", c.Formatint(dp3[64]));
                        x.WriteElementString("ColumnD", c.Formatint(dp3[65]));
                        x.WriteElementString("ColumnE", c.Formatint(dp3[66]));

                    }
                    x.WriteEndElement();
                    x.WriteStartElement("Total");
                    x.WriteElementString("ColumnA", c.Formatint(dp3[101]));
                    x.WriteElementString("ColumnB", c.Formatint(dp3[102]));
                    x.WriteElementString("ColumnC", c.Formatint(dp3[63]));
                    x.WriteElementString("ColumnD", c.Formatint(dp3[71]));
                    x.WriteElementString("ColumnE", c.Formatint(dp3[72]));
                    x.WriteEndElement();


                    x.WriteElementString("TaxOnIRAEducational", c.Formatint(dp3[74]));
                    x.WriteElementString("TaxOnIRAGoverment", c.Formatint(dp3[75]));
                    x.WriteElementString("OptionToPaidTaxes", c.Formatint(dp3[77]));
                    x.WriteElementString("TotalDistributions", c.Formatint(dp3[78]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part8");
                    x.WriteStartElement("TaxAsOrdinaryIncome");
                    dia = "";
                    if (dp3[118] == "1")
                    {
                        dia = "Y";
                    }
                    if (dp3[118] == "0")
                    {
                        dia = "N";
                    }
                    x.WriteElementString("FillIfYouPrepaid", dia);
                    x.WriteElementString("DateOfDistribution", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3[91])));
                    x.WriteElementString("ColumnA", c.Formatint(dp3[92]));
                    x.WriteElementString("ColumnB", c.Formatint(dp3[93]));
                    x.WriteElementString("ColumnC", c.Formatint(dp3[94]));


                    x.WriteEndElement();
                    x.WriteEndElement();



                    x.WriteStartElement("Part9");
                    x.WriteStartElement("TaxAsOrdinaryIncome");
                    dia = "";
                    if (dp3[119] == "1")
                    {
                        dia = "Y";
                    }
                    if (dp3[119] == "0")
                    {
                        dia = "N";
                    }
                    x.WriteElementString("FillIfYouPrepaid", dia);
                    x.WriteElementString("DateOfDistribution", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3[55])));
                    x.WriteElementString("ColumnA", c.Formatint(dp3[34]));
                    x.WriteElementString("ColumnB", c.Formatint(dp3[41]));
                    x.WriteElementString("ColumnC", c.Formatint(dp3[48]));
                    x.WriteEndElement();

                    x.WriteElementString("TaxWithheld", c.Formatint(dp3[76]));

                    x.WriteEndElement();

                    x.WriteEndElement();

                }
                if (TipoAnejH)
                {
                    string[] ee = new string[56];
                    ee = c.BinRecordLectorI(clienteid + AnejoH, Servidor);
                    // A missing H record skips the schedule entirely.
                    if (ee != null)
                    {
                        for (int ee1 = 0; ee1 < ee.Length; ee1++)
                        {
                            // A pension form is written only when the marker matches and its field
                            // at marker+49 is non-empty.
                            if ((DSP == ee[ee1]) && (ee[49 + ee1] != ""))
                            {
                                x.WriteStartElement("ScheduleH");
                                x.WriteStartElement("Form");
                                dia = "";
                                if (ee[51 + ee1] == "1")
                                {
                                    dia = "TaxPayer";
                                }
                                if (ee[52 + ee1] == "1")
                                {
                                    dia = "Spouse";
                                }
                                x.WriteElementString("RecipientPension", dia);
                                dia = "";
                                if (ee[56 + ee1] == "1")
                                {
                                    dia = "Ela";
                                }
                                // Among the pension-granted flags the last one set wins: Private,
                                // then Federal, then Ela.
                                if (ee[57 + ee1] == "1")
                                {
                                    dia = "Federal";
                                }
                                if (ee[58 + ee1] == "1")
                                {
                                    dia = "Private";
                                }
                                x.WriteElementString("PensionGranted", dia);

                                dia = "";
                                if (ee[53 + ee1] == "1")
                                {
                                    dia = "PR";
                                }
                                if (ee[54 + ee1] == "1")
                                {
                                    dia = "USA";
                                }
                                if (ee[55 + ee1] == "1")
                                {
                                    dia = "Other";
                                }
                                x.WriteElementString("PlaceServicePerformed", dia);
                                x.WriteElementString("DateReceivingPension", fc.FormatDat(ee[3 + ee1] + "-" + ee[2 + ee1] + "-" + ee[1 + ee1]));
                                x.WriteStartElement("Part1");
                                x.WriteElementString("CostAnnuity", c.Formatint(ee[5 + ee1]));
                                x.WriteStartElement("PensionReceivedPreviousYRS");
                                x.WriteElementString("Year", ee[19 + ee1]);
                                x.WriteElementString("Amount", c.Formatint(ee[23 + ee1]));

                                if (ee[20 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[20 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[24 + ee1]));
                                }
                                if (ee[21 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[21 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[25 + ee1]));
                                }
                                if (ee[22 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[22 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[26 + ee1]));
                                }


                                if (ee[44 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[44 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[43 + ee1]));
                                }
                                x.WriteElementString("Amount", c.Formatint(ee[6 + ee1]));
                                x.WriteEndElement();

                                x.WriteStartElement("Less");
                                // Element names with a dot are valid XML names.
                                x.WriteStartElement("A.TaxablePension");
                                x.WriteElementString("Year", ee[27 + ee1]);
                                x.WriteElementString("Amount", c.Formatint(ee[31 + ee1]));
                                if (ee[28 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[28 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[32 + ee1]));
                                }
                                if (ee[29 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[29 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[33 + ee1]));
                                }
                                if (ee[30 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[30 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[34 + ee1]));
                                }



                                if (ee[46 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[46 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[45 + ee1]));
                                }
                                x.WriteElementString("Amount", c.Formatint(ee[7 + ee1]));
                                x.WriteEndElement();
                                x.WriteStartElement("B.TaxExempt");
                                x.WriteElementString("Year", ee[35 + ee1]);
                                x.WriteElementString("Amount", c.Formatint(ee[39 + ee1]));
                                if (ee[36 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[36 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[40 + ee1]));
                                }
                                if (ee[37 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[37 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[41 + ee1]));
                                }
                                if (ee[38 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[38 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[42 + ee1]));
                                }

                                if (ee[48 + ee1] != "")
                                {
                                    x.WriteElementString("Year", ee[48 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(ee[47 + ee1]));
                                }
                                x.WriteElementString("Amount", c.Formatint(ee[8 + ee1]));
                                x.WriteEndElement();
                                x.WriteEndElement();

                                x.WriteElementString("Total", c.Formatint(ee[9 + ee1]));
                                x.WriteElementString("CostPension", c.Formatint(ee[10 + ee1]));
                                x.WriteElementString("CostRecovered", c.Formatint(ee[11 + ee1]));
                                x.WriteEndElement();

                                x.WriteStartElement("Part2");
                                x.WriteElementString("TotalAmountReceived", c.Formatint(ee[12 + ee1]));
                                x.WriteElementString("TaxExemptAmount", c.Formatint(ee[13 + ee1]));
                                x.WriteElementString("PensionIncomeLess", c.Formatint(ee[14 + ee1]));
                                x.WriteElementString("CostRecovered", c.Formatint(ee[15 + ee1]));
                                x.WriteElementString("PensionIncomeExcess", c.Formatint(ee[16 + ee1]));
                                x.WriteElementString("TaxablePensionIncome", c.Formatint(ee[17 + ee1]));
                                x.WriteElementString("TaxWithheldOnAnnuity", c.Formatint(ee[18 + ee1]));
                                x.WriteEndElement();


                                x.WriteEndElement();
                                x.WriteEndElement();






                            }
                        }
                    }

                }
                String[] J;
                if (TipoAnejJ)
                {
                    J = c.BinRecordLectorI(clienteid + AnejoJ, Servidor);
                    if (J == null) { J = a; }
                    // Each DSP marker in J starts one ScheduleJ. The fields are read from fixed
                    // positions, not from the marker, so every match writes the same data.
                    for (int xx = 0; xx < J.Length; xx++)
                    {
                        if (J[xx] == DSP)
                        {

                            x.WriteStartElement("ScheduleJ");
                            int xxx = 0;
                            x.WriteStartElement("MedicalExpenses");

                            // Eleven payment lines in 4-field blocks, from J[1] to J[44]. Each one
                            // is written only when its name is present.
                            if (J[1 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[1 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[2 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[3 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[4 + xxx]));
                            }
                            if (J[5 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[5 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[6 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[7 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[8 + xxx]));
                            }
                            if (J[9 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[9 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[10 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[11 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[12 + xxx]));
                            }
                            if (J[13 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[13 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[14 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[15 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[16 + xxx]));
                            }
                            if (J[17 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[17 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[18 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[19 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[20 + xxx]));
                            }
                            if (J[21 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[21 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[22 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[23 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[24 + xxx]));
                            }
                            if (J[25 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[25 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[26 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[27 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[28 + xxx]));
                            }
                            if (J[29 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[29 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[30 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[31 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[32 + xxx]));
                            }
                            if (J[33 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[33 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[34 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[35 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[36 + xxx]));
                            }
                            if (J[37 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[37 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[38 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[39 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[40 + xxx]));
                            }
                            if (J[41 + xxx] != "")
                            {
                                x.WriteElementString("NameAndAddressPaymentWasMade", J[41 + xxx]);
                                x.WriteElementString("MedicalExpenses", c.Formatint(J[42 + xxx]));
                                x.WriteElementString("OtherContributions", c.Formatint(J[43 + xxx]));
                                x.WriteElementString("ContributionsToMunicipalities", c.Formatint(J[44 + xxx]));
                            }
                            x.WriteEndElement();

                            x.WriteStartElement("TotalizeColumnsABC");
                            x.WriteElementString("ColumnA", c.Formatint(J[45 + xxx]));
                            x.WriteElementString("ColumnB", c.Formatint(J[46 + xxx]));
                            x.WriteElementString("ColumnC", c.Formatint(J[47 + xxx]));
                            x.WriteEndElement();
                            x.WriteStartElement("MultiplyMedicalExpenses");
                            x.WriteElementString("ColumnA", c.Formatint(J[48 + xxx]));
                            x.WriteEndElement();

                            x.WriteStartElement("MultiplyAdjustedGrossIncome");
                            x.WriteElementString("ColumnA", c.Formatint(J[49 + xxx]));
                            x.WriteElementString("ColumnB", c.Formatint(J[50 + xxx]));
                            x.WriteEndElement();

                            x.WriteElementString("AllowableDeductionForMedical", c.Formatint(J[51 + xxx]));
                            x.WriteElementString("SubtractLine3b", c.Formatint(J[52 + xxx]));
                            x.WriteElementString("MultiplyLine1b", c.Formatint(J[53 + xxx]));

                            x.WriteElementString("DeductionForOtherContributions", c.Formatint(J[54 + xxx]));
                            x.WriteElementString("MultiplyTheAdjustedGrossIncome", c.Formatint(J[55 + xxx]));
                            x.WriteElementString("AllowableDeduction", c.Formatint(J[56 + xxx]));
                            x.WriteElementString("AdditionalDeductionUpto15", c.Formatint(J[57 + xxx]));
                            x.WriteElementString("TotalAllowableDeduction", c.Formatint(J[58 + xxx]));

                            x.WriteEndElement();


                        }

                    }
                }

                String[] I, I2;
                if (TipoAnejI)
                {
                    I = c.BinRecordLectorI(clienteid + AnejoI, Servidor);
                    if (I == null) { I = a; }
                    for (int xx = 0; xx < I.Length; xx++)
                    {
                        I[xx].Trim();
                    }
                    I2 = c.BinRecordLectorI(clienteid + AnejoI2, Servidor);
                    if (I2 == null) { I2 = a; }
                    for (int xx = 0; xx < I2.Length; xx++)
                    {
                        I2[xx].Trim();
                    }

                    if (I != null)
                    {
                        // Two passes: xx = 0 for the taxpayer and xx = 40 for the spouse. The
                        // spouse pass reads I[41] to I[62].
                        for (int xx = 0; xx < 60; xx = xx + 40)
                        {
                            dia = "";
                            x.WriteStartElement("ScheduleI");
                            if (xx == 0)
                            {
                                dia = "TaxPayer";
                            }
                            if (xx == 40)
                            {
                                dia = "Spouse";

                            }
                            x.WriteElementString("FillIn", dia);
                            x.WriteStartElement("Part1");
                            x.WriteStartElement("MealsEntertainment");
                            x.WriteElementString("TotalExpenses", c.Formatint(I[1 + xx]));
                            x.WriteElementString("ReimbursedExpenses", c.Formatint(I[2 + xx]));
                            x.WriteElementString("Difference1B", c.Formatint(I[3 + xx]));
                            x.WriteElementString("Difference1A", c.Formatint(I[4 + xx]));
                            x.WriteElementString("Enter50percent", c.Formatint(I[5 + xx]));
                            x.WriteEndElement();


                            x.WriteStartElement("OtherExpenses");
                            x.WriteElementString("CostMaintenanceUniforms", c.Formatint(I[6 + xx]));
                            x.WriteElementString("UnionDues", c.Formatint(I[7 + xx]));
                            x.WriteElementString("EducationMaterials", c.Formatint(I[8 + xx]));
                            x.WriteElementString("TechicalBooks", c.Formatint(I[9 + xx]));
                            x.WriteElementString("EducationalImprovements", c.Formatint(I[10 + xx]));
                            x.WriteElementString("Depreciation", c.Formatint(I[11 + xx]));
                            x.WriteElementString("OtherExpenses", c.Formatint(I[12 + xx]));
                            x.WriteElementString("TotalOtherExpenses", c.Formatint(I[13 + xx]));
                            x.WriteElementString("ReimbursementExpenses", c.Formatint(I[14 + xx]));
                            x.WriteElementString("Diference", c.Formatint(I[15 + xx]));
                            x.WriteElementString("Line2hExceeds", c.Formatint(I[16 + xx]));
                            x.WriteEndElement();

                            x.WriteElementString("TotalOrdinary", c.Formatint(I[17 + xx]));
                            x.WriteElementString("WagesCommissions", c.Formatint(I[18 + xx]));
                            x.WriteElementString("FederalGovermentWages", c.Formatint(I[19 + xx]));
                            x.WriteElementString("TotalWages", c.Formatint(I[20 + xx]));
                            x.WriteElementString("MultiplyLine6", c.Formatint(I[21 + xx]));
                            x.WriteElementString("DeductionOrdinaryExpenses", c.Formatint(I[22 + xx]));
                            x.WriteEndElement();

                            x.WriteStartElement("Part2");

                            x.WriteStartElement("DetailsOfDepreciation");
                            long sum = 0;
                            if (I2 != null)
                            {
                                // I2 holds 9-field rows. Field 8 marks the owner, "1" for the
                                // taxpayer and "2" for the spouse.
                                for (int xxx = 0; xxx < I2.Length; xxx = xxx + 9)
                                {
                                    if (dia == "TaxPayer" && I2[(0 + xxx)] != "" && I2[(8 + xxx)] == "1")
                                    {

                                        x.WriteElementString("PropertyClassification", I2[(0 + xxx)]);
                                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(I2[(1 + xxx)] + "-" + I2[(2 + xxx)] + "-" + I2[(3 + xxx)])));
                                        x.WriteElementString("CostOrOtherBasis", c.Formatint(I2[(4 + xxx)]));
                                        x.WriteElementString("DepreciationClaimed", c.Formatint(I2[(5 + xxx)]));
                                        x.WriteElementString("EstimatedUsefullLife", I2[(6 + xxx)]);
                                        x.WriteElementString("DepreciationClaimedThisYear", c.Formatint(I2[(7 + xxx)]));
                                        sum += c.tranformacadealong(I2[(7 + xxx)]);

                                    }
                                    if (dia == "Spouse" && I2[0 + xxx] != "" && I2[(8 + xxx)] == "2")
                                    {
                                        x.WriteElementString("PropertyClassification", I2[(0 + xxx)]);
                                        x.WriteElementString("DateAcquired", fc.FormatDat(I2[(1 + xxx)] + "/" + I2[(2 + xxx)] + "/" + I2[(3 + xxx)]));
                                        x.WriteElementString("CostOrOtherBasis", c.Formatint(I2[(4 + xxx)]));
                                        x.WriteElementString("DepreciationClaimed", c.Formatint(I2[(5 + xxx)]));
                                        x.WriteElementString("EstimatedUsefullLife", I2[(6 + xxx)]);
                                        x.WriteElementString("DepreciationClaimedThisYear", c.Formatint(I2[(7 + xxx)]));
                                        sum += c.tranformacadealong(I2[(7 + xxx)]);
                                    }
                                }
                            }
                            x.WriteEndElement();
                            // sum is this year's depreciation of the rows written above.
                            x.WriteElementString("Total", c.Formatint(sum.ToString("##,###,###,###,###")));


                            x.WriteEndElement();
                            x.WriteEndElement();
                        }
                    }
                }


                String[] K;
                if (TipoAnejK)
                {
                    K = c.BinRecordLectorI(clienteid + AnejoK, Servidor);
                    if (K == null) { K = a; }
                    for (int xx = 0; xx < K.Length; xx++)
                    {
                        // Each DSP marker in K starts one ScheduleK, with fields read relative to
                        // the marker.
                        if (DSP == K[xx])
                        {
                            x.WriteStartElement("ScheduleK");



                            x.WriteStartElement("Part1");
                            x.WriteElementString("EmployersIdentificationNo", K[1 + xx]);
                            x.WriteElementString("CaseOrConsessionNo", K[2 + xx]);
                            x.WriteElementString("NumberOfEmployees", K[3 + xx]);
                            x.WriteElementString("IndustrialCode", " ");
                            x.WriteElementString("Code", " ");
                            dia = "";
                            if (K[51 + xx] == "1")
                            {
                                dia = "TaxPayer";
                            }
                            if (K[52 + xx] == "1")
                            {
                                dia = "Spouse";
                            }
                            x.WriteElementString("IndustryBusinessIncome", dia);

                            if (K[53 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("FillInHereIfThisisYourPrincipalIndustry", dia);
                            x.WriteElementString("LocationOfIndustry", K[8 + xx]);

                            x.WriteElementString("NatureOfIndustry", K[4 + xx]);

                            x.WriteElementString("DateOperationsBegan", fc.FormatDat(K[7 + xx] + "-" + K[6 + xx] + "-" + K[5 + xx]));

                            if (K[54 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("FullyTaxable", dia);
                            dia = " ";
                            if (K[55 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder2", dia);
                            if (K[56 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder3", dia);
                            if (K[57 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder4", dia);
                            if (K[58 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder5", dia);
                            if (K[59 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder6", dia);
                            if (K[60 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder7", dia);
                            if (K[61 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder8", dia);
                            if (K[62 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder9", dia);
                            if (K[63 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder10", dia);
                            if (K[70 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("TaxInsentiveUnder11", dia);

                            x.WriteElementString("MerchantRegistrationNo", c.Formatint(K[71 + xx]));
                            x.WriteEndElement();

                            x.WriteStartElement("Part2");
                            x.WriteElementString("NetSales", c.Formatint(K[9 + xx]));

                            x.WriteStartElement("CostOfGoodSold");
                            x.WriteElementString("BeginningInventory", c.Formatint(K[10 + xx]));
                            x.WriteElementString("PlusPurchases", c.Formatint(K[11 + xx]));
                            x.WriteElementString("DirectSalaries", c.Formatint(K[12 + xx]));
                            x.WriteElementString("OtherDirectCost", c.Formatint(K[13 + xx]));
                            x.WriteElementString("Total", c.Formatint(K[14 + xx]));
                            x.WriteElementString("LessEndingInventory", c.Formatint(K[15 + xx]));
                            x.WriteElementString("TotalCostOfGoodSold", c.Formatint(K[16 + xx]));
                            x.WriteEndElement();
                            x.WriteElementString("Gross", c.Formatint(K[17 + xx]));
                            x.WriteElementString("LessOperatingExpenses", c.Formatint(K[18 + xx]));
                            x.WriteElementString("NetIncome", c.Formatint(K[19 + xx]));
                            x.WriteElementString("LessNetOperatingLoss", c.Formatint(K[20 + xx]));
                            x.WriteElementString("AdjustedNetIncome", c.Formatint(K[21 + xx]));

                            x.WriteStartElement("LessExempt");
                            x.WriteElementString("Percent", c.Formatint(K[22 + xx]));
                            x.WriteElementString("Amount", c.Formatint(K[23 + xx]));
                            x.WriteEndElement();

                            x.WriteElementString("GainOrLoss", c.Formatint(K[24 + xx]));

                            x.WriteStartElement("SpecialTaxRate");
                            dia = " ";
                            // For the percent, the last set flag wins. K[69] takes the free-form
                            // percent from K[25].
                            if (K[65 + xx] == "1")
                            {
                                dia = "10";
                            }
                            if (K[66 + xx] == "1")
                            {
                                dia = "7";
                            }
                            if (K[67 + xx] == "1")
                            {
                                dia = "4";
                            }
                            if (K[68 + xx] == "1")
                            {
                                dia = "2";
                            }
                            if (K[69 + xx] == "1")
                            {
                                dia = K[25 + xx];
                            }
                            x.WriteElementString("Percent", c.Formatint(dia));
                            x.WriteElementString("Amount", c.Formatint(K[26 + xx]));
                            x.WriteEndElement();
                            x.WriteEndElement();

                            x.WriteStartElement("Part3");

                            x.WriteElementString("SalariesCommAllowances", c.Formatint(K[27 + xx]));
                            x.WriteElementString("CommissionsToBusinesses", c.Formatint(K[28 + xx]));
                            x.WriteElementString("PayrollExpenses", c.Formatint(K[29 + xx]));
                            x.WriteElementString("ContributionsToPensionPlans", c.Formatint(K[30 + xx]));
                            x.WriteElementString("ContributionsToDeferedIncome", c.Formatint(K[31 + xx]));
                            x.WriteElementString("MedicalOrHospitalization", c.Formatint(K[32 + xx]));
                            x.WriteElementString("InterestOnBusinessDebts", c.Formatint(K[33 + xx]));
                            x.WriteElementString("RentPaid", c.Formatint(K[34 + xx]));
                            x.WriteElementString("PropertyTaxes", c.Formatint(K[35 + xx]));
                            x.WriteElementString("OtherTaxes", c.Formatint(K[36 + xx]));
                            x.WriteElementString("Repairs", c.Formatint(K[37 + xx]));
                            x.WriteElementString("MotorVehiclesExpenses", c.Formatint(K[38 + xx]));
                            x.WriteElementString("Utilities", c.Formatint(K[39 + xx]));
                            x.WriteElementString("Insurance", c.Formatint(K[40 + xx]));
                            x.WriteElementString("Advertising", c.Formatint(K[41 + xx]));
                            x.WriteElementString("TravelExpenses", c.Formatint(K[42 + xx]));
                            x.WriteElementString("MealAndEntertainment", c.Formatint(K[44 + xx]));
                            x.WriteElementString("ProfessionalServices", c.Formatint(K[45 + xx]));
                            x.WriteElementString("MaterialsAndSupplies", c.Formatint(K[46 + xx]));
                            x.WriteElementString("DepreciationAndAmortization", c.Formatint(K[47 + xx]));
                            x.WriteElementString("BadDebs", c.Formatint(K[48 + xx]));
                            x.WriteElementString("OtherExpenses", c.Formatint(K[49 + xx]));
                            x.WriteElementString("Total", c.Formatint(K[50 + xx]));




                            x.WriteEndElement();



                            x.WriteEndElement();
                        }
                    }
                }
                String[] L;
                if (TipoAnejL)
                {
                    L = c.BinRecordLectorI(clienteid + AnejoL, Servidor);
                    if (L == null) { L = a; }
                    x.WriteStartElement("ScheduleL");
                    x.WriteStartElement("Part1");
                    dia = " ";
                    if (L[50] == "1") { dia = "Y"; }
                    if (L[51] == "1") { dia = "N"; }
                    x.WriteElementString("FarmingIncome", dia);
                    x.WriteElementString("EmployersIdentificationNo", L[1]);
                    x.WriteElementString("IndustrialCode", " ");
                    x.WriteElementString("Code", " ");
                    if (L[49] == "1") { dia = "Y"; } else { dia = "N"; }
                    x.WriteElementString("FillInHerePrincipalIndustry", dia);
                    x.WriteElementString("LocationOfFarmingBusinnes", L[7]);

                    x.WriteElementString("NatureOfFarming", L[3]);
                    x.WriteElementString("DateOperationsBegan", fc.FormatDat(L[6] + "-" + L[5] + "-" + L[4]));
                    dia = " ";
                    if (L[53] == "1") { dia = "Y"; } else { dia = "N"; }
                    x.WriteElementString("ExemptionUnder1", dia);
                    if (L[52] == "1") { dia = "Y"; } else { dia = "N"; }
                    x.WriteElementString("ExemptionUnder2", dia);
                    x.WriteElementString("NumberOfEmployees", L[2]);
                    x.WriteElementString("MerchantRegistrationNo", L[54]);
                    x.WriteEndElement();

                    x.WriteStartElement("Part2");
                    x.WriteElementString("NetSale", c.Formatint(L[8]));
                    x.WriteElementString("OtherIncome", c.Formatint(L[9]));
                    x.WriteElementString("TotalIncome", c.Formatint(L[10]));

                    x.WriteStartElement("CostOfGoodsSold");
                    x.WriteElementString("BeginningInventory", c.Formatint(L[11]));
                    x.WriteElementString("PlusPurchases", c.Formatint(L[12]));
                    x.WriteElementString("DirectSales", c.Formatint(L[13]));
                    x.WriteElementString("OtherDirectCosts", c.Formatint(L[14]));
                    x.WriteElementString("Total", c.Formatint(L[15]));
                    x.WriteElementString("LessEndingInventory", c.Formatint(L[16]));
                    x.WriteElementString("TotalCostOfGoodsSold", c.Formatint(L[17]));
                    x.WriteEndElement();

                    x.WriteElementString("GrossIncome", c.Formatint(L[18]));
                    x.WriteElementString("LessOperatingExpenses", c.Formatint(L[19]));
                    x.WriteElementString("NetIncome", c.Formatint(L[20]));
                    x.WriteElementString("NetOperatingLoss", c.Formatint(L[21]));
                    x.WriteElementString("AdjustedNetIncome", c.Formatint(L[22]));
                    x.WriteElementString("LessExemptAmount", c.Formatint(L[23]));
                    x.WriteElementString("GainOrLoss", c.Formatint(L[24]));
                    x.WriteEndElement();

                    x.WriteStartElement("Part3");
                    x.WriteElementString("SalariesCommAllowances", c.Formatint(L[25]));
                    x.WriteElementString("CommissionsToBusinesses", c.Formatint(L[26]));
                    x.WriteElementString("PayrollExpenses", c.Formatint(L[27]));
                    x.WriteElementString("ContributionsToPensionPlans", c.Formatint(L[28]));
                    x.WriteElementString("ContributionsToDeferedIncome", c.Formatint(L[29]));
                    x.WriteElementString("MedicalOrHospitalization", c.Formatint(L[30]));
                    x.WriteElementString("InterestOnBusinessDebts", c.Formatint(L[31]));
                    x.WriteElementString("RentPaid", c.Formatint(L[32]));
                    x.WriteElementString("PropertyTaxes", c.Formatint(L[33]));
                    x.WriteElementString("OtherTaxes", c.Formatint(L[34]));
                    x.WriteElementString("Repairs", c.Formatint(L[35]));
                    x.WriteElementString("MotorVehiclesExpenses", c.Formatint(L[36]));
                    x.WriteElementString("Utilities", c.Formatint(L[37]));
                    x.WriteElementString("Insurance", c.Formatint(L[38]));
                    x.WriteElementString("Advertising", c.Formatint(L[39]));
                    x.WriteElementString("TravelExpenses", c.Formatint(L[40]));
                    x.WriteElementString("MealAndEntertainment", c.Formatint(L[41]));
                    x.WriteElementString("ProfessionalServices", c.Formatint(L[43]));
                    x.WriteElementString("MaterialsAndSupplies", c.Formatint(L[44]));
                    x.WriteElementString("DepreciationAndAmortization", c.Formatint(L[45]));
                    x.WriteElementString("BadDebs", c.Formatint(L[46]));
                    x.WriteElementString("OtherExpenses", c.Formatint(L[47]));
                    x.WriteElementString("Total", c.Formatint(L[48]));
                    x.WriteEndElement();

                    x.WriteEndElement();



                }

                string[] M;
                if (TipoAnejM)
                {
                    M = c.BinRecordLectorI(clienteid + AnejoM, Servidor);
                    if (M == null) { M = a; }
                    for (int xx = 0; xx < M.Length; xx++)
                    {
                        // Each DSP marker in M starts one ScheduleM.
                        if (DSP == M[xx])
                        {

                            x.WriteStartElement("ScheduleM");
                            x.WriteStartElement("Part1");
                            dia = " ";
                            if (M[38 + xx] == "1") { dia = "1"; }
                            if (M[39 + xx] == "1") { dia = "2"; }
                            x.WriteElementString("IncomeFrom1", dia);
                            dia = " ";
                            if (M[40 + xx] == "1") { dia = "1"; }
                            if (M[41 + xx] == "1") { dia = "2"; }
                            x.WriteElementString("IncomeFrom2", dia);
                            x.WriteElementString("EmployersIdentificationNo", M[1 + xx]);
                            x.WriteElementString("IndustrialCode", " ");
                            x.WriteElementString("Code", " ");

                            dia = " ";
                            if (M[37 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("FillInHerePrincipalIndustry", dia);

                            x.WriteElementString("LocationOfPrincipalOffice", M[5 + xx]);

                            x.WriteElementString("NatureOfProfession", M[3 + xx]);

                            x.WriteElementString("DateOperationsBegan", fc.FormatDat(M[36 + xx] + "-" + M[35 + xx] + "-" + M[4 + xx]));

                            x.WriteElementString("NumberOfEmployees", M[2 + xx]);
                            x.WriteElementString("MerchantRegistrationNo", M[50 + xx]);
                            x.WriteEndElement();

                            x.WriteStartElement("Part2");
                            x.WriteElementString("Income", c.Formatint(M[6 + xx]));
                            x.WriteElementString("LessOperatingExpenses", c.Formatint(M[7 + xx]));
                            x.WriteElementString("NetIncome", c.Formatint(M[8 + xx]));
                            x.WriteElementString("LessNetOperatingLoss", c.Formatint(M[9 + xx]));
                            x.WriteElementString("GainOrLoss", c.Formatint(M[10 + xx]));

                            x.WriteEndElement();
                            x.WriteStartElement("Part3");
                            x.WriteElementString("SalariesCommAllowances", c.Formatint(M[11 + xx]));
                            x.WriteElementString("CommissionsToBusinesses", c.Formatint(M[12 + xx]));
                            x.WriteElementString("PayrollExpenses", c.Formatint(M[13 + xx]));
                            x.WriteElementString("ContributionsToPensionPlans", c.Formatint(M[14 + xx]));
                            x.WriteElementString("ContributionsToDeferedIncome", c.Formatint(M[15 + xx]));
                            x.WriteElementString("MedicalOrHospitalization", c.Formatint(M[16 + xx]));
                            x.WriteElementString("InterestOnBusinessDebts", c.Formatint(M[17 + xx]));
                            x.WriteElementString("RentPaid", c.Formatint(M[18 + xx]));
                            x.WriteElementString("PropertyTaxes", c.Formatint(M[19 + xx]));
                            x.WriteElementString("OtherTaxes", c.Formatint(M[20 + xx]));
                            x.WriteElementString("Repairs", c.Formatint(M[21 + xx]));
                            x.WriteElementString("MotorVehiclesExpenses", c.Formatint(M[22 + xx]));
                            x.WriteElementString("Utilities", c.Formatint(M[23 + xx]));
                            x.WriteElementString("Insurance", c.Formatint(M[24 + xx]));
                            x.WriteElementString("Advertising", c.Formatint(M[25 + xx]));
                            x.WriteElementString("TravelExpenses", c.Formatint(M[26 + xx]));
                            x.WriteElementString("MealsAndEntertraimentTotalExpenses", c.Formatint(M[34 + xx]));
                            x.WriteElementString("MealsAndEntertraiment", c.Formatint(M[27 + xx]));
                            x.WriteElementString("ProfessionalServices", c.Formatint(M[28 + xx]));
                            x.WriteElementString("MaterialsAndSupplies", c.Formatint(M[29 + xx]));
                            x.WriteElementString("DepreciationAndAmortization", c.Formatint(M[30 + xx]));
                            x.WriteElementString("BadDebs", c.Formatint(M[31 + xx]));
                            x.WriteElementString("OtherExpenses", c.Formatint(M[32 + xx]));
                            x.WriteElementString("Total", c.Formatint(M[33 + xx]));

                            x.WriteEndElement();



                            x.WriteEndElement();
                        }
                    }
                }



                string[] N;
                if (TipoAnejN)
                {
                    N = c.BinRecordLectorI(clienteid + AnejoN, Servidor);
                    if (N == null) { N = a; }
                    for (int xx = 0; xx < N.Length; xx++)
                    {
                        // Each DSP marker in N starts one ScheduleN.
                        if (DSP == N[xx])
                        {
                            x.WriteStartElement("ScheduleN");
                            x.WriteStartElement("Part1");
                            dia = "";
                            if (N[36 + xx] == "1") { dia = "Taxpayer"; }
                            if (N[37 + xx] == "1") { dia = "Spouse"; }
                            x.WriteElementString("RentalIncome", dia);

                            dia = " ";
                            if (N[35 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("FillInHerePrincipalBusiness", dia);
                            x.WriteElementString("Code", " ");
                            x.WriteElementString("LocationOfRentedProperty", N[5 + xx]);

                            dia = " ";
                            if (N[42 + xx] == "1") { dia = "Y"; } else { dia = "N"; }
                            x.WriteElementString("FullyTaxable", dia);
                            dia = "";
                            // When several act flags are set, Act135 wins because it is checked
                            // last.
                            if (N[39 + xx] == "1") { dia = "Act8"; }
                            if (N[38 + xx] == "1") { dia = "Act52"; }
                            if (N[40 + xx] == "1") { dia = "Act78"; }
                            if (N[41 + xx] == "1") { dia = "Act135"; }
                            x.WriteElementString("TaxInsentivesUnder", dia);
                            x.WriteElementString("NatureOfpropertyRented", N[4 + xx]);
                            x.WriteElementString("CaseOrConsetionNumber", N[3 + xx]);
                            x.WriteElementString("NumberOfEmployees", N[2 + xx]);
                            x.WriteEndElement();

                            x.WriteStartElement("Part2");
                            // The Part2 amounts are written as stored, without Formatint, unlike
                            // most amounts.
                            x.WriteElementString("Income", N[6 + xx]);
                            x.WriteElementString("LessOperatingExpenses", N[7 + xx]);
                            x.WriteElementString("NetIncome", N[8 + xx]);
                            x.WriteElementString("LessNetOperatingLoss", N[9 + xx]);
                            x.WriteElementString("AdjustednetIncome", N[10 + xx]);

                            x.WriteStartElement("LessExemptAmount");
                            x.WriteElementString("Percent", c.Formatint(N[11 + xx]));
                            x.WriteElementString("Amount", c.Formatint(N[12 + xx]));
                            x.WriteEndElement();

                            x.WriteElementString("GainOrLoss", N[13 + xx]);

                            x.WriteStartElement("TaxOIncomeDerived");
                            dia = " ";
                            if (N[43 + xx] == "1") { dia = "10"; }
                            if (N[44 + xx] == "1") { dia = "7"; }
                            if (N[45 + xx] == "1") { dia = "4"; }
                            if (N[46 + xx] == "1") { dia = "2"; }
                            if (N[47 + xx] == "1") { dia = N[14 + xx]; }
                            x.WriteElementString("Percent", c.Formatint(dia));
                            x.WriteElementString("Amount", c.Formatint(N[15 + xx]));
                            x.WriteEndElement();
                            x.WriteEndElement();

                            x.WriteStartElement("Part3");
                            x.WriteElementString("SalariesCommission", c.Formatint(N[16 + xx]));
                            x.WriteElementString("PayrollExpenses", c.Formatint(N[17 + xx]));
                            x.WriteElementString("ContributionsToPensionPlans", c.Formatint(N[18 + xx]));
                            x.WriteElementString("ContributionsToDeferedIncomePlans", c.Formatint(N[19 + xx]));
                            x.WriteElementString("MedicalOrHospitalizationInsurance", c.Formatint(N[20 + xx]));
                            x.WriteElementString("InteresOnBusinessDebs", c.Formatint(N[21 + xx]));
                            x.WriteElementString("PropertyTaxes", c.Formatint(N[22 + xx]));
                            x.WriteElementString("OtherTaxes", c.Formatint(N[23 + xx]));
                            x.WriteElementString("Repairs", c.Formatint(N[24 + xx]));
                            x.WriteElementString("MotorVehicles", c.Formatint(N[25 + xx]));
                            x.WriteElementString("Utilities", c.Formatint(N[26 + xx]));
                            x.WriteElementString("Insurance", c.Formatint(N[27 + xx]));
                            x.WriteElementString("Advertising", c.Formatint(N[28 + xx]));
                            x.WriteElementString("TravelExpenses", c.Formatint(N[29 + xx]));
                            x.WriteElementString("ProfessionalServices", c.Formatint(N[30 + xx]));
                            x.WriteElementString("Maintenance", c.Formatint(N[31 + xx]));
                            x.WriteElementString("DepreciationAndAmortizarion", c.Formatint(N[32 + xx]));
                            x.WriteElementString("OtherExpenses", c.Formatint(N[33 + xx]));
                            x.WriteElementString("Total", c.Formatint(N[34 + xx]));


                            x.WriteEndElement();
                            x.WriteEndElement();
                        }
                    }
                }
                int cxi;
                int addr;

                if (TipoAnejO)
                {
                    // Writes two ScheduleO elements, 20 fields apart. The first reads cO[1..8] and
                    // the second cO[21..28].
                    cxi = 0; addr = 0;
                    while (cxi < 2)
                    {
                        cxi = cxi + 1;
                        x.WriteStartElement("ScheduleO");
                        x.WriteElementString("AdjustedGrossIncome", c.Formatint(cO[1 + addr]));
                        x.WriteStartElement("Less");
                        x.WriteElementString("OrdinaryAndNecesaryExpenses", c.Formatint(cO[2 + addr]));
                        x.WriteElementString("LongTermCapital", c.Formatint(cO[3 + addr]));
                        x.WriteElementString("Total", c.Formatint(cO[4 + addr]));
                        x.WriteEndElement();
                        x.WriteElementString("AdjustedGrossIncomeForPurposes", c.Formatint(cO[5 + addr]));
                        x.WriteElementString("RegularTax", c.Formatint(cO[6 + addr]));
                        x.WriteElementString("ThisIsYourAlternateBasic", c.Formatint(cO[7 + addr]));
                        x.WriteElementString("ExcessOfAlternateBasic", c.Formatint(cO[8 + addr]));
                        x.WriteEndElement();

                        addr = addr + 20;
                    }
                }
                if (TipoAnejP)
                {
                    // Schedule P uses the same two-pass layout with a 20-field stride on cP.
                    cxi = 0; addr = 0;
                    while (cxi < 2)
                    {
                        cxi = cxi + 1;
                        x.WriteStartElement("ScheduleP");
                        x.WriteElementString("NetTaxableIncome", c.Formatint(cP[1 + addr]));
                        x.WriteElementString("Enter75000", c.Formatint(cP[2 + addr]));
                        x.WriteElementString("SubtractLine2", c.Formatint(cP[3 + addr]));
                        x.WriteElementString("Percent5Line3", c.Formatint(cP[4 + addr]));
                        x.WriteStartElement("Limit");
                        x.WriteElementString("Enter7310", c.Formatint(cP[5 + addr]));
                        x.WriteElementString("Plus33", c.Formatint(cP[6 + addr]));
                        x.WriteEndElement();
                        x.WriteElementString("TotalLimit", c.Formatint(cP[7 + addr]));
                        x.WriteElementString("GradualAdjustment", c.Formatint(cP[8 + addr]));
                        x.WriteEndElement();
                        addr = addr + 20;
                    }
                }

                string[] r;
                if (TipoAnejR)
                {
                    r = c.BinRecordLectorI(clienteid + AnejoR, Servidor);
                    // Since null is replaced by the fallback just above, the following null check
                    // always passes.
                    if (r == null) { r = a; }
                    if (r != null)
                    {
                        for (int xx = 0; xx < r.Length; xx++)
                        {
                            // Each DSP marker in r starts one ScheduleR. Columns A, B and C are
                            // three consecutive fields per line.
                            if (DSP == r[xx] )
                            {
                                x.WriteStartElement("ScheduleR");
                                x.WriteStartElement("Part1");
                                x.WriteStartElement("NameOfEntity");
                                x.WriteElementString("ColumnA", r[1 + xx]);
                                x.WriteElementString("ColumnB", r[2 + xx]);
                                x.WriteElementString("ColumnC", r[3 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("AdjustedBasisAtTheEndOfThePreviousTaxYr");
                                x.WriteElementString("ColumnA", r[4 + xx]);
                                x.WriteElementString("ColumnB", r[5 + xx]);
                                x.WriteElementString("ColumnC", r[6 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("BasisIncrease");
                                x.WriteStartElement("PartnerDistributable");
                                x.WriteElementString("ColumnA", c.Formatint(r[7 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[8 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[9 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("ContributionsMade");
                                x.WriteElementString("ColumnA", c.Formatint(r[10 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[11 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[12 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("SpecialPartnership");
                                x.WriteElementString("ColumnA", c.Formatint(r[13 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[14 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[15 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("ExemptIncome");
                                x.WriteElementString("ColumnA", c.Formatint(r[16 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[17 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[18 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("FarmingIncomeDeduction");
                                x.WriteElementString("ColumnA", c.Formatint(r[19 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[20 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[21 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("OtherIncomeOrGain");
                                x.WriteElementString("ColumnA", c.Formatint(r[22 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[23 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[24 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("TotalBasisIncrease");
                                x.WriteElementString("ColumnA", c.Formatint(r[25 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[26 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[27 + xx]));
                                x.WriteEndElement();
                                x.WriteEndElement();
                                x.WriteStartElement("BasisDecrease");
                                x.WriteStartElement("PartnerDistributableShare");
                                x.WriteElementString("ColumnA", c.Formatint(r[28 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[29 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[30 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("SpecialPartnership");
                                x.WriteElementString("ColumnA", c.Formatint(r[31 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[32 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[33 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("DistributionsDuringThisYear");
                                x.WriteElementString("ColumnA", c.Formatint(r[34 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[35 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[36 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("CreditsClaimed");
                                x.WriteElementString("ColumnA", c.Formatint(r[37 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[38 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[39 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("WithholdingAtSource");
                                x.WriteElementString("ColumnA", c.Formatint(r[40 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[41 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[42 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("NoAdmisibleExpenses");
                                x.WriteElementString("ColumnA", c.Formatint(r[43 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[44 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[45 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("DistributableShare");
                                x.WriteElementString("ColumnA", c.Formatint(r[46 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[47 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[48 + xx]));
                                x.WriteEndElement();
                                x.WriteStartElement("TotalBasisDecrease");
                                x.WriteElementString("ColumnA", c.Formatint(r[52 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[53 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[54 + xx]));
                                x.WriteEndElement();
                                x.WriteEndElement();
                                x.WriteStartElement("AdjustedBasis");
                                x.WriteElementString("ColumnA", c.Formatint(r[55 + xx]));
                                x.WriteElementString("ColumnB", c.Formatint(r[56 + xx]));
                                x.WriteElementString("ColumnC", c.Formatint(r[57 + xx]));
                                x.WriteEndElement();
                                x.WriteEndElement();
                                x.WriteStartElement("Part2");
                                x.WriteStartElement("PartnerDistributable");
                                // The Part2 columns are written raw, without Formatint.
                                x.WriteElementString("ColumnA", r[58 + xx]);
                                x.WriteElementString("ColumnB", r[59 + xx]);
                                x.WriteElementString("ColumnC", r[60 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("LossCarryOver");
                                x.WriteElementString("ColumnA", r[61 + xx]);
                                x.WriteElementString("ColumnB", r[62 + xx]);
                                x.WriteElementString("ColumnC", r[63 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("TotalLosses");
                                x.WriteElementString("ColumnA", r[64 + xx]);
                                x.WriteElementString("ColumnB", r[65 + xx]);
                                x.WriteElementString("ColumnC", r[66 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("AdjustedBasis");
                                x.WriteElementString("ColumnA", r[67 + xx]);
                                x.WriteElementString("ColumnB", r[68 + xx]);
                                x.WriteElementString("ColumnC", r[69 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("PartnershipsDebs");
                                x.WriteElementString("ColumnA", r[70 + xx]);
                                x.WriteElementString("ColumnB", r[71 + xx]);
                                x.WriteElementString("ColumnC", r[72 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("TotalPartner");
                                x.WriteElementString("ColumnA", r[73 + xx]);
                                x.WriteElementString("ColumnB", r[74 + xx]);
                                x.WriteElementString("ColumnC", r[75 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("DistributableShare");
                                x.WriteElementString("ColumnA", r[76 + xx]);
                                x.WriteElementString("ColumnB", r[77 + xx]);
                                x.WriteElementString("ColumnC", r[78 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("ExcessOfNetIncome");
                                x.WriteElementString("ColumnA", r[79 + xx]);
                                x.WriteElementString("ColumnB", r[80 + xx]);
                                x.WriteElementString("ColumnC", r[81 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("AvailableLosses");
                                x.WriteElementString("ColumnA", r[82 + xx]);
                                x.WriteElementString("ColumnB", r[83 + xx]);
                                x.WriteElementString("ColumnC", r[84 + xx]);
                                x.WriteEndElement();
                                x.WriteElementString("TotalLossesDeterminedLine9", c.Formatint(r[85 + xx]));
                                x.WriteElementString("PartnersNetIncome", c.Formatint(r[86 + xx]));
                                x.WriteElementString("Line11_50Percent", c.Formatint(r[87 + xx]));
                                x.WriteElementString("AllowableLoss", c.Formatint(r[88 + xx]));
                                x.WriteElementString("LossCarryFowardNextYears", c.Formatint(r[89 + xx]));

                                x.WriteEndElement();
                                x.WriteEndElement();
                            }
                        }
                    }
                }

                if (TipoW2)
                {
                    string[] W2;
                    int W2n = 0;
                    W2 = new String[300];
                    // A missing W2 record writes an empty W2 element.
                    W2 = c.BinRecordLectorI(clienteid + W2data, Servidor);


                    x.WriteStartElement("W2");
                    if (W2 != null)
                    {

                        // Every position is tested for the DSP marker, and each match writes one
                        // Form with fields relative to it. A match needs 51 fields after it.
                        while (W2.Length > W2n)
                        {
                            if (W2[W2n] == DSP)
                            {
                                x.WriteStartElement("Form");
                                x.WriteElementString("FirstName", W2[18 + W2n]);
                                x.WriteElementString("SurName", W2[39 + W2n]);
                                x.WriteElementString("EmployeesMailingAddress", W2[16 + W2n] + " " + W2[17 + W2n] + " " + W2[19 + W2n] + " " + W2[22 + W2n]);
                                x.WriteElementString("EmployersName", W2[24 + W2n]);
                                x.WriteElementString("EmployersMailingAddress", W2[25 + W2n] + " " + W2[26 + W2n] + " " + W2[27 + W2n] + " " + W2[28 + W2n]);
                                x.WriteElementString("EmployersTelephoneNumber", W2[29 + W2n]);
                                x.WriteElementString("PensionDate", fc.FormatDat(W2[30 + W2n]));
                                x.WriteElementString("CeaseOfOperationsDate", fc.FormatDat(W2[31 + W2n]));
                                x.WriteElementString("ControlNumber", W2[38 + W2n]);
                                x.WriteElementString("SocialSecurityNo", W2[1 + W2n].Replace("-", ""));
                                dia = "";
                                // "1" maps to M. Anything else, including empty, maps to S.
                                if (W2[34 + W2n] == "1") { dia = "M"; } else { dia = "S"; }
                                x.WriteElementString("CivilStatus", dia);
                                dia = "";
                                x.WriteElementString("EmployersIdentNo", W2[32 + W2n].Replace("-", ""));
                                x.WriteElementString("CostOfPensionorAnnuity", c.Formatint(W2[20 + W2n]));

                                x.WriteElementString("Wages", c.Formatint(W2[2 + W2n]));
                                x.WriteElementString("Commissions", c.Formatint(W2[3 + W2n]));
                                x.WriteElementString("Allowances", c.Formatint(W2[4 + W2n]));
                                x.WriteElementString("Tips", c.Formatint(W2[5 + W2n]));
                                x.WriteElementString("Total", c.Formatint(W2[51 + W2n]));
                                x.WriteElementString("ReimbursedExpenses", c.Formatint(W2[6 + W2n]));
                                x.WriteElementString("TaxWithheld", c.Formatint(W2[7 + W2n]));
                                x.WriteElementString("RetirementFund", c.Formatint(W2[8 + W2n]));
                                x.WriteElementString("ContributionsToCODA", c.Formatint(W2[9 + W2n]));
                                x.WriteElementString("SalariesUnderAct324", c.Formatint(W2[10 + W2n]));
                                x.WriteElementString("SocialSecurityWages", c.Formatint(W2[33 + W2n]));
                                x.WriteElementString("SocialSecurityTaxWithheld", c.Formatint(W2[11 + W2n]));
                                x.WriteElementString("MedicareWagesAndTips", c.Formatint(W2[21 + W2n]));
                                x.WriteElementString("MedicareTaxWithheld", c.Formatint(W2[12 + W2n]));
                                x.WriteElementString("SocialSecurityTips", c.Formatint(W2[13 + W2n]));
                                x.WriteElementString("UncollectedSocialSecurityTaxOnTips", c.Formatint(W2[14 + W2n]));
                                x.WriteElementString("UncollectedMedicareTaxOnTips", c.Formatint(W2[15 + W2n]));
                                dia = "";
                                if (W2[35 + W2n] == "1") { dia = "Y"; } else { dia = "N"; }
                                x.WriteElementString("PensionIncome", dia);

                                dia = "";
                                if (W2[36 + W2n] == "1") { dia = "Y"; } else { dia = "N"; }
                                x.WriteElementString("FederalIncome", dia);
                                x.WriteEndElement();

                            }
                            W2n = W2n + 1;


                        }
                    }



                    x.WriteEndElement();
                }

                // The treasury block is always written with empty placeholders.
                x.WriteStartElement("DeptTreasuryUseOnly");
                x.WriteElementString("UserPart1", "");
                x.WriteElementString("UserPart2", "");
                x.WriteElementString("UserPart3", "");
                x.WriteElementString("UserPart4", "");
                x.WriteElementString("UserPart5", "");
                x.WriteEndElement();


                x.WriteStartElement("Payment");
                // The payment account repeats the Part5 bank fields from d2, and its account type
                // follows the same rule of last set flag wins.
                x.WriteElementString("AccountInNameOf", d2[56] + " " + d2[57]);
                x.WriteElementString("AccountNo", d2[54]);
                x.WriteElementString("RouteNo", d2[53]);
                dia = "";
                if (d2[85] == "1")
                { dia = "Checks"; }
                if (d2[86] == "1")
                { dia = "Savings"; }
                x.WriteElementString("AccountType", dia);
                // The amount and date come from properties that the caller must set before
                // calling. Their defaults are empty strings.
                x.WriteElementString("Amount", c.Formatint(pagoaefectuarElectr));
                x.WriteElementString("TransId", "");
                x.WriteElementString("RecId", "");
                x.WriteElementString("PaymentDate", fc.FormatDat(fechapagoarealisar));
                x.WriteElementString("PaymentTime", "");
                x.WriteEndElement();

                x.WriteEndElement();

                // The file is flushed and closed before any viewer opens it.
                x.Flush();
                x.Close();
                // In test mode, the written file is opened with automlib's launcher for review.
                if (Prueva)
                {
                    automlib.lasador_de_programas releasebrowser = new lasador_de_programas(achivoaguardar);
                    releasebrowser.Launch();
                }

                return true;
            }
            catch (Exception ex)
            {

                // Any failure, including a short record or header array, is reported here. The
                // file may be left partly written.
                c.trampa(1, ex.Message);
                return false;

            }

        }


    }
}
