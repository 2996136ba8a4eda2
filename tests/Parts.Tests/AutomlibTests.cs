using System;
using System.IO;
using System.Xml;
using automlib;
using Xunit;

namespace Parts.Tests
{
    /// <summary>
    /// xUnit creates a new instance for each test, so each test gets its own Servidor folder from
    /// Carpeta and its own c and d.
    /// </summary>
    public class AutomlibTests : Carpeta
    {
        private readonly Cautom c = new Cautom();
        private readonly Clasedata d = new Clasedata();

        [Fact]
        public void RecordStoreKeepsEachPairApart()
        {
            Assert.Null(c.BinRecordLectorI("77" + d.FLarga, Servidor));
            Assert.False(c.chekeaexitefileI("77" + d.FLarga, Servidor));
            // The null slot comes back as "" on the read below.
            c.GuardadatabinI(new[] { "uno", null, "tres" }, "77" + d.FLarga, Servidor);
            Assert.True(c.chekeaexitefileI("77" + d.FLarga, Servidor));
            Assert.Equal(new[] { "uno", "", "tres" }, c.BinRecordLectorI("77" + d.FLarga, Servidor));
            Assert.Null(c.BinRecordLector("77" + d.FLarga, Servidor));

            c.Guardadatabin(new[] { "a", "b" }, d.SetupyConfig, "");
            // A second save replaces the record and does not append to it, so only "c" is read
            // back.
            c.Guardadatabin(new[] { "c" }, d.SetupyConfig, "");
            Assert.Equal(new[] { "c" }, c.BinRecordLector(d.SetupyConfig, ""));
            Assert.Null(c.BinRecordLectorI(d.SetupyConfig, ""));
            string[] leido = c.BinRecordLector(d.SetupyConfig, "");
            // Changing the returned array does not change what the next read returns.
            leido[0] = "cambiado";
            Assert.Equal("c", c.BinRecordLector(d.SetupyConfig, "")[0]);
        }

        [Fact]
        public void LongForm2008HoldsTheSavedPages()
        {
            // The writer receives the same "77" prefix and Servidor, and the values saved here
            // must show up in its output.
            c.GuardadatabinI(Registro(200, 26, "1,234.5", 6, "1", 7, "1"), "77" + d.FLarga, Servidor);
            string[] heding = Registro(200, 28, "JUANA", 27, "M", 26, "RIVERA", 13, "581-00-1234", 5, "PONCE", 74, "PR", 6, "00731", 4, "juana@correo.pr");
            ClassXLm x = new ClassXLm();
            x.Servidor = Servidor;
            Assert.True(x.Guarda_FormaLargaxlm(Archivo("larga.xml"), "77", heding));

            XmlDocument doc = new XmlDocument();
            doc.Load(Archivo("larga.xml"));
            // Slot 26 "1,234.5" comes out with the comma dropped and two decimals.
            Assert.Equal("1234.50", Nodo(doc, "InterestIncome"));
            Assert.Equal("RIVERA", Nodo(doc, "LastName"));
            // The social security number loses its hyphens.
            Assert.Equal("581001234", Nodo(doc, "SocialSecurityNo"));
            Assert.Equal("PONCE", Nodo(doc, "PostalAddressCity"));
            Assert.Equal("PR", Nodo(doc, "PostalAddressState"));
            Assert.Equal("00731", Nodo(doc, "PostalAddressZipCode"));
            Assert.Equal("juana@correo.pr", Nodo(doc, "Email"));
            // No income source and no government contract box is checked.
            Assert.Equal("", Nodo(doc, "HighestSourceOfIncome"));
            Assert.Equal("1", Nodo(doc, "FillingStatus"));
            Assert.Equal("", Nodo(doc, "GovernmentContract"));
        }

