using System;
using System.IO;
using System.Xml;
using automlib;
using Xunit;

namespace Parts.Tests
{
    public class AutomlibTests : Carpeta
    {
        private readonly Cautom c = new Cautom();
        private readonly Clasedata d = new Clasedata();

        [Fact]
        public void RecordStoreKeepsEachPairApart()
        {
            Assert.Null(c.BinRecordLectorI("77" + d.FLarga, Servidor));
            Assert.False(c.chekeaexitefileI("77" + d.FLarga, Servidor));
            c.GuardadatabinI(new[] { "uno", null, "tres" }, "77" + d.FLarga, Servidor);
            Assert.True(c.chekeaexitefileI("77" + d.FLarga, Servidor));
            Assert.Equal(new[] { "uno", "", "tres" }, c.BinRecordLectorI("77" + d.FLarga, Servidor));
            Assert.Null(c.BinRecordLector("77" + d.FLarga, Servidor));

            c.Guardadatabin(new[] { "a", "b" }, d.SetupyConfig, "");
            c.Guardadatabin(new[] { "c" }, d.SetupyConfig, "");
            Assert.Equal(new[] { "c" }, c.BinRecordLector(d.SetupyConfig, ""));
            Assert.Null(c.BinRecordLectorI(d.SetupyConfig, ""));
            string[] leido = c.BinRecordLector(d.SetupyConfig, "");
            leido[0] = "cambiado";
            Assert.Equal("c", c.BinRecordLector(d.SetupyConfig, "")[0]);
        }

        [Fact]
        public void LongForm2008HoldsTheSavedPages()
        {
            c.GuardadatabinI(Registro(200, 26, "1,234.5"), "77" + d.FLarga, Servidor);
            string[] heding = Registro(200, 28, "JUANA", 26, "RIVERA", 43, "581-00-1234");
            ClassXLm x = new ClassXLm();
            x.Servidor = Servidor;
            Assert.True(x.Guarda_FormaLargaxlm(Archivo("larga.xml"), "77", heding));

            XmlDocument doc = new XmlDocument();
            doc.Load(Archivo("larga.xml"));
            Assert.Equal("1234.50", doc.SelectSingleNode("//*[local-name()='InterestIncome']").InnerText);
            Assert.Contains("RIVERA", doc.OuterXml);
            Assert.Contains("581001234", doc.OuterXml);
        }

        [Fact]
        public void ShortForm2008IsWrittenAndOpenedInTheViewer()
        {
            c.GuardadatabinI(Registro(200, 15, "2,000"), "77" + d.FCorta1, Servidor);
            string[] heding = Registro(200, 28, "PEDRO", 26, "COLON", 36, "1", 53, "15", 54, "03", 55, "2008");
            ClassXLm x = new ClassXLm();
            x.Servidor = Servidor;
            Assert.True(x.Guarda_Formacortaxlm(Archivo("corta.xml"), "77", heding));

            string xml = File.ReadAllText(Archivo("corta.xml"));
            Assert.Contains("PR481_2008", xml);
            Assert.Contains("<DeseasedDuringTheYear>Y</DeseasedDuringTheYear>", xml);
            Assert.Contains("<TotalIncomeTaxWithheld>2000.00</TotalIncomeTaxWithheld>", xml);
            Assert.Contains("corta.xml", Visor("corta.xml"));
        }

        [Fact]
        public void IvuReturnHoldsHeaderAndAmounts()
        {
            string[] heading = Registro(80, 37, "COLMADO LA ESQUINA", 78, "1234567", 10, "660123456");
            string[] datas = Registro(40, 1, "10,500.25", 2, "500", 22, "03", 21, "2009", 17, "2009");
            ClassXLm x = new ClassXLm();
            Assert.True(x.Guarda_FormaIvuef(Archivo("ivu.xml"), "77", heading, datas));

            XmlDocument doc = new XmlDocument();
            doc.Load(Archivo("ivu.xml"));
            Assert.Equal("10500.25", doc.SelectSingleNode("//TotalSales").InnerText);
            Assert.Equal("500.00", doc.SelectSingleNode("//ExemptSales").InnerText);
            Assert.Equal("1234567", doc.SelectSingleNode("//MerchantRegistrationNo").InnerText);
            Assert.Equal("032009", doc.SelectSingleNode("//PeriodMonthYear").InnerText);
        }

