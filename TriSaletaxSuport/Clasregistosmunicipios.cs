using System;
using System.Collections.Generic;
using System.IO;
using automlib;


namespace TriSaletaxSuport
{
    /// <summary>
    /// Fills the blank registration forms of several municipalities. Each method stamps the
    /// caller's values onto page 1 of an embedded blank PDF, writes the result to one fixed file
    /// name under Direcion_Generar_pdf, and then launches Acrobat Reader to preview it or print it.
    /// </summary>
    public class Clasregistosmunicipios
    {
        public Clasregistosmunicipios()
        {

        }

        private bool activado;
        /// <summary>
        /// When false, every form gets a large "VOID" stamped across it after the data has been
        /// drawn.
        /// </summary>
        public bool datasalidasyactivado
        {
            get { return this.activado; }
            set { this.activado = value; }
        }
        
        
        private String pdfgenerado;
        /// <summary>
        /// Nothing in this class reads or writes this value.
        /// </summary>
        public String pdf_generado
        {
            get { return this.pdfgenerado; }
            set { this.pdfgenerado = value; }
        }

        private string servidor="";
        public string Servidor
        {
            get { return servidor; }
            set { servidor = value; }
        }

        private string direcion_Generar_pdf;
        /// <summary>
        /// Used as a plain string prefix, so it must end with a path separator. Every method writes
        /// to the same "Rejistromunisipal.pdf" here, which means each call overwrites the previous
        /// form.
        /// </summary>
        public string Direcion_Generar_pdf
        {
            get { return direcion_Generar_pdf; }
            set { direcion_Generar_pdf = value; }
        }
        private bool preview;
        /// <summary>
        /// When true, the PDF is opened in Reader for viewing. When false, the path is passed after
        /// "/p" so Reader prints it.
        /// </summary>
        public bool Previewwew
        {
            get { return preview; }
            set { preview = value; }
        }


        /// <summary>
        /// Index preconditions: datas needs at least 69 entries (up to 68), datackeke at least 19
        /// (up to 18) and comboboxes at least 5 (up to 4). Every datas entry that is measured with
        /// Length (15) must be non-null. A short array or a null value throws, and the catch below
        /// turns that into the generic "Reader has the file open" message box.
        /// </summary>
        public void sanJuanRejistro(String[] datas,String[] datackeke,String textoncis,string [] comboboxes)
        {
            try
            {

                System.Reflection.Assembly theExecutingAssembly = System.Reflection.Assembly.GetExecutingAssembly();
                int X=0;
                int VV = 1;
                // The manifest resource name must match the default namespace plus the folder path
                // of the embedded PDF exactly. A mismatch returns a null stream, and constructing
                // the PdfReader then fails.
                String direcource = "TriSaletaxSuport.pdfrstax.evertaxregistrationSanJuan.pdf";
                Stream entrada = theExecutingAssembly.GetManifestResourceStream(direcource);

               
                iTextSharp.text.pdf.PdfReader reader = new iTextSharp.text.pdf.PdfReader(entrada);
                int n = reader.NumberOfPages;
                // Only page 1 of the blank form is used. The output document takes the same size,
                // so the template coordinates map one to one onto the output page.
                iTextSharp.text.Rectangle pagesize1 = reader.GetPageSize(VV);
                float width = pagesize1.Width;
                float height = pagesize1.Height;
                // X is 0, so graafangel and postarny are simply the page width and height. All
                // positions below are offsets from the top-right corner, because PDF y grows
                // upward from the bottom-left. On a 612 x 792 page, the first field lands at x =
                // 612 - 450 = 162 and y = 792 - 125 = 667.
                float graafangel = width - X;
                float postarny = height - X;
                Cautom libertad= new Cautom();

                float mitotaty = graafangel;
                float tempowix = graafangel;
                float tempoy = postarny;
                // altotxx is the base line step. Vertical moves are expressed as multiples of it,
                // so 2.1 lines is 12.1 * 2.1 = 25.41 points.
                float altotxx = 12.1f;
                String nombrearchopdf = "";
                String archople = Direcion_Generar_pdf + "Rejistromunisipal.pdf";


                iTextSharp.text.Document document = new iTextSharp.text.Document(pagesize1, 50, 50, 50, 50);
             
                // FileMode.Create truncates any existing file. If Reader still has the previous
                // output open, this throws and the catch shows its message. Nothing has been drawn
                // at that point.
                FileStream salida = new FileStream(archople, FileMode.Create);
                iTextSharp.text.pdf.PdfWriter writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, salida);
               
                document.Open();
          
               
              

                iTextSharp.text.pdf.PdfContentByte conten = writer.DirectContent;
                // The page must be started before the imported form is placed on it, or the
                // template would have no page to land on.
                document.NewPage();

                iTextSharp.text.pdf.PdfImportedPage pagina = writer.GetImportedPage(reader, VV);


                // The blank form is laid down first so that every text drawn afterwards sits on
                // top of it.
                conten.AddTemplate(pagina, X, X);
                // A built-in Type 1 font with Cp1252 encoding and no embedding. Characters outside
                // that code page will not render.
                iTextSharp.text.pdf.BaseFont fonte = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);

                conten.SetFontAndSize(fonte, 09);
                tempowix = tempowix - 450;
                tempoy = tempoy - 125;
                conten.BeginText();

                conten.ShowTextAligned(0, datas[1], tempowix, tempoy, 0f);

                tempoy = tempoy - (altotxx * 2.1f);
                conten.ShowTextAligned(0, datas[35], tempowix, tempoy, 0f);
                // The assignment inside the argument moves tempowix for good (+150). The next
                // line's +150 is only for that one call, so datas[34] lands 300 points right of
                // the line start.
                conten.ShowTextAligned(0, datas[33], tempowix = tempowix +150, tempoy, 0f);
                conten.ShowTextAligned(0, datas[34], tempowix + 150, tempoy, 0f);







                tempoy = tempoy - (altotxx * 2.7f);


                // Pulls back from the +150 shift made above (net +2) to start the row of
                // single-character boxes.
                tempowix = tempowix - 148;
                // mitotaty is reused here as the spacing between character boxes. It no longer
                // holds the page width.
                mitotaty = 15.42f;
                conten.ShowTextAligned(0, datas[2], tempowix, tempoy, 0f);
                // Each in-argument assignment steps one box to the right. After datas[10],
                // tempowix has moved 8 * 15.42 = 123.36 points from where datas[2] was drawn.
                conten.ShowTextAligned(0, datas[3], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[4], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[5], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[6], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[7], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[8], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[9], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[10], tempowix = tempowix + mitotaty, tempoy, 0f);
                


