/*
 * Exercises the Garmebex writers end to end. Each test seeds client records with
 * Cautom.GuardadatabinI under keys made of the client id "9" plus a Clasedata name, turns on the
 * writer's Tipo switches, calls a Guarda_ method, and reads the written XML back to check element
 * values. The long form ClassXLMLARGA and the short form ClassXLmcorta build schedules and W-2
 * blocks from those records, so the records must be saved before the Guarda_ call. ClassXLmdomi
 * and ClassEfile1040l are checked through their envelope and package files. ClassEfilesuport and
 * Efiledataextra are saved through one instance and read back through the constructor of another.
 */
using System;
using System.IO;
using System.Xml;
using automlib;
using Garmebex;
using Xunit;

namespace Parts.Tests
{
    public class GarmebexTests : Carpeta
    {
        /// <summary>
        /// Every test writes its seed records through this shared instance before it builds the
        /// object under test.
        /// </summary>
        private readonly Cautom c = new Cautom();
        private readonly Clasedata d = new Clasedata();

        /// <summary>
        /// Loads a written file as a DOM. Tests query it with local-name() XPath, so the namespaces
        /// of the written files never have to be declared.
        /// </summary>
        private XmlDocument Carga(string archivo)
        {
            XmlDocument doc = new XmlDocument();
            doc.Load(Archivo(archivo));
            return doc;
        }

        /// <summary>
        /// Seeds the long-form record and the E and M schedules whatever e and m are, then returns
        /// a writer whose E and M switches follow them. Because the records are always present, a
        /// schedule that is missing from the output can only have been left out by its switch.
        /// </summary>
        private ClassXLMLARGA Larga(bool e, bool m)
        {
            // The values "500" and "120" at slots 47 and 50 are expected back as BalancependdePago
            // and CantidadaReint, and "500" also as BalanceTaxDueLine38.
            c.GuardadatabinI(Registro(170, 47, "500", 50, "120"), "9" + d.FLarga2, Servidor);
            // Schedule E: two blocks marked with DSP at 0 and 150.
            c.GuardadatabinI(Registro(300, 0, d.DSP, 1, "EDIFICIO", 150, d.DSP, 151, "EQUIPO"), "9" + d.AnejoE, Servidor);
            // Schedule M: two blocks at 0 and 200; the flag 37 slots into each block.
            c.GuardadatabinI(Registro(400, 0, d.DSP, 37, "1", 200, d.DSP, 201, "660000001", 237, "1"), "9" + d.AnejoM, Servidor);
            ClassXLMLARGA x = new ClassXLMLARGA();
            x.Servidor = Servidor;
            x.TipoAnejE = e;
            x.TipoAnejM = m;
            return x;
        }

        /// <summary>
        /// Both switches are on, so each DSP-marked block becomes its own element, in block order.
        /// The M flag at 237 is slot 37 of the block that starts at 200, so only the second
        /// ScheduleM carries Y.
        /// </summary>
        [Fact]
        public void LongForm2009WritesSchedulesFromTheirOwnBlocks()
        {
            ClassXLMLARGA x = Larga(true, true);
            // The call returns true on a successful write. The heading carries "ANA" at slot 28.
            Assert.True(x.Guarda_FormaLargaxlm(Archivo("larga.xml"), "9", Registro(200, 28, "ANA")));
            Assert.Equal("500", x.BalancependdePago);
            Assert.Equal("120", x.CantidadaReint);

            XmlDocument doc = Carga("larga.xml");
            Assert.Equal("PR482_2009", doc.DocumentElement.LocalName);
            Assert.Equal("500", Nodo(doc, "BalanceTaxDueLine38"));
            XmlNodeList e = doc.SelectNodes("//*[local-name()='ScheduleE']");
            Assert.Equal(2, e.Count);
            Assert.Contains("EDIFICIO", e[0].InnerXml);
            Assert.Contains("EQUIPO", e[1].InnerXml);
            XmlNodeList m = doc.SelectNodes("//*[local-name()='ScheduleM']");
            Assert.Equal(2, m.Count);
            Assert.Contains("<FillInHerePrincipalIndustry>Y</FillInHerePrincipalIndustry>", m[1].OuterXml);
        }

