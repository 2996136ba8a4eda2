namespace automlib
{
    using System;
    using System.Diagnostics;
    using System.Globalization;
    using System.IO;
    using System.Reflection;
    using System.Text;

    /// <summary>
    /// Shared helpers of every part: the record store (one binary file per record in the data
    /// folder), the error sink and the text, amount and id formatters of the e-file writers.
    /// </summary>
    public class Cautom
    {
        public Cautom()
        {
        }

        /// <summary>
        /// Text stamped at the bottom of every generated PDF: the company of the running program.
        /// </summary>
        public string Company
        {
            get
            {
                Assembly programa = Assembly.GetEntryAssembly() ?? typeof(Cautom).Assembly;
                object[] atributos = programa.GetCustomAttributes(typeof(AssemblyCompanyAttribute), false);
                return atributos.Length > 0 ? ((AssemblyCompanyAttribute) atributos[0]).Company : "";
            }
        }

        #region .: Registros :.

        // The I pair and the plain pair keep their records apart by extension.
        private const string ExtensionI = ".ibin";
        private const string Extension = ".bin";

        private string archivoderegistro(string key, string servidor, string extension)
        {
            return Path.Combine(servidor ?? "", key + extension);
        }

        private string[] leeregistro(string archivo)
        {
            if (!File.Exists(archivo))
            {
                return null;
            }
            using (BinaryReader lector = new BinaryReader(File.OpenRead(archivo), Encoding.UTF8))
            {
                string[] datos = new string[lector.ReadInt32()];
                for (int i = 0; i < datos.Length; i++)
                {
                    datos[i] = lector.ReadString();
                }
                return datos;
            }
        }

        private void guardaregistro(string[] data, string archivo)
        {
            string carpeta = Path.GetDirectoryName(archivo);
            if (carpeta != "")
            {
                Directory.CreateDirectory(carpeta);
            }
            using (BinaryWriter escritor = new BinaryWriter(File.Create(archivo), Encoding.UTF8))
            {
                escritor.Write(data.Length);
                foreach (string valor in data)
                {
                    escritor.Write(valor ?? "");
                }
            }
        }

        public string[] BinRecordLectorI(string key, string servidor)
        {
            return leeregistro(archivoderegistro(key, servidor, ExtensionI));
        }

        public string[] BinRecordLector(string key, string servidor)
        {
            return leeregistro(archivoderegistro(key, servidor, Extension));
        }

        public void GuardadatabinI(string[] data, string key, string servidor)
        {
            guardaregistro(data, archivoderegistro(key, servidor, ExtensionI));
        }

        public void Guardadatabin(string[] data, string key, string servidor)
        {
            guardaregistro(data, archivoderegistro(key, servidor, Extension));
        }

        public bool chekeaexitefileI(string key, string servidor)
        {
            return File.Exists(archivoderegistro(key, servidor, ExtensionI));
        }

        #endregion

        #region .: Errores :.

        /// <summary>
        /// Error sink: appends the message to automlib.log in the temporary folder and to the
        /// trace. It never throws and never shows a dialog.
        /// </summary>
        public void trampa(int code, string msg)
        {
            try
            {
                string linea = DateTime.Now.ToString("s", CultureInfo.InvariantCulture) + " [" + code + "] " + msg;
                Trace.WriteLine(linea);
                File.AppendAllText(Path.Combine(Path.GetTempPath(), "automlib.log"), linea + Environment.NewLine);
            }
            catch (Exception)
            {
            }
        }

        public void trampa(string msg)
        {
            trampa(0, msg);
        }

        #endregion

        #region .: Numeros :.

        /// <summary>
        /// ',' is the thousands separator and '.' the decimal point whatever the culture.
        /// </summary>
        public double tranformacadeadouble(string valor)
        {
            double numero;
            if (double.TryParse(quitqcoma(valor).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out numero))
            {
                return numero;
            }
            return 0;
        }

        public int tranformacadeainte(string valor)
        {
            double numero = Math.Truncate(tranformacadeadouble(valor));
            return (numero > int.MaxValue || numero < int.MinValue) ? 0 : (int) numero;
        }

        public long tranformacadealong(string valor)
        {
            double numero = Math.Truncate(tranformacadeadouble(valor));
            return (numero > long.MaxValue || numero < long.MinValue) ? 0 : (long) numero;
        }

        private string formatocantidad(string valor, int decimales)
        {
            string limpio = quitqcoma(valor).Trim();
            if (limpio == "")
            {
                limpio = "0";
            }
            decimal numero;
            if (decimal.TryParse(limpio, NumberStyles.Number, CultureInfo.InvariantCulture, out numero))
            {
                return Math.Round(numero, decimales, MidpointRounding.AwayFromZero).ToString("F" + decimales, CultureInfo.InvariantCulture);
            }
            return limpio;
        }

        /// <summary>
        /// Amount of the 2009 e-file: whole dollars without separators ("1,234.56" gives "1235",
        /// "" gives "0"). Text that is no number is returned without its commas.
        /// </summary>
        public string Formatint(string valor)
        {
            return formatocantidad(valor, 0);
        }

        /// <summary>
        /// Amount of the 2008 e-file and the IVU return: dollars and cents without separators
        /// ("1,234.5" gives "1234.50", "" gives "0.00"). Text that is no number is returned without
        /// its commas.
        /// </summary>
        public string tranformatode(string valor)
        {
            return formatocantidad(valor, 2);
        }

        #endregion

        #region .: Texto :.

        public string quitaPunto(string valor)
        {
            return (valor ?? "").Replace(".", "");
        }

        public string quitqcoma(string valor)
        {
            return (valor ?? "").Replace(",", "");
        }

        public bool ContieneCaracter(string valor, char caracter)
        {
            return valor != null && valor.IndexOf(caracter) >= 0;
        }

        public string quitaletras(string valor)
        {
            StringBuilder resultado = new StringBuilder();
            foreach (char caracter in valor ?? "")
            {
                if (!char.IsLetter(caracter))
                {
                    resultado.Append(caracter);
                }
            }
            return resultado.ToString();
        }

        /// <summary>
        /// Drops the cents: "1,234.50" gives "1,234".
        /// </summary>
        public string quitarcentabosSolamente(string valor)
        {
            valor = valor ?? "";
            int punto = valor.LastIndexOf('.');
            return punto < 0 ? valor : valor.Substring(0, punto);
        }

        private string solodigitos(string valor)
        {
            StringBuilder resultado = new StringBuilder();
            foreach (char caracter in valor ?? "")
            {
                if (char.IsDigit(caracter))
                {
                    resultado.Append(caracter);
                }
            }
            return resultado.ToString();
        }

        #endregion

        #region .: Formatos :.

        /// <summary>
        /// ZIP code as "#####-####" from "zip-plus4" or nine digits; "" when it holds no digit.
        /// </summary>
        public string FormatZZ(string valor)
        {
            string[] partes = (valor ?? "").Split('-');
            string zip = solodigitos(partes[0]);
            string mas4 = partes.Length > 1 ? solodigitos(partes[1]) : "";
            if (zip.Length > 5 && mas4 == "")
            {
                mas4 = zip.Substring(5);
                zip = zip.Substring(0, 5);
            }
            if (zip == "" && mas4 == "")
            {
                return "";
            }
            zip = zip.PadLeft(5, '0');
            mas4 = mas4.PadLeft(4, '0');
            return zip.Substring(zip.Length - 5) + "-" + mas4.Substring(0, 4);
        }

        public string formatoZippxxxx_xxxxEfile(string valor)
        {
            return FormatZZ(valor);
        }

        /// <summary>
        /// A "d/m/y" date as an e-file date (CCYY-MM-DD).
        /// </summary>
        public string formaFechaEfile(string valor)
        {
            return new Classfechas1().FormatDat(valor);
        }

        /// <summary>
        /// Social security number: digits only.
        /// </summary>
        public string formatear_seguro_sexsual(string valor)
        {
            return solodigitos(valor);
        }

        /// <summary>
        /// Employer number without dashes or spaces; names pass through the same way.
        /// </summary>
        public string formatear_seguro_sexsualPatron(string valor)
        {
            return (valor ?? "").Replace("-", "").Replace(" ", "");
        }

        public string formatearEmail(string valor)
        {
            return (valor ?? "").Trim();
        }

        #endregion
    }
}
