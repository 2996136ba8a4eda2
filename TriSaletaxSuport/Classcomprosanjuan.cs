using System;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;

namespace TriSaletaxSuport
{
    /// <summary>
    /// Prints two variants of a form onto a caller-supplied Graphics surface, reading everything
    /// from a positional string array; the Sanj variant takes its starting offsets from a
    /// configuration record, while the Guaynabo variant uses fixed coordinates.
    /// </summary>
    public class Classcomprosanjuan
    {
        /// <summary>
        /// Shared fonts for every printed field: 7 and 8 point, regular and bold. The larger font
        /// for the "void" stamp is created at each call instead.
        /// </summary>
        Font f7 = new Font(FontFamily.GenericSansSerif.Name, 7, FontStyle.Regular);
        Font f7b = new Font(FontFamily.GenericSansSerif.Name, 7, FontStyle.Bold);
        Font f8 = new Font(FontFamily.GenericSansSerif.Name, 8, FontStyle.Regular);
        Font f8b = new Font(FontFamily.GenericSansSerif.Name, 8, FontStyle.Bold);
        automlib.Cautom c = new automlib.Cautom();
        automlib.Clasedata dt = new automlib.Clasedata();

        /// <summary>
        /// Backs datasalidasyactivado; while false, both print methods stamp "void" over the page
        /// after drawing the fields.
        /// </summary>
        bool activado = false;
        bool corporativa = false;
        bool planillaindividuo = false;
        /// <summary>
        /// Backs Preimpreso; while true, the header block (datas[19] through datas[27]) is skipped
        /// and only the value column is drawn.
        /// </summary>
        bool preimpreso = false;
        string archivoaguardar = "";
        string servidor = "";
        string clientid = "";