        [Fact]
        public void LongForm2009SchedulesReadTheirOwnSlots()
        {
            // Each schedule gets its own record, with values only at the slots that schedule is
            // expected to read. A schedule that read a neighbour's record or slots would miss
            // them.
            c.GuardadatabinI(Registro(200, 33, "BANCO UNO", 37, "BANCO DOS"), "9" + d.AnejA, Servidor);
            c.GuardadatabinI(Registro(200, 2, "NENE", 11, "NINA"), "9" + d.AnejoCH, Servidor);
            c.GuardadatabinI(Registro(200, 1, "ENTIDAD A", 2, "ENTIDAD B", 5, "660000002"), "9" + d.AnejoB, Servidor);
            c.GuardadatabinI(Registro(200, 31, "1"), "9" + d.AnejoBcb, Servidor);
            // The DSP marker at 0 opens a single block, so the partnership name, EIN and amount
            // sit at slots 48, 49 and 50 of that block.
            c.GuardadatabinI(Registro(200, 0, d.DSP, 48, "SOCIEDAD", 49, "660000005", 50, "900"), "9" + d.AnejoFp2, Servidor);
            c.GuardadatabinI(Registro(200, 50, "1"), "9" + d.AnejoL, Servidor);
            // Eighteen slots hold two rows of nine: row one at 0, 7 and 8, and row two at 9, 16
            // and 17. Two ScheduleI elements are expected, EQUIPO and then AUTO.
            c.GuardadatabinI(Registro(18, 0, "EQUIPO", 7, "1,000", 8, "1", 9, "AUTO", 16, "500", 17, "2"), "9" + d.AnejoI2, Servidor);
            // The setup record is saved with no client prefix and an empty server argument. Zip
            // 00731 at slot 14 and extension 1234 at slot 21 are expected joined as 00731-1234 in
            // Part5.
            c.GuardadatabinI(Registro(30, 11, "PONCE", 13, "PR", 14, "00731", 21, "1234"), d.SetupyConfig, "");
            ClassXLMLARGA x = new ClassXLMLARGA();
            x.Servidor = Servidor;
            x.TipoAnejA = x.TipoAnejCH = x.TipoAnejB = x.TipoAnejC = x.TipoAnejF = x.TipoAnejL = x.TipoAnejI = true;
            // The heading is empty, so every schedule value has to come from the seeded records.
            Assert.True(x.Guarda_FormaLargaxlm(Archivo("larga.xml"), "9", Registro(200)));

            XmlDocument doc = Carga("larga.xml");
            Assert.Equal(2, doc.SelectNodes("//*[local-name()='FinancialInst']").Count);
            Assert.Equal("NINA", Nodo(doc, "ScheduleCH/Part2/NameOfChild"));
            Assert.Equal("ENTIDAD B", Nodo(doc, "ColumnB/NameOfEntity"));
            Assert.Equal("660000002", Nodo(doc, "ColumnB/EmployersIDNo"));
            // AnejoBcb slot 31 set to "1" is expected to select Section4A, with the Investment Act
            // choice and CreditClaimedForTaxes left empty.
            Assert.Equal("Section4A", Nodo(doc, "Section"));
            Assert.Equal("", Nodo(doc, "CreditForInvestmentActNo362Choice"));
            Assert.Equal("", Nodo(doc, "CreditClaimedForTaxes"));
            Assert.Equal("SOCIEDAD", Nodo(doc, "SpecialPartnershipsProfit/PayersName"));
            Assert.Equal("660000005", Nodo(doc, "SpecialPartnershipsProfit/EmployersIdNo"));
            // AnejoL slot 50 set to "1" is expected to come out as Y.
            Assert.Equal("Y", Nodo(doc, "FarmingIncome"));
            Assert.Equal("PONCE", Nodo(doc, "Part5/City"));
            Assert.Equal("PR", Nodo(doc, "Part5/State"));
            Assert.Equal("00731-1234", Nodo(doc, "Part5/ZipCode"));
            XmlNodeList i = doc.SelectNodes("//*[local-name()='ScheduleI']");
            Assert.Contains("<PropertyClassification>EQUIPO</PropertyClassification>", i[0].InnerXml);
            // Each depreciation row must stay in its own ScheduleI, so AUTO must not appear in the
            // first one.
            Assert.DoesNotContain("AUTO", i[0].InnerXml);
            // Commas are stripped from amounts, so "1,000" is written as 1000.
            Assert.Contains("<Total>1000</Total>", i[0].InnerXml);
            Assert.Contains("<PropertyClassification>AUTO</PropertyClassification>", i[1].InnerXml);
            Assert.Contains("<Total>500</Total>", i[1].InnerXml);
        }