                // Moves up one line rather than down, because this group sits above the box row on
                // the form.
                tempoy = tempoy + (altotxx * 1f);
                // 6 * 15.42 = 92.52 points further right of the last box.
                tempowix = tempowix + (mitotaty * 6);

                conten.ShowTextAligned(0, datas[21], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[22], tempowix = tempowix + (mitotaty*1.2f), tempoy, 0f);
                conten.ShowTextAligned(0, datas[23], tempowix = tempowix + (mitotaty*1.5f), tempoy, 0f);
             
                // Steps back 2.7 boxes, which is the total advance of the two steps above (1.2 +
                // 1.5). datas[24..26] therefore line up under datas[21..23].
                tempowix = tempowix - (mitotaty * 2.7f);
                tempoy=tempoy - (altotxx * 1.6f);
                conten.ShowTextAligned(0, datas[24], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[25], tempowix = tempowix + (mitotaty * 1.2f), tempoy, 0f);
                conten.ShowTextAligned(0, datas[26], tempowix = tempowix + (mitotaty * 1.5f), tempoy, 0f);



                tempoy = tempoy-(altotxx*5.7f);
                // 20.9 * 15.42 = about 322.3 points left, back to the left column of the form.
                tempowix = tempowix - (mitotaty * 20.9f);




                // datas[11..15] are written twice: once here, and again 220.9 points to the right
                // starting at line 180. Both blocks must stay in step if the indexes change.
                conten.ShowTextAligned(0,datas[11], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 2);
                conten.ShowTextAligned(0,datas[12], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 2);
                conten.ShowTextAligned(0,datas[13], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[14], tempowix + 150, tempoy, 0f);
                // This +4 is carried into every later x position, not only the next field.
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * 2);
                // Values of five characters or fewer go entirely into the second slot at +50.
                // Longer values are split: the first five characters go at the line start and the
                // rest at +50, so "123456789" becomes "12345" and "6789". An empty string takes
                // the first branch and draws nothing visible.
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[15], tempowix + 50, tempoy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[15].Remove(5, datas[15].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0,datas[15].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }

                // Goes back up 6 lines, the total of the three 2-line steps above, so the second
                // copy starts on the same line as the first.
                tempoy = tempoy + (altotxx * 6);
                tempowix = tempowix + 220.9f;

                conten.ShowTextAligned(0,datas[11], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 2);
                conten.ShowTextAligned(0,datas[12], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 2);
                conten.ShowTextAligned(0,datas[13], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[14], tempowix + 170, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * 2);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[15], tempowix + 50, tempoy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[15].Remove(5, datas[15].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0,datas[15].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }


                // 250.9 = 220.9 + 30. This returns to 30 points right of the left-column start,
                // after the two +4 shifts (net +38 from the left column).
                tempowix = tempowix - 250.9f;
                tempoy = tempoy - (altotxx * 4f);
                conten.ShowTextAligned(0,datas[29], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[30], tempowix +40, tempoy, 0f);
                conten.ShowTextAligned(0,datas[31], tempowix +100, tempoy, 0f);
               
