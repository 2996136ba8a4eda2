/*
 * Fills municipal retailer registration PDF forms for four municipalities, one public method per
 * form. Each method reads a one-page template embedded in the assembly, copies page 1 into a new
 * document of the same size, and draws field values from string arrays as text positioned over it.
 * Every position comes from a running posx/posy cursor that starts at the top-right corner and
 * moves by fixed point offsets and multiples of a 12.1-point line step, so each move depends on
 * the ones before it. The properties are state shared by all four methods: Direcion_Generar_pdf
 * prefixes the output file name, datasalidasyactivado decides whether a large VOID stamp is drawn,
 * and Previewwew chooses between passing the plain path or " /p " plus the path to AcroRd32.exe.
 * Each method overwrites the same Rejistromunisipal.pdf, closes it, and then starts the viewer.
 * Any exception is passed to Cautom.trampa and reported in a message box.
 */
using System;
using System.Collections.Generic;
using System.IO;
using automlib;


namespace TriSaletaxSuport
{
    /// <summary>
    /// Holds the output settings that all four form methods read. Set the properties before calling
    /// a method, because each method reads them while it runs.
    /// </summary>
    public class Clasregistosmunicipios
    {
        /// <summary>
        /// Sets nothing, so activado starts false. Until the caller sets datasalidasyactivado to
        /// true, every generated form gets the VOID stamp.
        /// </summary>
        public Clasregistosmunicipios()
        {

        }

        private bool activado;
        /// <summary>
        /// When false, each method draws a 170-point "VOID" over the filled form after the normal
        /// text. When true, the form is produced without it.
        /// </summary>
        public bool datasalidasyactivado
        {
            get { return this.activado; }
            set { this.activado = value; }
        }
        
        
        private String pdfgenerado;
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
        /// Joined directly with "Rejistromunisipal.pdf" and no separator is added, so a directory
        /// value must end with a path separator. If it is null or empty, the file is created
        /// relative to the current working directory.
        /// </summary>
        public string Direcion_Generar_pdf
        {
            get { return direcion_Generar_pdf; }
            set { direcion_Generar_pdf = value; }
        }
        private bool preview;
        /// <summary>
        /// When true, the viewer gets the bare file path. When false, " /p " is put in front of the
        /// path, which asks Acrobat Reader to print instead of only showing the file.
        /// </summary>
        public bool Previewwew
        {
            get { return preview; }
            set { preview = value; }
        }


        /// <summary>
        /// Fills the San Juan form. datas is read at indexes 1 to 68, so it needs at least 69
        /// entries. datackeke is read at 1, 2 and 13 to 18, and comboboxes at 2 to 4. A checkbox
        /// mark is drawn only when the entry equals the string "1" exactly. datas[15] must not be
        /// null, because its Length is read. A short array or a null there throws, and the catch
        /// block below handles it.
        /// </summary>
        public void sanJuanRejistro(String[] datas,String[] datackeke,String textoncis,string [] comboboxes)
        {
            try
            {

                // The template is compiled into this assembly as a manifest resource, so no
                // template file has to be shipped beside the program.
                System.Reflection.Assembly theExecutingAssembly = System.Reflection.Assembly.GetExecutingAssembly();
                int origen=0;
                int numeropagina = 1;
                // The resource name is the default namespace, the folder and the file name joined
                // with dots. If it does not match an embedded file exactly,
                // GetManifestResourceStream returns null and the failure that follows ends in the
                // catch block.
                String recurso = "TriSaletaxSuport.pdfrstax.evertaxregistrationSanJuan.pdf";
                Stream entrada = theExecutingAssembly.GetManifestResourceStream(recurso);

               
                iTextSharp.text.pdf.PdfReader reader = new iTextSharp.text.pdf.PdfReader(entrada);
                int n = reader.NumberOfPages;
                // The new document takes the template's page-1 size, so the imported page lines up
                // exactly and all cursor offsets are measured against the same width and height.
                iTextSharp.text.Rectangle pagesize1 = reader.GetPageSize(numeropagina);
                float width = pagesize1.Width;
                float height = pagesize1.Height;
                // origen is 0, so derecha and arriba are simply the page width and height. All
                // positions below are offsets from the top-right corner, because PDF y grows
                // upward from the bottom-left. On a 612 x 792 page, the first field lands at x =
                // 612 - 450 = 162 and y = 792 - 125 = 667.
                float derecha = width - origen;
                float arriba = height - origen;
                // miutil supplies the quitaletras call for textoncis and the Company text printed
                // at the bottom of the page.
                Cautom miutil= new Cautom();

                float intervalo = derecha;
                float posx = derecha;
                float posy = arriba;
                // distancia is the base line step. Vertical moves are expressed as multiples of it,
                // so 2.1 lines is 12.1 * 2.1 = 25.41 points.
                float distancia = 12.1f;
                // Later holds the argument string for the viewer, either the plain path or the
                // path with the print switch.
                String nombrearchopdf = "";
                // All four methods write to this same file name, so each run replaces the previous
                // form.
                String archivopdf = Direcion_Generar_pdf + "Rejistromunisipal.pdf";


                // The 50-point margins only affect layout-flow content. Everything here is drawn
                // on direct content at absolute coordinates, so the margins do not move any field.
                iTextSharp.text.Document document = new iTextSharp.text.Document(pagesize1, 50, 50, 50, 50);
             
                // FileMode.Create truncates an existing file. If another program still has the
                // file open, this throws, and the catch block reports it.
                FileStream salida = new FileStream(archivopdf, FileMode.Create);
                // The writer must be bound to the document and the stream before document.Open,
                // otherwise the document has no output to write to.
                iTextSharp.text.pdf.PdfWriter writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, salida);
               
                document.Open();
          
               
              

                // Direct content draws at absolute page coordinates, outside the document's layout
                // flow. That is what lets every field be placed by x and y.
                iTextSharp.text.pdf.PdfContentByte conten = writer.DirectContent;
                document.NewPage();

                // Only page 1 of the template is imported. Any further template pages are not
                // copied into the output.
                iTextSharp.text.pdf.PdfImportedPage pagina = writer.GetImportedPage(reader, numeropagina);


                // The template is added before any text, so the text is painted on top of the
                // form's own content.
                conten.AddTemplate(pagina, origen, origen);
                // Helvetica-Bold is a standard font, and false means it is not embedded. Cp1252
                // covers Western European accented letters. Characters outside that code page
                // cannot be encoded.
                iTextSharp.text.pdf.BaseFont fonte = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);

                conten.SetFontAndSize(fonte, 09);
                posx = posx - 450;
                posy = posy - 125;
                // Opens the text object that every ShowTextAligned call until EndText belongs to.
                // The VOID stamp later needs its own BeginText and EndText pair.
                conten.BeginText();

                // The first argument 0 is left alignment, so x is where the text starts. 2 is
                // right alignment, used later, where x is where the text ends. The last argument
                // 0f means no rotation.
                conten.ShowTextAligned(0, datas[1], posx, posy, 0f);

                // Moves down 2.1 lines, which is 25.41 points, to the row that holds three fields.
                posy = posy - (distancia * 2.1f);
                conten.ShowTextAligned(0, datas[35], posx, posy, 0f);
                // The assignment inside the argument moves posx for good (+150). The next
                // line's +150 is only for that one call, so datas[34] lands 300 points right of
                // the line start.
                conten.ShowTextAligned(0, datas[33], posx = posx +150, posy, 0f);
                conten.ShowTextAligned(0, datas[34], posx + 150, posy, 0f);







                // Moves down 2.7 lines, 32.67 points, to the row of single-character boxes.
                posy = posy - (distancia * 2.7f);