        /// <summary>
        /// Returns the text of every descendant element of doc named nombre, in document order, or
        /// an empty array when none matches.
        /// </summary>
        private static string[] Todos(XmlNode doc, string nombre)
        {
            // Matching on local-name() ignores the namespace of the written XML.
            XmlNodeList l = doc.SelectNodes(".//*[local-name()='" + nombre + "']");
            string[] r = new string[l.Count];
            for (int i = 0; i < l.Count; i++) r[i] = l[i].InnerText;
            return r;
        }

        [Fact]
        public void LongForm2008SchedulesReadTheirOwnSlots()
        {
            // Each schedule gets its own record name, so these checks show that values from one
            // record never land in another schedule.
            c.GuardadatabinI(Registro(200, 32, "BANCO UNO", 36, "BANCO DOS"), "77" + d.AnejA, Servidor);
            c.GuardadatabinI(Registro(200, 1, "JEFE", 5, "ANA", 8, "A", 20, "LUIS", 17, "B", 63, "PEDRO", 109, "SOTO", 64, "2001-05-01"), "77" + d.AnejA1, Servidor);
            c.GuardadatabinI(Registro(200, 1, "ENTIDAD A", 2, "ENTIDAD B", 3, "ENTIDAD C", 4, "660000001", 5, "660000002", 6, "660000003", 7, "OTRO"), "77" + d.AnejoB, Servidor);
            c.GuardadatabinI(Registro(200, 11, "BANCO DOS", 12, "660000009", 112, "300"), "77" + d.AnejoF, Servidor);
            c.GuardadatabinI(Registro(200, 1, "DR. LOPEZ", 49, "100", 58, "900"), "77" + d.AnejoJ, Servidor);
            c.GuardadatabinI(Registro(200, 50, "1", 49, "1"), "77" + d.AnejoL, Servidor);
            c.GuardadatabinI(Registro(200, 38, "1"), "77" + d.AnejoM, Servidor);
            c.GuardadatabinI(Registro(200, 50, "75", 57, "123456", 58, "021000021", 59, "1"), "77" + d.FLarga2, Servidor);
            ClassXLm x = new ClassXLm();
            x.Servidor = Servidor;
            // The heading is all empty slots, so every value checked below must come from the
            // schedule records.
            Assert.True(x.Guarda_FormaLargaxlm(Archivo("larga.xml"), "77", Registro(200)));

            XmlDocument doc = new XmlDocument();
            doc.Load(Archivo("larga.xml"));
            // Slots 32 and 36 give two FinancialInst elements, in that order.
            Assert.Equal(new[] { "BANCO UNO", "BANCO DOS" }, Todos(doc, "FinancialInst"));
            // Only categories under Dependents are counted; "A" comes from slot 8 and "B" from
            // slot 17.
            Assert.Equal(new[] { "A", "B" }, Todos(doc.SelectSingleNode("//*[local-name()='Dependents']"), "Category"));
            // SecondLastName must be followed directly by DateOfBirth, written in the CCYY-MM-DD
            // form it was saved in.
            Assert.Contains("<SecondLastName>SOTO</SecondLastName><DateOfBirth>2001-05-01</DateOfBirth>", doc.SelectSingleNode("//*[local-name()='BeneficiariesEduContAcct']").InnerXml);
            Assert.Equal("ENTIDAD B", Nodo(doc, "ColumnB/NameOfEntity"));
            Assert.Equal("660000002", Nodo(doc, "ColumnB/EmployersIDNo"));
            Assert.Equal("660000003", Nodo(doc, "ColumnC/EmployersIDNo"));
            Assert.Equal("OTRO", Nodo(doc, "ColumnA/Other"));
            Assert.Equal("300.00", Nodo(doc, "ScheduleF/Part1/TotalTaxWithheld"));
            Assert.Equal("100.00", Nodo(doc, "MultiplyAdjustedGrossIncome/ColumnA"));
            Assert.Equal("900.00", Nodo(doc, "TotalAllowableDeduction"));
            // Boxes set to "1" come out as "Y"; the ScheduleM industry box, with no slot set for
            // it, comes out as "N".
            Assert.Equal("Y", Nodo(doc, "ScheduleL/Part1/FarmingIncome"));
            Assert.Equal("Y", Nodo(doc, "ScheduleL/Part1/FillInHerePrincipalIndustry"));
            Assert.Equal("Y", Nodo(doc, "ScheduleM/Part1/IncomeFrom"));
            Assert.Equal("N", Nodo(doc, "ScheduleM/Part1/FillInHerePrincipalIndustry"));
            Assert.Equal("123456", Nodo(doc, "Payment/AccountNo"));
            Assert.Equal("021000021", Nodo(doc, "Payment/RouteNo"));
            // Slot 59 set to "1" makes the account type "Checks".
            Assert.Equal("Checks", Nodo(doc, "Payment/AccountType"));
            Assert.Equal("75.00", Nodo(doc, "Payment/Amount"));
        }

