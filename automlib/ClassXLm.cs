/*
 * Holds one record of settings on top of Clasedata: an integer planilla type, a server string and
 * a group of boolean flags. Each value sits in a private field and is exposed through a property
 * whose getter returns the field and whose setter stores the value unchanged. No setter validates,
 * converts or triggers other work, and no property reads another, so callers can set them in any
 * order and read back exactly what they wrote.
 */
namespace automlib
{
    public partial class ClassXLm : Clasedata
    {
        /// <summary>
        /// Starts at 0 until TipoPlanilla is assigned, and any int is accepted with no range check.
        /// </summary>
        private int tipoplanilla;
        
        /// <summary>
        /// This flag and the ones after it start false and change only through their matching
        /// properties.
        /// </summary>
        private bool tipoAnejA;
        
        private bool tipoAnejA1;
        
        private bool tipoAnejB;
        
        private bool tipoAnejC;
        
        private bool tipoAnejCH;
        
        private bool tipoAnejCO;
        
        private bool tipoAnejI;
        
        private bool tipoAnejH;
        
        private bool efileChek2008;
        
        private bool tipoW2;

        /// <summary>
        /// The initializer keeps Servidor non-null before anything is assigned, though the setter
        /// can still store null.
        /// </summary>
        private string servidor = "";
        
        private Classfechas1 fc = new Classfechas1();
        
        private Cautom c = new Cautom();

        public int TipoPlanilla
        {
            get
            {
                return this.tipoplanilla;
            }
            set
            {
                tipoplanilla = value;
            }
        }

        /// <summary>
        /// Because the setter stores the value as given, assigning null replaces the initial value
        /// and the getter then returns null.
        /// </summary>
        public string Servidor
        {
            get
            {
                return this.servidor;
            }
            set
            {
                servidor = value;
            }
        }

        public bool TipoAnejA
        {
            get
            {
                return this.tipoAnejA;
            }
            set
            {
                tipoAnejA = value;
            }
        }

        public bool TipoAnejA1
        {
            get
            {
                return this.tipoAnejA1;
            }
            set
            {
                tipoAnejA1 = value;
            }
        }

        public bool TipoAnejB
        {
            get
            {
                return this.tipoAnejB;
            }
            set
            {
                tipoAnejB = value;
            }
        }

        public bool TipoAnejC
        {
            get
            {
                return this.tipoAnejC;
            }
            set
            {
                tipoAnejC = value;
            }
        }

        public bool TipoAnejCH
        {
            get
            {
                return this.tipoAnejCH;
            }
            set
            {
                tipoAnejCH = value;
            }
        }

        public bool TipoAnejCO
        {
            get
            {
                return this.tipoAnejCO;
            }
            set
            {
                tipoAnejCO = value;
            }
        }

        public bool TipoAnejI
        {
            get
            {
                return this.tipoAnejI;
            }
            set
            {
                tipoAnejI = value;
            }
        }

        public bool TipoAnejH
        {
            get
            {
                return this.tipoAnejH;
            }
            set
            {
                tipoAnejH = value;
            }
        }

        /// <summary>
        /// Works like the TipoAnej flags: it returns the last value set, or false if it was never
        /// set.
        /// </summary>
        public bool EfileChek2008
        {
            get
            {
                return this.efileChek2008;
            }
            set
            {
                efileChek2008 = value;
            }
        }
        
        /// <summary>
        /// This is the last of the boolean flags and follows the same plain get and set pattern.
        /// </summary>
        public bool TipoW2
        {
            get
            {
                return this.tipoW2;
            }
            set
            {
                tipoW2 = value;
            }
        }
    }
}
