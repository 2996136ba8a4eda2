namespace automlib
{
    using System;
    using System.Globalization;

    /// <summary>
    /// Date helpers of the e-file writers. Every output date is CCYY-MM-DD; an input already in
    /// that form passes unchanged, and text that is no date gives "".
    /// </summary>
    public class Classfechas1
    {
        public Classfechas1()
        {
        }

        /// <summary>
        /// Reads "d/m/y" (also with '-' or '.', a two-digit year taken as 20yy below 50) or
        /// "y-m-d" and writes CCYY-MM-DD.
        /// </summary>
        private string fechaefile(string fecha)
        {
            string[] partes = (fecha ?? "").Trim().Split('/', '-', '.', ' ');
            int dia, mes, ano;
            if (partes.Length < 3 || !int.TryParse(partes[0], out dia) || !int.TryParse(partes[1], out mes) || !int.TryParse(partes[2], out ano))
            {
                return "";
            }
            if (partes[0].Length == 4)
            {
                int primero = dia;
                dia = ano;
                ano = primero;
            }
            else if (partes[2].Length <= 2)
            {
                ano += ano < 50 ? 2000 : 1900;
            }
            if (ano < 1 || ano > 9999 || mes < 1 || mes > 12 || dia < 1 || dia > DateTime.DaysInMonth(ano, mes))
            {
                return "";
            }
            return new DateTime(ano, mes, dia).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
        }

        public string FormatDat(string fecha)
        {
            return fechaefile(fecha);
        }

        public string formatofechaCCYY_MM_DDEfile(string fecha)
        {
            return fechaefile(fecha);
        }

        public string transformaDD_MM_YYYYaxlmdate(string fecha)
        {
            return fechaefile(fecha);
        }

        public string fechahuy()
        {
            return DateTime.Today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
        }

        public string fechahuyEfile()
        {
            return fechahuy();
        }
    }
}