        public bool datasalidasyactivado
        {
            get { return activado; }
            set { activado = value; }
        }
        public bool corporativaSY_sosiedadfalse
        {
            get { return corporativa; }
            set { corporativa = value; }
        }
        public string nombrearchivoaguardar
        {
            get { return archivoaguardar; }
            set { archivoaguardar = value; }
        }
        public string Servidor
        {
            get { return servidor; }
            set { servidor = value; }
        }
        public string clienteauasarse
        {
            get { return clientid; }
            set { clientid = value; }
        }
        public bool Planillaindividuo
        {
            get { return planillaindividuo; }
            set { planillaindividuo = value; }
        }
        public bool Preimpreso
        {
            get { return preimpreso; }
            set { preimpreso = value; }
        }
        /// <summary>
        /// Draws every field as vertical text by stepping x leftwards column by column. It needs
        /// datas to have at least 28 entries. Any failure, such as a short array or a null entry
        /// whose Length is read, ends drawing at that point and is routed to c.trampa, so fields
        /// already drawn stay on the page.
        /// </summary>
        public void imprimirSanj(Graphics g, string[] datas)
        {
            try
            {

                StringFormat sf1 = new StringFormat(StringFormatFlags.DirectionRightToLeft);
                // The returned array is used only for entries 14 (horizontal start) and 15
                // (vertical start).
                string[] configuracion = c.BinRecordLector(dt.SetupyConfig, "");
                // Without a stored record, a 20-entry array is built with only entries 14 and 15
                // set to "15", so both offsets default to 15.
                if(configuracion == null)
                {
                    configuracion = new string[20];
                    configuracion[14] = "15";
                    configuracion[15] = "15";
                }
                float x = (float)c.tranformacadeadouble(configuracion[14]);
                float y = 40;
                float y2 = (float)c.tranformacadeadouble(configuracion[15]);
                float y3 = 385;
                // With the default offset of 15, x becomes 15 + 385 + 130 = 530.
                x = x + y3;
                x += 130;
                StringFormat vertical = new StringFormat(
         StringFormatFlags.DirectionVertical);
                System.Drawing.Drawing2D.Matrix matr = new System.Drawing.Drawing2D.Matrix();
                // y2 is bumped by 10 before the point is built, so with the default it is 25 for
                // every later field.
                System.Drawing.PointF point1 = new PointF(x, y2 += 10);
                matr.RotateAt(0, point1,
              System.Drawing.Drawing2D.MatrixOrder.Append);

                g.Transform = matr;
                // The header columns are drawn 15.5 units left of the base x, which is added back
                // at the end of the header block. With the default, the first header column sits
                // at 514.5.
                float forward = 15.5f;
                x -= forward;
                if (!Preimpreso)
                {
                    g.DrawString(datas[19],
                        f7, Brushes.Black, x, y2, vertical);
                }
                if (!Preimpreso)
                {
                    g.DrawString(datas[20],
                        f8b, Brushes.Black, x, y2 + 185, vertical);
                }
                // Each header column is 40 units left of the previous one; by default this gives
                // 474.5, then 434.5.
                x -= y;
                if (!Preimpreso)
                {
                    g.DrawString(datas[21],
                                        f8, Brushes.Black, x, y2, vertical);
                }
                if (!Preimpreso)
                {
                    g.DrawString(datas[22],
                    f8, Brushes.Black, x, y2 + 240 - 15, vertical);
                }
                x -= y;
                if (!Preimpreso)
                {
                    g.DrawString(datas[23],
                            f7, Brushes.Black, x, y2, vertical);
                }
                // Narrows the column step to 34.2. The next line moves x to 400.3 and copies it
                // into x3, so datas[24] is drawn 5 units right of x, at 405.3.
                y -= 5.8f;
                float x3 = x -= y;
                x3 += 5;
                if (!Preimpreso)
                {
                    g.DrawString(datas[24],
                            f7, Brushes.Black, x3, y2, vertical);
                }
                x -= y;
                if (!Preimpreso)
                {

                    g.DrawString(datas[25],
                                       f8, Brushes.Black, x, y2 + 18, vertical);
                }
                if (!Preimpreso)
                {
                    g.DrawString(datas[26],
                    f7, Brushes.Black, x, y2 + 180, vertical);
                }
                if (!Preimpreso)
                {
                    g.DrawString(datas[27],
                    f7, Brushes.Black, x, y2 + 295, vertical);
                }
                // Restores the 15.5 offset. By default, x is 381.6 here, after the further 34.2
                // step for datas[25] through datas[27].
                x += forward;

                // Values are aligned so their ends fall near y2 + 700, assuming about 5.3 units
                // per character. A 10-character value starts at 25 + 700 − 53 = 672.
                float addlineas = 700;
                y -= 5.5f;


                // The column step is now 28.7, and the first value jumps right by 28.7 × 5.3 ≈
                // 152.1, to about 533.7 by default. Each later value is one step further left.
                // Entries 3, 9 and 11 are not printed here.
                g.DrawString(datas[0],
                    f8, Brushes.Black, x += y * 5.3f, y2 + addlineas - datas[0].Length * 5.3f, vertical);
                g.DrawString(datas[1],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[1].Length * 5.3f, vertical);
                g.DrawString(datas[2],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[2].Length * 5.3f, vertical);
                g.DrawString(datas[4],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[4].Length * 5.3f, vertical);
                g.DrawString(datas[5],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[5].Length * 5.3f, vertical);
                g.DrawString(datas[6],
                       f8, Brushes.Black, x -= y, y2 + addlineas - datas[6].Length * 5.3f, vertical);
                g.DrawString(datas[7],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[7].Length * 5.3f, vertical);
                g.DrawString(datas[8],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[8].Length * 5.3f, vertical);
                g.DrawString(datas[10],
                     f8, Brushes.Black, x -= y, y2 + addlineas - datas[10].Length * 5.3f, vertical);

                // Entries 12, 13 and 14 are parsed and summed into one printed total instead of
                // three separate lines.
                float numero2 = (float)c.tranformacadeadouble(datas[12]);
                numero2 += (float)c.tranformacadeadouble(datas[13]);
                numero2 += (float)c.tranformacadeadouble(datas[14]);

                // The format puts in group separators and at most two decimals, dropping trailing
                // zeros, so 1234.5 prints as "1,234.5". A total of zero prints as an empty string.
                // The formatted length also sets the alignment offset.
                g.DrawString(numero2.ToString("###,###,###,###.##"),
                    f8, Brushes.Black, x -= y, y2 + addlineas - numero2.ToString("###,###,###,###.##").Length * 5.3f, vertical);

                g.DrawString(datas[15],
                 f8, Brushes.Black, x -= y, y2 + addlineas - datas[15].Length * 5.3f, vertical);
                matr.Reset();


                // The stamp is drawn horizontally at the last value column's x and a fixed y of
                // 250.
                if (!datasalidasyactivado)
                {
                    g.DrawString("void",
                        new Font(FontFamily.GenericSansSerif.Name, 50), Brushes.Black, x, 250);

                }



            }
            catch (Exception)
            {

                // Every exception in the drawing block ends here, with a message pointing to
                // missing saved data.
                c.trampa("Error Posible No Hay Data Guardada para imprimir");
            }
        }