        [Fact]
        public void ShortForm2008IsWrittenAndOpenedInTheViewer()
        {
            // Slot 15 of the first page holds the withheld tax, written as "2000.00".
            c.GuardadatabinI(Registro(200, 15, "2,000"), "77" + d.FCorta1, Servidor);
            // Slot 36 set to "1" becomes DeseasedDuringTheYear "Y".
            string[] heding = Registro(200, 28, "PEDRO", 26, "COLON", 36, "1", 53, "15", 54, "03", 55, "2008");
            ClassXLm x = new ClassXLm();
            x.Servidor = Servidor;
            Assert.True(x.Guarda_Formacortaxlm(Archivo("corta.xml"), "77", heding));

            string xml = File.ReadAllText(Archivo("corta.xml"));
            Assert.Contains("PR481_2008", xml);
            Assert.Contains("<DeseasedDuringTheYear>Y</DeseasedDuringTheYear>", xml);
            Assert.Contains("<TotalIncomeTaxWithheld>2000.00</TotalIncomeTaxWithheld>", xml);
            // Writing the short form also opens it: Visor polls the viewer log named in VIEWER_LOG
            // by Carpeta for up to 5 seconds until the file name appears.
            Assert.Contains("corta.xml", Visor("corta.xml"));
        }

        [Fact]
        public void ShortForm2008ReadsAccountsAndDepreciationFromTheirOwnSlots()
        {
            // Page 2 slots 11, 12 and 13 feed AdjustedGrossIncome, StdDedPersExeption and the
            // retirement contributions, in that order.
            c.GuardadatabinI(Registro(200, 11, "30,000", 12, "3,500", 13, "1,000"), "77" + d.FCorta2, Servidor);
            // Slot 31 set to "1" on page 3 is the account box that yields "Checks" in both Part5
            // and Payment.
            c.GuardadatabinI(Registro(200, 12, "250", 20, "250", 31, "1"), "77" + d.FCorta3, Servidor);
            // The setup record is saved with an empty folder argument and holds the registration
            // number at slot 12.
            c.GuardadatabinI(Registro(30, 12, "REG-77"), d.SetupyConfig, "");
            // This 18-slot record holds two rows, set at slots 0, 7, 8 and at 9, 16, 17, which
            // become two ScheduleI elements.
            c.GuardadatabinI(Registro(18, 0, "EQUIPO", 7, "1,000", 8, "1", 9, "AUTO", 16, "500", 17, "2"), "77" + d.AnejoI2, Servidor);
            ClassXLm x = new ClassXLm();
            x.Servidor = Servidor;
            x.TipoAnejI = true;
            Assert.True(x.Guarda_Formacortaxlm(Archivo("corta.xml"), "77", Registro(200, 5, "PONCE", 74, "PR")));

            XmlDocument doc = new XmlDocument();
            doc.Load(Archivo("corta.xml"));
            Assert.Equal("PR", Nodo(doc, "PostalAddresState"));
            Assert.Equal("30000.00", Nodo(doc, "Part3/AdjustedGrossIncome"));
            Assert.Equal("3500.00", Nodo(doc, "StdDedPersExeption"));
            Assert.Equal("1000.00", Nodo(doc, "TotContributionsIndRetirementAcct"));
            Assert.Equal("REG-77", Nodo(doc, "Part5/RegistrationNo"));
            Assert.Equal("Checks", Nodo(doc, "Part5/TypeAccount"));
            Assert.Equal("Checks", Nodo(doc, "Payment/AccountType"));
            XmlNodeList i = doc.SelectNodes("//*[local-name()='ScheduleI']");
            Assert.Equal("EQUIPO", Nodo(i[0], "PropertyClassification"));
            // Each ScheduleI holds only its own row's classification.
            Assert.Equal(new[] { "EQUIPO" }, Todos(i[0], "PropertyClassification"));
            // The first row's "1,000" appears as the Part2 Total of the first ScheduleI.
            Assert.Equal("1000.00", i[0].SelectSingleNode(".//*[local-name()='Part2']/*[local-name()='Total']").InnerText);
            Assert.Equal(new[] { "AUTO" }, Todos(i[1], "PropertyClassification"));

            // With neither account box checked, no account type and no amount are written.
            c.GuardadatabinI(Registro(200, 20, "250"), "77" + d.FCorta3, Servidor);
            Assert.True(x.Guarda_Formacortaxlm(Archivo("corta.xml"), "77", Registro(200)));
            doc.Load(Archivo("corta.xml"));
            Assert.Equal("", Nodo(doc, "Part5/TypeAccount"));
            Assert.Equal("", Nodo(doc, "Payment/AccountType"));
            // Nodo tells an empty element ("") from a missing one (null): the account type is
            // written empty, while Payment/Amount is left out.
            Assert.Null(Nodo(doc, "Payment/Amount"));
        }

