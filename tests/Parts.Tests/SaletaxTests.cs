/*
 * Drives the sales tax screen Form1Venta through its private fields and handlers by name, and
 * checks the PDF writers and drawing routines behind it. Abre opens a shown form for client "77".
 * Tests then pick combo items, type into boxes and invoke handlers, and read back either boxes or
 * the saved record through Cautom. A monthly record is 33 slots, and saved months lie end to end
 * under "77" plus Saletax, so two months give 66. Print tests search PDF page content for literal
 * text operators, and drawing tests scan a bitmap for dark pixels.
 */
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using automlib;
using iTextSharp.text.pdf;
using TriSaletaxSuport;
using Xunit;
using static Parts.Tests.Pantalla;

namespace Parts.Tests
{
    public class SaletaxTests : Carpeta
    {
        private readonly Cautom c = new Cautom();
        private readonly Clasedata d = new Clasedata();

        private Form1Venta Abre()
        {
            // Show followed by DoEvents lets the form's load handling finish before its lists are
            // read. Callers must Dispose or Close the form.
            Form1Venta f = new Form1Venta();
            f.Servidor = Servidor;
            f.Clientid = "77";
            // Company name is at slot 37 and the EIN at slot 10.
            f.Heading = Registro(100, 37, "COLMADO LA ESQUINA", 10, "660123456", 78, "1234567");
            f.Show();
            Application.DoEvents();
            return f;
        }

        private static string Texto(Form f, string caja)
        {
            return Campo<Control>(f, caja).Text;
        }

        private static void Escribe(Form f, string caja, string valor)
        {
            Campo<Control>(f, caja).Text = valor;
        }

        private static void Escoge(Form f, string lista, string valor)
        {
            ComboBox combo = Campo<ComboBox>(f, lista);
            // Setting SelectedIndex fires the combo's selection handlers as a user pick would. A
            // value not in the list gives -1 and clears the selection.
            combo.SelectedIndex = combo.Items.IndexOf(valor);
        }

        /// <summary>One month saved as the screen saves it: marker, 16 amounts, town, 6 date boxes, 9 blanks.</summary>
        private static string[] Mes(string pueblo, string mes, string ventas)
        {
            // Sales go in slot 1, the town in 17, and day, month and year in 18 to 20. The month
            // is a two-digit number, while the screen lists month names.
            return Registro(33, 0, "separador", 1, ventas, 17, pueblo, 18, "01", 19, mes, 20, "2009");
        }

        /// <summary>The text operators of every page of a PDF, as written.</summary>
        private static string Contenido(string archivo)
        {
            PdfReader lector = new PdfReader(archivo);
            StringBuilder texto = new StringBuilder();
            for (int p = 1; p <= lector.NumberOfPages; p++)
            {
                // Text sits in content streams as string literals such as (1). Code page 1252 maps
                // each byte to one character, so those literals can be searched as text.
                texto.Append(Encoding.GetEncoding(1252).GetString(lector.GetPageContent(p)));
            }
            lector.Close();
            return texto.ToString();
        }

        [Fact]
        public void StartOpensTheScreenWithNoSavedMonths()
        {
            Form1Venta f = Abre();
            Assert.Empty(Campo<System.Collections.ArrayList>(f, "ventamensualmun"));
            // A fresh client has no saved months, and the town list is expected to hold six towns.
            Assert.Equal(6, Campo<ComboBox>(f, "comboBox12").Items.Count);
            Assert.True(Campo<ComboBox>(f, "comboBox12").Items.Contains("Carolina"));
            Assert.True(Campo<ComboBox>(f, "comboBox12").Items.Contains("San Juan"));
            f.Dispose();
        }

