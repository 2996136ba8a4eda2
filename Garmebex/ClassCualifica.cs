/*
 * Decides whether a client's return can be filed electronically. Cualifica runs a chain of checks
 * over the Heading array, a stored CH record and several forms loaded for the client, and reports
 * a bool plus a reason string. The instance is set up first, through the four-argument constructor
 * or the properties, with server, client id, Heading and form type. Cualifica then branches on
 * TipoPlanilla1 (1 or 2) to open the matching forms, read their controls and close them, and
 * carries the year-end personal status from those forms into a final A1 check. formacuantopagar
 * separately reads the amount to pay from the form for a given type.
 */
using System;
using automlib;
using TributaTipo1;
namespace Garmebex
{
    public class ClassCualifica
    {
        int tipoplanilla;
        public int TipoPlanilla1
        {
            get { return tipoplanilla; }
            set { tipoplanilla = value; }
        }
        string servr = "";
        public string Servidor
        {
            get { return servr; }
            set { servr = value; }
        }
        //data salida
        bool valbool;
        public bool datasalidasyactivado
        {
            get { return valbool; }
            set { valbool = value; }
        }
        // ver que estudiante
        bool valff;
        public bool Vercionestudiantyl
        {
            get { return valff; }
            set { valff = value; }
        }
        // es un pdg generado
        string valboo;
        public string pdf_generado
        {
            get { return valboo; }
            set { valboo = value; }
        }

        string clien = "";
        public string Clientid
        {
            get { return clien; }
            set { clien = value; }
        }
        /// <summary>
        /// Starts as 151 null entries. Null never equals "0", "1" or "", so a Heading left at this
        /// default passes the deceased, first-return, sex and phone checks in Cualifica. The
        /// indices read there go up to 51.
        /// </summary>
        string[] valrr = new string[151];
        public string[] Heading
        {
            get { return valrr; }
            set { valrr = value; }
        }
        Cautom c = new Cautom();
        Clasedata dt = new Clasedata();
        public ClassEfilesuport efas = new ClassEfilesuport();
        Classfechas1 fc = new Classfechas1();
        public ClassCualifica()
        {

        }
        /// <summary>
        /// Stores the caller's array reference as Heading, so later changes the caller makes to
        /// that array are seen here.
        /// </summary>
        public ClassCualifica(string Servi, string Clien, string[] head, int tippla)
        {
            Servidor=Servi;
            Clientid = Clien;
            Heading = head;
            tipoplanilla = tippla;
        }
        /// <summary>
        /// Filled by Cualifica from the loaded form and kept on the instance between calls. When
        /// TipoPlanilla1 is neither 1 nor 2, it keeps whatever value it already held, and that
        /// value still drives the A1 check.
        /// </summary>
        string epfa = "";
        public string estadopersonalfinalano
        {
            get { return epfa; }
            set { epfa = value; }
        }