        [Fact]
        public void IvuReturnHoldsHeaderAndAmounts()
        {
            // The IVU heading uses 80 slots and the amounts use 40.
            string[] heading = Registro(80, 37, "COLMADO LA ESQUINA", 78, "1234567", 10, "660123456");
            string[] datas = Registro(40, 1, "10,500.25", 2, "500", 22, "03", 21, "150.00", 17, "2009");
            ClassXLm x = new ClassXLm();
            Assert.True(x.Guarda_FormaIvuef(Archivo("ivu.xml"), "77", heading, datas));

            XmlDocument doc = new XmlDocument();
            doc.Load(Archivo("ivu.xml"));
            // These paths have no local-name() test, so they only match because the IVU elements
            // carry no namespace.
            Assert.Equal("10500.25", doc.SelectSingleNode("//TotalSales").InnerText);
            Assert.Equal("500.00", doc.SelectSingleNode("//ExemptSales").InnerText);
            Assert.Equal("1234567", doc.SelectSingleNode("//MerchantRegistrationNo").InnerText);
            // PeriodMonthYear joins month slot 22 and year slot 17: "03" and "2009" give "032009".
            Assert.Equal("032009", doc.SelectSingleNode("//PeriodMonthYear").InnerText);
            Assert.Equal("2009", doc.SelectSingleNode("//Year").InnerText);
            Assert.Equal("150.00", doc.SelectSingleNode("//TotalPaymentAmount").InnerText);
        }

        [Fact]
        public void LicenceHelpersRefuseAWrongId()
        {
            // GeneraId reads this machine's disk serial, so only the length and suffixes are
            // checked, not the id itself.
            Classeencriptaydecripta e = new Classeencriptaydecripta();
            string id = e.GeneraId(1);
            Assert.Equal(13, id.Length);
            Assert.EndsWith("234", id);
            // Any typoprog other than 1 gives the suffix "0", at index 10 after the 10-character
            // padded serial.
            Assert.Equal("0", e.GeneraId(2).Substring(10));
            Assert.Equal("12", e.Generacodigoact("GT"));
            // Probarid returns false both for a hand-made id and for a GeneraId result.
            Assert.False(e.Probarid("JUANA", "1Z2ZABC"));
            Assert.False(e.Probarid("JUANA", id));
            // The serial holds only letters of GeneraSerial's digit table.
            Assert.Matches("^[CJEKGHILNO]+$", e.GeneraSerial("abc"));
        }

