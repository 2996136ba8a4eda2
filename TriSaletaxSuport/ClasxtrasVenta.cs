/*
 * Turns a flat string array into a filled municipal sales-tax return by stamping characters onto a
 * copy of an embedded PDF page. A caller sets Direcion_Generar_pdf and datasalidasyactivado, then
 * calls one form method. That method reads its template from this assembly's resources and copies
 * page 1 into a new document. It then moves down the page with running x and y cursors, drawing
 * text lines, one character per box, X marks and amounts in a fixed order. Because every cursor
 * move is relative to the previous position, the order of the drawing steps is part of the layout.
 * The automlib Cautom helper supplies the amount-cleaning calls, the footer text and the error
 * report in each catch.
 */
using System;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using iTextSharp.text;
using iTextSharp.text.pdf;
using iTextSharp.text.xml;
using automlib;

namespace TriSaletaxSuport
{
    /// <summary>
    /// Fills four municipal sales-tax forms. Each public method loads one embedded template page,
    /// draws the values from datas onto it at fixed point offsets, and writes one PDF to
    /// Direcion_Generar_pdf plus a fixed file name. Each returns true only after Close succeeds and
    /// false after any exception. Every call overwrites pdf_generado, so calls sharing one instance
    /// must not run at the same time.
    /// </summary>
    public class ClasxtrasVenta
    {
  
        /// <summary>
        /// Backing store for datasalidasyactivado. Each form method reads it once, after its main
        /// text block has been closed, to decide whether the large stamp is painted over the
        /// finished page.
        /// </summary>
        bool activado;
        /// <summary>
        /// Backing store for Direcion_Generar_pdf. It stays null until assigned, and in C#
        /// concatenating null with a string yields just the string, which is why an unset folder
        /// falls back to a bare file name.
        /// </summary>
        String direcion_Generar_pdf;
        /// <summary>
        /// Starts as an empty string rather than null, so Servidor returns "" until a caller
        /// assigns something else.
        /// </summary>
        String servidor = "";
        /// <summary>
        /// Backing store for pdf_generado. It is null until the first form method runs, and
        /// afterwards it holds the path built by whichever of the four methods ran last.
        /// </summary>
        String pdfgenerado;
        Clasedata dt = new Clasedata();
        /// <summary>
        /// The constructor does no work. Each form method creates its own reader, writer, document,
        /// font and helper objects as locals, so no cursor, font size or page from one call
        /// survives into the next.
        /// </summary>
        public ClasxtrasVenta()
        {
           
        }
        /// <summary>
        /// When false (the default) every form produced by this class carries a large VOID.
        /// </summary>
        public bool datasalidasyactivado
        {
            get { return activado; }
            // Assigning true before a form call suppresses the stamp for that call and for every
            // later call on this instance, until it is set back to false.
            set { this.activado = value; }
        }
        /// <summary>
        /// Path of the file the most recent call set out to write. It is assigned before writing,
        /// so after a false return it may name a missing or incomplete file.
        /// </summary>
        public string pdf_generado
        {
            get { return pdfgenerado; }
            // Callers can assign this, but every form method assigns it again before opening its
            // output stream, so a value set from outside is replaced on the next call.
            set { this.pdfgenerado = value; }
        }

        /// <summary>
        /// Output folder prefix. It is concatenated directly with the file name, so it must end
        /// with a path separator. If it is null, the file name alone is used, relative to the
        /// current directory.
        /// </summary>
        public String Direcion_Generar_pdf
        {
            get { return direcion_Generar_pdf; }
            // The value is stored as given, with no trimming, separator check or existence check.
            // A folder that does not exist shows up later as an exception from the FileStream
            // constructor, which the form method catches before returning false.
            set { this.direcion_Generar_pdf = value;  }
        }
        public String Servidor
        {
            get { return servidor; }
            set { this.servidor = value; }
        }
        /// <summary>
        /// Fills the Carolina form from datas. Indexes 0–15 are amounts, 18 is the first text line,
        /// 20 and 21 go into digit boxes, 23–27 are text lines, 29–33 are marks drawn when equal to
        /// "1", 34 is text, and 35–39 are two-character fields. datas must hold at least 40
        /// elements.
        /// </summary>
        public bool Carolinasaletax(String[] datas)
        {
             // One helper instance serves this whole call. Its ContieneCaracter, quitaPunto and
             // quitqcoma calls prepare the sixteen amounts from datas[0] to datas[15], and its
             // Company value becomes the footer line at the bottom of the page.
             automlib.Cautom miutil = new automlib.Cautom();
		    // GetExecutingAssembly returns the assembly that contains this class, so the four
		    // templates have to be embedded in this same project and not in the calling
		    // application.
		    Assembly assem = Assembly.GetExecutingAssembly();
            // Inside this method the local name File hides System.IO.File, so any code added here
            // that needs the file class has to write System.IO.File in full.
            String File = "TriSaletaxSuport.pdfvetas.Carolinaventa.pdf";
		    // The manifest name must match the embedded resource exactly: default namespace, then
		    // folder, then file name. If it does not, GetManifestResourceStream returns null, the
		    // PdfReader constructor throws, and the method returns false.
		    Stream pdfTemplate = assem.GetManifestResourceStream(File);
		    // Only page 1 of the template is measured and copied. Any further pages in the
		    // resource never reach the output.
		    int pageNumber=1;
            // valor is the single value returned. The last line of the try and the catch both
            // assign it, and the return after the catch reads it.
            bool valor = false;

                // agrego is the x cursor for character boxes. It is set to an absolute start, to a
                // value derived from ww, or to Agregox, and then advanced by intervalo or a
                // multiple of it after each box.
                float agrego = 0;
                // intervalo is the box pitch. In this method it is set to 12.5, reduced by 0.2,
                // then raised by 3, and each change affects every box placed after it.
                float intervalo = 0;
                // hfila is the y of the digit rows. It moves independently of hh, so the digit
                // rows can share a baseline with a text line or sit between two of them.
                float hfila = 0;
                // These iText objects are declared before the try and start null. They are
                // assigned and used only inside it.
                PdfReader reader = null;
                Document document = null;
                PdfWriter writer = null;
                PdfContentByte cb = null;
                BaseFont bf = null;
                // basurita holds the value of the field being placed. It is reassigned from datas
                // before each field, so nothing from one field carries into the next.
                String basurita;
                try 
		        {
                    reader = new PdfReader(pdfTemplate);
                    int n = reader.NumberOfPages;
                    // The template's page rectangle sets both the output page size and the
                    // reference for every offset measured from the right or top edge. The absolute
                    // x values such as 294 and 280 do not depend on it.
                    Rectangle pageSize = reader.GetPageSize(pageNumber);
                    float width = pageSize.Width;
		            float height = pageSize.Height;
                    // ww and hh are the moving cursors for text lines and marks. width and height
                    // stay fixed and are used again for the footer and the stamp.
                    float ww = width;
                    float hh = height;
                    // distancia, 12.1 points, is the base line pitch. Every vertical move below is
                    // a multiple of it, for example 0.9 → 10.89, 1.5 → 18.15, 3.6 → 43.56.
                    float distancia = 12.1f;
                    // The file name is appended straight onto Direcion_Generar_pdf with no
                    // separator, so the folder value must end with one or the name merges with the
                    // last folder. pdf_generado is assigned before any writing and keeps this path
                    // even when the call then fails.
                    pdf_generado = Direcion_Generar_pdf + "CarolinaSalet.pdf";
                    // The 50-point margins only affect flowing content. Everything below is
                    // written through writer.DirectContent at absolute coordinates, so the margins
                    // have no effect on placement.
                    document = new Document(pageSize, 50, 50, 50, 50);

                    // FileMode.Create replaces any existing file at pdf_generado without asking.
                    FileStream salida = new FileStream(pdf_generado, FileMode.Create);
                    // The writer has to be attached to the document before document.Open, so that
                    // the page the document opens is written to salida.
                    writer = PdfWriter.GetInstance(document, salida);
                    // Opening the document starts its first page. DirectContent is requested only
                    // after this point.
                    document.Open();

                    // cb is the page-level drawing surface. Items go into it in the order drawn,
                    // so later items paint over earlier ones, which is what lets the stamp cover
                    // the filled values.
                    cb = writer.DirectContent;
                    document.NewPage();
                   
		            // The imported page is a copy of template page 1 taken through this writer,
		            // and it is drawn through the same writer's content below.
		            PdfImportedPage page = writer.GetImportedPage(reader,pageNumber);
		            // The template page is drawn at the origin, so the boxes keep the template's
		            // own coordinates. Every offset below assumes this template's page size. PDF y
		            // grows upward from the bottom edge, which is why each row is placed at height
		            // minus an offset.
		            cb.AddTemplate(page,0,0 );


                    // Helvetica-Bold is one of the standard PDF fonts, so it renders without being
                    // embedded (the false argument). With Cp1252, characters outside that code
                    // page in names or addresses have no glyph.
                    bf = BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);
                    // 8.5 points is used only for datas[18]. The size goes up to 10 before the
                    // digit boxes and stays there for every later value, including the address
                    // lines, until the stamp.
                    cb.SetFontAndSize(bf, 8.5f);
                  
                    // Offsets are measured from the top and right edges in points. On a 612 × 792
                    // template, hh becomes 650 and ww becomes 42.
                    hh = hh - 142;
                    ww = ww - 570;
                    // This BeginText opens the text object that holds every value drawn up to the
                    // EndText after the footer line.
                    cb.BeginText();
                    // Alignment 0 is left alignment, so datas[18] starts at W − 570 and runs to
                    // the right. The last argument is the rotation in degrees, and every call in
                    // this class passes 0.
                    cb.ShowTextAligned(0, datas[18], ww, hh, 0);
                    // intervalo is the horizontal step between boxes. It starts at 12.5 here and
                    // is later changed in place, so its value at any row depends on every
                    // adjustment made above it.
                    intervalo = 12.5f;
                    // Strings are immutable, so the Replace calls below change only this local
                    // copy. datas[20] is read again unchanged for the second row further down.
                    basurita = datas[20];
                    // These Replace calls remove backslash, slash, hyphen, period and comma, so
                    // separators typed by the user do not take a box. Spaces and letters are kept
                    // and do take one. A null datas[20] throws here and the method returns false
                    // from the catch.
                    basurita = basurita.Replace("\\", "");
                    basurita = basurita.Replace("/", "");
                    basurita = basurita.Replace("-", "");
                    basurita = basurita.Replace(".", "");
                    basurita = basurita.Replace(",", "");
                    // 294 is an absolute x measured from the left edge, unlike ww, so these boxes
                    // stay in place on a template of another width while the text lines move with
                    // it.
                    agrego = 294;
                    // hfila tracks the identifier rows separately from hh, which tracks the text
                    // lines. Both start at H − 142, and each later identifier row is measured from
                    // hfila's previous value.
                    hfila = hh;
                    // The digit boxes are drawn at 10 points, and this size also applies to the
                    // address lines that follow them.
                    cb.SetFontAndSize(bf, 10f);
                    // Characters are placed right-aligned. Each box takes the character that many
                    // places from the end, and the guard skips the box when the string is too
                    // short, so Substring never gets a negative start. Example: "12-3456789"
                    // cleans to "123456789", nine characters, and fills every box. "1234567"
                    // leaves the first two boxes blank. Anything before the ninth character from
                    // the end is never printed.
                    if (basurita.Length > 8)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 9, 1), agrego, hfila, 0);
                    // agrego advances whether or not the box above was drawn. That keeps every
                    // later character in its own fixed box whatever the value's length.
                    agrego = agrego + intervalo;
                    // The second box shows the eighth character from the end. A cleaned value of
                    // exactly eight characters leaves the first box at 294 blank and starts here
                    // at 306.5.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                    // A step of 1.6 × 12.5 = 20 points instead of 12.5 widens the gap after the
                    // second box, so this row reads as two boxes then seven. The x values are 294,
                    // 306.5, 326.5, 339, 351.5, 364, 376.5, 389 and 401.5.
                    agrego = agrego + 1.6f * intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                    // From the third box on, the remaining boxes step by 12.5 each. A
                    // seven-character value starts in the third box at 326.5.
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;