        [Fact]
        public void LongForm2009LeavesOutASwitchedOffSchedule()
        {
            // These are the same seeded records as the first test, but with both switches off.
            // Nodo returning null shows that neither schedule element was written.
            Assert.True(Larga(false, false).Guarda_FormaLargaxlm(Archivo("larga.xml"), "9", Registro(200)));
            XmlDocument doc = Carga("larga.xml");
            Assert.Null(Nodo(doc, "ScheduleE"));
            Assert.Null(Nodo(doc, "ScheduleM"));
        }

        [Fact]
        public void FailedWriteIsReportedAsFalse()
        {
            ClassXLMLARGA x = Larga(true, false);
            // A heading of ten null strings is expected to make the long-form write return false
            // rather than throw. The short form is given a path inside a folder that does not
            // exist.
            Assert.False(x.Guarda_FormaLargaxlm(Archivo("larga.xml"), "9", new string[10]));
            ClassXLmcorta corta = new ClassXLmcorta();
            Assert.False(corta.Guarda_Formacortaxlm(Archivo(Path.Combine("no-such-folder", "c.xml")), "9", Registro(200)));
        }

        /// <summary>
        /// Seeds the short-form record with "75" at slot 20 and reintegro at slot 21, two W-2
        /// blocks, and the setup record. It returns a writer with W-2 output on and a payment date
        /// and amount set. Whether that payment survives depends on reintegro.
        /// </summary>
        private ClassXLmcorta Corta(string reintegro)
        {
            c.GuardadatabinI(Registro(60, 20, "75", 21, reintegro), "9" + d.FCorta3, Servidor);
            // The W-2 blocks start at 0 and 60, so ROSA at 78 is slot 18 of block two, the same
            // slot LUIS holds in block one. "25,000.40" is expected as 25000, with the comma and
            // cents dropped.
            c.GuardadatabinI(Registro(120, 0, d.DSP, 18, "LUIS", 39, "ORTIZ", 2, "25,000.40", 60, d.DSP, 78, "ROSA"), "9" + d.W2data, Servidor);
            c.GuardadatabinI(Registro(30, 8, "66-1234567", 11, "PONCE"), d.SetupyConfig, "");
            ClassXLmcorta x = new ClassXLmcorta();
            x.Servidor = Servidor;
            x.TipoW2 = true;
            // The date is given day-first and is expected written as 2010-04-15.
            x.fechapagoarealisar = "15/04/2010";
            x.pagoaefectuarElectr = "75";
            return x;
        }

        [Fact]
        public void ShortForm2009WritesW2BlocksAndOpensTheFileWhenTesting()
        {
            ClassXLmcorta x = Corta("300");
            // With Prueva set, the written file is expected to be handed to the viewer, and Visor
            // reports this.
            x.Prueva = true;
            // Slots 38 and 36 set to "1" are expected to produce the DeseasedDuringTheYear and
            // Amended flags. The dashed number at 28 is expected with its dashes removed.
            string[] heding = Registro(200, 38, "1", 36, "1", 28, "581-00-1234");
            Assert.True(x.Guarda_Formacortaxlm(Archivo("corta.xml"), "9", heding));

            XmlDocument doc = Carga("corta.xml");
            Assert.Equal("PR481_2009", doc.DocumentElement.LocalName);
            Assert.Equal("Y", Nodo(doc, "DeseasedDuringTheYear"));
            Assert.Equal("Y", Nodo(doc, "Amended"));
            Assert.Equal("581001234", Nodo(doc, "SocialSecurityNo"));
            // Only Form children of W2 are counted, one for each DSP block.
            XmlNodeList w2 = doc.SelectNodes("//*[local-name()='W2']/*[local-name()='Form']");
            Assert.Equal(2, w2.Count);
            Assert.Contains("<Wages>25000</Wages>", w2[0].OuterXml);
            Assert.Contains("ROSA", w2[1].OuterXml);
            Assert.Equal("66-1234567", Nodo(doc, "EmployersIdentificationNo"));
            Assert.Equal("PONCE", Nodo(doc, "City"));
            Assert.Equal("2010-04-15", Nodo(doc, "PaymentDate"));
            Assert.Equal("75", x.BalancependdePago);
            Assert.Contains("corta.xml", Visor("corta.xml"));
        }

