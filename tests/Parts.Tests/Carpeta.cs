using System;
using System.IO;
using System.Xml;
using Xunit;

// Tests share the current folder (the setup record lives there), so they run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Parts.Tests
{
    /// <summary>
    /// A fresh data folder per test, also made the current folder, with the viewer stand-in's log.
    /// </summary>
    public abstract class Carpeta : IDisposable
    {
        protected readonly string Servidor = Path.Combine(Path.GetTempPath(), "partes-" + Guid.NewGuid().ToString("N"));
        private readonly string anterior = Environment.CurrentDirectory;

        protected Carpeta()
        {
            Directory.CreateDirectory(Servidor);
            Environment.CurrentDirectory = Servidor;
            Environment.SetEnvironmentVariable("VIEWER_LOG", Path.Combine(Servidor, "viewer.log"));
        }

        protected string Archivo(string nombre)
        {
            return Path.Combine(Servidor, nombre);
        }

        /// <summary>What the viewer stand-in was asked to open, once it holds esperado (waits up to 5 s).</summary>
        protected string Visor(string esperado)
        {
            string log = Archivo("viewer.log");
            string texto = "";
            for (int i = 0; i < 50 && !texto.Contains(esperado); i++)
            {
                System.Threading.Thread.Sleep(100);
                texto = File.Exists(log) ? File.ReadAllText(log) : "";
            }
            return texto;
        }

        /// <summary>The text of the first element below doc on the path "A/B/C" (local names), or null.</summary>
        protected static string Nodo(XmlNode doc, string camino)
        {
            XmlNode n = doc.SelectSingleNode(".//*[local-name()='" + camino.Replace("/", "']/*[local-name()='") + "']");
            return n == null ? null : n.InnerText;
        }

        /// <summary>A record of n empty slots with the given values set.</summary>
        protected static string[] Registro(int n, params object[] pares)
        {
            string[] r = new string[n];
            for (int i = 0; i < n; i++) r[i] = "";
            for (int i = 0; i < pares.Length; i += 2) r[(int) pares[i]] = (string) pares[i + 1];
            return r;
        }

        public void Dispose()
        {
            Environment.CurrentDirectory = anterior;
            try { Directory.Delete(Servidor, true); } catch (IOException) { }
        }
    }
}
