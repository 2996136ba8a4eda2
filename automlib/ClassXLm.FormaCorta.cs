/*
 * Builds an XML return file for one client from stored string records and then opens it.
 * Guarda_Formacortaxlm reads several fixed-layout records keyed by the client id, along with the
 * header array heding passed in. It writes them in a fixed order: individual information, Parts 1
 * to 5, several optional schedules, optional W2 forms, a reserved treasury block and a payment
 * block. Every value is picked by a fixed array index, so each record layout is tied to the
 * element order. A single XmlWriter carries the nesting from the root element to the end, and the
 * finished file is then handed to lasador_de_programas.
 */
namespace automlib
{
	using System;
	using System.ComponentModel;
	using System.Windows.Forms;
	using System.Xml;
	using System.IO;

	public partial class ClassXLm : Clasedata
	{

		/// <summary>
		/// Writes the whole document to the path achivoaguardar, creating or replacing that file.
		/// heding must hold at least 78 entries, because indexes up to 77 are read. The only return
		/// statement gives true, after the writer is closed and the viewer is launched. A short
		/// record or a failed write therefore surfaces as an exception rather than as false.
		/// </summary>
		public bool Guarda_Formacortaxlm(string achivoaguardar, string clienteid, string[] heding)
		{
			// This array stands in for any record that is missing. Its 200 empty strings let every
			// fixed index below 200 read as "" instead of failing. When several records are
			// missing they all point at this one array, so a value stored into one of them, such
			// as fCorta2[6] = "0" further down, shows up in the others too.
			string[] vacio = new string[200];
			for (int r=0;r<vacio.Length;r++)
			{
				vacio[r]="";
				vacio[r].Trim();
			} 
			// Each main record is looked up by clienteid joined with a suffix member, against
			// Servidor. When the lookup returns null, the shared vacio array takes its place, so
			// every fixed index below 200 still reads as an empty string.
			string [] fCorta1= c.BinRecordLectorI(clienteid+FCorta1,Servidor);
			if(fCorta1==null)
				fCorta1=vacio;
			for(int a=0;a<fCorta1.Length;a++){
				fCorta1[a].Trim();
			}
			string [] fCorta2= c.BinRecordLectorI(clienteid+FCorta2,Servidor);
			if(fCorta2==null)
				fCorta2=vacio;
			for(int a=0;a<fCorta2.Length;a++){
				fCorta2[a].Trim();
			}
			string [] fCorta3= c.BinRecordLectorI(clienteid+FCorta3,Servidor);
			if(fCorta3==null)
				fCorta3=vacio;
			for(int a=0;a<fCorta3.Length;a++){
				fCorta3[a].Trim();
			}
			// Parte1 holds flag fields. Throughout the method a flag counts as set only when it is
			// exactly "1", and any other text, including "", counts as unset.
			string [] Parte1= c.BinRecordLectorI(clienteid+FCortacb,Servidor);
			if(Parte1==null)
				Parte1=vacio;
			string [] formas= c.BinRecordLectorI(clienteid+FCortaco,Servidor);
			if(formas==null)
				formas=vacio;
			for(int a=0;a<formas.Length;a++){
				formas[a].Trim();
			}
			string [] formas2= c.BinRecordLectorI(clienteid+FCortaco2,Servidor);
			if(formas2==null)
				formas2=vacio;
			for(int a=0;a<formas2.Length;a++){
				formas2[a].Trim();
			}
			// This key is not prefixed with clienteid, and the second argument is empty instead of
			// Servidor. The same configuration record therefore feeds Part5 for every client.
			string []Configuracion= c.BinRecordLectorI(SetupyConfig,"");
			if(Configuracion==null)
				Configuracion=vacio;
			string valor="";
			
			 // Indent, IndentChars and NewLineChars lay out nested elements on tab-indented lines.
			 // NewLineOnAttributes puts each root attribute on its own line.
			 // ConformanceLevel.Fragment keeps XmlWriter from adding an XML declaration on its
			 // own.
			 XmlWriterSettings settings=new XmlWriterSettings();
				settings.Indent=true;
				settings.IndentChars="\t";
				settings.ConformanceLevel = ConformanceLevel.Fragment;
				settings.NewLineChars="\n";
				settings.NewLineOnAttributes=true;
				// Every start element written below must be matched by an end element before
				// Close, because XmlWriter tracks the nesting itself. The start and end calls in
				// this method are meant to be read as pairs.
				XmlWriter writer = XmlWriter.Create(achivoaguardar,settings);
			//abro tag principal
			 writer.WriteStartElement("n1","PR481_2008","http://Hac.ETie.Tax.schemas2008.ShortForm");
				// These three root attributes are fixed literals and are not read from any record.
				writer.WriteAttributeString("SoftwareVersion", "1.0.1");
				writer.WriteAttributeString("SoftwareId", "09");
				writer.WriteAttributeString("DocumentId", "Planilla Corta 2008");
				 // Declaring the xmlns:xsi namespace first lets the next attribute use the xsi
				 // prefix for schemaLocation.
				 writer.WriteAttributeString("xmlns","xsi",null,"http://www.w3.org/2001/XMLSchema-instance");
				 writer.WriteAttributeString("xsi","schemaLocation",null,"http://Hac.ETie.Tax.schemas2008.ShortForm ShortForm2008.xsd");
			writer.WriteStartElement("IndividualInfo");//primer tag individualInfo
			// A deceased flag of "1" writes Y and also a date built from heding[53], [54] and [55]
			// joined by hyphens; parts "a", "b", "c" give "a-b-c". Any other value writes N and no
			// date element.
			if(heding[36]=="1"){
			valor="Y";
				//muereste año
				
				writer.WriteElementString("DeseasedDuringTheYear",valor);
				writer.WriteElementString("DeseasedDate",heding[53] + "-" + heding[54] + "-" +  heding[55]);

			}else{
			valor="N";
				writer.WriteElementString("DeseasedDuringTheYear",valor);
			
			}
			// Amended is written only when the flag is "1". There is no N form, so an unamended
			// return simply lacks the element.
			if(heding[35]=="1"){
				valor="Y";
				writer.WriteElementString("Amended",valor);

				//enmendada
			}
			
			writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(heding[13]));
			writer.WriteElementString("SpousesSocialSecurityNo",c.formatear_seguro_sexsual(heding[9]));
			writer.WriteElementString("FirstName",heding[28]);
			// Optional header fields such as Initial and SecondLastName are skipped when empty.
			// Fields written unconditionally, like FirstName and LastName, appear as empty
			// elements when their source is "".
			if(heding[27]!=""){
				writer.WriteElementString ("Initial",heding[27]);
			}
			writer.WriteElementString("LastName",heding[26]);
			if(heding[14]!=""){
				writer.WriteElementString("SecondLastName",heding[14]);//segundo Apellido
			}
			if(heding[25]!=""){
				writer.WriteElementString("PostalAddress",heding[25]);//codigo de la direccion
			}
			writer.WriteElementString("PostalAddress2",heding[24]);//Calle o segunda direccion
			writer.WriteElementString("PostalAddressCity",heding[5]);//nueva ciudad de la direccion
			writer.WriteElementString("PostalAddresState",heding[74]);//nuevo estado de la direccion
			if(heding[23]!=""){
				writer.WriteElementString("ZipCode",c.formatoZippxxxx_xxxxEfile(heding[6]));//nuevo codigo del area
			}

			// Sex is M only for "1". Any other value, including an empty one, gives F.
			if(heding[30]=="1"){
				valor="M";
			}else{
				valor="F";
			}
			//heding 30
			writer.WriteElementString("Sex",valor);
			// The date parts are joined with one backslash, since "\\" in C# is a single
			// character. heding[12]="01", [11]="02" and [10]="03" give 01\02\03. The element is
			// skipped when heding[12] is empty, and the spouse date below follows the same rule
			// with heding[8].
			if(heding[12]!=""){
				writer.WriteElementString("TaxPayersDateofBirth",heding[12] + "\\" + heding[11] + "\\" + heding[10]);//fecha de nacimiento
			}
			if(heding[8]!=""){
				writer.WriteElementString("SpousesDateofBirth",heding[8] + "\\" + heding[3] + "\\" + heding[2]);//fecha de cumpleaños conyuge
			}
			// ChangeofAddress is always written: Y for "1", N otherwise.
			if(heding[29]=="1"){
				valor="Y";
			}else{
				valor="N";
				}
				writer.WriteElementString("ChangeofAddress",valor);
			//cambio de direccion
			if(heding[42]!=""){
				// This choice runs only when heding[42] is non-empty: "1" gives S and any other
				// value gives E. An empty heding[42] leaves ReturnLanguage out.
				if(heding[42]=="1"){
				valor="S";
				}else{
				valor="E";
				}
				writer.WriteElementString("ReturnLanguage",valor);
				//leguaje de retorno
			}
			