                // Before this step posx is 150 right of the first column because of the earlier
                // in-argument assignment. Subtracting 148 puts the box row 2 points right of where
                // datas[1] was drawn.
                posx = posx - 148;
                // intervalo is reused here as the spacing between character boxes. It no longer
                // holds the page width.
                intervalo = 15.42f;
                // datas[2] to datas[10] are meant to hold one character each, one per box. A
                // longer value still starts at its box and runs over the next one.
                conten.ShowTextAligned(0, datas[2], posx, posy, 0f);
                // Each in-argument assignment steps one box to the right. After datas[10],
                // posx has moved 8 * 15.42 = 123.36 points from where datas[2] was drawn.
                conten.ShowTextAligned(0, datas[3], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[4], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[5], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[6], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[7], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[8], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[9], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[10], posx = posx + intervalo, posy, 0f);
                


                // Goes back up one line and 6 boxes (92.52 points) to the right. With posx at the
                // last box (first box plus 123.36), the next group starts 215.88 points right of
                // the first box.
                posy = posy + (distancia * 1f);
                posx = posx + (intervalo * 6);

                // The three fields in this group are spaced 1.2 and 1.5 boxes apart, which is
                // 18.504 and 23.13 points.
                conten.ShowTextAligned(0, datas[21], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[22], posx = posx + (intervalo*1.2f), posy, 0f);
                conten.ShowTextAligned(0, datas[23], posx = posx + (intervalo*1.5f), posy, 0f);
             
                // 2.7 boxes is exactly 1.2 plus 1.5, so this step returns to the x of datas[21].
                // datas[24] to datas[26] are drawn directly under datas[21] to datas[23], 1.6
                // lines lower.
                posx = posx - (intervalo * 2.7f);
                posy=posy - (distancia * 1.6f);
                conten.ShowTextAligned(0, datas[24], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[25], posx = posx + (intervalo * 1.2f), posy, 0f);
                conten.ShowTextAligned(0, datas[26], posx = posx + (intervalo * 1.5f), posy, 0f);



                // Drops 5.7 lines, 68.97 points. Moving left 20.9 boxes (322.278 points) from
                // datas[26] puts the address block 62.764 points left of where datas[1] was drawn.
                posy = posy-(distancia*5.7f);
                posx = posx - (intervalo * 20.9f);




                // The address lines datas[11] and datas[12] are 2 lines (24.2 points) apart.
                // datas[13] and datas[14] share the third line, with datas[14] 150 points to the
                // right.
                conten.ShowTextAligned(0,datas[11], posx, posy, 0f);
                posy = posy - (distancia * 2);
                conten.ShowTextAligned(0,datas[12], posx, posy, 0f);
                posy = posy - (distancia * 2);
                conten.ShowTextAligned(0,datas[13], posx, posy, 0f);
                conten.ShowTextAligned(0,datas[14], posx + 150, posy, 0f);
                // Moves 4 points right only for the postal-code row. The next block's horizontal
                // move starts from this nudged x.
                posx = posx + 4;
                posy = posy - (distancia * 2);
                // Exactly one of these two tests is true. A value of five characters or fewer goes
                // in the right slot at +50. A longer value is split, so "123456789" puts "12345"
                // at posx and "6789" at posx + 50.
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[15], posx + 50, posy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[15].Remove(5, datas[15].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0,datas[15].Remove(0, 5), posx + 50, posy, 0f);
                }

                // Three 2-line drops total 6 lines, so adding 6 back returns to the height of the
                // first address line. With the earlier +4, this second copy starts 224.9 points
                // right of the first.
                posy = posy + (distancia * 6);
                posx = posx + 220.9f;

