using iTextSharp.text.pdf;

namespace TriSaletaxSuport
{
	/// <summary>
	/// The text call the PDF writers use: ShowTextAligned, drawing nothing for null text.
	/// </summary>
	public static class PdfContentByteExtensions
	{
		public static void Esenatextoalineado(this PdfContentByte contenido, int alineacion, string texto, float x, float y, float rotacion)
		{
			if (texto != null)
			{
				contenido.ShowTextAligned(alineacion, texto, x, y, rotacion);
			}
		}
	}
}