			writer.WriteElementString("SpouseFirstName",heding[20]);//nombre del conyuge
			if(heding[59]!=""){
				writer.WriteElementString("SpouseInitial",heding[59]);//inicial del conyuge
			}
			if(heding[18]!=""){
				writer.WriteElementString("SpouseLastName",heding[18]);//apellido del conyuge
			}
			if(heding[19]!=""){
				writer.WriteElementString("SpouseSecondLastName",heding[19]);//segundo apellido del conyuge
			}
			writer.WriteElementString("HomeAddress",heding[22]);//codigo de la direccion de la casa
			writer.WriteElementString("HomeAddress2",heding[21]);//direccion de la casa
			writer.WriteElementString("HomeCity",heding[75]);//ciudad de la direccion
			writer.WriteElementString("HomeState",heding[77]);//estado de la direccion
			writer.WriteElementString("HomeAddressZipCode",heding[6]);//area de la direccion del código
			writer.WriteElementString("HomeTelephone",heding[25] + "-" + heding[1]);//telefono del a casa
			writer.WriteElementString("OfficeTelephone", heding[26] + "-" + heding[2]);//telefono del trabajo
			
			writer.WriteElementString("EmailAddress",c.formatearEmail(heding[4]));//correo electronico
			// Ends IndividualInfo. Part1 opens as its sibling under the root element.
			writer.WriteEndElement();//fin del primer tag infividual info
			//inicio del tag part1
			writer.WriteStartElement("Part1");
		// The six Part1 yes/no elements from Parte1[1] to Parte1[6] are always written, each as Y
		// when its flag is "1" and N otherwise.
		if(Parte1[1]=="1"){
				valor="Y";
				writer.WriteElementString("USCitizen",valor);//Indica si es o no ciudadano de EEUU
		}else{
			valor="N";
			writer.WriteElementString("USCitizen",valor);//Indica si es o no ciudadano de EEUU
		}
				if(Parte1[2]=="1"){
				valor="Y";
				writer.WriteElementString("PRResident",valor);//Indica si es o no residente Puerto Rico
		}else{
			valor="N";
				writer.WriteElementString("PRResident",valor);//Indica si es o no residente Puerto Rico

			
			}
		if(Parte1[3]=="1"){
			valor="Y";
				writer.WriteElementString("LotteryIncome",valor);//Inica si tiene o no ingresos de la loteria
		}else{
			valor="N";
				writer.WriteElementString("LotteryIncome",valor);//Inica si tiene o no ingresos de la loteria

			
			}
		if(Parte1[4]=="1"){
				valor="Y";
				
				writer.WriteElementString("RaceTrackWinnings",valor);//ingresos de hipodromo
		}else{
			valor="N";
				writer.WriteElementString("RaceTrackWinnings",valor);//ingresos de hipodromo
			
			}
			if(Parte1[5]=="1"){
				//paradas exentas
				
				writer.WriteElementString("OtherExempt","Y");
			}else{
				writer.WriteElementString("OtherExempt","N");
			}
			if(Parte1[6]=="1"){
				//asumir o deducir pagos
				
				writer.WriteElementString("AsumePayment","Y");
			}else{
				writer.WriteElementString("AsumePayment","N");
			}
			// valor is cleared so that HighestSourceOfIncome is empty when none of Parte1[12] to
			// [15] is set. The checks run in order and a later flag overwrites an earlier one, so
			// [12] and [14] both set gives "I".
			valor="";
		
			if (Parte1[12] == "1")
				valor="G";
			if (Parte1[13]=="1")
				valor="H";
			if (Parte1[14]=="1")
				valor="I";
			if (Parte1[15]=="1")
				valor="J";
			writer.WriteElementString("HighestSourceOfIncome",valor);
			// Occupations come from fCorta1 and are written only when non-empty.
			if(fCorta1[1]!=""){
				writer.WriteElementString("TaxpayerOcupation",fCorta1[1]);//Ocupasion primera de contribuyente 
			}
			if(fCorta1[2]!=""){
				writer.WriteElementString("SpouseOcupation",fCorta1[2]);
			}//ocupacion primera de conyugue

			// A later status flag overwrites an earlier one. With Parte1[8] and Parte1[10] both
			// "1", FillingStatus becomes "4".
			if(Parte1[7]=="1"){
				valor="1";//solo
			}
			if(Parte1[8]=="1"){
				valor="2";//casados unidos
			}
			if(Parte1[9]=="1"){
				valor="3";//casados separados
			}
			if(Parte1[10]=="1"){
				valor="4";//jefe de familia
			}
			writer.WriteElementString("FillingStatus",valor);
			//estaus civil
			valor="";
			// FillInScheduleCO is Y exactly when Parte1[10] is set, the same flag that selects
			// filing status 4.
			if (Parte1[10] == "1")
			valor="Y";
			else
			valor="N";
			writer.WriteElementString("FillInScheduleCO",valor);
			//ScheduleCV
			writer.WriteEndElement();
	// Part2 nests one WagCommAllowTips group holding the per-form pairs, followed by its totals as
	// siblings.
	writer.WriteStartElement("Part2");
				writer.WriteStartElement("WagCommAllowTips");
				// The statement count is written as an attribute, as stored, without the amount
				// conversion used on the child elements.
				writer.WriteAttributeString("NoWithholdingStatements",fCorta1[5]);
				   if(formas!=null){

		// formas and formas2 are read at the same index, so formas2 must be at least as long as
		// formas. The two element names alternate per entry: three entries give IncomeTaxWithheld,
		// WagesCommAllowTips three times over, not two grouped runs.
		for(int n=0;n<formas.Length;n++){
		 writer.WriteElementString("IncomeTaxWithheld",c.tranformatode(formas[n]));
					writer.WriteElementString("WagesCommAllowTips",c.tranformatode(formas2[n]));
		
		}
				}
		
			
					// Closes WagCommAllowTips. The totals and the remaining amounts that follow
					// are direct children of Part2.
					writer.WriteEndElement();
					writer.WriteElementString("TotalIncomeTaxWithheld",c.tranformatode(fCorta1[15]));//suma de los formularios w2 por todo los espacion disponibles
					writer.WriteElementString("TotalWagesCommAllowTips",c.tranformatode(fCorta1[16]));//suma de los fomularios w2 por todo los espacios disponibles
					
					writer.WriteElementString("IncomeTaxWithheld",c.tranformatode(fCorta1[7]));
					writer.WriteElementString("FederalWages",c.tranformatode(fCorta1[6]));
					
				writer.WriteElementString("IncomeAnnuitiesPensions",c.tranformatode(fCorta1[9]));
				writer.WriteElementString("AjustedGrossIncome",c.tranformatode(fCorta1[10]));
				// Closes Part2. Part3 takes its values from fCorta2.
				writer.WriteEndElement();
				//fin del part 2
				//incio de part3
				