        [Fact]
        public void MonthAndTownPickTheSavedRecordAndTheRate()
        {
            string[] guardado = new string[66];
            // Two March records lie end to end, Caguas at slot 0 and Ponce at slot 33.
            Mes("Caguas", "03", "1,500.00").CopyTo(guardado, 0);
            Mes("Ponce", "03", "2,222.00").CopyTo(guardado, 33);
            c.Guardadatabin(guardado, "77" + d.Saletax, Servidor);
            Form1Venta f = Abre();
            Escoge(f, "comboBox11", "MARZO");
            Escoge(f, "comboBox12", "Caguas");
            Assert.Equal("1,500.00", Texto(f, "textBox180"));
            Escoge(f, "comboBox12", "Ponce");
            Assert.Equal("2,222.00", Texto(f, "textBox180"));
            Escoge(f, "comboBox11", "ABRIL");
            // April has no saved record, and the Ponce amount is expected to stay on screen.
            Assert.Equal("2,222.00", Texto(f, "textBox180"));
            Escoge(f, "comboBox12", "San Juan");
            // label194 shows the town's rate.
            Assert.Equal(".01", Texto(f, "label194"));
            Escoge(f, "comboBox12", "Guaynabo");
            Assert.Equal(".015", Texto(f, "label194"));
            f.Dispose();
        }

        [Fact]
        public void LeavingAnAmountRecomputesTheReturn()
        {
            Form1Venta f = Abre();
            Escoge(f, "comboBox12", "Guaynabo");
            Escribe(f, "textBox180", "10,000");
            Escribe(f, "textBox181", "1,000");
            Escribe(f, "textBox182", "");
            Escribe(f, "textBox185", ".5");
            // With the Guaynabo rate of .015, 10,000 less 1,000 is 9,000, and 9,000 × .015 is 135.
            // Adding .5 from textBox185 gives 135.5. The two link handlers then take 1 off and put
            // it back.
            Llama(f, "textBox181_Leave", Campo<Control>(f, "textBox181"), System.EventArgs.Empty);
            Assert.Equal("9,000", Texto(f, "textBox183"));
            Assert.Equal("135", Texto(f, "textBox184"));
            Assert.Equal("135.5", Texto(f, "textBox186"));
            Assert.Equal("5.42", Texto(f, "textBox187"));
            Llama(f, "linkLabel16_LinkClicked", null, null);
            Assert.Equal("134.5", Texto(f, "textBox186"));
            Llama(f, "linkLabel15_LinkClicked", null, null);
            Assert.Equal("135.5", Texto(f, "textBox186"));
            f.Dispose();
        }

        [Fact]
        public void SavedMonthsAreWrittenOnCloseAndShownAgain()
        {
            Form1Venta f = Abre();
            Escoge(f, "comboBox12", "Ponce");
            Escoge(f, "comboBox11", "MAYO");
            Escribe(f, "textBox180", "3,000.00");
            // Saving MAYO raises a dialog, which is closed and recorded. JUNIO is never saved by
            // click, so Close must write it, leaving two months and 66 slots.
            Assert.Contains("Form: ", string.Join("|", CerrandoDialogos(f, () => Llama(f, "pictureBox5_Click", null, null))));
            Escoge(f, "comboBox11", "JUNIO");
            Escribe(f, "textBox180", "4,000.00");
            f.Close();
            Assert.Equal(66, c.BinRecordLector("77" + d.Saletax, Servidor).Length);

            Form1Venta g = Abre();
            Escoge(g, "comboBox12", "Ponce");
            Escoge(g, "comboBox11", "MAYO");
            Assert.Equal("3,000.00", Texto(g, "textBox180"));
            Escoge(g, "comboBox11", "JUNIO");
            Assert.Equal("4,000.00", Texto(g, "textBox180"));
            g.Dispose();
        }