        [Fact]
        public void LicenceHelpersRefuseAWrongId()
        {
            Classeencriptaydecripta e = new Classeencriptaydecripta();
            string id = e.GeneraId(1);
            Assert.Equal(13, id.Length);
            Assert.EndsWith("234", id);
            Assert.Equal("0", e.GeneraId(2).Substring(10));
            Assert.Equal("12", e.Generacodigoact("GT"));
            Assert.False(e.Probarid("JUANA", "1Z2ZABC"));
            Assert.False(e.Probarid("JUANA", id));
            Assert.Matches("^[CJEKGHILNO]+$", e.GeneraSerial("abc"));
        }

        [Fact]
        public void AmountsAndParsersReadCommasAsThousands()
        {
            Assert.Equal("0", c.Formatint(""));
            Assert.Equal("1234567", c.Formatint("1,234,567"));
            Assert.Equal("1235", c.Formatint("1,234.56"));
            Assert.Equal("0.00", c.tranformatode(null));
            Assert.Equal("1234.56", c.tranformatode("1,234.56"));
            Assert.Equal("2-3-2009", c.Formatint("2-3-2009"));
            Assert.Equal(0.015, c.tranformacadeadouble(".015"));
            Assert.Equal(1234.5, c.tranformacadeadouble("1,234.5"));
            Assert.Equal(0, c.tranformacadeadouble("abc"));
            Assert.Equal(1234, c.tranformacadeainte("1,234.9"));
            Assert.Equal(0, c.tranformacadeainte(null));
            Assert.Equal(9876543210L, c.tranformacadealong("9,876,543,210"));
            Assert.Equal("1,234", c.quitarcentabosSolamente("1,234.50"));
            Assert.Equal("123450", c.quitqcoma(c.quitaPunto("1,234.50")));
            Assert.Equal("12-34", c.quitaletras("ab12-34c"));
        }

        [Fact]
        public void IdsAndZipCodesAreNormalized()
        {
            Assert.Equal("00901-0000", c.FormatZZ("00901-"));
            Assert.Equal("00901-1234", c.FormatZZ("009011234"));
            Assert.Equal("", c.FormatZZ("-"));
            Assert.Equal("581001234", c.formatear_seguro_sexsual("581-00-1234"));
            Assert.Equal("JUANRIVERA", c.formatear_seguro_sexsualPatron("JUAN RIVERA"));
            Assert.NotNull(c.Company);
        }

        [Fact]
        public void DatesPassTheirOwnOutputUnchanged()
        {
            Classfechas1 fc = new Classfechas1();
            Assert.Equal("2009-03-15", fc.FormatDat("15/3/2009"));
            Assert.Equal("2009-03-15", fc.transformaDD_MM_YYYYaxlmdate(fc.FormatDat("15-03-09")));
            Assert.Equal("2009-03-15", fc.formatofechaCCYY_MM_DDEfile(fc.formatofechaCCYY_MM_DDEfile("15/03/2009")));
            Assert.Equal("2009-03-15", c.formaFechaEfile("15/3/2009"));
            Assert.Equal(fc.fechahuy(), fc.FormatDat(fc.fechahuyEfile()));
            Assert.Equal("", fc.FormatDat("//"));
            Assert.Equal("", fc.FormatDat(null));
            Assert.Equal("", fc.FormatDat("31/02/2009"));
        }

        [Fact]
        public void BlockMarkerIsSeparador()
        {
            Assert.Equal("separador", d.DSP);
        }
    }
}
