/*
 * Keeps one client's e-file status and payment details in memory, loaded from and saved to two
 * binary records on a server. Each record's key is the client id followed by dt.Efile1 or
 * dt.Efile2. The first record fills the status and payment properties from fixed array slots, and
 * guardavalorefile writes those same slots back. The second record is copied whole into
 * DATADECREARUSUARIO and saved by guardavaTRasaDELOgin. Exceptions are caught and passed to
 * c.trampa(1, message), not rethrown.
 */
using System;

namespace Garmebex
{
	public class ClassEfilesuport
	{
		bool activado = false;
		bool vercionestudiantyl = false;
		string pdfgenerado = "";
		bool efileConfirmado = false;
		bool efiletienedata = false;
		int comopaga = 0;
		string clientid = "";
		/// <summary>
		/// Shared by every method: c reads, writes and converts values and takes error reports, and
		/// dt supplies the key suffixes.
		/// </summary>
		automlib.Cautom c = new automlib.Cautom();
		automlib.Clasedata dt = new automlib.Clasedata();
		string direcion_Generar_pdf = "";
		string servidor = "";
		string confirmacionnum = "";
		string confecha = "";
		string horarad = "";
		string ultimomensaje = "";
		string tipoforma = "";
		/// <summary>
		/// Starts as 10 null slots and is swapped for the whole second record when one is found.
		/// </summary>
		string[] datadecrearusuario = new string[10];
		string cantidadaReint = "";
		string fechapago = "";
		string pagoelectronico = "";
		string balancependdePago = "";
		/// <summary>
		/// Servidor and Clientid are set before loading because cargavaloresefile keys its reads on
		/// both; the parameterless constructor loads nothing.
		/// </summary>
		public ClassEfilesuport(string Servi,string Clien)
		{
			Servidor=Servi;
			Clientid=Clien;
			cargavaloresefile();
		}
		public ClassEfilesuport()
		{}
		public bool datasalidasyactivado
		{
			get{return activado;}set{activado=value;}
		}
		public bool Vercionestudiantyl
		{
			get{return vercionestudiantyl;}set{vercionestudiantyl=value;}
		}
		public string pdf_generado
		{
			get{return pdfgenerado;}set{pdfgenerado=value;}
		}
		public string Clientid
		{
			get{return clientid;}set{clientid=value;}
		}
		public string Direcion_Generar_pdf
		{
			get{return direcion_Generar_pdf;}set{direcion_Generar_pdf=value;}
		}
		public string Servidor
		{
			get{return servidor;}set{servidor=value;}
		}
		public string Eileconfirmacionnum
		{
			get{return confirmacionnum;}set{confirmacionnum=value;}
		}
		public string Eileconfecha
		{
			get{return confecha;}set{confecha=value;}
		}
		public string EileHorarad
		{
			get{return horarad;}set{horarad=value;}
		}
		public bool EfileConfirmado
		{
			get{return efileConfirmado;}set{efileConfirmado=value;}
		}
		public bool Efiletienedata
		{
			get{return efiletienedata;}set{efiletienedata=value;}
		}
		public string EileUltimomensaje
		{
			get{return ultimomensaje;}set{ultimomensaje=value;}
		}
		public string EileTipoforma
		{
			get{return tipoforma;}set{tipoforma=value;}
		}
		public int Comopaga
		{
			get{return comopaga;}set{comopaga=value;}
		}
		public string [] DATADECREARUSUARIO
		{
			get{return datadecrearusuario;}set{datadecrearusuario=value;}
		}

	public string CantidadaReint
	{
		get{return cantidadaReint;}set{cantidadaReint=value;}
	}
	public	string fechapagoarealisar
	{
		get{return fechapago;}set{fechapago=value;}
	}
	public	string pagoaefectuarElectr
	{
		get{return pagoelectronico;}set{pagoelectronico=value;}
	}

	public	string BalancependdePago
	{
		get{return balancependdePago;}set{balancependdePago=value;}
	}




		/// <summary>
		/// Uses the field clientid, the same value Clientid returns.
		/// </summary>
		protected internal void cargavaloresefile()
		{
			try{
				string[] efile1=	c.BinRecordLectorI(clientid+dt.Efile1,Servidor);
					// A null record leaves every field at its default and Efiletienedata false.
					if(efile1!=null)
					{
						Efiletienedata=true;
						Eileconfirmacionnum=efile1[1];
						Eileconfecha=efile1[2];
						EileHorarad=efile1[3];
						EileTipoforma=efile1[4];
						EileUltimomensaje=efile1[5];
						// Only "1" or "0" change EfileConfirmado; any other value keeps its
						// current setting.
						if(efile1[10]=="1")
						{
							EfileConfirmado=true;
						}
						if(efile1[10]=="0")
						{
							EfileConfirmado=false;
						}
						Comopaga=c.tranformacadeainte(efile1[12]);


						CantidadaReint=efile1[15];
						fechapagoarealisar=efile1[16];
						pagoaefectuarElectr=efile1[17];
						BalancependdePago=efile1[18];

					}
				// If the first record has fewer than 19 slots, the read of slot 18 throws, so this
				// second read is skipped.
				string[] efile2=	c.BinRecordLectorI(clientid+dt.Efile2,Servidor);
				if(efile2!=null)
				{
					DATADECREARUSUARIO=efile2;
				}


			}catch(System.Exception e1)
			{
				c.trampa(1,e1.Message);
			}
		}
		public void guardavalorefile()
		{
			try{
				
				// Only the slots the loader reads are filled, so a save then load round-trips;
				// slot 0 and the other unlisted slots stay null.
				string [] efileparadb=new string[51];

						efileparadb[1]=Eileconfirmacionnum;
						efileparadb[2]=Eileconfecha;
						efileparadb[3]=EileHorarad;
						efileparadb[4]=EileTipoforma;
						efileparadb[5]=EileUltimomensaje;
					
						// Always writes "1" or "0", so a loaded slot 10 holding anything else is
						// normalized on save.
						if(EfileConfirmado==true)
						{
							efileparadb[10]="1";
						}
						else
						{
							efileparadb[10]="0";
						}
						// For example, Comopaga 3 is stored as "3".
						efileparadb[12]=Comopaga.ToString();



						efileparadb[15]=CantidadaReint;
						efileparadb[16]=fechapagoarealisar;
						efileparadb[17]=pagoaefectuarElectr;
						efileparadb[18]=BalancependdePago;

						c.GuardadatabinI(efileparadb,Clientid+dt.Efile1,Servidor);

			}catch(System.Exception e1)
			{
				c.trampa(1,e1.Message);
			}
		}

		public void guardavaTRasaDELOgin()
		{
			try{			

				// Saves the array at whatever length it has, either the 10-slot default or the
				// loaded second record.
				c.GuardadatabinI(DATADECREARUSUARIO,Clientid+dt.Efile2,Servidor);
				

			}catch(System.Exception e1)
			{
				c.trampa(1,e1.Message);
			}
		}

		private void validar()
		{
			automlib.xlmvalidator validador = new automlib.xlmvalidator();
		}

	}

}