        [Fact]
        public void ShortForm2009WritesDepreciationByOwnerAndAScheduleCOWithoutDetails()
        {
            ClassXLmcorta x = Corta("0");
            x.TipoAnejI = x.TipoAnejCO = true;
            c.GuardadatabinI(Registro(18, 0, "EQUIPO", 7, "1,000", 8, "1", 9, "AUTO", 16, "500", 17, "2"), "9" + d.AnejoI2, Servidor);
            c.GuardadatabinI(Registro(200, 5, "100"), "9" + d.AnejoCO, Servidor);
            // The depreciation rows are expected tagged Taxpayer. CO slot 5, holding 100, is
            // expected in Item1 ColumnA Total, with no Amount element under Item1.
            Assert.True(x.Guarda_Formacortaxlm(Archivo("corta.xml"), "9", Registro(200)));

            XmlDocument doc = Carga("corta.xml");
            XmlNodeList i = doc.SelectNodes("//*[local-name()='ScheduleI']");
            Assert.Contains("<FillIn>Taxpayer</FillIn>", i[0].OuterXml);
            Assert.Contains("<PropertyClassification>EQUIPO</PropertyClassification>", i[0].InnerXml);
            Assert.Contains("<Total>1000</Total>", i[0].InnerXml);
            Assert.Contains("<PropertyClassification>AUTO</PropertyClassification>", i[1].InnerXml);
            Assert.Equal("100", Nodo(doc, "ScheduleCO/Item1/ColumnA/Total"));
            Assert.Null(doc.SelectSingleNode("//*[local-name()='ScheduleCO']/*[local-name()='Item1']//*[local-name()='Amount']"));
        }

        [Fact]
        public void ShortForm2009WithoutRefundClearsThePayment()
        {
            // A refund of "0" is expected to clear both payment fields on the writer and leave
            // PaymentDate empty. Prueva stays unset, so no viewer log may appear.
            ClassXLmcorta x = Corta("0");
            Assert.True(x.Guarda_Formacortaxlm(Archivo("corta.xml"), "9", Registro(200)));
            Assert.Equal("", x.fechapagoarealisar);
            Assert.Equal("", x.pagoaefectuarElectr);
            Assert.Equal("", Nodo(Carga("corta.xml"), "PaymentDate"));
            Assert.False(File.Exists(Archivo("viewer.log")));
        }

        [Fact]
        public void Package94xWritesEnvelopeReturnDataAndMime()
        {
            // The EIN is at slot 12 and the name at slot 37.
            string[] empresa = Registro(40, 12, "660123456", 37, "PANADERIA LA FE");
            ClassXLmdomi x = new ClassXLmdomi();
            // Kind 1 writes the annual 940PR. The return data is read back from the name prefixed
            // with 1, while the envelope keeps the bare name.
            Assert.True(x.Guarda_94xlm("anual.xml", Registro(50, 1, "2009"), empresa, 1, null));
            XmlDocument datos = Carga("1anual.xml");
            Assert.Equal("940PR", Nodo(datos, "ReturnType"));
            Assert.NotNull(Nodo(datos, "IRS940PR"));
            Assert.Equal("660123456", datos.SelectSingleNode("//*[local-name()='Business']/*[local-name()='EIN']").InnerText);

            // Kind 2 writes the quarterly 941PR. dias slot 94, "4500", is expected as
            // TotalQuarterLiability, and the MIME package is read from the name prefixed with 3
            // plus .TXT.
            string[] dias = Registro(98, 36, "1500", 94, "4500");
            Assert.True(x.Guarda_94xlm("trimestre.xml", Registro(50), empresa, 2, dias));
            datos = Carga("1trimestre.xml");
            Assert.Equal("941PR", Nodo(datos, "ReturnType"));
            Assert.Equal("4500", Nodo(datos, "TotalQuarterLiability"));
            string mime = File.ReadAllText(Archivo("3trimestre.xml.TXT"));
            // Every MIME part header must be followed by a blank line before its body, so each
            // check joins the header, two newlines and the start of the body.
            string fin = Environment.NewLine;
            Assert.Contains("Content-Description: Tax return" + fin + fin + "--MIME94xBoundary", mime);
            Assert.Contains("Content-Location: Envelope94x" + fin + fin + "<", mime);
            Assert.Contains("Content-Location: locasionnn12458ghjk" + fin + fin + "<", mime);
            // The xsi schemaLocation attribute is looked up by namespace URI, so any prefix
            // passes.
            Assert.Equal("http://www.irs.gov/efile ReturnData941PR.xsd", datos.DocumentElement.GetAttribute("schemaLocation", "http://www.w3.org/2001/XMLSchema-instance"));
            XmlDocument sobre = Carga("trimestre.xml");
            Assert.NotNull(sobre.SelectSingleNode("//*[local-name()='Body' and namespace-uri()='http://schemas.xmlsoap.org/soap/envelope/']"));
            Assert.Equal("locasionnn12458ghjk", ((XmlElement) sobre.SelectSingleNode("//*[local-name()='ItemReference']")).GetAttribute("contentLocation"));
            Assert.Contains("IRS941PRScheduleB", mime);
            // The package must end with the closing boundary marker. Trailing whitespace is
            // ignored.
            Assert.EndsWith("--MIME94xBoundary--", mime.TrimEnd());
            Assert.NotNull(Nodo(Carga("trimestre.xml"), "TransmissionHeader"));
            Assert.Contains("3trimestre.xml.TXT", Visor("3trimestre.xml.TXT"));
        }

