/*
 * Turns blank tax return pages embedded in the assembly into filled PDF files, one output file per
 * call. Each writer reads one page of an embedded form, copies it under a new document at
 * Direcion_Generar_pdf plus a fixed file name, and then draws the datas entries while moving a
 * running cursor by fixed point steps. Most numeric entries have their separators removed and are
 * spread one character per box, aligned to the right. Checkbox-like entries are marked only when
 * they hold exactly "1". Callers set Direcion_Generar_pdf and datasalidasyactivado first and then
 * call a writer. Afterwards they read pdf_generado for the path; the writer returns true, or false
 * after showing a message box for any exception.
 */
using System;
using iTextSharp.text;
using iTextSharp.text.pdf;
using System.IO;
using System.Windows.Forms;
using System.Reflection;
using System.IO.Ports;
using automlib;

namespace TriSaletaxSuport
{
  /// <summary>
  /// Fills tax return form pages from a string array and writes each as a one-page PDF. Every box
  /// position is measured from the page's top-right corner and shifted step by step. Moving one
  /// field therefore moves every field placed after it.
  /// </summary>
  public  class SaletaxFormWriter
    {
      automlib.Clasedata dt = new  automlib.Clasedata();
   
      /// <summary>
      /// Backs datasalidasyactivado. A bool starts as false, so a new writer stamps VOID on every
      /// page until the property is set to true.
      /// </summary>
      private bool activado;
      /// <summary>
      /// Null until a writer runs. Each writer then replaces it with its own fixed file name.
      /// </summary>
      private string pdfgenerado;
      /// <summary>
      /// Null by default. C# treats a null string as empty in concatenation, so the output path is
      /// then just the bare file name, in the current working directory.
      /// </summary>
      private string direcion_Generar_pdf;
      private string servidor = "";

      /// <summary>
      /// The catch block of Pdf2915Venahacienda calls trampa on this instance. The local c in each
      /// writer is declared inside the try block, so it is out of scope in the catch.
      /// </summary>
      automlib.Cautom c= new automlib.Cautom();

      /// <summary>
      /// Sets nothing, so the defaults above hold until the caller assigns the properties.
      /// </summary>
      public SaletaxFormWriter()
      {
          
      }

      /// <summary>
      /// When false, each writer stamps a large "VOID" over the finished page.
      /// </summary>
      public bool datasalidasyactivado
        {
             get
             {
                 return activado;
             }
             set
             {
                 activado = value;
             }
      
      }

        /// <summary>
        /// Set to the output path before writing starts, so it holds the path even when the write
        /// then fails.
        /// </summary>
        public string pdf_generado
        {
            get
            {
                return pdfgenerado;
            }
            set
            {
                pdfgenerado = value;
            }
        }

        /// <summary>
        /// Joined to the file name with no separator added, so it must end in a directory
        /// separator.
        /// </summary>
        public string Direcion_Generar_pdf
        {
            get
            {
                // Read once per writer call, when that writer builds its output path.
                return direcion_Generar_pdf;
            }
            set
            {
                direcion_Generar_pdf = value;
            }
        }

        public string Servidor
        {
            get
            {
                return servidor;
            }
            set
            {
                servidor = value;
            }
        }
    
        //2915

              public bool Pdf2915Venahacienda(String[] datas)
              {
                // Writes page 1 of the embedded 2915 form, filled from datas, to SaletaxH.pdf.
                // datas needs at least 28 entries (highest index 27). A missing or null entry
                // throws and ends in the catch, which returns false.
                try
                {
                    // The blank form is read from an embedded resource, so the resource name must
                    // match the project's default namespace plus folder path.
                    Assembly asm = Assembly.GetExecutingAssembly();
                    // Pdf2915Venahacienda2 uses the same resource name to read the second page.
                    String path = "TriSaletaxSuport.pdfvetas.AS2915.1Rev.pdf";
                    // GetManifestResourceStream returns null when no embedded resource has this
                    // exact, case-sensitive name.
                    Stream str = asm.GetManifestResourceStream(path);

                    // Used for both the page size and the imported page, so the output page always
                    // has the size of the page it copies.
                    int PageNumber = 1;

                    PdfReader pdfReader = new PdfReader(str);
                    int numberOfPages = pdfReader.NumberOfPages;

                    // PDF coordinates start at the bottom-left. x and y begin at the page's width
                    // and height, and fields are placed by subtracting from that top-right corner.
                    iTextSharp.text.Rectangle pag = pdfReader.GetPageSize(PageNumber); //returns a rectangle
                    float width = pag.Width;
                    float height = pag.Height;

                    float x = width;
                    float y = height;

                    // This local hides the field of the same name; the Company text stamped at the
                    // bottom comes from this instance.
                    automlib.Cautom c = new automlib.Cautom();

                    // xg and yg are the moving cursor. x and y keep the page width and height for
                    // the company stamp and VOID at the end.
                    float xg = x;
                    float yg = y;
                   // distancia is the vertical step unit in points; row gaps are written as multiples of
                   // it, e.g. distancia * 2.2 = 26.62.
                   float distancia = 12.1f;

                    // The file name is fixed, so each call replaces the previous SaletaxH.pdf in
                    // that folder.
                    pdf_generado = Direcion_Generar_pdf + "SaletaxH.pdf";


                    // The margins do not affect anything drawn through DirectContent; the position
                    // comes only from the coordinates given.
                    iTextSharp.text.Document document = new iTextSharp.text.Document(pag, 50, 50, 50, 50);
                    // FileMode.Create truncates an existing file. If another program holds the
                    // file open, this throws and the catch shows its message about the open file.
                    FileStream salida = new FileStream(pdf_generado, FileMode.Create);
                    // GetInstance ties the writer to this document and stream. It has to come
                    // before Open, and the document is closed before the stream at the end.
                    PdfWriter writer = PdfWriter.GetInstance(document, salida);
                    document.Open();
                    // Every mark, ellipse and character below is drawn through this one content
                    // byte onto the single output page.
                    PdfContentByte cb = writer.DirectContent;

                    document.NewPage();

                    // Copies page PageNumber of the blank form into this writer so it can be
                    // placed as a template.
                    PdfImportedPage page = writer.GetImportedPage(pdfReader, PageNumber);
                    // The imported blank page is drawn first so the data lands on top of it.
                    cb.AddTemplate(page, 0, 0);

                    // Helvetica-Bold is a standard PDF font, so it is not embedded (false); Cp1252
                    // limits output to that code page's characters.
                    BaseFont bf = BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);                                        

                    // 10 points is the size of every boxed character until the free-text datas[27]
                    // line switches to 8.
                    cb.SetFontAndSize(bf, 10);


                    // Both offsets apply to xg: 305 here and 275 below, 580 points in all from the
                    // right edge.
                    xg = xg - 305;


                    // ShowTextAligned only works between BeginText and EndText, so every text call
                    // below sits inside such a block.
                    cb.BeginText();

                    // 9.2 × 12.1 = 111.32 points down from the top edge; this is the line for
                    // datas[18].
                    yg = yg - (distancia * 9.2f);
                    xg = xg - 275;

                    // Alignment 0 is left-aligned in iTextSharp. datas[18] starts at (width − 580,
                    // height − 111.32) and is written whole, without splitting into boxes.
                    cb.ShowTextAligned(0, datas[18], xg, yg, 0);
                    // The digit row for datas[19] lies 2 × 12.1 = 24.2 points below.
                    yg = yg - (distancia * 2);

                    // 15.6 points from one box to the next on this page. The pitch stays the same
                    // for the whole method.
                    float intervalo = 15.6F;
                    // Spaces and letters are not removed, so each still takes a box: "12 34" fills
                    // the last five boxes, with the space in the middle one.
                    string valnito = datas[19];

                    // Separators are removed before counting characters, so they never take a box:
                    // "12-345.6" becomes "123456".
                    valnito = valnito.Replace("\\", "");
                    valnito = valnito.Replace("/", "");
                    valnito = valnito.Replace("-", "");
                    valnito = valnito.Replace(".", "");
                    valnito = valnito.Replace(",", "");

                    // xc1 and yc1 carry the cursor through the marks and rows below. xg and yg are
                    // only reset from them after datas[26].
                    float xc1 = xg;
                    float yc1 = yg;


        // Digit boxes are filled right-aligned. Substring(Length - n, 1) is the nth character from
        // the right, and each box checks that the value is long enough. With 11 boxes and "12345",
        // the first six boxes stay empty and the last five get 1 to 5. A value longer than 11
        // keeps only its last 11 characters.
        if (valnito.Length > 10)
              cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xc1, yc1, 0);
        // Every step runs whether or not a character was drawn. A short value therefore leaves its
        // leading boxes blank without shifting the later ones.
        xc1 += intervalo;