        /// <summary>
        /// Same layout approach as imprimirSanj, but all coordinates are fixed, with no
        /// configuration record. The steps between value columns vary, and entries 12, 13 and 14
        /// print separately rather than as one sum.
        /// </summary>
        public void imprimirGuaynabo(Graphics g, string[] datas)
        {
            try
            {

                StringFormat sf1 = new StringFormat(StringFormatFlags.DirectionRightToLeft);
                float x = 15;
                float y = 40;
                float y2 = 10;
                float y3 = 385;
                // x starts at 385 + 120 = 505, and y2 becomes 25 on the next line. datas[19] is
                // drawn at exactly that point.
                x = y3;
                x += 120;
                StringFormat vertical = new StringFormat(
         StringFormatFlags.DirectionVertical);
                System.Drawing.Drawing2D.Matrix matr = new System.Drawing.Drawing2D.Matrix();
                System.Drawing.PointF point1 = new PointF(x, y2 += 15);
                matr.RotateAt(0, point1,
              System.Drawing.Drawing2D.MatrixOrder.Append);

                g.Transform = matr;

                if (!Preimpreso)
                {
                    g.DrawString(datas[19],
                        f7, Brushes.Black, point1, vertical);
                }
                if (!Preimpreso)
                {
                    g.DrawString(datas[20],
                        f8b, Brushes.Black, x, y2 + 250, vertical);
                }
                // The header columns step left by 44, then 40, then 14 and 14, which puts
                // datas[23] at 424 (x + 3), datas[24] at 407, and datas[25] through datas[27] at
                // 393.
                x -= y * 1.1f;
                if (!Preimpreso)
                {
                    g.DrawString(datas[21],
                                        f8, Brushes.Black, x, y2, vertical);
                }
                if (!Preimpreso)
                {
                    g.DrawString(datas[22],
                    f8, Brushes.Black, x, y2 + 265, vertical);
                }
                x -= y;
                if (!Preimpreso)
                {
                    g.DrawString(datas[23],
                            f7, Brushes.Black, x + 3, y2, vertical);
                }
                x -= y * .35f;
                if (!Preimpreso)
                {
                    g.DrawString(datas[24],
                            f7, Brushes.Black, x, y2, vertical);
                }
                x -= y * .35f;
                if (!Preimpreso)
                {

                    g.DrawString(datas[25],
                                       f8, Brushes.Black, x, y2 + 18, vertical);
                }
                if (!Preimpreso)
                {
                    g.DrawString(datas[26],
                    f7, Brushes.Black, x, y2 + 180, vertical);
                }
                if (!Preimpreso)
                {
                    g.DrawString(datas[27],
                    f7, Brushes.Black, x, y2 + 295, vertical);
                }
                // The value column ends near y2 + 740 = 765. The first value jumps right by 40 ×
                // 4.2 = 168, from 393 to 561.
                float addlineas = 740;


                // The steps of 20 or 40 give x values of 561, 541, 521, 481, 441, 421, 381 and 341
                // for entries 0 to 7. After that come steps of 28 for entries 10 and 12 to 15,
                // ending at 201.
                g.DrawString(datas[0],
                    f8, Brushes.Black, x += y * 4.2f, y2 + addlineas - datas[0].Length * 5.3f, vertical);
                g.DrawString(datas[1],
                    f8, Brushes.Black, x -= y * .5f, y2 + addlineas - datas[1].Length * 5.3f, vertical);
                g.DrawString(datas[2],
                    f8, Brushes.Black, x -= y * .5f, y2 + addlineas - datas[2].Length * 5.3f, vertical);
                g.DrawString(datas[3],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[3].Length * 5.3f, vertical);
                g.DrawString(datas[4],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[4].Length * 5.3f, vertical);
                g.DrawString(datas[5],
                       f8, Brushes.Black, x -= y * .5f, y2 + addlineas - datas[5].Length * 5.3f, vertical);
                g.DrawString(datas[6],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[6].Length * 5.3f, vertical);
                g.DrawString(datas[7],
                    f8, Brushes.Black, x -= y, y2 + addlineas - datas[7].Length * 5.3f, vertical);
                g.DrawString(datas[10],
                    f8, Brushes.Black, x -= y * .7f, y2 + addlineas - datas[10].Length * 5.3f, vertical);
                g.DrawString(datas[12],
                     f8, Brushes.Black, x -= y * .7f, y2 + addlineas - datas[12].Length * 5.3f, vertical);
                g.DrawString(datas[13],
                     f8, Brushes.Black, x -= y * .7f, y2 + addlineas - datas[13].Length * 5.3f, vertical);
                g.DrawString(datas[14],
                     f8, Brushes.Black, x -= y * .7f, y2 + addlineas - datas[14].Length * 5.3f, vertical);
                g.DrawString(datas[15],
                 f8, Brushes.Black, x -= y * .7f, y2 + addlineas - datas[15].Length * 5.3f, vertical);
                matr.Reset();


                // Unlike the Sanj variant, this stamp sits at y 150, at the final x of 201.
                if (!datasalidasyactivado)
                {
                    g.DrawString("void",
                        new Font(FontFamily.GenericSansSerif.Name, 50), Brushes.Black, x, 150);

                }



            }
            catch (Exception)
            {

                // As in imprimirSanj, a short or incomplete datas array is reported here instead
                // of being thrown to the caller.
                c.trampa("Error Posible No Hay Data Guardada para imprimir");
            }

        }

    }
}
