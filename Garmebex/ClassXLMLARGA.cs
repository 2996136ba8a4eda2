/*
 * Builds the long-form individual return XML for one client and writes it to a file.
 * Guarda_FormaLargaxlm reads the client's stored records from Servidor, each keyed by the client
 * id plus a suffix inherited from Clasedata, and puts a shared array of empty strings in place of
 * any record that reads back as null. It then writes the header info from the caller's heding
 * array, Parts 1 to 5, each schedule whose Tipo flag the caller set, the W2 forms, a treasury
 * placeholder block and a payment block. The properties are state the caller sets before the call,
 * such as the schedule flags, the payment amount and date and the test switch, or reads after it,
 * namely the balance due and the refund. Any exception, such as an index past the end of a record,
 * ends the run with false.
 */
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
        /// <summary>
        /// Payment date for the electronic payment. The method passes it to fc.FormatDat for
        /// Payment/PaymentDate, and at its empty default that call gets an empty string.
        /// </summary>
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
        /// <summary>
        /// Amount of the electronic payment, written through c.Formatint as Payment/Amount. The
        /// method only reads it, so the caller sets it before saving.
        /// </summary>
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
        /// <summary>
        /// Server name passed to each client record read in the method. The setup record is the one
        /// read that takes an empty server name.
        /// </summary>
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
        /// <summary>
        /// Set by Guarda_FormaLargaxlm to the raw text of fLarga2[50], the same value written
        /// through c.Formatint as ToBeRefunded. If the method throws before that point, the old
        /// value stays.
        /// </summary>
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
        /// <summary>
        /// The schedule flags are read once each, in this order after Part5: A, A1, B, C, E, CH, D,
        /// D1, G, D2, F, H, J, I, K, L, M, N, O, P, R, then W2. All default to false. With none
        /// set, the file holds only the main parts, the treasury block and Payment.
        /// </summary>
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

        /// <summary>
        /// Gates ScheduleA1, which is repeated once for each DSP marker found in the A1 record.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule B, which also reads the two B2 records for its Parts 3 and 4.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule C, written once from fixed positions in one record.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule D, built from four records: the main values, a checkbox record and two
        /// more for Parts 3 to 5.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule D1. Its amounts are written as stored.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule D2, which can be written twice from two field sets 70 apart.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule F. Its Parts 6 to 9 come from anejoFp3, which is read at the start of the
        /// method.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule G, written once from a value record and a checkbox record.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule CH, which is skipped when its record is missing.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule E, written once for each DSP marker in its record.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule I, which is written twice when set: once for the taxpayer and once for
        /// the spouse.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule K, written once for each DSP marker in its record.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule L, written once from fixed positions.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule M, written once for each DSP marker.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule N, written once for each DSP marker.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule O, written twice from the anejoO record read at the start.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule P, written twice from the anejoP record read at the start.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule R, written once for each DSP marker.
        /// </summary>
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
        /// <summary>
        /// Gates Schedule H, written for each marker whose key field is filled.
        /// </summary>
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

        /// <summary>
        /// Gates Schedule J, written once for each DSP marker in its record.
        /// </summary>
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
        /// <summary>
        /// Gates the W2 element. Unlike most schedules, a missing record still writes the W2
        /// element, left empty.
        /// </summary>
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
        /// <summary>
        /// Set while the file is written to the raw text of fLarga2[47], the balance written as
        /// BalanceTaxDueLine38.
        /// </summary>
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
            // Loop counters shared across sections. i fills the fallback and later walks the
            // withholding pairs, ix walks fLarga, and x1 scans the Schedule E and F records for
            // markers. Each loop sets its counter at the start, so reuse carries no value from one
            // section to the next.
            int i, ix, x1;
            // Shared fallback of 200 empty strings, used for every record that reads back as null.
            // Any index of 200 or more on a missing record therefore throws and ends the run with
            // false.
            String[] vacio = new string[200];
            // Puts an empty string in every slot. A null slot would make the later Replace and
            // Trim calls throw, while an empty one writes an empty element or fails a non-empty
            // test.
            for (i = 0; i < vacio.Length; i++)
            {
                vacio[i] = "";
                vacio[i].Trim();

            }
            try
            {

                string[] fLarga = new string[170];
                // Each record is keyed by the client id plus a fixed suffix from the base class
                // and read from Servidor. A null result means there is no record, and the fallback
                // array takes its place so that empty values get written.
                fLarga = c.BinRecordLectorI(clienteid + FLarga, Servidor);
                if (fLarga == null) { fLarga = vacio; }
                for (ix = 0; ix < fLarga.Length; ix++)
                {
                    fLarga[ix].Trim();
                }
                // fLarga2 supplies Part3 to Part5 and also the bank fields repeated in the Payment
                // block.
                string[] fLarga2 = c.BinRecordLectorI(clienteid + FLarga2, Servidor);
                if (fLarga2 == null) { fLarga2 = vacio; }
                // fLargaco and fLargaco2 are the per-employer lists read by the interleaved loop
                // in Part2.
                string[] fLargaco = c.BinRecordLectorI(clienteid + FLargaco, Servidor);

                if (fLargaco == null) { fLargaco = vacio; }
                string[] fLargaco2 = c.BinRecordLectorI(clienteid + FLargaco2, Servidor);
                if (fLargaco2 == null) { fLargaco2 = vacio; }
                string[] anejoFcb = c.BinRecordLectorI(clienteid + AnejoFcb, Servidor);
                if (anejoFcb == null) { anejoFcb = vacio; }
                // Read here whether or not Schedule F is requested. Only the Schedule F block uses
                // it, for Parts 6 to 9.
                string[] anejoFp3 = c.BinRecordLectorI(clienteid + AnejoFp3, Servidor);
                if (anejoFp3 == null) { anejoFp3 = vacio; }
                // anejoO and anejoP are also read here. A missing record becomes the fallback, so
                // a requested Schedule O or P still writes both of its passes, with empty values.
                string[] anejoO = c.BinRecordLectorI(clienteid + AnejoO, Servidor);
                if (anejoO == null) { anejoO = vacio; }
                string[] anejoP = c.BinRecordLectorI(clienteid + AnejoP, Servidor);
                if (anejoP == null) { anejoP = vacio; }




                // The setup record is read with an empty server name, not with Servidor. Its
                // fields fill the preparer block in Part5.
                string[] configuracion = c.BinRecordLectorI(SetupyConfig, "");

                // With no setup record, the preparer block gets the fallback. SpecializedName then
                // becomes two spaces and ZipCode passes "-" to c.FormatZZ.
                if (configuracion == null)
                {


                    configuracion = vacio;
                }

                // Scratch value for elements derived from flags. Blocks that assign it only when a
                // flag matches clear it first, so a value from an earlier element cannot carry
                // over.
                string valor = "";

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
                // These three identification attributes are fixed. FreeTaxForm is the only root
                // attribute that changes, through Verciongratis.
                x.WriteAttributeString("SoftwareId", "19");
                x.WriteAttributeString("DocumentVersion", "2009");
                x.WriteAttributeString("DocumentId", "Planilla Larga 2009");
                // Verciongratis defaults to "Yes", so FreeTaxForm is "Yes" unless the caller sets
                // something else.
                x.WriteAttributeString("FreeTaxForm", Verciongratis);
                x.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                x.WriteAttributeString("xsi", "schemaLocation", null, "http://Hac.ETie.Tax.schemas2009.LongForm LongForm2009.xsd");
                // IndividualInfo is built from heding by fixed position and reads none of the
                // stored records, so the caller's header layout decides every value in it.
                x.WriteStartElement("IndividualInfo");
                // A value of "1" means deceased. Only then is DeseasedDate written; the other
                // branch writes the flag alone.
                if (heding[38] == "1")
                {
                    valor = "Yes";
                    x.WriteElementString("DeseasedDuringTheYear", valor);
                    // The date is joined in the order 54-53-52 before FormatDat formats it. Keep
                    // this order if the header layout changes.
                    x.WriteElementString("DeseasedDate", fc.FormatDat(heding[54] + "-" + heding[53] + "-" + heding[52]));
                }
                else
                {
                    valor = "N";

                    x.WriteElementString("DeseasedDuringTheYear", valor);
                }
                // Only "1" marks an amended return. An empty field or any other text writes "N".
                if (heding[36] == "1")
                {
                    valor = "Y";

                    x.WriteElementString("Amended", valor);

                }
                else
                {
                    valor = "N";
                    x.WriteElementString("Amended", valor);
                }
                // Name parts are not stored in index order: first name at 24, initial at 23, last
                // name at 22 and second last name at 29.
                x.WriteElementString("FirstName", heding[24]);
                x.WriteElementString("Initial", heding[23]);
                x.WriteElementString("LastName", heding[22]);
                x.WriteElementString("SecondLastName", heding[29]);
                // The postal block takes its street lines from 4 and 5, the city from 76 and the
                // state from 74.
                x.WriteElementString("PostalAddress", heding[4]);
                x.WriteElementString("PostalAddress2", heding[5]);
                x.WriteElementString("PostalAddressCity", heding[76]);
                x.WriteElementString("PostalAddressState", heding[74]);
                // The zip is joined from heding[6] and heding[83] before c.FormatZZ sees it. For
                // example, "00901" and "1234" give "00901-1234", and an empty extension still
                // leaves the trailing dash in the text passed on.
                x.WriteElementString("PostalAddressZipCode", c.FormatZZ(heding[6] + "-" + heding[83]));
                // Dashes are stripped so the number is written as digits only. For example,
                // "123-45-6789" becomes "123456789". Every SSN and employer id below does the
                // same.
                x.WriteElementString("TaxPayerSocialSecurityNo", heding[28].Replace("-", ""));
                // The birth date fields are joined in the order 42-41-40 and passed to
                // fc.FormatDat as one string.
                x.WriteElementString("DateBirth", fc.FormatDat(heding[42] + "-" + heding[41] + "-" + heding[40]));
                // Only "1" gives "m". An empty or unknown value gives "f", so a missing sex field
                // is written as "f".
                if (heding[51] == "1")
                {
                    valor = "m";
                }
                else
                {
                    valor = "f";
                }
                x.WriteElementString("Sex", valor);
                // An empty spouse SSN still writes an empty element, because Replace on "" returns
                // "".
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
                // Only "1" writes "Y" for a change of address. Anything else writes "N".
                if (heding[30] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                x.WriteElementString("ChangeOfAddress", valor);
                // The spouse name parts sit at 43, 59, 44 and 45, in that element order.
                x.WriteElementString("SpouseFirstName", heding[43]);
                x.WriteElementString("SpouseInitial", heding[59]);
                x.WriteElementString("SpouseLastName", heding[44]);
                x.WriteElementString("SpouseSecondLastname", heding[45]);
                // The home block takes the city from 75 and the state from 77, which are not the
                // postal positions 76 and 74.
                x.WriteElementString("HomeAddress", heding[7]);
                x.WriteElementString("HomeAddress2", heding[8]);
                x.WriteElementString("HomeAddressCity", heding[75]);
                x.WriteElementString("HomeAddressState", heding[77]);
                
                // The home zip joins heding[3] and heding[84] in the same way as the postal zip.
                // heding[84] is the highest index read from heding, which is why the array needs
                // at least 85 entries.
                x.WriteElementString("HomeAddressZipCode", c.FormatZZ(heding[3] + "-" + heding[84]));
                // The email text is passed through c.formatearEmail before it is written.
                x.WriteElementString("Email", c.formatearEmail(heding[27]));
                // Ends IndividualInfo. Part1 follows as its sibling under the root.
                x.WriteEndElement();

                // Part1 is driven by checkbox fields in fLarga. Each yes/no element turns "1" into
                // "Y" and anything else into "N", so a client with no fLarga record gets "N" for
                // all of them.
                x.WriteStartElement("Part1");
                valor = "";
                if (fLarga[1] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                x.WriteElementString("USCitizen", valor);
                valor = "";
                if (fLarga[2] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                x.WriteElementString("PRResident", valor);
                valor = "";
                if (fLarga[3] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                x.WriteElementString("LoteryIncome", valor);
                valor = "";
                if (fLarga[4] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                x.WriteElementString("RaceTrackWinnings", valor);

                valor = "";
                if (fLarga[5] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                x.WriteElementString("OtherExempt", valor);

                // valor is not cleared before this test, but both branches assign it, so no
                // earlier value can leak.
                if (fLarga[6] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                x.WriteElementString("AsumePayment", valor);
                valor = "";
                // The checks run in order, so the last flag set to "1" wins. If fLarga[12] and fLarga[16]
                // are both set, the result is "K". If no flag is set, the element is written
                // empty.
                if (fLarga[12] == "1")
                {
                    valor = "G";
                }
                if (fLarga[13] == "1")
                {
                    valor = "H";
                }
                if (fLarga[14] == "1")
                {
                    valor = "I";
                }
                if (fLarga[15] == "1")
                {
                    valor = "J";
                }
                if (fLarga[16] == "1")
                {
                    valor = "K";
                }
                x.WriteElementString("HighestSourceOfIncome", valor);
                // Occupations are plain text: the taxpayer's from fLarga[52] and the spouse's from
                // fLarga[51].
                x.WriteElementString("TaxpayerOcupation", fLarga[52]);
                x.WriteElementString("SpouseOcupation", fLarga[51]);
                valor = "";
                // Filing status follows the same rule: the last set flag among fLarga[7] to fLarga[11] wins,
                // giving "1" to "5", and none set writes it empty.
                if (fLarga[7] == "1")
                {
                    valor = "1";
                }
                if (fLarga[8] == "1")
                {
                    valor = "2";
                }
                if (fLarga[9] == "1")
                {
                    valor = "3";
                }
                if (fLarga[10] == "1")
                {
                    valor = "4";
                }
                if (fLarga[11] == "1")
                {
                    valor = "5";
                }
                x.WriteElementString("FillingStatus", valor);
                valor = "";
                // For example, fLarga[17] = "1" alone gives "Taxpayer", fLarga[18] = "1" alone
                // gives "Spouse", and neither set writes an empty element.
                if (fLarga[17] == "1")
                {
                    valor = "Taxpayer";
                }
                if (fLarga[18] == "1")
                {
                    valor = "Spouse";
                }
                // Placed after the two single checks so that both flags together override either
                // one alone.
                if (fLarga[18] == "1" && fLarga[17] == "1")
                {
                    valor = "Taxpayer and spouse";
                }
                x.WriteElementString("GovernmentContract", valor);

                valor = "";
                // This value is always replaced or left unused. ReturnLanguage is written only
                // inside the next block.
                if (heding[2] == "1")
                {
                    valor = "S";
                }
                else
                {
                    valor = "E";
                }

                // ReturnLanguage is written only when heding[32] is non-empty. An empty field
                // leaves the element out of the file.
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
                    x.WriteElementString("ReturnLanguage", valor);
                }

                valor = "";
                // fLarga[61] = "1" writes "Y". Empty or any other value writes "N".
                if (fLarga[61] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }

                x.WriteElementString("FillInScheduleCO", valor);


                // Ends Part1. Part2 opens with the wages list, whose summary values are
                // attributes.
                x.WriteEndElement();
                x.WriteStartElement("Part2");
                x.WriteStartElement("WagesCommAllowTips");
                // The attributes come from fLarga[21] to fLarga[25], but not in index order, and
                // each goes through c.Formatint. They must be written before any child element,
                // because XmlWriter accepts attributes only right after a start tag.
                x.WriteAttributeString("NumberOfWitholdings", c.Formatint(fLarga[21]));
                x.WriteAttributeString("TotalIncomeTaxWithheld", c.Formatint(fLarga[24]));
                x.WriteAttributeString("TotalWagesCommAllowTips", c.Formatint(fLarga[23]));
                x.WriteAttributeString("IncomeTaxWithheld", c.Formatint(fLarga[22]));
                x.WriteAttributeString("FederalWages", c.Formatint(fLarga[25]));

                // Writes withholding and wage pairs in an interleaved order: fLargaco[i] is written, i
                // is incremented, then fLargaco2[i] is written. The break at i >= 4 limits this to
                // fLargaco[0..3] and fLargaco2[1..4]. Empty entries are skipped.
                i = 0;
                while (fLargaco.Length > i)
                {
                    // The loop can also end early through its condition. For a fLargaco of length
                    // 2, it writes fLargaco[0], fLargaco2[1], fLargaco[1] and fLargaco2[2], then
                    // stops when i reaches 2.
                    if (fLargaco[i] != "")
                    {

                        x.WriteElementString("IncomeTaxWithheld", c.Formatint(fLargaco[i]));
                    }
                    i++;
                    // The separate length check lets fLargaco2 be shorter than fLargaco. Its
                    // missing entries are skipped rather than read past the end.
                    if (fLargaco2.Length > i)
                    {
                        if (fLargaco2[i] != "")
                        {
                            x.WriteElementString("WagesCommAllowTips", c.Formatint(fLargaco2[i]));
                        }
                    }
                    // Caps the list at four pairs whatever the record length.
                    if (i >= 4)
                    {

                        break;
                    }


                }

                // Closing here, after the loop, keeps the withholding and wage pairs as children
                // of WagesCommAllowTips rather than of Part2.
                x.WriteEndElement();


                // Each income line is one amount through c.Formatint. The indexes mostly run from
                // 26 to 42, with 48 after 31 and 53 after 41, placed by element order rather than
                // index order.
                x.WriteStartElement("OtherIncomeOrLosses");
                x.WriteElementString("InterestIncome", c.Formatint(fLarga[26]));
                x.WriteElementString("DistributableSharePartnershipProfits", c.Formatint(fLarga[27]));
                x.WriteElementString("DistributableSharePartnershipLosses", c.Formatint(fLarga[28]));
                x.WriteElementString("DividentsSubjectWithholding", c.Formatint(fLarga[29]));
                x.WriteElementString("DividentsNotSubjectWithholding", c.Formatint(fLarga[30]));
                x.WriteElementString("DistributableShareProfit", c.Formatint(fLarga[31]));
                x.WriteElementString("DistributionsFromGovermentalPlans", c.Formatint(fLarga[48]));
                x.WriteElementString("MiscelaneousIncome", c.Formatint(fLarga[32]));
                x.WriteElementString("DistributionsIndividualRetirementAccounts", c.Formatint(fLarga[33]));
                x.WriteElementString("DividentsCapitalInvestment", c.Formatint(fLarga[34]));
                x.WriteElementString("IncomeAnnutiesAndPensions", c.Formatint(fLarga[35]));
                x.WriteElementString("AlimonyReceived", c.Formatint(fLarga[36]));
                // The payer SSN from fLarga[47] only loses its dashes. It does not go through
                // c.Formatint.
                x.WriteElementString("PayersSocialSecurityNo", fLarga[47].Replace("-", ""));
                x.WriteElementString("GainLossIndustryBusiness", c.Formatint(fLarga[37]));
                x.WriteElementString("GainLossFarming", c.Formatint(fLarga[38]));
                x.WriteElementString("GainLossProfessionsCommissions", c.Formatint(fLarga[39]));
                x.WriteElementString("GainLossRentalBusiness", c.Formatint(fLarga[40]));
                x.WriteElementString("GainLossSaleExchangeCapitalAssets", c.Formatint(fLarga[41]));
                x.WriteElementString("QualifiedPlansAnContractAnnuities", c.Formatint(fLarga[53]));
                x.WriteElementString("NetLongTermCapitalGainInvestmentFunds", c.Formatint(fLarga[42]));
                x.WriteEndElement();
                // After OtherIncomeOrLosses closes, the total, alimony and adjusted lines are
                // direct children of Part2.
                x.WriteElementString("TotalGrossIncome", c.Formatint(fLarga[43]));
                x.WriteElementString("AlimonyPaid", c.Formatint(fLarga[44]));
                // RecipientSocialSecurityNo and JudgmentNo are text from fLarga[46] and
                // fLarga[50]. The judgment number is written as stored.
                x.WriteElementString("RecipientSocialSecurityNo", fLarga[46].Replace("-", ""));
                x.WriteElementString("JudgmentNo", fLarga[50]);
                // fLarga[45] is written here and again as the first element of Part3.
                x.WriteElementString("AdjustedGrossIncome", c.Formatint(fLarga[45]));




                x.WriteEndElement();
                x.WriteStartElement("Part3");
                x.WriteElementString("AdjustedGrossIncome", c.Formatint(fLarga[45]));
                // Part3 reads fLarga2 fields 2 to 16 in order, each through c.Formatint except the
                // nonuniversity dependent count.
                x.WriteElementString("StandardDeduction", c.Formatint(fLarga2[2]));

                x.WriteElementString("TotalItemizedDeductions", c.Formatint(fLarga2[3]));
                x.WriteElementString("StandarditemizedDeductions", c.Formatint(fLarga2[4]));

                x.WriteElementString("TotalAdditionalDeductions", c.Formatint(fLarga2[5]));
                x.WriteElementString("TelephoneServicePayment", c.Formatint(fLarga2[6]));
                x.WriteElementString("PersonalExemption", c.Formatint(fLarga2[7]));

                // Three dependent groups, each a count and an amount: nonuniversity at fLarga2[8]
                // and [10], university at [9] and [11], disabled at [12] and [13].
                x.WriteStartElement("ExemptionDependents");
                x.WriteStartElement("NonUniversity");
                // This count is written as stored. The university and disabled counts go through
                // c.Formatint.
                x.WriteElementString("AmountDependent", fLarga2[8]);
                x.WriteElementString("Amount", c.Formatint(fLarga2[10]));
                x.WriteEndElement();
                x.WriteStartElement("University");
                x.WriteElementString("AmountDependent", c.Formatint(fLarga2[9]));
                x.WriteElementString("Amount", c.Formatint(fLarga2[11]));
                x.WriteEndElement();
                x.WriteStartElement("Disabled");
                x.WriteElementString("AmountDependent", c.Formatint(fLarga2[12]));
                x.WriteElementString("Amount", c.Formatint(fLarga2[13]));
                x.WriteEndElement();
                // The exemption total from fLarga2[14] sits inside ExemptionDependents, after the
                // three groups.
                x.WriteElementString("TotalExeptions", c.Formatint(fLarga2[14]));
                x.WriteEndElement();

                x.WriteElementString("TotalDeductionsExeptions", c.Formatint(fLarga2[15]));
                x.WriteElementString("NetTaxableIncome", c.Formatint(fLarga2[16]));
                x.WriteEndElement();
                x.WriteStartElement("Part4");
                // The tax method follows the last set flag among fLarga[81], [82] and [83]. For
                // example, [81] and [83] both "1" give "NonResidentAlien", and none set writes an
                // empty Choice.
                x.WriteStartElement("TaxAsPer");
                valor = "";
                if (fLarga[81] == "1")
                {
                    valor = "TaxTable";
                }
                if (fLarga[82] == "1")
                {
                    valor = "SpecialTaxCapitalGains";
                }
                if (fLarga[83] == "1")
                {
                    valor = "NonResidentAlien";
                }
                x.WriteElementString("Choice", valor);
                // The tax amount fLarga2[17] goes inside TaxAsPer, next to the choice.
                x.WriteElementString("Amount", c.Formatint(fLarga2[17]));
                x.WriteEndElement();
                // The tax lines read fLarga2[18] to fLarga2[31] in order, with
                // IncomeTaxMajorLeague taken from fLarga2[52] between [26] and [27].
                x.WriteElementString("GradualAdjustmentAmount", c.Formatint(fLarga2[18]));
                x.WriteElementString("ExcessAlternateBasicTax", c.Formatint(fLarga2[19]));
                x.WriteElementString("TaxOnInterest", c.Formatint(fLarga2[20]));
                x.WriteElementString("SpecialTaxOnCorporate", c.Formatint(fLarga2[21]));
                x.WriteElementString("TaxOnDividentsFromCapital", c.Formatint(fLarga2[22]));
                x.WriteElementString("TaxIRAEducationalDistribution", c.Formatint(fLarga2[23]));
                x.WriteElementString("TaxIRADistributionsGovernment", c.Formatint(fLarga2[24]));
                x.WriteElementString("TaxDistributionsAndTransferGovernmentalPlans", c.Formatint(fLarga2[25]));
                x.WriteElementString("SpecialTaxNetIncome", c.Formatint(fLarga2[26]));
                x.WriteElementString("IncomeTaxMajorLeague", c.Formatint(fLarga2[52]));
                x.WriteElementString("TotalTaxDetermined", c.Formatint(fLarga2[27]));
                x.WriteElementString("RecaptureCreditClaimedExcess", c.Formatint(fLarga2[28]));
                x.WriteElementString("CreditSalariedTaxpayers", c.Formatint(fLarga2[29]));
                x.WriteElementString("TaxCredits", c.Formatint(fLarga2[30]));
                x.WriteElementString("TaxLiability", c.Formatint(fLarga2[31]));

                // The withholdings use fLarga2[33] to [35], then the credits at [58] and [55],
                // then the total at [36].
                x.WriteStartElement("TaxWithheldOrPaid");
                x.WriteElementString("TaxWithheldOnWages", c.Formatint(fLarga2[33]));
                x.WriteElementString("TaxWithheldOnAnnuitiesAndPensions", c.Formatint(fLarga2[34]));
                x.WriteElementString("OtherPaymentsWithholdings", c.Formatint(fLarga2[35]));
                x.WriteElementString("CreditPensionLowIncome", c.Formatint(fLarga2[58]));
                x.WriteElementString("CreditForWork", c.Formatint(fLarga2[55]));
                x.WriteElementString("TotalTaxWithheldOrPaid", c.Formatint(fLarga2[36]));
                x.WriteEndElement();
                // The balance lines read fLarga2[37], [38] and [39], then [32] for the
                // estimated-tax addition, placed by element order.
                x.WriteElementString("AmountTaxDue", c.Formatint(fLarga2[37]));
                x.WriteElementString("LessAmountPaidAutomaticExtension", c.Formatint(fLarga2[38]));
                x.WriteElementString("BalanceTaxDueLine34", c.Formatint(fLarga2[39]));
                x.WriteElementString("AdditionTaxForFailurePayEstimatedTax", c.Formatint(fLarga2[32]));
                // AdditionalTax is the literal "0" passed through c.Formatint, not a stored field.
                x.WriteElementString("AdditionalTax", c.Formatint("0"));
                x.WriteElementString("LessExcessTaxWithheldOrPaid", c.Formatint(fLarga2[51]));


                // LessAmountPaid groups the amount paid with the return, the other electronic
                // transfer, the interest and the surcharge group. The amount fLarga2[40] and the
                // transaction number fLarga2[42] are written as stored.
                x.WriteStartElement("LessAmountPaid");
                x.WriteElementString("WithReturnOrElectronicTransfer", fLarga2[40]);

                x.WriteStartElement("OtherElectronicTransfer");
                x.WriteElementString("TransactionNo", fLarga2[42]);
                x.WriteElementString("Amount", c.Formatint(fLarga2[41]));
                x.WriteEndElement();
                // The interest from fLarga2[43] is a child of LessAmountPaid.
                x.WriteElementString("Interest", c.Formatint(fLarga2[43]));


                // The surcharges, penalties and their total come from fLarga2[44] to [46], and
                // stay inside LessAmountPaid until it closes below.
                x.WriteStartElement("SurchargeAndPenalties");
                x.WriteElementString("Surcharges", c.Formatint(fLarga2[44]));
                x.WriteElementString("Penalties", c.Formatint(fLarga2[45]));
                x.WriteElementString("Amount", c.Formatint(fLarga2[46]));
                x.WriteEndElement();

                // Closes LessAmountPaid. The balance, overpayment and refund lines follow directly
                // in Part4.
                x.WriteEndElement();

                // fLarga2[47] is the balance due. The same raw text is kept in BalancependdePago
                // on the next step.
                x.WriteElementString("BalanceTaxDueLine38", c.Formatint(fLarga2[47]));
                // Exposes the balance due as stored text for the caller after saving. It is not
                // passed through Formatint.
                BalancependdePago = fLarga2[47];

                x.WriteElementString("AmountOverPaid", c.Formatint(fLarga2[48]));
                x.WriteElementString("ToBeCredited", c.Formatint(fLarga2[49]));
                // SpecialContribution is the literal "0" passed through c.Formatint.
                x.WriteElementString("SpecialContribution", c.Formatint("0"));
                x.WriteElementString("ToBeRefunded", c.Formatint(fLarga2[50]));

                // Exposes the refund amount to the caller in the same way.
                CantidadaReint = fLarga2[50];


                // Ends Part4. Part5 holds the bank account and the preparer block.
                x.WriteEndElement();

                // Savings is the default account type when neither fLarga2[85] nor fLarga2[86] is "1". When
                // both are set, Savings wins because it is checked last.
                valor = "Checks";
                valor = "Savings";
                x.WriteStartElement("Part5");
                if (fLarga2[85] == "1")
                {
                    valor = "Checks";
                }
                if (fLarga2[86] == "1")
                {
                    valor = "Savings";
                }
                x.WriteElementString("TypeOfAccount", valor);
                // The routing and account numbers are written as stored from fLarga2[53] and [54].
                // The account holders come from [56] and [57].
                x.WriteElementString("RouteTransitNo", fLarga2[53]);
                x.WriteElementString("AccountNo", fLarga2[54]);
                x.WriteElementString("AccountInTheNameOf", fLarga2[56]);
                x.WriteElementString("And", fLarga2[57]);
                // Preparer fields come from the setup record configuracion, not from the client records.
                x.WriteElementString("SpecializedName", configuracion[1] + " " + configuracion[2] + " " + configuracion[6]);
                // The firm name is configuracion[3]. The street line joins [4] and [10] with a
                // space, so two empty fields give a single space.
                x.WriteElementString("NameFirmOrBusiness", configuracion[3]);
                x.WriteElementString("Address", configuracion[4] + " " + configuracion[10]);
                // Address2 takes configuracion[0], the city [11] and the state [13].
                x.WriteElementString("Address2", configuracion[0]);
                x.WriteElementString("City", configuracion[11]);
                x.WriteElementString("State", configuracion[13]);
                // The preparer zip joins configuracion[14] and [21] with a dash before c.FormatZZ,
                // the same way as the client zips.
                x.WriteElementString("ZipCode", c.FormatZZ(configuracion[14] + "-" + configuracion[21]));
                x.WriteElementString("RegistrationNo", configuracion[12]);
                x.WriteElementString("EmployersIndentificationNo", configuracion[8]);
                // The one flag configuracion[16] fills both SelfEmployed and TaxReturnPrepPayment.
                if (configuracion[16] == "1")
                {
                    valor = "Y";
                }
                else
                {
                    valor = "N";
                }
                x.WriteElementString("SelfEmployed", valor);
                x.WriteElementString("TaxReturnPrepPayment", valor);
                x.WriteEndElement();
                // Each schedule is written only when its Tipo flag is set by the caller. The
                // schedules are written in the order of these blocks.
                if (TipoAnejA)
                {
                    // Read only when the flag is set, so a client without Schedule A never touches
                    // this record.
                    string[] anejA = c.BinRecordLectorI(clienteid + AnejA, Servidor);

                    if (anejA == null) { anejA = vacio; }
                    // Schedule A has two parts: Part1 holds the itemized deductions and Part2 the
                    // additional deductions.
                    x.WriteStartElement("ScheduleA");
                    x.WriteStartElement("Part1");
                    x.WriteStartElement("HomeMortgageInterest");
                    x.WriteStartElement("PrincipalResidence");
                    // The trimmed value is stored back into the array before the test. For a
                    // missing record, this array is the shared fallback.
                    anejA[0] = anejA[0].Trim();
                    // Each mortgage line is written only when its key field is non-empty. Fields
                    // for line n sit at offsets n+1, n+5, n+9 and n+13.
                    if (anejA[0] != "")
                    {
                        // Worked case for n = 0: the key is anejA[0], the name anejA[1], the loan
                        // anejA[5], the employer id anejA[9] and the amount anejA[13].
                        x.WriteElementString("NameOfEntity", anejA[1]);
                        // The mortgage rank is a literal chosen by the block's position: First
                        // here and Second in the next block.
                        x.WriteElementString("Mortage", "First");
                        x.WriteElementString("LoanNumber", anejA[5]);
                        x.WriteElementString("EmpoyersIdentificationNo", anejA[9]);
                        x.WriteElementString("Amount", c.Formatint(anejA[13]));
                    }
                    anejA[1] = anejA[1].Trim();
                    if (anejA[1] != "")
                    {
                        x.WriteElementString("NameOfEntity", anejA[2]);
                        x.WriteElementString("Mortage", "Second");
                        x.WriteElementString("LoanNumber", anejA[6]);
                        x.WriteElementString("EmpoyersIdentificationNo", anejA[10]);
                        x.WriteElementString("Amount", c.Formatint(anejA[14]));
                    }
                    x.WriteEndElement();
                    // SecondResidence uses n = 2 and n = 3. For n = 2, the key is anejA[2] and the
                    // fields come from anejA[3], [7], [11] and [15].
                    x.WriteStartElement("SecondResidence");
                    anejA[2] = anejA[2].Trim();
                    if (anejA[2] != "")
                    {
                        x.WriteElementString("NameOfEntity", anejA[3]);
                        x.WriteElementString("Mortage", "First");
                        x.WriteElementString("LoanNumber", anejA[7]);
                        x.WriteElementString("EmpoyersIdentificationNo", anejA[11]);
                        x.WriteElementString("Amount", c.Formatint(anejA[15]));
                    }
                    anejA[3] = anejA[3].Trim();
                    if (anejA[3] != "")
                    {
                        x.WriteElementString("NameOfEntity", anejA[4]);
                        x.WriteElementString("Mortage", "Second");
                        x.WriteElementString("LoanNumber", anejA[8]);
                        x.WriteElementString("EmpoyersIdentificationNo", anejA[12]);
                        x.WriteElementString("Amount", c.Formatint(anejA[16]));
                    }
                    x.WriteEndElement();
                    // The fee, discount and total interest lines, anejA[17] to [19], complete
                    // HomeMortgageInterest.
                    x.WriteElementString("LoanOriginationFees", c.Formatint(anejA[17]));
                    x.WriteElementString("LoanDiscount", c.Formatint(anejA[18]));
                    x.WriteElementString("TotalHomeMortgageInterestPaid", c.Formatint(anejA[19]));
                    x.WriteEndElement();
                    x.WriteElementString("LicencePlatesPaid", c.Formatint(anejA[20]));
                    x.WriteElementString("ChildCareExpenses", c.Formatint(anejA[21]));
                    // This line reads anejA[68], out of sequence with its neighbours [20] and
                    // [21].
                    x.WriteElementString("ExpensesInCareElderlyPersons", c.Formatint(anejA[68]));
                    // Rent paid pairs the landlord SSN, anejA[22] with its dashes removed, with
                    // the amount anejA[23].
                    x.WriteStartElement("RentPaid");
                    x.WriteElementString("LandLordSocialSecurityNo", anejA[22].Replace("-", ""));
                    x.WriteElementString("Amount", c.Formatint(anejA[23]));
                    x.WriteEndElement();
                    x.WriteElementString("PropertyTaxPrincipalResidence", c.Formatint(anejA[24]));
                    x.WriteElementString("CasualtyLossPrincipalResidence", c.Formatint(anejA[25]));
                    x.WriteElementString("MedicalExpenses", c.Formatint(anejA[26]));
                    x.WriteElementString("CharitableContributions", c.Formatint(anejA[27]));

                    x.WriteElementString("LossOfPersonalPoperty", c.Formatint(anejA[28]));
                    x.WriteElementString("WindmillsExpenses", c.Formatint(anejA[29]));
                    // The technological-assistance line holds a FillIn choice and the amount from
                    // anejA[30].
                    x.WriteStartElement("ExpensesTechnologicalAssistantHandicapedPersons");

                    // Defaults to TaxPayer. When several flags are set, the last one wins: Other
                    // over Wife over TaxPayer.
                    valor = "TaxPayer";
                    if (anejA[81] == "1")
                    {
                        valor = "TaxPayer";
                    }
                    if (anejA[82] == "1")
                    {
                        valor = "Wife";
                    }
                    if (anejA[83] == "1")
                    {
                        valor = "Other";
                    }
                    x.WriteElementString("FillIn", valor);
                    // Cleared so that the flag value does not carry into later elements.
                    valor = "";
                    x.WriteElementString("Amount", c.Formatint(anejA[30]));
                    x.WriteEndElement();
                    x.WriteElementString("DependentsEducationExpenses", c.Formatint(anejA[31]));
                    x.WriteElementString("SolarEquipmentExpenses", c.Formatint(anejA[32]));
                    // Two student loans in 4-field blocks, anejA[33] to [36] and anejA[37] to
                    // [40].
                    x.WriteStartElement("InterestPaidOnStudentsLoans");
                    x.WriteStartElement("Loans");
                    anejA[33] = anejA[33].Trim();
                    if (anejA[33] != "")
                    {
                        x.WriteElementString("FinancialInst", anejA[33]);
                        x.WriteElementString("LoanNo", anejA[34]);
                        x.WriteElementString("EmployersIdentNo", anejA[35]);
                        x.WriteElementString("Amount", c.Formatint(anejA[36]));
                    }
                    // This test trims only for the comparison. The name written keeps any
                    // surrounding spaces, unlike the first loan, whose trimmed value was stored
                    // back.
                    if (anejA[37].Trim() != "")
                    {
                        x.WriteElementString("FinancialInst", anejA[37]);
                        x.WriteElementString("LoanNo", anejA[38]);
                        x.WriteElementString("EmployersIdentNo", anejA[39]);
                        x.WriteElementString("Amount", c.Formatint(anejA[40]));
                    }
                    x.WriteEndElement();
                    // TotalInterestPaidLoans sits inside InterestPaidOnStudentsLoans, after Loans
                    // closes.
                    x.WriteElementString("TotalInterestPaidLoans", c.Formatint(anejA[41]));



                    x.WriteEndElement();
                    // The catastrophic-diseases contribution anejA[42] and total itemized
                    // deductions anejA[43] end Part1.
                    x.WriteElementString("ContributionFundCatastrophicDiseases", c.Formatint(anejA[42]));
                    x.WriteElementString("TotalItemizedDeductions", c.Formatint(anejA[43]));
                    x.WriteEndElement();
                    // Part2 opens with up to three retirement accounts in 4-field blocks starting
                    // at anejA[45], [49] and [53].
                    x.WriteStartElement("Part2");
                    x.WriteStartElement("ContributionIndividualRetirementAccount");
                    x.WriteStartElement("RetirementAccounts");
                    anejA[45] = anejA[45].Trim();
                    if (anejA[45] != "")
                    {
                        x.WriteElementString("FinancialInst", anejA[45]);
                        x.WriteElementString("AccountNo", anejA[46]);
                        x.WriteElementString("EmployersIdentNo", anejA[47]);
                        x.WriteElementString("Amount", c.Formatint(anejA[48]));
                    }
                    // The second and third accounts are tested without trimming, so a name made
                    // only of spaces counts as present and writes the block.
                    if (anejA[49] != "")
                    {
                        x.WriteElementString("FinancialInst", anejA[49]);
                        x.WriteElementString("AccountNo", anejA[50]);
                        x.WriteElementString("EmployersIdentNo", anejA[51]);
                        x.WriteElementString("Amount", c.Formatint(anejA[52]));
                    }

                    if (anejA[53] != "")
                    {
                        x.WriteElementString("FinancialInst", anejA[53]);
                        x.WriteElementString("AccountNo", anejA[54]);
                        x.WriteElementString("EmployersIdentNo", anejA[55]);
                        x.WriteElementString("Amount", c.Formatint(anejA[56]));
                    }
                    x.WriteEndElement();

                    // The retirement total anejA[57] comes after RetirementAccounts closes, inside
                    // ContributionIndividualRetirementAccount.
                    x.WriteElementString("TotalContributionspaidIndRetirement", c.Formatint(anejA[57]));
                    x.WriteEndElement();

                    // Up to two health plan details: fields 71 to 75 with type 93, and fields 76
                    // to 80 with type 94.
                    x.WriteStartElement("HealthPlanContributions");
                    x.WriteStartElement("Detail");
                    // A health plan detail is written only when its employer id is present.
                    if ("" != anejA[71])
                    {

                        x.WriteElementString("EmployersIdNo", anejA[71].Replace("-", ""));
                        x.WriteElementString("Amount", c.Formatint(anejA[72]));
                        x.WriteElementString("Institution", anejA[73]);
                        // In this first detail, Account goes through c.Formatint. In the second
                        // detail it is written as stored.
                        x.WriteElementString("Account", c.Formatint(anejA[74]));

                        x.WriteElementString("Deductible", c.Formatint(anejA[75]));
                        x.WriteElementString("Type", anejA[93]);
                    }
                    if ("" != anejA[76])
                    {

                        x.WriteElementString("EmployersIdNo", anejA[76].Replace("-", ""));
                        x.WriteElementString("Amount", c.Formatint(anejA[77]));
                        x.WriteElementString("Institution", anejA[78]);
                        x.WriteElementString("Account", anejA[79]);

                        x.WriteElementString("Deductible", c.Formatint(anejA[80]));
                        x.WriteElementString("Type", anejA[94]);
                    }
                    x.WriteEndElement();
                    // TotalContribution from anejA[91] follows the details, inside
                    // HealthPlanContributions.
                    x.WriteElementString("TotalContribution", c.Formatint(anejA[91]));
                    x.WriteEndElement();
                    // The remaining additional deductions mix indexes: 69, 59 and 60, the auto
                    // loan from 61 to 64, then 70, 65, 66, 44 and 58, with the total at 67.
                    x.WriteElementString("ContGovernmentalPensionRetirementSystems", c.Formatint(anejA[69]));
                    x.WriteElementString("DeductionVeterans", c.Formatint(anejA[59]));
                    x.WriteElementString("OrdinaryNecessaryExpenses", c.Formatint(anejA[60]));
                    // The loan number comes from anejA[63] and the employer id from anejA[62], the
                    // reverse of their index order.
                    x.WriteStartElement("AutomobileLoan");
                    x.WriteElementString("Bank", anejA[61]);
                    x.WriteElementString("LoanNo", anejA[63]);
                    x.WriteElementString("EmployersIdentificationNo", anejA[62]);
                    x.WriteElementString("Amount", c.Formatint(anejA[64]));
                    x.WriteEndElement();
                    x.WriteElementString("YoungPeopleWork", c.Formatint(anejA[70]));
                    x.WriteElementString("EducationalContributionAccount", c.Formatint(anejA[65]));
                    x.WriteElementString("AcquisitionInstallationPersonalComputer", c.Formatint(anejA[66]));
                    x.WriteElementString("UniversityOfPuertoRicoFund", c.Formatint(anejA[44]));
                    x.WriteElementString("DeductionBothSpousesWork", c.Formatint(anejA[58]));

                    x.WriteElementString("TotalAdditionalDeductions", c.Formatint(anejA[67]));

                    // These two calls close Part2 and then ScheduleA.
                    x.WriteEndElement();
                    x.WriteEndElement();
                }


                if (TipoAnejA1)
                {
                    string[] A1 = c.BinRecordLectorI(clienteid + AnejA1, Servidor);

                    // A missing A1 record writes no ScheduleA1 at all, unlike the schedules that
                    // fall back to empty values.
                    if (A1 != null)
                    {
                        // Every position holding the DSP marker starts one ScheduleA1, and all
                        // following fields are read relative to that position. A marker must be
                        // followed by at least 113 fields, or the read throws.
                        for (int xx = 0; xx < A1.Length; xx++)
                        {
                            // Worked case with a marker at A1[0]: the head of household uses
                            // fields 1 to 7, the dependents 8 to 79, the beneficiaries 80 to 112
                            // and the total 113. A second marker at A1[120] shifts all of these by
                            // 120.
                            if (DSP == A1[xx])
                            {
                                // Each marker writes a complete ScheduleA1 with both parts, so two
                                // markers give two sibling ScheduleA1 elements.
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
                                    // For the head of household, Relationship and Category are the
                                    // fixed literals "R" and "J". Only the description comes from
                                    // the record.
                                    x.WriteElementString("Relationship", "R");
                                    x.WriteElementString("RelationshipDescription", A1[6 + xx]);
                                    x.WriteElementString("Category", "J");
                                    // The date of birth is one field passed to
                                    // fc.formatofechaCCYY_MM_DDEfile, not three joined fields as
                                    // in the header.
                                    x.WriteElementString("DateOfBirth", fc.formatofechaCCYY_MM_DDEfile(A1[5 + xx]));
                                    x.WriteElementString("SocialSecurityNo", A1[7 + xx].Replace("-", ""));
                                }
                                x.WriteEndElement();
                                x.WriteStartElement("Dependents");
                                // Dependent k, for k from 0 to 8, starts at marker + 8 + 8k: name
                                // parts at +0 to +3, date at +4, description at +5, category at +6
                                // and SSN at +7. For k = 1 that is A1[16] to A1[23].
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
                                // Part2 lists the educational-contribution beneficiaries, then
                                // their total.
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
                                    // Here Relationship comes from the record and
                                    // RelationshipDescription is always empty, the reverse of
                                    // Part1.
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
                                // The total at marker+113 is the furthest field read, which is
                                // what sets the 113-field requirement.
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
                    // b holds the names, ids and amounts. b2, read next from AnejoBcb, holds the
                    // checkbox flags for the three columns and the Part2 choices.
                    b = c.BinRecordLectorI(clienteid + AnejoB, Servidor);
                    // A missing B record falls back to empty values, so Schedule B is still
                    // written with blank fields.
                    if (b == null) { b = vacio; }
                    b2 = c.BinRecordLectorI(clienteid + AnejoBcb, Servidor);

                    if (b2 == null) { b2 = vacio; }
                    // Part1 covers the recapture of investment credits in three columns, one per
                    // entity.
                    x.WriteStartElement("ScheduleB");
                    x.WriteStartElement("Part1");
                    x.WriteStartElement("RecaptureInvestmentCredits");
                    x.WriteStartElement("ColumnA");
                    valor = "";
                    // Column A writes the employer id b[4] as stored. Columns B and C pass theirs
                    // through c.formatear_seguro_sexsualPatron.
                    x.WriteElementString("NameOfEntity", b[1]);
                    x.WriteElementString("EmployersIDNo", b[4]);
                    // Columns A, B and C read checkbox flags in steps of three. Column A uses
                    // b2[1], b2[4] and so on, column B uses b2[2], b2[5], and column C uses b2[3],
                    // b2[6].
                    if (b2[1] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("TourismDevelopment", valor);
                    if (b2[4] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("SolidWasteDisposal", valor);
                    if (b2[7] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("AgriculturalIncentives", valor);
                    if (b2[10] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("CapitalInvestmentFunds", valor);
                    if (b2[13] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("TheatricalDistrictOfSanturce", valor);
                    if (b2[16] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("FilmIndustryDevelopment", valor);
                    if (b2[19] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("HousingInfraestructure", valor);
                    if (b2[22] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("ConstructionReabilitationRental", valor);
                    // After b2[22] the step changes. AcquisitionExemptBusinessClosingOperPR reads
                    // b2[28], [29] and [30] for columns A, B and C, and ConservationEasement reads
                    // b2[35], [36] and [37].
                    if (b2[28] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("AcquisitionExemptBusinessClosingOperPR", valor);
                    if (b2[35] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("ConservationEasement", valor);
                    // Other takes b[7] in all three columns.
                    x.WriteElementString("Other", b[7]);
                    x.WriteEndElement();
                    x.WriteStartElement("ColumnB");
                    valor = "";
                    x.WriteElementString("NameOfEntity", b[2]);
                    x.WriteElementString("EmployersIDNo", c.formatear_seguro_sexsualPatron(b[5]));
                    if (b2[2] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("TourismDevelopment", valor);
                    if (b2[5] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("SolidWasteDisposal", valor);
                    if (b2[8] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("AgriculturalIncentives", valor);
                    if (b2[11] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("CapitalInvestmentFunds", valor);
                    if (b2[14] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("TheatricalDistrictOfSanturce", valor);
                    if (b2[17] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("FilmIndustryDevelopment", valor);
                    if (b2[20] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("HousingInfraestructure", valor);
                    if (b2[23] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("ConstructionReabilitationRental", valor);
                    if (b2[29] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("AcquisitionExemptBusinessClosingOperPR", valor);
                    if (b2[36] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("ConservationEasement", valor);
                    x.WriteElementString("Other", b[7]);
                    x.WriteEndElement();
                    x.WriteStartElement("ColumnC");
                    valor = "";
                    x.WriteElementString("NameOfEntity", b[3]);
                    x.WriteElementString("EmployersIDNo", c.formatear_seguro_sexsualPatron(b[6]));
                    if (b2[3] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("TourismDevelopment", valor);
                    if (b2[6] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("SolidWasteDisposal", valor);
                    if (b2[9] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("AgriculturalIncentives", valor);
                    if (b2[12] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("CapitalInvestmentFunds", valor);
                    if (b2[15] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("TheatricalDistrictOfSanturce", valor);
                    if (b2[18] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("FilmIndustryDevelopment", valor);
                    if (b2[21] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("HousingInfraestructure", valor);
                    if (b2[24] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("ConstructionReabilitationRental", valor);
                    if (b2[30] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("AcquisitionExemptBusinessClosingOperPR", valor);
                    if (b2[37] == "1")
                    {
                        valor = "Y";
                    }
                    else
                    {
                        valor = "N";
                    }
                    x.WriteElementString("ConservationEasement", valor);
                    x.WriteElementString("Other", b[7]);
                    x.WriteEndElement();
                    // These four totals, b[8] to b[11], close RecaptureInvestmentCredits and then
                    // Part1.
                    x.WriteElementString("TotalCreditClaimedExcess", c.Formatint(b[8]));
                    x.WriteElementString("RecaptureCreditClaimedinExcessPaidPrevYr", c.Formatint(b[9]));
                    x.WriteElementString("RecaptureCreditClaimedinExcessPaidThisYear", c.Formatint(b[10]));
                    x.WriteElementString("ExcessCreditDueNextYear", c.Formatint(b[11]));


                    x.WriteEndElement();
                    x.WriteEndElement();

                    x.WriteStartElement("Part2");
                    valor = "";
                    // Part2 starts with the credit for tax paid to the US, from b[12].
                    x.WriteElementString("CreditForTaxPaidUS", c.Formatint(b[12]));
                    x.WriteStartElement("CreditFor");
                    // When both section flags are set, Section3B wins because it is checked last.
                    if (b2[31] == "1") { valor = "Section4A"; }
                    if (b2[32] == "1") { valor = "Section3B"; }
                    x.WriteElementString("Section", valor);
                    // The amount b[13] belongs with the section choice above, inside CreditFor.
                    x.WriteElementString("Amount", c.Formatint(b[13]));
                    x.WriteEndElement();
                    // This element is empty if neither b2[33] nor b2[34] is "1".
                    valor = "";
                    if (b2[33] == "1") { valor = "1"; }
                    if (b2[34] == "1") { valor = "2"; }
                    x.WriteElementString("CreditForInvestmentActNo362Choice", valor);
                    // The credit lines run from b[14] to b[27], then b[29], b[36], b[37], b[30]
                    // and b[31], in element order.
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

                    // Part2 ends with the four totals b[32] to b[35].
                    x.WriteElementString("TotalTaxCredits", c.Formatint(b[32]));
                    x.WriteElementString("TotalTaxDetermined", c.Formatint(b[33]));
                    x.WriteElementString("CreditTobeClaimed", c.Formatint(b[34]));
                    x.WriteElementString("CarryfowardCredits", c.Formatint(b[35]));

                    x.WriteEndElement();
                    string[] B2, B2c;
                    // The B2 records are read only inside Schedule B, and they feed Parts 3 and 4.
                    B2 = c.BinRecordLectorI(clienteid + AnejoB2, Servidor);
                    if (B2 == null) { B2 = vacio; }
                    B2c = c.BinRecordLectorI(clienteid + AnejoB2cb, Servidor);

                    if (B2c == null) { B2c = vacio; }
                    x.WriteStartElement("Part3");

                    // The Part3 amounts are B2[1] to B2[5], then the percent group, then B2[7] to
                    // B2[17].
                    x.WriteElementString("EstimatedTaxPayment", c.Formatint(B2[1]));
                    x.WriteElementString("TaxPaidInExcess", c.Formatint(B2[2]));
                    x.WriteElementString("TaxWithheldNonResidents", c.Formatint(B2[3]));
                    x.WriteElementString("TaxWithheldOnInterest", c.Formatint(B2[4]));
                    x.WriteElementString("DividentsFromCorporationsOrDistPartnShedF", c.Formatint(B2[5]));
                    valor = "";
                    x.WriteStartElement("DividentsCorpDistriFromPartnActNo8");
                    // Maps the three checkboxes to a percent. When several are set, the last one
                    // wins, so "2" overrides "5" and "10".
                    if (B2c[1] == "1") { valor = "10"; }
                    if (B2c[2] == "1") { valor = "5"; }
                    if (B2c[3] == "1") { valor = "2"; }
                    x.WriteElementString("Percent", valor);
                    // The amount B2[6] sits with the percent inside
                    // DividentsCorpDistriFromPartnActNo8.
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
                    // Part4 reads B2[20] to B2[30], then B2[34] to B2[36], then the named other
                    // credit at B2[32] and B2[33], and last the total B2[31].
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
                    // The name of the other credit, B2[32], is plain text. Its amount, B2[33],
                    // goes through c.Formatint.
                    x.WriteStartElement("Other");
                    x.WriteElementString("OtherName", B2[32]);
                    x.WriteElementString("Amount", c.Formatint(B2[33]));
                    x.WriteEndElement();
                    // The total B2[31] is written last, even though its index comes before the
                    // other credits.
                    x.WriteElementString("TotalCreditForPurchaseOfTaxCredits", c.Formatint(B2[31]));

                    x.WriteEndElement();
                    x.WriteEndElement();

                }

                if (TipoAnejC)
                {
                    // Schedule C is read from one record at fixed positions and written once.
                    string[] anejoC = c.BinRecordLectorI(clienteid + AnejoC, Servidor);

                    if (anejoC == null) { anejoC = vacio; }
                    x.WriteStartElement("ScheduleC");
                    x.WriteStartElement("Part1");
                    // Part1 is anejoC[1] to [7] and Part2 is anejoC[8] to [10], each through
                    // c.Formatint.
                    x.WriteElementString("AdjustedGrossIncomeFromSourcesOutsidePR", c.Formatint(anejoC[1]));
                    x.WriteElementString("OptionalStandardItemizedDeductions", c.Formatint(anejoC[2]));
                    x.WriteElementString("AdjustedGrossIncomeOutsidePR", c.Formatint(anejoC[3]));
                    x.WriteElementString("AdjustedGrossIncomefromAllSources", c.Formatint(anejoC[4]));
                    x.WriteElementString("DivideLine3by4", c.Formatint(anejoC[5]));
                    x.WriteElementString("MultiplyLine2by5", c.Formatint(anejoC[6]));
                    x.WriteElementString("NetIncomeFromSources", c.Formatint(anejoC[7]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part2");
                    x.WriteElementString("AdjustedGrossIncomeFromSources", c.Formatint(anejoC[8]));
                    x.WriteElementString("OptionalStandardItemized", c.Formatint(anejoC[9]));
                    x.WriteElementString("NetIncomeFromAllSources", c.Formatint(anejoC[10]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part3");
                    // If neither flag is set, the element is empty.
                    valor = "";
                    // When both flags are set, Accrued wins because it is checked last.
                    if (anejoC[21] == "1") { valor = "Paid"; }
                    if (anejoC[22] == "1") { valor = "Accrued"; }
                    x.WriteElementString("CreditClaimedForTaxes", valor);
                    // The payment date anejoC[11] passes through fc.formatofechaCCYY_MM_DDEfile
                    // and then through fc.FormatDat.
                    x.WriteElementString("DatepaidAccrued", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(anejoC[11])));

                    x.WriteElementString("TaxesPaidAccrued", c.Formatint(anejoC[12]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part4");
                    // Part4 reads anejoC[13] to [19] in order.
                    x.WriteElementString("NetIncomeFromSourcesOutPR", c.Formatint(anejoC[13]));
                    x.WriteElementString("NetIncomeFromAllSources", c.Formatint(anejoC[14]));
                    x.WriteElementString("TaxesToBePaidInPR", c.Formatint(anejoC[15]));
                    x.WriteElementString("DivideLine1By2", c.Formatint(anejoC[16]));
                    x.WriteElementString("Credit", c.Formatint(anejoC[17]));
                    x.WriteElementString("TaxesPaidToTheUS", c.Formatint(anejoC[18]));
                    x.WriteElementString("CreditToBeClaimed", c.Formatint(anejoC[19]));
                    x.WriteEndElement();
                    x.WriteEndElement();

                }

                if (TipoAnejE)
                {

                    string[] anejoE = c.BinRecordLectorI(clienteid + AnejoE, Servidor);

                    if (anejoE == null) { anejoE = vacio; }
                    // Each index of anejoE that holds the DSP marker is the offset of one block. A
                    // match needs at least 124 fields after it in anejoE.
                    for (x1 = 0; x1 < anejoE.Length; x1++)
                    {
                        if (DSP == anejoE[x1])
                        {
                            // Each marker writes one complete ScheduleE with four depreciation
                            // groups and a grand total.
                            x.WriteStartElement("ScheduleE");
                            x.WriteStartElement("CurrentDepreciation");
                            // TotalEstimated and TotalDepreciation both take the same field.
                            x.WriteAttributeString("TotalEstimated", anejoE[25 + x1]);
                            x.WriteAttributeString("TotalDepreciation", anejoE[25 + x1]);
                            x.WriteStartElement("Table");
                            // Each table holds three rows whose fields step by four. Row one reads
                            // marker+1, +5, +9, +13, +17 and +21, row two reads +2 to +22, and row
                            // three reads +3 to +23.
                            x.WriteElementString("TypeOfProperty", anejoE[1 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[5 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[9 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[13 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[17 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[21 + x1]);

                            x.WriteElementString("TypeOfProperty", anejoE[2 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[6 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[10 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[14 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[18 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[22 + x1]);

                            x.WriteElementString("TypeOfProperty", anejoE[3 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[7 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[11 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[15 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[19 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[23 + x1]);

                            x.WriteEndElement();
                            x.WriteEndElement();
                            // The first two accelerated rows use +28 to +48 and +29 to +49. The
                            // third row reads +51, +55, +59, +63, +67 and +71, and the attributes
                            // take +75.
                            x.WriteStartElement("AcceleratedDepreciation");
                            x.WriteAttributeString("TotalEstimated", anejoE[75 + x1]);
                            x.WriteAttributeString("TotalDepreciation", anejoE[75 + x1]);
                            x.WriteStartElement("Table");
                            x.WriteElementString("TypeOfProperty", anejoE[28 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[32 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[36 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[40 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[44 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[48 + x1]);

                            x.WriteElementString("TypeOfProperty", anejoE[29 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[33 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[37 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[41 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[45 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[49 + x1]);

                            x.WriteElementString("TypeOfProperty", anejoE[51 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[55 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[59 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[63 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[67 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[71 + x1]);

                            x.WriteEndElement();
                            x.WriteEndElement();
                            // The improvement rows read +52 to +72, +53 to +73 and +54 to +74,
                            // again stepping by four. Their attributes take marker+100.
                            x.WriteStartElement("ImprovementsDepreciation");
                            x.WriteAttributeString("TotalEstimated", anejoE[100 + x1]);
                            x.WriteAttributeString("TotalDepreciation", anejoE[100 + x1]);
                            x.WriteStartElement("Table");
                            x.WriteElementString("TypeOfProperty", anejoE[52 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[56 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[60 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[64 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[68 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[72 + x1]);

                            x.WriteElementString("TypeOfProperty", anejoE[53 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[57 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[61 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[65 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[69 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[73 + x1]);

                            x.WriteElementString("TypeOfProperty", anejoE[54 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[58 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[62 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[66 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[70 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[74 + x1]);

                            x.WriteEndElement();
                            x.WriteEndElement();
                            // The amortization attributes take marker+102. Its first two rows read
                            // +78 to +98 and +79 to +99.
                            x.WriteStartElement("Amortization");
                            x.WriteAttributeString("TotalEstimated", anejoE[102 + x1]);
                            x.WriteAttributeString("TotalDepreciation", anejoE[102 + x1]);
                            x.WriteStartElement("Table");
                            x.WriteElementString("TypeOfProperty", anejoE[78 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[82 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[86 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[90 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[94 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[98 + x1]);

                            x.WriteElementString("TypeOfProperty", anejoE[79 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[83 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[87 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[91 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[95 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[99 + x1]);

                            // This third row reads its fields in descending order: type at +123,
                            // date at +119, cost at +115, prior at +111, life at +107 and claimed
                            // at +103. +123 is the furthest field used.
                            x.WriteElementString("TypeOfProperty", anejoE[123 + x1]);
                            x.WriteElementString("DateAcquired", anejoE[119 + x1]);
                            x.WriteElementString("OriginalCostOrOtherBasis", anejoE[115 + x1]);
                            x.WriteElementString("DepreciationClaimedPriorYears", anejoE[111 + x1]);
                            x.WriteElementString("EstimatedUsefullLife", anejoE[107 + x1]);
                            x.WriteElementString("DepreciationClaimed", anejoE[103 + x1]);

                            x.WriteEndElement();
                            x.WriteEndElement();
                            // The grand total at marker+101 is written as stored, like the table
                            // fields and attributes.
                            x.WriteElementString("TotalDepreciation", anejoE[101 + x1]);

                            x.WriteEndElement();

                        }
                    }

                }
                if (TipoAnejCH)
                {

                    string[] anejoCH = c.BinRecordLectorI(clienteid + AnejoCH, Servidor);
                    // A missing CH record skips the schedule entirely.
                    if (anejoCH != null)
                    {
                        // Parts 1 and 2 have the same shape: a parent name, up to five child names
                        // written only when present, an SSN and a date.
                        x.WriteStartElement("ScheduleCH");
                        x.WriteStartElement("Part1");
                        x.WriteElementString("NameParent", anejoCH[1]);

                        // The child names at anejoCH[2] to [6] each write a repeated NameOfChild
                        // element. Empty ones are skipped, not written empty.
                        if (anejoCH[2] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[2]);

                        }
                        if (anejoCH[3] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[3]);

                        }
                        if (anejoCH[4] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[4]);

                        }
                        if (anejoCH[5] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[5]);

                        }
                        if (anejoCH[6] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[6]);

                        }

                        x.WriteElementString("SocialSecurityNo", anejoCH[7].Replace("-", ""));

                        // Part1's date joins anejoCH[19], [8] and [18] in that order before
                        // fc.FormatDat.
                        x.WriteElementString("Date", fc.FormatDat(anejoCH[19] + "-" + anejoCH[8] + "-" + anejoCH[18]));
                        x.WriteEndElement();
                        x.WriteStartElement("Part2");

                        // Part2 starts with the parent at anejoCH[9] and the taxable years at
                        // [10]. Its children are at [11] to [15] and its SSN at [16].
                        x.WriteElementString("NameParent", anejoCH[9]);
                        x.WriteElementString("TaxableYearsSpecify", anejoCH[10]);
                        if (anejoCH[11] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[11]);

                        }
                        if (anejoCH[12] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[12]);

                        }
                        if (anejoCH[13] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[13]);

                        }
                        if (anejoCH[14] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[14]);

                        }
                        if (anejoCH[15] != "")
                        {
                            x.WriteElementString("NameOfChild", anejoCH[15]);

                        }
                        x.WriteElementString("SocialSecurityNo", anejoCH[16].Replace("-", ""));
                        // Part2's date is joined raw without FormatDat, unlike Part1's date.
                        x.WriteElementString("Date", anejoCH[21] + "-" + anejoCH[17] + "-" + anejoCH[20]);
                        x.WriteEndElement();

                        x.WriteEndElement();



                    }
                }


                if (TipoAnejD)
                {
                    string[] d11, d1cb, dp3d, dp4;
                    // d11 holds Parts 1 to 3, d1cb the prepaid flags for Part2, and dp3d and dp4
                    // the lump-sum lines and the Part5 grid.
                    d11 = c.BinRecordLectorI(clienteid + AnejoD, Servidor);
                    if (d11 == null) { d11 = vacio; }
                    d1cb = c.BinRecordLectorI(clienteid + AnejoDcb, Servidor);
                    if (d1cb == null) { d1cb = vacio; }
                    dp3d = c.BinRecordLectorI(clienteid + AnejoDp3, Servidor);
                    if (dp3d == null) { dp3d = vacio; }
                    dp4 = c.BinRecordLectorI(clienteid + AnejoDp4, Servidor);
                    if (dp4 == null) { dp4 = vacio; }

                    // Once Schedule D is requested, all five parts are written. A missing record
                    // only leaves its fields empty.
                    x.WriteStartElement("ScheduleD");

                    x.WriteStartElement("Part1");
                    x.WriteStartElement("ShortTermCapitalAssets");
                    // Short-term sales are three 7-field blocks starting at 1, 8 and 15. A block
                    // is written only when its description is non-empty.
                    if (d11[1] != "")
                    {
                        // Block one: description d11[1], dates [2] and [3], then sale price,
                        // basis, expenses and gain at [4] to [7].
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
                    // The short-term totals read d11[22] to d11[32] in order.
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
                        // Long-term block one uses d11[33] to [39] with flag d1cb[1], block two
                        // uses [40] to [46] with d1cb[2], and block three uses [47] to [53] with
                        // d1cb[3].
                        if (d1cb[1] == "1")
                        {
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }
                        x.WriteElementString("FillInIfYouPrepaid", valor);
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
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }
                        x.WriteElementString("FillInIfYouPrepaid", valor);
                        x.WriteElementString("DescriptionAndLocationOfProperty", d11[40]);
                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[41])));
                        x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[42])));
                        x.WriteElementString("SalePrice", c.Formatint(d11[43]));
                        x.WriteElementString("AdjustedBasis", c.Formatint(d11[44]));
                        x.WriteElementString("SellingExpenses", c.Formatint(d11[45]));
                        x.WriteElementString("GainOrLoss", c.Formatint(d11[46]));


                    }
                    // Only this third description is trimmed and stored back. The first two are
                    // tested as read.
                    d11[47] = d11[47].Trim();
                    if (d11[47] != "")
                    {
                        if (d1cb[3] == "1")
                        {
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }
                        x.WriteElementString("FillInIfYouPrepaid", valor);
                        x.WriteElementString("DescriptionAndLocationOfProperty", d11[47]);
                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[48])));
                        x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[49])));
                        x.WriteElementString("SalePrice", c.Formatint(d11[50]));
                        x.WriteElementString("AdjustedBasis", c.Formatint(d11[51]));
                        x.WriteElementString("SellingExpenses", c.Formatint(d11[52]));
                        x.WriteElementString("GainOrLoss", c.Formatint(d11[53]));
                    }
                    x.WriteEndElement();

                    // Lines d11[54] to d11[62] each wrap their amount in a GainOrLoss child.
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
                    // Part3 reads d11 downward: description at 72, acquired date at 71, sale price
                    // at 70, basis at 69, expenses at 68 and gain at 67.
                    x.WriteElementString("DescriptionAndLocationOfProperty", d11[72]);
                    if (dp4[4] == "1")
                    { valor = "Y"; }
                    else { valor = "N"; }
                    x.WriteElementString("CheckIfYouPrePaid", valor);
                    x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(d11[71])));
                    x.WriteElementString("DateSold", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[73])));
                    x.WriteElementString("SalePrice", c.Formatint(d11[70]));
                    x.WriteElementString("AdjustedBasis", c.Formatint(d11[69]));
                    x.WriteElementString("SellingExpenses", c.Formatint(d11[68]));
                    x.WriteElementString("GainOrLoss", c.Formatint(d11[67]));

                    x.WriteEndElement();


                    x.WriteStartElement("NetLongTermCapital");
                    // LawNo and ActNo come from d11[66] and [65], both through c.Formatint.
                    // GainOrLoss repeats d11[67].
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
                        // Each lump-sum group is four fields: date, total, base and taxable
                        // amount. The first group uses dp3d[1] to [4], the second [5] to [8], the
                        // third [9] to [12] and the fourth [13] to [16].
                        valor = "";
                        if (dp3d[41] == "1") { valor = "Y"; } else { valor = "N"; }
                        x.WriteElementString("FillIfyouPrepaid", valor);
                        x.WriteElementString("DistributionDate", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[1])));
                        x.WriteElementString("TotalDistribution", c.Formatint(dp3d[2]));
                        x.WriteElementString("Base", c.Formatint(dp3d[3]));
                        x.WriteElementString("TaxableAmount", c.Formatint(dp3d[4]));

                    }
                    x.WriteEndElement();
                    x.WriteStartElement("TaxableAt20Spouse");
                    // This group and the two after it are guarded by their total field, [6], [10]
                    // and [14]. The first group is guarded by its date, dp3d[1].
                    if (dp3d[6] != "")
                    {
                        valor = "";
                        if (dp3d[42] == "1") { valor = "Y"; } else { valor = "N"; }
                        x.WriteElementString("FillIfyouPrepaid", valor);

                        x.WriteElementString("DistributionDate", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[5])));
                        x.WriteElementString("TotalDistribution", c.Formatint(dp3d[6]));
                        x.WriteElementString("Base", c.Formatint(dp3d[7]));
                        x.WriteElementString("TaxableAmount", c.Formatint(dp3d[8]));
                    }
                    x.WriteEndElement();


                    x.WriteStartElement("TaxableAt10Taxpayer");
                    if (dp3d[10] != "")
                    {
                        valor = "";
                        if (dp3d[43] == "1") { valor = "Y"; } else { valor = "N"; }
                        x.WriteElementString("FillIfyouPrepaid", valor);

                        x.WriteElementString("DistributionDate", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[9])));
                        x.WriteElementString("TotalDistribution", c.Formatint(dp3d[10]));
                        x.WriteElementString("Base", c.Formatint(dp3d[11]));
                        x.WriteElementString("TaxableAmount", c.Formatint(dp3d[12]));
                    }
                    x.WriteEndElement();

                    x.WriteStartElement("TaxableAt10Spouse");
                    if (dp3d[14] != "")
                    {
                        valor = "";
                        if (dp3d[44] == "1") { valor = "Y"; } else { valor = "N"; }
                        x.WriteElementString("FillIfyouPrepaid", valor);

                        x.WriteElementString("DistributionDate", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(dp3d[13])));
                        x.WriteElementString("TotalDistribution", c.Formatint(dp3d[14]));
                        x.WriteElementString("Base", c.Formatint(dp3d[15]));
                        x.WriteElementString("TaxableAmount", c.Formatint(dp3d[16]));
                    }
                    x.WriteEndElement();




                    // The lump-sum totals dp3d[17] to [20] follow the four groups.
                    x.WriteElementString("TotalLump", c.Formatint(dp3d[17]));
                    x.WriteElementString("LumTaxPayer", c.Formatint(dp3d[18]));
                    x.WriteElementString("LumSpouse", c.Formatint(dp3d[19]));
                    x.WriteElementString("TotalLum", c.Formatint(dp3d[20]));

                    x.WriteEndElement();
                    // Part5 is a grid of columns. Its first row comes from dp3d[21] to [23],
                    // written as stored, and the rest from dp4[24] to [38] through c.Formatint.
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
                    // d1 holds the D1 values and d1cb the yes/no and choice checkboxes.
                    d1 = c.BinRecordLectorI(clienteid + AnejoD1, Servidor);
                    if (d1 == null) { d1 = vacio; }
                    d1cb = c.BinRecordLectorI(clienteid + AnejoD1cb, Servidor);
                    if (d1cb == null) { d1cb = vacio; }
                    x.WriteStartElement("Part1");
                    // This date and the later D1 dates are joined raw, without FormatDat.
                    x.WriteElementString("DateInWithTheOldResidence", d1[23] + "-" + d1[22] + "-" + d1[1]);
                    x.WriteStartElement("WhereFundsFromIndividuals");
                    valor = "";
                    // For yes/no pairs, "N" is checked last, so it wins when both boxes are set.
                    // If neither is set, the element is empty.
                    if (d1cb[2] == "1") { valor = "Y"; }
                    if (d1cb[1] == "1") { valor = "N"; }
                    x.WriteElementString("Yes-NO", valor);
                    // The D1 amounts, d1[2] through d1[19], are written as stored, with no
                    // c.Formatint call.
                    x.WriteElementString("Amount", d1[2]);
                    x.WriteEndElement();
                    x.WriteStartElement("HaveYouBoughtNewResidence");
                    valor = "";
                    if (d1cb[4] == "1") { valor = "Y"; }
                    if (d1cb[3] == "1") { valor = "N"; }
                    x.WriteElementString("Bought", valor);
                    valor = "";
                    if (d1cb[6] == "1") { valor = "Y"; }
                    if (d1cb[5] == "1") { valor = "N"; }
                    x.WriteElementString("Build", valor);
                    // The purchase or build date joins d1[25], [24] and [3].
                    x.WriteElementString("Date", d1[25] + "-" + d1[24] + "-" + d1[3]);
                    x.WriteEndElement();
                    x.WriteElementString("SellingPriceOldResidence", d1[4]);
                    x.WriteElementString("SellingExenses", d1[5]);
                    x.WriteElementString("TotalRealized", d1[6]);
                    x.WriteElementString("AdjustedBasisOfResidenceSold", d1[7]);
                    valor = "";
                    // Here yes is d1cb[25] and no is d1cb[26]. No is still tested last, so it wins
                    // when both are set.
                    if (d1cb[25] == "1")
                    { valor = "Y"; }
                    if (d1cb[26] == "1") { valor = "N"; }
                    x.WriteElementString("IncludesPrepayment", valor);
                    x.WriteElementString("GainRealizedOnSale", d1[8]);
                    valor = "";
                    if (d1cb[8] == "1") { valor = "Y"; }
                    if (d1cb[7] == "1") { valor = "N"; }
                    x.WriteElementString("IfYouHaveNoReplacedYourResidence", valor);
                    x.WriteEndElement();

                    x.WriteStartElement("Part2");
                    valor = "";
                    // Three-way choices take the last set flag, so Both wins over TaxPayer and
                    // Spouse, and none set writes empty. WhoWasAge60 below does the same with
                    // d1cb[9] to [11].
                    if (d1cb[16] == "1") { valor = "TaxPayer"; }
                    if (d1cb[17] == "1") { valor = "Spouse"; }
                    if (d1cb[18] == "1") { valor = "Both"; }
                    x.WriteElementString("AtTheTimeOfSale", valor);

                    valor = "";
                    if (d1cb[9] == "1") { valor = "TaxPayer"; }
                    if (d1cb[10] == "1") { valor = "Spouse"; }
                    if (d1cb[11] == "1") { valor = "Both"; }
                    x.WriteElementString("WhoWasAge60", valor);
                    valor = "";
                    if (d1cb[13] == "1") { valor = "Y"; }
                    if (d1cb[12] == "1") { valor = "N"; }
                    x.WriteElementString("DidPersonWhoWasAge60", valor);
                    valor = "";
                    if (d1cb[15] == "1") { valor = "Y"; }
                    if (d1cb[14] == "1") { valor = "N"; }
                    x.WriteElementString("IfLine12IsYes", valor);
                    x.WriteElementString("Exclusion", d1[9]);
                    x.WriteEndElement();

                    x.WriteStartElement("Part3");
                    x.WriteStartElement("RecognizeGain");
                    valor = "";
                    // Short or long term uses d1cb[19] and [20] here, and [22] and [23] for
                    // TaxableGain. Longterm wins when both are set.
                    if (d1cb[19] == "1") { valor = "ShortTerm"; }
                    if (d1cb[20] == "1") { valor = "Longterm"; }
                    x.WriteElementString("ifLine15MoreThanZero", valor);

                    x.WriteElementString("Part2Line13", d1[10]);
                    x.WriteEndElement();
                    x.WriteElementString("Fixing", d1[11]);
                    x.WriteElementString("AddLines14and16", d1[12]);
                    x.WriteElementString("AdjustedSalePrice", d1[13]);
                    x.WriteStartElement("EnterTheDateYouMovedNewResidence");
                    // The move date joins d1[21], [20] and [14].
                    x.WriteElementString("Date", d1[21] + "-" + d1[20] + "-" + d1[14]);
                    x.WriteElementString("CostNewResidence", d1[15]);
                    x.WriteEndElement();
                    x.WriteElementString("SubtractLine19BfromLine18", d1[16]);
                    x.WriteStartElement("TaxableGain");
                    valor = "";

                    if (d1cb[22] == "1") { valor = "ShortTerm"; }
                    if (d1cb[23] == "1") { valor = "Longterm"; }
                    x.WriteElementString("Ifitsagain", valor);
                    x.WriteElementString("Amount", d1[17]);
                    x.WriteEndElement();



                    x.WriteElementString("GainToBePostponed", d1[18]);
                    x.WriteElementString("AdjustedBasisNewResidence", d1[19]);
                    x.WriteEndElement();
                    x.WriteEndElement();




                }

                if (TipoAnejG)
                {

                    // anejoG holds the values and anejoGcb the checkboxes.
                    string[] anejoG = c.BinRecordLectorI(clienteid + AnejoG, Servidor);
                    if (anejoG == null) { anejoG = vacio; }
                    string[] anejoGcb = c.BinRecordLectorI(clienteid + AnejoGcb, Servidor);

                    if (anejoGcb == null) { anejoGcb = vacio; }




                    x.WriteStartElement("ScheduleG");
                    x.WriteStartElement("Part1");
                    valor = "";
                    x.WriteStartElement("DidYouElectToDeferTheGain");
                    // In G the yes box has the lower index and is tested first, so N wins when
                    // both boxes of a pair are set. The pairs are (1,2), (3,4), (5,6) and (7,8).
                    if (anejoGcb[1] == "1") { valor = "Y"; }
                    if (anejoGcb[2] == "1") { valor = "N"; }
                    x.WriteElementString("YesNo", valor);
                    x.WriteElementString("TaxableYear", anejoG[1]);
                    x.WriteElementString("AmountOfDeferrerGain", c.Formatint(anejoG[2]));
                    x.WriteEndElement();
                    x.WriteElementString("AdjustedBasis", c.Formatint(anejoG[3]));
                    valor = "";
                    if (anejoGcb[3] == "1") { valor = "Y"; }
                    if (anejoGcb[4] == "1") { valor = "N"; }
                    x.WriteElementString("DidYourSellYourSole", valor);

                    // G dates are three fields joined with dashes and written raw: 4-22-21 here,
                    // then 5-26-25 and 24-23-13 below.
                    x.WriteElementString("DateInWhichTheFirstSolePropietary", anejoG[4] + "-" + anejoG[22] + "-" + anejoG[21]);

                    x.WriteStartElement("DidYouBuyANewSole");
                    valor = "";
                    if (anejoGcb[5] == "1") { valor = "Y"; }
                    if (anejoGcb[6] == "1") { valor = "N"; }
                    x.WriteElementString("YesNo", valor);
                    x.WriteElementString("Date", anejoG[5] + "-" + anejoG[26] + "-" + anejoG[25]);
                    x.WriteEndElement();
                    x.WriteEndElement();




                    x.WriteStartElement("Part2");
                    // The Part2 amounts anejoG[6] to [10] go through c.Formatint.
                    x.WriteElementString("SellingPrice", c.Formatint(anejoG[6]));
                    x.WriteElementString("ExpensesofSale", c.Formatint(anejoG[7]));
                    x.WriteElementString("TotalRealized", c.Formatint(anejoG[8]));
                    x.WriteElementString("AdjustedBasis", c.Formatint(anejoG[9]));
                    valor = "";
                    // Index 14 stands for yes and index 11 for no here. This breaks the paired
                    // order used by the other G flags.
                    if (anejoGcb[14] == "1") { valor = "Y"; }
                    if (anejoGcb[11] == "1") { valor = "N"; }
                    x.WriteElementString("IncludesPrepayment", valor);
                    x.WriteElementString("GainRealizedOnSale", c.Formatint(anejoG[10]));
                    valor = "";
                    if (anejoGcb[7] == "1") { valor = "Y"; }
                    if (anejoGcb[8] == "1") { valor = "N"; }
                    x.WriteElementString("IfYouHaventReplacedYourFirstSole", valor);
                    x.WriteEndElement();

                    x.WriteStartElement("Part3");
                    x.WriteStartElement("RecognizedGain");
                    valor = "";
                    // RecognizedGain and TaxableGain both read anejoGcb[9] and [10], so they
                    // always show the same term.
                    if (anejoGcb[9] == "1") { valor = "ShortTerm"; }
                    if (anejoGcb[10] == "1") { valor = "LongTerm"; }
                    x.WriteElementString("IfLine12IsMoreThanZero", valor);
                    x.WriteElementString("Amount", c.Formatint(anejoG[11]));
                    x.WriteEndElement();
                    x.WriteElementString("SellingPrice", c.Formatint(anejoG[12]));
                    x.WriteStartElement("EnterTheDateYouAcquiredTheNewSole");
                    x.WriteElementString("Date", anejoG[24] + "-" + anejoG[23] + "-" + anejoG[13]);
                    x.WriteElementString("CostOfNewSole", c.Formatint(anejoG[14]));
                    x.WriteEndElement();
                    x.WriteElementString("PurchasingCommissions", c.Formatint(anejoG[15]));
                    x.WriteElementString("ReinvestedTotal", c.Formatint(anejoG[16]));
                    x.WriteElementString("SubtracLine16", c.Formatint(anejoG[17]));
                    x.WriteStartElement("TaxableGain");
                    valor = "";
                    if (anejoGcb[9] == "1") { valor = "ShortTerm"; }
                    if (anejoGcb[10] == "1") { valor = "LongTerm"; }
                    x.WriteElementString("IfItAGain", valor);
                    x.WriteElementString("Amount", c.Formatint(anejoG[18]));
                    x.WriteEndElement();
                    x.WriteElementString("PostponedGain", c.Formatint(anejoG[19]));
                    x.WriteElementString("AdjustedBasis", c.Formatint(anejoG[20]));
                    x.WriteEndElement();




                    x.WriteEndElement();



                }

                if (TipoAnejD2)
                {
                    string[] anejoD2;
                    // anejoD2 holds two sets of fields, 70 apart.
                    anejoD2 = c.BinRecordLectorI(clienteid + AnejoD2, Servidor);
                    // A missing D2 record skips the schedule entirely.
                    if (anejoD2 != null)
                    {

                        // Runs at most twice: xe is 0 for the first set of fields and 70 for the
                        // second. For example, AdjustedGrossIncome reads anejoD2[1] and then anejoD2[71].
                        // The next step of 140 ends the loop.
                        for (int xe = 0; xe <= 75; xe = xe + 70)
                        {
                            // Each pass writes a whole ScheduleD2, so one record gives one or two
                            // sibling elements.
                            x.WriteStartElement("ScheduleD2");

                            valor = "";
                            // On the second pass the filer choice reads anejoD2[121] and [122].
                            // Spouse wins over Taxpayer when both are set.
                            if (anejoD2[51 + xe] == "1") { valor = "Taxpayer"; }
                            if (anejoD2[52 + xe] == "1") { valor = "Spouse"; }
                            // "Both" can be set only on the first pass.
                            if (anejoD2[53 + xe] == "1" && xe == 0) { valor = "Both"; }
                            x.WriteElementString("FillIn", valor);
                            x.WriteStartElement("Part1");
                            // Part1 on the first pass reads anejoD2[1] to [24], skipping [3], [6],
                            // [8] and [22], with the approved percent at [33]. The second pass
                            // adds 70 to each index.
                            x.WriteElementString("AdjustedGrossIncome", c.Formatint(anejoD2[1 + xe]));
                            x.WriteStartElement("Less");
                            x.WriteElementString("ExcessOfNetLongTermCapitalGainOvertheNetShortTerm", c.Formatint(anejoD2[2 + xe]));
                            x.WriteElementString("LumpSumDistributionsFromQualifiedPensionPlansLine22Line23", c.Formatint(anejoD2[4 + xe]));
                            x.WriteElementString("LumpSumDistributionsFromQualifiedPensionPlansLine24Line25", c.Formatint(anejoD2[5 + xe]));
                            x.WriteElementString("LumpSumDistributionsFromQualifiedPensionPlansLine27Line28", c.Formatint(anejoD2[7 + xe]));
                            x.WriteElementString("ExcessOfNetLongTermCapitalLine2", c.Formatint(anejoD2[9 + xe]));
                            x.WriteElementString("ExcessOfNetLongTermCapitalLineAttributableToTheSales", c.Formatint(anejoD2[10 + xe]));
                            x.WriteElementString("Total", c.Formatint(anejoD2[11 + xe]));
                            x.WriteEndElement();
                            x.WriteElementString("AdjustedGrossIncomeSubtractLine2iFromLine1", c.Formatint(anejoD2[12 + xe]));
                            x.WriteStartElement("DeductionsAndExemptions");
                            x.WriteElementString("EnterTheLargerOfStandard", c.Formatint(anejoD2[13 + xe]));
                            x.WriteElementString("TotalAdditionalDeductions", c.Formatint(anejoD2[14 + xe]));
                            x.WriteElementString("PersonalExemption", c.Formatint(anejoD2[15 + xe]));
                            x.WriteElementString("TotalExemptionForDependants", c.Formatint(anejoD2[16 + xe]));
                            x.WriteElementString("TotalDeductionsAndExemptions", c.Formatint(anejoD2[17 + xe]));
                            x.WriteEndElement();
                            x.WriteElementString("NetTaxableIncome", c.Formatint(anejoD2[18 + xe]));
                            x.WriteElementString("DetermineTheTaxUpon", c.Formatint(anejoD2[19 + xe]));
                            x.WriteElementString("MultiplyTheSumLine2CBy20Percent", c.Formatint(anejoD2[20 + xe]));
                            x.WriteElementString("MultiplyLine2fBy10Percent", c.Formatint(anejoD2[21 + xe]));
                            x.WriteStartElement("MultiplyLine2iByApprovedPercent");
                            x.WriteElementString("ApprovedPercent", c.Formatint(anejoD2[33 + xe]));
                            x.WriteElementString("Amount", c.Formatint(anejoD2[23 + xe]));
                            x.WriteEndElement();
                            x.WriteElementString("TotalTaxUnderAlternateMethod", c.Formatint(anejoD2[24 + xe]));
                            x.WriteEndElement();
                            x.WriteStartElement("Part2");
                            // Part2 uses [25], [26] and [28], plus 70 on the second pass.
                            x.WriteElementString("NetTaxableIncome", c.Formatint(anejoD2[25 + xe]));
                            x.WriteElementString("TaxOnTheAmount", c.Formatint(anejoD2[26 + xe]));
                            x.WriteElementString("DeterminedTax", c.Formatint(anejoD2[28 + xe]));
                            x.WriteEndElement();
                            x.WriteEndElement();

                            // When the first pass is marked Both, the second ScheduleD2 is not
                            // written.
                            if (anejoD2[53 + xe] == "1" && xe == 0) { break; }
                        }
                    }
                }

                if (TipoAnejF)
                {
                    String[] f, f2;
                    // f is the interest record for Part1, and f2, read from AnejoFp2, is the
                    // record for Parts 2 to 5.
                    f = c.BinRecordLectorI(clienteid + AnejoF, Servidor);
                    if (f == null) { f = vacio; }
                    f2 = c.BinRecordLectorI(clienteid + AnejoFp2, Servidor);
                    if (f2 == null) { f2 = vacio; }
                    // A single ScheduleF element wraps every Part written for each DSP marker
                    // found in f and f2.
                    x.WriteStartElement("ScheduleF");
                    for (x1 = 0; x1 < f.Length; x1++)
                    {

                        // A marker writes a FillIn element and a Part1 directly under ScheduleF,
                        // so several markers give repeated FillIn and Part1 siblings.
                        if (f[x1] == DSP)
                        {
                            valor = "";
                            if (f[4 + x1] == "1")
                            {
                                valor = "Taxpayer";
                            }
                            if (f[5 + x1] == "1")
                            {
                                valor = "Spouse";
                            }
                            // Checked last, so Both wins over Taxpayer and Spouse.
                            if (f[6 + x1] == "1")
                            {
                                valor = "Both";
                            }
                            x.WriteElementString("FillIn", valor);

                            x.WriteStartElement("Part1");
                            x.WriteStartElement("Interest");
                            // Up to eight interest payers in 10-field blocks starting at marker+1.
                            if (f[x1 + 1] != "")
                            {
                                // Block one reads marker+1 to +9: name, employer id and account,
                                // then columns A to F.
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
                            // Block k, for k from 0 to 7, starts at marker + 1 + 10k. For k = 1
                            // that is marker+11 to +19. The field at marker+10, between blocks, is
                            // not read.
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
                            // The subtotals for columns A to F come from marker+81 to +86.
                            x.WriteStartElement("SubTotalOfInterest");
                            x.WriteElementString("ColumnA", c.Formatint(f[81 + x1]));
                            x.WriteElementString("ColumnB", c.Formatint(f[82 + x1]));
                            x.WriteElementString("ColumnC", c.Formatint(f[83 + x1]));
                            x.WriteElementString("ColumnD", c.Formatint(f[84 + x1]));
                            x.WriteElementString("ColumnE", c.Formatint(f[85 + x1]));
                            x.WriteElementString("ColumnF", c.Formatint(f[86 + x1]));
                            x.WriteEndElement();
                            // The exclusion line has columns B to E only, from marker+88 to +91.
                            x.WriteStartElement("LessInterestExclusion");

                            x.WriteElementString("ColumnB", c.Formatint(f[88 + x1]));
                            x.WriteElementString("ColumnC", c.Formatint(f[89 + x1]));
                            x.WriteElementString("ColumnD", c.Formatint(f[90 + x1]));
                            x.WriteElementString("ColumnE", c.Formatint(f[91 + x1]));

                            x.WriteEndElement();
                            // Total interest reads marker+93 to +97 for columns A to E and
                            // marker+99 for column F.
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
                            // The tax line has columns A, B, D and E from marker+101 to +104.
                            // TaxWithheld below uses +107 to +110 the same way.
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
                            // The last three Part1 values are marker+112 to +114. +114 is the
                            // furthest field read from f, so a marker needs 114 fields after it.
                            x.WriteElementString("TotalTaxWithheld", c.Formatint(f[112 + x1]));
                            x.WriteElementString("Option", c.Formatint(f[113 + x1]));
                            x.WriteElementString("TotalInterestAddLine4and9", c.Formatint(f[114 + x1]));
                            // Closes Part1 for this marker. The loop then goes on scanning for the
                            // next one.
                            x.WriteEndElement();

                        }
                    }
                    // Parts 2 to 5 are written once for each DSP marker found in f2, using offsets
                    // from that marker.
                    for (x1 = 0; x1 < f2.Length; x1++)
                    {
                        if (f2[x1] == DSP)
                        {
                            // A marker needs at least 92 fields after it, because Part5 reads its
                            // flags at marker+91 and +92.
                            x.WriteStartElement("Part2");
                            x.WriteStartElement("CorporateDividents");
                            // Up to five dividend payers in 5-field blocks starting at marker+1,
                            // +6, +11, +16 and +21.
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
                            // The totals, the exclusion and the special tax come from marker+36
                            // and +37 and from +40 to +43.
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
                            // Part3 lists up to three partnerships in 3-field blocks at marker+48,
                            // +51 and +54, with the total at +57.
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
                            // Part4 repeats that shape at marker+58, +61 and +64, then writes the
                            // net profit, less and total lines from +67 to +69.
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
                            valor = "";
                            // Only "1" and "0" map to Y and N. Any other value writes an empty
                            // flag.
                            if (f2[x1 + 91] == "1")
                            {
                                valor = "Y";
                            }
                            if (f2[x1 + 91] == "0")
                            {
                                valor = "N";
                            }
                            x.WriteElementString("FillIfYouPrepaid", valor);
                            // The ordinary-income row uses the date at marker+70 and columns A to
                            // D at +71 to +74.
                            x.WriteElementString("DateOfDistributions", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(f2[x1 + 70])));
                            x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 71]));
                            x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 72]));
                            x.WriteElementString("ColumnC", c.Formatint(f2[x1 + 73]));
                            x.WriteElementString("ColumnD", c.Formatint(f2[x1 + 74]));
                            x.WriteEndElement();
                            // The 10 percent row uses the flag at +92, the date at +75 and columns
                            // A, B, E and F at +76 to +79.
                            x.WriteStartElement("TaxableAt10Percent");
                            valor = "";
                            if (f2[x1 + 92] == "1")
                            {
                                valor = "Y";
                            }
                            if (f2[x1 + 92] == "0")
                            {
                                valor = "N";
                            }
                            x.WriteElementString("FillIfYouPrepaid", valor);
                            x.WriteElementString("DateOfDistributions", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(f2[x1 + 75])));
                            x.WriteElementString("ColumnA", c.Formatint(f2[x1 + 76]));
                            x.WriteElementString("ColumnB", c.Formatint(f2[x1 + 77]));
                            x.WriteElementString("ColumnE", c.Formatint(f2[x1 + 78]));
                            x.WriteElementString("ColumnF", c.Formatint(f2[x1 + 79]));
                            x.WriteEndElement();
                            // Part5 ends with the tax on distributions at +80 and the tax withheld
                            // at +81.
                            x.WriteElementString("TaxOnDistributions", c.Formatint(f2[x1 + 80]));
                            x.WriteElementString("TaxWithheld", c.Formatint(f2[x1 + 81]));
                            x.WriteEndElement();
                        }
                    }

                    // Parts 6 to 9 read anejoFp3, which is loaded once at the top of the method whether
                    // or not Schedule F is requested.
                    x.WriteStartElement("Part6");
                    x.WriteStartElement("MiscelaneousIncome");
                    // Part6 holds up to three payers in 7-field blocks at anejoFp3[1], [8] and
                    // [15].
                    if (anejoFp3[1] != "")
                    {
                        x.WriteElementString("PayersName", anejoFp3[1]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[2]);
                        x.WriteElementString("AccountNo", anejoFp3[3]);
                        x.WriteElementString("MiscellaneousIncome", c.Formatint(anejoFp3[4]));
                        x.WriteElementString("JudicialOrExtrajudicial", c.Formatint(anejoFp3[5]));
                        x.WriteElementString("IncomeFromPrizes", c.Formatint(anejoFp3[6]));
                        x.WriteElementString("IncomeFromMajorLeaguebaseball", c.Formatint(anejoFp3[7]));
                    }
                    if (anejoFp3[8] != "")
                    {
                        x.WriteElementString("PayersName", anejoFp3[8]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[9]);
                        x.WriteElementString("AccountNo", anejoFp3[10]);
                        x.WriteElementString("MiscellaneousIncome", c.Formatint(anejoFp3[11]));
                        x.WriteElementString("JudicialOrExtrajudicial", c.Formatint(anejoFp3[12]));
                        x.WriteElementString("IncomeFromPrizes", c.Formatint(anejoFp3[13]));
                        x.WriteElementString("IncomeFromMajorLeaguebaseball", c.Formatint(anejoFp3[14]));

                    }
                    if (anejoFp3[15] != "")
                    {
                        x.WriteElementString("PayersName", anejoFp3[15]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[16]);
                        x.WriteElementString("AccountNo", anejoFp3[17]);
                        x.WriteElementString("MiscellaneousIncome", c.Formatint(anejoFp3[18]));
                        x.WriteElementString("JudicialOrExtrajudicial", c.Formatint(anejoFp3[19]));
                        x.WriteElementString("IncomeFromPrizes", c.Formatint(anejoFp3[20]));
                        x.WriteElementString("IncomeFromMajorLeaguebaseball", c.Formatint(anejoFp3[21]));

                    }


                    x.WriteEndElement();


                    // The Part6 totals anejoFp3[22] to [27] are written as stored, without
                    // c.Formatint.
                    x.WriteElementString("TotalMiscellaneousIncome", anejoFp3[22]);
                    x.WriteElementString("TotalJudicialOrExtrajudicial", anejoFp3[23]);
                    x.WriteElementString("TotalIncomeFromPrizes", anejoFp3[24]);
                    x.WriteElementString("TotalIncomeFromMajorLeaguebaseball", anejoFp3[25]);
                    x.WriteElementString("TaxOnIncomeMajorLeagueBaseball", anejoFp3[26]);
                    x.WriteElementString("TotalMiscellaneousIncomeSumABC", anejoFp3[27]);

                    x.WriteEndElement();
                    x.WriteStartElement("Part7");

                    x.WriteStartElement("DistributionsFromIndividualsRetirement");

                    // Part7 has six payer blocks. Worked case for the second block: name [35], id
                    // [36], account [37], flag [113], columns A and B from [81] and [82], and
                    // columns C to E from [38] to [40].
                    if ((anejoFp3[28] != ""))
                    {
                        x.WriteElementString("PayersName", anejoFp3[28]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[29]);
                        x.WriteElementString("AccountNo", anejoFp3[30]);
                        valor = "";

                        if (anejoFp3[112] == "1")
                        {
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }


                        x.WriteElementString("FillIfYouPrepaid", valor);
                        x.WriteElementString("ColumnA", c.Formatint(anejoFp3[79]));
                        x.WriteElementString("ColumnB", c.Formatint(anejoFp3[80]));
                        x.WriteElementString("ColumnC", c.Formatint(anejoFp3[31]));
                        x.WriteElementString("ColumnD", c.Formatint(anejoFp3[32]));
                        x.WriteElementString("ColumnE", c.Formatint(anejoFp3[33]));

                    }

                    if (anejoFp3[35] != "")
                    {
                        x.WriteElementString("PayersName", anejoFp3[35]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[36]);
                        x.WriteElementString("AccountNo", anejoFp3[37]);
                        valor = "";
                        if (anejoFp3[113] == "1")
                        {
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", valor);
                        x.WriteElementString("ColumnA", c.Formatint(anejoFp3[81]));
                        x.WriteElementString("ColumnB", c.Formatint(anejoFp3[82]));
                        x.WriteElementString("ColumnC", c.Formatint(anejoFp3[38]));
                        x.WriteElementString("ColumnD", c.Formatint(anejoFp3[39]));
                        x.WriteElementString("ColumnE", c.Formatint(anejoFp3[40]));

                    }
                    if (anejoFp3[42] != "")
                    {
                        x.WriteElementString("PayersName", anejoFp3[42]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[43]);
                        x.WriteElementString("AccountNo", anejoFp3[44]);
                        valor = "";
                        if (anejoFp3[114] == "1")
                        {
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", valor);
                        x.WriteElementString("ColumnA", c.Formatint(anejoFp3[83]));
                        x.WriteElementString("ColumnB", c.Formatint(anejoFp3[84]));
                        x.WriteElementString("ColumnC", c.Formatint(anejoFp3[45]));
                        x.WriteElementString("ColumnD", c.Formatint(anejoFp3[46]));
                        x.WriteElementString("ColumnE", c.Formatint(anejoFp3[47]));

                    }
                    if (anejoFp3[49] != "")
                    {
                        x.WriteElementString("PayersName", anejoFp3[49]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[50]);
                        x.WriteElementString("AccountNo", anejoFp3[51]);
                        valor = "";
                        if (anejoFp3[115] == "1")
                        {
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", valor);
                        x.WriteElementString("ColumnA", c.Formatint(anejoFp3[85]));
                        x.WriteElementString("ColumnB", c.Formatint(anejoFp3[86]));
                        x.WriteElementString("ColumnC", c.Formatint(anejoFp3[52]));
                        x.WriteElementString("ColumnD", c.Formatint(anejoFp3[53]));
                        x.WriteElementString("ColumnE", c.Formatint(anejoFp3[54]));

                    }

                    if (anejoFp3[56] != "")
                    {
                        x.WriteElementString("PayersName", anejoFp3[56]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[57]);
                        x.WriteElementString("AccountNo", anejoFp3[58]);
                        valor = "";
                        if (anejoFp3[116] == "1")
                        {
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", valor);
                        x.WriteElementString("ColumnA", c.Formatint(anejoFp3[87]));
                        x.WriteElementString("ColumnB", c.Formatint(anejoFp3[88]));
                        x.WriteElementString("ColumnC", c.Formatint(anejoFp3[59]));
                        x.WriteElementString("ColumnD", c.Formatint(anejoFp3[60]));
                        x.WriteElementString("ColumnE", c.Formatint(anejoFp3[61]));

                    }
                    // In this sixth block the payer name, id and account run in descending index
                    // order (70, 69, 68).
                    if (anejoFp3[70] != "")
                    {
                        x.WriteElementString("PayersName", anejoFp3[70]);
                        x.WriteElementString("EmployersIdentificationNo", anejoFp3[69]);
                        x.WriteElementString("AccountNo", anejoFp3[68]);
                        valor = "";
                        if (anejoFp3[117] == "1")
                        {
                            valor = "Y";
                        }
                        else
                        {
                            valor = "N";
                        }
                        x.WriteElementString("FillIfYouPrepaid", valor);
                        x.WriteElementString("ColumnA", c.Formatint(anejoFp3[89]));
                        x.WriteElementString("ColumnB", c.Formatint(anejoFp3[90]));
                        x.WriteElementString("ColumnC", c.Formatint(anejoFp3[64]));
                        x.WriteElementString("ColumnD", c.Formatint(anejoFp3[65]));
                        x.WriteElementString("ColumnE", c.Formatint(anejoFp3[66]));

                    }
                    x.WriteEndElement();
                    // The Part7 totals mix indexes: columns A and B from [101] and [102], and
                    // columns C, D and E from [63], [71] and [72].
                    x.WriteStartElement("Total");
                    x.WriteElementString("ColumnA", c.Formatint(anejoFp3[101]));
                    x.WriteElementString("ColumnB", c.Formatint(anejoFp3[102]));
                    x.WriteElementString("ColumnC", c.Formatint(anejoFp3[63]));
                    x.WriteElementString("ColumnD", c.Formatint(anejoFp3[71]));
                    x.WriteElementString("ColumnE", c.Formatint(anejoFp3[72]));
                    x.WriteEndElement();


                    // The IRA taxes [74] and [75], the option [77] and the total distributions
                    // [78] close Part7.
                    x.WriteElementString("TaxOnIRAEducational", c.Formatint(anejoFp3[74]));
                    x.WriteElementString("TaxOnIRAGoverment", c.Formatint(anejoFp3[75]));
                    x.WriteElementString("OptionToPaidTaxes", c.Formatint(anejoFp3[77]));
                    x.WriteElementString("TotalDistributions", c.Formatint(anejoFp3[78]));
                    x.WriteEndElement();
                    x.WriteStartElement("Part8");
                    x.WriteStartElement("TaxAsOrdinaryIncome");
                    valor = "";
                    // Only "1" or "0" set the flag. Anything else writes it empty.
                    if (anejoFp3[118] == "1")
                    {
                        valor = "Y";
                    }
                    if (anejoFp3[118] == "0")
                    {
                        valor = "N";
                    }
                    x.WriteElementString("FillIfYouPrepaid", valor);
                    // Part8's row reads the date from [91] and its columns from [92] to [94].
                    x.WriteElementString("DateOfDistribution", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(anejoFp3[91])));
                    x.WriteElementString("ColumnA", c.Formatint(anejoFp3[92]));
                    x.WriteElementString("ColumnB", c.Formatint(anejoFp3[93]));
                    x.WriteElementString("ColumnC", c.Formatint(anejoFp3[94]));


                    x.WriteEndElement();
                    x.WriteEndElement();



                    x.WriteStartElement("Part9");
                    x.WriteStartElement("TaxAsOrdinaryIncome");
                    valor = "";
                    if (anejoFp3[119] == "1")
                    {
                        valor = "Y";
                    }
                    if (anejoFp3[119] == "0")
                    {
                        valor = "N";
                    }
                    x.WriteElementString("FillIfYouPrepaid", valor);
                    // Part9's row uses the date at [55] and columns [34], [41] and [48]. Its tax
                    // withheld is [76].
                    x.WriteElementString("DateOfDistribution", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(anejoFp3[55])));
                    x.WriteElementString("ColumnA", c.Formatint(anejoFp3[34]));
                    x.WriteElementString("ColumnB", c.Formatint(anejoFp3[41]));
                    x.WriteElementString("ColumnC", c.Formatint(anejoFp3[48]));
                    x.WriteEndElement();

                    x.WriteElementString("TaxWithheld", c.Formatint(anejoFp3[76]));

                    x.WriteEndElement();

                    // Closes the ScheduleF element that was opened before the marker loops.
                    x.WriteEndElement();

                }
                if (TipoAnejH)
                {
                    // Read only when the flag is set. Each form in it is tied to a DSP marker.
                    string[] anejoH = c.BinRecordLectorI(clienteid + AnejoH, Servidor);
                    // A missing H record skips the schedule entirely.
                    if (anejoH != null)
                    {
                        // Each marker whose field at +49 is non-empty writes one ScheduleH holding
                        // one Form. Fields up to marker+58 are read.
                        for (int ee1 = 0; ee1 < anejoH.Length; ee1++)
                        {
                            // A pension form is written only when the marker matches and its field
                            // at marker+49 is non-empty.
                            if ((DSP == anejoH[ee1]) && (anejoH[49 + ee1] != ""))
                            {
                                x.WriteStartElement("ScheduleH");
                                x.WriteStartElement("Form");
                                valor = "";
                                // For the recipient, Spouse wins over TaxPayer, and neither set
                                // writes empty.
                                if (anejoH[51 + ee1] == "1")
                                {
                                    valor = "TaxPayer";
                                }
                                if (anejoH[52 + ee1] == "1")
                                {
                                    valor = "Spouse";
                                }
                                x.WriteElementString("RecipientPension", valor);
                                valor = "";
                                if (anejoH[56 + ee1] == "1")
                                {
                                    valor = "Ela";
                                }
                                // Among the pension-granted flags the last one set wins: Private,
                                // then Federal, then Ela.
                                if (anejoH[57 + ee1] == "1")
                                {
                                    valor = "Federal";
                                }
                                if (anejoH[58 + ee1] == "1")
                                {
                                    valor = "Private";
                                }
                                x.WriteElementString("PensionGranted", valor);

                                valor = "";
                                // For the place of service, the last set flag wins among PR at
                                // +53, USA at +54 and Other at +55.
                                if (anejoH[53 + ee1] == "1")
                                {
                                    valor = "PR";
                                }
                                if (anejoH[54 + ee1] == "1")
                                {
                                    valor = "USA";
                                }
                                if (anejoH[55 + ee1] == "1")
                                {
                                    valor = "Other";
                                }
                                x.WriteElementString("PlaceServicePerformed", valor);
                                // The start date joins marker+3, +2 and +1 before fc.FormatDat.
                                x.WriteElementString("DateReceivingPension", fc.FormatDat(anejoH[3 + ee1] + "-" + anejoH[2 + ee1] + "-" + anejoH[1 + ee1]));
                                x.WriteStartElement("Part1");
                                x.WriteElementString("CostAnnuity", c.Formatint(anejoH[5 + ee1]));
                                // Each year list writes its first Year and Amount unconditionally,
                                // then up to three more pairs guarded by their year, then one
                                // extra pair whose year comes after its amount in the record. For
                                // prior years that is +19/+23, +20/+24, +21/+25 and +22/+26, then
                                // +44 with +43, with the total at +6.
                                x.WriteStartElement("PensionReceivedPreviousYRS");
                                x.WriteElementString("Year", anejoH[19 + ee1]);
                                x.WriteElementString("Amount", c.Formatint(anejoH[23 + ee1]));

                                if (anejoH[20 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[20 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[24 + ee1]));
                                }
                                if (anejoH[21 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[21 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[25 + ee1]));
                                }
                                if (anejoH[22 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[22 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[26 + ee1]));
                                }


                                if (anejoH[44 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[44 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[43 + ee1]));
                                }
                                // This Amount is the list total. It follows the year pairs inside
                                // the same element.
                                x.WriteElementString("Amount", c.Formatint(anejoH[6 + ee1]));
                                x.WriteEndElement();

                                x.WriteStartElement("Less");
                                // Element names with a dot are valid XML names.
                                x.WriteStartElement("A.TaxablePension");
                                // The taxable pension years use +27 to +30 with amounts +31 to
                                // +34, the extra pair +46/+45 and the total +7.
                                x.WriteElementString("Year", anejoH[27 + ee1]);
                                x.WriteElementString("Amount", c.Formatint(anejoH[31 + ee1]));
                                if (anejoH[28 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[28 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[32 + ee1]));
                                }
                                if (anejoH[29 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[29 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[33 + ee1]));
                                }
                                if (anejoH[30 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[30 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[34 + ee1]));
                                }



                                if (anejoH[46 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[46 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[45 + ee1]));
                                }
                                x.WriteElementString("Amount", c.Formatint(anejoH[7 + ee1]));
                                x.WriteEndElement();
                                // The tax-exempt years use +35 to +38 with amounts +39 to +42, the
                                // extra pair +48/+47 and the total +8.
                                x.WriteStartElement("B.TaxExempt");
                                x.WriteElementString("Year", anejoH[35 + ee1]);
                                x.WriteElementString("Amount", c.Formatint(anejoH[39 + ee1]));
                                if (anejoH[36 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[36 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[40 + ee1]));
                                }
                                if (anejoH[37 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[37 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[41 + ee1]));
                                }
                                if (anejoH[38 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[38 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[42 + ee1]));
                                }

                                if (anejoH[48 + ee1] != "")
                                {
                                    x.WriteElementString("Year", anejoH[48 + ee1]);
                                    x.WriteElementString("Amount", c.Formatint(anejoH[47 + ee1]));
                                }
                                x.WriteElementString("Amount", c.Formatint(anejoH[8 + ee1]));
                                x.WriteEndElement();
                                x.WriteEndElement();

                                // Total, cost and cost recovered come from marker+9 to +11. Part2
                                // then reads +12 to +18.
                                x.WriteElementString("Total", c.Formatint(anejoH[9 + ee1]));
                                x.WriteElementString("CostPension", c.Formatint(anejoH[10 + ee1]));
                                x.WriteElementString("CostRecovered", c.Formatint(anejoH[11 + ee1]));
                                x.WriteEndElement();

                                x.WriteStartElement("Part2");
                                x.WriteElementString("TotalAmountReceived", c.Formatint(anejoH[12 + ee1]));
                                x.WriteElementString("TaxExemptAmount", c.Formatint(anejoH[13 + ee1]));
                                x.WriteElementString("PensionIncomeLess", c.Formatint(anejoH[14 + ee1]));
                                x.WriteElementString("CostRecovered", c.Formatint(anejoH[15 + ee1]));
                                x.WriteElementString("PensionIncomeExcess", c.Formatint(anejoH[16 + ee1]));
                                x.WriteElementString("TaxablePensionIncome", c.Formatint(anejoH[17 + ee1]));
                                x.WriteElementString("TaxWithheldOnAnnuity", c.Formatint(anejoH[18 + ee1]));
                                x.WriteEndElement();


                                x.WriteEndElement();
                                x.WriteEndElement();






                            }
                        }
                    }

                }
                // Declared outside the block, but assigned and used only when TipoAnejJ is set.
                String[] J;
                if (TipoAnejJ)
                {
                    // A missing J record falls back to the empty values.
                    J = c.BinRecordLectorI(clienteid + AnejoJ, Servidor);
                    if (J == null) { J = vacio; }
                    // Each DSP marker in J starts one ScheduleJ. The fields are read from fixed
                    // positions, not from the marker, so every match writes the same data.
                    for (int xx = 0; xx < J.Length; xx++)
                    {
                        if (J[xx] == DSP)
                        {

                            // With several markers, each one writes an identical ScheduleJ,
                            // because xxx stays 0.
                            x.WriteStartElement("ScheduleJ");
                            int xxx = 0;
                            x.WriteStartElement("MedicalExpenses");

                            // Eleven payment lines in 4-field blocks, from J[1] to J[44]. Each one
                            // is written only when its name is present.
                            if (J[1 + xxx] != "")
                            {
                                // Line k, for k from 0 to 10, reads J[1+4k] to J[4+4k]. For k = 2
                                // the name is J[9] and the amounts are J[10] to J[12].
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

                            // The column totals are J[45] to J[47]. The remaining lines read J[48]
                            // to J[58] in order.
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
                    if (I == null) { I = vacio; }
                    for (int xx = 0; xx < I.Length; xx++)
                    {
                        I[xx].Trim();
                    }
                    // I2 falls back the same way. Its rows are filtered by owner on each pass.
                    I2 = c.BinRecordLectorI(clienteid + AnejoI2, Servidor);
                    if (I2 == null) { I2 = vacio; }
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
                            // Cleared, then set by the pass: TaxPayer when xx is 0 and Spouse when
                            // xx is 40. The same value chooses the owner code in the row filter
                            // below.
                            valor = "";
                            x.WriteStartElement("ScheduleI");
                            if (xx == 0)
                            {
                                valor = "TaxPayer";
                            }
                            if (xx == 40)
                            {
                                valor = "Spouse";

                            }
                            x.WriteElementString("FillIn", valor);
                            x.WriteStartElement("Part1");
                            x.WriteStartElement("MealsEntertainment");
                            // Worked offsets: on the spouse pass, TotalExpenses reads I[41] and
                            // DeductionOrdinaryExpenses reads I[62].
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
                            // sum starts at 0 on each pass, so each ScheduleI totals only the rows
                            // of its own owner.
                            long sum = 0;
                            if (I2 != null)
                            {
                                // I2 holds 9-field rows. Field 8 marks the owner, "1" for the
                                // taxpayer and "2" for the spouse.
                                for (int xxx = 0; xxx < I2.Length; xxx = xxx + 9)
                                {
                                    // Worked row at xxx = 9: class I2[9], date parts I2[10] to
                                    // I2[12], cost I2[13], prior claims I2[14], life I2[15], this
                                    // year I2[16] and owner I2[17]. The owner field is read only
                                    // when the class is non-empty.
                                    if (valor == "TaxPayer" && I2[(0 + xxx)] != "" && I2[(8 + xxx)] == "1")
                                    {

                                        x.WriteElementString("PropertyClassification", I2[(0 + xxx)]);
                                        x.WriteElementString("DateAcquired", fc.FormatDat(fc.formatofechaCCYY_MM_DDEfile(I2[(1 + xxx)] + "-" + I2[(2 + xxx)] + "-" + I2[(3 + xxx)])));
                                        x.WriteElementString("CostOrOtherBasis", c.Formatint(I2[(4 + xxx)]));
                                        x.WriteElementString("DepreciationClaimed", c.Formatint(I2[(5 + xxx)]));
                                        x.WriteElementString("EstimatedUsefullLife", I2[(6 + xxx)]);
                                        x.WriteElementString("DepreciationClaimedThisYear", c.Formatint(I2[(7 + xxx)]));
                                        // Each written row adds its this-year amount to sum
                                        // through c.tranformacadealong.
                                        sum += c.tranformacadealong(I2[(7 + xxx)]);

                                    }
                                    // The spouse row joins its date parts with "/" and passes them
                                    // straight to fc.FormatDat.
                                    if (valor == "Spouse" && I2[0 + xxx] != "" && I2[(8 + xxx)] == "2")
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
                            // Closes DetailsOfDepreciation. The Total that follows formats sum
                            // with a digit-grouping pattern: rows of 1200 and 800 give 2000, shown
                            // as "2,000" where the culture uses commas. With no rows, sum is 0,
                            // and that all-# pattern gives an empty string before c.Formatint.
                            x.WriteEndElement();
                            // sum is this year's depreciation of the rows written above.
                            x.WriteElementString("Total", c.Formatint(sum.ToString("##,###,###,###,###")));


                            // Closes Part2 and then this pass's ScheduleI.
                            x.WriteEndElement();
                            x.WriteEndElement();
                        }
                    }
                }


                String[] K;
                if (TipoAnejK)
                {
                    // K is scanned for markers. Its fields are read relative to each marker, up to
                    // marker+71.
                    K = c.BinRecordLectorI(clienteid + AnejoK, Servidor);
                    if (K == null) { K = vacio; }
                    for (int xx = 0; xx < K.Length; xx++)
                    {
                        // Each DSP marker in K starts one ScheduleK, with fields read relative to
                        // the marker.
                        if (DSP == K[xx])
                        {
                            // Each marker writes one ScheduleK with three parts.
                            x.WriteStartElement("ScheduleK");



                            x.WriteStartElement("Part1");
                            // The employer id, case number and employee count at marker+1 to +3
                            // are written as stored. The two code elements are a single space.
                            x.WriteElementString("EmployersIdentificationNo", K[1 + xx]);
                            x.WriteElementString("CaseOrConsessionNo", K[2 + xx]);
                            x.WriteElementString("NumberOfEmployees", K[3 + xx]);
                            x.WriteElementString("IndustrialCode", " ");
                            x.WriteElementString("Code", " ");
                            valor = "";
                            // Spouse wins over TaxPayer, and neither set writes empty.
                            if (K[51 + xx] == "1")
                            {
                                valor = "TaxPayer";
                            }
                            if (K[52 + xx] == "1")
                            {
                                valor = "Spouse";
                            }
                            x.WriteElementString("IndustryBusinessIncome", valor);

                            // Each yes/no flag here turns "1" into Y and anything else into N.
                            if (K[53 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("FillInHereIfThisisYourPrincipalIndustry", valor);
                            x.WriteElementString("LocationOfIndustry", K[8 + xx]);

                            x.WriteElementString("NatureOfIndustry", K[4 + xx]);

                            // The start date joins marker+7, +6 and +5 before fc.FormatDat.
                            x.WriteElementString("DateOperationsBegan", fc.FormatDat(K[7 + xx] + "-" + K[6 + xx] + "-" + K[5 + xx]));

                            // The incentive flags run from marker+54 to +63, then
                            // TaxInsentiveUnder11 reads +70.
                            if (K[54 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("FullyTaxable", valor);
                            valor = " ";
                            if (K[55 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder2", valor);
                            if (K[56 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder3", valor);
                            if (K[57 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder4", valor);
                            if (K[58 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder5", valor);
                            if (K[59 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder6", valor);
                            if (K[60 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder7", valor);
                            if (K[61 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder8", valor);
                            if (K[62 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder9", valor);
                            if (K[63 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder10", valor);
                            if (K[70 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("TaxInsentiveUnder11", valor);

                            // The merchant number at marker+71 goes through c.Formatint.
                            x.WriteElementString("MerchantRegistrationNo", c.Formatint(K[71 + xx]));
                            x.WriteEndElement();

                            // Part2 reads marker+9 to +26 in order, with the cost of goods sold
                            // grouped as +10 to +16.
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
                            valor = " ";
                            // For the percent, the last set flag wins. K[69] takes the free-form
                            // percent from K[25].
                            if (K[65 + xx] == "1")
                            {
                                // Worked case: +66 and +68 set gives "2". +69 set, with "15" at
                                // +25, gives "15".
                                valor = "10";
                            }
                            if (K[66 + xx] == "1")
                            {
                                valor = "7";
                            }
                            if (K[67 + xx] == "1")
                            {
                                valor = "4";
                            }
                            if (K[68 + xx] == "1")
                            {
                                valor = "2";
                            }
                            if (K[69 + xx] == "1")
                            {
                                valor = K[25 + xx];
                            }
                            // With no flag set, valor is a single space when it is passed to
                            // c.Formatint.
                            x.WriteElementString("Percent", c.Formatint(valor));
                            x.WriteElementString("Amount", c.Formatint(K[26 + xx]));
                            x.WriteEndElement();
                            x.WriteEndElement();

                            x.WriteStartElement("Part3");

                            // The Part3 expenses read marker+27 to +50 in order, skipping +43.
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
                    // L is read once at fixed positions. No marker is used.
                    L = c.BinRecordLectorI(clienteid + AnejoL, Servidor);
                    if (L == null) { L = vacio; }
                    x.WriteStartElement("ScheduleL");
                    x.WriteStartElement("Part1");
                    valor = " ";
                    // The no box L[51] is checked last, so it wins when both are set. Neither set
                    // leaves a single space.
                    if (L[50] == "1") { valor = "Y"; }
                    if (L[51] == "1") { valor = "N"; }
                    x.WriteElementString("FarmingIncome", valor);
                    // The employer id is L[1] and the two code elements are a single space. The
                    // principal-industry flag is L[49], the location L[7], the nature L[3], and
                    // the start date joins L[6], L[5] and L[4].
                    x.WriteElementString("EmployersIdentificationNo", L[1]);
                    x.WriteElementString("IndustrialCode", " ");
                    x.WriteElementString("Code", " ");
                    if (L[49] == "1") { valor = "Y"; } else { valor = "N"; }
                    x.WriteElementString("FillInHerePrincipalIndustry", valor);
                    x.WriteElementString("LocationOfFarmingBusinnes", L[7]);

                    x.WriteElementString("NatureOfFarming", L[3]);
                    x.WriteElementString("DateOperationsBegan", fc.FormatDat(L[6] + "-" + L[5] + "-" + L[4]));
                    valor = " ";
                    // ExemptionUnder1 reads L[53] and ExemptionUnder2 reads L[52].
                    if (L[53] == "1") { valor = "Y"; } else { valor = "N"; }
                    x.WriteElementString("ExemptionUnder1", valor);
                    if (L[52] == "1") { valor = "Y"; } else { valor = "N"; }
                    x.WriteElementString("ExemptionUnder2", valor);
                    // The employee count L[2] and the merchant number L[54] are written as stored.
                    x.WriteElementString("NumberOfEmployees", L[2]);
                    x.WriteElementString("MerchantRegistrationNo", L[54]);
                    x.WriteEndElement();

                    x.WriteStartElement("Part2");
                    // Part2 reads L[8] to L[24] in order, with the cost of goods sold as L[11] to
                    // L[17].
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

                    // Part3 reads L[25] to L[48], skipping L[42].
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
                    // M is scanned for markers. Its fields are read relative to each marker, up to
                    // marker+50.
                    M = c.BinRecordLectorI(clienteid + AnejoM, Servidor);
                    if (M == null) { M = vacio; }
                    for (int xx = 0; xx < M.Length; xx++)
                    {
                        // Each DSP marker in M starts one ScheduleM.
                        if (DSP == M[xx])
                        {

                            x.WriteStartElement("ScheduleM");
                            x.WriteStartElement("Part1");
                            valor = " ";
                            // Two choices map to "1" or "2": IncomeFrom1 from +38 and +39, and
                            // IncomeFrom2 from +40 and +41. The second flag wins, and neither set
                            // leaves a single space.
                            if (M[38 + xx] == "1") { valor = "1"; }
                            if (M[39 + xx] == "1") { valor = "2"; }
                            x.WriteElementString("IncomeFrom1", valor);
                            valor = " ";
                            if (M[40 + xx] == "1") { valor = "1"; }
                            if (M[41 + xx] == "1") { valor = "2"; }
                            x.WriteElementString("IncomeFrom2", valor);
                            // Employer id at +1, principal flag at +37, office location at +5,
                            // nature at +3, start date from +36, +35 and +4, employees at +2 and
                            // merchant number at +50.
                            x.WriteElementString("EmployersIdentificationNo", M[1 + xx]);
                            x.WriteElementString("IndustrialCode", " ");
                            x.WriteElementString("Code", " ");

                            valor = " ";
                            if (M[37 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("FillInHerePrincipalIndustry", valor);

                            x.WriteElementString("LocationOfPrincipalOffice", M[5 + xx]);

                            x.WriteElementString("NatureOfProfession", M[3 + xx]);

                            x.WriteElementString("DateOperationsBegan", fc.FormatDat(M[36 + xx] + "-" + M[35 + xx] + "-" + M[4 + xx]));

                            x.WriteElementString("NumberOfEmployees", M[2 + xx]);
                            x.WriteElementString("MerchantRegistrationNo", M[50 + xx]);
                            x.WriteEndElement();

                            x.WriteStartElement("Part2");
                            // Part2 reads marker+6 to +10 in order.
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
                            // The meals total at +34 is written before the meals line at +27. The
                            // rest of Part3 runs from +11 to +33 in order.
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
                    // N is scanned for markers. Its fields are read relative to each marker, up to
                    // marker+47.
                    N = c.BinRecordLectorI(clienteid + AnejoN, Servidor);
                    if (N == null) { N = vacio; }
                    for (int xx = 0; xx < N.Length; xx++)
                    {
                        // Each DSP marker in N starts one ScheduleN.
                        if (DSP == N[xx])
                        {
                            x.WriteStartElement("ScheduleN");
                            x.WriteStartElement("Part1");
                            valor = "";
                            // Spouse at +37 wins over Taxpayer at +36. Neither set writes empty.
                            if (N[36 + xx] == "1") { valor = "Taxpayer"; }
                            if (N[37 + xx] == "1") { valor = "Spouse"; }
                            x.WriteElementString("RentalIncome", valor);

                            valor = " ";
                            if (N[35 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("FillInHerePrincipalBusiness", valor);
                            x.WriteElementString("Code", " ");
                            x.WriteElementString("LocationOfRentedProperty", N[5 + xx]);

                            valor = " ";
                            if (N[42 + xx] == "1") { valor = "Y"; } else { valor = "N"; }
                            x.WriteElementString("FullyTaxable", valor);
                            valor = "";
                            // When several act flags are set, Act135 wins because it is checked
                            // last.
                            if (N[39 + xx] == "1") { valor = "Act8"; }
                            // Worked case: +39 and +40 set gives "Act78", only +38 set gives
                            // "Act52", and none set writes empty.
                            if (N[38 + xx] == "1") { valor = "Act52"; }
                            if (N[40 + xx] == "1") { valor = "Act78"; }
                            if (N[41 + xx] == "1") { valor = "Act135"; }
                            x.WriteElementString("TaxInsentivesUnder", valor);
                            // The nature at +4, case at +3 and employees at +2 are written as
                            // stored.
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

                            // The exempt percent at +11 and amount at +12 do go through
                            // c.Formatint.
                            x.WriteStartElement("LessExemptAmount");
                            x.WriteElementString("Percent", c.Formatint(N[11 + xx]));
                            x.WriteElementString("Amount", c.Formatint(N[12 + xx]));
                            x.WriteEndElement();

                            x.WriteElementString("GainOrLoss", N[13 + xx]);

                            x.WriteStartElement("TaxOIncomeDerived");
                            // This uses the same rate rule as Schedule K. +43 to +46 give 10, 7, 4
                            // and 2, +47 takes the percent from +14, and the last set flag wins.
                            valor = " ";
                            if (N[43 + xx] == "1") { valor = "10"; }
                            if (N[44 + xx] == "1") { valor = "7"; }
                            if (N[45 + xx] == "1") { valor = "4"; }
                            if (N[46 + xx] == "1") { valor = "2"; }
                            if (N[47 + xx] == "1") { valor = N[14 + xx]; }
                            x.WriteElementString("Percent", c.Formatint(valor));
                            x.WriteElementString("Amount", c.Formatint(N[15 + xx]));
                            x.WriteEndElement();
                            x.WriteEndElement();

                            // The Part3 expenses run from marker+16 to +34 in order.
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
                // Shared by Schedules O and P. Each block resets both before its loop.
                int cxi;
                int addr;

                if (TipoAnejO)
                {
                    // Writes two ScheduleO elements, 20 fields apart. The first reads anejoO[1..8] and
                    // the second anejoO[21..28].
                    cxi = 0; addr = 0;
                    while (cxi < 2)
                    {
                        cxi = cxi + 1;
                        x.WriteStartElement("ScheduleO");
                        x.WriteElementString("AdjustedGrossIncome", c.Formatint(anejoO[1 + addr]));
                        x.WriteStartElement("Less");
                        x.WriteElementString("OrdinaryAndNecesaryExpenses", c.Formatint(anejoO[2 + addr]));
                        x.WriteElementString("LongTermCapital", c.Formatint(anejoO[3 + addr]));
                        x.WriteElementString("Total", c.Formatint(anejoO[4 + addr]));
                        x.WriteEndElement();
                        x.WriteElementString("AdjustedGrossIncomeForPurposes", c.Formatint(anejoO[5 + addr]));
                        x.WriteElementString("RegularTax", c.Formatint(anejoO[6 + addr]));
                        x.WriteElementString("ThisIsYourAlternateBasic", c.Formatint(anejoO[7 + addr]));
                        x.WriteElementString("ExcessOfAlternateBasic", c.Formatint(anejoO[8 + addr]));
                        x.WriteEndElement();

                        // The 20-field stride gives the second pass fields 21 to 28.
                        addr = addr + 20;
                    }
                }
                if (TipoAnejP)
                {
                    // Schedule P uses the same two-pass layout with a 20-field stride on anejoP.
                    cxi = 0; addr = 0;
                    while (cxi < 2)
                    {
                        cxi = cxi + 1;
                        x.WriteStartElement("ScheduleP");
                        // Worked second pass: addr is 20, so NetTaxableIncome reads anejoP[21] and
                        // GradualAdjustment reads anejoP[28].
                        x.WriteElementString("NetTaxableIncome", c.Formatint(anejoP[1 + addr]));
                        x.WriteElementString("Enter75000", c.Formatint(anejoP[2 + addr]));
                        x.WriteElementString("SubtractLine2", c.Formatint(anejoP[3 + addr]));
                        x.WriteElementString("Percent5Line3", c.Formatint(anejoP[4 + addr]));
                        x.WriteStartElement("Limit");
                        x.WriteElementString("Enter7310", c.Formatint(anejoP[5 + addr]));
                        x.WriteElementString("Plus33", c.Formatint(anejoP[6 + addr]));
                        x.WriteEndElement();
                        x.WriteElementString("TotalLimit", c.Formatint(anejoP[7 + addr]));
                        x.WriteElementString("GradualAdjustment", c.Formatint(anejoP[8 + addr]));
                        x.WriteEndElement();
                        addr = addr + 20;
                    }
                }

                string[] r;
                if (TipoAnejR)
                {
                    // r is scanned for markers in the same way as the other repeating schedules.
                    r = c.BinRecordLectorI(clienteid + AnejoR, Servidor);
                    // Since null is replaced by the fallback just above, the following null check
                    // always passes.
                    if (r == null) { r = vacio; }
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
                                // The entity names and prior-year basis, marker+1 to +6, are
                                // written as stored. The basis lines below go through c.Formatint.
                                x.WriteElementString("ColumnA", r[1 + xx]);
                                x.WriteElementString("ColumnB", r[2 + xx]);
                                x.WriteElementString("ColumnC", r[3 + xx]);
                                x.WriteEndElement();
                                x.WriteStartElement("AdjustedBasisAtTheEndOfThePreviousTaxYr");
                                x.WriteElementString("ColumnA", r[4 + xx]);
                                x.WriteElementString("ColumnB", r[5 + xx]);
                                x.WriteElementString("ColumnC", r[6 + xx]);
                                x.WriteEndElement();
                                // Basis increases are six lines of three columns from marker+7 to
                                // +24, then the totals from +25 to +27.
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
                                // Basis decreases are seven lines from marker+28 to +48. Their
                                // totals read +52 to +54.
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
                                // The adjusted basis at +55 to +57 closes Part1.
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
                                // The five Part2 summary values, +85 to +89, do go through
                                // c.Formatint. +89 is the furthest field read.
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
                    // Scan position in W2, advanced by one on each pass.
                    int W2n = 0;
                    // A missing W2 record writes an empty W2 element.
                    W2 = c.BinRecordLectorI(clienteid + W2data, Servidor);


                    // All the Form elements are children of this one W2 element.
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
                                // The names are at +18 and +39. The mailing address joins +16,
                                // +17, +19 and +22 with spaces, so an empty part leaves extra
                                // spaces: "A", "", "C" and "D" give "A  C D".
                                x.WriteElementString("FirstName", W2[18 + W2n]);
                                x.WriteElementString("SurName", W2[39 + W2n]);
                                x.WriteElementString("EmployeesMailingAddress", W2[16 + W2n] + " " + W2[17 + W2n] + " " + W2[19 + W2n] + " " + W2[22 + W2n]);
                                x.WriteElementString("EmployersName", W2[24 + W2n]);
                                // The employer address joins +25 to +28 in the same way. The phone
                                // is +29, and the two dates at +30 and +31 go through
                                // fc.FormatDat.
                                x.WriteElementString("EmployersMailingAddress", W2[25 + W2n] + " " + W2[26 + W2n] + " " + W2[27 + W2n] + " " + W2[28 + W2n]);
                                x.WriteElementString("EmployersTelephoneNumber", W2[29 + W2n]);
                                x.WriteElementString("PensionDate", fc.FormatDat(W2[30 + W2n]));
                                x.WriteElementString("CeaseOfOperationsDate", fc.FormatDat(W2[31 + W2n]));
                                x.WriteElementString("ControlNumber", W2[38 + W2n]);
                                // The employee SSN at +1 and the employer id at +32 lose their
                                // dashes.
                                x.WriteElementString("SocialSecurityNo", W2[1 + W2n].Replace("-", ""));
                                valor = "";
                                // "1" maps to M. Anything else, including empty, maps to S.
                                if (W2[34 + W2n] == "1") { valor = "M"; } else { valor = "S"; }
                                x.WriteElementString("CivilStatus", valor);
                                valor = "";
                                x.WriteElementString("EmployersIdentNo", W2[32 + W2n].Replace("-", ""));
                                x.WriteElementString("CostOfPensionorAnnuity", c.Formatint(W2[20 + W2n]));

                                // The pay amounts at +2 to +5 go through c.Formatint. The Total
                                // reads +51 and sits between tips and reimbursed expenses by
                                // element order.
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
                                valor = "";
                                // The pension and federal flags at +35 and +36 turn "1" into Y and
                                // anything else into N.
                                if (W2[35 + W2n] == "1") { valor = "Y"; } else { valor = "N"; }
                                x.WriteElementString("PensionIncome", valor);

                                valor = "";
                                if (W2[36 + W2n] == "1") { valor = "Y"; } else { valor = "N"; }
                                x.WriteElementString("FederalIncome", valor);
                                // Closes this Form. The scan continues at the next position.
                                x.WriteEndElement();

                            }
                            W2n = W2n + 1;


                        }
                    }



                    // Closes W2 after the scan, or straight away when the record is missing.
                    x.WriteEndElement();
                }

                // The treasury block is always written with empty placeholders.
                x.WriteStartElement("DeptTreasuryUseOnly");
                // The five user parts are fixed empty elements.
                x.WriteElementString("UserPart1", "");
                x.WriteElementString("UserPart2", "");
                x.WriteElementString("UserPart3", "");
                x.WriteElementString("UserPart4", "");
                x.WriteElementString("UserPart5", "");
                x.WriteEndElement();


                x.WriteStartElement("Payment");
                // The payment account repeats the Part5 bank fields from fLarga2, and its account type
                // follows the same rule of last set flag wins.
                x.WriteElementString("AccountInNameOf", fLarga2[56] + " " + fLarga2[57]);
                // AccountNo from fLarga2[54] and RouteNo from fLarga2[53] are written as stored.
                x.WriteElementString("AccountNo", fLarga2[54]);
                x.WriteElementString("RouteNo", fLarga2[53]);
                // Unlike Part5, there is no Savings default here. With neither fLarga2[85] nor
                // [86] set, AccountType is empty.
                valor = "";
                if (fLarga2[85] == "1")
                { valor = "Checks"; }
                if (fLarga2[86] == "1")
                { valor = "Savings"; }
                x.WriteElementString("AccountType", valor);
                // The amount and date come from properties that the caller must set before
                // calling. Their defaults are empty strings.
                x.WriteElementString("Amount", c.Formatint(pagoaefectuarElectr));
                // TransId, RecId and PaymentTime are fixed empty elements.
                x.WriteElementString("TransId", "");
                x.WriteElementString("RecId", "");
                x.WriteElementString("PaymentDate", fc.FormatDat(fechapagoarealisar));
                x.WriteElementString("PaymentTime", "");
                x.WriteEndElement();

                // Closes the root element. For the tags to match, every earlier section must have
                // closed its own elements.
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

                // Reached only after the file is closed and, in test mode, opened with the
                // launcher.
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