        [Fact]
        public void AmountsAndParsersReadCommasAsThousands()
        {
            // Formatint strips thousands commas and rounds to a whole number ("1,234.56" gives
            // "1235"). It returns "0" for "" and leaves text with hyphens unchanged, as the date
            // case shows.
            Assert.Equal("0", c.Formatint(""));
            Assert.Equal("1234567", c.Formatint("1,234,567"));
            Assert.Equal("1235", c.Formatint("1,234.56"));
            Assert.Equal("0.00", c.tranformatode(null));
            Assert.Equal("1234.56", c.tranformatode("1,234.56"));
            Assert.Equal("2-3-2009", c.Formatint("2-3-2009"));
            // tranformacadeadouble accepts a leading decimal point and gives 0 for non-numeric
            // text.
            Assert.Equal(0.015, c.tranformacadeadouble(".015"));
            Assert.Equal(1234.5, c.tranformacadeadouble("1,234.5"));
            Assert.Equal(0, c.tranformacadeadouble("abc"));
            // tranformacadeainte truncates rather than rounds, and null gives 0; the long variant
            // handles values beyond the int range.
            Assert.Equal(1234, c.tranformacadeainte("1,234.9"));
            Assert.Equal(0, c.tranformacadeainte(null));
            Assert.Equal(9876543210L, c.tranformacadealong("9,876,543,210"));
            // quitarcentabosSolamente drops only the cents and keeps the comma; quitaPunto
            // followed by quitqcoma removes both separators.
            Assert.Equal("1,234", c.quitarcentabosSolamente("1,234.50"));
            Assert.Equal("123450", c.quitqcoma(c.quitaPunto("1,234.50")));
            // quitaletras removes letters and keeps digits and hyphens.
            Assert.Equal("12-34", c.quitaletras("ab12-34c"));
        }

        [Fact]
        public void IdsAndZipCodesAreNormalized()
        {
            // FormatZZ fills a missing plus-four with "0000", inserts the hyphen into nine digits,
            // and gives "" for a lone hyphen.
            Assert.Equal("00901-0000", c.FormatZZ("00901-"));
            Assert.Equal("00901-1234", c.FormatZZ("009011234"));
            Assert.Equal("", c.FormatZZ("-"));
            // Hyphens are removed from the social security number, and spaces from the name
            // pattern.
            Assert.Equal("581001234", c.formatear_seguro_sexsual("581-00-1234"));
            Assert.Equal("JUANRIVERA", c.formatear_seguro_sexsualPatron("JUAN RIVERA"));
            Assert.NotNull(c.Company);
        }

        [Fact]
        public void DatesPassTheirOwnOutputUnchanged()
        {
            Classfechas1 fc = new Classfechas1();
            // Day-first input with a one-digit month is read and written as CCYY-MM-DD.
            Assert.Equal("2009-03-15", fc.FormatDat("15/3/2009"));
            // The two-digit year 09 is taken as 2009, and the output fed back in passes unchanged.
            Assert.Equal("2009-03-15", fc.transformaDD_MM_YYYYaxlmdate(fc.FormatDat("15-03-09")));
            Assert.Equal("2009-03-15", fc.formatofechaCCYY_MM_DDEfile(fc.formatofechaCCYY_MM_DDEfile("15/03/2009")));
            Assert.Equal("2009-03-15", c.formaFechaEfile("15/3/2009"));
            // Today's date, already in output form, passes through unchanged.
            Assert.Equal(fc.fechahuy(), fc.FormatDat(fc.fechahuyEfile()));
            Assert.Equal("", fc.FormatDat("//"));
            Assert.Equal("", fc.FormatDat(null));
            // February 31 fails the DaysInMonth check and gives "", like the other non-dates.
            Assert.Equal("", fc.FormatDat("31/02/2009"));
        }

        [Fact]
        public void BlockMarkerIsSeparador()
        {
            // The block marker DSP must be exactly "separador".
            Assert.Equal("separador", d.DSP);
        }
    }
}
