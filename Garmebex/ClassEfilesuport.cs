using System;

namespace Garmebex
{
	public class ClassEfilesuport
	{
		bool valbool = false;
		bool valff = false;
		string valboo = "";
		bool valbool80 = false;
		bool valbool83 = false;
		int nnnn = 0;
		string clien = "";
		automlib.Cautom c = new automlib.Cautom();
		automlib.Clasedata dt = new automlib.Clasedata();
		string c3p0 = "";
		string servr = "";
		string valbool81 = "";
		string valbool82 = "";
		string valbool89 = "";
		string valbool82m = "";
		string valool82m = "";
		string[] c3p01 = new string[10];
		string mmm = "";
		string mmmm = "";
		string mmmm1 = "";
		string mmmm3 = "";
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
			get{return valbool;}set{valbool=value;}
		}
		public bool Vercionestudiantyl
		{
			get{return valff;}set{valff=value;}
		}
		public string pdf_generado
		{
			get{return valboo;}set{valboo=value;}
		}
		public string Clientid
		{
			get{return clien;}set{clien=value;}
		}
		public string Direcion_Generar_pdf
		{
			get{return c3p0;}set{c3p0=value;}
		}
		public string Servidor
		{
			get{return servr;}set{servr=value;}
		}
		public string Eileconfirmacionnum
		{
			get{return valbool81;}set{valbool81=value;}
		}
		public string Eileconfecha
		{
			get{return valbool82;}set{valbool82=value;}
		}
		public string EileHorarad
		{
			get{return valbool89;}set{valbool89=value;}
		}
		public bool EfileConfirmado
		{
			get{return valbool80;}set{valbool80=value;}
		}
		public bool Efiletienedata
		{
			get{return valbool83;}set{valbool83=value;}
		}
		public string EileUltimomensaje
		{
			get{return valbool82m;}set{valbool82m=value;}
		}
		public string EileTipoforma
		{
			get{return valool82m;}set{valool82m=value;}
		}
		public int Comopaga
		{
			get{return nnnn;}set{nnnn=value;}
		}
		public string [] DATADECREARUSUARIO
		{
			get{return c3p01;}set{c3p01=value;}
		}

	public string CantidadaReint
	{
		get{return mmm;}set{mmm=value;}
	}
	public	string fechapagoarealisar
	{
		get{return mmmm;}set{mmmm=value;}
	}
	public	string pagoaefectuarElectr
	{
		get{return mmmm1;}set{mmmm1=value;}
	}

	public	string BalancependdePago
	{
		get{return mmmm3;}set{mmmm3=value;}
	}




		/// <summary>
		/// Uses the field clien, the same value Clientid returns.
		/// </summary>
		protected internal void cargavaloresefile()
		{
			try{
				// The record is read as a string array by position: 1-5 hold confirmation number,
				// date, time, form type and last message, 10 the confirmed flag, 12 the payment
				// method, 15-18 refund, payment date, payment and balance. guardavalorefile writes
				// the same slots, so both methods must change together.
				string[] tikypro=	c.BinRecordLectorI(clien+dt.Efile1,Servidor);
					if(tikypro!=null)
					{
						Efiletienedata=true;
						Eileconfirmacionnum=tikypro[1];
						Eileconfecha=tikypro[2];
						EileHorarad=tikypro[3];
						EileTipoforma=tikypro[4];
						EileUltimomensaje=tikypro[5];
						// Only "1" or "0" change the flag; any other value leaves EfileConfirmado
						// as it was.
						if(tikypro[10]=="1")
						{
							EfileConfirmado=true;
						}
						if(tikypro[10]=="0")
						{
							EfileConfirmado=false;
						}
						Comopaga=c.tranformacadeainte(tikypro[12]);


						CantidadaReint=tikypro[15];
						fechapagoarealisar=tikypro[16];
						pagoaefectuarElectr=tikypro[17];
						BalancependdePago=tikypro[18];

					}
				// The account-creation record is separate; when it is null, DATADECREARUSUARIO
				// keeps its ten empty slots.
				string[] tikypro2=	c.BinRecordLectorI(clien+dt.Efile2,Servidor);
				if(tikypro2!=null)
				{
					DATADECREARUSUARIO=tikypro2;
				}


			}catch(System.Exception e1)
			{
				c.trampa(1,e1.Message);
			}
		}
		public void guardavalorefile()
		{
			try{
				
				// 51 slots so the layout matches the stored record; unused slots are written as
				// null.
				string [] efileparadb=new string[51];

						efileparadb[1]=Eileconfirmacionnum;
						efileparadb[2]=Eileconfecha;
						efileparadb[3]=EileHorarad;
						efileparadb[4]=EileTipoforma;
						efileparadb[5]=EileUltimomensaje;
					
						if(EfileConfirmado==true)
						{
							efileparadb[10]="1";
						}
						else
						{
							efileparadb[10]="0";
						}
						efileparadb[12]=Comopaga.ToString();



						efileparadb[15]=CantidadaReint;
						efileparadb[16]=fechapagoarealisar;
						efileparadb[17]=pagoaefectuarElectr;
						efileparadb[18]=BalancependdePago;

						// The whole record is rewritten, so fields not set on this object
						// overwrite stored values with their defaults.
						c.GuardadatabinI(efileparadb,Clientid+dt.Efile1,Servidor);

			}catch(System.Exception e1)
			{
				c.trampa(1,e1.Message);
			}
		}

		public void guardavaTRasaDELOgin()
		{
			try{			

				c.GuardadatabinI(DATADECREARUSUARIO,Clientid+dt.Efile2,Servidor);
				

			}catch(System.Exception e1)
			{
				c.trampa(1,e1.Message);
			}
		}

		private void validar()
		{
			automlib.xlmvalidator t22 = new automlib.xlmvalidator();
		}

	}

}