        [Fact]
        public void TheSameMonthOfAnotherYearIsKeptApart()
        {
            Form1Venta f = Abre();
            Escoge(f, "comboBox12", "Ponce");
            // The same town and month in 2008 and 2009 must be kept as two records, giving 66
            // slots after Close.
            Escribe(f, "textBox201", "2008");
            Escoge(f, "comboBox11", "MAYO");
            Escribe(f, "textBox180", "1,000.00");
            CerrandoDialogos(f, () => Llama(f, "pictureBox5_Click", null, null));
            Escribe(f, "textBox201", "2009");
            Escribe(f, "textBox180", "2,000.00");
            f.Close();
            Assert.Equal(66, c.BinRecordLector("77" + d.Saletax, Servidor).Length);

            Form1Venta g = Abre();
            Escoge(g, "comboBox12", "Ponce");
            Escribe(g, "textBox201", "2008");
            Escoge(g, "comboBox11", "MAYO");
            Assert.Equal("1,000.00", Texto(g, "textBox180"));
            Escribe(g, "textBox201", "2009");
            // The lookup runs on a month pick, so after the year changes the month is picked away
            // and back to load the 2009 record.
            Escoge(g, "comboBox11", "JUNIO");
            Escoge(g, "comboBox11", "MAYO");
            Assert.Equal("2,000.00", Texto(g, "textBox180"));
            g.Dispose();
        }

        [Theory]
        [InlineData("Caguas", "CaguasSalet.pdf")]
        [InlineData("Hormigueros", "SaleHorm.pdf")]
        [InlineData("Ponce", "PonceSalet.pdf")]
        [InlineData("Carolina", "CarolinaSalet.pdf")]
        public void PrintWritesTheTownsPdfAndOpensIt(string pueblo, string pdf)
        {
            Form1Venta f = Abre();
            Escoge(f, "comboBox12", pueblo);
            Escoge(f, "comboBox11", "MARZO");
            Escribe(f, "textBox180", "1,234.56");
            Escribe(f, "textBox199", "01");
            Escribe(f, "textBox201", "2009");
            Escribe(f, "textBox202", "31");
            Escribe(f, "textBox203", "03");
            Escribe(f, "textBox204", "2018");
            // Printing twice is expected to raise no dialog either time, so an existing PDF is
            // replaced without a prompt.
            Assert.Empty(CerrandoDialogos(f, () => Llama(f, "pictureBox4_Click", null, null)));
            Assert.Empty(CerrandoDialogos(f, () => Llama(f, "pictureBox4_Click", null, null)));
            string contenido = Contenido(Archivo(pdf));
            // Amounts and dates go into boxes one digit at a time, so each digit must appear as
            // its own literal, along with the VOID mark.
            foreach (string digito in new[] { "(1)", "(2)", "(3)", "(4)", "(5)", "(6)", "(8)", "(9)", "(VOID)" })
            {
                Assert.Contains(digito, contenido);
            }
            Assert.Contains(pdf, Visor(pdf));
            f.Dispose();
        }

        [Fact]
        public void CarolinaPrintsTheToYearInTheLastDateBox()
        {
            // Slots 35 to 40 hold the from and to dates. The 8 occurs only in the to-year 2018 at
            // slot 40, so finding (8) shows that the last box was drawn.
            string[] datas = Registro(100, 0, "1500", 35, "01", 36, "03", 37, "2009", 38, "31", 39, "03", 40, "2018");
            ClasxtrasVenta cl = new ClasxtrasVenta();
            Assert.True(cl.Carolinasaletax(datas));
            string contenido = Contenido(cl.pdf_generado);
            Assert.Contains("(8)", contenido);
            Assert.Contains("(VOID)", contenido);
            // 1500 has no '.', so ".00" is added and the boxes read 1 5 0 0 0 0.
            Assert.Contains("(1)", contenido);
            Assert.DoesNotContain("(.)", contenido);
        }

