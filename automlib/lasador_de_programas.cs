namespace automlib
{
    using System;
    using System.Diagnostics;

    /// <summary>
    /// Starts a program with its arguments, or opens a file with the viewer the system gives it.
    /// </summary>
    public class lasador_de_programas
    {
        private ProcessStartInfo inicio;

        /// <summary>
        /// Opens archivo with its viewer: the shell's on Windows, xdg-open elsewhere.
        /// </summary>
        public lasador_de_programas(string archivo)
        {
            if (Environment.OSVersion.Platform == PlatformID.Unix)
            {
                inicio = new ProcessStartInfo("xdg-open", "\"" + archivo + "\"");
                inicio.UseShellExecute = false;
            }
            else
            {
                inicio = new ProcessStartInfo(archivo);
                inicio.UseShellExecute = true;
            }
        }

        /// <summary>
        /// Starts programa with argumentos; usashell lets the system find the program, directorio
        /// is its working folder ("" for the current one).
        /// </summary>
        public lasador_de_programas(string programa, string argumentos, bool usashell, string directorio)
        {
            inicio = new ProcessStartInfo(programa, argumentos);
            inicio.UseShellExecute = usashell;
            inicio.WorkingDirectory = directorio;
        }

        /// <summary>
        /// True when the program started; a failure goes to trampa.
        /// </summary>
        public bool Launch()
        {
            try
            {
                Process.Start(inicio);
                return true;
            }
            catch (Exception ex)
            {
                new Cautom().trampa(1, ex.Message + " " + inicio.FileName);
                return false;
            }
        }
    }
}