                    // Each guard is one less than the character's distance from the end, so
                    // Substring always gets a start of zero or more. Here Length > 2 places the
                    // third character from the end.
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;

                    // A value cleaned down to one character skips this box and every box to its
                    // left, and fills only the rightmost box at 401.5.
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;
                    // An empty datas[20], or one made only of the stripped separators, fails every
                    // guard and leaves the whole row blank without an exception.
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                    // 3 × 12.1 = 36.3. The first text line below the identifier row sits at H −
                    // 178.3.
                    hh = hh - (distancia * 3f);

                    // datas[23] starts the address block. It is drawn at the 10-point size set for
                    // the digits, which is larger than the 8.5 points used for datas[18].
                    cb.ShowTextAligned(0, datas[23], ww, hh, 0);
                    // 0.9 × 12.1 = 10.89 points, so datas[24] lands at H − 189.19.
                    hh = hh - (distancia * 0.9f);
                    cb.ShowTextAligned(0, datas[24], ww, hh, 0);
                    // Another 10.89 points down puts the joined line at H − 200.08. hh keeps this
                    // value as the base for the marks further down.
                    hh = hh - (distancia * 0.9f);
                    // The three elements are joined with single spaces. A null element joins as an
                    // empty string, leaving only the spaces.
                    cb.ShowTextAligned(0, datas[25] + " " + datas[26] + " " + datas[27], ww, hh, 0);