				writer.WriteStartElement("Part3");//inicio del tag part3
				// Part3 amounts go through c.tranformatode. Identifiers such as EmployersIdNo,
				// institution names and account numbers are written as stored.
				writer.WriteElementString("AdjustedGrossIncome",c.tranformatode(fCorta2[11]));//ingreso bruto ajustado
				writer.WriteElementString("StdDedPersExeption",c.tranformatode(fCorta2[12]));
				
				
				// Up to three deduction groups, labelled IRA, KEOGH and self-employed by their
				// trailing comments, are written here. Each group appears only when its amount is
				// neither "0" nor "". The groups sit flat inside AditionalDeductions with no
				// wrapper each, so repeated EmployersIdNo elements mark where a new one begins.
				// With all three amounts at "0", the element is empty.
				writer.WriteStartElement("AditionalDeductions");
				//EMPIEZAN LAS DEDUCCIONES ADICIONALES 
				if("0"!=fCorta2[17] && ""!=fCorta2[17])
				{
					writer.WriteElementString("EmployersIdNo",fCorta2[14]);//I.R.A Employer's Identification
					writer.WriteElementString("Amount",c.tranformatode(fCorta2[17]));//I.R.A Amount
					writer.WriteElementString("FinancialInstitutions",fCorta2[18]);//I.R.A Financial Institution's Name
					writer.WriteElementString("AccountNo",fCorta2[19]);//I.R.A Account No.
				}
				if("0"!=fCorta2[21] && ""!=fCorta2[21])
				{
					writer.WriteElementString("EmployersIdNo",fCorta2[20]);//KEOGH Employer's Identification
					writer.WriteElementString("Amount",c.tranformatode(fCorta2[21]));//KEOGH Amount
					writer.WriteElementString("FinancialInstitutions",fCorta2[22]);//KEOGH Financial Institution's Name
					writer.WriteElementString("AccountNo",fCorta2[23]);//KEOGH  Account No.    
				}
				if("0"!=fCorta2[3] && ""!=fCorta2[3])
				{
					writer.WriteElementString("EmployersIdNo",fCorta2[2]);//SELF-EMPLOYED Employer's Identification
					writer.WriteElementString("Amount",c.tranformatode(fCorta2[3]));//SELF-EMPLOYED Amount
					writer.WriteElementString("FinancialInstitutions",fCorta2[4]);//SELF-EMPLOYED Financial Institution's Name
					writer.WriteElementString("AccountNo",fCorta2[5]);//SELF-EMPLOYED  Account No.    
				}
				writer.WriteEndElement();
				//FIN DE LA DEDUCCION ADICIONAL
				writer.WriteElementString("TotContributionsIndRetirementAcct",c.tranformatode(fCorta2[13]));//Total de contributions to individual retirement accounts
				writer.WriteElementString("ContGovPensionretirementSystems",c.tranformatode(fCorta2[24]));
				writer.WriteElementString("DeductionsVeterans",c.tranformatode(fCorta2[25]));
				writer.WriteElementString("OrdinaryNecesaryExpenses",c.tranformatode(fCorta2[26]));
				// The loan group reads fCorta2[28], [29], [1] and [27], in that order. Its
				// identifier therefore comes from the start of the record rather than next to the
				// other loan fields.
				writer.WriteStartElement("AutomobileLoanInterest");
				writer.WriteElementString("Bank",fCorta2[28]);
				writer.WriteElementString("LoanNumber",c.tranformatode(fCorta2[29]));
				writer.WriteElementString("EmployersIdNo",fCorta2[1]);
				writer.WriteElementString("Amount",c.tranformatode(fCorta2[27]));
				writer.WriteEndElement();
				// These deduction lines are written as stored, without the amount conversion used
				// on the elements above.
				writer.WriteElementString("YoungPeopleWork",fCorta2[30]);
				writer.WriteElementString("EducContAcct",fCorta2[31]);
				writer.WriteElementString("PersonalComputerDepend",fCorta2[32]);
				writer.WriteElementString("UniversityOfPuertoRicoFund",fCorta2[7]);
				writer.WriteElementString("DeductionBothWork",fCorta2[33]);
				writer.WriteElementString("TotAdditionalDeductions",fCorta2[35]);
				writer.WriteElementString("TelephoneServicePayment",fCorta2[43]);
				//empiesan las exenciiones DEPENDIENTES 
				
				writer.WriteStartElement("ExemptionDependants");
				//no untiversitarios
	 if(fCorta2[6]==""){fCorta2[6]="0";}
				// NonUniversityTotal is never empty, because the line above first replaces an
				// empty fCorta2[6] with "0".
				writer.WriteElementString("NonUniversityTotal",fCorta2[6]);
				writer.WriteElementString("NonUnversityAmount",c.tranformatode(fCorta2[37]));

				//dependiente untiversidad
				writer.WriteElementString("UniversityTotal",fCorta2[34]);
				writer.WriteElementString("UniversityAmount",c.tranformatode(fCorta2[39]));
				//incapasidad
				writer.WriteElementString("DisabledTotal",c.tranformatode(fCorta2[38]));
				writer.WriteElementString("DisabledAmount",c.tranformatode(fCorta2[40]));
				writer.WriteEndElement();
		
				//TERMINA LAS EXEMPCIONES DEPENDIENTES

				writer.WriteElementString("TotalExemptionDependants",c.tranformatode(fCorta2[36]));//total de exemciones dependientes
				// The totals after ExemptionDependants are siblings inside Part3, which closes
				// right after NetTaxableIncome.
				writer.WriteElementString("TotaldeductionsExemptions",c.tranformatode(fCorta2[41]));
				writer.WriteElementString("NetTaxableIncome",c.tranformatode(fCorta2[42]));
				//fin de la parte 3
				writer.WriteEndElement();
				//inicio de la parte 4
					writer.WriteStartElement("Part4");
				// Part4 draws all of its amounts from fCorta3. Only TransactionNumber is written
				// without c.tranformatode.
				writer.WriteElementString("TaxDetermined",c.tranformatode(fCorta3[1]));
				writer.WriteElementString("CreditSalariedTaxpayers",c.tranformatode(fCorta3[2]));
				writer.WriteElementString("CreditContributionsEducFund",c.tranformatode(fCorta3[3]));//CREDITO CONTRIBUCION 
				writer.WriteElementString("CreditAlternatePowerCar",c.tranformatode(fCorta3[4]));//credito carro poder alturnatico
				writer.WriteElementString("CreditSolarPowerEquip",c.tranformatode(fCorta3[26]));
				writer.WriteElementString("TaxLiability",c.tranformatode(fCorta3[27]));
				// TaxWithheld groups five withholding and credit amounts, fCorta3[5] to [9], and
				// closes before AmounttaxDue.
				writer.WriteStartElement("TaxWithheld");
				
				writer.WriteElementString("TaxWithheldWages",c.tranformatode(fCorta3[5]));
				writer.WriteElementString("TaxWithheldAnnuities",c.tranformatode(fCorta3[6]));
				writer.WriteElementString("CompensatoryCreditForPens",c.tranformatode(fCorta3[7]));
				writer.WriteElementString("CreditForWork",c.tranformatode(fCorta3[8]));
				writer.WriteElementString("TotalTaxWithheld",c.tranformatode(fCorta3[9]));//retencion de impuesto total
				writer.WriteEndElement();
				
				writer.WriteElementString("AmounttaxDue",c.tranformatode(fCorta3[10]));
				writer.WriteElementString("LessAutomaticExtension",c.tranformatode(fCorta3[11]));//menos extencion
				// BalanceTaxDue here and BalancetaxDue further down are different element names,
				// because XML names are case-sensitive. They carry fCorta3[12] and fCorta3[20].
				writer.WriteElementString("BalanceTaxDue",c.tranformatode(fCorta3[12]));
				// LessAmountPaid contains WithReturn, the nested OtherElectronicsTrans pair, then
				// interest, surcharge and penalty amounts. It closes before the second balance
				// element.
				writer.WriteStartElement("LessAmountPaid");
				writer.WriteElementString("WithReturn",c.tranformatode(fCorta3[13]));
				writer.WriteStartElement("OtherElectronicsTrans");
				writer.WriteElementString("TransactionNumber",fCorta3[14]);
				writer.WriteElementString("Amount",c.tranformatode(fCorta3[15]));
				writer.WriteEndElement();
				writer.WriteElementString("Interest",c.tranformatode(fCorta3[16]));
				writer.WriteElementString("Surcharge",c.tranformatode(fCorta3[17]));
				writer.WriteElementString("Penalties",c.tranformatode(fCorta3[18]));
				writer.WriteElementString("AmountSurchargePenalties",c.tranformatode(fCorta3[19]));
				writer.WriteEndElement();
				writer.WriteElementString("BalancetaxDue",c.tranformatode(fCorta3[20]));
				writer.WriteElementString("AmountToBeRefunded",c.tranformatode(fCorta3[21]));
				//fin de la parte 4
				writer.WriteEndElement();
				
				//inicio de la parte 5
				writer.WriteStartElement("Part5");
				// If both flags are "1", Savings wins. If neither is set, TypeAccount is empty.
				valor="";
				if(fCorta3[31]=="1")
					valor="Checks";
				if(fCorta3[32]=="1")
					valor="Savings";
				writer.WriteElementString("TypeAccount",valor);
				writer.WriteElementString("RouteNo",fCorta3[23]);
				writer.WriteElementString("AccountNumber",fCorta3[22]);
				writer.WriteElementString("AccountInNameof",fCorta3[24]);
				writer.WriteElementString("AccountInNameOfSpouse",fCorta3[25]);
				// The preparer fields come from Configuracion. When that record is missing they
				// fall back to vacio and are written as empty elements.
				writer.WriteElementString("SpecialistsName",Configuracion[1]);
				writer.WriteElementString("NameFirmBusiness",Configuracion[3]);
				
				
				writer.WriteElementString("RegistrationNo",Configuracion[12]);
				
				writer.WriteElementString("EmployersIdentificationNo",Configuracion[11]);
				// SelfEmployed is Y only when Configuracion[16] is "1".
				if(Configuracion[16]=="1"){
				valor="Y";
					//SELF
				}
				else{
				valor="N";
				}
				writer.WriteElementString("SelfEmployed",valor);

				writer.WriteElementString("Address",Configuracion[4]);
				writer.WriteElementString("Date",fc.fechahuyEfile());
				
