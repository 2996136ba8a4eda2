using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace Parts.Tests
{
    /// <summary>
    /// Drives a form as its user would: its controls and handlers by name, and any dialog it opens
    /// closed again and recorded.
    /// </summary>
    public static class Pantalla
    {
        private const BindingFlags Todo = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        public static T Campo<T>(object objeto, string nombre)
        {
            return (T) objeto.GetType().GetField(nombre, Todo).GetValue(objeto);
        }

        public static object Llama(object objeto, string metodo, params object[] argumentos)
        {
            return objeto.GetType().GetMethod(metodo, Todo).Invoke(objeto, argumentos);
        }

        /// <summary>Runs accion and closes every dialog it opens; returns the type and text of each.</summary>
        public static List<string> CerrandoDialogos(Form principal, Action accion)
        {
            List<string> vistos = new List<string>();
            Timer reloj = new Timer();
            reloj.Interval = 200;
            reloj.Tick += delegate
            {
                foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                {
                    if (f != principal && f.Visible)
                    {
                        vistos.Add(f.GetType().Name + ": " + f.Text);
                        f.Close();
                    }
                }
            };
            reloj.Start();
            try { accion(); }
            finally { reloj.Stop(); reloj.Dispose(); }
            return vistos;
        }
    }
}