                    // The second row starts again from the raw datas[20], so it prints the same
                    // cleaned characters as the first row, grouped differently.
                    basurita = datas[20];
                    basurita = basurita.Replace("\\", "");
                    basurita = basurita.Replace("/", "");
                    basurita = basurita.Replace("-", "");
                    basurita = basurita.Replace(".", "");
                    basurita = basurita.Replace(",", "");
                    // Back to x 294 for the second row. hfila, not agrego, carries the row's
                    // vertical position.
                    agrego = 294;
                    // This second row also takes datas[20], starting at x 294 on the same baseline
                    // as datas[23] (H − 178.3). Its 20-point steps come after the third and fifth
                    // boxes, grouping it three, two, four: 294, 306.5, 319, 339, 351.5, 371.5,
                    // 384, 396.5, 409.
                    hfila = hfila - (distancia * 3f);
                    // Setting 10 points again keeps this row's size independent of any size change
                    // made in the lines above it.
                    cb.SetFontAndSize(bf, 10f);
                    // Nine boxes again, so the leftmost box shows the ninth character from the
                    // end. A ten-character cleaned value loses its first character here as well.
                    if (basurita.Length > 8)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 9, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                    // The first wider step is 1.6 × 12.5 = 20 points, after the third box, taking
                    // x from 319 to 339.
                    agrego = agrego + 1.6f * intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                    // The second wider step, after the fifth box, goes from 351.5 to 371.5. The
                    // last four boxes run from 371.5 to 409.
                    agrego = agrego + 1.6f * intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;
                    // The rightmost box of the second row is at 409, 7.5 points further right than
                    // the first row's last box at 401.5.
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);

                    // datas[21] is cleaned the same way and then mapped right-aligned onto eight
                    // boxes. For example, "12-34-5678" cleans to "12345678" and fills all eight,
                    // while a longer cleaned value loses its leading characters.
                    basurita = datas[21];
                    basurita = basurita.Replace("\\", "");
                    basurita = basurita.Replace("/", "");
                    basurita = basurita.Replace("-", "");
                    basurita = basurita.Replace(".", "");
                    // As in the rows above, Replace removes every occurrence of each separator,
                    // not just the first. Spaces are kept and take a box.
                    basurita = basurita.Replace(",", "");
                    // intervalo is 12.3 from here on. The date pairs below use this pitch, and
                    // the amount pitch is built from it, so changing this shifts every later box.
                    intervalo = intervalo - 0.2f;
                    // 280 is absolute, 14 points left of the 294 start used by the two rows above.
                    agrego = 280;
                    // 2.1 × 12.1 = 25.41 below the previous identifier row, so this row's y is H −
                    // 203.71. The eight boxes start at x 280.
                    hfila = hfila - (distancia * 2.1f);
                    cb.SetFontAndSize(bf, 10f);
                    // With eight boxes the guard begins at Length > 7, so the leftmost box shows
                    // the eighth character from the end.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);

                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                    // 1.2 × 12.3 = 14.76 instead of 12.3 groups datas[21] as three boxes then
                    // five: 280, 292.3, 304.6, 319.36, 331.66, 343.96, 356.26, 368.56.
                    agrego = agrego + 1.2f * intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                    // From the fourth box on the pitch is back to 12.3. A cleaned value of five
                    // characters starts at 319.36, just after the wider gap.
                    agrego = agrego + intervalo;

                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                    agrego = agrego + intervalo;


                    // The rightmost box, at 368.56, shows the last character and is drawn for any
                    // non-empty cleaned datas[21].
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                    // The first row of marks is 29.04 below the last address line, at H − 229.12.
                    // ww moves 5 points left to W − 575 for the first mark column.
                    hh = hh - (distancia * 2.4f);
                    // After this move the first mark column is 5 points left of the address text's
                    // left edge at W − 570.
                    ww = ww - 5f;
                    // Only the exact string "1" draws the X. "01", "true", " 1", an empty string
                    // and null all leave the box blank, and a null element compares unequal
                    // without throwing.
                    if (datas[29] == "1" )
                        cb.ShowTextAligned(0, "X", ww, hh, 0);
                    // The second mark column is 117 points right (W − 458) and the third another
                    // 160 (W − 298).
                    ww = ww + 117;
                    // datas[30] sits on the same line as datas[29], at W − 458. A value other than
                    // the exact "1" leaves that box empty.
                    if (datas[30] == "1")
                        cb.ShowTextAligned(0, "X", ww, hh, 0);
                    ww = ww + 160f;
                    // datas[31] uses the third column, W − 298. ww stays there, so datas[34] and
                    // the second row are placed relative to this column.
                    if (datas[31] == "1")
                        cb.ShowTextAligned(0, "X", ww, hh, 0);
                    // datas[34] is drawn whatever the marks hold, 10 points right of the third
                    // column and 13.31 points lower, in the 10-point font still in effect.
                    cb.ShowTextAligned(0, datas[34], ww + 10f, hh - (distancia * 1.1f), 0);

                    // Stepping back 277 = 117 + 160 puts the second row of marks under the first
                    // two columns, at W − 575 and W − 458, one line (12.1) lower.
                    ww = ww - 277;
                    // One line down, from H − 229.12 to H − 241.22. datas[34], drawn at H − 242.43
                    // just above, therefore sits 1.21 points below this second row of marks.
                    hh = hh - (distancia * 1.0f);
                    // datas[32] is the first mark of the second row, at W − 575 and H − 241.22.
                    if (datas[32] == "1")
                        cb.ShowTextAligned(0, "X", ww, hh, 0);
                    ww = ww + 117;
                    // datas[33] sits under datas[30] at W − 458. ww is left at this column and
                    // becomes the base for the two-character fields.
                    if (datas[33] == "1")
                        cb.ShowTextAligned(0, "X", ww, hh, 0);

                     // At this point ww is W − 458, so the first two-character field starts at W −
                     // 522. Its row is 31.46 lower, at H − 272.68.
                     agrego = ww - 64;
                    hh = hh - (distancia * 2.6f);
                    // These fields get no separator stripping, so a "/" or "-" typed into one of
                    // them can take a box.
                    basurita = datas[36];
                    // Each of these fields prints only the last two characters of its value. "7"
                    // fills only the right box, and "12345" prints "45".
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    // The two boxes of each field are 12.3 points apart, the same pitch as the
                    // datas[21] row.
                    agrego = agrego + intervalo;
                    // agrego advances even when a box is skipped, so an empty field leaves its two
                    // boxes blank and the next field keeps its position.
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // datas[35] takes the second field on the row, starting at W − 479.7.
                    basurita = datas[35];
                    // Gaps between fields (30, 45, 90, 32, 47 points) are measured from the
                    // previous field's second box, because agrego is never reset here. The fields
                    // run datas[36], datas[35], datas[37], datas[39], datas[38], datas[40]. Second
                    // boxes end at W − 509.7, −467.4, −410.1, −307.8, −263.5 and −204.2.
                    agrego = agrego + 30;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // datas[37], the third field, starts 45 points past datas[35]'s second box, at
                    // W − 422.4.
                    basurita = datas[37];
                    agrego = agrego + 45;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // datas[39] comes before datas[38] on the page. The 90-point gap before it
                    // puts its first box at W − 320.1.
                    basurita = datas[39];
                    agrego = agrego + 90;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // datas[38] starts at W − 275.8, 32 points after the second box of datas[39].
                    basurita = datas[38];
                    agrego = agrego + 32;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // datas[40] is read here, so this form needs datas to hold at least 41
                    // elements. Its first box is at W − 216.5.
                    basurita = datas[40];
                    agrego = agrego + 47;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // The first amount row is 33.88 below the two-character fields, at H − 306.56.
                    hh = hh - (distancia * 2.8f);
                    // The first amount box starts 55 points past the last field's second box: W −
                    // 149.2, which is 462.8 on a 612-wide page.
                    agrego = agrego + 55;
                    // Adding 3 to 12.3 gives 15.3, the pitch for all sixteen amount rows. Earlier
                    // adjustments to intervalo therefore also move the amount columns.
                    intervalo = intervalo + 3;
                    // Agregox keeps the x of the first amount box. Each later amount row restarts
                    // there, because drawing a row leaves agrego at that row's last box.
                    float Agregox = agrego;
                    // datas[0] to datas[15] each go through this same block, in index order from
                    // the top amount row down: optional ".00", the two helper calls, then eight
                    // guarded boxes.
                    basurita = datas[0];
                    // A value with no '.' gets ".00" appended before quitaPunto and quitqcoma run,
                    // so a whole amount such as 1500 enters them as 1500.00.
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                        // For datas[0] the two helpers also run inside this branch, so a value
                        // that takes the branch passes through them twice. The later rows call
                        // them once, after the branch.
                        basurita = miutil.quitaPunto(basurita);
                        basurita = miutil.quitqcoma(basurita);
                    }
                    // These calls run for every value, whether or not ".00" was appended above.
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);

                    // The amount boxes use the same 10-point size as the digit rows.
                    cb.SetFontAndSize(bf, 10f);
                    // Amounts take eight boxes, right-aligned like the identifiers. If a value
                    // still has more than eight characters after quitaPunto and quitqcoma, its
                    // leading characters are dropped without any error.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    // With the pitch now at 15.3, the second amount box is at Agregox + 15.3 and
                    // the sixth at Agregox + 76.5.
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    // 1.85 × 15.3 = 28.305 instead of 15.3 sets the last two characters apart from
                    // the six before them. The boxes sit at Agregox + 0, 15.3, 30.6, 45.9, 61.2,
                    // 76.5, 104.805 and 120.105.
                    agrego = agrego + 1.85f * intervalo;
                    // Agregox + 104.805 is the first box after the wide gap. For a cleaned value
                    // of at least two characters it shows the second-to-last character.
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    // A one-character value fills only this rightmost box, at Agregox + 120.105,
                    // which is W − 29.095 on this form.
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // Amount rows are spaced by multiples of distancia. Here 1.5 × 12.1 = 18.15
                    // puts datas[1] at H − 324.71.
                    hh = hh - (distancia * 1.50f);
                    // Agregox returns x to the first amount column. Without it this row would
                    // continue from the right end of datas[0].
                    agrego = Agregox;
                    basurita = datas[1];
                    // From datas[1] on, the helpers run once, after the optional append, whichever
                    // way the check goes.
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    // The leftmost box of each amount row stays blank unless the cleaned value has
                    // eight or more characters.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // Another 18.15 down for datas[2], at H − 342.86.
                    hh = hh - (distancia * 1.50f);

                    agrego = Agregox;
                    // datas[2] uses the same eight x positions as datas[0], so its boxes line up
                    // in columns with every other amount row.
                    basurita = datas[2];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    // A cleaned value of five characters fails the first three guards, leaving
                    // Agregox + 0, 15.3 and 30.6 blank. Its characters then fill the boxes from
                    // Agregox + 45.9 to Agregox + 120.105.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;

                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // Another 18.15 down for datas[3], at H − 361.01.
                    hh = hh - (distancia * 1.50f);
                    agrego = Agregox;

                    // datas[3] is the last row before the larger drop. Its y is H − 361.01.
                    basurita = datas[3];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // 3.6 × 12.1 = 43.56, the largest drop between amount rows, which leaves a
                    // taller gap above datas[4], at H − 404.57.
                    hh = hh - (distancia * 3.6f);

                    // datas[4] starts the lower group of amounts after the 43.56-point gap and
                    // keeps the same columns as the upper group.
                    agrego = Agregox;

                    basurita = datas[4];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    // Each guard is checked on its own, so a blank box never shifts later
                    // characters. Their positions depend only on the cleaned length.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // 1.8 × 12.1 = 21.78 down for datas[5].
                    hh = hh - (distancia * 1.8f);
                    // datas[5] sits at H − 426.35.
                    agrego = Agregox;
                    basurita = datas[5];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    // A cleaned value of three characters fills only Agregox + 76.5, 104.805 and
                    // 120.105. The wide gap then falls between its first character and its last
                    // two.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // 18.15 down for datas[6].
                    hh = hh - (distancia * 1.50f);
                    // datas[6] sits at H − 444.50.
                    agrego = Agregox;
                    basurita = datas[6];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;

                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // 21.78 down for datas[7].
                    hh = hh - (distancia * 1.8f);
                    // datas[7] sits at H − 466.28.
                    agrego = Agregox;
                    basurita = datas[7];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    // A cleaned value of exactly eight characters passes every guard in this row
                    // and fills all eight boxes, from Agregox to Agregox + 120.105.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // 1.9 × 12.1 = 22.99 down for datas[8].
                    hh = hh - (distancia * 1.9f);
                    // datas[8] sits at H − 489.27, after the 22.99-point drop, the largest in this
                    // lower group.
                    agrego = Agregox;
                    basurita = datas[8];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // 18.15 down for datas[9].
                    hh = hh - (distancia * 1.50f);

                    // datas[9] sits at H − 507.42.
                    agrego = Agregox;
                    basurita = datas[9];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // 21.78 down for datas[10].
                    hh = hh - (distancia * 1.8f);


                    // datas[10] sits at H − 529.20.
                    agrego = Agregox;
                    basurita = datas[10];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    // As on every amount row, a cleaned value longer than eight characters prints
                    // only its last eight, with no warning on the page.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                    agrego = agrego + 1.85f * intervalo;

                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // 1.4 × 12.1 = 16.94 down for datas[11].
                    hh = hh - (distancia * 1.4f);
                    // datas[11] sits at H − 546.14.
                    agrego = Agregox;
                    basurita = datas[11];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;

                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;

                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // 21.78 down for datas[12].
                    hh = hh - (distancia * 1.8f);
                    // datas[12] sits at H − 567.92.
                    agrego = Agregox;

                    basurita = datas[12];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // 16.94 down for datas[13].
                    hh = hh - (distancia * 1.4f);

                    // datas[13] sits at H − 584.86.
                    agrego = Agregox;
                    basurita = datas[13];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                    // 1.6 × 12.1 = 19.36 down for datas[14].
                    hh = hh - (distancia * 1.6f);
                    // datas[14] sits at H − 604.22.
                    agrego = Agregox;
                    basurita = datas[14];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;
                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                    // 16.94 down for datas[15], the last amount row.
                    hh = hh - (distancia * 1.4f);

                    // datas[15], the last amount row, sits at H − 621.16, which is y 170.84 on a
                    // page 792 points high.
                    agrego = Agregox;
                    basurita = datas[15];
                    if (!miutil.ContieneCaracter(basurita, '.'))
                    {
                        basurita = basurita + ".00";
                    }
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                    // All offsets are float arithmetic, so values such as 12.1 carry small
                    // rounding errors. The positions quoted in these comments are rounded to two
                    // or three decimals.
                    if (basurita.Length > 7)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 6)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 5)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 4)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 3)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length > 2)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                    agrego = agrego + 1.85f * intervalo;

                    if (basurita.Length > 1)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                    agrego = agrego + intervalo;
                    if (basurita.Length != 0)
                        cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);


                    // height - height + 2f is just 2, so this line sits 2 points above the bottom
                    // edge, with x at the full page width. The font is still the 10 points set for
                    // the amount rows.
                    cb.ShowTextAligned(2, miutil.Company, width, height - height + 2f, 0);


                    // This closes the text object opened before datas[18]. Nothing else is added
                    // to it, so the footer above is the last item in it.
                    cb.EndText();
                    // datasalidasyactivado defaults to false, so a caller that never sets it gets
                    // VOID on every form. The stamp is a separate text object at 170 points,
                    // opened after EndText of the main block. It is drawn last, so it lies over
                    // the template and over every filled value.
                    if (!datasalidasyactivado)
                    {
                        // 170 points applies only to the stamp, because nothing else is drawn
                        // after it.
                        cb.SetFontAndSize(bf, 170f);
                        cb.BeginText();
                        // The stamp's x is 20 points in from the right edge and its y is 352
                        // points below the top. On a page 792 points high that y is 440.
                        cb.ShowTextAligned(2, "VOID", width - 20f, height - 352f, 0);

                        cb.EndText();
                    }
                
		        // Close completes the PDF. valor turns true only after it returns. If anything
		        // before it throws, the catch returns false, but by then the FileMode.Create
		        // stream may already have created or emptied the output file.
		        document.Close();
		        // If document.Close throws, this line and the success flag are both skipped and
		        // the catch runs instead.
		        salida.Close();
                valor = true;
            }
		    catch(Exception e)
            {
                // The report goes through a new Cautom instance. trampa receives 1 as its first
                // argument and the exception message with a fixed suffix as its second.
                automlib.Cautom mio = new automlib.Cautom();
                // Carolina, Hormigueros and Ponce all append the same ".errror  creando d1"
                // suffix, so the report text alone does not show which of the three failed. Caguas
                // uses a different suffix.
                mio.trampa(1,e.Message+".errror  creando d1");
                valor = false;
            }
            return valor;
        }

        /// <summary>
        /// Fills the Hormigueros form. Indexes 0–15 are amounts, 21, 46 and 47 go into digit boxes,
        /// 48 and 49 are text lines, 23–27 are address lines, 29–32 are marks, and 35–40 are
        /// two-character fields. The highest index read is 49, so datas must hold at least 50
        /// elements.
        /// </summary>
        public bool Hormigerosaletax(String[] datas)
        {
            // A new helper for this call, used as in Carolinasaletax for amount cleaning and the
            // footer text.
            automlib.Cautom miutil = new automlib.Cautom();
            Assembly assem = Assembly.GetExecutingAssembly();
            // The resource name is matched exactly, including its lower-case file name. A mismatch
            // leaves the stream null and the method returns false.
            String File = "TriSaletaxSuport.pdfvetas.hormigerosventa.pdf";
            Stream pdfTemplate = assem.GetManifestResourceStream(File);
            int pageNumber = 1;
            bool valor = false;

            float agrego = 0;
            float intervalo = 0;
            float hfila = 0;
            PdfReader reader = null;
            Document document = null;
            PdfWriter writer = null;
            PdfContentByte cb = null;
            BaseFont bf = null;
            String basurita;
            try 
		    {
                reader = new PdfReader(pdfTemplate);
                int n = reader.NumberOfPages;
                // Every offset in this method assumes the size of this template's page, which the
                // code does not compare with the other forms' templates.
                Rectangle pageSize = reader.GetPageSize(pageNumber);
                float width = pageSize.Width;
		        float height = pageSize.Height;
                float ww = width;
                float hh = height;
                float distancia = 12.1f;
                // The output name follows a different pattern (SaleHorm.pdf), so callers cannot
                // derive it from the form name. pdf_generado holds the exact path.
                pdf_generado = Direcion_Generar_pdf + "SaleHorm.pdf";
                document = new Document(pageSize, 50, 50, 50, 50);

                // FileMode.Create empties any existing SaleHorm.pdf here, before any drawing
                // starts.
                FileStream salida = new FileStream(pdf_generado, FileMode.Create);
                writer = PdfWriter.GetInstance(document, salida);
                document.Open();

                cb = writer.DirectContent;
                document.NewPage();
               
		        PdfImportedPage page = writer.GetImportedPage(reader,pageNumber);
		        cb.AddTemplate(page,0,0 );


                bf = BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);
                // 8.5 points applies only to datas[49]. Everything after it is 10 points until the
                // stamp.
                cb.SetFontAndSize(bf, 8.5f);
              
                // This form's first line is 122 points below the top and 580 from the right edge.
                hh = hh - 122;
                ww = ww - 580;
                cb.BeginText();
                // datas[49] is this form's first text line, at W − 580 and H − 122, instead of
                // datas[18].
                cb.ShowTextAligned(0, datas[49], ww, hh, 0);
                // The starting step here is 13 points, not the 12.5 used by Carolina.
                intervalo = 13;
                // Here datas[21] fills the top digit row, not the lower row it fills on Carolina.
                basurita = datas[21];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                // Spaces are not stripped from datas[21] on this form, unlike datas[46] and
                // datas[47] below, so a space takes a box here.
                basurita = basurita.Replace(",", "");
                // datas[21] fills eight evenly spaced boxes from x 298 on the first line's
                // baseline: 298, 311, … 389. It has no wider gap.
                agrego = 298;
                // hfila starts on datas[49]'s baseline, H − 122, so the top digit row shares that
                // line.
                hfila = hh;
                cb.SetFontAndSize(bf, 10f);
                // With eight boxes the leftmost shows the eighth character from the end. A
                // six-character value leaves 298 and 311 blank and starts at 324.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;

                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                // The rightmost box at 389 shows the last character and is drawn for any non-empty
                // cleaned value.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // datas[48] is drawn 36.3 lower, at H − 158.3.
                hh = hh - (distancia * 3f);

                // datas[48] is drawn at 10 points, because the size was raised for the digit row,
                // while datas[49] above stays at 8.5.
                cb.ShowTextAligned(0, datas[48], ww, hh, 0);

                // datas[46] fills the second digit row, nine boxes wide.
                basurita = datas[46];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                // This row also removes spaces, so a value typed with spaces still fits the nine
                // boxes.
                basurita = basurita.Replace(" ", "");
                basurita = basurita.Replace(",", "");
                agrego = 302;
                // 3.6 × 12.1 = 43.56 below the first identifier row, at H − 165.56, starting at x
                // 302.
                hfila = hfila - (distancia * 3.6f);
                cb.SetFontAndSize(bf, 10f);
                // intervalo becomes 12.1 and stays so for the later identifier row and the
                // two-character fields.
                intervalo = intervalo - 0.9f;
                // Nine boxes, so the leftmost shows the ninth character from the end. A
                // ten-character cleaned value loses its first character.
                if (basurita.Length > 8)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 9, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                // 1.5 × 12.1 = 18.15, and later 1.6 × 12.1 = 19.36, group datas[46] three, two,
                // four: 302, 314.1, 326.2, 344.35, 356.45, 375.81, 387.91, 400.01, 412.11.
                agrego = agrego + 1.5f * intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                // The second wider step is 1.6 × 12.1 = 19.36, from 356.45 to 375.81.
                agrego = agrego + 1.6f * intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;

                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                // The rightmost box of this row is at 412.11.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // The address lines go to H − 194.6, H − 205.49 and H − 216.38.
                hh = hh - (distancia * 3f);
                // The address lines keep W − 580, the same left edge as datas[49], and are drawn
                // at 10 points.
                cb.ShowTextAligned(0, datas[23], ww, hh, 0);
                hh = hh - (distancia * 0.9f);
                cb.ShowTextAligned(0, datas[24], ww, hh, 0);
                hh = hh - (distancia * 0.9f);
                cb.ShowTextAligned(0, datas[25] + " " + datas[26] + " " + datas[27], ww, hh, 0);

                // datas[47] fills the third digit row. Each Replace removes a different character,
                // so their order does not change the result.
                basurita = datas[47];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace(" ", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                basurita = basurita.Replace(",", "");
                // 298 is the same absolute start as the datas[21] row.
                agrego = 298;
                // datas[47] shares the baseline of the joined address line (H − 216.38) but starts
                // at x 298, right of the address text.
                hfila = hh;
                cb.SetFontAndSize(bf, 10f);
                // Nine boxes again, so the leftmost shows the ninth character from the end.
                if (basurita.Length > 8)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 9, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                // One wider step (19.36) after the second box groups datas[47] as two then seven.
                agrego = agrego + 1.6f * intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                // The rightmost box is at 298 + 12.1 + 19.36 + 6 × 12.1 = 402.06.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // 3.2 × 12.1 = 38.72 below the address line, at H − 255.1. ww moves 23 right to W
                // − 557.
                hh = hh - (distancia * 3.2f);
                ww = ww + 23f;
                // datas[29] is the first mark, at W − 557 and H − 255.1. As elsewhere, only the
                // exact string "1" draws it.
                if (datas[29] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                // datas[29] and datas[32] share the first mark row. datas[32] is 215 points to the
                // right, at W − 342.
                if (datas[32] == "1")
                    cb.ShowTextAligned(0, "X", ww + 215f, hh, 0);

                // The second mark row is 13.31 lower. datas[30] sits under datas[29], and
                // datas[31] sits under datas[32].
                hh = hh - (distancia * 1.1f);
                 // datas[30] sits under datas[29], at W − 557 and H − 268.41.
                 if (datas[30] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                // ww now moves to W − 342 for datas[31]. The earlier datas[32] mark used ww + 215
                // without moving ww.
                ww = ww + 215f;
                if (datas[31] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                // ww ends at W − 292 and serves only as the base for the first two-character
                // field.
                ww = ww + 50;


                // The first field starts at W − 501, 36.3 below the second mark row, at H −
                // 304.71. This form begins with datas[35], then datas[36].
                agrego = ww - 209;
                hh = hh - (distancia * 3.0f);
                // As on Carolina, these fields are not stripped of separators. datas[35] takes the
                // first field, with boxes at W − 501 and W − 488.9.
                basurita = datas[35];
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[36] starts 17 points past datas[35]'s second box, at W − 471.9 and W −
                // 459.8.
                basurita = datas[36];
                agrego = agrego + 17;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[37] sits at W − 429.8 and W − 417.7.
                basurita = datas[37];
                agrego = agrego + 30;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                basurita = datas[38];
                // A 120-point gap separates the first three fields from the last three. As on the
                // other forms, gaps are measured from the previous second box.
                agrego = agrego + 120;
                // datas[38] starts at W − 297.7 after the 120-point gap.
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[39] sits at W − 270.6 and W − 258.5, after a 15-point gap.
                basurita = datas[39];
                agrego = agrego + 15;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[40] sits at W − 228.5 and W − 216.4. Its second box is the base for the
                // amount columns.
                basurita = datas[40];
                agrego = agrego + 30;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // The amount block starts 30.25 below the fields, at H − 334.96, and 58 points
                // past the last field: W − 158.4.
                hh = hh - (distancia * 2.5f);
                agrego = agrego + 58;
                // 12.1 + 2.9 = 15, the amount pitch for this form.
                intervalo = intervalo + 2.9f;
                 // Agregox is W − 158.4 here, and every later amount row resets to it.
                 float Agregox = agrego;
                // datas[0] follows the same append and double helper pass as the first amount on
                // Carolina, but with this form's grouping of three, three and two.
                basurita = datas[0];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);

                cb.SetFontAndSize(bf, 10f);
                // The leftmost box, at Agregox, shows the eighth character from the end of the
                // cleaned value.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                // Two wider steps of 1.3 × 15 = 19.5, after the third and sixth boxes, group
                // amounts three, three, two: Agregox + 0, 15, 30, 49.5, 64.5, 79.5, 99, 114.
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                // The second wider step, after the sixth box, takes x from Agregox + 79.5 to
                // Agregox + 99.
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                // The rightmost box is at Agregox + 114, which is W − 44.4.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // 1.5 × 12.1 = 18.15 points down, so datas[1] sits at H − 353.11.
                hh = hh - (distancia * 1.50f);
                // Resetting to W − 158.4 matters because datas[0] left agrego at W − 44.4.
                agrego = Agregox;
                basurita = datas[1];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                // A five-character cleaned value leaves the first three boxes blank and fills
                // Agregox + 49.5, 64.5, 79.5, 99 and 114.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // This form's row drops differ from the other three: 1.7 here, 1.8 before
                // datas[3], and 3.4 (41.14 points) before datas[4].
                hh = hh - (distancia * 1.7f);

                // datas[2] sits at H − 373.68, after a 20.57-point drop.
                agrego = Agregox;
                basurita = datas[2];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.8f);
                // datas[3] sits at H − 395.46, 21.78 points lower.
                agrego = Agregox;

                basurita = datas[3];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // 3.4 × 12.1 = 41.14, the taller gap before the lower group. datas[4] sits at H −
                // 436.60.
                hh = hh - (distancia * 3.4f);

                agrego = Agregox;

                basurita = datas[4];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // 1.6 × 12.1 = 19.36 down, so datas[5] sits at H − 455.96.
                hh = hh - (distancia * 1.6f);
                agrego = Agregox;
                basurita = datas[5];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                // A three-character value fills only Agregox + 79.5, 99 and 114, so its first
                // character sits alone before the second wider gap.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // 1.7 × 12.1 = 20.57 down, so datas[6] sits at H − 476.53.
                hh = hh - (distancia * 1.7f);
                agrego = Agregox;
                basurita = datas[6];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // 19.36 down, so datas[7] sits at H − 495.89.
                hh = hh - (distancia * 1.6f);
                agrego = Agregox;
                basurita = datas[7];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // 1.9 × 12.1 = 22.99 down, so datas[8] sits at H − 518.88.
                hh = hh - (distancia * 1.9f);
                agrego = Agregox;
                basurita = datas[8];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // 18.15 down, so datas[9] sits at H − 537.03.
                hh = hh - (distancia * 1.50f);

                agrego = Agregox;
                basurita = datas[9];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // 21.78 down, so datas[10] sits at H − 558.81.
                hh = hh - (distancia * 1.8f);


                agrego = Agregox;
                basurita = datas[10];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.3f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // 19.36 down, so datas[11] sits at H − 578.17.
                hh = hh - (distancia * 1.6f);
                agrego = Agregox;
                basurita = datas[11];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.3f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // 21.78 down, so datas[12] sits at H − 599.95.
                hh = hh - (distancia * 1.8f);
                agrego = Agregox;

                basurita = datas[12];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // 1.4 × 12.1 = 16.94 down, so datas[13] sits at H − 616.89.
                hh = hh - (distancia * 1.4f);

                agrego = Agregox;
                basurita = datas[13];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                // 20.57 down, so datas[14] sits at H − 637.46.
                hh = hh - (distancia * 1.7f);
                agrego = Agregox;
                basurita = datas[14];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // 19.36 down, so datas[15], the last amount, sits at H − 656.82, which is y 135.18
                // on a page 792 points high.
                hh = hh - (distancia * 1.6f);
                agrego = Agregox;
                basurita = datas[15];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                // As on the other rows, only the last eight characters of the cleaned value can
                // appear.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + 1.3f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.3f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);


                // This line is 2 points above the bottom edge, as on the other forms.
                cb.ShowTextAligned(2, miutil.Company, width, height - height + 2f, 0);

                cb.EndText();
                if (!datasalidasyactivado)
                {
                    cb.SetFontAndSize(bf, 170f);
                    cb.BeginText();
                    // This stamp has the same 170-point size and position as on Carolina, and it
                    // is drawn after every value, so it covers them.
                    cb.ShowTextAligned(2, "VOID", width - 20f, height - 352f, 0);

                    cb.EndText();
                }
                
		        document.Close();
		        salida.Close();
                valor = true;
            }
		    catch(Exception e)
            {
                automlib.Cautom mio = new automlib.Cautom();
                mio.trampa(1,e.Message+".errror  creando d1");
                valor = false;
            }
            return valor;
        }
        /// <summary>
        /// Fills the Caguas form. It uses the same datas layout as Carolina except that the first
        /// text line comes from datas[19]: amounts 0–15, digit boxes from 20 and 21, text 23–27 and
        /// 34, marks 29–33, two-character fields 35–39.
        /// </summary>
        public bool Caguasaletax(String[] datas)
        {
            automlib.Cautom miutil = new automlib.Cautom();
            Assembly assem = Assembly.GetExecutingAssembly();
            // This template is Declaracionventacaguas.pdf in the same pdfvetas resource folder,
            // and the output is written as CaguasSalet.pdf.
            String File = "TriSaletaxSuport.pdfvetas.Declaracionventacaguas.pdf";
            Stream pdfTemplate = assem.GetManifestResourceStream(File);
            int pageNumber = 1;
            bool valor = false;

            float agrego = 0;
            float intervalo = 0;
            float hfila = 0;
            PdfReader reader = null;
            Document document = null;
            PdfWriter writer = null;
            PdfContentByte cb = null;
            BaseFont bf = null;
            String basurita;
            try 
		    {
                reader = new PdfReader(pdfTemplate);
                int n = reader.NumberOfPages;
                Rectangle pageSize = reader.GetPageSize(pageNumber);
                float width = pageSize.Width;
		        float height = pageSize.Height;
                float ww = width;
                float hh = height;
                float distancia = 12.1f;
                pdf_generado = Direcion_Generar_pdf + "CaguasSalet.pdf";
                document = new Document(pageSize, 50, 50, 50, 50);

                FileStream salida = new FileStream(pdf_generado, FileMode.Create);
                writer = PdfWriter.GetInstance(document, salida);
                document.Open();

                cb = writer.DirectContent;
                document.NewPage();
               
		        PdfImportedPage page = writer.GetImportedPage(reader,pageNumber);
		        cb.AddTemplate(page,0,0 );


                bf = BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);
                // 8.5 points for datas[19], this form's first line, in place of datas[18].
                cb.SetFontAndSize(bf, 8.5f);
              
                // The first line is 132 points below the top. The step starts at 12.15.
                hh = hh - 132;
                // W − 570 is the same left edge for text lines as on Carolina.
                ww = ww - 570;
                cb.BeginText();
                cb.ShowTextAligned(0, datas[19], ww, hh, 0);
                intervalo = 12.15f;
                // datas[20] feeds both upper digit rows, as on Carolina.
                basurita = datas[20];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                basurita = basurita.Replace(",", "");
                // 294 is the same absolute start as Carolina's first digit row.
                agrego = 294;
                // The first digit row sits 6 points below the datas[19] baseline, at H − 138.
                hfila = hh - 6;
                cb.SetFontAndSize(bf, 10f);
                // Nine boxes, so the leftmost shows the ninth character from the end.
                if (basurita.Length > 8)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 9, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                // 1.6 × 12.15 = 19.44 after the second box groups the row two and seven: 294,
                // 306.15, 325.59, 337.74, 349.89, 362.04, 374.19, 386.34, 398.49.
                agrego = agrego + 1.6f * intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;

                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                // The rightmost box of this row is at 398.49.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // 3.1 × 12.1 = 37.51, putting the first address line at H − 169.51.
                hh = hh - (distancia * 3.1f);

                // The address lines sit at H − 169.51, H − 180.40 and H − 191.29 and are drawn at
                // 10 points.
                cb.ShowTextAligned(0, datas[23], ww, hh, 0);
                hh = hh - (distancia * 0.9f);
                cb.ShowTextAligned(0, datas[24], ww, hh, 0);
                hh = hh - (distancia * 0.9f);
                cb.ShowTextAligned(0, datas[25] + " " + datas[26] + " " + datas[27], ww, hh, 0);

                // The second row starts again from the raw datas[20] value.
                basurita = datas[20];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                basurita = basurita.Replace(",", "");
                // 292.5 is 1.5 points left of the first row's 294.
                agrego = 292.5f;
                // The second row of datas[20] is 33.88 below the first digit row (H − 171.88), not
                // below hh, and starts at x 292.5. Steps of 19.44 after the third and fifth boxes
                // group it three, two, four.
                hfila = hfila - (distancia * 2.8f);
                cb.SetFontAndSize(bf, 10f);
                if (basurita.Length > 8)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 9, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego,  hfila, 0);
                // 1.6 × 12.15 = 19.44, taking x from 316.8 to 336.24 after the third box.
                agrego = agrego + 1.6f * intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego,  hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                // The second 19.44 step comes after the fifth box, from 348.39 to 367.83.
                agrego = agrego + 1.6f * intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego,  hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego,  hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hfila, 0);
                agrego = agrego + intervalo;
                // The rightmost box of this row is at 404.28.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // datas[21] fills the third row, eight boxes, with separators removed and spaces
                // kept.
                basurita = datas[21];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                basurita = basurita.Replace(",", "");
                // intervalo becomes 11.95. datas[21] then starts at x 280, 25.41 lower, at H −
                // 197.29, grouped three and five by a 14.34 step.
                intervalo = intervalo - 0.2f;
                agrego = 280;
                hfila = hfila - (distancia * 2.1f);
                cb.SetFontAndSize(bf, 10f);
                // The leftmost of eight boxes shows the eighth character from the end.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                // 1.2 × 11.95 = 14.34, taking x from 303.9 to 318.24.
                agrego = agrego + 1.2f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                // The rightmost box is at 366.04.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // Marks start 29.04 below the last address line, at H − 220.33. The columns are at
                // W − 567, W − 453 and W − 298.
                hh = hh - (distancia * 2.4f);
                ww = ww + 3;
                if (datas[29] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                ww = ww + 114;
                if (datas[30] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                ww = ww + 155f;
                if (datas[31] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                // datas[34] is drawn whatever the marks hold, 10 right of the third column and
                // 13.31 lower.
                cb.ShowTextAligned(0, datas[34], ww + 10f, hh - (distancia * 1.1f), 0);

                // Stepping back 268, where the steps out were 114 + 155 = 269, puts the second
                // row's first mark at W − 566. The next sits 113 further, at W − 453.
                ww = ww - 268f;
                // One line down, so the second row of marks is at H − 232.43.
                hh = hh - (distancia * 1f);
                // datas[32] sits at W − 566, one point right of datas[29]'s column.
                if (datas[32] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                ww = ww + 113f;
                if (datas[33] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);

                // The first two-character field is at W − 513.5, 30.25 below the second mark row.
                // Field gaps are 27, 45, 85, 32 and 43 points, and the pitch is 11.95.
                agrego = ww - 60.5f;
                // 2.5 × 12.1 = 30.25 down, so the field row is at H − 262.68.
                hh = hh - (distancia * 2.5f);
                // datas[36] comes first, at W − 513.5 and W − 501.55, with the 11.95 pitch.
                basurita = datas[36];
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[35] starts 27 points on, at W − 474.55 and W − 462.6.
                basurita = datas[35];
                agrego = agrego + 27;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[37] sits at W − 417.6 and W − 405.65.
                basurita = datas[37];
                agrego = agrego + 45;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[39] sits at W − 320.65 and W − 308.7, after the 85-point gap.
                basurita = datas[39];
                agrego = agrego + 85;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[38] sits at W − 276.7 and W − 264.75.
                basurita = datas[38];
                agrego = agrego + 32;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[40] is read, so this form also needs at least 41 elements. Its boxes are
                // at W − 221.75 and W − 209.8.
                basurita = datas[40];
                agrego = agrego + 43;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // The amounts start 31.46 lower, at H − 294.14, with their first box at W − 154.8.
                hh = hh - (distancia * 2.6f);
                agrego = agrego + 55;
                // 11.95 + 3 = 14.95, the amount pitch for this form.
                intervalo = intervalo + 3;
                 // Agregox is W − 154.8 on this form.
                 float Agregox = agrego;
                // datas[0] gets the same append and double helper pass as the first amount on the
                // other forms.
                basurita = datas[0];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);

                cb.SetFontAndSize(bf, 10f);
                // The leftmost box is at W − 154.8 and shows the eighth character from the end.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                // 1.7 × 14.95 = 25.415 before the last two boxes. The rest of the row steps by
                // 14.95.
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                // The rightmost box is at Agregox + 115.115, which is W − 39.685.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[1] sits at H − 312.29.
                hh = hh - (distancia * 1.50f);
                agrego = Agregox;
                basurita = datas[1];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                // A five-character cleaned value fills Agregox + 44.85, 59.8 and 74.75, then
                // 100.165 and 115.115, and leaves the first three boxes blank.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.5f);

                // datas[2] sits at H − 330.44.
                agrego = Agregox;
                basurita = datas[2];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.5f);
                // datas[3] sits at H − 348.59.
                agrego = Agregox;

                basurita = datas[3];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // 3.2 × 12.1 = 38.72, the taller gap above datas[4] on this form.
                hh = hh - (distancia * 3.2f);

                // datas[4] sits at H − 387.31.
                agrego = Agregox;

                basurita = datas[4];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                hh = hh - (distancia * 1.8f);
                // 21.78 down, so datas[5] sits at H − 409.09.
                agrego = Agregox;
                basurita = datas[5];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                hh = hh - (distancia * 1.50f);
                // datas[6] sits at H − 427.24.
                agrego = Agregox;
                basurita = datas[6];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.6f);
                // 19.36 down, so datas[7] sits at H − 446.60.
                agrego = Agregox;
                basurita = datas[7];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.9f);
                // 22.99 down, so datas[8] sits at H − 469.59.
                agrego = Agregox;

                basurita = datas[8];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.4f);

                // 16.94 down, so datas[9] sits at H − 486.53.
                agrego = Agregox;
                basurita = datas[9];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.6f);

                // 19.36 down, so datas[10] sits at H − 505.89.
                agrego = Agregox;
                basurita = datas[10];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.4f);

                // datas[11] sits at H − 522.83.
                agrego = Agregox;
                basurita = datas[11];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.7f);
                // 20.57 down, so datas[12] sits at H − 543.40.
                agrego = Agregox;
                basurita = datas[12];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.4f);

                // datas[13] sits at H − 560.34.
                agrego = Agregox;
                basurita = datas[13];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.4f);
                // datas[14] sits at H − 577.28.
                agrego = Agregox;
                basurita = datas[14];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                hh = hh - (distancia * 1.4f);
                // datas[15] sits at H − 594.22, which is y 197.78 on a page 792 points high.
                agrego = Agregox;
                basurita = datas[15];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);


                // Alignment 2 is right alignment, so the footer ends at the right page edge, 2
                // points above the bottom, in the 10-point size still in effect.
                cb.ShowTextAligned(2, miutil.Company, width, height - height + 2f, 0);

                cb.EndText();
                if (!datasalidasyactivado)
                {
                    cb.SetFontAndSize(bf, 170f);
                    cb.BeginText();
                    // The stamp here matches the other forms in size and position.
                    cb.ShowTextAligned(2, "VOID", width - 20f, height - 352f, 0);

                    cb.EndText();
                }
                
		        document.Close();
		        salida.Close();
                valor = true;
            }
		    catch(Exception e)
            {
                // Any exception, including a datas array with fewer than 40 elements, ends here
                // and the method returns false.
                automlib.Cautom mio = new automlib.Cautom();
                // This form's report suffix ends in "Pdf", unlike the "d1" suffix of the other
                // three.
                mio.trampa(1,e.Message+".errror  creando Pdf");
                valor = false;
            }
            return valor;
        }

        /// <summary>
        /// Fills the Ponce form. The layout and offsets match Caguas, but the two upper digit rows
        /// come from datas[47] and datas[46] instead of datas[20], and no datas[34] text is drawn.
        /// </summary>
        public bool Poncesaletax(String[] datas)
        {
            automlib.Cautom miutil = new automlib.Cautom();
            Assembly assem = Assembly.GetExecutingAssembly();
            // This template is ponceVenta.pdf, and the output is written as PonceSalet.pdf.
            String File = "TriSaletaxSuport.pdfvetas.ponceVenta.pdf";
            Stream pdfTemplate = assem.GetManifestResourceStream(File);
            int pageNumber = 1;
            bool valor = false;

            float agrego = 0;
            float intervalo = 0;
            float hfila = 0;
            PdfReader reader = null;
            Document document = null;
            PdfWriter writer = null;
            PdfContentByte cb = null;
            BaseFont bf = null;
            String basurita;
            try 
		    {
                reader = new PdfReader(pdfTemplate);
                int n = reader.NumberOfPages;
                Rectangle pageSize = reader.GetPageSize(pageNumber);
                float width = pageSize.Width;
		        float height = pageSize.Height;
                float ww = width;
                float hh = height;
                float distancia = 12.1f;
                // This name is joined to Direcion_Generar_pdf like the others, and pdf_generado is
                // overwritten with it before writing.
                pdf_generado = Direcion_Generar_pdf + "PonceSalet.pdf";
                document = new Document(pageSize, 50, 50, 50, 50);

                FileStream salida = new FileStream(pdf_generado, FileMode.Create);
                writer = PdfWriter.GetInstance(document, salida);
                document.Open();

                cb = writer.DirectContent;
                document.NewPage();
               
		        PdfImportedPage page = writer.GetImportedPage(reader,pageNumber);
		        cb.AddTemplate(page,0,0 );


                bf = BaseFont.CreateFont("Helvetica-Bold", "Cp1252", false);
                cb.SetFontAndSize(bf, 8.5f);
              
                // H − 132 and W − 570, the same start as Caguas.
                hh = hh - 132;
                ww = ww - 570;
                cb.BeginText();
                // datas[19] is the first line at 8.5 points, as on Caguas.
                cb.ShowTextAligned(0, datas[19], ww, hh, 0);
                intervalo = 12.15f;
                // datas[47] takes the place of datas[20] on the top digit row.
                basurita = datas[47];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                basurita = basurita.Replace(",", "");
                // Spaces are removed as well, so datas[47] keeps only the characters left after
                // separators are stripped. It fills nine boxes grouped two and seven from x 294.
                basurita = basurita.Replace(" ", "");
                agrego = 294;
                // 6 points below the first line, at H − 138.
                hfila = hh - 6;
                cb.SetFontAndSize(bf, 10f);
                // The leftmost of nine boxes shows the ninth character from the end.
                if (basurita.Length > 8)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 9, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                agrego = agrego + 1.6f * intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;

                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                // The rightmost box of this row is at 398.49.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // 37.51 down to H − 169.51 for the address lines.
                hh = hh - (distancia * 3.1f);

                // The 10-point address lines sit at H − 169.51, H − 180.40 and H − 191.29.
                cb.ShowTextAligned(0, datas[23], ww, hh, 0);
                hh = hh - (distancia * 0.9f);
                cb.ShowTextAligned(0, datas[24], ww, hh, 0);
                hh = hh - (distancia * 0.9f);
                cb.ShowTextAligned(0, datas[25] + " " + datas[26] + " " + datas[27], ww, hh, 0);

                // datas[46] takes the place of the second use of datas[20].
                basurita = datas[46];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                basurita = basurita.Replace(",", "");
                // datas[46] also has spaces removed. It starts at x 292.5 and is grouped three,
                // two, four by 19.44-point steps.
                basurita = basurita.Replace(" ", "");
                agrego = 292.5f;
                // H − 171.88, measured from hfila and not from the address lines.
                hfila = hfila - (distancia * 2.8f);
                cb.SetFontAndSize(bf, 10f);
                if (basurita.Length > 8)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 9, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego,  hfila, 0);
                agrego = agrego + 1.6f * intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego,  hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                // The second 19.44 step comes after the fifth box, from 348.39 to 367.83.
                agrego = agrego + 1.6f * intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego,  hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego,  hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hfila, 0);
                agrego = agrego + intervalo;
                // The rightmost box of this row is at 404.28.
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // datas[21] stays in the third row: eight boxes from x 280, pitch 11.95, grouped
                // three and five.
                basurita = datas[21];
                basurita = basurita.Replace("\\", "");
                basurita = basurita.Replace("/", "");
                basurita = basurita.Replace("-", "");
                basurita = basurita.Replace(".", "");
                basurita = basurita.Replace(",", "");
                // The pitch drops to 11.95 here and stays there until the amount block.
                intervalo = intervalo - 0.2f;
                agrego = 280;
                // The third digit row sits at H − 197.29.
                hfila = hfila - (distancia * 2.1f);
                cb.SetFontAndSize(bf, 10f);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hfila, 0);
                // A 14.34 step after the third box, from 303.9 to 318.24.
                agrego = agrego + 1.2f * intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hfila, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hfila, 0);
                // The first row of marks is at H − 220.33.
                hh = hh - (distancia * 2.4f);
                ww = ww + 3;
                if (datas[29] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                ww = ww + 114;
                if (datas[30] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                ww = ww + 155f;
                // Only the five marks are drawn here. The rows and columns match Caguas: W − 567,
                // W − 453, W − 298, then W − 566 and W − 453 one line lower.
                if (datas[31] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
        
                ww = ww - 268f;
                hh = hh - (distancia * 1f);
                if (datas[32] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);
                ww = ww + 113f;
                if (datas[33] == "1")
                    cb.ShowTextAligned(0, "X", ww, hh, 0);

                // The two-character fields use the same order and gaps as Caguas, starting at W −
                // 513.5 on H − 262.68.
                agrego = ww - 60.5f;
                hh = hh - (distancia * 2.5f);
                // datas[36] comes first, at W − 513.5 and W − 501.55.
                basurita = datas[36];
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[35] starts 27 points on, at W − 474.55.
                basurita = datas[35];
                agrego = agrego + 27;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[37] sits at W − 417.6.
                basurita = datas[37];
                agrego = agrego + 45;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[39] sits at W − 320.65, after 85 points.
                basurita = datas[39];
                agrego = agrego + 85;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[38] sits at W − 276.7.
                basurita = datas[38];
                agrego = agrego + 32;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[40] has boxes at W − 221.75 and W − 209.8.
                basurita = datas[40];
                agrego = agrego + 43;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // 31.46 down, so the amounts start at H − 294.14.
                hh = hh - (distancia * 2.6f);
                // The first amount box is at W − 154.8, as on Caguas.
                agrego = agrego + 55;
                // The amount pitch is 14.95, and the wider 25.415 step comes before the last two
                // boxes, as on Caguas.
                intervalo = intervalo + 3;
                 // Agregox holds W − 154.8 for every row below.
                 float Agregox = agrego;
                basurita = datas[0];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                    basurita = miutil.quitaPunto(basurita);
                    basurita = miutil.quitqcoma(basurita);
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);

                cb.SetFontAndSize(bf, 10f);
                // The leftmost box shows the eighth character from the end of the cleaned value.
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego,  hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // datas[1] sits at H − 312.29.
                hh = hh - (distancia * 1.50f);
                agrego = Agregox;
                basurita = datas[1];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.5f);

                // datas[2] sits at H − 330.44.
                agrego = Agregox;
                basurita = datas[2];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.5f);
                // datas[3] sits at H − 348.59.
                agrego = Agregox;

                basurita = datas[3];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                // The same 38.72-point gap as Caguas separates datas[3] from datas[4].
                hh = hh - (distancia * 3.2f);

                // datas[4] sits at H − 387.31.
                agrego = Agregox;

                basurita = datas[4];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                hh = hh - (distancia * 1.8f);
                // datas[5] sits at H − 409.09.
                agrego = Agregox;
                basurita = datas[5];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                hh = hh - (distancia * 1.50f);
                // datas[6] sits at H − 427.24.
                agrego = Agregox;
                basurita = datas[6];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.6f);
                // datas[7] sits at H − 446.60.
                agrego = Agregox;
                basurita = datas[7];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.9f);
                // datas[8] sits at H − 469.59.
                agrego = Agregox;

                basurita = datas[8];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.4f);

                // datas[9] sits at H − 486.53.
                agrego = Agregox;
                basurita = datas[9];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.6f);

                // datas[10] sits at H − 505.89.
                agrego = Agregox;
                basurita = datas[10];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.4f);
                // datas[11] sits at H − 522.83.
                agrego = Agregox;
                basurita = datas[11];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.7f);
                // datas[12] sits at H − 543.40.
                agrego = Agregox;
                basurita = datas[12];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.4f);

                // datas[13] sits at H − 560.34.
                agrego = Agregox;
                basurita = datas[13];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);
                hh = hh - (distancia * 1.4f);
                // datas[14] sits at H − 577.28.
                agrego = Agregox;
                basurita = datas[14];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);
                agrego = agrego + 1.7f * intervalo;
                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);

                hh = hh - (distancia * 1.4f);
                // datas[15] sits at H − 594.22, the same last row as Caguas.
                agrego = Agregox;
                basurita = datas[15];
                if (!miutil.ContieneCaracter(basurita, '.'))
                {
                    basurita = basurita + ".00";
                }
                basurita = miutil.quitaPunto(basurita);
                basurita = miutil.quitqcoma(basurita);
                if (basurita.Length > 7)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 8, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 6)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 7, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 5)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 6, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 4)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 5, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 3)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 4, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length > 2)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 3, 1), agrego, hh, 0);

                agrego = agrego + 1.7f * intervalo;

                if (basurita.Length > 1)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 2, 1), agrego, hh, 0);
                agrego = agrego + intervalo;
                if (basurita.Length != 0)
                    cb.ShowTextAligned(0, basurita.Substring(basurita.Length - 1, 1), agrego, hh, 0);


                // This line is 2 points above the bottom edge, with x at the full page width.
                cb.ShowTextAligned(2, miutil.Company, width, height - height + 2f, 0);

                cb.EndText();
                if (!datasalidasyactivado)
                {
                    cb.SetFontAndSize(bf, 170f);
                    cb.BeginText();
                    // This stamp matches the other forms in size and position.
                    cb.ShowTextAligned(2, "VOID", width - 20f, height - 352f, 0);

                    cb.EndText();
                }
                
		        document.Close();
		        salida.Close();
                valor = true;
            }
		    catch(Exception e)
            {
                // Any exception ends here. This method reads up to datas[47], so datas needs at
                // least 48 elements.
                automlib.Cautom mio = new automlib.Cautom();
                mio.trampa(1,e.Message+".errror  creando d1");
                valor = false;
            }
            return valor;
        }
    }
}