                conten.ShowTextAligned(0,datas[11], posx, posy, 0f);
                posy = posy - (distancia * 2);
                conten.ShowTextAligned(0,datas[12], posx, posy, 0f);
                posy = posy - (distancia * 2);
                conten.ShowTextAligned(0,datas[13], posx, posy, 0f);
                // In this second copy datas[14] sits 170 points right of the line start, not 150
                // as in the first copy.
                conten.ShowTextAligned(0,datas[14], posx + 170, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * 2);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[15], posx + 50, posy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[15].Remove(5, datas[15].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0,datas[15].Remove(0, 5), posx + 50, posy, 0f);
                }


                // Subtracting 250.9 cancels the 220.9 shift and both 4-point nudges, and moves 22
                // more. This row starts 22 points left of the first address block.
                posx = posx - 250.9f;
                posy = posy - (distancia * 4f);
                // datas[29], datas[30] and datas[31] share one row at offsets 0, +40 and +100.
                conten.ShowTextAligned(0,datas[29], posx, posy, 0f);
                conten.ShowTextAligned(0,datas[30], posx +40, posy, 0f);
                conten.ShowTextAligned(0,datas[31], posx +100, posy, 0f);
               
                // The checkbox marks sit 9 points above the text baseline and 397 and 435 points
                // right of the row start. Only an entry of exactly "1" draws the X.
                if(datackeke[1]=="1"){
                conten.ShowTextAligned(0,"X", posx +397, posy+9, 0f);
                }
                if (datackeke[2] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx + 435, posy + 9, 0f);
                }
              
              
                // Drops 3.1 lines. datas[27] goes at +210 and datas[54] at the row start, each
                // raised by small fixed amounts.
                posy = posy - (distancia * 3.1f);
                conten.ShowTextAligned(0,datas[27], posx + 210, posy + 9, 0f);
                conten.ShowTextAligned(0,datas[54], posx, posy+2, 0f);

                posy = posy - (distancia * 1.7f);
                // textoncis is passed through miutil.quitaletras before drawing. It is the only
                // free-text argument handled this way in this method.
                conten.ShowTextAligned(0,miutil.quitaletras(textoncis), posx + 210, posy + 9, 0f);
                // Drops 4.2 lines, 50.82 points, to a two-column list.
                posy = posy - (distancia * 4.2f);

                // datas[59] to datas[66] fill two columns 205 points apart. Rows step down 1.2,
                // 1.2 and 1 lines.
                conten.ShowTextAligned(0,datas[59], posx, posy + 2, 0f);
                conten.ShowTextAligned(0,datas[60], posx + 205, posy + 2, 0f);
                posy = posy - (distancia * 1.2f);
                conten.ShowTextAligned(0,datas[61], posx, posy + 2, 0f);
                conten.ShowTextAligned(0,datas[62], posx + 205, posy + 2, 0f);
                posy = posy - (distancia * 1.2f);
                conten.ShowTextAligned(0,datas[63], posx, posy + 2, 0f);
                conten.ShowTextAligned(0,datas[64], posx + 205, posy + 2, 0f);
                posy = posy - (distancia * 1f);
                conten.ShowTextAligned(0,datas[65], posx, posy + 2, 0f);
               
                conten.ShowTextAligned(0,datas[66], posx + 205, posy + 2, 0f);
                posy = posy - (distancia * 2.5f);
                // datas[67] sits alone 320 points right, 2.5 lines under the last pair.
                conten.ShowTextAligned(0,datas[67], posx + 320, posy + 2, 0f);



                // Starts the checkbox row 35 points right of the list. The boxes for datackeke[13]
                // to [16] fall at +0, +100, +200 and +275 from here, and comboboxes[2] at +325.
                posy = posy - (distancia * 3.8f);
                posx = posx + 35;

                if (datackeke[13] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                posx = posx + 100;
                if (datackeke[14] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                posx = posx + 100;
                if (datackeke[15] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                posx = posx + 75;
                if (datackeke[16] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                posx = posx + 50;
                conten.ShowTextAligned(0,comboboxes[2], posx, posy, 0f);

                posy = posy - (distancia * 1.8f);
                // The in-argument assignment moves posx 270 left and keeps it there. The next call
                // moves it back 270, so seguimientoda is drawn at the comboboxes[2] x.
                conten.ShowTextAligned(0,datas[68], posx = posx-270, posy + 2, 0f);
                string seguimientoda = "";
                seguimientoda = comboboxes[3];
                // Joins two combo selections with a slash, so "A" and "B" become "A/B".
                seguimientoda = seguimientoda + "/" + comboboxes[4];
                conten.ShowTextAligned(0,seguimientoda, posx = posx + 270, posy + 2, 0f);
                posy = posy - (distancia * 2.2f);
                // Moves 150 left of the combo x. The two checkboxes datackeke[17] and [18] sit 75
                // points apart on a row 2.2 lines lower.
                posx = posx-150;

                if (datackeke[17] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                posx = posx + 75;
                if (datackeke[18] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }





                // arriba - arriba + 2 is always 2, so the company name sits 2 points above the
                // bottom edge. x is the full page width, so it is anchored at the right edge.
                conten.ShowTextAligned(2, miutil.Company, derecha, arriba - arriba+2, 0f);
                // Closes the text object. It must come before the font size changes for the VOID
                // stamp and before its new BeginText.
                conten.EndText();


                // Reads the shared property at draw time, so the stamp follows whatever value the
                // caller set before this call.
                if (!datasalidasyactivado)
                {
                    conten.SetFontAndSize(fonte, 170);
                    conten.BeginText();

                    // Right-aligned, so the word ends 20 points left of the right edge. Its
                    // baseline is 352 points below the top, which is 440 on a 792-point page.
                    conten.ShowTextAligned(2, "VOID", derecha - 20, arriba - 352, 0f);

                    conten.EndText();
                }
              







                // Both closes must come before Reader is launched. They flush and release the file,
                // and Reader would otherwise get an incomplete or locked PDF.
                document.Close();
                salida.Close();

                // Only the executable name is given, with no directory.
                String programa = "AcroRd32.exe";


                // Previewwew picks the argument string. Both branches use the same file that was
                // just closed.
                if (Previewwew)
                {
                    nombrearchopdf = archivopdf;
                }
                else
                {
                    nombrearchopdf = " /p " + archivopdf;
                }
          
                // Launch runs only after both closes above, so the viewer opens a finished file.
                lasador_de_programas visor = new lasador_de_programas(programa, nombrearchopdf, true, "");

                visor.Launch();



            }


            catch (Exception e)
            {

                // Every failure in the try block reaches this handler, including a missing
                // resource, a locked output file and an index outside a short array. The exception
                // text is passed on to trampa with the code 1.
                Cautom caut = new Cautom();
                caut.trampa(1, e.Message + ".errror  creando d1");

                // The same message is shown whatever the exception was. The exception's own text
                // goes only to trampa.
                System.Windows.Forms.MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            }
        }



        /// <summary>
        /// Fills the Caguas form. datas is read at indexes 1 to 58, except 16 to 20, 24 to 26, 34
        /// and 35, and needs at least 59 entries. datackeke is read at 3 to 12. Unlike
        /// sanJuanRejistro, this method takes no free text and no combo selections.
        /// </summary>
        public void CaguasRejistro(String[] datas,String[] datackeke)
        {

            try
            {

                System.Reflection.Assembly theExecutingAssembly = System.Reflection.Assembly.GetExecutingAssembly();
                int origen = 0;
                int numeropagina = 1;
        
                // The embedded template for this form. As for San Juan, a name that does not match
                // leaves the reader without a stream, and the error goes to the catch block.
                String recurso = "TriSaletaxSuport.pdfrstax.Formulario_de_Registro_de_Detallistascaguas.pdf";
                Stream entrada = theExecutingAssembly.GetManifestResourceStream(recurso);


                iTextSharp.text.pdf.PdfReader reader = new iTextSharp.text.pdf.PdfReader(entrada);
                int n = reader.NumberOfPages;
                iTextSharp.text.Rectangle pagesize1 = reader.GetPageSize(numeropagina);
                float width = pagesize1.Width;
                float height = pagesize1.Height;
                float derecha = width - origen;
                float arriba = height - origen;
                Cautom miutil = new Cautom(); 
                float intervalo = derecha;
                float posx = derecha;
                float posy = arriba;
                float distancia = 12.1f;
                // Same output name as the other methods, so a Caguas run replaces a San Juan form
                // left from an earlier run.
                String archivopdf = Direcion_Generar_pdf + "Rejistromunisipal.pdf";


                iTextSharp.text.Document document = new iTextSharp.text.Document(pagesize1, 50, 50, 50, 50);

                FileStream salida = new FileStream(archivopdf, FileMode.Create);
                iTextSharp.text.pdf.PdfWriter writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, salida);

                document.Open();




                       
                iTextSharp.text.pdf.PdfContentByte conten = writer.DirectContent;
                document.NewPage();

                iTextSharp.text.pdf.PdfImportedPage pagina = writer.GetImportedPage(reader, numeropagina);


                conten.AddTemplate(pagina, origen, origen);
                iTextSharp.text.pdf.BaseFont fonte = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);


                conten.SetFontAndSize(fonte, 09);

                // The first field is 550 points in from the right and 145 down from the top. On a
                // 612 x 792 page that is x = 62 and y = 647.
                posx = posx - 550;
                posy = posy - 145;
                conten.BeginText();
                conten.ShowTextAligned(0,datas[01], posx, posy, 0f);



                // Drops 2.9 lines, 35.09 points. The address lines here are only one line, 12.1
                // points, apart.
                posy = posy - (distancia * 2.9f);

                conten.ShowTextAligned(0,datas[11], posx, posy, 0f);
                posy = posy - (distancia * 1);

                conten.ShowTextAligned(0,datas[12], posx, posy, 0f);
                posy = posy - (distancia * 1f);

                conten.ShowTextAligned(0,datas[13], posx, posy, 0f);
                conten.ShowTextAligned(0,datas[14], posx + 150, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * 1);
                // Only this first copy checks for an empty value. For "", the second copy below
                // goes through its Length <= 5 branch and draws an empty string.
                if (datas[15] != "")
                {

                    if (datas[15].Length <= 5)
                    {
                        conten.ShowTextAligned(0,datas[15], posx + 50, posy, 0f);
                    }
                    if (datas[15].Length > 5)
                    {
                        conten.ShowTextAligned(0,datas[15].Remove(5, datas[15].Length - 5), posx, posy, 0f);
                        conten.ShowTextAligned(0,datas[15].Remove(0, 5), posx + 50, posy, 0f);
                    }
                }



                posy = posy - (distancia * 2);

                conten.ShowTextAligned(0,datas[11], posx, posy, 0f);
                posy = posy - (distancia * .8f);
                conten.ShowTextAligned(0,datas[12], posx, posy, 0f);
                posy = posy - (distancia * .8f);
                conten.ShowTextAligned(0,datas[13], posx, posy, 0f);
                conten.ShowTextAligned(0,datas[14], posx + 170, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * .8f);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[15], posx + 50, posy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[15].Remove(5, datas[15].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0,datas[15].Remove(0, 5), posx + 50, posy, 0f);
                }


                // datas[28] goes 2 lines under the second copy's postal-code row.
                posy = posy - (distancia * 2);

                conten.ShowTextAligned(0,datas[28], posx, posy, 0f);
                // Jumps back up 11 lines (133.1 points) and 225 right to the character-box row in
                // the upper right. Boxes here are 14 points apart.
                posy = posy + (distancia * 11);
                posx = posx + 225;
                intervalo = 14;
                conten.ShowTextAligned(0,datas[2], posx, posy, 0f);
                conten.ShowTextAligned(0,datas[3], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0,datas[4], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0,datas[5], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0,datas[6], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0,datas[7], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0,datas[8], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0,datas[9], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0,datas[10], posx = posx + intervalo, posy, 0f);


                // posx is at the ninth box, first box plus 112. Moving back 4 boxes (56 points)
                // starts the next group under the fifth box, 1.9 lines lower.
                posy = posy - (distancia * 1.9f);
                posx = posx - (intervalo * 4);

                conten.ShowTextAligned(0,datas[21], posx, posy, 0f);
                conten.ShowTextAligned(0,datas[22], posx = posx + (intervalo * 1.2f), posy, 0f);
                conten.ShowTextAligned(0,datas[23], posx = posx + (intervalo * 1.5f), posy, 0f);

                // datas[21] to datas[23] took 1.2 and 1.5 boxes, 37.8 points. Going back 3 boxes,
                // 42 points, puts datas[27] 4.2 points left of datas[21], 3 lines lower.
                posx = posx - (intervalo * 3);
                posy = posy - (distancia * 3f);
                conten.ShowTextAligned(0,datas[27], posx, posy, 0f);


                // Moves 2.2 boxes (30.8 points) further left and 4.2 lines down to the row of
                // two-character fields.
                posx = posx - (intervalo * 2.2f);
                posy = posy - (distancia * 4.2f);

                // Right-aligned. A single character ends at posx + 5. Two characters get two
                // spaces inserted between them, so "12" becomes "1  2" ending at posx + 3. Any
                // other length draws nothing.
                if (datas[29].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[29], posx + 5, posy, 0f);
                }
                if (datas[29].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[29].Insert(1, "  "), posx + 3, posy, 0f);
                }


                // The second two-character field starts 52 points to the right and follows the
                // same length rules.
                posx = posx + 52;
                if (datas[30].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[30], posx + 5, posy, 0f);
                }
                if (datas[30].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[30].Insert(1, "  "), posx + 3, posy, 0f);
                }
                // Only the last two characters of datas[31] are drawn, one per 12-point box.
                // "1234" puts "3" at posx and "4" at posx + 12. A one-character value fills only
                // the right box, and an empty one draws nothing.
                posx = posx + 30;
                String seguro = datas[31];

                float anchocaja = 12;

                if (seguro.Length > 1)
                {
                    conten.ShowTextAligned(0,
                        seguro.Substring(seguro.Length - (2), 1), posx, posy, 0f);
                }
                posx = posx + anchocaja;
                if (seguro.Length != 0)
                {
                    conten.ShowTextAligned(0,
                   seguro.Substring(seguro.Length - 1, 1), posx, posy, 0f);
                }


                // Drops 4.9 lines and moves 334 left to the checkbox grid.
                posy = posy - (distancia * 4.9f);
                posx = posx - (334);



                

                // The checkboxes datackeke[3] to [5] share one row at +0, +204 and +352, and
                // datackeke[6] and [7] share the next row 1.5 lines lower. The small y nudges line
                // each X up with its printed box.
                if (datackeke[3]=="1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                if (datackeke[4]=="1")
                {

                    conten.ShowTextAligned(0,"X", posx + 204, posy + 2, 0f);
                }
                if (datackeke[5]=="1")
                {

                    conten.ShowTextAligned(0,"X", posx + 352, posy + 3, 0f);
                }
                posy = posy - (distancia * 1.5f);
                if (datackeke[6]=="1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);

                }
                if (datackeke[7]=="1")
                {

                    conten.ShowTextAligned(0,"X", posx + 204, posy + 2, 0f);
                }
                // datas[32] shares the second checkbox row, 280 points right.
                conten.ShowTextAligned(0,datas[32], posx + 280, posy, 0f);
                posy = posy - (distancia * 6.1f);

                // Saves this y so the right-hand column can start from the same height after the
                // left column has moved posy down.
                float posyinicial = posy;


                conten.ShowTextAligned(0,datas[33], posx, posy, 0f);

                posy = posy - (distancia * 2.4f);
                conten.ShowTextAligned(0,datas[45], posx, posy, 0f);
                posy = posy - (distancia * .9f);
                conten.ShowTextAligned(0,datas[46], posx, posy, 0f);
                posy = posy - (distancia * .9f);
                conten.ShowTextAligned(0,datas[47], posx, posy, 0f);
                conten.ShowTextAligned(0,datas[48], posx + 150, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * .9f);
                if (datas[49].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[49], posx + 50, posy, 0f);
                }
                if (datas[49].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[49].Remove(5, datas[49].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0,datas[49].Remove(0, 5), posx + 50, posy, 0f);
                }







                // Starts the right column 8 points below the datas[33] line. The x after the +4
                // nudge plus 336 is 340 right of the left column.
                posy = posyinicial - 8;



                posx = posx + 336;
                // distancia is used here as a horizontal step. Steps of 1.1 lines (13.31 points)
                // with two 1.8-line gaps (21.78) group datas[36] to datas[44] as 3, 2 and 4
                // characters, spanning 123.42 points in all.
                conten.ShowTextAligned(0,datas[36], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);

                conten.ShowTextAligned(0,datas[37], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0,datas[38], posx, posy, 0f);
                posx = posx + (distancia * 1.8f);
                conten.ShowTextAligned(0,datas[39], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0,datas[40], posx, posy, 0f);
                posx = posx + (distancia * 1.8f);
                conten.ShowTextAligned(0,datas[41], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0,datas[42], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0,datas[43], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0,datas[44], posx, posy, 0f);

                // Going back 11 lines' worth, 133.1 points, starts the next row 9.68 points left
                // of datas[36].
                posx = posx - (distancia * 11);
                posy = posy - (distancia * 2);

                // The three values are drawn as one string joined by "--", so they never overlap
                // one another.
                conten.ShowTextAligned(0,datas[50] + "--" + datas[51] + "--" + datas[52], posx, posy, 0f);
                posy = posy - (distancia * 2.7f);
                conten.ShowTextAligned(0,datas[53], posx, posy, 0f);






                // Moving 336 left lands 5.68 points left of the left column's x, 3.5 lines lower.
                posx = posx - (336);
                posy = posy - (distancia * 3.5f);




                // datas[54] and datas[55] share a row 290 points apart, raised 2 points.
                conten.ShowTextAligned(0,datas[54], posx, posy + 2, 0f);
                conten.ShowTextAligned(0,datas[55], posx + (290), posy + 2, 0f);
                // Four stacked checkboxes for datackeke[8] to [11], stepping down 1, 0.91 and 0.91
                // lines.
                posx = posx + 3;
                posy = posy - (distancia * 2.8f);


                if (datackeke[8] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                posy = posy - (distancia * 1);

                if (datackeke[9] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                posy = posy - (distancia * .91f);

                if (datackeke[10] == "1")
                {

                    conten.ShowTextAligned(0,"X", posx, posy, 0f);

                }
                posy = posy - (distancia * .91f);
                if (datackeke[11] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                // datas[56] is drawn whether or not the box above it is checked, 150 to the right
                // and 5 points lower.
                conten.ShowTextAligned(0,datas[56], posx + (150), posy - 5, 0f);


                // Goes back up 3 lines for the datackeke[12] box at +250. datas[57] is drawn only
                // when that box is checked.
                posy = posy + (distancia * 3);
                if (datackeke[12] == "1")
                {

                    conten.ShowTextAligned(0,"X", posx + (250), posy - 2, 0f);
                    conten.ShowTextAligned(0,datas[57], posx + (260), posy - 25, 0f);
                }
                // Drops 6.1 lines from that checkbox row for datas[58], the last form field.
                posy = posy - (distancia * 6.1f);
                conten.ShowTextAligned(0,datas[58], posx, posy, 0f);

                // As in sanJuanRejistro, Company is right-aligned at the page edge, 2 points above
                // the bottom.
                conten.ShowTextAligned(2, miutil.Company, derecha, arriba - arriba + 2, 0f);
                conten.EndText();

                // Same VOID rule, size and position as the other methods, drawn in its own text
                // object after EndText.
                if (!datasalidasyactivado)
                {
                    conten.SetFontAndSize(fonte, 170);
                    conten.BeginText();

                    conten.ShowTextAligned(2, "VOID", derecha - 20, arriba - 352, 0f);

                    conten.EndText();
                }




                // The document must close before the stream, and both must close before the viewer
                // starts, or the viewer may read an unfinished file.
                document.Close();
                salida.Close();
                String nomdearchivo = "";
                String programa = "AcroRd32.exe";


                // Same choice as in sanJuanRejistro between preview and the /p print argument.
                if (Previewwew)
                {
                    nomdearchivo = archivopdf;
                }
                else
                {
                    nomdearchivo = " /p " + archivopdf;
                }

                // Launch follows the closes, so the viewer receives the complete file.
                lasador_de_programas visor = new lasador_de_programas(programa, nomdearchivo, true, "");

                visor.Launch();

            }


            catch (Exception e)
            {

                // Same handling as the other methods: trampa gets the exception text, then the
                // fixed message box is shown.
                Cautom caut = new Cautom();
                caut.trampa(1, e.Message + ".errror  creando d1");

                System.Windows.Forms.MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            }
        }





        /// <summary>
        /// Fills the Ponce form. The cursor moves, indexes and checkbox rules match CaguasRejistro,
        /// with two differences: the first datas[15] copy is not checked for an empty value, and
        /// the datas[36] to datas[44] row is lifted 2 points. datas needs at least 59 entries and
        /// datackeke at least 13.
        /// </summary>
        public void PonceRejistro(String[] datas, String[] datackeke)
        {

            try
            {

                System.Reflection.Assembly theExecutingAssembly = System.Reflection.Assembly.GetExecutingAssembly();
                int origen = 0;
                int numeropagina = 1;

                // Only the embedded template name differs from the Caguas setup. The output goes
                // to the same Rejistromunisipal.pdf.
                String recurso = "TriSaletaxSuport.pdfrstax.FormularioregistrodetallistasPonce.pdf";
                Stream entrada = theExecutingAssembly.GetManifestResourceStream(recurso);


                iTextSharp.text.pdf.PdfReader reader = new iTextSharp.text.pdf.PdfReader(entrada);
                int n = reader.NumberOfPages;
                iTextSharp.text.Rectangle pagesize1 = reader.GetPageSize(numeropagina);
                float width = pagesize1.Width;
                float height = pagesize1.Height;
                float derecha = width - origen;
                float arriba = height - origen;
                Cautom miutil = new Cautom();
                float intervalo = derecha;
                float posx = derecha;
                float posy = arriba;
                float distancia = 12.1f;
                String archivopdf = Direcion_Generar_pdf + "Rejistromunisipal.pdf";


                iTextSharp.text.Document document = new iTextSharp.text.Document(pagesize1, 50, 50, 50, 50);

                FileStream salida = new FileStream(archivopdf, FileMode.Create);
                iTextSharp.text.pdf.PdfWriter writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, salida);

                document.Open();






                iTextSharp.text.pdf.PdfContentByte conten = writer.DirectContent;
                document.NewPage();

                iTextSharp.text.pdf.PdfImportedPage pagina = writer.GetImportedPage(reader, numeropagina);


                conten.AddTemplate(pagina, origen, origen);
                iTextSharp.text.pdf.BaseFont fonte = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);


                conten.SetFontAndSize(fonte, 09);

                // Same start as Caguas: 550 in from the right and 145 down. On a 612 x 792 page
                // that is x = 62 and y = 647.
                posx = posx - 550;
                posy = posy - 145;
                conten.BeginText();
                conten.ShowTextAligned(0, datas[01], posx, posy, 0f);



                posy = posy - (distancia * 2.9f);

                conten.ShowTextAligned(0, datas[11], posx, posy, 0f);
                posy = posy - (distancia * 1);

                conten.ShowTextAligned(0, datas[12], posx, posy, 0f);
                posy = posy - (distancia * 1f);

                conten.ShowTextAligned(0, datas[13], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[14], posx + 150, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * 1);
                // There is no empty-value check here. An empty datas[15] takes the Length <= 5
                // branch and draws an empty string at +50.
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[15], posx + 50, posy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[15].Remove(5, datas[15].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0, datas[15].Remove(0, 5), posx + 50, posy, 0f);
                }



                posy = posy - (distancia * 2);

                conten.ShowTextAligned(0, datas[11], posx, posy, 0f);
                posy = posy - (distancia * .8f);
                conten.ShowTextAligned(0, datas[12], posx, posy, 0f);
                posy = posy - (distancia * .8f);
                conten.ShowTextAligned(0, datas[13], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[14], posx + 170, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * .8f);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[15], posx + 50, posy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[15].Remove(5, datas[15].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0, datas[15].Remove(0, 5), posx + 50, posy, 0f);
                }


                posy = posy - (distancia * 2);

                conten.ShowTextAligned(0, datas[28], posx, posy, 0f);
                // Back up 11 lines and 225 right to the 14-point character-box row.
                posy = posy + (distancia * 11);
                posx = posx + 225;
                intervalo = 14;
                conten.ShowTextAligned(0, datas[2], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[3], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[4], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[5], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[6], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[7], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[8], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[9], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[10], posx = posx + intervalo, posy, 0f);


                posy = posy - (distancia * 1.9f);
                // Back 4 boxes from the ninth box, so datas[21] starts under the fifth box, 1.9
                // lines lower.
                posx = posx - (intervalo * 4);

                conten.ShowTextAligned(0, datas[21], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[22], posx = posx + (intervalo * 1.2f), posy, 0f);
                conten.ShowTextAligned(0, datas[23], posx = posx + (intervalo * 1.5f), posy, 0f);

                posx = posx - (intervalo * 3);
                posy = posy - (distancia * 3f);
                conten.ShowTextAligned(0, datas[27], posx, posy, 0f);


                posx = posx - (intervalo * 2.2f);
                posy = posy - (distancia * 4.2f);

                // Same right-aligned two-character rule: "12" becomes "1  2", and lengths other
                // than 1 or 2 draw nothing.
                if (datas[29].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[29], posx + 5, posy, 0f);
                }
                if (datas[29].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[29].Insert(1, "  "), posx + 3, posy, 0f);
                }


                posx = posx + 52;
                if (datas[30].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[30], posx + 5, posy, 0f);
                }
                if (datas[30].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[30].Insert(1, "  "), posx + 3, posy, 0f);
                }
                posx = posx + 30;
                // Only the last two characters of datas[31] are drawn, in boxes 12 points apart.
                // Shorter values fill from the right box.
                String seguro = datas[31];

                float anchocaja = 12;

                if (seguro.Length > 1)
                {
                    conten.ShowTextAligned(0,
                        seguro.Substring(seguro.Length - (2), 1), posx, posy, 0f);
                }
                posx = posx + anchocaja;
                if (seguro.Length != 0)
                {
                    conten.ShowTextAligned(0,
                   seguro.Substring(seguro.Length - 1, 1), posx, posy, 0f);
                }


                posy = posy - (distancia * 4.9f);
                posx = posx - (334);





                // Same checkbox grid as Caguas: datackeke[3] to [5] at +0, +204 and +352, then [6]
                // and [7] 1.5 lines lower.
                if (datackeke[3] == "1")
                {
                    conten.ShowTextAligned(0, "X", posx, posy, 0f);
                }
                if (datackeke[4] == "1")
                {

                    conten.ShowTextAligned(0, "X", posx + 204, posy + 2, 0f);
                }
                if (datackeke[5] == "1")
                {

                    conten.ShowTextAligned(0, "X", posx + 352, posy + 3, 0f);
                }
                posy = posy - (distancia * 1.5f);
                if (datackeke[6] == "1")
                {
                    conten.ShowTextAligned(0, "X", posx, posy, 0f);

                }
                if (datackeke[7] == "1")
                {

                    conten.ShowTextAligned(0, "X", posx + 204, posy + 2, 0f);
                }
                conten.ShowTextAligned(0, datas[32], posx + 280, posy, 0f);
                posy = posy - (distancia * 6.1f);

                // Saved so the right-hand column can start from this height.
                float posyinicial = posy;


                conten.ShowTextAligned(0, datas[33], posx, posy, 0f);

                posy = posy - (distancia * 2.4f);
                conten.ShowTextAligned(0, datas[45], posx, posy, 0f);
                posy = posy - (distancia * .9f);
                conten.ShowTextAligned(0, datas[46], posx, posy, 0f);
                posy = posy - (distancia * .9f);
                conten.ShowTextAligned(0, datas[47], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[48], posx + 150, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * .9f);
                if (datas[49].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[49], posx + 50, posy, 0f);
                }
                if (datas[49].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[49].Remove(5, datas[49].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0, datas[49].Remove(0, 5), posx + 50, posy, 0f);
                }







                // The net move is 6 points below posyinicial, 2 points higher than in Caguas.
                posy = posyinicial - 8;

                posy = posy + 2;

                posx = posx + 336;
                conten.ShowTextAligned(0, datas[36], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);

                conten.ShowTextAligned(0, datas[37], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0, datas[38], posx, posy, 0f);
                posx = posx + (distancia * 1.8f);
                conten.ShowTextAligned(0, datas[39], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0, datas[40], posx, posy, 0f);
                posx = posx + (distancia * 1.8f);
                conten.ShowTextAligned(0, datas[41], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0, datas[42], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0, datas[43], posx, posy, 0f);
                posx = posx + (distancia * 1.1f);
                conten.ShowTextAligned(0, datas[44], posx, posy, 0f);

                // Cancels the 2-point lift, so every row after datas[44] lands where it does in
                // Caguas.
                posy = posy - 2;

                posx = posx - (distancia * 11);
                posy = posy - (distancia * 2);

                // The three values are joined with "--" and drawn as one string.
                conten.ShowTextAligned(0, datas[50] + "--" + datas[51] + "--" + datas[52], posx, posy, 0f);
                posy = posy - (distancia * 2.7f);
                conten.ShowTextAligned(0, datas[53], posx, posy, 0f);






                posx = posx - (336);
                posy = posy - (distancia * 3.5f);




                // datas[54] and datas[55] are 290 points apart. The four checkboxes below step 1,
                // 0.91 and 0.91 lines.
                conten.ShowTextAligned(0, datas[54], posx, posy + 2, 0f);
                conten.ShowTextAligned(0, datas[55], posx + (290), posy + 2, 0f);
                posx = posx + 3;
                posy = posy - (distancia * 2.8f);


                if (datackeke[8] == "1")
                {
                    conten.ShowTextAligned(0, "X", posx, posy, 0f);
                }
                posy = posy - (distancia * 1);

                if (datackeke[9] == "1")
                {
                    conten.ShowTextAligned(0, "X", posx, posy, 0f);
                }
                posy = posy - (distancia * .91f);

                if (datackeke[10] == "1")
                {

                    conten.ShowTextAligned(0, "X", posx, posy, 0f);

                }
                posy = posy - (distancia * .91f);
                if (datackeke[11] == "1")
                {
                    conten.ShowTextAligned(0, "X", posx, posy, 0f);
                }
                conten.ShowTextAligned(0, datas[56], posx + (150), posy - 5, 0f);


                posy = posy + (distancia * 3);
                // datas[57] is drawn only when datackeke[12] is "1", 25 points below that box.
                if (datackeke[12] == "1")
                {

                    conten.ShowTextAligned(0, "X", posx + (250), posy - 2, 0f);
                    conten.ShowTextAligned(0, datas[57], posx + (260), posy - 25, 0f);
                }
                posy = posy - (distancia * 6.1f);
                conten.ShowTextAligned(0, datas[58], posx, posy, 0f);

                // Company goes at the bottom-right corner, 2 points above the edge, as in the
                // other methods.
                conten.ShowTextAligned(2, miutil.Company, derecha, arriba - arriba + 2, 0f);
                conten.EndText();

                // The VOID stamp depends on datasalidasyactivado, as in the other methods.
                if (!datasalidasyactivado)
                {
                    conten.SetFontAndSize(fonte, 170);
                    conten.BeginText();

                    conten.ShowTextAligned(2, "VOID", derecha - 20, arriba - 352, 0f);

                    conten.EndText();
                }




                // Both closes finish before the viewer starts.
                document.Close();
                salida.Close();



                String nomdearchivo = "";
                String programa = "AcroRd32.exe";


                // Chooses between the plain path and the path with the /p print switch.
                if (Previewwew)
                {
                    nomdearchivo = archivopdf;
                }
                else
                {
                    nomdearchivo = " /p " + archivopdf;
                }

                lasador_de_programas visor = new lasador_de_programas(programa, nomdearchivo, true, "");

                visor.Launch();

            }


            catch (Exception e)
            {

                // Same error path: trampa with code 1, then the fixed message box.
                Cautom caut = new Cautom();
                caut.trampa(1, e.Message + ".errror  creando d1");

                System.Windows.Forms.MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            }
        }



        /// <summary>
        /// Fills the Hormigueros form. It reads datas up to index 56 and datackeke at 3 to 9 and
        /// 11. texstoxx is filtered, trimmed and drawn as a second row of up to four boxed
        /// characters. Several blocks switch between 9- and 6-point text, and each switch back to 9
        /// must come before the next 9-point field.
        /// </summary>
        public void HormiguerosRejistro(String[] datas,String [] datackeke,String texstoxx)
        {

            try
            {

                System.Reflection.Assembly theExecutingAssembly = System.Reflection.Assembly.GetExecutingAssembly();
                int origen = 0;
                int numeropagina = 1;

                // The embedded template for this form. Output still goes to the shared
                // Rejistromunisipal.pdf.
                String recurso = "TriSaletaxSuport.pdfrstax.RegistrodeDetallistahormigero.pdf";
                Stream entrada = theExecutingAssembly.GetManifestResourceStream(recurso);


                iTextSharp.text.pdf.PdfReader reader = new iTextSharp.text.pdf.PdfReader(entrada);
                int n = reader.NumberOfPages;
                iTextSharp.text.Rectangle pagesize1 = reader.GetPageSize(numeropagina);
                float width = pagesize1.Width;
                float height = pagesize1.Height;
                float derecha = width - origen;
                float arriba = height - origen;
                Cautom miutil = new Cautom();
                float intervalo = derecha;
                float posx = derecha;
                float posy = arriba;
                float distancia = 12.1f;
                // posx2 and posy2 later hold a second x and y for a repeated digit row. Their
                // starting values of height and width are overwritten before use.
                float posx2 = height;
                float posy2 = width;
                String archivopdf = Direcion_Generar_pdf + "Rejistromunisipal.pdf";


                iTextSharp.text.Document document = new iTextSharp.text.Document(pagesize1, 50, 50, 50, 50);

                FileStream salida = new FileStream(archivopdf, FileMode.Create);
                iTextSharp.text.pdf.PdfWriter writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, salida);

                document.Open();






                iTextSharp.text.pdf.PdfContentByte conten = writer.DirectContent;
                document.NewPage();

                iTextSharp.text.pdf.PdfImportedPage pagina = writer.GetImportedPage(reader, numeropagina);


                conten.AddTemplate(pagina, origen, origen);
                iTextSharp.text.pdf.BaseFont fonte = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);


                conten.SetFontAndSize(fonte, 09);

                // The first field is 549 in from the right and 173 down from the top. On a 612 x
                // 792 page that is x = 63 and y = 619.
                posx = posx - 549;
                posy = posy - 173;
                conten.BeginText();
                conten.ShowTextAligned(0, datas[01], posx, posy, 0f);



                // Drops 4 lines, 48.4 points. The address lines here are 0.6 lines (7.26 points)
                // apart, tighter than on the other forms.
                posy = posy - (distancia * 4  );

 


                




                conten.ShowTextAligned(0, datas[11], posx, posy, 0f);
                posy = posy - (distancia * .6f);

                conten.ShowTextAligned(0, datas[12], posx, posy, 0f);
                posy = posy - (distancia * .6f);

                conten.ShowTextAligned(0, datas[13], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[14], posx + 150, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * .8f);
                // The same five-character split as the other forms: up to five characters at +50,
                // otherwise the first five at posx and the rest at +50.
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[15], posx + 50, posy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[15].Remove(5, datas[15].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0, datas[15].Remove(0, 5), posx + 50, posy, 0f);
                }



                // The second address copy is 2.5 lines lower, with datas[14] at +170 and the same
                // postal-code rule.
                posy = posy - (distancia * 2.5f);

                conten.ShowTextAligned(0, datas[11], posx, posy, 0f);
                posy = posy - (distancia * .6f);
                conten.ShowTextAligned(0, datas[12], posx, posy, 0f);
                posy = posy - (distancia * .6f);
                conten.ShowTextAligned(0, datas[13], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[14], posx + 170, posy, 0f);
                posx = posx + 4;
                posy = posy - (distancia * .6f);
                if (datas[15].Length <= 5)
                {
                    conten.ShowTextAligned(0, datas[15], posx + 50, posy, 0f);
                }
                if (datas[15].Length > 5)
                {
                    conten.ShowTextAligned(0, datas[15].Remove(5, datas[15].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0, datas[15].Remove(0, 5), posx + 50, posy, 0f);
                }


                posy = posy - (distancia * 2);




                // datas[28] is drawn in 6-point type, 20 left and 15 below the cursor. The next
                // line restores 9 points before the character boxes.
                conten.SetFontAndSize(fonte, 6);
                conten.ShowTextAligned(0, datas[28], posx-20, posy-15, 0f);


                conten.SetFontAndSize(fonte, 9);


                // Back up 11 lines and 228 right. Boxes are 13 points apart, but the gap after
                // datas[3] is 17. With the first box at S, datas[10] ends up at S + 108.
                posy = posy + (distancia * 11);
                posx = posx + 228;
                intervalo = 13;
                conten.ShowTextAligned(0, datas[2], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[3], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[4], posx = posx + (intervalo+4), posy, 0f);
                conten.ShowTextAligned(0, datas[5], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[6], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[7], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[8], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[9], posx = posx + intervalo, posy, 0f);
                conten.ShowTextAligned(0, datas[10], posx = posx + intervalo, posy, 0f);


                posy = posy - (distancia * 2.5f);
                // Back 4 boxes (52 points) to S + 56, 2.5 lines lower, for datas[21] to datas[23].
                posx = posx - (intervalo * 4);

                conten.ShowTextAligned(0, datas[21], posx, posy, 0f);
                conten.ShowTextAligned(0, datas[22], posx = posx + (intervalo * 1.2f), posy, 0f);
                conten.ShowTextAligned(0, datas[23], posx = posx + (intervalo * 1.5f), posy, 0f);

                // After the 1.2 and 1.5 box steps (35.1 points), going back 3 boxes puts posx at S
                // + 52.1. datas[27] is drawn a further 35 left, at S + 17.1.
                posx = posx - (intervalo * 3);
                posy = posy - (distancia * 2.2f);
                conten.ShowTextAligned(0, datas[27], posx - 35, posy, 0f);


                // Moves 2.3 boxes (29.9 points) left and 3 lines down to the two-character fields,
                // which follow the same right-aligned rules as Caguas.
                posx = posx - (intervalo * 2.3f);
                posy = posy - (distancia * 3f);

                if (datas[29].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[29], posx + 5, posy, 0f);
                }
                if (datas[29].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[29].Insert(1, "  "), posx + 3, posy, 0f);
                }


                // The second two-character field is 40 points right here, not 52.
                posx = posx + 40;
                if (datas[30].Length == 1)
                {
                    conten.ShowTextAligned(2, datas[30], posx + 5, posy, 0f);
                }
                if (datas[30].Length == 2)
                {
                    conten.ShowTextAligned(2, datas[30].Insert(1, "  "), posx + 3, posy, 0f);
                }
                posx = posx + 20;
                // This form shows the last four characters of datas[31] in 12-point boxes. "ABCDE"
                // fills them with B, C, D and E. A shorter value fills only the rightmost boxes,
                // so "42" uses the last two.
                String seguro = datas[31];



                float anchocaja = 12;



                // Each box is drawn only when the value is long enough to reach it. This
                // right-justifies short values without any padding.
                if (seguro.Length > 3)
                {
                    conten.ShowTextAligned(0,
                        seguro.Substring(seguro.Length - (4), 1), posx, posy, 0f);
                }
                posx = posx + anchocaja;
                if (seguro.Length > 2)
                {
                    conten.ShowTextAligned(0,
                   seguro.Substring(seguro.Length - (3), 1), posx, posy, 0f);
                }
                posx = posx + anchocaja;
                if (seguro.Length > 1)
                {
                    conten.ShowTextAligned(0,
                   seguro.Substring(seguro.Length - (2), 1), posx, posy, 0f);
                }
                posx = posx + anchocaja;
                if (seguro.Length != 0)
                {
                    conten.ShowTextAligned(0,
                   seguro.Substring(seguro.Length - 1, 1), posx, posy, 0f);
                }


                // posy2 now holds a y position and posx2 an x position. The second row starts
                // 94.5 points left of the last digit and 3.8 lines lower.
                posy2 = posy;
                posx2 = posx;
                posx2 = posx2 - 94.5f;

                posy2 = posy2 - (distancia * 3.8f);
                // The second row uses 16-point box spacing. anchocaja is restored to 12 afterwards,
                // although it is not read again in this method.
                anchocaja =anchocaja + 4f;

                // Trim runs after quitaletras, so leading or trailing spaces left by the filter
                // never take a box.
                texstoxx=miutil.quitaletras(texstoxx);
                texstoxx = texstoxx.Trim();

                // Same right-justified four-box rule as datas[31], but at posx2/posy2 with
                // 16-point spacing.
                if (texstoxx.Length > 3)
                {
                    conten.ShowTextAligned(0,
                        texstoxx.Substring(texstoxx.Length - (4), 1), posx2, posy2, 0f);
                }
                posx2 = posx2 + anchocaja;
                if (texstoxx.Length > 2)
                {
                    conten.ShowTextAligned(0,
                   texstoxx.Substring(texstoxx.Length - (3), 1), posx2, posy2, 0f);
                }
                posx2 = posx2 + anchocaja;
                if (texstoxx.Length > 1)
                {
                    conten.ShowTextAligned(0,
                   texstoxx.Substring(texstoxx.Length - (2), 1), posx2, posy2, 0f);
                }
                posx2 = posx2 + anchocaja;
                if (texstoxx.Length != 0)
                {
                    conten.ShowTextAligned(0,
                   texstoxx.Substring(texstoxx.Length - 1, 1), posx2, posy2, 0f);
                }

                anchocaja = anchocaja - 4f;


                // Drops 8 lines from the box row. posx is at the last box of datas[31], and moving
                // 354 left reaches the checkbox grid.
                posy = posy - (distancia * 8f);
                posx = posx - (354f);

                // The top row holds datackeke[3], [5] and [7] at +0, +206 and +381. The row 0.8
                // lines lower holds [4] and [6]. This pairing differs from the Caguas and Ponce
                // grids.
                if (datackeke[3] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                if (datackeke[5] == "1")
                {

                    conten.ShowTextAligned(0,"X", posx +206f, posy , 0f);
                }
                if (datackeke[7] == "1")
                {

                    conten.ShowTextAligned(0,"X", posx + 381f, posy , 0f);
                }
               




                // datas[32] is drawn 400 right and 8 points below the top checkbox row.
                conten.ShowTextAligned(0,datas[32], posx + 400, posy-8, 0f);
              
                posy = posy - (distancia * .8f);
                if (datackeke[4] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                if (datackeke[6] == "1")
                {

                    conten.ShowTextAligned(0,"X", posx + 206f, posy, 0f);
                }


                // Drops 4 lines and moves 25 left to the datas[33] column, then saves the height
                // for the right-hand column.
                posy = posy - (distancia * 4f);
                posx = posx - 25f;

                float posyinicial = posy;

                conten.ShowTextAligned(0,datas[33], posx, posy, 0f);


                // The address block datas[45] to datas[49] is drawn in 6-point type with 0.6- and
                // 0.5-line steps. Nine points is restored before the right-hand column.
                conten.SetFontAndSize(fonte, 6);


                posy = posy - (distancia * 2.4f);
                conten.ShowTextAligned(0,datas[45], posx, posy, 0f);
                posy = posy - (distancia * .6f);
                conten.ShowTextAligned(0,datas[46], posx, posy, 0f);
                posy = posy - (distancia * .6f);
                conten.ShowTextAligned(0,datas[47], posx, posy, 0f);
                conten.ShowTextAligned(0,datas[48], posx + 150, posy, 0f);
                
                posx = posx + 4;
                posy = posy - (distancia * .5f);
                // The same five-character split rule as datas[15], applied to datas[49] at the
                // smaller size.
                if (datas[49].Length <= 5)
                {
                    conten.ShowTextAligned(0,datas[49], posx + 50, posy, 0f);
                }
                if (datas[49].Length > 5)
                {
                    conten.ShowTextAligned(0,datas[49].Remove(5, datas[49].Length - 5), posx, posy, 0f);
                    conten.ShowTextAligned(0,datas[49].Remove(0, 5), posx + 50, posy, 0f);
                }

                conten.SetFontAndSize(fonte, 9);


                // The net effect is 6 points below posyinicial, the same as Ponce's right column.
                posy = posyinicial - 8;

                posy = posy + 2;

                // Starts 301 right of the nudged left x. Steps of 1 line (12.1) with two 1.7-line
                // gaps (20.57) group datas[36] to datas[44] as 3, 2 and 4 characters, spanning
                // 113.74 points.
                posx = posx + 301;
                conten.ShowTextAligned(0,datas[36], posx, posy, 0f);
                posx = posx + (distancia * 1f);

                conten.ShowTextAligned(0,datas[37], posx, posy, 0f);
                posx = posx + (distancia * 1f);
                conten.ShowTextAligned(0,datas[38], posx, posy, 0f);
                posx = posx + (distancia * 1.7f);
                conten.ShowTextAligned(0,datas[39], posx, posy, 0f);
                posx = posx + (distancia * 1f);
                conten.ShowTextAligned(0,datas[40], posx, posy, 0f);
                posx = posx + (distancia * 1.7f);
                conten.ShowTextAligned(0,datas[41], posx, posy, 0f);
                posx = posx + (distancia * 1f);
                conten.ShowTextAligned(0,datas[42], posx, posy, 0f);
                posx = posx + (distancia * 1f);
                conten.ShowTextAligned(0,datas[43], posx, posy, 0f);
                posx = posx + (distancia * 1f);
                conten.ShowTextAligned(0,datas[44], posx, posy, 0f);

                posy = posy - 2;

                // Back 133.1 points, 19.36 left of datas[36]. The joined datas[50] to datas[52]
                // string gets 10 more, so it starts 9.36 left of datas[36].
                posx = posx - (distancia * 11);
                posy = posy - (distancia * 2);

                conten.ShowTextAligned(0,datas[50] + "--" + datas[51] + "--" + datas[52], posx+10, posy, 0f);
             
                



               



                // Moves 280 left and 5 lines down to the datas[54] and datas[55] row, where the
                // two fields are 275 points apart.
                posx = posx - 280f;
                posy = posy - (distancia * 5f);




                conten.ShowTextAligned(0,datas[54], posx, posy + 2, 0f);
                conten.ShowTextAligned(0,datas[55], posx + (275), posy + 2, 0f);
                // datackeke[8] sits 20 right of datas[54] and 3.4 lines lower, and datackeke[9]
                // one line below it.
                posx = posx + 20f;
                posy = posy - (distancia * 3.4f);


                if (datackeke[8] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                posy = posy - (distancia * 1f);

                if (datackeke[9] == "1")
                {
                    conten.ShowTextAligned(0,"X", posx, posy, 0f);
                }
                // Going back up 0.9 lines after the 1-line drop leaves posy 1.21 points below the
                // datackeke[8] row. datackeke[11] at +280 and datas[56] at +300 are placed from
                // there.
                posy = posy + (distancia * 0.9f);
               
                if (datackeke[11] == "1")
                {

                    conten.ShowTextAligned(0,"X", posx + 280, posy, 0f);

                }

                conten.ShowTextAligned(0,datas[56], posx + (300), posy - 10, 0f);
             









                // Company is right-aligned at the page edge, 2 points above the bottom.
                conten.ShowTextAligned(2, miutil.Company, derecha, arriba - arriba + 2, 0f);
                conten.EndText();

                // The VOID stamp follows datasalidasyactivado at draw time, as in the other
                // methods.
                if (!datasalidasyactivado)
                {
                    conten.SetFontAndSize(fonte, 170);
                    conten.BeginText();

                    conten.ShowTextAligned(2, "VOID", derecha - 20, arriba - 352, 0f);

                    conten.EndText();
                }




                // The document and stream close before the viewer is started.
                document.Close();
                salida.Close();

                String nomdearchivo = "";
                String programa = "AcroRd32.exe";


                // Preview passes the path alone. Otherwise the /p print switch is prefixed.
                if (Previewwew)
                {
                    nomdearchivo = archivopdf;
                }
                else
                {
                    nomdearchivo = " /p " + archivopdf;
                }

                lasador_de_programas visor = new lasador_de_programas(programa, nomdearchivo, true, "");

                visor.Launch();

            }


            catch (Exception e)
            {

                // Same error handling as the other three methods: trampa with code 1, then the
                // fixed message box.
                Cautom caut = new Cautom();
                caut.trampa(1, e.Message + ".errror  creando d1");

                System.Windows.Forms.MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            }
        }


    }
}
