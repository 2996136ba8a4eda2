using System;
using System.Windows.Forms;

namespace TriSaletaxSuport
{
	/// <summary>
	/// Starts the monthly sales-tax screen: TriSaletaxSuport.exe [data folder] [client id].
	/// </summary>
	public class Program
	{
		[STAThread]
		public static void Main(string[] args)
		{
			Form1Venta venta = new Form1Venta();
			venta.Servidor = args.Length > 0 ? args[0] : "";
			venta.Clientid = args.Length > 1 ? args[1] : "";
			// The client's header comes from the main tax program; here its entries start blank.
			for (int i = 0; i < venta.Heading.Length; i++)
			{
				venta.Heading[i] = "";
			}
			Application.Run(venta);
		}
	}
}
