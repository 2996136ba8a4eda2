/*
 * Writes a minimal SOAP envelope file. Guarda_1040 opens an XmlWriter on the given path, writes
 * the Envelope with its namespace declarations and an empty TransmissionHeader inside the header,
 * then flushes and closes the writer. Any failure is passed to c.trampa and reported as false.
 * TipoPlanilla and Servidor are plain stored settings.
 */
using System;
using System.Xml;
namespace Garmebex
{
	public class ClassEfile1040l
	{
		int tipoplanilla=0;
		public int TipoPlanilla
		{
			get{return tipoplanilla;}set{tipoplanilla=value;}
		}
		string servidor="";
		automlib.Classfechas1 fc = new automlib.Classfechas1();
		automlib.Cautom c = new automlib.Cautom();
		public string Servidor
		{
			get{return servidor;}set{servidor=value;}
		}
		




		public ClassEfile1040l()
		{}




#region "Guarda_1040"
		/// <summary>
		/// Returns true only after the writer is closed. An exception while creating or writing the
		/// file returns false and may leave a partly written file.
		/// </summary>
		public bool Guarda_1040(string achivoaguardar,string [] data,string [] CompanyData, int planilla,string [] data2)
		{
			try{
				XmlWriterSettings settings = new XmlWriterSettings();
				settings.Indent = true;
				settings.IndentChars = "\t";
				// Fragment conformance lets the writer open without an XML declaration.
				settings.ConformanceLevel = ConformanceLevel.Fragment;
				settings.NewLineChars = "\n";
				settings.NewLineOnAttributes = true;
				XmlWriter w;
				w=XmlWriter.Create(achivoaguardar,settings);
				// Only the envelope and an empty header are written; the method returns true once
				// the file is closed.
				w.WriteStartElement("SOAP","Envelope","http://schemas.xmlsoap.org/soap/envelope/");
				w.WriteAttributeString("xmlns","xsi",null,"http://www.w3.org/2001/XMLSchema-instance");
				w.WriteAttributeString("xmlns","efile",null,"http://www.irs.gov/efile");
				//Encabezado
				w.WriteStartElement("SOAP","Header",null);
					w.WriteStartElement("efile","TransmissionHeader",null);
					w.WriteEndElement();
				w.WriteEndElement();
				w.WriteEndElement();
				w.Flush();
				w.Close();
				return true;
			}catch(Exception W)
			{
				// Only the message text is passed on; the exception object itself goes no further.
				c.trampa(W.Message);
				return false;
			}
		}

#endregion
	}
}