				// TaxReturnPrepPayment is always written empty.
				writer.WriteElementString("TaxReturnPrepPayment","");
				//fin de la parte 5
				writer.WriteEndElement();
				// ScheduleA1 is written only when TipoAnejA1 is true and its record exists.
				// Otherwise nothing at all appears for it, not even an empty element.
				bool anejo=TipoAnejA1;
					if(anejo){
					string [] Tvar;
					 Tvar=c.BinRecordLectorI(clienteid+AnejA1,Servidor);
					if(Tvar!=null)
					{
						writer.WriteStartElement("ScheduleA1");
						
						writer.WriteStartElement("Part1");

						// HeadofHousehold is always opened and closed, and is filled only when
						// Tvar[1], the name, is non-empty.
						writer.WriteStartElement("HeadofHousehold");
						if(Tvar[1]!=""){

							writer.WriteElementString ("Name", Tvar[1]);
				// An empty initial becomes "-". The value is stored back into Tvar[2] before it is
				// written.
				if(Tvar[2]==""){Tvar[2]="-";}
				writer.WriteElementString("Initial",Tvar[2]);
							//NOMBRE 
							writer.WriteElementString("LastName",Tvar[3]);
							//APELLIDO  
							writer.WriteElementString("SecondLastName",Tvar[4]);
							// Relationship comes from Tvar[6], while Category is the fixed value
							// J. The date of birth follows from Tvar[5], and the SSN from Tvar[7].
							writer.WriteElementString("Relationship",Tvar[6]);
							//RELACION 
							writer.WriteElementString("Category","J");
							//CATEGORIA 
							writer.WriteElementString("DateOfBirth",Tvar[5]);
							//FECHA DE NAC
							writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[7]));
							//SEGURO SOC
						}
							// Closes HeadofHousehold. Dependents opens next as its sibling inside
							// Part1.
							writer.WriteEndElement();
							//INICIO DE PROGRAMACION DE DEPENDENTS
							writer.WriteStartElement("Dependents");
							//dep1
						if(Tvar[8]!=""){
				// Dependent slots k from 0 to 8 start at 8+8k. Each holds name, initial, last
				// name, second last name, date of birth, relationship, category and SSN at offsets
				// 0 to 7, so the ninth slot starts at 72 and ends at 79. A slot is written only
				// when its name is non-empty, with relationship and category output before the
				// date. All slots share the single Dependents element with no wrapper per person.
				writer.WriteElementString("Name",Tvar[8]);
				// Unlike the head of household, an empty dependent initial is written as "-"
				// without changing Tvar.
				if(Tvar[9]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[9]);
				}
				writer.WriteElementString("LastName",Tvar[10]);
				writer.WriteElementString("SecondLastName",Tvar[11]);
				writer.WriteElementString("Relationship",Tvar[13]);
				//RELACION 
				writer.WriteElementString("Category",Tvar[14]);
				//CATEGORIA 
				writer.WriteElementString("DateOfBirth",Tvar[12]);
				//FECHA DE NAC 
				writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[15]));
						
				//SEGURO SOCIAL 
						}
						//dep2
				if(Tvar[16]!=""){
				
				writer.WriteElementString("Name",Tvar[16]);
				if(Tvar[17]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[17]);
				}
				writer.WriteElementString("LastName",Tvar[18]);
				writer.WriteElementString("SecondLastName",Tvar[19]);
				writer.WriteElementString("Relationship",Tvar[21]);
				writer.WriteElementString("Category",Tvar[22]);
				writer.WriteElementString("DateOfBirth",Tvar[20]);
				writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[23]));
						
						}
						//dep3
			if(Tvar[24]!=""){
				writer.WriteElementString("Name",Tvar[24]);
				if(Tvar[25]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[25]);
				}
				writer.WriteElementString("LastName",Tvar[26]);
				writer.WriteElementString("SecondLastName",Tvar[27]);
				writer.WriteElementString("Relationship",Tvar[29]);
				writer.WriteElementString("Category",Tvar[30]);
				writer.WriteElementString("DateOfBirth",Tvar[28]);
				writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[31]));
						
						}
						//dev4	
			if(Tvar[32]!=""){
				writer.WriteElementString("Name",Tvar[32]);
				if(Tvar[33]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[33]);
				}
				writer.WriteElementString("LastName",Tvar[34]);
				writer.WriteElementString("SecondLastName",Tvar[35]);
				writer.WriteElementString("Relationship",Tvar[37]);
				writer.WriteElementString("Category",Tvar[38]);
				writer.WriteElementString("DateOfBirth",Tvar[36]);
				writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[39]));
						
						}
						//dependiente 5
			if(Tvar[40]!=""){
				
				writer.WriteElementString("Name",Tvar[40]);
				if(Tvar[41]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[41]);
				}
				writer.WriteElementString("LastName",Tvar[42]);
				writer.WriteElementString("SecondLastName",Tvar[43]);
				writer.WriteElementString("Relationship",Tvar[45]);
				writer.WriteElementString("Category",Tvar[46]);
				writer.WriteElementString("DateOfBirth",Tvar[44]);
				writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[47]));
						
						}
						//dependiente 6
							if(Tvar[48]!=""){
			writer.WriteElementString("Name",Tvar[48]);
				if(Tvar[49]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[49]);
				}
				writer.WriteElementString("LastName",Tvar[50]);
				writer.WriteElementString("SecondLastName",Tvar[51]);
				writer.WriteElementString("Relationship",Tvar[53]);
				writer.WriteElementString("Category",Tvar[54]);
				writer.WriteElementString("DateOfBirth",Tvar[52]);
				writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[55]));
						
						}
							//dependiente 7
							if(Tvar[56]!=""){
							
			writer.WriteElementString("Name",Tvar[56]);
				if(Tvar[57]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[57]);
				}
				writer.WriteElementString("LastName",Tvar[58]);
				writer.WriteElementString("SecondLastName",Tvar[59]);
				writer.WriteElementString("Relationship",Tvar[61]);
				writer.WriteElementString("Category",Tvar[62]);
				writer.WriteElementString("DateOfBirth",Tvar[60]);
				writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[63]));
						
							}
							//dependiente 8
						if(Tvar[64]!=""){
						
				writer.WriteElementString("Name",Tvar[64]);
				if(Tvar[65]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[65]);
				}
				writer.WriteElementString("LastName",Tvar[66]);
				writer.WriteElementString("SecondLastName",Tvar[67]);
				writer.WriteElementString("Relationship",Tvar[69]);
				writer.WriteElementString("Category",Tvar[70]);
				writer.WriteElementString("DateOfBirth",Tvar[68]);
				writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[71]));
						
						}
						//dependiente 9
					if(Tvar[72]!=""){
						
						
				writer.WriteElementString("Name",Tvar[72]);
				if(Tvar[73]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[73]);
				}
				writer.WriteElementString("LastName",Tvar[74]);
				writer.WriteElementString("SecondLastName",Tvar[75]);
				writer.WriteElementString("Relationship",Tvar[77]);
				writer.WriteElementString("Category",Tvar[78]);
				writer.WriteElementString("DateOfBirth",Tvar[76]);
			    writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[79]));
						
						}

						//fin de la programacion de el depenndiente la parte 1 del scheduleA1
						writer.WriteEndElement();
						// Closes Part1 of ScheduleA1. The line above closed Dependents.
						writer.WriteEndElement();
						//inicio de la parte 2 del ScheduleA1
						writer.WriteStartElement("Part2");//primero se imprime la parte 2
						// Up to three beneficiaries start at 80, 91 and 102, eleven fields each.
						// The fields are name, initial, last name, second last name, date of
						// birth, relationship, SSN, institution, account, employer id and amount.
						// A beneficiary is written only when its name is non-empty, and
						// RelationshipDescription is always empty.
						writer.WriteStartElement("BeneficiariesEducationalContribution");
						if(Tvar[80]!=""){
							//beneficiario 1
							writer.WriteElementString("Name",Tvar[80]);
							if(Tvar[81]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[81]);
								

							}
							writer.WriteElementString("LastName",Tvar[82]);
							
							//NOMBRE 
							writer.WriteElementString("SecondLastName",Tvar[83]);
							
							//APELLIDO Y SEGUNDO APELLIDO 
							writer.WriteElementString("DateOfBirth",Tvar[84]);
							
							//FECHA DE NAC 
							writer.WriteElementString("Relationship",Tvar[85]);
							
							//PARANTESCO 
							writer.WriteElementString("RelationshipDescription","");
							writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[86]));//SEGURO SOCIAL 
							writer.WriteElementString("FinancialInstitution",Tvar[87]);
							
							//INSTITUCION FINANCIERA 
							writer.WriteElementString("AccountNumber",Tvar[88]);
							
							writer.WriteElementString("EmployersIdNo",Tvar[89]);
							
							writer.WriteElementString("ContributedAmount",Tvar[90]);
				
							
							
							
						}
						//beneficiario 2
						if(Tvar[91]!=""){
							writer.WriteElementString("Name",Tvar[91]);
							if(Tvar[92]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[92]);
				}
							
							writer.WriteElementString("LastName",Tvar[93]);
							
							//NOMBRE 
							writer.WriteElementString("SecondLastName",Tvar[94]);
							
							//APELLIDO Y SEGUNDO APELLIDO 
							writer.WriteElementString("DateOfBirth",Tvar[95]);
							
							//FECHA DE NAC 
							writer.WriteElementString("Relationship",Tvar[96]);
							writer.WriteElementString("RelationshipDescription","");
							
							//PARANTESCO 
							writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[97]));
							
							//SEGURO SOCIAL 
							writer.WriteElementString("FinancialInstitution",Tvar[98]);
							
							//INSTITUCION FINANCIERA 
							writer.WriteElementString("AccountNumber",Tvar[99]);
							
					writer.WriteElementString("EmployersIdNo",Tvar[100]);
							
							
							writer.WriteElementString("ContributedAmount",Tvar[101]);
							
							
							
							
						}
						//beneficiario3
						if(Tvar[102]!=""){
							writer.WriteElementString("Name",Tvar[102]);
							if(Tvar[103]==""){
				writer.WriteElementString("Initial","-");
				}else{
				writer.WriteElementString("Initial",Tvar[103]);
				}
							
					writer.WriteElementString("LastName",Tvar[104]);
							
							//NOMBRE 
						writer.WriteElementString("SecondLastName",Tvar[105]);
							
							//APELLIDO Y SEGUNDO APELLIDO 
					writer.WriteElementString("DateOfBirth",Tvar[106]);
							
						//FECHA DE NAC 
				writer.WriteElementString("Relationship", Tvar[107]);
							
							//PARANTESCO 
							writer.WriteElementString("RelationshipDescription","");
							
					writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[108]));
							
							//SEGURO SOCIAL 
							writer.WriteElementString("FinancialInstitution",Tvar[109]);
							
							//INSTITUCION FINANCIERA 
				writer.WriteElementString("AccountNumber",Tvar[110]);
							
				writer.WriteElementString("EmployersIdNo",Tvar[111]);
				writer.WriteElementString("ContributedAmount",Tvar[112]);
						
						}
						//fin de beneificiarios
						
						writer.WriteEndElement();
				// TotalContributions reads Tvar[113]. The A1 record therefore needs at least 114
				// entries whenever it exists.
				writer.WriteElementString("TotalContributions",Tvar[113]);
						
						//fin de la parte 2 de ScheduleA1
						writer.WriteEndElement();
						//FIN DE SCHEDULE A1
						writer.WriteEndElement();
					}
					}
				
				
				
				
				
				
				TipoAnejCH=false;
				bool anejoCH=TipoAnejCH;
					if(anejoCH){
					string [] Tvar;
					 Tvar=c.BinRecordLectorI(clienteid+AnejoCH,Servidor);
					if(Tvar!=null)
					{
						writer.WriteStartElement("ScheduleCH");
						writer.WriteStartElement("Part1");
						writer.WriteElementString("NameParent",Tvar[1]);
						if(Tvar[2]!=""){
							writer.WriteElementString("NameOfChild",Tvar[2]);
						}
						if(Tvar[3]!=""){
							writer.WriteElementString("NameOfChild",Tvar[3]);
						}
						if(Tvar[4]!=""){
							writer.WriteElementString("NameOfChild",Tvar[4]);
						}
						if(Tvar[5]!=""){
							writer.WriteElementString("NameOfChild",Tvar[5]);
						}
						if(Tvar[6]!=""){
							writer.WriteElementString("NameOfChild",Tvar[6]);
						}
						writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[7]));
						writer.WriteElementString("Date",Tvar[8]);
						writer.WriteEndElement();
						//fin del part1
						//parte 2
						writer.WriteStartElement("Part2");
						writer.WriteElementString("NameParent",Tvar[9]);
						writer.WriteElementString("TaxableYearsSpecify",Tvar[10]);
						
						if(Tvar[11]!=""){
							writer.WriteElementString("NameOfChild",Tvar[2]);
						}
						if(Tvar[12]!=""){
							writer.WriteElementString("NameOfChild",Tvar[3]);
						}
						if(Tvar[13]!=""){
							writer.WriteElementString("NameOfChild",Tvar[4]);
						}
						if(Tvar[14]!=""){
							writer.WriteElementString("NameOfChild",Tvar[5]);
						}
						if(Tvar[15]!=""){
							writer.WriteElementString("NameOfChild",Tvar[6]);
						}
						writer.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(Tvar[16]));
						writer.WriteElementString("Date",Tvar[17]);
						
						
						writer.WriteEndElement();
						//FIN DEL PART 2
						writer.WriteEndElement();
					}
					}
				// Setting TipoAnejCO to true before reading it means this block depends only on
				// whether the AnejoCO record is found. The field also stays true after this
				// method.
				TipoAnejCO=true;
				bool anejoCO= TipoAnejCO;
				if(anejoCO){
					// formas, formas2 and Parte1 are reassigned here to the schedule records.
					// Their earlier contents were already written in Part1 and Part2.
					formas=c.BinRecordLectorI(clienteid+AnejoCO,Servidor);
					if(formas!=null)
					{
						// Only formas is checked for null. retener, formas2 and Parte1 have their
						// Length read below, so they must exist whenever the main schedule record
						// does.
						string[] retener=c.BinRecordLectorI(clienteid+AnejoCOW,Servidor);
						formas2=c.BinRecordLectorI(clienteid+AnejoCOY,Servidor);
						Parte1=c.BinRecordLectorI(clienteid+AnejoCOX,Servidor);
						
						writer.WriteStartElement("ScheduleCO");
						writer.WriteStartElement("Item1");
						writer.WriteStartElement("ColumnA");
						writer.WriteStartElement("TaxWithHeld");
						
						// Entries equal to "0" are skipped, but empty strings are still written.
						// {"0","150",""} gives two Amount elements, "150" and an empty one.
						// Columns B and C below use the same rule on formas2 and Parte1.
						for (int a=0;a<retener.Length;a++)
						{
							if(retener[a]!="0"){
								writer.WriteElementString("Amount",retener[a]);
							}
							
						}
						
						
						writer.WriteEndElement();
						//fin de la rectencion de los canditade amounts taxholding
						writer.WriteElementString("Total",formas [5]);//total taxholding columa a
						writer.WriteEndElement();//fin de taxhold
						
						writer.WriteStartElement("ColumnB");
						writer.WriteStartElement("TaxPayer");//inicio de la rectencion de los valores
						//candidadte column b
						for (int a=0;a<formas2.Length;a++)
						{
							if(formas2[a]!="0")
							{
								writer.WriteElementString("Amount",formas2[a]);
								
							}
							
						}
						//valores
						writer.WriteEndElement();
						//total de taxholding columna b
						writer.WriteElementString("Total",formas [6]);
						writer.WriteEndElement();
						writer.WriteStartElement("ColumnC");
						writer.WriteStartElement("Spouse");
						//candidate column c
						for (int a=0;a<Parte1.Length;a++)
						{
							if(Parte1[a]!="0"){
								writer.WriteElementString("Amount",Parte1[a]);
							}
							
						}
						
						writer.WriteEndElement();
						writer.WriteElementString("Total",formas [7]);
						writer.WriteEndElement();
						//line A
						writer.WriteElementString("TotalWithHoldinStatements",formas [1]);
						writer.WriteEndElement();
						//fin de la parte 1
						//line b
					
						writer.WriteStartElement("Item2");
						// Item2 takes all three columns from formas[8] to [10]. Items 3 and 4 take
						// only columns B and C, from [11] to [14].
						writer.WriteElementString("ColumnA",formas [8]);//total candidate amount
						writer.WriteElementString("ColumnB",formas [9]);//total candidate amount
						writer.WriteElementString("ColumnC",formas [10]);//total candidate amount
						//line c
						
						writer.WriteEndElement();
						writer.WriteStartElement("Item3");
						writer.WriteElementString("ColumnB",formas [11]);//total candidate amount
						writer.WriteElementString("ColumnC",formas [12]);//total candidate amount
						
						writer.WriteEndElement();
						//line d
						writer.WriteStartElement("Item4");
						writer.WriteElementString("ColumnB",formas [13]);//total candidate amount
						writer.WriteElementString("ColumnC",formas [14]);//total candidate amount
						writer.WriteEndElement();
						//line e
						writer.WriteStartElement("Item5");
						// Both Item5 columns are the same fixed literal and are not read from any
						// record.
						writer.WriteElementString("ColumnB","3075");//total candidate amount
						writer.WriteElementString("ColumnC","3075");//total candidate amount
						
						writer.WriteEndElement();
						//line 6
						writer.WriteStartElement("Item6");
						//column a
						writer.WriteStartElement("A");
						writer.WriteStartElement("List");
						// Item6 A lists up to three accounts, in groups of four at 15, 19 and 23:
						// employer id, amount, institution and account number. A group is written
						// only when its employer id is non-empty.
						if(formas [15]!=""){
							writer.WriteElementString("EmployersIdNo",formas [15]);
							writer.WriteElementString("Amount",formas [16]);
							writer.WriteElementString("FinancialInstitution",formas [17]);
							writer.WriteElementString("AccountNumber",formas [18]);
							
							}
						
						if(formas [19]!=""){
							writer.WriteElementString("EmployersIdNo",formas [19]);
							writer.WriteElementString("Amount",formas [20]);
							writer.WriteElementString("FinancialInstitution",formas [21]);
							writer.WriteElementString("AccountNumber",formas [22]);
						}
							if(formas [23]!=""){
								writer.WriteElementString("EmployersIdNo",formas [23]);
								writer.WriteElementString("Amount",formas [24]);
								writer.WriteElementString("FinancialInstitution",formas [25]);
								writer.WriteElementString("AccountNumber",formas [26]);
							}
						
						
							writer.WriteEndElement();
						// The Total pair, formas[27] and [28], sits inside A after its List. A
						// closes on the next end call.
						writer.WriteStartElement("Total");
						writer.WriteElementString("ColumnB",formas [27]);
						writer.WriteElementString("ColumnC",formas [28]);
						writer.WriteEndElement();
						
						
						writer.WriteEndElement();
						//line B
						writer.WriteStartElement("B");
						// Lines B, C and D each take a column B and column C pair in sequence,
						// from formas[29] to [34].
						writer.WriteElementString("ColumnB",formas [29]);
						writer.WriteElementString("ColumnC",formas [30]);
						writer.WriteEndElement();
						//line C
						writer.WriteStartElement("C");
						writer.WriteElementString("ColumnB",formas [31]);
						writer.WriteElementString("ColumnC",formas [32]);
						writer.WriteEndElement();
						//line D

						writer.WriteStartElement("D");
						writer.WriteElementString("ColumnB",formas [33]);
						writer.WriteElementString("ColumnC",formas [34]);
						writer.WriteEndElement();
						//line E
						writer.WriteStartElement("E");
						writer.WriteElementString("FinancialInstitution",formas [35]);
						writer.WriteElementString("LoanNumber",formas [36]);// item 6 b loann
						// Line E reads formas[67], so the schedule record needs at least 68
						// entries. Its column values then continue the sequence at 37 and 38.
						writer.WriteElementString("EmployersIdNo",formas [67]);
						writer.WriteElementString("ColumnB",formas [37]);// item 6 column b
						writer.WriteElementString("ColumnC",formas [38]);//item 6 column c
						writer.WriteEndElement();
						//linea F
						writer.WriteStartElement("F");
						// Lines F to J continue the pairs from formas[39] to [48]. Item6 closes
						// after J.
						writer.WriteElementString("ColumnB",formas [39]);
						writer.WriteElementString("ColumnC",formas [40]);
						writer.WriteEndElement();
						//line g
						writer.WriteStartElement("G");
						writer.WriteElementString("ColumnB",formas [41]);
						writer.WriteElementString("ColumnC",formas [42]);
						writer.WriteEndElement();
						//line h
						writer.WriteStartElement("H");
						writer.WriteElementString("ColumnB",formas [43]);
						writer.WriteElementString("ColumnC",formas [44]);
						writer.WriteEndElement();
						//line i
						writer.WriteStartElement("I");
						writer.WriteElementString("ColumnB",formas [45]);
						writer.WriteElementString("ColumnC",formas [46]);
						writer.WriteEndElement();
						//line j
						writer.WriteStartElement("J");
						writer.WriteElementString("ColumnB",formas [47]);
						writer.WriteElementString("ColumnC",formas [48]);
						writer.WriteEndElement();
					
						writer.WriteEndElement();	//fin del item 6 
						//item7
						writer.WriteStartElement("Item7");
						writer.WriteElementString("ColumnB",formas [49]);
						writer.WriteElementString("ColumnC",formas [50]);
						writer.WriteEndElement();
						//iten 8
						writer.WriteStartElement("Item8");
						//line a
						writer.WriteStartElement("LineA");
						// Item8 lines A to C each write a Total and an Amount, from formas[51] to
						// [56]. Line D has one Amount at 57, and line E has a column pair at 58
						// and 59.
						writer.WriteElementString("Total",formas [51]);
						writer.WriteElementString("Amount",formas [52]);
						writer.WriteEndElement();
						//linea b
						writer.WriteStartElement("LineB");
						writer.WriteElementString("Total",formas [53]);
						writer.WriteElementString("Amount",formas [54]);
						writer.WriteEndElement();
						//linea c
						writer.WriteStartElement("LineC");
						writer.WriteElementString("Total",formas [55]);
						writer.WriteElementString("Amount",formas [56]);
						writer.WriteEndElement();
						//line d
						writer.WriteStartElement("LineD");
						writer.WriteElementString("Amount",formas [57]);
						writer.WriteEndElement();
						//line e
						writer.WriteStartElement("LineE");
						writer.WriteElementString("ColumnB",formas [58]);
						writer.WriteElementString("ColumnC",formas [59]);
						writer.WriteEndElement();
						writer.WriteEndElement();
						//fin del item 8
						//iten 9
						writer.WriteStartElement("Item9");
						// Items 9 to 11 take column pairs from formas[60] to [65], and Item12 a
						// single total at 66. The end call after Item12 closes ScheduleCO.
						writer.WriteElementString("ColumnB",formas [60]);
						writer.WriteElementString("ColumnC",formas [61]);
						writer.WriteEndElement();
						//item 10
						writer.WriteStartElement("Item10");
						writer.WriteElementString("ColumnB",formas [62]);
						writer.WriteElementString("ColumnC",formas [63]);
						writer.WriteEndElement();
						//item 11
						writer.WriteStartElement("Item11");
						writer.WriteElementString("ColumnB",formas [64]);
						writer.WriteElementString("ColumnC",formas [65]);
						writer.WriteEndElement();
						//item 12
						writer.WriteStartElement("Item12");
						writer.WriteElementString("Total",formas [66]);
						
						writer.WriteEndElement();
						
						writer.WriteEndElement();
					}
					}
			
				// As with TipoAnejCO, forcing the flag to true leaves only the record lookup to
				// decide whether ScheduleH is written.
				TipoAnejH=true;
				bool anejoH=TipoAnejH;
					if(anejoH){
					// formas is reused once more, now for the pension forms. The schedule values
					// before it were already written.
					formas = c.BinRecordLectorI(clienteid+AnejoH,Servidor);
					if(formas!=null)
					{
						for(int a=0;a<formas.Length;a++)
						{
							// The record holds one block per pension form, each starting with a
							// DSP marker and followed by 58 fields at offsets 1 to 58 from
							// it. A block is written only when the field at offset 49 is filled
							// in. Reading that field means at least 49 entries must follow every
							// marker, or the index fails. Each block produces its own ScheduleH
							// element, so several forms give several sibling ScheduleH elements.
							if((DSP==formas[a])&&(formas[a+49]!=""))
							{
								writer.WriteStartElement("ScheduleH");
								writer.WriteStartElement("Form");
								if(formas!=null){
								    valor="";
                                    // Within each group, a later flag overwrites an earlier one,
                                    // and valor is cleared before each group. Flags 51 and 52 both
                                    // "1" give Spouse, and neither set gives an empty
                                    // RecipientPension.
                                    if (formas[51 + a] == "1")
                                    {
                                        valor = "TaxPayer";
                                       
                                    }
                                    if (formas[52 + a] == "1")
                                    {
                                        valor = "Spouse";
                                            
                                    }
                                    writer.WriteElementString("RecipientPension", valor);
                                    valor = "";
                                    // PensionGranted checks 56, 57 and 58 in order, so Private
                                    // wins whenever 58 is "1".
                                    if (formas[56 + a] == "1")
                                    {
                                        valor = "Ela";
                                    }
                                    if (formas[57 + a] == "1")
                                    {
                                        valor = "Federal";
                                    }
                                    if (formas[58 + a] == "1")
                                    {
                                        valor = "Private";
                                    }
                                    writer.WriteElementString("PensionGranted", valor);
                                    valor = "";
                                    // The place value computed here is written just after this
                                    // inner block, as PlaceServicePerformed.
                                    if (formas[53 + a] == "1")
                                    {
                                        valor = "PR";
                                    }
                                    if (formas[54 + a] == "1")
                                    {
                                        valor = "USA";
                                    }
                                    if (formas[55 + a] == "1")
                                    {
                                        valor = "Other";
                                    }

                                }
								writer.WriteElementString("PlaceServicePerformed",valor);
								
								// The date parts are joined in reverse storage order. Offsets 1, 2
								// and 3 holding "a", "b", "c" give "c-b-a".
								writer.WriteElementString("DateReceivingPension",formas[3+a] + "-" + formas[2+a] + "-" + formas[1+a]);
							writer.WriteStartElement("Part1");
								writer.WriteElementString("CostAnnuity",formas[5+a]);
								// The first Year and Amount pair, offsets 19 and 23, is always
								// written. Pairs 20/24, 21/25, 22/26 and 44/43 follow, each only
								// when its year is non-empty, and then one more Amount from offset
								// 6. All of them sit flat, so Year and Amount simply alternate.
								writer.WriteStartElement("PensionReceivedPreviousYRS");
								writer.WriteElementString("Year",formas[19+a]);
								writer.WriteElementString("Amount",formas[23+a]);
								if(formas[20+a]!=""){
									writer.WriteElementString("Year",formas[20+a]);
									writer.WriteElementString("Amount",formas[24+a]);
								}
								if(formas[21+a]!=""){
									writer.WriteElementString("Year",formas[21+a]);
									writer.WriteElementString("Amount",formas[25+a]);
								}
								if(formas[22+a]!=""){
									writer.WriteElementString("Year",formas[22+a]);
									writer.WriteElementString("Amount",formas[26+a]);
								}
								if(formas[44+a]!=""){
									writer.WriteElementString("Year",formas[44+a]);
									writer.WriteElementString("Amount",formas[43+a]);
								}
								writer.WriteElementString("Amount",formas[6+a]);
								writer.WriteEndElement();
								// Less holds two groups built the same way. A.TaxablePension uses
								// years 27 to 30 with amounts 31 to 34, the pair 46/45 and a final
								// amount at 7. B.TaxExempt uses 35 to 38 with 39 to 42, the pair
								// 48/47 and a final amount at 8.
								writer.WriteStartElement("Less");
								writer.WriteStartElement("A.TaxablePension");
								writer.WriteElementString("Year",formas[27+a]);
								writer.WriteElementString("Amount",formas[31+a]);
								if(formas[28+a]!=""){
									writer.WriteElementString("Year",formas[28+a]);
									writer.WriteElementString("Amount",formas[32+a]);
								}
								if(formas[29+a]!=""){
									writer.WriteElementString("Year",formas[29+a]);
									writer.WriteElementString("Amount",formas[33+a]);
								}
								if(formas[30+a]!=""){
									writer.WriteElementString("Year",formas[30+a]);
									writer.WriteElementString("Amount",formas[34+a]);
								}
								if(formas[46+a]!=""){
									writer.WriteElementString("Year",formas[46+a]);
									writer.WriteElementString("Amount",formas[45+a]);
								}
								writer.WriteElementString("Amount",formas[7+a]);
								writer.WriteEndElement();
								writer.WriteStartElement("B.TaxExempt");
								writer.WriteElementString("Year",formas[35+a]);
								writer.WriteElementString("Amount",formas[39+a]);
								if(formas[36+a]!=""){
									writer.WriteElementString("Year",formas[36+a]);
									writer.WriteElementString("Amount",formas[40+a]);
								}
								if(formas[37+a]!=""){
									writer.WriteElementString("Year",formas[37+a]);
									writer.WriteElementString("Amount",formas[41+a]);
								}
								if(formas[38+a]!=""){
									writer.WriteElementString("Year",formas[38+a]);
									writer.WriteElementString("Amount",formas[42+a]);
								}
								if(formas[48+a]!=""){
									writer.WriteElementString("Year",formas[48+a]);
									writer.WriteElementString("Amount",formas[47+a]);
								}
								writer.WriteElementString("Amount",formas[8+a]);
								writer.WriteEndElement();
								writer.WriteEndElement();
								// Less is closed by now. Total, CostPension and CostRecovered are
								// the last children of Part1.
								writer.WriteElementString("Total",formas[9+a]);
								writer.WriteElementString("CostPension",formas[10+a]);
								writer.WriteElementString("CostRecovered",formas[11+a]);

								writer.WriteEndElement();
								
							// Part2 writes offsets 12 to 18 in order, as stored.
							writer.WriteStartElement("Part2");

								writer.WriteElementString("TotalAmountReceived",formas[12+a]);
								writer.WriteElementString("TaxExemptAmount",formas[13+a]);
								writer.WriteElementString("PensionIncomeLess",formas[14+a]);
					writer.WriteElementString("CostRecovered",formas[15+a]);
					writer.WriteElementString("PensionIncomeExcess",formas[16+a]);
		writer.WriteElementString("TaxablePensionIncome",formas[17+a]);

		writer.WriteElementString("TaxWithheldOnAnnuity",formas[18+a]);
								// These three end calls close Part2, Form and ScheduleH. The loop
								// then resumes at a+1 and scans for the next marker.
								writer.WriteEndElement();
								writer.WriteEndElement();
								writer.WriteEndElement();
							}
						}
					}
					}
				// ScheduleI depends only on TipoAnejI. When its records are missing they fall back
				// to vacio, and the schedule is still written with empty values.
				bool anejoI=TipoAnejI;
					if(anejoI){
					string[] Est;
					 Est= c.BinRecordLectorI(clienteid+AnejoI,Servidor);
					if(Est==null)
						Est=vacio;
					for(int a=0;a<Est.Length;a++){
						Est[a].Trim();
					}
					string [] Fest= c.BinRecordLectorI(clienteid+AnejoI2,Servidor);
					if(Fest==null)
						Fest=vacio;	
					for(int a=0;a<Fest.Length;a++){
						Fest[a].Trim();
					}
					
						if(Est!=null)
					{
						// Each block is 40 entries wide. a=0 is labelled TaxPayer and a=40 Spouse.
						// With the 200-entry vacio, a runs 0, 40, 80, 120 and 160, giving five
						// ScheduleI elements, three of them with an empty FillIn. Each block reads
						// up to Est[a+22], so an 80-entry record gives two blocks, the last
						// reading index 62.
						for(int a=0;a<Est.Length;a+=40)
						{
						
							writer.WriteStartElement("ScheduleI");
							
						valor="";
						if(a==0){
							valor="TaxPayer";
						}
						if(a==40){
							valor="Spouse";
						}
						
							
								// FillIn is empty for any block past the second. Such a block also
								// writes no depreciation rows, because valor matches neither
								// owner.
								writer.WriteElementString("FillIn",valor);
						//inicio de la parte 1
							writer.WriteStartElement("Part1");
							
							// Meals and entertainment come from block offsets 1 to 5, and other
							// expenses from 6 to 16.
							writer.WriteStartElement("MealsEntertainment");
							writer.WriteElementString("TotalExpenses",c.tranformatode (Est[1+a]));
							
							writer.WriteElementString("ReimbursedExpenses",c.tranformatode (Est[2+a]));
							
							writer.WriteElementString("Difference1B",c.tranformatode (Est[3+a]));
							
							
							writer.WriteElementString("Difference1A",c.tranformatode (Est[4+a]));
							
							
							writer.WriteElementString("Enter50percent",c.tranformatode (Est[5+a]));
							
							writer.WriteEndElement();
							//Expenses de ScheduleI
							
							writer.WriteStartElement("OtherExpenses");
							writer.WriteElementString("CostMaintenanceUniforms",c.tranformatode (Est[6+a]));
							writer.WriteElementString("UnionDues",c.tranformatode (Est[7+a]));
							writer.WriteElementString("EducationMaterials",c.tranformatode (Est[8+a]));
							writer.WriteElementString("TechicalBooks",c.tranformatode (Est[9+a]));
							writer.WriteElementString("EducationalImprovements",c.tranformatode (Est[10+a]));
							writer.WriteElementString("Depreciation",c.tranformatode (Est[11+a]));
							writer.WriteElementString("OtherExpenses",c.tranformatode (Est[12+a]));
							writer.WriteElementString("TotalOtherExpenses",c.tranformatode (Est[13+a]));
							writer.WriteElementString("ReimbursementExpenses",c.tranformatode (Est[14+a]));
				
							writer.WriteElementString("Diference",c.tranformatode (Est[15+a]));
							
				
							writer.WriteElementString("Line2hExceeds",c.tranformatode (Est[16+a]));
							
							
							writer.WriteEndElement();
							
							// Offsets 17 to 22 are written as direct children of Part1 after
							// OtherExpenses closes.
							writer.WriteElementString("TotalOrdinary",c.tranformatode(Est[17+a]));
							
							
							writer.WriteElementString("WagesCommissions",c.tranformatode (Est[18+a]));
							
							writer.WriteElementString("FederalGovermentWages",c.tranformatode (Est[19+a]));
							
							writer.WriteElementString("TotalWages",c.tranformatode (Est[20+a]));
							
							writer.WriteElementString("MultiplyLine6",c.tranformatode (Est[21+a]));
							
							writer.WriteElementString("DeductionOrdinaryExpenses",c.tranformatode (Est[22+a]));
							
						
							writer.WriteEndElement();
							//FIN DE LA PARTE 1
					
						//inicio de la partet 2
							
							writer.WriteStartElement("Part2");
							writer.WriteStartElement("DetailsOfDepreciation");
							
							// margen starts at zero in each block, so the taxpayer and spouse
							// totals are kept apart.
							long margen=0;
				
							
							
							if(Fest!=null){
							// Fest rows are nine fields wide, and the owner field at i+8 is "1"
							// for the taxpayer and "2" for the spouse. A row is written only in
							// its owner's block and only when its first field is non-empty.
							// Because && stops early, Fest[i+8] is read only for such rows, so a
							// trailing partial row with an empty first field is not indexed past
							// the end.
							for(int i=0;i<Fest.Length;i=i+9)
							{
								//line 1 property
								if(valor=="TaxPayer"){
								if(Fest[i]!="" && Fest[i+8]=="1" ){
									writer.WriteElementString("PropertyClassification",Fest[i]);//line 1 propery
									// The three date parts are joined with "/", in the order i+1,
									// i+2, i+3.
									writer.WriteElementString("DateAcquired",Fest[i+1] + "/" + Fest[i+2] + "/" + Fest[i+3]);//line 2 date
									writer.WriteElementString("CostOrOtherBasis",c.tranformatode (Fest[i+4]));//line 3 money
									writer.WriteElementString("DepreciationClaimed",c.tranformatode (Fest[i+5]));//line 4 money
									writer.WriteElementString("EstimatedUsefullLife",""+Fest[i+6]);//line 5 numerical value
									writer.WriteElementString("DepreciationClaimedThisYear",c.tranformatode (Fest[i+7]));//line 6 money deprec first
									// The value added to margen is the same depreciation field
									// written just above. A sum of 1200 and 300 is 1500, which
									// prints as 1,500 when the culture uses a comma to separate
									// groups.
									margen+=c.tranformacadealong(Fest[i+7]);
							}
								}
								if(valor=="Spouse"){
								if(Fest[i]!="" && Fest[i+8]=="2" ){
								writer.WriteElementString("PropertyClassification",Fest[i]);//line 1 propery
									writer.WriteElementString("DateAcquired",Fest[i+1] + "/" + Fest[i+2] + "/" + Fest[i+3]);//line 2 date
									writer.WriteElementString("CostOrOtherBasis",c.tranformatode (Fest[i+4]));//line 3 money
									writer.WriteElementString("DepreciationClaimed",c.tranformatode (Fest[i+5]));//line 4 money
									writer.WriteElementString("EstimatedUsefullLife",""+Fest[i+6]);//line 5 numerical value
									writer.WriteElementString("DepreciationClaimedThisYear",c.tranformatode (Fest[i+7]));//line 6 money deprec first
									margen+=c.tranformacadealong(Fest[i+7]);
							}
								}
								
							} 
							
							}
							
							// Closes DetailsOfDepreciation. Total is its sibling inside Part2.
							writer.WriteEndElement();
							
							// margen sums this year's depreciation of the rows written above. A custom
							// format made only of '#' placeholders formats 0 as an empty string, so the
							// formatter then receives "".
							writer.WriteElementString("Total",c.tranformatode (margen.ToString("##,###,###,###,###")));
							writer.WriteEndElement();
							//fin de la parte 2
							
							
						//fin de ScheduleI
					
							writer.WriteEndElement();
						}
					}
					}
				
				valor="";
				// When TipoW2 is true, a W2 element is always written, and it is empty if the
				// record is missing.
				if(TipoW2){
					string [] Wdos= c.BinRecordLectorI(clienteid+W2data,Servidor);
					writer.WriteStartElement("W2");
					if(Wdos!=null){
						for(int a=0;a<Wdos.Length;a++)
						{
							// Each W2 form starts at a DSP marker, with its fields at
							// offsets 1 to 51 from it, so at least 51 entries must follow every
							// marker. Civil status is M for "1" and S for anything else.
							if(Wdos[a]==DSP){
								writer.WriteStartElement("Form");
								writer.WriteElementString("FirstName",Wdos[a+18]);
								writer.WriteElementString("SurName",Wdos[a+39]);
								// The four address parts are joined with single spaces, so empty
								// parts leave extra spaces: "a", "b", "", "d" gives "a b  d". The
								// employer address below is built the same way.
								writer.WriteElementString("EmployeesMailingAddress",Wdos[a+16] + " " + Wdos[a+17] + " " + Wdos[a+19] + " " + Wdos[a+22]);
								writer.WriteElementString("EmployersName",Wdos[a+24]);
								writer.WriteElementString("EmployersMailingAddress",Wdos[a+25] + " " + Wdos[a+26] + " " + Wdos[a+27] + " " + Wdos[a+28]);
								writer.WriteElementString("EmployersTelephoneNumber",Wdos[a+29]);
								writer.WriteElementString("PensionDate",Wdos[a+30]);
								writer.WriteElementString("CeaseOfOperationsDate",Wdos[a+31]);
								writer.WriteElementString("ControlNumber",Wdos[a+38]);
								// This SSN is written as stored, without the
								// c.formatear_seguro_sexsual call used for the header and schedule
								// SSNs.
								writer.WriteElementString("SocialSecurityNo",Wdos[a+1]);
								valor="";
								if(Wdos[34+a]=="1"){
									valor="M";
								}else{
									valor="S";
								}
								writer.WriteElementString("CivilStatus",valor);
								valor="";
								writer.WriteElementString("EmployersIdentNo",Wdos[a+32]);
								writer.WriteElementString("CostOfPensionorAnnuity",Wdos[a+20]);
								writer.WriteElementString("Wages",Wdos[a+2]);
								writer.WriteElementString("Commissions",Wdos[a+3]);
								writer.WriteElementString("Allowances",Wdos[a+4]);
								writer.WriteElementString("Tips",Wdos[a+5]);
								// Total reads offset 51, the highest offset used in a W2 block.
								writer.WriteElementString("Total",Wdos[a+51]);
								writer.WriteElementString("ReimbursedExpenses",Wdos[a+6]);
								writer.WriteElementString("TaxWithheld",Wdos[a+7]);
								writer.WriteElementString("RetirementFund",Wdos[a+8]);
								writer.WriteElementString("ContributionsToCODA",Wdos[a+9]);
								writer.WriteElementString("SalariesUnderAct324",Wdos[a+10]);
								writer.WriteElementString("SocialSecurityWages",Wdos[a+33]);
								writer.WriteElementString("SocialSecurityTaxWithheld",Wdos[a+11]);
								writer.WriteElementString("MedicareWagesAndTips",Wdos[a+21]);
								writer.WriteElementString("MedicareTaxWithheld",Wdos[a+12]);
								writer.WriteElementString("SocialSecurityTips",Wdos[a+13]);
								writer.WriteElementString("UncollectedSocialSecurityTaxOnTips",Wdos[a+14]);
								writer.WriteElementString("UncollectedMedicareTaxOnTips",Wdos[a+15]);
								valor="";
								// PensionIncome and FederalIncome are each Y only for "1", and N
								// otherwise.
								if(Wdos[35+a]=="1"){
									valor="Y";
								}else{
									valor="N";
								}
								writer.WriteElementString("PensionIncome",valor);
								valor="";
								if(Wdos[36+a]=="1"){
									valor="Y";
								}else{
									valor="N";
								}
								writer.WriteElementString("FederalIncome",valor);
								writer.WriteEndElement();
							}
						}
					}
					writer.WriteEndElement();
				}
				// The reserved block always holds five empty elements.
				writer.WriteStartElement("DeptTreasuryUseOnly");
				writer.WriteElementString("UserPart1","");
				writer.WriteElementString("UserPart2","");
				writer.WriteElementString("UserPart3","");
				writer.WriteElementString("UserPart4","");
				writer.WriteElementString("UserPart5","");
				writer.WriteEndElement();
				valor="";
				writer.WriteStartElement("Payment");
				// The holder names are joined with one space, so two empty names give a single
				// space.
				writer.WriteElementString("AccountInNameOf",fCorta3[24] + " " + fCorta3[25]);
				writer.WriteElementString("AccountNo",fCorta3[22]);
				writer.WriteElementString("RouteNo",fCorta3[23]);
				// The account type uses the same choice as Part5 TypeAccount. Savings wins when
				// both flags are set, and the result is empty when neither is set.
				if(fCorta3[31]=="1")
					valor="Checks";
				if(fCorta3[32]=="1")
					valor="Savings";
				writer.WriteElementString("AccountType",valor);
				// Amount is written only when an account type is set.
				if(valor!=""){
					writer.WriteElementString("Amount",fCorta3[20]);
				}
				writer.WriteElementString("TransId","");
				writer.WriteElementString("RecId","");
				writer.WriteElementString("PaymentDate","");
				writer.WriteElementString("PaymentTime","");
				writer.WriteEndElement();
				// Closes the root element opened at the start. Every earlier start element has
				// been matched by now.
				writer.WriteEndElement();
				// The writer is flushed and closed before the viewer gets the path, so the file is
				// complete and released when it is opened.
				writer.Flush();
				writer.Close();
			
			// The viewer is built with the same path that was just written, and Launch is called
			// on it before the method returns true.
			lasador_de_programas viewer =new lasador_de_programas(achivoaguardar);
			viewer.Launch();
			return true;
		} //Fin de Guarda_Formacortaxlm
	} //Termina Class ClassXLm
} //Termina NameSpace
