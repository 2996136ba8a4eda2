namespace automlib
{
    public partial class ClassXLm : Clasedata
    {
        /// <summary>
        /// Return type selector; no range check is made here, so any int is stored and callers must
        /// validate it. Defaults to 0 until set.
        /// </summary>
        private int tipoplanilla;
        
        private bool lla1;
        
        private bool lla2;
        
        private bool lla3;
        
        private bool lla4;
        
        private bool lla8;
        
        private bool lla6;
        
        private bool lla5;
        
        private bool lla7;
        
        private bool valbool79;
        
        private bool lla18;

        /// <summary>
        /// Starts as an empty string rather than null, so reading Servidor before assignment yields
        /// an empty string; the setter can still store null.
        /// </summary>
        private string servr = "";
        
        /// <summary>
        /// Created per instance at construction and never reassigned or exposed by this part of the
        /// class.
        /// </summary>
        private Classfechas1 fc = new Classfechas1();
        
        /// <summary>
        /// Created per instance at construction and never reassigned or exposed by this part of the
        /// class.
        /// </summary>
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

        public string Servidor
        {
            get
            {
                return this.servr;
            }
            set
            {
                servr = value;
            }
        }

        public bool TipoAnejA
        {
            get
            {
                return this.lla1;
            }
            set
            {
                lla1 = value;
            }
        }

        public bool TipoAnejA1
        {
            get
            {
                return this.lla2;
            }
            set
            {
                lla2 = value;
            }
        }

        public bool TipoAnejB
        {
            get
            {
                return this.lla3;
            }
            set
            {
                lla3 = value;
            }
        }

        public bool TipoAnejC
        {
            get
            {
                return this.lla4;
            }
            set
            {
                lla4 = value;
            }
        }

        /// <summary>
        /// Backed by lla8, not lla5: the numeric field suffixes do not follow property order, so
        /// check the getter before renaming fields.
        /// </summary>
        public bool TipoAnejCH
        {
            get
            {
                return this.lla8;
            }
            set
            {
                lla8 = value;
            }
        }

        public bool TipoAnejCO
        {
            get
            {
                return this.lla6;
            }
            set
            {
                lla6 = value;
            }
        }

        /// <summary>
        /// Backed by lla5.
        /// </summary>
        public bool TipoAnejI
        {
            get
            {
                return this.lla5;
            }
            set
            {
                lla5 = value;
            }
        }

        /// <summary>
        /// Backed by lla7.
        /// </summary>
        public bool TipoAnejH
        {
            get
            {
                return this.lla7;
            }
            set
            {
                lla7 = value;
            }
        }

        /// <summary>
        /// Plain pass-through flag; all schedule and W2 flags default to false.
        /// </summary>
        public bool EfileChek2008
        {
            get
            {
                return this.valbool79;
            }
            set
            {
                valbool79 = value;
            }
        }
        
        public bool TipoW2
        {
            get
            {
                return this.lla18;
            }
            set
            {
                lla18 = value;
            }
        }
    }
}
