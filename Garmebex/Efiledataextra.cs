/*
 * Keeps a per-client set of string values that are read from and written to a record on a server.
 * The record is addressed by the client id joined with dt.Efile3. The two-argument constructor
 * sets Servidor and Clientid before calling carga, because carga builds the record key from them.
 * Callers change values through DATAD to DATAD9 and then call guarda, which writes them back into
 * a 51-slot array. Exceptions in either method are caught and passed to c.trampa with the code 1
 * instead of reaching the caller.
 */
using automlib;
using System;
using System.Windows.Forms;


namespace Garmebex
{
    public class Efiledataextra
    {
        private string clientid = "";
        private automlib.Cautom c = new automlib.Cautom();
        private automlib.Clasedata dt = new automlib.Clasedata();
        private string servidor = "";
        /// <summary>
        /// Exposed through datasalidasyactivado; neither carga nor guarda reads or writes it.
        /// </summary>
        private bool activado;
        private bool vercionestudiantyl;
        private string pdfgenerado;
        //estas variables son para guardar la data de los usuarios
        private string datad = "";
        private string datad1 = "";
        private string datad2 = "";
        private string datad3 = "";
        private string datad4 = "";
        private string datad5 = "";
        private string datad6 = "";
        private string datad7 = "";
        private string datad8 = "";
        private string datad9 = "";
        private string datad10 = "";

        /// <summary>
        /// The assignments must come before carga, since the key and server it uses are read from
        /// these two values.
        /// </summary>
        public Efiledataextra(string Servi, string Clien)
        {
            Servidor = Servi;
            Clientid = Clien;
            carga();

        }
        /// <summary>
        /// Nothing is loaded here, and clientid and servidor stay empty strings, so the key used by
        /// a later guarda is dt.Efile3 alone unless both properties are set first.
        /// </summary>
        public Efiledataextra()
        {
        }

        public bool datasalidasyactivado
        {
            get { return activado; }
            set { activado = value; }
        }

        public bool Vercionestudiantyl
        {
            get { return vercionestudiantyl; }
            set { vercionestudiantyl = value; }
        }

        public string pdf_generado
        {
            get { return pdfgenerado; }
            set { pdfgenerado = value; }
        }

        public string Clientid
        {
            get { return clientid; }
            set { clientid = value; }
        }

        public string Servidor
        {
            get { return servidor; }
            set { servidor = value; }
        }
     
        public string DATAD
        {
            get { return datad; }
            set { datad = value; }
        }

        public string DATAD1
        {
            get { return datad1; }
            set { datad1 = value; }
        }
        public string DATAD2
        {
            get { return datad2; }
            set { datad2 = value; }
        }


        public string DATAD3
        {
            get { return datad3; }
            set { datad3 = value; }
        }
        public string DATAD4
        {
            get { return datad4; }
            set { datad4 = value; }
        }

        public string DATAD5
        {
            get { return datad5; }
            set { datad5 = value; }
        }
        public string DATAD6
        {
            get { return datad6; }
            set { datad6 = value; }
        }

        public string DATAD7
        {
            get { return datad7; }
            set { datad7 = value; }
        }
        public string DATAD8
        {
            get { return datad8; }
            set { datad8 = value; }
        }
        public string DATAD9
        {
            get { return datad9; }
            set { datad9 = value; }
        }


        public string DATAD10
        {
            get { return datad10; }
            set { datad10 = value; }
        }

        /// <summary>
        /// Fills DATAD to DATAD9 from the record whose key is clientid plus dt.Efile3 on Servidor.
        /// Values are taken by position, index 0 going to DATAD.
        /// </summary>
        public void carga()
        {
            try
            {
                string[] sc = c.BinRecordLectorI(clientid + dt.Efile3, Servidor);
                // A null result leaves every field as it was, so defaults or earlier values
                // survive a missing record.
                if (sc != null)
                {
                    // A result with fewer than ten elements throws IndexOutOfRangeException, which
                    // is handled by the catch below. Fields assigned before that point keep their
                    // new values.
                    DATAD = sc[0];  //0  Copynucleo actualizado Sidenot
                    DATAD1 = sc[1]; //1  Mesa apartado Xi
                    DATAD2 = sc[2];  //2  actulizacin de layout caja
                    DATAD3 = sc[3];  //3  consulta copynucleo desde caja
                    DATAD4 = sc[4]; //4 habilita entrega periodico desde caja
                    DATAD5 = sc[5];
                    DATAD6 = sc[6];
                    DATAD7 = sc[7];
                    DATAD8 = sc[8];
                    DATAD9 = sc[9];
                }


            }
            catch (Exception e) { c.trampa(1, e.Message); }
        }

        public void guarda()
        {
            try
            {

                // Indexes 0 to 9 follow the same order that carga reads, so a save followed by a
                // load returns the same ten values.
                string[] sc = new string[51];
                sc[0] = DATAD;  //0  Copynucleo actualizado Sidenot
                sc[1] = DATAD1; //1  Mesa apartado Xi
                sc[2] = DATAD2;  //2  actulizacin de layout caja
                sc[3] = DATAD3;  //3  consulta copynucleo desde caja
                sc[4] = DATAD4; //4  habilita entrega periodico desde caja
                sc[5] = DATAD5;
                sc[6] = DATAD6;
                sc[7] = DATAD7;
                sc[8] = DATAD8;
                sc[9] = DATAD9;

                // The slots listed here are written as empty strings; any slot not assigned keeps
                // its default null.
                sc[10] = "";
                sc[11] = "";
                sc[12] = "";
                sc[13] = "";
                sc[14] = "";
                sc[15] = "";
                sc[16] = "";
                sc[18] = "";
                sc[19] = "";
                sc[20] = "";
                sc[21] = "";
                sc[22] = "";
                sc[23] = "";
                sc[24] = "";
                sc[25] = "";
                sc[26] = "";
                sc[27] = "";
                sc[28] = "";
                sc[29] = "";
                sc[30] = "";
                sc[31] = "";
                sc[32] = "";

                // Uses the same key form as carga, Clientid plus dt.Efile3, so the saved array is
                // the one the next carga reads.
                c.GuardadatabinI(sc, Clientid + dt.Efile3, Servidor);

            }
            catch (Exception e) { c.trampa(1, e.Message); }
        }
    }
}