        /// <summary>
        /// res starts true and condicion starts as "0". Each failing check sets res false and
        /// overwrites condicion, so when several fail, the reason returned is the last one
        /// evaluated, and "0" survives only when every check passes. Any exception, for example a
        /// Heading shorter than 52 entries, goes to the catch, which returns false with condicion
        /// set to "".
        /// </summary>
        public bool Cualifica(out string condicion)
        {
            try
            {
                condicion = "0";
                bool res = true;

                // A confirmation number longer than 20 characters marks the return as already
                // filed, and the form type is appended to the reason.
                if (efas.Eileconfirmacionnum.Length > 20) { res = false; condicion = "Radicada Ya!!" + efas.EileTipoforma; }
                // The CH record is read only when its file exists. Any entry that is not the empty
                // string disqualifies, and a null entry counts as non-empty here. clien is the
                // field behind Clientid.
                if (c.chekeaexitefileI(Clientid + dt.AnejoCH, Servidor) == true)
                {
                    string[] DA = c.BinRecordLectorI(clien + dt.AnejoCH, Servidor);
                    if (DA != null) { for (int ii = 0; ii < DA.Length; ii++) { if (DA[ii] != "") { res = false; condicion = "Anejo CH"; } } }
                }
                if (Heading[38] == "1") { res = false; condicion = "Fallecido"; }
                if (Heading[34] == "1") { res = false; condicion = "Primera Planilla"; }
                // Fails only when both sex flags are "0".
                if (Heading[50] == "0" && Heading[51] == "0") { res = false; condicion = "no define sexo"; }
                // Fails only when both phone slots are empty, so one phone number is enough.
                if (Heading[26] == "" && Heading[25] == "") { res = false; condicion = "Falta un telefono"; }
                // Long-form path: checks the public form, then schedules B and D, closing each
                // form after its fields are read.
                if (TipoPlanilla1 == 1)
                {
                    nuevoC NU = new nuevoC();
                    NU.Clientid = Clientid;
                    NU.autoris = 5484.809;
                    NU.datasalidasyactivado = datasalidasyactivado;
                    NU.CargaPublico();
                    // An unchecked checkBox1 gives the non-resident reason.
                    if (NU.checkBox1.Checked == false && NU.checkBox1.Checked == false) { res = false; condicion = "No es ciudadano no residente "; }

                    if (NU.textBox17.Text != "") { res = false; condicion = "data adicional requerida Part 2, Line 2J"; }
                    if (NU.textBox25.Text != "") { res = false; condicion = "data adicional requerida Part 2, Line 2S"; }


                    
                    // Copied before NU is closed. This becomes the status tested against "3Jefe"
                    // below.
                    estadopersonalfinalano = NU.estadopersonalfinalano;
                    NU.Close();
                    // Each listed anejob field that holds any text disqualifies. Only textBox13
                    // gives its own reason, "p2".
                    anejob ANEJOB = new anejob();
                    ANEJOB.Clientid = Clientid;
                    ANEJOB.datasalidasyactivado = datasalidasyactivado;
                    ANEJOB.carga();
                    if (ANEJOB.textBox37.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox13.Text != "") { res = false; condicion = "data adicional B p2"; }
                    if (ANEJOB.textBox14.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox15.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox16.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox17.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox18.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox19.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox20.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox21.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox22.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox23.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox24.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox25.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox27.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox29.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox36.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox30.Text != "") { res = false; condicion = "data adicional B"; }
                    if (ANEJOB.textBox31.Text != "") { res = false; condicion= "data adicional B"; }

                    ANEJOB.Close();
                    // Same rule for schedule D: any text in the listed fields disqualifies.
                    anejod ANEJOD = new anejod();
                    ANEJOD.Clientid = Clientid;
                    ANEJOD.datasalidasyactivado = datasalidasyactivado;
                    ANEJOD.carga();
                    if (ANEJOD.textBox24.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox26.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox27.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox28.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox29.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox30.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox57.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox58.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox59.Text != "") { res = false; condicion = "data adicional D"; }
                    if (ANEJOD.textBox60.Text != "") { res = false; condicion = "data adicional D"; }

                    ANEJOD.Close();
                }
                // Short-form path: FCorta, an optional CO schedule, then FCorta3.
                if (TipoPlanilla1 == 2)
                {
                    FCorta FC = new FCorta();
                    FC.Clientid = Clientid;
                    FC.autoris = 4589.55;
                    FC.datasalidasyactivado = datasalidasyactivado;
                    FC.carga();
                    // Copied right after carga and before FC.estadopersonal() runs below. The
                    // class property keeps this earlier value, while AnejoCO receives FC's value
                    // as it stands after that call.
                    estadopersonalfinalano = FC.estadopersonalfinalano;
                    if (FC.checkBox1.Checked == false && FC.checkBox1.Checked == false) 
                    { res = false;condicion = "No es ciudadano no residente "; }



                    // Only when checkBox11 is checked is an AnejoCO built from FC's data. It runs
                    // carga and then suma before CualifEfile is read, and false means the long
                    // form is required.
                    if (FC.checkBox11.Checked == true)
                    {

                     FC.estadopersonal();
                     AnejoCO A = new AnejoCO();
                     A.Heading = Heading;
                     A.EfileChek2008 = FC.EfileChek2008;
                    A.Clientid = Clientid;
                     A.Servidor = Servidor;
                     A.autoris = FC.autoris;
                     A.estadopersonalfinalano = FC.estadopersonalfinalano;
                     A.carga();
                     A.suma();
                     if (A.CualifEfile == false) { res = false; condicion = "Deve llenar Form Larga (co)"; }
                     A.Close();
                    }
                    FC.Close();
                    FCorta3 FC3 = new FCorta3();
                    FC3.Clientid = Clientid;
                    FC3.autoris = 5484.809;
                    FC3.datasalidasyactivado = datasalidasyactivado;
                    FC3.carga();
                    // A value of "0" counts the same as empty, so only a non-zero entry
                    // disqualifies.
                    if (FC3.textBox26.Text != "" && FC3.textBox26.Text != "0") { res = false; condicion = " solar equipment "; }

                    
                }
                // Exact, case-sensitive match. The check applies after either form path, and also
                // when neither path ran and the property already held "3Jefe".
                if (estadopersonalfinalano == "3Jefe")
                {
                    // Configured as head of family on the long form before carga. SinDATA true
                    // after loading means schedule A1 still has to be filled.
                    anejoa1 anejo1 = new anejoa1();
                    anejo1.Heading = Heading;
                    anejo1.lineaquellama = "llp";
                    anejo1.EfileChek2008 = true;
                    anejo1.JefeFamilia = true;
                    anejo1.Servidor = Servidor;
                    anejo1.formalarga = true;
                    anejo1.soydiag = true;
                    anejo1.Clientid = Clientid;
                    anejo1.carga();
                    if (anejo1.SinDATA == true) { res = false; condicion = "Necesita llenar A1"; }
                    anejo1.Close();
                }

                return res;
            }
            catch (Exception exe)
            {
                c.trampa(exe.Message);
                condicion = "";
                return false;
            }
        }

        /// <summary>
        /// The parameter shadows the TipoPlanilla1 property, so the argument decides which form is
        /// read, not the instance's setting. It returns that control's text as is, or "" for any
        /// other value.
        /// </summary>
        public string formacuantopagar(int TipoPlanilla1)
        {
            string res = "";

            if (TipoPlanilla1 == 2)
            {
                FCorta3 FC3 = new FCorta3();
                FC3.Clientid = Clientid;
                FC3.autoris = 5484.809;
                FC3.datasalidasyactivado = datasalidasyactivado;
                FC3.carga();
                res = FC3.textBox20.Text;
            }
            if (TipoPlanilla1 == 1)
            {

                FormLP2 FLP2 = new FormLP2();
                FLP2.Clientid = Clientid;
                FLP2.autoris = 5484.809;
                FLP2.datasalidasyactivado = datasalidasyactivado;
                FLP2.carga();
                // The long-form amount comes from FormLP2, and the short-form amount comes from
                // FCorta3 above.
                res = FLP2.textBox47.Text;
                FLP2.Close();
            }

            return res;
        }
    }
}