        if (valnito.Length > 9)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xc1, yc1, 0);
        xc1 += intervalo;


        if (valnito.Length > 7)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 6)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xc1, yc1, 0);
        xc1 += intervalo;


        if (valnito.Length > 4)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xc1, yc1, 0);
        // The wider step (1.4 × 15.6 = 21.84) skips the gap between the two groups of boxes on the
        // form.
        xc1 += intervalo * 1.4f;

        // With "12345678901", the seven boxes before the gap show 1234567 and the four after it
        // show 8901.
        if (valnito.Length > 3)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 2)
          cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xc1, yc1, 0);
        xc1 += intervalo;


        if (valnito.Length > 1)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xc1, yc1, 0);
        xc1 += intervalo;

        // A zero-length value passes none of the checks and leaves all eleven boxes blank; nothing
        // throws.
        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xc1, yc1, 0);




        // The marks sit 1.2 × 12.1 = 14.52 points above the digit row.
        yc1 += distancia * 1.2F;


                                // Text mode is closed before drawing ellipses, because PDF path
                                // drawing is not allowed inside a text object. Every mark below
                                // sits between EndText and the next BeginText for this reason.
                                cb.EndText();

                                // The mark positions are taken from where the digit row ended, so
                                // lengthening that row moves the marks too.
                                xc1 += intervalo * 1.1f;

           
        // A mark is drawn only for the exact string "1"; any other value, including "true" or "
        // 1", leaves the option blank.
        if (datas[23] == "1")
        {
           // The ellipse spans 12 × 7 points with its lower-left at the current point.
           cb.Ellipse(xc1 + 0, yc1, xc1 + 12, yc1 + 7);
           // The fill colour must be set before Fill for the mark to come out black.
           cb.SetColorFill(iTextSharp.text.BaseColor.Black);
           // Fill paints the ellipse path just added. The datas[24] and datas[25] marks repeat the
           // same four steps.
           cb.Fill();
           cb.Stroke();
        }

       
        // The second option sits 0.7 × distancia (8.47 points) below the first, at the same x.
        yc1 -= distancia * 0.7F;
        // The comparison uses string ==, which is ordinal and case-sensitive.
        if (datas[24] == "1")
        {
            cb.Ellipse(xc1 + 0, yc1, xc1 + 12, yc1 + 7);
            cb.SetColorFill(iTextSharp.text.BaseColor.Black);
            cb.Fill();
            cb.Stroke();
        }


        // Text mode opens again for the datas[20] row.
        cb.BeginText();


        // 2.9 × 12.1 = 35.09 points below the second mark.
        yc1 -= distancia * 2.9f;
        // Steps back 10.8 box widths (168.48 points) from the mark column to the start of the next
        // row.
        xc1 -= intervalo * 10.8f;

        // datas[20] starts 10.92 points right of where datas[19] started: the 11 boxes and gap add
        // 162.24, the mark offset adds 17.16, and the step back removes 168.48.
        valnito = datas[20];


        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        // Same right-aligned box rule, 9 boxes here: only the last 9 characters of datas[20]
        // appear.
        if (valnito.Length > 8)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xc1, yc1, 0);
        xc1 += intervalo;


        if (valnito.Length > 5)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 4)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 3)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xc1, yc1, 0);
        xc1 += intervalo;


        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xc1, yc1, 0);
        xc1 += intervalo;

        // The last of the 9 boxes lies 8 × 15.6 = 124.8 points right of the first.
        if (valnito.Length > 0)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xc1, yc1, 0);


        // The cleaned datas[22] replaces the datas[20] value in valnito.
        valnito = datas[22];


        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        // A wider jump (1.8 × intervalo) crosses from the 9-box group to the 2-box group.
        xc1 += intervalo * 1.8f;


        // Right-aligned over 2 boxes, so a one-digit datas[22] fills only the right box.
        if (valnito.Length > 1)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 0)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xc1, yc1, 0);

        // One ordinary step leads straight into the 4 boxes of datas[21].
        xc1 += intervalo * 1.0F;

        // datas[21] is placed after datas[22] on the form, so the index order differs from the
        // left-to-right order.
        valnito = datas[21];


        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        // 4 right-aligned boxes.
        if (valnito.Length > 3)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 2)
          cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 1)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xc1, yc1, 0);
        xc1 += intervalo;

        // Call the datas[20] start S. The last datas[21] box is at S + 230.88: 124.8 for the 9
        // boxes, a 28.08 gap, 15.6 inside the pair, a 15.6 step and 46.8 inside the group of 4.
        if (valnito.Length > 0)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xc1, yc1, 0);


    
        // Closes text mode so the datas[25] mark can be drawn as a path.
        cb.EndText();

        // 1.3 × 12.1 = 15.73 points below the boxed row.
        yc1 -= distancia * 1.3F;

        // Returns 14.7 box widths left to reach the mark column for datas[25].
        xc1 -= intervalo * 14.7f;


        // The mark lands at S + 1.56, because 230.88 − 229.32 = 1.56. Only the exact string "1"
        // draws it.
        if (datas[25] == "1")
        {
            cb.Ellipse(xc1 + 0, yc1, xc1 + 12, yc1 + 7);
            cb.SetColorFill(iTextSharp.text.BaseColor.Black);
            cb.Fill();
            cb.Stroke();
        }



        // The ellipse above is drawn outside text mode; text output resumes here.
        cb.BeginText();


        // Cleaned the same way as the boxed fields before it.
        valnito = datas[26];


        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");

        // 18.15 points below the mark.
        yc1 -= distancia * 1.5F;
        // 1.25 × 15.6 = 19.5 points right, so the first datas[26] box is at S + 21.06.
        xc1 += intervalo * 1.25f;


        // 12 right-aligned boxes for datas[26].
        if (valnito.Length > 11)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 12, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 8)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 6)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 5)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 4)
          cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 3)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 2)
          cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xc1, yc1, 0);
        xc1 += intervalo;

        if (valnito.Length > 1)
          cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xc1, yc1, 0);
        xc1 += intervalo;

        // The last of the 12 boxes is at S + 21.06 + 11 × 15.6 = S + 192.66.
        if (valnito.Length > 0)
          cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xc1, yc1, 0);


        // The next fields are placed relative to the last box of datas[26], so xg and yg are
        // recomputed from xc1 and yc1 rather than kept.
        yg = yc1 - distancia * 8.7f;

        // The row drops 8.7 × 12.1 = 105.27 points. xg starts 5 × 15.6 = 78 points left of the
        // last datas[26] box.
        xg = xc1 - intervalo * 5f;


        // Call this start X0. datas[13] fills the boxes at X0 and X0 + 15.6.
        valnito = datas[13];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");

        
        // Two boxes; a one-character value fills only the right box.
        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);


        // datas[14] is read here, but its pair only starts after the move below.
        valnito = datas[14];


        // The "- 0" changes nothing; the gap between the 2-box groups is 1.2 box widths.
        xg = xg + (intervalo*1.2f)  -  0;

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");

        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);
        // 1.3 × 15.6 = 20.28 points from the second datas[14] box to the first datas[15] box.
        // datas[14] starts at X0 + 34.32 and datas[15] at X0 + 70.2.
        xg += intervalo*1.3f;


        valnito = datas[15];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");

        // 4 right-aligned boxes for datas[15].
        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;


        // The last datas[15] box is at X0 + 117.
        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);


        // Moves far left (28 × 15.6 = 436.8 points) to write datas[27] as plain text in the
        // smaller 8-point size.
        xg -= intervalo * 28f;
        // 2.7 × 12.1 = 32.67 points lower; after the move left, the line starts at X0 − 319.8.
        yg -= distancia * 2.7F;
        // The 8-point size covers only the next call; 10 points returns before any other text.
        cb.SetFontAndSize(bf, 8);
        // Written before cleaning, so any separators in datas[27] still show on this line.
        cb.ShowTextAligned(0, datas[27], xg, yg, 0);


        // The font goes back to 10 points before the boxed copy of the same datas[27] value is
        // written below.
        xg += intervalo*21.4f;
        // 33.88 points lower again. Adding 333.84 puts the first boxed character at X0 + 14.04.
        yg -= distancia * 2.8F;
        cb.SetFontAndSize(bf, 10);

          // The same value, cleaned, goes into the boxes.
          valnito = datas[27];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        // 7 right-aligned boxes; with separators removed, "1,234.56" fills the last six.
        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        // The last of the 7 boxes is at X0 + 14.04 + 6 × 15.6 = X0 + 107.64.
        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);


    
    // Goes back up 26.4 × distancia (319.44 points) to the upper block that holds datas[0] to datas[12].
    yg += distancia * 26.4f;


    // 151.32 points right, so the first datas[0] box is at X0 + 258.96.
    xg += intervalo * 9.7f;

        valnito = datas[0];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        // Each of datas[0] to datas[12] gets 11 right-aligned boxes on rows 2.2 × distancia apart. After
        // each row, xg -= intervalo * 10 returns to the first box, because 11 boxes advance 10 steps.
        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        // When datas[0] has 11 or more characters, its last one lands here at X0 + 258.96 + 156 =
        // X0 + 414.96.
        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);

            //------NOMBRE
        yg -= distancia * 2.3F;
        // 10 × 15.6 = 156 points, the distance the previous 11-box row advanced.
        xg -= intervalo * 10f;

        // This row sits 2.3 × 12.1 = 27.83 points below datas[0], 1.21 points more than the 26.62
        // between each later pair of rows.
        valnito = datas[1];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);

        //--CONDOMINIO------
        yg -= distancia * 2.2F;
        xg -= intervalo * 10f;

        // The datas[2] row sits 27.83 + 26.62 = 54.45 points below the datas[0] row.
        valnito = datas[2];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);
            
        // CONPAÑIA
        yg -= distancia * 2.2F;
        xg -= intervalo * 10f;

        // The datas[3] row sits 81.07 points below the datas[0] row.
        valnito = datas[3];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);


        yg -= distancia * 2.2F;
        // Each reset subtracts exactly the ten steps the row added, so every row in this block
        // starts at the same x. Changing one row's box count needs a matching change to its reset.
        xg -= intervalo * 10f;

        // The datas[4] row sits 107.69 points below the datas[0] row.
        valnito = datas[4];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);

        yg -= distancia * 2.2F;
        // Like every row in this block, the next value keeps only its last 11 characters; a
        // 12-character value loses its first character with no error.
        xg -= intervalo * 10f;

        // The datas[5] row sits 134.31 points below the datas[0] row.
        valnito = datas[5];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);

        yg -= distancia * 2.2F;
        xg -= intervalo * 10F;

        // The datas[6] row sits 160.93 points below the datas[0] row.
        valnito = datas[6];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);

        yg -= distancia * 2.2F;
        xg -= intervalo * 10f;

        // The datas[7] row sits 187.55 points below the datas[0] row.
        valnito = datas[7];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);
        yg -= distancia * 2.2F;
        xg -= intervalo * 10f;

        // The datas[8] row sits 214.17 points below the datas[0] row.
        valnito = datas[8];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);
        yg -= distancia * 2.2F;
        xg -= intervalo * 10F;

        // The datas[9] row sits 240.79 points below the datas[0] row.
        valnito = datas[9];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);
        yg -= distancia * 2.2F;
        xg -= intervalo * 10F;

        // The datas[10] row sits 267.41 points below the datas[0] row.
        valnito = datas[10];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);
        yg -= distancia * 2.2F;
        xg -= intervalo * 10f;

        // The datas[11] row sits 294.03 points below the datas[0] row.
        valnito = datas[11];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);

        yg -= distancia * 2.2F;
        xg -= intervalo * 10f;

        // The datas[12] row sits 320.65 points below the datas[0] row. The climb up was 319.44, so
        // this row is 1.21 points below the boxed datas[27] row, but to its right.
        valnito = datas[12];

        valnito = valnito.Replace("\\", "");
        valnito = valnito.Replace("/", "");
        valnito = valnito.Replace("-", "");
        valnito = valnito.Replace(".", "");
        valnito = valnito.Replace(",", "");


        if (valnito.Length > 10)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 11, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 9)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 10, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 8)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 9, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 7)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 8, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 6)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 7, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 5)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 6, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 4)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 5, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 3)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 4, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 2)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 3, 1), xg, yg, 0);
        xg += intervalo;


        if (valnito.Length > 1)
           cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 2, 1), xg, yg, 0);
        xg += intervalo;

        if (valnito.Length > 0)
            cb.ShowTextAligned(0, valnito.Substring(valnito.Length - 1, 1), xg, yg, 0);


        //FIRMAS Y NOMBRE AGENTE        
        cb.ShowTextAligned(2, c.Company, x, y - y + 2, 0);
        // The company text above is right-aligned (alignment 2), so it ends at x, the right edge.
        // y − y + 2 puts its baseline 2 points above the bottom edge, in the 10-point size set
        // last.
        cb.EndText();


        // VOID is drawn last so it sits over all field data. At 170 points it needs its own text
        // block.
        if (!datasalidasyactivado)
        {
            // The 170-point size applies only to the VOID text; the method ends right after it.
            cb.SetFontAndSize(bf, 170);
            cb.BeginText();
            // Right-aligned, so the word ends 20 points from the right edge, with its baseline 352
            // points below the top.
            cb.ShowTextAligned(2, "VOID", x - 20f, y - 352, 0);
            cb.EndText();
        }
     
        // Closing the document writes the file, and closing its stream flushes it; until then the
        // output file is incomplete.
        document.Close();
        salida.Close();
        

        // Reached only after the document and its stream have both closed.
        return true;
                }
                catch (Exception ex)
                {
                    // Only this writer passes the error to trampa; the other two only show the
                    // message box.
                    c.trampa(1, ex.Message);
                    // The text asks the user to check whether the PDF is open in a reader and to
                    // try again. It is shown whatever the exception was.
                    MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
                    // false tells the caller no file was finished; pdf_generado still names the
                    // path that was attempted.
                    return false;
                }
    }

              /// <summary>
              /// Writes page 2 of the same 2915 resource to "Saletax2.pdf". datas needs at least 38
              /// entries (highest index 37).
              /// </summary>
              public bool Pdf2915Venahacienda2(String[] datas)
              {
                // Any exception, including a missing or null datas entry, ends in the catch with
                // false.
                try
                {
                  Assembly asm = Assembly.GetExecutingAssembly();
                  String path = "TriSaletaxSuport.pdfvetas.AS2915.1Rev.pdf";
                  Stream str = asm.GetManifestResourceStream(path);

                  // Page 2 supplies both the size and the template for this output.
                  int PageNumber = 2;

                  PdfReader pdfReader = new PdfReader(str);
                  int numberOfPages = pdfReader.NumberOfPages;

                  iTextSharp.text.Rectangle pag = pdfReader.GetPageSize(PageNumber); //returns a rectangle
                  float width = pag.Width;
                  float height = pag.Height;

                  float x = width;
                  float y = height;

                  // Only the company stamp at the end reads this instance.
                  automlib.Cautom c = new automlib.Cautom();

                  float xg = x;
                  float yg = y;
                  // Only the vertical moves use distancia here; horizontal steps use sep.
                  float distancia = 12.1f;

                  // The name is fixed, so each call overwrites Saletax2.pdf.
                  pdf_generado = Direcion_Generar_pdf + "Saletax2.pdf";


                  iTextSharp.text.Document document = new iTextSharp.text.Document(pag, 50, 50, 50, 50);
                  FileStream salida = new FileStream(pdf_generado, FileMode.Create);
                  PdfWriter writer = PdfWriter.GetInstance(document, salida);
                  document.Open();
                  PdfContentByte cb = writer.DirectContent;

                  document.NewPage();

                  PdfImportedPage page = writer.GetImportedPage(pdfReader, PageNumber);
                  cb.AddTemplate(page, 0, 0);

                  BaseFont bf = BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);

                  // No other size is set before VOID, so 10 points holds for every field and for
                  // the company stamp.
                  cb.SetFontAndSize(bf, 10);



                  // With no shapes drawn on this page, one text block covers every field; EndText
                  // follows the company stamp.
                  cb.BeginText();

                  // 111.32 points down from the top; this is the datas[29] row.
                  yg = yg - (distancia * 9.2f);
                 
                  // x is reused here as a running column that starts 10 points from the left edge,
                  // no longer the page width. The company and VOID stamps below therefore use
                  // width and height instead.
                  x = 10f + 0f;

                  // Page 2 boxes are narrower: 12.5 points apart.
                  float sep = 12.5f; 

                  // datas[29] is cleaned the same way as the page 1 fields.
                  string valnita = datas[29];

                  valnita = valnita.Replace("\\", "");
                  valnita = valnita.Replace("/", "");
                  valnita = valnita.Replace("-", "");
                  valnita = valnita.Replace(".", "");
                  valnita = valnita.Replace(",", "");

                  // xc1a starts at the left column, 10 points from the edge. Only datas[29] uses
                  // xc1a; the later rows step x itself.
                  float xc1a = x;
                  float yc1a = yg;



                        // 38 right-aligned boxes. A 10-character value fills only the last 10
                        // boxes, from x = 10 + 28 × 12.5 = 360 onwards.
                        if (valnita.Length > 37)
                            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 38, 1), xc1a, yc1a, 0);
                        // Each box is 12.5 points right of the previous one, whether or not it was
                        // drawn.
                        xc1a += sep;

                        if (valnita.Length > 36)
                            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 37, 1), xc1a, yc1a, 0);
                        xc1a += sep;
        

        if (valnita.Length > 35)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 36, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 34)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 35, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 33)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 34, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 32)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 33, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 31)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 32, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 30)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 31, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 29)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 30, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 28)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 29, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 27)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 28, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 26)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 27, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 25)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 26, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 24)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 25, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 23)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 24, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 22)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 23, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 21)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 22, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 20)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 21, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 19)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 20, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 18)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 19, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 17)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 18, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 16)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 17, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 15)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 16, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 14)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 15, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 13)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 14, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 12)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 13, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 11)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 12, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 10)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 11, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 9)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 10, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 8)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 9, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 7)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 8, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 6)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 7, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 5)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 6, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 4)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 5, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 3)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 4, 1), xc1a, yc1a, 0);
        xc1a += sep;
        if (valnita.Length > 2)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 3, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 1)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 2, 1), xc1a, yc1a, 0);
        xc1a += sep;

        if (valnita.Length > 0)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 1, 1), xc1a, yc1a, 0);



        // 2 × 12.1 = 24.2 points below the datas[29] row.
        yg -= distancia * 2f;
        // After 38 boxes x has moved 37 steps: 10 + 37 × 12.5 = 472.5, and subtracting 462.5 gives
        // back 10.
        x = xc1a - sep * 37f;

        // datas[30] uses x and yg directly, with the same 38-box rule.
        valnita = datas[30];

        valnita = valnita.Replace("\\", "");
        valnita = valnita.Replace("/", "");
        valnita = valnita.Replace("-", "");
        valnita = valnita.Replace(".", "");
        valnita = valnita.Replace(",", "");

        if (valnita.Length > 37)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 38, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 36)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 37, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 35)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 36, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 34)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 35, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 33)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 34, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 32)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 33, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 31)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 32, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 30)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 31, 1), x, yg, 0);

        x += sep;
        if (valnita.Length > 29)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 30, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 28)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 29, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 27)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 28, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 26)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 27, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 25)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 26, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 24)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 25, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 23)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 24, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 22)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 23, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 21)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 22, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 20)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 21, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 19)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 20, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 18)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 19, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 17)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 18, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 16)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 17, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 15)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 16, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 14)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 15, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 13)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 14, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 12)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 13, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 11)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 12, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 10)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 11, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 9)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 10, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 8)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 9, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 7)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 8, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 6)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 7, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 5)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 6, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 4)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 5, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 3)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 4, 1), x, yg, 0);
        x += sep;
        if (valnita.Length > 2)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 3, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 1)
           cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 2, 1), x, yg, 0);
        x += sep;

        // x reaches 472.5 again here, the last of the 38 boxes.
        if (valnita.Length > 0)
          cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 1, 1), x, yg, 0);



        // 2.5 × 12.1 = 30.25 points below the datas[30] row.
        yg -= distancia * 2.5f;
        // Returns to the same left column for the next 38-box row.
        x -= sep * 37f;

        // datas[31] starts back at x = 10.
        valnita = datas[31];

        valnita = valnita.Replace("\\", "");
        valnita = valnita.Replace("/", "");
        valnita = valnita.Replace("-", "");
        valnita = valnita.Replace(".", "");
        valnita = valnita.Replace(",", "");


        // 20 right-aligned boxes for datas[31].
        if (valnita.Length > 19)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 20, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 18)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 19, 1), x, yg, 0);
        x += sep;


        if (valnita.Length > 17)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 18, 1), x, yg, 0);
        x += sep;


        if (valnita.Length > 16)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 17, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 15)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 16, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 14)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 15, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 13)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 14, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 12)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 13, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 11)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 12, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 10)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 11, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 9)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 10, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 8)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 9, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 7)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 8, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 6)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 7, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 5)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 6, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 4)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 5, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 3)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 4, 1), x, yg, 0);
        x += sep;


        if (valnita.Length > 2)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 3, 1), x, yg, 0);
        x += sep;

        if (valnita.Length > 1)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 2, 1), x, yg, 0);
        x += sep;

        // The last of the 20 boxes is at x = 10 + 19 × 12.5 = 247.5.
        if (valnita.Length > 0)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 1, 1), x, yg, 0);
        // Skips 14 box widths (175 points) to the 2-box group for datas[32].
        x += sep*14f;

        // datas[32] starts at 247.5 + 175 = 422.5.
        valnita = datas[32];

        valnita = valnita.Replace("\\", "");
        valnita = valnita.Replace("/", "");
        valnita = valnita.Replace("-", "");
        valnita = valnita.Replace(".", "");
        valnita = valnita.Replace(",", "");

        if (valnita.Length > 1)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 2, 1), x, yg, 0);
        x += sep;

        // Its second box is at 435.
        if (valnita.Length > 0)
            cb.ShowTextAligned(0, valnita.Substring(valnita.Length - 1, 1), x, yg, 0);

        // 3.2 × 12.5 = 40 points on, so datas[33] starts at x = 475.
        x += sep*3.2F;

        valnita = datas[33];

        valnita = valnita.Replace("\\", "");
        valnita = valnita.Replace("/", "");
        valnita = valnita.Replace("-", "");
        valnita = valnita.Replace(".", "");
        valnita = valnita.Replace(",", "");

        // Unlike the boxed fields, datas[33], datas[34] and datas[37] are left-aligned with no box
        // limit. A long value keeps running right past its boxes, and an empty value writes
        // nothing.
        char[] vals;
        // ToCharArray splits the cleaned value into single characters, one per position.
        vals = valnita.ToCharArray();

        foreach (char sos in vals)
        {
            // Each character is drawn on its own at the current x, so the spacing stays 12.5
            // points whatever the glyph width.
            cb.ShowTextAligned(0, sos.ToString(), x, yg, 0);
            // A five-character datas[33] ends with its last character at 475 + 4 × 12.5 = 525.
            x += sep;
        }


        // 2.3 × 12.1 = 27.83 points below the datas[31] row.
        yg -= distancia * 2.3F;
        // This row is placed from the page width instead of following on from the previous row.
        x = width - 565;


        // datas[34] starts 565 points left of the right edge.
        valnita = datas[34];

        valnita = valnita.Replace("\\", "");
        valnita = valnita.Replace("/", "");
        valnita = valnita.Replace("-", "");
        valnita = valnita.Replace(".", "");
        valnita = valnita.Replace(",", "");


        // vals is reused for the new value.
        vals = valnita.ToCharArray();

        foreach (char sos in vals)
        {
            cb.ShowTextAligned(0, sos.ToString(), x, yg, 0);
            x += sep;
        }

        // 1.8 × 12.1 = 21.78 points lower.
        yg -= distancia * 1.8f;
        // The datas[37] line starts 12 points right of where datas[34] started.
        x = width - 553;


         // datas[35] and datas[36] are never read.
         valnita = datas[37];

        valnita = valnita.Replace("\\", "");
        valnita = valnita.Replace("/", "");
        valnita = valnita.Replace("-", "");
        valnita = valnita.Replace(".", "");
        valnita = valnita.Replace(",", "");



        vals = valnita.ToCharArray();

        foreach (char sos in vals)
        {
            cb.ShowTextAligned(0, sos.ToString(), x, yg, 0);
            x += sep;
        }
        

            //FIRMAS Y NOMBRE AGENTE        
            cb.ShowTextAligned(2, c.Company, width, height - height + 2, 0);
            // The company stamp above uses width and height because x no longer holds the page
            // width. It ends at the right edge, 2 points above the bottom, in 10 points.
            cb.EndText();


            // Drawn last so VOID covers every field on the page.
            if (!datasalidasyactivado)
            {
                // 170 points is used only for the VOID word.
                cb.SetFontAndSize(bf, 170);
                cb.BeginText();
                cb.ShowTextAligned(2, "VOID", width - 20f, height - 352, 0);
                cb.EndText();
            }

            document.Close();
            salida.Close();



                    // Reached only after the document and the stream are closed.
                    return true;
                }
                catch (Exception)
                {
                    // This catch drops the exception details and only shows the message box.
                    MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
                    // The caller gets false and no detail of what failed.
                    return false;
                }
        }


              //2916

            public bool Pdf2916(String[] datas)
              {
        // Writes page 1 of the embedded 2916 form, filled from datas, to CarolinaSalet.pdf. datas
        // needs at least 57 entries (highest index 56). Only datas[8], datas[9] and datas[11] are
        // split into boxes; the other entries are written as whole text.
        try
        {
         Assembly asm = Assembly.GetExecutingAssembly();
         // This resource sits under a different folder name from the 2915 form.
         String path = "TriSaletaxSuport.pdf.SC202916.pdf";
         Stream str = asm.GetManifestResourceStream(path);

         // The output copies page 1 only.
         int PageNumber = 1;

         PdfReader pdfReader = new PdfReader(str);
         int numberOfPages = pdfReader.NumberOfPages;

         iTextSharp.text.Rectangle pag = pdfReader.GetPageSize(PageNumber); //returns a rectangle
         float width = pag.Width;
         float height = pag.Height;

         float x = width;
         float y = height;

         // Used only for the company stamp.
         automlib.Cautom c = new automlib.Cautom();

         float xg = x;
         float yg = y;
         float distancia = 12.1f;

         // The name is fixed, so each call overwrites CarolinaSalet.pdf.
         pdf_generado = Direcion_Generar_pdf + "CarolinaSalet.pdf";


         iTextSharp.text.Document document = new iTextSharp.text.Document(pag, 50, 50, 50, 50);
         FileStream salida = new FileStream(pdf_generado, FileMode.Create);
         PdfWriter writer = PdfWriter.GetInstance(document, salida);
         document.Open();
         PdfContentByte cb = writer.DirectContent;

         document.NewPage();

         PdfImportedPage page = writer.GetImportedPage(pdfReader, PageNumber);
         // The blank page goes down first so every text call lands on top of it.
         cb.AddTemplate(page, 0, 0);

         BaseFont bf = BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);

         // 10 points until the checkbox section switches to 8.
         cb.SetFontAndSize(bf, 10);
         // The first row sits 112 points below the top and 305 points in from the right edge.
         yg -= 112;
         xg -= 305;

         // One text block runs from here to the company stamp; no shapes are drawn on this page.
         cb.BeginText();

         // The first line carries three entries side by side, left-aligned at width − 305, width −
         // 255 and width − 190.
         cb.ShowTextAligned(0, datas[24], xg, yg, 0);
         cb.ShowTextAligned(0, datas[25], xg + 50, yg, 0);
         cb.ShowTextAligned(0, datas[26], xg + 115, yg, 0);


         // 6 × 12.1 = 72.6 points lower.
         yg -= distancia * 6;
         // xg becomes width − 580 for the stacked datas[1] to datas[3] lines.
         xg -= 275;

         // Each entry is written whole, so a long value simply runs on to the right.
         cb.ShowTextAligned(0, datas[1], xg, yg, 0);
         // 24.2 points down to the datas[2] line.
         yg -= distancia * 2F;
         cb.ShowTextAligned(0, datas[2], xg, yg, 0);
         // Only 12.1 points down to the datas[3] line.
         yg -= distancia * 1F;
         cb.ShowTextAligned(0, datas[3], xg, yg, 0);
         // The assignment inside the argument moves xg for good. The datas[6] offset and all later
         // xg-based positions start from this new column, 350 points further right.
         cb.ShowTextAligned(0, datas[4] +" "+ datas[5], xg = xg + 350, yg, 0);
         // datas[4] and datas[5] are joined by one space at width − 230. datas[6] starts at width
         // − 110, on the same line as datas[3].
         cb.ShowTextAligned(0, datas[6], xg + 120, yg, 0);
          // 35.09 points down to the datas[8] boxes.
          yg -= distancia * 2.9F;
         //RNC

        
         float intervalo = 15.1f;


         string rnc;
         // datas[8] is cleaned like the boxed fields of the 2915 page.
         rnc = datas[8];

         rnc = rnc.Replace("\\", "");
         rnc = rnc.Replace("/", "");
         rnc = rnc.Replace("-", "");
         rnc = rnc.Replace(".", "");
         rnc = rnc.Replace(",", "");


         // The first box is at width − 230 + 25 = width − 205.
         xg = xg + 25;

         // These boxes use yc1 for their height; the rows after them go back to yg.
         float xc1 = xg;
         float yc1 = yg;


         // 11 right-aligned boxes, with a 1.4-step gap before the last four, the same layout as
         // the 2915 form.
         if (rnc.Length > 10)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 11, 1), xc1, yc1, 0);
         // Boxes on this form are 15.1 points apart.
         xc1 += intervalo;

         if (rnc.Length > 9)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 10, 1), xc1, yc1, 0);
         xc1 += intervalo;


         if (rnc.Length > 8)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 9, 1), xc1, yc1, 0);
         xc1 += intervalo;

         if (rnc.Length > 7)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 8, 1), xc1, yc1, 0);
         xc1 += intervalo;


         if (rnc.Length > 6)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 7, 1), xc1, yc1, 0);
         xc1 += intervalo;

         if (rnc.Length > 5)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 6, 1), xc1, yc1, 0);
         xc1 += intervalo;

         if (rnc.Length > 4)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 5, 1), xc1, yc1, 0);
         // 1.4 × 15.1 = 21.14 points for the gap between the two groups.
         xc1 += intervalo*1.4f;

         if (rnc.Length > 3)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 4, 1), xc1, yc1, 0);
         xc1 += intervalo;

         if (rnc.Length > 2)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 3, 1), xc1, yc1, 0);
         xc1 += intervalo;

         if (rnc.Length > 1)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 2,1), xc1, yc1, 0);
         xc1 += intervalo;

         // The last box is at width − 205 + 135.9 + 21.14 = width − 47.96.
         if (rnc.Length>0)
             cb.ShowTextAligned(0, rnc.Substring(rnc.Length - 1, 1), xc1, yc1, 0);


         // Moves back 33.4 box widths (504.34 points) from the last box to the start of the next
         // boxed row.
         xc1 -= intervalo * 33.4f;
         // 35.09 points lower. After the 504.34-point move back, datas[9] starts at width − 552.3.
         yg -= distancia * 2.9F;
         
         // datas[9] fills 6 boxes.
         string valno1  = datas[9];

         valno1 = valno1.Replace("\\", "");
         valno1 = valno1.Replace("/", "");
         valno1 = valno1.Replace("-", "");
         valno1 = valno1.Replace(".", "");
         valno1 = valno1.Replace(",", "");
         
         // 6 right-aligned boxes for datas[9].
         if (valno1.Length > 5)
             cb.ShowTextAligned(0, valno1.Substring(valno1.Length - 6, 1), xc1, yg, 0);
         xc1 += intervalo;

         if (valno1.Length > 4)
             cb.ShowTextAligned(0, valno1.Substring(valno1.Length - 5, 1), xc1, yg, 0);
         xc1 += intervalo;


         if (valno1.Length > 3)
             cb.ShowTextAligned(0, valno1.Substring(valno1.Length - 4, 1), xc1, yg, 0);
         xc1 += intervalo;

         if (valno1.Length > 2)
             cb.ShowTextAligned(0, valno1.Substring(valno1.Length - 3, 1), xc1, yg, 0);
         xc1 += intervalo;


         if (valno1.Length > 1)
             cb.ShowTextAligned(0, valno1.Substring(valno1.Length - 2, 1), xc1, yg, 0);
         xc1 += intervalo;

         // The last datas[9] box is at width − 552.3 + 5 × 15.1 = width − 476.8.
         if (valno1.Length > 0)
             cb.ShowTextAligned(0, valno1.Substring(valno1.Length - 1, 1), xc1, yg, 0);


         // The datas[10] text sits 0.3 × 12.1 = 3.63 points higher than the datas[9] boxes.
         yg += distancia * 0.3f;
         // datas[10] is written as free text 200 points right of the last box.
         xc1 += 200;

         // datas[10] is written whole at width − 276.8.
         cb.ShowTextAligned(0, datas[10], xc1, yg, 0);

         // datas[11] is cleaned for its 9 boxes.
         string valno = datas[11];

         valno = valno.Replace("\\", "");
         valno = valno.Replace("/", "");
         valno = valno.Replace("-", "");
         valno = valno.Replace(".", "");
         valno = valno.Replace(",", "");
         

         // This row uses a pitch of 14.6 points. The reduced intervalo stays in effect for the rest of
         // the method.
         intervalo = intervalo - 0.5f;
         // Returns 211 points left from the datas[10] position to the first of the 9 boxes for
         // datas[11].
         xc1 = xc1 - 211;
         // 3.09 × 12.1 ≈ 37.39 points below the datas[10] line; the boxes start at width − 487.8.
         yg = yg - (distancia * 3.09f);

         
         if (valno.Length > 8)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 9, 1), xc1, yg, 0);
         // Steps are now 14.6 points.
         xc1 += intervalo;

         if (valno.Length > 7)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 8, 1), xc1, yg, 0);
         xc1 += intervalo;


         if (valno.Length > 6)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 7, 1), xc1, yg, 0);
         xc1 += intervalo;

         if (valno.Length > 5)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 6, 1), xc1, yg, 0);
         xc1 += intervalo;


         if (valno.Length > 4)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 5, 1), xc1, yg, 0);
         xc1 += intervalo;

         if (valno.Length > 3)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 4, 1), xc1, yg, 0);
         xc1 += intervalo;


         if (valno.Length > 2)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 3, 1), xc1, yg, 0);
         xc1 += intervalo;

         if (valno.Length > 1)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 2, 1), xc1, yg, 0);
         xc1 += intervalo;

         // The last of the 9 boxes is at width − 487.8 + 8 × 14.6 = width − 371.
         if (valno.Length > 0)
             cb.ShowTextAligned(0, valno.Substring(valno.Length - 1, 1), xc1, yg, 0);




         //4 parte


         yg -= distancia * 2.75f;
         // Checkbox column: xg was last changed at line 1957, so this is 355 points left of that
         // column.
         xg = xg - 355;

         // The checkbox column is at width − 560. The 8-point size holds for every checkbox and
         // text line down to datas[7].
         cb.SetFontAndSize(bf, 8);

         
         // Checkboxes get an 8-point "X" only when the entry is exactly "1". Each row is about one
         // distancia lower than the last.
         if (datas[43] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);

         // 0.85 × 12.1 = 10.285 points down, a little less than the later one-distancia steps.
         yg -= distancia * 0.85f;
         if (datas[44] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);

         yg -= distancia * 1f;
         if (datas[45] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);

         yg -= distancia * 1f;
         if (datas[46] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         // Some options carry a text value beside them. It is written whether or not the box is
         // ticked, 1 point higher than the X.
         cb.ShowTextAligned(0, datas[12], xg + 112, yg + 1, 0);


         // With the column at width − 560, datas[12] above sat at width − 448. The datas[13] text
         // on this row goes at width − 318.
         yg -= distancia * 1f;
         if (datas[47] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         cb.ShowTextAligned(0, datas[13], xg + 242, yg + 1, 0);

         yg -= distancia * 1f;
         // The datas[14] text on this row starts at width − 375.
         if (datas[48]== "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         cb.ShowTextAligned(0, datas[14], xg + 185, yg + 1, 0);


         yg -= distancia * 1f;
         // The datas[15] text goes far right, at width − 120.
         if (datas[49] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         cb.ShowTextAligned(0, datas[15], xg + 440, yg + 1, 0);

         yg -= distancia * 1f;
         // The datas[50] row has no text entry beside its box.
         if (datas[50] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         yg -= distancia * 1f;
         // The datas[16] text on this row is at width − 442.
         if (datas[51] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         cb.ShowTextAligned(0, datas[16], xg + 118, yg + 1, 0);


         // 1.3 × 12.1 = 15.73 points down to a line with no checkbox.
         yg -= distancia * 1.3F;
         // datas[17] goes at width − 455, and datas[18] on the next line of code at width − 215.
         cb.ShowTextAligned(0, datas[17], xg + 105, yg + 1, 0);
         cb.ShowTextAligned(0, datas[18], xg + 345, yg + 1, 0);
         // 1.9 × 12.1 = 22.99 points down to the second group of checkboxes.
         yg -= distancia * 1.9F;


         // datas[52] to datas[56] are five more checkboxes, 12.1 points apart, with no text beside
         // them.
         if (datas[52] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);

         yg -= distancia * 1f;
         if (datas[53] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         yg -= distancia * 1f;
         if (datas[54] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         yg -= distancia * 1f;
         if (datas[55] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);
         yg -= distancia * 1f;
         if (datas[56] == "1")
             cb.ShowTextAligned(0, "X", xg, yg, 0);

         //5 parte

         xg = xg - 18;
         // The lower block starts 18 points left of the checkbox column.
         yg = yg - (distancia * 3.2f);
         // xg is width − 578 and yg is 38.72 points below the last checkbox. datas[19] to
         // datas[23] follow 14.52, 14.52, 13.31 and 13.31 points apart.
         cb.ShowTextAligned(0, datas[19], xg , yg + 1, 0);
         yg -= distancia * 1.2F;
         cb.ShowTextAligned(0, datas[20], xg, yg + 1, 0);
         yg -= distancia * 1.2F;
         cb.ShowTextAligned(0, datas[21], xg, yg + 1, 0);
         yg -= distancia * 1.1F;
         cb.ShowTextAligned(0, datas[22], xg, yg + 1, 0);
         yg -= distancia * 1.1F;
         cb.ShowTextAligned(0, datas[23], xg, yg + 1, 0);

         // A gap of 9 × distancia (108.9 points) skips down to the line for datas[7].
         yg -= distancia * 9F;
         // datas[7] is still written in 8-point text.
         cb.ShowTextAligned(0, datas[7], xg, yg + 1, 0);


         // 7 points for the signature line and for the company stamp after it.
         cb.SetFontAndSize(bf, 7);
         // 14.52 points below datas[7].
         yg -= distancia * 1.2F;
         // The signature line uses 7-point text; the combined values are joined with fixed
         // separators, so an empty part still leaves its "-" or double space.
         cb.ShowTextAligned(0, datas[31] + "  " + datas[30], xg, yg - 11, 0);
         // From the width − 578 column, datas[29] goes at width − 420, datas[28] at width − 318
         // and datas[27] at width − 248. The datas[31] pair just above sits 12 points lower, at yg
         // − 11 against yg + 1.
         cb.ShowTextAligned(0, datas[29] , xg + 158, yg + 1, 0);
         cb.ShowTextAligned(0, datas[28], xg + 260, yg + 1, 0);
         cb.ShowTextAligned(0, datas[27], xg + 330, yg + 1, 0);
         // The joined datas[32], datas[33] and datas[34] start at width − 128, 11 points below the
         // other entries on the line.
         cb.ShowTextAligned(0, datas[32] + "-" + datas[33] + "-" + datas[34], xg + 450, yg - 10, 0);



         //FIRMAS Y NOMBRE AGENTE        
         cb.ShowTextAligned(2, c.Company, x, y - y + 2, 0);
         // The company stamp above ends at the right edge, 2 points above the bottom, and comes
         // out in 7 points because that size was set last.
         cb.EndText();

         // Drawn after all data so VOID covers it. x and y are still the page width and height
         // here.
         if (!datasalidasyactivado)
         {
             // 170 points only for VOID; nothing else is drawn after it.
             cb.SetFontAndSize(bf, 170);
             cb.BeginText();
             // Ends 20 points from the right edge with its baseline 352 points below the top, the
             // same spot as on the 2915 pages.
             cb.ShowTextAligned(2, "VOID", x - 20f, y - 352, 0);
             cb.EndText();
         }
     
         // Closing the document finishes the file before its stream is closed.
         document.Close();
         salida.Close();


       // Reached only after both closes succeed.
       return true;
        }
        catch (Exception)
        {
            // The same open-file message as the other writers, shown for any exception, with no
            // details kept.
            MessageBox.Show("Error = Es posible que el acrobat reader\n tenga el anejo abierto, \n verificar y intentar de nuevo.??");
            // false signals that CarolinaSalet.pdf was not finished; pdf_generado still holds its
            // path.
            return false;
        }
    }
       
    }
}