        /// <summary>Top-left corner of what was drawn on a white page.</summary>
        private Point Dibujo(string pueblo, string desplazamiento)
        {
            // Both setup offsets get the same value. The chosen form is drawn on a white 900×1200
            // bitmap, and every pixel with red below 128 counts as drawn. If nothing dark is
            // found, both coordinates stay int.MaxValue.
            c.Guardadatabin(Registro(20, 14, desplazamiento, 15, desplazamiento), d.SetupyConfig, "");
            Classcomprosanjuan sj = new Classcomprosanjuan();
            string[] datas = Registro(100, 0, "1,234.56", 1, "200.00", 15, "99.00", 19, "COLMADO", 20, "660123456");
            using (Bitmap hoja = new Bitmap(900, 1200))
            using (Graphics g = Graphics.FromImage(hoja))
            {
                g.Clear(Color.White);
                if (pueblo == "San Juan") sj.imprimirSanj(g, datas); else sj.imprimirGuaynabo(g, datas);
                int x0 = int.MaxValue, y0 = int.MaxValue;
                for (int x = 0; x < hoja.Width; x++)
                    for (int y = 0; y < hoja.Height; y++)
                        if (hoja.GetPixel(x, y).R < 128) { x0 = System.Math.Min(x0, x); y0 = System.Math.Min(y0, y); }
                return new Point(x0, y0);
            }
        }

        [Fact]
        public void SanJuanMovesWithTheSetupOffsetsAndGuaynaboIsDrawn()
        {
            Point base0 = Dibujo("San Juan", "0");
            Assert.NotEqual(int.MaxValue, base0.X);
            // A setup offset of 36 is expected to move the San Juan drawing 36 pixels to the
            // right, within one pixel either way.
            Assert.InRange(Dibujo("San Juan", "36").X - base0.X, 35, 37);
            Assert.NotEqual(int.MaxValue, Dibujo("Guaynabo", "0").X);
        }

        [Fact]
        public void HelpOpensFormhelp()
        {
            Form1Venta f = Abre();
            // The help handler is expected to open exactly one dialog, a Formhelp titled Help.
            Assert.Equal("Formhelp: Help", Assert.Single(CerrandoDialogos(f, () => Llama(f, "pictureBox6_Click", null, null))));
            f.Dispose();
        }

        [Fact]
        public void SalesTaxFormsAreWritten()
        {
            SaletaxFormWriter w = new SaletaxFormWriter();
            string[] datas = Registro(120, 0, "4,321.00", 1, "NEGOCIO", 21, "1234567", 19, "COLMADO");
            // Each writer returns true and leaves its PDF path in pdf_generado, which the next
            // call overwrites.
            Assert.True(w.Pdf2915Venahacienda(datas));
            Assert.Contains("(VOID)", Contenido(w.pdf_generado));
            Assert.True(w.Pdf2915Venahacienda2(datas));
            Assert.True(File.Exists(w.pdf_generado));
            Assert.True(w.Pdf2916(datas));
            Assert.Contains("(NEGOCIO)", Contenido(w.pdf_generado));
        }

        [Fact]
        public void RegistrationsAreOpenedOrPrinted()
        {
            Clasregistosmunicipios r = new Clasregistosmunicipios();
            string[] datas = Registro(100, 1, "COLMADO LA ESQUINA");
            string[] datackeke = Registro(40);
            // Passing null as the main form means any visible form that opens is closed and
            // recorded, and none is expected. Previewwew is on for the first two registrations and
            // off for the last two.
            Assert.Empty(CerrandoDialogos(null, () =>
            {
                r.Previewwew = true;
                r.sanJuanRejistro(datas, datackeke, "", Registro(10));
                r.CaguasRejistro(datas, datackeke);
                r.Previewwew = false;
                r.PonceRejistro(datas, datackeke);
                r.HormiguerosRejistro(datas, datackeke, "ab1234");
            }));
            string log = Visor("/p");
            // The viewer log is expected to hold four newline-terminated entries, one per
            // registration, and to include /p.
            Assert.Equal(4, log.Split('\n').Length - 1);
            Assert.Contains("/p", log);
            // The Hormigueros form prints the digits of its own text argument, letters dropped.
            string contenido = Contenido(Archivo("Rejistromunisipal.pdf"));
            // From "ab1234" only the digits 1, 2, 3 and 4 are expected.
            foreach (string digito in new[] { "(1)", "(2)", "(3)", "(4)" })
            {
                Assert.Contains(digito, contenido);
            }
        }
    }
}