                // Checkbox flags count as set only when the value is exactly "1". Any other value,
                // including "true" or " 1", leaves the box blank.
                if(datackeke[1]=="1"){
                // The +9 raises the "X" so it sits inside the box rather than on the text baseline
                // of this row.
                conten.ShowTextAligned(0,"X", tempowix +397, tempoy+9, 0f);
                }
                if (datackeke[2] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix + 435, tempoy + 9, 0f);
                }
              
              
                tempoy = tempoy - (altotxx * 3.1f);
                conten.ShowTextAligned(0,datas[27], tempowix + 210, tempoy + 9, 0f);
                conten.ShowTextAligned(0,datas[54], tempowix, tempoy+2, 0f);

                tempoy = tempoy - (altotxx * 1.7f);
                // textoncis is passed through libertad.quitaletras before drawing. It is the only
                // free-text argument handled this way in this method.
                conten.ShowTextAligned(0,libertad.quitaletras(textoncis), tempowix + 210, tempoy + 9, 0f);
                tempoy = tempoy - (altotxx * 4.2f);

                conten.ShowTextAligned(0,datas[59], tempowix, tempoy + 2, 0f);
                conten.ShowTextAligned(0,datas[60], tempowix + 205, tempoy + 2, 0f);
                tempoy = tempoy - (altotxx * 1.2f);
                conten.ShowTextAligned(0,datas[61], tempowix, tempoy + 2, 0f);
                conten.ShowTextAligned(0,datas[62], tempowix + 205, tempoy + 2, 0f);
                tempoy = tempoy - (altotxx * 1.2f);
                conten.ShowTextAligned(0,datas[63], tempowix, tempoy + 2, 0f);
                conten.ShowTextAligned(0,datas[64], tempowix + 205, tempoy + 2, 0f);
                tempoy = tempoy - (altotxx * 1f);
                conten.ShowTextAligned(0,datas[65], tempowix, tempoy + 2, 0f);
               
                conten.ShowTextAligned(0,datas[66], tempowix + 205, tempoy + 2, 0f);
                tempoy = tempoy - (altotxx * 2.5f);
                conten.ShowTextAligned(0,datas[67], tempowix + 320, tempoy + 2, 0f);



                tempoy = tempoy - (altotxx * 3.8f);
                tempowix = tempowix + 35;

                // Four checkboxes on one row, spaced 100, 100 and 75 points apart. comboboxes[2]
                // follows 50 points after the last one.
                if (datackeke[13] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                tempowix = tempowix + 100;
                if (datackeke[14] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                tempowix = tempowix + 100;
                if (datackeke[15] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                tempowix = tempowix + 75;
                if (datackeke[16] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                tempowix = tempowix + 50;
                conten.ShowTextAligned(0,comboboxes[2], tempowix, tempoy, 0f);

                tempoy = tempoy - (altotxx * 1.8f);
                // Shifts back 270 points for datas[68]. The next call adds the 270 back, so the
                // combined value is drawn at the combobox column.
                conten.ShowTextAligned(0,datas[68], tempowix = tempowix-270, tempoy + 2, 0f);
                string seguimientoda = "";
                seguimientoda = comboboxes[3];
                // Joined as "first/second", so "A" and "B" print as "A/B". An empty part still
                // leaves the slash.
                seguimientoda = seguimientoda + "/" + comboboxes[4];
                conten.ShowTextAligned(0,seguimientoda, tempowix = tempowix + 270, tempoy + 2, 0f);
                tempoy = tempoy - (altotxx * 2.2f);
                tempowix = tempowix-150;

                if (datackeke[17] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                tempowix = tempowix + 75;
                if (datackeke[18] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }





                // postarny - postarny + 2 is always 2, so the company name sits 2 points above the
                // bottom edge. x is the full page width, so it is anchored at the right edge.
                conten.ShowTextAligned(2, libertad.Company, graafangel, postarny - postarny+2, 0f);
                // EndText closes the data text block before the font size changes. The watermark
                // is drawn in a separate block afterwards so that it lies on top of the form data.
                conten.EndText();


                if (!datasalidasyactivado)
                {
                    // At 170 points, "VOID" spans most of the page width. It is anchored 20 points
                    // in from the right edge and 352 points below the top.
                    conten.SetFontAndSize(fonte, 170);
                    conten.BeginText();

                    conten.ShowTextAligned(2, "VOID", graafangel - 20, postarny - 352, 0f);

                    conten.EndText();
                }
              







                // Both closes must come before Reader is launched. They flush and release the file,
                // and Reader would otherwise get an incomplete or locked PDF.
                document.Close();
                salida.Close();

                String filop = "AcroRd32.exe";


                if (Previewwew)
                {
                    nombrearchopdf = archople;
                }
                else
                {
                    // The leading space and "/p" are part of the argument string handed to Reader.
                    // Without them the file is only opened, not printed.
                    nombrearchopdf = " /p " + archople;
                }
          
                // The launch happens after the PDF is complete. A failure to start Reader lands in
                // the same catch as a failure to write the file.
                lasador_de_programas springfiel = new lasador_de_programas(filop, nombrearchopdf, true, "");

                springfiel.Launch();



            }


            catch (Exception e)
            {

                Cautom caut = new Cautom();
                caut.trampa(1, e.Message + ".errror  creando d1");

                System.Windows.Forms.MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            }
        }



        /// <summary>
        /// Index preconditions: datas up to 58 and datackeke up to 12, with the Length-checked
        /// entries (15, 29, 30, 31, 49) non-null. The layout starts from 550 points left of the
        /// right edge and 145 below the top.
        /// </summary>
        public void CaguasRejistro(String[] datas,String[] datackeke)
        {

            try
            {

                System.Reflection.Assembly theExecutingAssembly = System.Reflection.Assembly.GetExecutingAssembly();
                int X = 0;
                int VV = 1;
        
                String direcource = "TriSaletaxSuport.pdfrstax.Formulario_de_Registro_de_Detallistascaguas.pdf";
                Stream entrada = theExecutingAssembly.GetManifestResourceStream(direcource);


                iTextSharp.text.pdf.PdfReader reader = new iTextSharp.text.pdf.PdfReader(entrada);
                int n = reader.NumberOfPages;
                iTextSharp.text.Rectangle pagesize1 = reader.GetPageSize(VV);
                float width = pagesize1.Width;
                float height = pagesize1.Height;
                float graafangel = width - X;
                float postarny = height - X;
                Cautom libertad = new Cautom(); 
                float mitotaty = graafangel;
                float tempowix = graafangel;
                float tempoy = postarny;
                float altotxx = 12.1f;
                String archople = Direcion_Generar_pdf + "Rejistromunisipal.pdf";


                iTextSharp.text.Document document = new iTextSharp.text.Document(pagesize1, 50, 50, 50, 50);

                FileStream salida = new FileStream(archople, FileMode.Create);
                iTextSharp.text.pdf.PdfWriter writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, salida);

                document.Open();




                       
                iTextSharp.text.pdf.PdfContentByte conten = writer.DirectContent;
                document.NewPage();

                iTextSharp.text.pdf.PdfImportedPage pagina = writer.GetImportedPage(reader, VV);


                conten.AddTemplate(pagina, X, X);
                iTextSharp.text.pdf.BaseFont fonte = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);


                conten.SetFontAndSize(fonte, 09);

                tempowix = tempowix - 550;
                tempoy = tempoy - 145;
                conten.BeginText();
                conten.ShowTextAligned(0,datas[01], tempowix, tempoy, 0f);



                tempoy = tempoy - (altotxx * 2.9f);

                conten.ShowTextAligned(0,datas[11], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 1);

                conten.ShowTextAligned(0,datas[12], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 1f);

                conten.ShowTextAligned(0,datas[13], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[14], tempowix + 150, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * 1);
                // Here an empty datas[15] skips drawing in the first block. The second block below
                // has no such check, but an empty value draws nothing there either.
                if (datas[15] != "")
                {

                    if (datas[15].Length <= 5)
                    {
                        conten.ShowTextAligned(0,datas[15], tempowix + 50, tempoy, 0f);
                    }
                    if (datas[15].Length > 5)
                    {
                        conten.ShowTextAligned(0,datas[15].Remove(5, datas[15].Length - 5), tempowix, tempoy, 0f);
                        conten.ShowTextAligned(0,datas[15].Remove(0, 5), tempowix + 50, tempoy, 0f);
                    }
                }



                // The repeat of datas[11..15] sits two lines lower, with a tighter 0.8-line
                // spacing.
                tempoy = tempoy - (altotxx * 2);

                conten.ShowTextAligned(0,datas[11], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .8f);
                conten.ShowTextAligned(0,datas[12], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .8f);
                conten.ShowTextAligned(0,datas[13], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[14], tempowix + 170, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * .8f);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[15], tempowix + 50, tempoy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[15].Remove(5, datas[15].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0,datas[15].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }


                tempoy = tempoy - (altotxx * 2);

                conten.ShowTextAligned(0,datas[28], tempowix, tempoy, 0f);
                // Climbs back up 11 lines to reach the box row, which sits above the address
                // blocks on this form.
                tempoy = tempoy + (altotxx * 11);
                tempowix = tempowix + 225;
                // A box pitch of 14 points. Eight steps put datas[10] 112 points right of
                // datas[2].
                mitotaty = 14;
                conten.ShowTextAligned(0,datas[2], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[3], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0,datas[4], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0,datas[5], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0,datas[6], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0,datas[7], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0,datas[8], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0,datas[9], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0,datas[10], tempowix = tempowix + mitotaty, tempoy, 0f);


                tempoy = tempoy - (altotxx * 1.9f);
                // Steps back 4 boxes (56 points) from the last box for the datas[21..23] group.
                tempowix = tempowix - (mitotaty * 4);

                conten.ShowTextAligned(0,datas[21], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[22], tempowix = tempowix + (mitotaty * 1.2f), tempoy, 0f);
                conten.ShowTextAligned(0,datas[23], tempowix = tempowix + (mitotaty * 1.5f), tempoy, 0f);

                tempowix = tempowix - (mitotaty * 3);
                tempoy = tempoy - (altotxx * 3f);
                conten.ShowTextAligned(0,datas[27], tempowix, tempoy, 0f);


                tempowix = tempowix - (mitotaty * 2.2f);
                tempoy = tempoy - (altotxx * 4.2f);

                // One-character values are drawn as they are. Two-character values get two spaces
                // between them, so "12" prints as "1  2" and each digit fills its own box. Any
                // other length draws nothing.
                if (datas[29].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[29], tempowix + 5, tempoy, 0f);
                }
                if (datas[29].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[29].Insert(1, "  "), tempowix + 3, tempoy, 0f);
                }


                tempowix = tempowix + 52;
                if (datas[30].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[30], tempowix + 5, tempoy, 0f);
                }
                if (datas[30].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[30].Insert(1, "  "), tempowix + 3, tempoy, 0f);
                }
                tempowix = tempowix + 30;
                // Only the last two characters of datas[31] are drawn, one per box 12 points
                // apart, so "2345" prints "4" and "5". The Length checks keep Substring from
                // getting a negative start for one-character or empty values.
                String sosaseguin = datas[31];

                float alturi = 12;

                if (sosaseguin.Length > 1)
                {
                    conten.ShowTextAligned(0,
                        sosaseguin.Substring(sosaseguin.Length - (2), 1), tempowix, tempoy, 0f);
                }
                tempowix = tempowix + alturi;
                if (sosaseguin.Length != 0)
                {
                    conten.ShowTextAligned(0,
                   sosaseguin.Substring(sosaseguin.Length - 1, 1), tempowix, tempoy, 0f);
                }


                tempoy = tempoy - (altotxx * 4.9f);
                // Returns to the left margin for the checkbox rows. The boxes are at +0, +204 and
                // +352, with small y lifts so that each "X" centres in its box.
                tempowix = tempowix - (334);



                

                if (datackeke[3]=="1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                if (datackeke[4]=="1")
                {

                    conten.ShowTextAligned(0,"X", tempowix + 204, tempoy + 2, 0f);
                }
                if (datackeke[5]=="1")
                {

                    conten.ShowTextAligned(0,"X", tempowix + 352, tempoy + 3, 0f);
                }
                tempoy = tempoy - (altotxx * 1.5f);
                if (datackeke[6]=="1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);

                }
                if (datackeke[7]=="1")
                {

                    conten.ShowTextAligned(0,"X", tempowix + 204, tempoy + 2, 0f);
                }
                conten.ShowTextAligned(0,datas[32], tempowix + 280, tempoy, 0f);
                tempoy = tempoy - (altotxx * 6.1f);

                // Remembers the row of datas[33] so the right-hand column can start from it after
                // the left block has moved further down.
                float tempo2 = tempoy;


                conten.ShowTextAligned(0,datas[33], tempowix, tempoy, 0f);

                tempoy = tempoy - (altotxx * 2.4f);
                conten.ShowTextAligned(0,datas[45], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .9f);
                conten.ShowTextAligned(0,datas[46], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .9f);
                conten.ShowTextAligned(0,datas[47], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[48], tempowix + 150, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * .9f);
                if (datas[49].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[49], tempowix + 50, tempoy, 0f);
                }
                if (datas[49].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[49].Remove(5, datas[49].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0,datas[49].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }







                // The right column's digit row begins 8 points below the remembered row.
                tempoy = tempo2 - 8;



                tempowix = tempowix + 336;
                conten.ShowTextAligned(0,datas[36], tempowix, tempoy, 0f);
                // Digit boxes are spaced 1.1 lines (13.31 points). The wider 1.8-line steps skip
                // the separators between digit groups.
                tempowix = tempowix + (altotxx * 1.1f);

                conten.ShowTextAligned(0,datas[37], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0,datas[38], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.8f);
                conten.ShowTextAligned(0,datas[39], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0,datas[40], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.8f);
                conten.ShowTextAligned(0,datas[41], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0,datas[42], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0,datas[43], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0,datas[44], tempowix, tempoy, 0f);

                // Moves back 11 lines' worth (133.1 points) of horizontal travel to the left edge
                // of the right column.
                tempowix = tempowix - (altotxx * 11);
                tempoy = tempoy - (altotxx * 2);

                // The three parts are joined with "--" into one string.
                conten.ShowTextAligned(0,datas[50] + "--" + datas[51] + "--" + datas[52], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 2.7f);
                conten.ShowTextAligned(0,datas[53], tempowix, tempoy, 0f);






                // Returns to the left margin of the page for the lower part of the form.
                tempowix = tempowix - (336);
                tempoy = tempoy - (altotxx * 3.5f);




                conten.ShowTextAligned(0,datas[54], tempowix, tempoy + 2, 0f);
                conten.ShowTextAligned(0,datas[55], tempowix + (290), tempoy + 2, 0f);
                tempowix = tempowix + 3;
                tempoy = tempoy - (altotxx * 2.8f);


                if (datackeke[8] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                tempoy = tempoy - (altotxx * 1);

                if (datackeke[9] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                tempoy = tempoy - (altotxx * .91f);

                if (datackeke[10] == "1")
                {

                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);

                }
                tempoy = tempoy - (altotxx * .91f);
                if (datackeke[11] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                conten.ShowTextAligned(0,datas[56], tempowix + (150), tempoy - 5, 0f);


                // Moves back up 3 lines so the datackeke[12] box sits beside the earlier checkbox
                // group. datas[57] is drawn only when that box is checked.
                tempoy = tempoy + (altotxx * 3);
                if (datackeke[12] == "1")
                {

                    conten.ShowTextAligned(0,"X", tempowix + (250), tempoy - 2, 0f);
                    conten.ShowTextAligned(0,datas[57], tempowix + (260), tempoy - 25, 0f);
                }
                tempoy = tempoy - (altotxx * 6.1f);
                conten.ShowTextAligned(0,datas[58], tempowix, tempoy, 0f);

                // Drawn at y = 2, anchored at the right edge, as in the other forms.
                conten.ShowTextAligned(2, libertad.Company, graafangel, postarny - postarny + 2, 0f);
                conten.EndText();

                if (!datasalidasyactivado)
                {
                    conten.SetFontAndSize(fonte, 170);
                    conten.BeginText();

                    conten.ShowTextAligned(2, "VOID", graafangel - 20, postarny - 352, 0f);

                    conten.EndText();
                }




                document.Close();
                salida.Close();
                String nomdearchivo = "";
                String filop = "AcroRd32.exe";


                if (Previewwew)
                {
                    nomdearchivo = archople;
                }
                else
                {
                    nomdearchivo = " /p " + archople;
                }

                lasador_de_programas crica = new lasador_de_programas(filop, nomdearchivo, true, "");

                crica.Launch();

            }


            catch (Exception e)
            {

                Cautom caut = new Cautom();
                caut.trampa(1, e.Message + ".errror  creando d1");

                System.Windows.Forms.MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            }
        }





        /// <summary>
        /// The layout matches the Caguas form except for small offsets (the +2/-2 shift of the
        /// digit row at lines 959 and 981). It needs the same indexes: datas up to 58 and datackeke
        /// up to 12.
        /// </summary>
        public void PonceRejistro(String[] datas, String[] datackeke)
        {

            try
            {

                System.Reflection.Assembly theExecutingAssembly = System.Reflection.Assembly.GetExecutingAssembly();
                int X = 0;
                int VV = 1;

                String direcource = "TriSaletaxSuport.pdfrstax.FormularioregistrodetallistasPonce.pdf";
                Stream entrada = theExecutingAssembly.GetManifestResourceStream(direcource);


                iTextSharp.text.pdf.PdfReader reader = new iTextSharp.text.pdf.PdfReader(entrada);
                int n = reader.NumberOfPages;
                iTextSharp.text.Rectangle pagesize1 = reader.GetPageSize(VV);
                float width = pagesize1.Width;
                float height = pagesize1.Height;
                float graafangel = width - X;
                float postarny = height - X;
                Cautom libertad = new Cautom();
                float mitotaty = graafangel;
                float tempowix = graafangel;
                float tempoy = postarny;
                float altotxx = 12.1f;
                String archople = Direcion_Generar_pdf + "Rejistromunisipal.pdf";


                iTextSharp.text.Document document = new iTextSharp.text.Document(pagesize1, 50, 50, 50, 50);

                FileStream salida = new FileStream(archople, FileMode.Create);
                iTextSharp.text.pdf.PdfWriter writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, salida);

                document.Open();






                iTextSharp.text.pdf.PdfContentByte conten = writer.DirectContent;
                document.NewPage();

                iTextSharp.text.pdf.PdfImportedPage pagina = writer.GetImportedPage(reader, VV);


                conten.AddTemplate(pagina, X, X);
                iTextSharp.text.pdf.BaseFont fonte = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);


                conten.SetFontAndSize(fonte, 09);

                tempowix = tempowix - 550;
                tempoy = tempoy - 145;
                conten.BeginText();
                conten.ShowTextAligned(0, datas[01], tempowix, tempoy, 0f);



                tempoy = tempoy - (altotxx * 2.9f);

                conten.ShowTextAligned(0, datas[11], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 1);

                conten.ShowTextAligned(0, datas[12], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 1f);

                conten.ShowTextAligned(0, datas[13], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[14], tempowix + 150, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * 1);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[15], tempowix + 50, tempoy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[15].Remove(5, datas[15].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0, datas[15].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }



                tempoy = tempoy - (altotxx * 2);

                conten.ShowTextAligned(0, datas[11], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .8f);
                conten.ShowTextAligned(0, datas[12], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .8f);
                conten.ShowTextAligned(0, datas[13], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[14], tempowix + 170, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * .8f);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[15], tempowix + 50, tempoy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[15].Remove(5, datas[15].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0, datas[15].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }


                tempoy = tempoy - (altotxx * 2);

                conten.ShowTextAligned(0, datas[28], tempowix, tempoy, 0f);
                tempoy = tempoy + (altotxx * 11);
                tempowix = tempowix + 225;
                mitotaty = 14;
                conten.ShowTextAligned(0, datas[2], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[3], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[4], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[5], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[6], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[7], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[8], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[9], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[10], tempowix = tempowix + mitotaty, tempoy, 0f);


                tempoy = tempoy - (altotxx * 1.9f);
                tempowix = tempowix - (mitotaty * 4);

                conten.ShowTextAligned(0, datas[21], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[22], tempowix = tempowix + (mitotaty * 1.2f), tempoy, 0f);
                conten.ShowTextAligned(0, datas[23], tempowix = tempowix + (mitotaty * 1.5f), tempoy, 0f);

                tempowix = tempowix - (mitotaty * 3);
                tempoy = tempoy - (altotxx * 3f);
                conten.ShowTextAligned(0, datas[27], tempowix, tempoy, 0f);


                tempowix = tempowix - (mitotaty * 2.2f);
                tempoy = tempoy - (altotxx * 4.2f);

                if (datas[29].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[29], tempowix + 5, tempoy, 0f);
                }
                if (datas[29].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[29].Insert(1, "  "), tempowix + 3, tempoy, 0f);
                }


                tempowix = tempowix + 52;
                if (datas[30].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[30], tempowix + 5, tempoy, 0f);
                }
                if (datas[30].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[30].Insert(1, "  "), tempowix + 3, tempoy, 0f);
                }
                tempowix = tempowix + 30;
                String sosaseguin = datas[31];

                float alturi = 12;

                if (sosaseguin.Length > 1)
                {
                    conten.ShowTextAligned(0,
                        sosaseguin.Substring(sosaseguin.Length - (2), 1), tempowix, tempoy, 0f);
                }
                tempowix = tempowix + alturi;
                if (sosaseguin.Length != 0)
                {
                    conten.ShowTextAligned(0,
                   sosaseguin.Substring(sosaseguin.Length - 1, 1), tempowix, tempoy, 0f);
                }


                tempoy = tempoy - (altotxx * 4.9f);
                tempowix = tempowix - (334);





                if (datackeke[3] == "1")
                {
                    conten.ShowTextAligned(0, "X", tempowix, tempoy, 0f);
                }
                if (datackeke[4] == "1")
                {

                    conten.ShowTextAligned(0, "X", tempowix + 204, tempoy + 2, 0f);
                }
                if (datackeke[5] == "1")
                {

                    conten.ShowTextAligned(0, "X", tempowix + 352, tempoy + 3, 0f);
                }
                tempoy = tempoy - (altotxx * 1.5f);
                if (datackeke[6] == "1")
                {
                    conten.ShowTextAligned(0, "X", tempowix, tempoy, 0f);

                }
                if (datackeke[7] == "1")
                {

                    conten.ShowTextAligned(0, "X", tempowix + 204, tempoy + 2, 0f);
                }
                conten.ShowTextAligned(0, datas[32], tempowix + 280, tempoy, 0f);
                tempoy = tempoy - (altotxx * 6.1f);

                float tempo2 = tempoy;


                conten.ShowTextAligned(0, datas[33], tempowix, tempoy, 0f);

                tempoy = tempoy - (altotxx * 2.4f);
                conten.ShowTextAligned(0, datas[45], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .9f);
                conten.ShowTextAligned(0, datas[46], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .9f);
                conten.ShowTextAligned(0, datas[47], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[48], tempowix + 150, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * .9f);
                if (datas[49].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[49], tempowix + 50, tempoy, 0f);
                }
                if (datas[49].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[49].Remove(5, datas[49].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0, datas[49].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }







                tempoy = tempo2 - 8;

                // Lifts the digit row 2 points for this form. Line 981 undoes the lift so the rows
                // below keep the same positions as on the Caguas form.
                tempoy = tempoy + 2;

                tempowix = tempowix + 336;
                conten.ShowTextAligned(0, datas[36], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);

                conten.ShowTextAligned(0, datas[37], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0, datas[38], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.8f);
                conten.ShowTextAligned(0, datas[39], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0, datas[40], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.8f);
                conten.ShowTextAligned(0, datas[41], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0, datas[42], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0, datas[43], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.1f);
                conten.ShowTextAligned(0, datas[44], tempowix, tempoy, 0f);

                tempoy = tempoy - 2;

                tempowix = tempowix - (altotxx * 11);
                tempoy = tempoy - (altotxx * 2);

                conten.ShowTextAligned(0, datas[50] + "--" + datas[51] + "--" + datas[52], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * 2.7f);
                conten.ShowTextAligned(0, datas[53], tempowix, tempoy, 0f);






                tempowix = tempowix - (336);
                tempoy = tempoy - (altotxx * 3.5f);




                conten.ShowTextAligned(0, datas[54], tempowix, tempoy + 2, 0f);
                conten.ShowTextAligned(0, datas[55], tempowix + (290), tempoy + 2, 0f);
                tempowix = tempowix + 3;
                tempoy = tempoy - (altotxx * 2.8f);


                if (datackeke[8] == "1")
                {
                    conten.ShowTextAligned(0, "X", tempowix, tempoy, 0f);
                }
                tempoy = tempoy - (altotxx * 1);

                if (datackeke[9] == "1")
                {
                    conten.ShowTextAligned(0, "X", tempowix, tempoy, 0f);
                }
                tempoy = tempoy - (altotxx * .91f);

                if (datackeke[10] == "1")
                {

                    conten.ShowTextAligned(0, "X", tempowix, tempoy, 0f);

                }
                tempoy = tempoy - (altotxx * .91f);
                if (datackeke[11] == "1")
                {
                    conten.ShowTextAligned(0, "X", tempowix, tempoy, 0f);
                }
                conten.ShowTextAligned(0, datas[56], tempowix + (150), tempoy - 5, 0f);


                tempoy = tempoy + (altotxx * 3);
                if (datackeke[12] == "1")
                {

                    conten.ShowTextAligned(0, "X", tempowix + (250), tempoy - 2, 0f);
                    conten.ShowTextAligned(0, datas[57], tempowix + (260), tempoy - 25, 0f);
                }
                tempoy = tempoy - (altotxx * 6.1f);
                conten.ShowTextAligned(0, datas[58], tempowix, tempoy, 0f);

                conten.ShowTextAligned(2, libertad.Company, graafangel, postarny - postarny + 2, 0f);
                conten.EndText();

                if (!datasalidasyactivado)
                {
                    conten.SetFontAndSize(fonte, 170);
                    conten.BeginText();

                    conten.ShowTextAligned(2, "VOID", graafangel - 20, postarny - 352, 0f);

                    conten.EndText();
                }




                document.Close();
                salida.Close();



                String nomdearchivo = "";
                String filop = "AcroRd32.exe";


                if (Previewwew)
                {
                    nomdearchivo = archople;
                }
                else
                {
                    nomdearchivo = " /p " + archople;
                }

                lasador_de_programas crica = new lasador_de_programas(filop, nomdearchivo, true, "");

                crica.Launch();

            }


            catch (Exception e)
            {

                Cautom caut = new Cautom();
                caut.trampa(1, e.Message + ".errror  creando d1");

                System.Windows.Forms.MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            }
        }



        /// <summary>
        /// Index preconditions: datas up to 56 and datackeke up to 11, with entries 15, 29, 30, 31
        /// and 49 non-null. Several fields here use a 6-point font to fit smaller boxes.
        /// </summary>
        public void HormiguerosRejistro(String[] datas,String [] datackeke,String texstoxx)
        {

            try
            {

                System.Reflection.Assembly theExecutingAssembly = System.Reflection.Assembly.GetExecutingAssembly();
                int X = 0;
                int VV = 1;

                String direcource = "TriSaletaxSuport.pdfrstax.RegistrodeDetallistahormigero.pdf";
                Stream entrada = theExecutingAssembly.GetManifestResourceStream(direcource);


                iTextSharp.text.pdf.PdfReader reader = new iTextSharp.text.pdf.PdfReader(entrada);
                int n = reader.NumberOfPages;
                iTextSharp.text.Rectangle pagesize1 = reader.GetPageSize(VV);
                float width = pagesize1.Width;
                float height = pagesize1.Height;
                float graafangel = width - X;
                float postarny = height - X;
                Cautom libertad = new Cautom();
                float mitotaty = graafangel;
                float tempowix = graafangel;
                float tempoy = postarny;
                float altotxx = 12.1f;
                // tepoy2 and tepoy22 later hold a second x and y for a repeated digit row. Their
                // starting values of height and width are overwritten before use.
                float tepoy2 = height;
                float tepoy22 = width;
                String archople = Direcion_Generar_pdf + "Rejistromunisipal.pdf";


                iTextSharp.text.Document document = new iTextSharp.text.Document(pagesize1, 50, 50, 50, 50);

                FileStream salida = new FileStream(archople, FileMode.Create);
                iTextSharp.text.pdf.PdfWriter writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, salida);

                document.Open();






                iTextSharp.text.pdf.PdfContentByte conten = writer.DirectContent;
                document.NewPage();

                iTextSharp.text.pdf.PdfImportedPage pagina = writer.GetImportedPage(reader, VV);


                conten.AddTemplate(pagina, X, X);
                iTextSharp.text.pdf.BaseFont fonte = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);


                conten.SetFontAndSize(fonte, 09);

                tempowix = tempowix - 549;
                tempoy = tempoy - 173;
                conten.BeginText();
                conten.ShowTextAligned(0, datas[01], tempowix, tempoy, 0f);



                tempoy = tempoy - (altotxx * 4  );

 


                




                conten.ShowTextAligned(0, datas[11], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .6f);

                conten.ShowTextAligned(0, datas[12], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .6f);

                conten.ShowTextAligned(0, datas[13], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[14], tempowix + 150, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * .8f);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[15], tempowix + 50, tempoy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[15].Remove(5, datas[15].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0, datas[15].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }



                tempoy = tempoy - (altotxx * 2.5f);

                conten.ShowTextAligned(0, datas[11], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .6f);
                conten.ShowTextAligned(0, datas[12], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .6f);
                conten.ShowTextAligned(0, datas[13], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[14], tempowix + 170, tempoy, 0f);
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * .6f);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[15], tempowix + 50, tempoy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[15].Remove(5, datas[15].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0, datas[15].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }


                tempoy = tempoy - (altotxx * 2);




                // datas[28] is drawn at 6 points, then the size returns to 9 for the following
                // fields. The font size persists across calls until it is changed again.
                conten.SetFontAndSize(fonte, 6);
                conten.ShowTextAligned(0, datas[28], tempowix-20, tempoy-15, 0f);


                conten.SetFontAndSize(fonte, 9);


                tempoy = tempoy + (altotxx * 11);
                tempowix = tempowix + 228;
                mitotaty = 13;
                conten.ShowTextAligned(0, datas[2], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[3], tempowix = tempowix + mitotaty, tempoy, 0f);
                // The one box gap is 4 points wider (17 instead of 13). Every box after it shifts
                // right by those 4 points.
                conten.ShowTextAligned(0, datas[4], tempowix = tempowix + (mitotaty+4), tempoy, 0f);
                conten.ShowTextAligned(0, datas[5], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[6], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[7], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[8], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[9], tempowix = tempowix + mitotaty, tempoy, 0f);
                conten.ShowTextAligned(0, datas[10], tempowix = tempowix + mitotaty, tempoy, 0f);


                tempoy = tempoy - (altotxx * 2.5f);
                tempowix = tempowix - (mitotaty * 4);

                conten.ShowTextAligned(0, datas[21], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0, datas[22], tempowix = tempowix + (mitotaty * 1.2f), tempoy, 0f);
                conten.ShowTextAligned(0, datas[23], tempowix = tempowix + (mitotaty * 1.5f), tempoy, 0f);

                tempowix = tempowix - (mitotaty * 3);
                tempoy = tempoy - (altotxx * 2.2f);
                conten.ShowTextAligned(0, datas[27], tempowix - 35, tempoy, 0f);


                tempowix = tempowix - (mitotaty * 2.3f);
                tempoy = tempoy - (altotxx * 3f);

                if (datas[29].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[29], tempowix + 5, tempoy, 0f);
                }
                if (datas[29].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[29].Insert(1, "  "), tempowix + 3, tempoy, 0f);
                }


                tempowix = tempowix + 40;
                if (datas[30].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[30], tempowix + 5, tempoy, 0f);
                }
                if (datas[30].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[30].Insert(1, "  "), tempowix + 3, tempoy, 0f);
                }
                tempowix = tempowix + 20;
                String sosaseguin = datas[31];



                float alturi = 12;



                // Draws the last four characters of datas[31], one per box 12 points apart,
                // right-aligned to the end of the string. Shorter values leave the leading boxes
                // blank: "57" fills only the last two.
                if (sosaseguin.Length > 3)
                {
                    conten.ShowTextAligned(0,
                        sosaseguin.Substring(sosaseguin.Length - (4), 1), tempowix, tempoy, 0f);
                }
                tempowix = tempowix + alturi;
                if (sosaseguin.Length > 2)
                {
                    conten.ShowTextAligned(0,
                   sosaseguin.Substring(sosaseguin.Length - (3), 1), tempowix, tempoy, 0f);
                }
                tempowix = tempowix + alturi;
                if (sosaseguin.Length > 1)
                {
                    conten.ShowTextAligned(0,
                   sosaseguin.Substring(sosaseguin.Length - (2), 1), tempowix, tempoy, 0f);
                }
                tempowix = tempowix + alturi;
                if (sosaseguin.Length != 0)
                {
                    conten.ShowTextAligned(0,
                   sosaseguin.Substring(sosaseguin.Length - 1, 1), tempowix, tempoy, 0f);
                }


                // tepoy22 now holds a y position and tepoy2 an x position. The second row starts
                // 94.5 points left of the last digit and 3.8 lines lower.
                tepoy22 = tempoy;
                tepoy2 = tempowix;
                tepoy2 = tepoy2 - 94.5f;

                tepoy22 = tepoy22 - (altotxx * 3.8f);
                // The second row uses 16-point box spacing. alturi is restored to 12 afterwards,
                // although it is not read again in this method.
                alturi =alturi + 4f;

                texstoxx=libertad.quitaletras(texstoxx);
                texstoxx = texstoxx.Trim();

                // The same last-four rule applies here. The Length checks keep Substring in range
                // for strings shorter than four characters.
                if (texstoxx.Length > 3)
                {
                    conten.ShowTextAligned(0,
                        texstoxx.Substring(texstoxx.Length - (4), 1), tepoy2, tepoy22, 0f);
                }
                tepoy2 = tepoy2 + alturi;
                if (texstoxx.Length > 2)
                {
                    conten.ShowTextAligned(0,
                   texstoxx.Substring(texstoxx.Length - (3), 1), tepoy2, tepoy22, 0f);
                }
                tepoy2 = tepoy2 + alturi;
                if (texstoxx.Length > 1)
                {
                    conten.ShowTextAligned(0,
                   texstoxx.Substring(texstoxx.Length - (2), 1), tepoy2, tepoy22, 0f);
                }
                tepoy2 = tepoy2 + alturi;
                if (texstoxx.Length != 0)
                {
                    conten.ShowTextAligned(0,
                   texstoxx.Substring(texstoxx.Length - 1, 1), tepoy2, tepoy22, 0f);
                }

                alturi = alturi - 4f;


                tempoy = tempoy - (altotxx * 8f);
                tempowix = tempowix - (354f);

                // On this form the checkboxes run in two rows: 3, 5 and 7 on the first row, and 4
                // and 6 on the second row, 0.8 lines lower. The x offsets are 0, 206 and 381.
                if (datackeke[3] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                if (datackeke[5] == "1")
                {

                    conten.ShowTextAligned(0,"X", tempowix +206f, tempoy , 0f);
                }
                if (datackeke[7] == "1")
                {

                    conten.ShowTextAligned(0,"X", tempowix + 381f, tempoy , 0f);
                }
               




                conten.ShowTextAligned(0,datas[32], tempowix + 400, tempoy-8, 0f);
              
                tempoy = tempoy - (altotxx * .8f);
                if (datackeke[4] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                if (datackeke[6] == "1")
                {

                    conten.ShowTextAligned(0,"X", tempowix + 206f, tempoy, 0f);
                }


                tempoy = tempoy - (altotxx * 4f);
                tempowix = tempowix - 25f;

                float tempo2 = tempoy;

                conten.ShowTextAligned(0,datas[33], tempowix, tempoy, 0f);


                // The second address block is drawn at 6 points with 0.6-line spacing. The size
                // goes back to 9 at line 1407, before the digit row.
                conten.SetFontAndSize(fonte, 6);


                tempoy = tempoy - (altotxx * 2.4f);
                conten.ShowTextAligned(0,datas[45], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .6f);
                conten.ShowTextAligned(0,datas[46], tempowix, tempoy, 0f);
                tempoy = tempoy - (altotxx * .6f);
                conten.ShowTextAligned(0,datas[47], tempowix, tempoy, 0f);
                conten.ShowTextAligned(0,datas[48], tempowix + 150, tempoy, 0f);
                
                tempowix = tempowix + 4;
                tempoy = tempoy - (altotxx * .5f);
                if (datas[49].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[49], tempowix + 50, tempoy, 0f);
                }
                if (datas[49].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[49].Remove(5, datas[49].Length - 5), tempowix, tempoy, 0f);
                    conten.ShowTextAligned(0,datas[49].Remove(0, 5), tempowix + 50, tempoy, 0f);
                }

                conten.SetFontAndSize(fonte, 9);


                // The digit row starts 6 points below the datas[33] row (-8 + 2). Line 1434
                // removes the +2 before the rows below.
                tempoy = tempo2 - 8;

                tempoy = tempoy + 2;

                tempowix = tempowix + 301;
                conten.ShowTextAligned(0,datas[36], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1f);

                conten.ShowTextAligned(0,datas[37], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1f);
                conten.ShowTextAligned(0,datas[38], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.7f);
                conten.ShowTextAligned(0,datas[39], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1f);
                conten.ShowTextAligned(0,datas[40], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1.7f);
                conten.ShowTextAligned(0,datas[41], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1f);
                conten.ShowTextAligned(0,datas[42], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1f);
                conten.ShowTextAligned(0,datas[43], tempowix, tempoy, 0f);
                tempowix = tempowix + (altotxx * 1f);
                conten.ShowTextAligned(0,datas[44], tempowix, tempoy, 0f);

                tempoy = tempoy - 2;

                tempowix = tempowix - (altotxx * 11);
                tempoy = tempoy - (altotxx * 2);

                conten.ShowTextAligned(0,datas[50] + "--" + datas[51] + "--" + datas[52], tempowix+10, tempoy, 0f);
             
                



               



                tempowix = tempowix - 280f;
                tempoy = tempoy - (altotxx * 5f);




                conten.ShowTextAligned(0,datas[54], tempowix, tempoy + 2, 0f);
                conten.ShowTextAligned(0,datas[55], tempowix + (275), tempoy + 2, 0f);
                tempowix = tempowix + 20f;
                tempoy = tempoy - (altotxx * 3.4f);


                if (datackeke[8] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                tempoy = tempoy - (altotxx * 1f);

                if (datackeke[9] == "1")
                {
                    conten.ShowTextAligned(0,"X", tempowix, tempoy, 0f);
                }
                // Moves back up 0.9 lines, so datackeke[11] and datas[56] sit beside the earlier
                // boxes instead of below them.
                tempoy = tempoy + (altotxx * 0.9f);
               
                if (datackeke[11] == "1")
                {

                    conten.ShowTextAligned(0,"X", tempowix + 280, tempoy, 0f);

                }

                conten.ShowTextAligned(0,datas[56], tempowix + (300), tempoy - 10, 0f);
             









                conten.ShowTextAligned(2, libertad.Company, graafangel, postarny - postarny + 2, 0f);
                conten.EndText();

                if (!datasalidasyactivado)
                {
                    conten.SetFontAndSize(fonte, 170);
                    conten.BeginText();

                    conten.ShowTextAligned(2, "VOID", graafangel - 20, postarny - 352, 0f);

                    conten.EndText();
                }




                document.Close();
                salida.Close();

                String nomdearchivo = "";
                String filop = "AcroRd32.exe";


                if (Previewwew)
                {
                    nomdearchivo = archople;
                }
                else
                {
                    nomdearchivo = " /p " + archople;
                }

                lasador_de_programas crica = new lasador_de_programas(filop, nomdearchivo, true, "");

                crica.Launch();

            }


            catch (Exception e)
            {

                Cautom caut = new Cautom();
                caut.trampa(1, e.Message + ".errror  creando d1");

                System.Windows.Forms.MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            }
        }


    }
}