        [Fact]
        public void Envelope1040DeclaresItsPrefix()
        {
            ClassEfile1040l x = new ClassEfile1040l();
            // Only an envelope is written. TransmissionHeader has to resolve to the efile
            // namespace.
            Assert.True(x.Guarda_1040(Archivo("1040.xml"), null, null, 1, null));
            Assert.Equal("http://www.irs.gov/efile", Carga("1040.xml").SelectSingleNode("//*[local-name()='TransmissionHeader']").NamespaceURI);
        }

        [Fact]
        public void EfileStatusAndUserRecordRoundTrip()
        {
            ClassEfilesuport s = new ClassEfilesuport();
            s.Servidor = Servidor;
            s.Clientid = "9";
            s.Eileconfirmacionnum = "R-1001";
            s.Eileconfecha = "2010-04-01";
            s.EileHorarad = "10:15";
            s.EileTipoforma = "PR481";
            s.EileUltimomensaje = "OK";
            s.EfileConfirmado = true;
            s.Comopaga = 2;
            s.CantidadaReint = "300";
            s.fechapagoarealisar = "2010-04-15";
            s.pagoaefectuarElectr = "75";
            s.BalancependdePago = "0";
            // guardavalorefile stores the e-file fields and guardavaTRasaDELOgin stores the login
            // pair. The (server, client) constructor below reads both back.
            s.guardavalorefile();
            s.DATADECREARUSUARIO = new[] { "usuario", "clave" };
            s.guardavaTRasaDELOgin();

            ClassEfilesuport r = new ClassEfilesuport(Servidor, "9");
            Assert.True(r.Efiletienedata);
            Assert.Equal("R-1001", r.Eileconfirmacionnum);
            Assert.Equal("10:15", r.EileHorarad);
            Assert.Equal("PR481", r.EileTipoforma);
            Assert.True(r.EfileConfirmado);
            Assert.Equal(2, r.Comopaga);
            Assert.Equal("300", r.CantidadaReint);
            Assert.Equal("2010-04-15", r.fechapagoarealisar);
            Assert.Equal("75", r.pagoaefectuarElectr);
            Assert.Equal(new[] { "usuario", "clave" }, r.DATADECREARUSUARIO);
            // A client with nothing saved reports no data.
            Assert.False(new ClassEfilesuport(Servidor, "otro").Efiletienedata);
        }

        [Fact]
        public void ExtraDataRoundTrips()
        {
            Efiledataextra e = new Efiledataextra();
            e.Servidor = Servidor;
            e.Clientid = "9";
            e.DATAD = "cero";
            e.DATAD9 = "nueve";
            e.guarda();
            Efiledataextra r = new Efiledataextra(Servidor, "9");
            Assert.Equal("cero", r.DATAD);
            Assert.Equal("nueve", r.DATAD9);
            // An unsaved client is expected to read as an empty string, not null.
            Assert.Equal("", new Efiledataextra(Servidor, "otro").DATAD);
        }
    }
}
