using System;
using System.Text;
using System.Windows.Forms;
using System.Xml;
namespace automlib
{
    public partial class ClassXLm :Clasedata
{
 /// <summary>
 /// Writes the whole long-form return for one client to the XML file at achivoaguardar. Every saved
 /// page is read by client id plus a page-name suffix, and each section is written in a fixed
 /// order. Element order in the file is the order of the Write calls below. Returns true on
 /// reaching the end; any failure along the way throws instead of returning false.
 /// </summary>
 public Boolean  Guarda_FormaLargaxlm(string achivoaguardar, string clienteid, string[] heding)
{
// One 200-slot array of empty strings serves as the fallback for every page that does not exist.
// Index reads up to 199 on a missing page therefore give "" rather than throwing.
string[] buffer2=new String [200];
for (int i = 0; i < buffer2.Length; i++)
    {
    buffer2[i] = "";    
    buffer2[i].Trim();    
    }
// Every page read below falls back to the same buffer2 instance when missing. So a value assigned
// into one missing page, such as a trimmed field, is seen through every other missing page as
// well.
string[] buffer1 = c.BinRecordLectorI(clienteid + FLarga, Servidor);
if (buffer1==null)
 {
 buffer1=buffer2;
 }
// A page that does exist must be long enough for the highest index used on it later. Otherwise the
// write throws IndexOutOfRangeException partway through, leaving a truncated file.
for (int i = 0; i < buffer1.Length; i++)
    {
    buffer1[i].Trim();    
    }
string[] buffer10 = c.BinRecordLectorI(clienteid + FLarga2, Servidor);
if (buffer10 == null)
 {
 buffer10 = buffer2; 
 }
string[] buffer33 = c.BinRecordLectorI(clienteid + FLargaco, Servidor);
if (buffer33 == null)
 {
 buffer33 = buffer2; 
 }
string[] buffer34 = c.BinRecordLectorI(clienteid + FLargaco2, Servidor);
 if (buffer34 == null)
 { 
 buffer34 = buffer2;
 }
string[] buffer3 = c.BinRecordLectorI(clienteid + AnejA, Servidor);
if (buffer3==null)
 {
 buffer3=buffer2;
 }
string[] buffer35 = c.BinRecordLectorI(clienteid + AnejA1, Servidor);
if (buffer35 == null)
{ 
    buffer35 = buffer2; }
for (int i = 0; i < buffer35.Length; i++)
    {
    buffer35[i].Trim();    
    }
string[] buffer4 = c.BinRecordLectorI(clienteid + AnejoB, Servidor);
if (buffer4==null)
 {
 buffer4=buffer2;
 }
string[] buffer36 = c.BinRecordLectorI(clienteid + AnejoB2, Servidor);
if (buffer36==null)
 {
 buffer36=buffer2;
 }
string[] buffer32 = c.BinRecordLectorI(clienteid + AnejoB2cb, Servidor);
if (buffer32 == null)
{
    buffer32 = buffer2;
}
string[] buffer20 = c.BinRecordLectorI(clienteid + AnejoBcb, Servidor);
if (buffer20 == null)
{
    buffer20 = buffer2;
}
string[] buffer8 = c.BinRecordLectorI(clienteid + AnejoC, Servidor);
if (buffer8==null)
 {
 buffer8=buffer2;
 }
string[] buffer11 = c.BinRecordLectorI(clienteid + AnejoD, Servidor);
if (buffer11==null)
 {
 buffer11=buffer2;
 }
string[] buffer31 = c.BinRecordLectorI(clienteid + AnejoDcb, Servidor);
if (buffer31 == null)
{
    buffer31 = buffer2;
}
string[] buffer37 = c.BinRecordLectorI(clienteid + AnejoD1, Servidor);
if (buffer37 == null)
{
    buffer37 = buffer2;
}
string[] buffer38 = c.BinRecordLectorI(clienteid + AnejoD1cb, Servidor);
if (buffer38 == null)
{
    buffer38 = buffer2;
}
string[] buffer39 = c.BinRecordLectorI(clienteid + AnejoD2, Servidor);
if (buffer39 == null)
{
    buffer39 = buffer2;
}
string[] buffer40 = c.BinRecordLectorI(clienteid + AnejoDp3, Servidor);
if (buffer40 == null)
{
    buffer40 = buffer2;
}
string[] buffer41 = c.BinRecordLectorI(clienteid + AnejoDp3cb, Servidor);
if (buffer41 == null)
{
    buffer41 = buffer2;
}
string[] buffer42 = c.BinRecordLectorI(clienteid + AnejoDp4, Servidor);
if (buffer42 == null)
{
    buffer42 = buffer2;
}
string[] buffer12 = c.BinRecordLectorI(clienteid + AnejoE, Servidor);
if (buffer12 == null)
{
    buffer12 = buffer2;
}
string[] buffer43 = c.BinRecordLectorI(clienteid + AnejoF, Servidor);
if (buffer43 == null)
{
    buffer43 = buffer2;
}
string[] buffer13 = c.BinRecordLectorI(clienteid + AnejoFcb, Servidor);
if (buffer13 == null)
{
    buffer13 = buffer2;
}
string[] buffer16 = c.BinRecordLectorI(clienteid + AnejoFp2, Servidor);
if (buffer16 == null)
{
    buffer16 = buffer2;
}
string[] buffer17 = c.BinRecordLectorI(clienteid + AnejoFp3, Servidor);
if (buffer17 == null)
{
    buffer17 = buffer2;
}
string[] buffer44 = c.BinRecordLectorI(clienteid + AnejoG, Servidor);
if (buffer44 == null)
{
    buffer44 = buffer2;
}
string[] buffer45 = c.BinRecordLectorI(clienteid + AnejoGcb, Servidor);
if (buffer45 == null)
{
    buffer45 = buffer2;
}
string[] buffer21 = c.BinRecordLectorI(clienteid + AnejoJ, Servidor);
if (buffer21 == null)
{
    buffer21 = buffer2;
}
string[] buffer9 = c.BinRecordLectorI(clienteid + AnejoCH, Servidor);
if (buffer9 == null)
{
    buffer9 = buffer2;
}
for (int i = 0; i < buffer9.Length; i++)
{
    buffer9[i].Trim();
}
string[] buffer5 = c.BinRecordLectorI(clienteid + AnejoH, Servidor);
if (buffer5 == null)
{
    buffer5 = buffer2;
}
string[] buffer6 = c.BinRecordLectorI(clienteid + AnejoHcb, Servidor);
if (buffer6 == null)
{
    buffer6 = buffer2;
}
for (int i = 0; i < buffer6.Length; i++)
{
    buffer6[i].Trim();
}
string[] buffer46 = c.BinRecordLectorI(clienteid + AnejoI, Servidor);
if (buffer46 == null)
{
    buffer46 = buffer2;
}
for (int i = 0; i < buffer46.Length; i++)
{
    buffer46[i].Trim();
}
string[] buffer47 = c.BinRecordLectorI(clienteid + AnejoI2, Servidor);
if (buffer47 == null)
{
    buffer47 = buffer2;
}
for (int i = 0; i < buffer47.Length; i++)
{
    buffer47[i].Trim();
}
string[] buffer22 = c.BinRecordLectorI(clienteid + AnejoL, Servidor);
if (buffer22 == null)
{
    buffer22 = buffer2;
}
string[] buffer29 = c.BinRecordLectorI(clienteid + AnejoK, Servidor);
if (buffer29 == null)
{
    buffer29 = buffer2;
}
string[] buffer23 = c.BinRecordLectorI(clienteid + AnejoM, Servidor);
if (buffer23 == null)
{
    buffer23 = buffer2;
}
string[] buffer24 = c.BinRecordLectorI(clienteid + AnejoN, Servidor);
if (buffer24 == null)
{
    buffer24 = buffer2;
}
string[] buffer25 = c.BinRecordLectorI(clienteid + AnejoO, Servidor);
if (buffer25==null)
{
 buffer25=buffer2;
 }
string[] buffer26 = c.BinRecordLectorI(clienteid+AnejoP, Servidor);
if (buffer26==null)
 {
 buffer26=buffer2;
 }
string[] buffer30 = c.BinRecordLectorI(clienteid + AnejoR, Servidor);
if (buffer30 == null)
{
    buffer30 = buffer2;
}
// The setup and configuration record is read without a client prefix or server. It supplies the
// preparer fields written in Part5.
string[] buffer27 = c.BinRecordLectorI(SetupyConfig, "");
if (buffer27==null)
 {
 buffer27=buffer2;
 }
// valor1 is reused by every flag-to-text mapping below. Where a chain of ifs is not preceded by a
// reset, it keeps the last value assigned earlier.
string valor1="";
 // Encoding.Unicode makes the writer emit UTF-16 with a byte-order mark. WriteStartDocument then
 // declares encoding="utf-16" to match.
 XmlTextWriter escribe = new XmlTextWriter(achivoaguardar,Encoding.Unicode);
// Indented output with five spaces per level only affects layout, not the data.
escribe.Formatting=Formatting.Indented;
escribe.Indentation=5; 
escribe.Namespaces = true; 
 // Every WriteStartElement from here on must be matched by exactly one WriteEndElement in the same
 // nesting order. An extra or missing end shifts every following section into the wrong parent.
 escribe.WriteStartDocument();
 // The root is written with a literal "n:" prefix, and the namespace is declared by the explicit
 // xmlns:n attribute that follows.
 escribe.WriteStartElement("n:PRL482_2008");
 escribe.WriteAttributeString("xmlns:n","http://Hac.ETie.Tax.schemas2008.LongForm");
 escribe.WriteAttributeString("SoftwareId","SOFTWARE_ID");
 escribe.WriteAttributeString("DocumentVersion","Tribua.1");
 escribe.WriteAttributeString("DocumentId","Planilla Larga 2008");
//heading
escribe.WriteStartElement("IndividualInfo"); 
// heding must hold at least 78 entries, since index 77 is read below. Flags count as set only when
// the entry is exactly "1"; anything else, including " 1", maps to the negative value.
if (heding[36]=="1"){ valor1 ="Y";} else { valor1="N";}
escribe.WriteElementString("DeseasedDuringTheYear",valor1 );
if(heding[38]=="1"){valor1 ="Y";} else { valor1="N";}
// The date is assembled by joining three entries with "-", in the order 55, 54, 53. Example:
// "2008", "03", "15" gives "2008-03-15".
escribe.WriteElementString("DeceasedDate",heding[55]+"-"+heding[54]+"-"+heding[53] );
 if(heding[35]=="1"){valor1 ="Y";} else { valor1="N";}
escribe.WriteElementString("Amended",valor1 );
escribe.WriteElementString("FirstName",heding[28] );
escribe.WriteElementString("Initial",heding[27] );
escribe.WriteElementString("LastName",heding[26] );
escribe.WriteElementString("SecondLastName",heding[14] );
escribe.WriteElementString("PostalAddress",heding[25] );
escribe.WriteElementString("PostalAddress2",heding[24] );
escribe.WriteElementString("PostalAddressCity",heding[5] );
escribe.WriteElementString("PostalAddressState",heding[74] );
escribe.WriteElementString("PostalAddressZipCode",heding[6] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(heding[13]));
// Birth date is joined from entries 10, 11 and 12 in that order, without the date formatter used
// for the spouse.
escribe.WriteElementString("DateBirth",heding[10]+"-"+heding[11]+"-"+heding[12] );
 if(heding[51]=="1"){valor1 ="m";} else { valor1="f";}
escribe.WriteElementString("Sex",valor1 );
escribe.WriteElementString("SpouseSocialSecurityNo",c.formatear_seguro_sexsual(heding[46]));
// The spouse date is joined with "/" from entries 49, 48, 47 and passed through c.formaFechaEfile
// before writing.
escribe.WriteElementString("SpouseDateBirth",c.formaFechaEfile(heding[49]+"/"+heding[48]+"/"+heding[47]));
escribe.WriteElementString("HomeTelephone",heding[1]+"/"+heding[25] );
escribe.WriteElementString("OfficeTelephone",heding[2]+"/"+heding[26] );
 if(heding[30]=="1"){valor1 ="Y";} else { valor1="N";}
escribe.WriteElementString("ChangeOfAddress",valor1 );
escribe.WriteElementString("SpouseFirstName",heding[43] );
escribe.WriteElementString("SpouseInitial",heding[59] );
escribe.WriteElementString("SpouseLastName",heding[44] );
escribe.WriteElementString("SpouseSecondLastname",heding[45] );
escribe.WriteElementString("HomeAddress",heding[7] );
escribe.WriteElementString("HomeAddress2",heding[8] );
escribe.WriteElementString("HomeAddressCity",heding[75] );
escribe.WriteElementString("HomeAddressState",heding[77] );
escribe.WriteElementString("HomeAddressZipCode",heding[3] );
escribe.WriteElementString("Email",c.formatearEmail(heding[4]));
escribe.WriteEndElement();// final de datos generales 
//Part1 de datos generales 
escribe.WriteStartElement("Part1"); 
// Part1 Yes/No answers come from fixed slots 1–6 of the first long-form page, where "1" means Y.
if (buffer1[1]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("USCitizen",valor1 );
if (buffer1[2]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("PRResident",valor1 ); 
if (buffer1[3]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("LoteryIncome",valor1 );
if (buffer1[4]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("RaceTrackWinnings",valor1 );
if (buffer1[5]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("OtherExempt",valor1 );
if (buffer1[6]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("AsumePayment",valor1 );
// Only the last of slots 12–16 holding "1" decides the letter. If none does, it is empty.
valor1="";
if (buffer1[12]=="1"){ valor1 ="G";  }
if (buffer1[13]=="1"){ valor1 ="H";  }
if (buffer1[14]=="1"){ valor1 ="I";  }
if (buffer1[15]=="1"){ valor1 ="J";  }
if (buffer1[16]=="1"){ valor1 ="K";  }
escribe.WriteElementString("HighestSourceOfIncome",valor1 );
escribe.WriteElementString("TaxpayerOcupation",buffer1[19]);
escribe.WriteElementString("SpouseOcupation",buffer1[20]);
// The reset makes FillingStatus empty when none of slots 7–11 is "1". When several are set, the
// highest slot wins, e.g. slots 8 and 10 both "1" gives "4".
valor1="";
if (buffer1[7]=="1"){ valor1 ="1"; }
if (buffer1[8]=="1"){ valor1 ="2"; }
if (buffer1[9]=="1"){ valor1 ="3"; }
if (buffer1[10]=="1"){ valor1 ="4"; }
if (buffer1[11]=="1"){ valor1 ="5"; }
escribe.WriteElementString("FillingStatus",valor1);
// GovernmentContract is empty when neither slot 17 nor 18 is "1".
valor1="";
if (buffer1[17]=="1"){ valor1 ="Taxpayer"; }
if (buffer1[18]=="1"){ valor1 ="Spouse";}
escribe.WriteElementString("GovernmentContract",valor1 );
// A "1" in heding[2] selects "S" as the return language; any other value selects "E".
if (heding[2]=="1"){valor1 ="S"; } else {valor1="E";}
escribe.WriteElementString("ReturnLanguage",valor1 );

// termina datos generales 
escribe.WriteEndElement();
// termina part1 de datos generales 
//inicio parte 2 
escribe.WriteStartElement("Part2");
escribe.WriteStartElement("WagesCommAllowTips");
// Each non-empty entry of the two withholding pages becomes its own repeated element, in array
// order. Empty entries are skipped, so an all-empty page produces no child elements here.
for (int i=0;i<buffer33.Length;i++)
{
if (buffer33[i]!="")
 { escribe.WriteElementString("IncomeTaxWithheld",c.tranformatode(buffer33[i])); }
}
for (int i=0;i<buffer34.Length;i++)
{
 if (buffer34[i]!="")
 {
 escribe.WriteElementString("WagesCommAllowTips",c.tranformatode(buffer34[i]));
 }
}
// Amount fields go through c.tranformatode before writing. Counts such as this one are written as
// stored.
escribe.WriteElementString("NumberOfWitholdings",buffer1[25]);
escribe.WriteElementString("TotalIncomeTaxWithheld",c.tranformatode(buffer1[22]));
escribe.WriteElementString("TotalWagesCommAllowTips",c.tranformatode(buffer1[23])); 
escribe.WriteElementString("IncomeTaxWithheld",c.tranformatode(buffer1[24]));
escribe.WriteElementString("FederalWages",c.tranformatode(buffer1[25]));
escribe.WriteEndElement();
escribe.WriteStartElement("OtherIncomeOrLosses"); 
escribe.WriteElementString("InterestIncome",c.tranformatode(buffer1[26]));
escribe.WriteElementString("DistributableSharePartnershipProfits",c.tranformatode(buffer1[27]));
escribe.WriteElementString("DistributableSharePartnershipLosses",c.tranformatode(buffer1[28]));
escribe.WriteElementString("DividentsSubjectWithholding",c.tranformatode(buffer1[29])); 
escribe.WriteElementString("DividentsNotSubjectWithholding",c.tranformatode(buffer1[30]));
escribe.WriteElementString("DistributableShareProfit",c.tranformatode(buffer1[31])); 
escribe.WriteElementString("DistributionsRetirementSavingAccounts",c.tranformatode(buffer1[48]));
escribe.WriteElementString("MiscelaneousIncome",c.tranformatode(buffer1[32])); 
escribe.WriteElementString("DistributionsIndividualRetirementAccounts",c.tranformatode(buffer1[33]));
escribe.WriteElementString("DividentsCapitalInvestment",c.tranformatode(buffer1[34])); 
escribe.WriteElementString("IncomeAnnutiesAndPensions",c.tranformatode(buffer1[35]));
escribe.WriteElementString("AlimonyReceived",c.tranformatode(buffer1[36])); 
escribe.WriteElementString("GainLossIndustryBusiness",c.tranformatode(buffer1[37]));
escribe.WriteElementString("GainLossFarming",c.tranformatode(buffer1[38])); 
escribe.WriteElementString("GainLossProfessionsCommissions",c.tranformatode(buffer1[39]));
escribe.WriteElementString("GainLossRentalBusiness",c.tranformatode(buffer1[40]));
escribe.WriteElementString("GainLossSaleExchangeCapitalAssets",c.tranformatode(buffer1[41])); 
escribe.WriteElementString("NetLongTermCapitalGainInvestmentFunds",c.tranformatode(buffer1[42])); 
escribe.WriteEndElement();
escribe.WriteElementString("TotalGrossIncome",c.tranformatode(buffer1[43]));
escribe.WriteElementString("AlimonyPaid",c.tranformatode(buffer1[44])); 
escribe.WriteElementString("AdjustedGrossIncome",c.tranformatode(buffer1[45])); 
//termina parte2
escribe.WriteEndElement();
//inicio part3
escribe.WriteStartElement("Part3"); 
 // Parts 3 and 4 read from the second long-form page. The indexes follow that page's slot layout,
 // not the element order.
 escribe.WriteElementString("AdjustedGrossIncome",   c.tranformatode( buffer10[4]) );
escribe.WriteElementString("StandardDeduction", c.tranformatode( buffer10[5]) );
escribe.WriteElementString("TotalItemizedDeductions", c.tranformatode( buffer10[6]) );
escribe.WriteElementString("StandarditemizedDeductions", c.tranformatode( buffer10[7]) );
escribe.WriteElementString("TotalAdditionalDeductions", c.tranformatode( buffer10[8]) );
escribe.WriteElementString("TelephoneServicePayment",   c.tranformatode( buffer10[9]) );
escribe.WriteElementString("PersonalExemption",       c.tranformatode(buffer10[10]) );
escribe.WriteStartElement("ExemptionDependents");
// part NonUniversity
escribe.WriteStartElement("NonUniversity");
escribe.WriteElementString("AmountDependent", buffer10[11]  );
escribe.WriteElementString("Amount", c.tranformatode(buffer10[13])  ); 
escribe.WriteEndElement();
//part UNiversity
escribe.WriteStartElement("University");
escribe.WriteElementString("AmountDependent",  buffer10[12] );
escribe.WriteElementString("Amount",  c.tranformatode(buffer10[14]) );
escribe.WriteEndElement();
//part Disabled
escribe.WriteStartElement("Disabled");
escribe.WriteElementString("AmountDependent",   buffer10[15]  );
escribe.WriteElementString("Amount",  c.tranformatode(buffer10[16]) );
escribe.WriteEndElement();
escribe.WriteElementString("TotalExeptions", c.tranformatode(buffer10[17]) );
escribe.WriteEndElement();
escribe.WriteElementString("TotalDeductionsExeptions",  c.tranformatode(buffer10[18]) );
escribe.WriteElementString("NetTaxableIncome",c.tranformatode( buffer10[19]) ); 
//termina part3
escribe.WriteEndElement();
//inicio part4
escribe.WriteStartElement("Part4"); 
escribe.WriteStartElement("TaxAsPer");
// The same slot 1 feeds all three TaxAsPer indicators.
escribe.WriteElementString("Taxtable", buffer10[1] );
escribe.WriteElementString("SpecialTaxcapitalGains",  buffer10[1] );
escribe.WriteElementString("NonresidenAlien", buffer10[1] );
escribe.WriteElementString("Amount",  c.tranformatode(buffer10[20]) );
escribe.WriteEndElement();
escribe.WriteElementString("GradualAdjustmentAmount",c.tranformatode( buffer10[21]) );
escribe.WriteElementString("ExcessAlternateBasicTax",  c.tranformatode(buffer10[22]) );
escribe.WriteElementString("TaxOnInterest",c.tranformatode( buffer10[23]) );
escribe.WriteElementString("SpecialTaxOnCorporate",  c.tranformatode(buffer10[24]) );
escribe.WriteElementString("TaxDividentsFromCapital", c.tranformatode( buffer10[25]) ); 
escribe.WriteElementString("TaxIRAEducational",   c.tranformatode(buffer10[26]) );
escribe.WriteElementString("TaxIRADistributionsGovernment",  c.tranformatode(buffer10[27]) );
escribe.WriteElementString("TaxIRADistributionUnderSection",  c.tranformatode(buffer10[28]) );
escribe.WriteElementString("SpecialTaxNetIncome", c.tranformatode( buffer10[29]) );
escribe.WriteElementString("IncomeTaxMajorLeague",c.tranformatode( buffer10[55]) );
escribe.WriteElementString("TotalTaxDetermined",c.tranformatode( buffer10[30]) );
escribe.WriteElementString("RecaptureCreditClaimedExcess",c.tranformatode( buffer10[31]) );
escribe.WriteElementString("CreditSalariedTaxpayers",c.tranformatode( buffer10[32]) );
escribe.WriteElementString("TaxCredits",c.tranformatode( buffer10[33]) );
escribe.WriteElementString("TaxLiability",c.tranformatode( buffer10[34]) );
escribe.WriteElementString("AdditionTaxForFailurePayEstimatedTax", c.tranformatode( buffer10[35]) );
escribe.WriteStartElement("TaxWithheldOrPaid");
escribe.WriteElementString("TaxWithheldOnWages",c.tranformatode( buffer10[36]) );
escribe.WriteElementString("TaxWithheldOnAnnuitiesAndPensions", c.tranformatode( buffer10[37]) );
escribe.WriteElementString("OtherPaymentsWithholdings",  c.tranformatode(buffer10[38]) );
escribe.WriteElementString("TotalTaxWithheldOrPaid", c.tranformatode( buffer10[39]) );
escribe.WriteEndElement();
escribe.WriteElementString("AmountTaxDue", c.tranformatode( buffer10[40]) );
escribe.WriteElementString("LessAmountPaidAutomaticExtension",c.tranformatode( buffer10[41]) );
escribe.WriteElementString("BalanceTaxDueLine33",c.tranformatode( buffer10[42]) ); 
escribe.WriteStartElement("LessAmountPaid");
escribe.WriteElementString("WithReturnOrElectronicTransfer",c.tranformatode( buffer10[43]) );
escribe.WriteStartElement("OtherElectronicTransfer");
escribe.WriteElementString("TransactionNo",  buffer10[45] );
escribe.WriteElementString("Amount",c.tranformatode( buffer10[44]) );
escribe.WriteEndElement();
escribe.WriteElementString("Interest",c.tranformatode( buffer10[46]) );
escribe.WriteStartElement("SurchargeAndPenalties");
escribe.WriteElementString("Surcharges",c.tranformatode( buffer10[47]) );
escribe.WriteElementString("Penalties",c.tranformatode( buffer10[48]) );
escribe.WriteElementString("Amount", c.tranformatode(buffer10[49]) );
escribe.WriteEndElement();
escribe.WriteEndElement();
escribe.WriteElementString("BalanceTaxDue",c.tranformatode( buffer10[50]) );
escribe.WriteElementString("AmountOverPaid",c.tranformatode( buffer10[51]) );
escribe.WriteElementString("ToBeCredited",c.tranformatode( buffer10[52]) );
escribe.WriteElementString("ToBeRefunded",c.tranformatode( buffer10[53]));
// termina Part4
escribe.WriteEndElement();
//inicio parte 5 
escribe.WriteStartElement("Part5");  
// Both account-type elements are written if both slots are "1", and neither if neither is.
if (buffer10[59]=="1")
{
escribe.WriteElementString("TypeOfAccount","Checks");
}
if (buffer10[60]=="1")
{
escribe.WriteElementString("TypeOfAccount","Savings");
}
escribe.WriteElementString("RouteTransitNo", buffer10[58] ); 
escribe.WriteElementString("AccountNo", buffer10[57]);
// The specialist name joins setup slots 1, 2 and 6 with single spaces. Empty slots still leave
// their spaces, e.g. "A", "", "C" gives "A  C".
escribe.WriteElementString("SpecializedName",buffer27[1]+" "+buffer27[2]+" "+buffer27[6]);
escribe.WriteElementString("NameFirmOrBusiness",buffer27[3]);
escribe.WriteElementString("Address",buffer27[4] );
escribe.WriteElementString("RegistrationNo",buffer27[12] );
if (buffer27[16]=="1"){ valor1 ="Y"; }else { valor1="N";}
escribe.WriteElementString("SelfEmployed",valor1 );
// termina Part5
escribe.WriteEndElement();
escribe.WriteStartElement("ScheduleA");// inicio scheduleA  
//PART1 inicio schedule 
escribe.WriteStartElement("Part1"); 
escribe.WriteStartElement("HomeMortgageInterest");
escribe.WriteStartElement("PrincipalResidence");
// Each mortgage line is written only when its entity name is non-blank after trimming. The trimmed
// name is stored back so the later test and write use it.
buffer3[0]=buffer3[0].Trim();
if (buffer3[0]!="")
 { 
escribe.WriteElementString("NameOfEntity",buffer3[0] );
// The Mortage value is fixed by position: slots 0 and 2 are "First", and slots 1 and 3 are
// "Second".
escribe.WriteElementString("Mortage","First" );
escribe.WriteElementString("LoanNumber",buffer3[4] );
escribe.WriteElementString("EmpoyersIdentificationNo",buffer3[8] );
escribe.WriteElementString("Amount",c.tranformatode( buffer3[12]) ); 
 }
 buffer3[1]=buffer3[1].Trim();
if (buffer3[1]!="")
 { 
escribe.WriteElementString("NameOfEntity",buffer3[1] );
escribe.WriteElementString("Mortage","Second" );
escribe.WriteElementString("LoanNumber",buffer3[5] );
escribe.WriteElementString("EmpoyersIdentificationNo",buffer3[9] );
escribe.WriteElementString("Amount",c.tranformatode( buffer3[13]) );
}
escribe.WriteEndElement();
escribe.WriteStartElement("SecondResidence");
buffer3[2]=buffer3[2].Trim();
if (buffer3[2]!="")
 { 
escribe.WriteElementString("NameOfEntity",buffer3[2] );
escribe.WriteElementString("Mortage","First" );
escribe.WriteElementString("LoanNumber",buffer3[6] );
escribe.WriteElementString("EmpoyersIdentificationNo",buffer3[10] );
escribe.WriteElementString("Amount", c.tranformatode(buffer3[14]) ); 
 }
 buffer3[3]=buffer3[3].Trim();
if (buffer3[3]!="")
 {
escribe.WriteElementString("NameOfEntity",buffer3[3] );
escribe.WriteElementString("Mortage","Second" );
escribe.WriteElementString("LoanNumber",buffer3[7] );
escribe.WriteElementString("EmpoyersIdentificationNo",buffer3[11] );
escribe.WriteElementString("Amount",  c.tranformatode(buffer3[15]) );
}
escribe.WriteEndElement();
escribe.WriteElementString("LoanOriginationFees",c.tranformatode( buffer3[16]) );
escribe.WriteElementString("LoanDiscount",c.tranformatode( buffer3[17]) );
escribe.WriteElementString("TotalHomeMortgageInterestPaid",c.tranformatode( buffer3[18]) );
escribe.WriteEndElement();
escribe.WriteElementString("LicencePlatesPaid",c.tranformatode( buffer3[19]) );
escribe.WriteElementString("ChildCareExpenses",c.tranformatode( buffer3[20]) );
escribe.WriteElementString("ExpensesInCareElderlyPersons",c.tranformatode( buffer3[70]) ); 
escribe.WriteStartElement("RentPaid");
escribe.WriteElementString("LandLordSocialSecurityNo", c.formatear_seguro_sexsual(buffer3[21]) );
escribe.WriteElementString("Amount",c.tranformatode( buffer3[22]) );
escribe.WriteEndElement();
escribe.WriteElementString("PropertyTaxPrincipalResidence",c.tranformatode( buffer3[23]) );
escribe.WriteElementString("CasualtyLossPrincipalResidence",c.tranformatode( buffer3[24]) );
escribe.WriteElementString("MedicalExpenses",c.tranformatode( buffer3[25]) );
escribe.WriteElementString("CharitableContributions",c.tranformatode( buffer3[26]) );
escribe.WriteElementString("LossOfPersonalPoperty",c.tranformatode( buffer3[27]) );
escribe.WriteElementString("WindmillsExpenses",c.tranformatode( buffer3[28]) );
escribe.WriteStartElement("ExpensesTechnologicalAssistantHandicapedPersons");
// Defaults to "TaxPayer" when no box is checked. If several are checked, the last of slots 67, 68,
// 69 set to "1" wins.
valor1="TaxPayer";
if (buffer3[67]=="1")
 { valor1 ="TaxPayer"; }
if (buffer3[68]=="1")
 { valor1 ="Wife"; }
if (buffer3[69]=="1")
 { valor1 ="Other"; }
escribe.WriteElementString("FillIn",valor1 );
valor1="";
escribe.WriteElementString("Amount",c.tranformatode( buffer3[29]) );
escribe.WriteEndElement();
escribe.WriteElementString("DependentsEducationExpenses", c.tranformatode(buffer3[30]) );
escribe.WriteElementString("SolarEquipmentExpenses",c.tranformatode( buffer3[31]) );
escribe.WriteStartElement("InterestPaidOnStudentsLoans");
escribe.WriteStartElement("Loans");
buffer3[32]= buffer3[32].Trim ();
if (buffer3[32]!="")
 {
escribe.WriteElementString("FinancialInst",buffer3[32] );
escribe.WriteElementString("LoanNo",buffer3[33] );
escribe.WriteElementString("EmployersIdentNo",buffer3[34] );
escribe.WriteElementString("Amount",c.tranformatode( buffer3[35]) );
 }
 if (buffer3[36].Trim()!="")
 {
escribe.WriteElementString("FinancialInst",buffer3[36] );
escribe.WriteElementString("LoanNo",buffer3[37] );
escribe.WriteElementString("EmployersIdentNo",buffer3[38] );
escribe.WriteElementString("Amount",c.tranformatode( buffer3[39]) );
 }
escribe.WriteEndElement();
escribe.WriteElementString("TotalInterestPaidLoans",c.tranformatode( buffer3[40]) );
escribe.WriteEndElement();
escribe.WriteElementString("ContributionFundCatastrophicDiseases",c.tranformatode( buffer3[41]) );
escribe.WriteElementString("TotalItemizedDeductions",c.tranformatode( buffer3[42]) );
// termina Part1
escribe.WriteEndElement();
escribe.WriteStartElement("Part2"); // inicio part2
escribe.WriteStartElement("ContributionIndividualRetirementAccount");
escribe.WriteStartElement("RetirementAccounts");
buffer3[44]=buffer3[44].Trim();
// Up to three retirement-account lines are written. Each is present only when its institution name
// (slot 44, 48 or 52) is non-empty.
if (buffer3[44]!="")
 {

escribe.WriteElementString("FinancialInst",buffer3[44] );
escribe.WriteElementString("AccountNo",buffer3[45] );
escribe.WriteElementString("EmployersIdentNo",buffer3[46] );
escribe.WriteElementString("Amount",c.tranformatode( buffer3[47]) );
}
if (buffer3[48]!="")
 {

escribe.WriteElementString("FinancialInst",buffer3[48] );
escribe.WriteElementString("AccountNo",buffer3[49] );
escribe.WriteElementString("EmployersIdentNo",buffer3[50] );
escribe.WriteElementString("Amount",c.tranformatode( buffer3[51]) );
 }
 if (buffer3[52]!="")
 {

escribe.WriteElementString("FinancialInst",buffer3[52] );
escribe.WriteElementString("AccountNo",buffer3[53] );
escribe.WriteElementString("EmployersIdentNo",buffer3[54] );
escribe.WriteElementString("Amount",c.tranformatode( buffer3[55]) );
 }
escribe.WriteEndElement();
escribe.WriteElementString("TotalContributionspaidIndRetirement",c.tranformatode( buffer3[56]) );
// final contribution 
escribe.WriteEndElement();
escribe.WriteElementString("ContGovernmentalPensionRetirementSystems",c.tranformatode( buffer3[68]) );
escribe.WriteElementString("DeductionBothSpousesWork",c.tranformatode( buffer3[57]) );
escribe.WriteElementString("DeductionVeterans",c.tranformatode( buffer3[58]) );
escribe.WriteElementString("OrdinaryNecessaryExpenses",c.tranformatode( buffer3[59]) ); 
escribe.WriteStartElement("AutomobileLoan");
escribe.WriteElementString("Bank",buffer3[60] );
escribe.WriteElementString("LoanNo",buffer3[62] );
escribe.WriteElementString("EmployersIdentificationNo",buffer3[61] ); 
escribe.WriteElementString("Amount",c.tranformatode( buffer3[63]) );
escribe.WriteEndElement();
escribe.WriteElementString("YoungPeopleWork",c.tranformatode( buffer3[69]) );
escribe.WriteElementString("EducationalContributionAccount",c.tranformatode( buffer3[64]) );
escribe.WriteElementString("AcquisitionInstallationPersonalComputer",c.tranformatode( buffer3[65]) );
escribe.WriteElementString("TotalAdditionalDeductions",c.tranformatode( buffer3[66]) );
// termina Part2
escribe.WriteEndElement();
// termina Scheduele A 
escribe.WriteEndElement();
//INicio Schedule A1
escribe.WriteStartElement("ScheduleA1");
//part 1 inicio  
escribe.WriteStartElement("Part1"); 
escribe.WriteStartElement("HeadOfHousehold");
escribe.WriteElementString("FirstName",buffer35[1] );
escribe.WriteElementString("Initial",buffer35[105] );
escribe.WriteElementString("LastName",buffer35[104] );
escribe.WriteElementString("SecondLastName",buffer35[103] );
escribe.WriteElementString("Relationship",buffer35[3] );
// The head-of-household category is always written as "J"; it is not read from the page.
escribe.WriteElementString("Category","J" ); 
escribe.WriteElementString("DateOfBirth",buffer35[2] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[4]) );
escribe.WriteEndElement();
escribe.WriteStartElement("Dependents");
//dependiente 1 
buffer35[5]=buffer35[5].Trim();// solo toma todo si dentro del primer espacio hay algo para tomar 
if (buffer35[5]!="")
 {
escribe.WriteElementString("FirstName",buffer35[5] );
escribe.WriteElementString("Initial",buffer35[56] );
escribe.WriteElementString("LastName",buffer35[57] );
escribe.WriteElementString("SecondLastName",buffer35[58] );
escribe.WriteElementString("Relationship",buffer35[7] );
escribe.WriteElementString("Category",buffer35[8] ); 
escribe.WriteElementString("DateOfBirth",buffer35[6] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[9]) );
}
// termina persona 1
//inicio dependiente 2
buffer35[20]=buffer35[20].Trim();
if (buffer35[20]!="")
 {
escribe.WriteElementString("FirstName",buffer35[20] );
escribe.WriteElementString("Initial",buffer35[81] );
escribe.WriteElementString("LastName",buffer35[60] );
escribe.WriteElementString("SecondLastName",buffer35[59] );
escribe.WriteElementString("Relationship",buffer35[16] );
escribe.WriteElementString("Category",buffer35[17] ); 
escribe.WriteElementString("DateOfBirth",buffer35[19] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[18]) );
}
// termina dependiente 2
buffer35[25]=buffer35[25].Trim();
if (buffer35[25] != "")
 { 
escribe.WriteElementString("FirstName",buffer35[25] );
escribe.WriteElementString("Initial",buffer35[84] );
escribe.WriteElementString("LastName",buffer35[83] );
escribe.WriteElementString("SecondLastName",buffer35[82] );
escribe.WriteElementString("Relationship",buffer35[21] );
escribe.WriteElementString("Category",buffer35[22] ); 
escribe.WriteElementString("DateOfBirth",buffer35[24] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[23]) );
}
// termina dependiente 3
buffer35[30]=buffer35[30].Trim();
if (buffer35[30]!="")
 { 
escribe.WriteElementString("FirstName",buffer35[30] );
escribe.WriteElementString("Initial",buffer35[87] );
escribe.WriteElementString("LastName",buffer35[86] );
escribe.WriteElementString("SecondLastName",buffer35[85] );
escribe.WriteElementString("Relationship",buffer35[26] );
escribe.WriteElementString("Category",buffer35[27] ); 
escribe.WriteElementString("DateOfBirth",buffer35[29] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[28]) );
}
// termina dependiente 4
buffer35[35]=buffer35[35].Trim();
if (buffer35[35]!="")
 { 
escribe.WriteElementString("FirstName",buffer35[35] );
escribe.WriteElementString("Initial",buffer35[90] );
escribe.WriteElementString("LastName",buffer35[89] );
escribe.WriteElementString("SecondLastName",buffer35[88] );
escribe.WriteElementString("Relationship",buffer35[31] );
escribe.WriteElementString("Category",buffer35[32] ); 
escribe.WriteElementString("DateOfBirth",buffer35[34] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[33]) );
}
// termina dependiente 5
buffer35[40]=buffer35[40].Trim();
if (buffer35[40]!="")
 {
escribe.WriteElementString("FirstName",buffer35[40] );
escribe.WriteElementString("Initial",buffer35[93] );
escribe.WriteElementString("LastName",buffer35[92] );
escribe.WriteElementString("SecondLastName",buffer35[91] );
escribe.WriteElementString("Relationship",buffer35[36] );
escribe.WriteElementString("Category",buffer35[37] ); 
escribe.WriteElementString("DateOfBirth",buffer35[39] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[38]) );
}
// termina dependiente 6
buffer35[45]=buffer35[45].Trim();
if (buffer35[45]!="")
 {
escribe.WriteElementString("FirstName",buffer35[45] );
escribe.WriteElementString("Initial",buffer35[96] );
escribe.WriteElementString("LastName",buffer35[95] );
escribe.WriteElementString("SecondLastName",buffer35[94] );
escribe.WriteElementString("Relationship",buffer35[41] );
escribe.WriteElementString("Category",buffer35[42] ); 
escribe.WriteElementString("DateOfBirth",buffer35[44] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[43]) );
}
// termina dependiente 7
buffer35[50]=buffer35[50].Trim();
if (buffer35[50]!="")
 {
escribe.WriteElementString("FirstName",buffer35[50] );
escribe.WriteElementString("Initial",buffer35[99] );
escribe.WriteElementString("LastName",buffer35[98] );
escribe.WriteElementString("SecondLastName",buffer35[97] );
escribe.WriteElementString("Relationship",buffer35[46] );
escribe.WriteElementString("Category",buffer35[47] ); 
escribe.WriteElementString("DateOfBirth",buffer35[49] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[48]) );
}
// termina dependiente 8
buffer35[55]=buffer35[55].Trim();
if (buffer35[55]!="")
 {
escribe.WriteElementString("FirstName",buffer35[55] );
escribe.WriteElementString("Initial",buffer35[102] );
escribe.WriteElementString("LastName",buffer35[101] );
escribe.WriteElementString("SecondLastName",buffer35[100] );
escribe.WriteElementString("Relationship",buffer35[51] );
escribe.WriteElementString("Category",buffer35[52] ); 
escribe.WriteElementString("DateOfBirth",buffer35[54] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[53]) );
}
// termina dependientes
escribe.WriteEndElement();
// termina part1
escribe.WriteEndElement();
// part 2 inicio 
escribe.WriteStartElement("Part2");
escribe.WriteStartElement("BeneficiariesEduContAcct");
// Education-account beneficiaries follow the same rule: up to five, each written only when its
// name slot is non-blank after trimming.
buffer35[10]=buffer35[10].Trim();
if (buffer35[10]!="")
 {
escribe.WriteElementString("Name",buffer35[10] );
escribe.WriteElementString("Initial",buffer35[108] );
escribe.WriteElementString("LastName",buffer35[107] );
escribe.WriteElementString("SecondLastName",buffer35[106] );
escribe.WriteElementString("DateOfBirth",buffer35[11] );
escribe.WriteElementString("Relationship",buffer35[12] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[13]) );
escribe.WriteElementString("ContributedAmount",c.tranformatode(buffer35[14]) );
}
// termin a primera persona 
buffer35[63]=buffer35[63].Trim();
if (buffer35[63]!="")
{
escribe.WriteElementString("Name",buffer35[63] );
escribe.WriteElementString("Initial",buffer35[111] );
escribe.WriteElementString("LastName",buffer35[110] );
escribe.WriteElementString("SecondLastName",buffer35[109] );
escribe.WriteElementString("DateOfBirth",buffer35[64] );
escribe.WriteElementString("Relationship",buffer35[65] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[62]) );
escribe.WriteElementString("ContributedAmount",c.tranformatode(buffer35[61]) );
}
// termin a segunda persona 
buffer35[68]=buffer35[68].Trim();
if (buffer35[68]!="")
{
escribe.WriteElementString("Name",buffer35[68] );
escribe.WriteElementString("Initial",buffer35[114] );
escribe.WriteElementString("LastName",buffer35[113] );
escribe.WriteElementString("SecondLastName",buffer35[112] );
escribe.WriteElementString("DateOfBirth",buffer35[69] );
escribe.WriteElementString("Relationship",buffer35[70] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[67]) );
escribe.WriteElementString("ContributedAmount",c.tranformatode(buffer35[66]) );
}
// termin a cuarta persona 
buffer35[73]=buffer35[73].Trim();
if (buffer35[73]!="")
{
escribe.WriteElementString("Name",buffer35[73] );
escribe.WriteElementString("Initial",buffer35[117] );
escribe.WriteElementString("LastName",buffer35[116] );
escribe.WriteElementString("SecondLastName",buffer35[115] );
escribe.WriteElementString("DateOfBirth",buffer35[74] );
escribe.WriteElementString("Relationship",buffer35[75] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[72]) );
escribe.WriteElementString("ContributedAmount",c.tranformatode(buffer35[71]) );
}
// termina quinta persona 
buffer35[78]=buffer35[78].Trim();
if (buffer35[78]!="")
{
escribe.WriteElementString("Name",buffer35[78] );
escribe.WriteElementString("Initial",buffer35[120] );
escribe.WriteElementString("LastName",buffer35[119] );
escribe.WriteElementString("SecondLastName",buffer35[118] );
escribe.WriteElementString("DateOfBirth",buffer35[79] );
escribe.WriteElementString("Relationship",buffer35[80] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer35[77]) );
escribe.WriteElementString("ContributedAmount", c.tranformatode(buffer35[76]) );
}
// termina sexta persona 
// fin casillas de personas
escribe.WriteEndElement();
escribe.WriteElementString("TotalContributions",c.tranformatode( buffer35[15]) );
//final de part 2
escribe.WriteEndElement();
// termina schedule A1
escribe.WriteEndElement();
// inicio Schedule B
escribe.WriteStartElement("ScheduleB");
//Part 1 inicio
escribe.WriteStartElement("Part1");
// Columns A, B and C repeat the same ten incentive flags. Each column reads its flags from the
// checkbox page at a stride of three: A uses 1, 4, 7, …; B uses 2, 5, 8, …; C uses 3, 6, 9, ….
escribe.WriteStartElement("RecaptureInvestmentCredits");
// COLUMNA A 
escribe.WriteStartElement("ColumnA");
valor1="";
escribe.WriteElementString("NameOfEntity",buffer4[1] );
escribe.WriteElementString("EmployersIDNo",c.formatear_seguro_sexsualPatron(buffer4[4]) );
if (buffer20[1]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("SolidWasteDisposal",valor1 );
if (buffer20[4]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AgriculturalIncentives",valor1 );
if (buffer20[7]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("CapitalInvestmentFunds",valor1 );
if (buffer20[10]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("TheatricalDistrictOfSanturce",valor1 );
if (buffer20[13]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("FilmIndustryDevelopment",valor1 );
if (buffer20[16]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingInfraestructure",valor1 );
if (buffer20[19]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConstructionReabilitationRental",valor1 );
if (buffer20[22]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingProjectsLowModerateFamilies",valor1 );
if (buffer20[25]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AcquisitionExemptBusinessClosingOperPR",valor1 );
if (buffer20[28]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConservationEasement",valor1 );
escribe.WriteElementString("Other",buffer4[7]);
escribe.WriteEndElement();
//final de columna A
// inicio de columna B
escribe.WriteStartElement("ColumnB");
valor1="";
escribe.WriteElementString("NameOfEntity",buffer4[2] );
escribe.WriteElementString("EmployersIDNo",c.formatear_seguro_sexsualPatron(buffer4[5]) );
if (buffer20[2]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("SolidWasteDisposal",valor1 );
if (buffer20[5]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AgriculturalIncentives",valor1 );
if (buffer20[8]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("CapitalInvestmentFunds",valor1 );
if (buffer20[11]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("TheatricalDistrictOfSanturce",valor1 );
if (buffer20[14]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("FilmIndustryDevelopment",valor1 );
if (buffer20[17]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingInfraestructure",valor1 );
if (buffer20[20]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConstructionReabilitationRental",valor1 );
if (buffer20[23]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingProjectsLowModerateFamilies",valor1 );
if (buffer20[26]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AcquisitionExemptBusinessClosingOperPR",valor1 );
if (buffer20[29]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConservationEasement",valor1 );
// Other appears in column B only when checkbox 36 is "1", and in column C only when checkbox 37 is
// "1". Column A always writes it.
if(buffer20[36]=="1") { escribe.WriteElementString("Other",buffer4[7]);}
escribe.WriteEndElement();
//fin de columna B
//inicio de columna C
escribe.WriteStartElement("ColumnC");
valor1="";
escribe.WriteElementString("NameOfEntity",buffer4[3] );
escribe.WriteElementString("EmployersIDNo",c.formatear_seguro_sexsualPatron(buffer4[6]) );
if (buffer20[3]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("SolidWasteDisposal",valor1 );
if (buffer20[6]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AgriculturalIncentives",valor1 );
if (buffer20[9]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("CapitalInvestmentFunds",valor1 );
if (buffer20[12]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("TheatricalDistrictOfSanturce",valor1 );
if (buffer20[15]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("FilmIndustryDevelopment",valor1 );
if (buffer20[18]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingInfraestructure",valor1 );
if (buffer20[21]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConstructionReabilitationRental",valor1 );
if (buffer20[24]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingProjectsLowModerateFamilies",valor1 );
if (buffer20[27]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AcquisitionExemptBusinessClosingOperPR",valor1 );
if (buffer20[30]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConservationEasement",valor1 );
if(buffer20[37]=="1") { escribe.WriteElementString("Other",buffer4[7]);}
escribe.WriteEndElement();
//fin de columna C
escribe.WriteElementString("TotalCreditClaimedExcess",c.tranformatode( buffer4[8]) );
escribe.WriteElementString("RecaptureCreditClaimedinExcessPaidPrevYr",c.tranformatode( buffer4[9]) );
escribe.WriteElementString("RecaptureCreditClaimedinExcessPaidThisYear",c.tranformatode( buffer4[10])); 
escribe.WriteElementString("ExcessCreditDueNextYear",c.tranformatode( buffer4[11]) );
//final de recapture
escribe.WriteEndElement();
// termino part1
escribe.WriteEndElement();
// inicio part2
escribe.WriteStartElement("Part2");
valor1="";
escribe.WriteElementString("CreditForTaxPaidUS",c.tranformatode( buffer4[12]) );
escribe.WriteStartElement("CreditFor");
// The Section value is empty when neither checkbox 31 nor 32 is set. If both are set, "Section3B"
// wins.
if (buffer20[31]=="1"){ valor1 ="Section4A";}
if (buffer20[32]=="1"){ valor1 ="Section3B";}
escribe.WriteElementString("Section",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( buffer4[13]) );
escribe.WriteEndElement();
escribe.WriteElementString("CreditForInvestmentActNo362",c.tranformatode( buffer4[14]) );
escribe.WriteElementString("CreditForInvestmentIncapital",c.tranformatode( buffer4[15]) );
escribe.WriteElementString("CreditAttributableToLooses",c.tranformatode( buffer4[16]) );
escribe.WriteElementString("CreditForContributions",c.tranformatode( buffer4[17]) );
escribe.WriteElementString("CreditsForPaymentsMembershipCert",c.tranformatode( buffer4[18]) );
escribe.WriteElementString("CreditForPurchaseTaxCredit",c.tranformatode( buffer4[19]) );
escribe.WriteElementString("CreditForInvestmentHousingInfraestructure",c.tranformatode( buffer4[20]) );
escribe.WriteElementString("CreditsInvestmentConstRehabiModerateIncomeFam",c.tranformatode( buffer4[21]) );
escribe.WriteElementString("CreditForConstructionInvestmentUrbanCenters",c.tranformatode( buffer4[22]) );
escribe.WriteElementString("CreditMerchantAffectedurbanCenterRevitalization",c.tranformatode( buffer4[23]) );
escribe.WriteElementString("CreditToInvestorAcquireExemptBusiness",c.tranformatode( buffer4[24]) );
escribe.WriteElementString("CreditPurchasesProductsManufInPR",c.tranformatode( buffer4[25]) );
escribe.WriteElementString("CreditContriSantaCatalinaPalacePatronage",c.tranformatode( buffer4[26]) );
escribe.WriteElementString("CreditEstablishmentElegibleConservation",c.tranformatode( buffer4[27]) );
escribe.WriteElementString("CreditSalariedPersonsOrPensioners",c.tranformatode( buffer4[28]) );
escribe.WriteElementString("ExemptionForPersonsOperateBookseller",c.tranformatode( buffer4[29]) );
escribe.WriteElementString("CreditsCarriedFromPreviousYear",c.tranformatode( buffer4[30]) );
escribe.WriteElementString("OtherCreditsNotIncludedPrecedingLines",c.tranformatode( buffer4[31]) );
escribe.WriteElementString("TotalTaxCredits",c.tranformatode( buffer4[32]) );
escribe.WriteElementString("TotalTaxDetermined",c.tranformatode( buffer4[33]) );
escribe.WriteElementString("CreditTobeClaimed",c.tranformatode( buffer4[34]) );
escribe.WriteElementString("CarryfowardCredits", c.tranformatode(buffer4[35])  );
escribe.WriteEndElement();
// termina parte 2
// inicio parte 3
escribe.WriteStartElement("Part3");
escribe.WriteElementString("EstimatedTaxPayment",c.tranformatode( buffer36[1]) );
escribe.WriteElementString("TaxPaidInExcess",c.tranformatode( buffer36[2]) );
escribe.WriteElementString("TaxWithheldNonResidents",c.tranformatode( buffer36[3]) );
escribe.WriteElementString("TaxWithheldOnInterest",c.tranformatode( buffer36[4]) );
escribe.WriteElementString("DividentsFromCorporationsOrDistPartnShedF",c.tranformatode( buffer36[5]) );
valor1="";
escribe.WriteStartElement("DividentsCorpDistriFromPartnActNo8");
// The percent is the text "10", "5" or "2" depending on which checkbox is set. The last one set
// wins, and it is empty when none is.
if (buffer32[1]=="1"){valor1 ="10";}
if (buffer32[2]=="1"){valor1 ="5"; }
if (buffer32[3]=="1"){ valor1 ="2"; }
escribe.WriteElementString("Percent",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( buffer36[6]) );
escribe.WriteEndElement();
escribe.WriteElementString("DividentsFromCapitalInvestment",c.tranformatode( buffer36[7]) );
escribe.WriteElementString("ServicesRenderedIndividuals",c.tranformatode( buffer36[8]) );
escribe.WriteElementString("PaymentForJudiacialextrajudIndemnification",c.tranformatode( buffer36[9]) );
escribe.WriteElementString("TaxWithheldDistributableShareNetProfitsStockHolders",c.tranformatode( buffer36[10]) );
escribe.WriteElementString("TaxWithheldDistributableShareNetProfitsPartners",c.tranformatode( buffer36[11]) );
escribe.WriteElementString("TaxWithheldIRAEducationalContribution",c.tranformatode( buffer36[12]) );
escribe.WriteElementString("TaxWithheldIRADistributionsGovernmentPens",c.tranformatode( buffer36[13]) );
escribe.WriteElementString("TaxWithheldIRADistributionsSection1169A",c.tranformatode( buffer36[14]) );
escribe.WriteElementString("PrepaidTaxIRADistributionsSection1169A", c.tranformatode(buffer36[15]) );
escribe.WriteElementString("TaxWithheldAtSourceQualifiedPensionPlan",c.tranformatode( buffer36[16]) );
escribe.WriteElementString("TaxWithheldDistributionsTransferRetirementSavingAcct",c.tranformatode( buffer36[17]) );
escribe.WriteElementString("OtherPaymentAndWithholdingsNotIncluded",c.tranformatode( buffer36[18]) );
escribe.WriteElementString("TotalOtherPaymentsAndWithholdings",c.tranformatode( buffer36[19]) );
escribe.WriteEndElement();
// termina primera parte 3
// inicio seggunda parte 3
escribe.WriteStartElement("Part4");
escribe.WriteElementString("TourismDevelopment",c.tranformatode( buffer36[20]) );
escribe.WriteElementString("SolidWasteDisposal",c.tranformatode( buffer36[21]) );
escribe.WriteElementString("AgriculturalIncentives",c.tranformatode( buffer36[22]) );
escribe.WriteElementString("CapitalInvestmentFund",c.tranformatode( buffer36[23]) );
escribe.WriteElementString("TheatricalDistrictOfSanturece",c.tranformatode( buffer36[24]) );
escribe.WriteElementString("FilmIndustryDevelopment",c.tranformatode( buffer36[25]) );
escribe.WriteElementString("HousingInfrastructure",c.tranformatode( buffer36[26]) );
escribe.WriteElementString("ConstructionOrRehabilitationRentalHousing",c.tranformatode( buffer36[27]) );
escribe.WriteElementString("ConservationEasement",c.tranformatode( buffer36[28]) );
escribe.WriteElementString("RevitalizationUrbanCenters",c.tranformatode( buffer36[29]) );
escribe.WriteElementString("AcquisitionExemptBusinessProcessClosing",c.tranformatode( buffer36[30]) );
escribe.WriteStartElement("Other");
escribe.WriteElementString("OtherName", buffer36[32] );
escribe.WriteElementString("Amount",c.tranformatode( buffer36[33]) );
escribe.WriteEndElement();
escribe.WriteElementString("TotalCreditForPurchaseOfTaxCredits",c.tranformatode( buffer36[31]) );
// termina segunda parte 3
escribe.WriteEndElement();
//termina schedule B 
escribe.WriteEndElement();
//*************************************************** Schedule C ************************
// inicio del schedule C 
escribe.WriteStartElement("ScheduleC");
//inicio part1
escribe.WriteStartElement("Part1"); 
escribe.WriteElementString("AdjustedGrossIncomeFromSourcesOutsidePR",c.tranformatode( buffer8[1]) );
escribe.WriteElementString("OptionalStandardItemizedDeductions",c.tranformatode( buffer8[2]) );
escribe.WriteElementString("AdjustedGrossIncomeOutsidePR",c.tranformatode( buffer8[3]) );
escribe.WriteElementString("AdjustedGrossIncomefromAllSources",c.tranformatode( buffer8[4]) );
escribe.WriteElementString("DivideLine3by4",c.tranformatode( buffer8[5]) );
escribe.WriteElementString("MultiplyLine2by5",c.tranformatode( buffer8[6]) );
escribe.WriteElementString("NetIncomeFromSources",c.tranformatode( buffer8[7]) );
// termina part1
escribe.WriteEndElement();
// inicia parte 2
escribe.WriteStartElement("Part2");
escribe.WriteElementString("AdjustedGrossIncomeFromSources",buffer8[8] );
escribe.WriteElementString("OptionalStandardItemized",c.tranformatode( buffer8[9]) );
escribe.WriteElementString("NetIncomeFromAllSources",c.tranformatode( buffer8[10]) );
// termina part2.
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
// CreditClaimedForTaxes is empty when neither slot 21 nor 22 is "1".
valor1="";
if (buffer8[21]=="1"){ valor1 ="Paid"; }
if (buffer8[22]=="1"){ valor1 ="Accrued"; }
escribe.WriteElementString("CreditClaimedForTaxes",valor1 );
escribe.WriteElementString("DatepaidAccrued",buffer8[11] );
escribe.WriteElementString("TaxesPaidAccrued",buffer8[12] );
//termina part3 
escribe.WriteEndElement(); 
//inicio part4
escribe.WriteStartElement("Part4");
escribe.WriteElementString("NetIncomeFromSourcesOutPR",c.tranformatode( buffer8[13]) );
escribe.WriteElementString("NetIncomeFromAllSources",c.tranformatode( buffer8[14]) );
escribe.WriteElementString("TaxesToBePaidInPR",c.tranformatode( buffer8[15]) );
escribe.WriteElementString("DivideLine1By2",c.tranformatode( buffer8[16]) );
escribe.WriteElementString("Credit",c.tranformatode( buffer8[17]) );
escribe.WriteElementString("TaxesPaidToTheUS",c.tranformatode( buffer8[18]) );
escribe.WriteElementString("CreditToBeClaimed",c.tranformatode( buffer8[19]) );
// termina part4
escribe.WriteEndElement();
// termina schedule C 
escribe.WriteEndElement();
//********************************************** schedule E *********************************
escribe.WriteStartElement("ScheduleE");
// num2 is a running long reused across Schedule E, Schedule F Part6 and Schedule I. It is
// reassigned, not accumulated, at each first use.
long num2 = 0;
escribe.WriteStartElement("CurrentDepreciation");
escribe.WriteElementString("TypeOfProperty",buffer12[1]);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer1[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(buffer12[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(buffer12[1]));
// The sum adds three values converted by c.tranformacadealong. Example: three values of 100 give
// 300, which is formatted back through c.tranformatode.
num2=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(num2.ToString()));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(buffer12[1]));
escribe.WriteEndElement();

escribe.WriteStartElement("FlexibleDepreciation");
escribe.WriteElementString("TypeOfProperty",buffer12[1]);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer1[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(buffer12[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(buffer12[1]));
num2=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(buffer12[1]));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(buffer12[1]));
escribe.WriteEndElement();

escribe.WriteStartElement("AcceleratedDepreciation");
escribe.WriteElementString("TypeOfProperty",buffer12[1]);
escribe.WriteElementString("DateAcquired", fc.formatofechaCCYY_MM_DDEfile(buffer1[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(buffer12[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(buffer12[1]));
num2=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(buffer12[1]));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(buffer12[1]));
escribe.WriteEndElement();

escribe.WriteStartElement("ImprovementsDepreciation");
escribe.WriteElementString("TypeOfProperty",buffer12[1]);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer1[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(buffer12[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(buffer12[1]));
num2=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(buffer12[1]));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(buffer12[1]));
escribe.WriteEndElement();

escribe.WriteStartElement("Amortization");
escribe.WriteElementString("TypeOfProperty",buffer12[1]);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer1[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(buffer12[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(buffer12[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(buffer12[1]));
num2=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
num2+=c.tranformacadealong(buffer12[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(buffer12[1]));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(buffer12[1]));
escribe.WriteEndElement();

escribe.WriteElementString("TotalEstimated",buffer12[1]);
escribe.WriteElementString("TotalDepreciation",buffer12[1]);
escribe.WriteEndElement();
// *****************schedule ch *********************
escribe.WriteStartElement("ScheduleCH");
escribe.WriteElementString("NameParentClaimingExeption",buffer9[1] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer9[7]) );
escribe.WriteStartElement("Part1");
escribe.WriteElementString("NameOfParent",buffer9[1] );
// The taxable year is the fixed text "2008", not read from the page.
escribe.WriteElementString("TaxableYearNameOfChild","2008" );
// Each child name is written only when non-blank. Blank slots are skipped, so the count of
// NameOfChild elements equals the number of filled slots, from 0 to 5.
if (buffer9[2].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[2] );}
if (buffer9[3].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[3] );}
if (buffer9[4].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[4] );}
if (buffer9[5].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[5] );}
if (buffer9[6].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[6] );}
escribe.WriteEndElement();
escribe.WriteElementString("SocialSecurityNo", c.formatear_seguro_sexsual(buffer9[9]) );
escribe.WriteElementString("Date", fc.formatofechaCCYY_MM_DDEfile(buffer9[8]) );
escribe.WriteStartElement("Part2");
escribe.WriteElementString("NameParentClaimExeption",buffer9[9] );
escribe.WriteElementString("TaxableYear",buffer9[10] );
escribe.WriteStartElement("TaxableYearNameOfChild");
if (buffer9[11].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[11] );}
if (buffer9[12].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[12] );}
if (buffer9[13].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[13] );}
if (buffer9[14].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[14] );}
if (buffer9[15].Trim()!="")
 { escribe.WriteElementString("NameOfChild",buffer9[15] );}
escribe.WriteEndElement();
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(buffer9[16]) );
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(buffer9[17]) );
//FINAL PART2 
escribe.WriteEndElement();
// final ScheduleCH 
escribe.WriteEndElement();
// *********  Schedule D************************
escribe.WriteStartElement("ScheduleD");
escribe.WriteStartElement("Part1");
escribe.WriteStartElement("ShortTermCapitalAssets");
// Up to three short-term asset lines are written, each gated on its description slot (1, 8, 15).
// The rows sit seven slots apart.
buffer11[1]=buffer11[1].Trim();
if (buffer11[1]!="")
 {
 escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer11[1] );
// The acquired date passes through the formatter twice, while the sold date passes through once.
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fc.formatofechaCCYY_MM_DDEfile(buffer11[2])) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer11[3]));
escribe.WriteElementString("SalePrice",c.tranformatode( buffer11[4]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer11[5]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer11[6]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[7]) ); }
buffer11[8]=buffer11[8].Trim();
if(buffer11[8]!="")
 {
 escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer11[8] );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fc.formatofechaCCYY_MM_DDEfile(buffer11[9])) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer11[10]) );
escribe.WriteElementString("SalePrice",c.tranformatode( buffer11[11]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer11[12]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer11[13]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[14]) ); }
buffer11[15]=buffer11[15].Trim();
if (buffer11[15]!="")
 {
 escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer11[15] );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fc.formatofechaCCYY_MM_DDEfile(buffer11[16])) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer11[17]));
escribe.WriteElementString("SalePrice",c.tranformatode( buffer11[18]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer11[19]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer11[20]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[21]) ); }
// termina parte ShortTermCapitalAssets
escribe.WriteEndElement ();
escribe.WriteElementString("NetShortTermCapitalGain",c.tranformatode( buffer11[22]) );
escribe.WriteElementString("NetShorttermCapitalGainOnSale",c.tranformatode( buffer11[23]) );
escribe.WriteElementString("NetShortTermCapitalGainFromInvestmentFunds",c.tranformatode( buffer11[24]) );
escribe.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromEstates",c.tranformatode( buffer11[25]) );
escribe.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromSpecialPartnerships",c.tranformatode( buffer11[26]) );
escribe.WriteElementString("DistributableShareOnNetShortTermFromSubchapterNCorp",c.tranformatode( buffer11[27]) );
escribe.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromEmployees",c.tranformatode( buffer11[28]) );
escribe.WriteElementString("NetShortTermCapitalGainAtributableToDirect",c.tranformatode( buffer11[29]) );
escribe.WriteElementString("NetCapitalLossCarryOver",c.tranformatode( buffer11[30]) );
escribe.WriteElementString("ExcessOfDeductionsOverIncome",c.tranformatode( buffer11[31]) );
escribe.WriteElementString("NetShortTermCapitalGainOrLossAddLine1To10",c.tranformatode( buffer11[32]) );
// termina parte 1
escribe.WriteEndElement();

// inicio Part2
escribe.WriteStartElement("Part2");
escribe.WriteStartElement("LongTermCapitalAssetsGainsAndLooses");
buffer11[33]=buffer11[33].Trim();
// Long-term lines are seven slots apart (33, 40, 47). Each reads its reinvested flag from checkbox
// 1, 2 or 3 and its Act 226 amount from a slot counting down from 104.
if (buffer11[33]!="")
 {
 escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer11[33] );
if (buffer31[1]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer11[34]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer11[35]) );
escribe.WriteElementString("SalePrice",c.tranformatode( buffer11[36]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer11[37]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer11[38]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[39]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[104]) );
}
buffer11[40]=buffer11[40].Trim();
if (buffer11[40]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer11[40] );
if (buffer31[2]=="1")
 { valor1 ="Y"; }else {valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer11[41]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer11[42]));
escribe.WriteElementString("SalePrice",c.tranformatode( buffer11[43]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer11[44]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer11[45]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[46]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[103]) );
}
buffer11[47]=buffer11[47].Trim();
if (buffer11[47]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer11[47] );
if (buffer31[3]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer11[48]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer11[49]));
escribe.WriteElementString("SalePrice",c.tranformatode( buffer11[50]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer11[51]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer11[52]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[53]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[102]) );
}
//final LongTermCapitalAssetsGainsAndLooses
escribe.WriteEndElement ();
escribe.WriteStartElement("NetLongTermCapitalGainOrLoss");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[54]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[101]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongtermCapitalGainOnSale");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[55]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[100]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromEstates");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[56]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[99]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromSpecialPartnerships");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[57]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[98]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromSubchapter");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[58]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[97]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromEmployees");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[59]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[96]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapitalGainAttributableToDirectInvestment");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[60]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[95]) );
escribe.WriteEndElement();
escribe.WriteStartElement("ExcessOfDeductionsOverIncomeDerivedFromActivity");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[61]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[94]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapital");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer11[62]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer11[93]) );
// final net long capital
escribe.WriteEndElement();
// final part 2
escribe.WriteEndElement();
// INICIO PART 3
escribe.WriteStartElement("Part3"); 
escribe.WriteStartElement("LongTermCapitalAssetsGainsAndLooses");
// Part3 rows sit at slots 63, 70, 77 of the Dp3 page. Their reinvested flags run backwards through
// checkboxes 6, 5, 4, and the Act 226 amounts run backwards from slot 116.
buffer40[63]=buffer40[63].Trim();
if (buffer40[63]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer40[63] );
if (buffer41[6]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer40[64]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer40[65]));
escribe.WriteElementString("SalePrice",c.tranformatode( buffer40[66]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer40[67]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer40[68]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[69]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[116]) );
}
buffer40[70]=buffer40[70].Trim();
if (buffer40[70]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer40[70] );
if (buffer41[5]=="1")
 { valor1 ="Y"; }else {valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer40[71]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer40[72]));
escribe.WriteElementString("SalePrice",c.tranformatode( buffer40[73]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer40[74]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer40[75]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[76]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[115]) );
}
buffer40[77]=buffer40[77].Trim();
if (buffer40[77]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer40[77] );
if (buffer41[4]=="1")
 { valor1 ="Y"; }else {valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(  buffer40[78]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer40[79]));
escribe.WriteElementString("SalePrice",c.tranformatode( buffer40[80]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer40[81]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer40[82]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[83]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[114]) );
}
// final de long term capital asset
escribe.WriteEndElement(); 
escribe.WriteStartElement("NetLongTermCapitalGainOrLoss");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[84]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[113]) );
escribe.WriteEndElement();

escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromEstates");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[86]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[111]) );
escribe.WriteEndElement();

escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromSpecialPartnerships");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[87]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[110]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromSubchapter");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[88]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[109]) );
escribe.WriteEndElement();

escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromEmployees");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[89]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[108]) );
escribe.WriteEndElement();

escribe.WriteStartElement("NetLongTermCapitalGainAttributableToDirectInvestment");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[90]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[107]) );
escribe.WriteEndElement();
escribe.WriteStartElement("ExcessOfDeductionsOverIncomeDerivedFromActivity");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[91]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[106]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapital");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[92]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[105]) );
escribe.WriteEndElement();
// termina part 3
escribe.WriteEndElement();
// inicio part 4
escribe.WriteStartElement("Part4");
escribe.WriteStartElement("LongTermCapitalAssetsGainsAndLooses");
// Part4 rows start at slots 1, 8, 15 of the same page, with reinvested flags in checkboxes 3, 2,
// 1.
buffer40[1]=buffer40[1].Trim();
if (buffer40[1]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer40[1]);
if (buffer41[3]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer40[2]) );
escribe.WriteElementString("DateSold", fc.formatofechaCCYY_MM_DDEfile(buffer40[3]) );
escribe.WriteElementString("SalePrice",c.tranformatode( buffer40[4]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer40[5]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer40[6]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[7]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[37]) );
}
buffer40[8]=buffer40[8].Trim();
if (buffer40[8]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer40[8]);
if (buffer41[2]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer40[9]) );
escribe.WriteElementString("DateSold", fc.formatofechaCCYY_MM_DDEfile(buffer40[10]) );
escribe.WriteElementString("SalePrice",c.tranformatode( buffer40[11]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer40[12]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer40[13]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[14]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[36]) );
}
buffer40[15]=buffer40[15].Trim();
if (buffer40[15]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",buffer40[15]);
if (buffer41[1]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer40[16]) );
escribe.WriteElementString("DateSold", fc.formatofechaCCYY_MM_DDEfile(buffer40[17]) );
escribe.WriteElementString("SalePrice",c.tranformatode( buffer40[18]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer40[19]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer40[20]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[21]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[46]) );
}
//fin long term capital asset
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapitalGainOrLoss");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[22]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[32]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromEstates");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[23]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[31]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromSpecialPartnerships");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[24]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[30]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromSubchapter");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[25]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[35]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromEmployees");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[26]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[34]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapitalGainAttributableToDirectInvestment");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[27]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[33]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapital");
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[28]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( buffer40[38]) );
escribe.WriteEndElement();
// fin de part 4
escribe.WriteEndElement();
// inicio part 5
escribe.WriteStartElement("Part5");
escribe.WriteElementString("DescriptionAndLocationProperty", buffer40[45] );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer40[44]));
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(buffer40[29]));
escribe.WriteElementString("SalePrice",c.tranformatode( buffer40[43]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer40[42]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( buffer40[41]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer40[40]) );
escribe.WriteElementString("NetLongTermCapitalGainUnderActDescription",buffer40[39] );
escribe.WriteElementString("DecreeNo",buffer40[47] );
escribe.WriteElementString("NetLongTermCapitalGainUnderActAmount", c.tranformatode(buffer40[48]) );
// fin de part 5 
escribe.WriteEndElement();
// inicio part 6
escribe.WriteStartElement("Part6");
escribe.WriteElementString("ColumnA",buffer40[56] );
escribe.WriteElementString("ColumnB",buffer40[58] );
escribe.WriteElementString("ColumnC",buffer40[55] );
if (buffer41[13]=="1")
 { valor1 ="Y"; }else { valor1="N";}
escribe.WriteElementString("ReinvestedInPR_ColumnB", valor1 );
if (buffer41[14]=="1")
 { valor1 ="Y"; }else { valor1="N";}
escribe.WriteElementString("ReinvestedInPR_ColumnC", valor1 );
escribe.WriteElementString("LumpSum",c.tranformatode( buffer40[54]) );
escribe.WriteElementString("TotalLumpSum",c.tranformatode( buffer40[49]) );
// final de part6
escribe.WriteEndElement();
// inicio part 7
escribe.WriteStartElement("Part7");
escribe.WriteStartElement("EnterGainsDetermined");
// Columns A–D of each Part7 line come from consecutive slots starting at 30. Columns E–H come from
// a six-slot stride counting down per line, e.g. E uses 6, 5, 4, 3, 2, 1 across the six lines.
escribe.WriteElementString("ColumnA",c.tranformatode( buffer42[30]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer42[31]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer42[32]) );
escribe.WriteElementString("ColumnD",c.tranformatode( buffer42[33]) );
escribe.WriteElementString("ColumnE", c.tranformatode( buffer42[6]) );
escribe.WriteElementString("ColumnF",c.tranformatode( buffer42[12]) );
escribe.WriteElementString("ColumnG",c.tranformatode( buffer42[18]) );
escribe.WriteElementString("ColumnH",c.tranformatode( buffer42[24]) );
escribe.WriteEndElement();
escribe.WriteStartElement("EnterLossesDetermined");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer42[34]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer42[35]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer42[36]) );
escribe.WriteElementString("ColumnD",c.tranformatode( buffer42[37]) );
escribe.WriteElementString("ColumnE",c.tranformatode( buffer42[5]) );
escribe.WriteElementString("ColumnF",c.tranformatode( buffer42[11]) );
escribe.WriteElementString("ColumnG",c.tranformatode( buffer42[17]) );
escribe.WriteElementString("ColumnH",c.tranformatode( buffer42[23]) );
escribe.WriteEndElement();
escribe.WriteStartElement("IfOneOrMoreOfColumnB");
escribe.WriteElementString("ColumnB",c.tranformatode( buffer42[38]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer42[39]) );
escribe.WriteElementString("ColumnD",c.tranformatode( buffer42[40]) );
escribe.WriteElementString("ColumnE",c.tranformatode( buffer42[4]) );
escribe.WriteElementString("ColumnF",c.tranformatode( buffer42[10]) );
escribe.WriteElementString("ColumnG",c.tranformatode( buffer42[16]) );
escribe.WriteElementString("ColumnH",c.tranformatode( buffer42[22]) );
escribe.WriteEndElement();
escribe.WriteStartElement("SubtractLine42FromLine40");
escribe.WriteElementString("ColumnB",c.tranformatode( buffer42[41]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer42[42]) );
escribe.WriteElementString("ColumnD",c.tranformatode( buffer42[43]) );
escribe.WriteElementString("ColumnE", c.tranformatode(buffer42[3])  );
escribe.WriteElementString("ColumnF",c.tranformatode( buffer42[9]) );
escribe.WriteElementString("ColumnG",c.tranformatode( buffer42[15]) );
escribe.WriteElementString("ColumnH",c.tranformatode( buffer42[21]) );
escribe.WriteEndElement();
escribe.WriteStartElement("ApplyTheLossFromLine41");
escribe.WriteElementString("ColumnB",c.tranformatode( buffer42[44]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer42[45]) );
escribe.WriteElementString("ColumnD",c.tranformatode( buffer42[46]) );
escribe.WriteElementString("ColumnE",  c.tranformatode(buffer42[2]) );
escribe.WriteElementString("ColumnF",c.tranformatode( buffer42[8]) );
escribe.WriteElementString("ColumnG",c.tranformatode( buffer42[14]) );
escribe.WriteElementString("ColumnH",c.tranformatode( buffer42[20]) );
escribe.WriteEndElement();
escribe.WriteStartElement("SubtractLine44From43");
escribe.WriteElementString("ColumnB",c.tranformatode( buffer42[47]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer42[48]) );
escribe.WriteElementString("ColumnD",c.tranformatode( buffer42[49]) );
escribe.WriteElementString("ColumnE", c.tranformatode( buffer42[1])  );
escribe.WriteElementString("ColumnF",c.tranformatode( buffer42[7]) );
escribe.WriteElementString("ColumnG",c.tranformatode( buffer42[13]) );
escribe.WriteElementString("ColumnH",c.tranformatode( buffer42[19]) );
escribe.WriteEndElement();
escribe.WriteElementString("AddTheTotalOfColumnBThroughH", c.tranformatode(buffer42[50])  );
escribe.WriteElementString("NetCapitalGain",c.tranformatode( buffer42[51]) );
escribe.WriteElementString("IfLine47MoreThanZero",c.tranformatode( buffer42[52]) );
escribe.WriteElementString("IfLine47IsNetLoss",c.tranformatode( buffer42[53]) );
// final part 7
escribe.WriteEndElement();
// final schedule D 
escribe.WriteEndElement();
escribe.WriteStartElement("ScheduleD1"); // inicio scheduleD1
// part1
escribe.WriteStartElement("Part1");
// Dates on D1, G, H, L and M are joined with "-" from three slots before formatting. Example:
// slots holding "2008", "06", "30" give "2008-06-30" as input to the formatter.
escribe.WriteElementString("DateInWithTheOldResidence",fc.formatofechaCCYY_MM_DDEfile(buffer37[23]+"-"+buffer37[22]+"-"+buffer37[1]) );
escribe.WriteStartElement("WhereFundsFromIndividuals");
if (buffer38[2]=="1")
 { valor1 ="Y"; }else {valor1 ="N";}
escribe.WriteElementString("Yes-NO",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( buffer37[2]) );
// final where iniical 1 
escribe.WriteEndElement();
// where 2
escribe.WriteStartElement("HaveYouBoughtNewResidence");
if (buffer38[4]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("Bought",valor1 );
if (buffer38[6]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("Build",valor1 );
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(buffer37[25]+"-"+buffer37[24]+"-"+buffer37[3]) );
// final where 2
escribe.WriteEndElement();
escribe.WriteElementString("SellingPriceOldResidence",c.tranformatode( buffer37[4]) );
escribe.WriteElementString("SellingExenses",c.tranformatode( buffer37[5]) );
escribe.WriteElementString("TotalRealized",c.tranformatode( buffer37[6]) );
escribe.WriteElementString("AdjustedBasisOfResidenceSold",c.tranformatode( buffer37[7]) );
escribe.WriteElementString("GainRealizedOnSale",c.tranformatode( buffer37[8]) );
if (buffer38[8]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("IfYouHaveNoReplacedYourResidence",valor1 );
// final part1
escribe.WriteEndElement();
// inicio part 2
escribe.WriteStartElement("Part2");
valor1="";
// For each of these multi-choice answers, valor1 is reset first so that no box checked yields an
// empty element. When several are checked, the later box wins.
if (buffer38[16]=="1")
 { valor1 ="TaxPayer"; }
if (buffer38[17]=="1")
 { valor1 ="Spouse"; }
if (buffer38[18]=="1")
 { valor1 ="Both"; }
escribe.WriteElementString("AtTheTimeOfSale",valor1 );
valor1="";
if (buffer38[9]=="1")
 { valor1 ="TaxPayer"; }
if (buffer38[10]=="1")
 { valor1 ="Spouse"; }
if (buffer38[11]=="1")
 { valor1 ="Both"; }
escribe.WriteElementString("WhoWasAge60",valor1 );
valor1="";
if (buffer38[12]=="1")
 { valor1 ="N"; }
if (buffer38[13]=="1")
 { valor1 ="Y"; }
escribe.WriteElementString("DidPersonWhoWasAge60",valor1 );
valor1="";
if (buffer38[14]=="1")
 { valor1 ="N"; }
if (buffer38[15]=="1")
 { valor1 ="Y"; }
escribe.WriteElementString("IfLine12IsYes",valor1 );
escribe.WriteElementString("Exclusion",c.tranformatode( buffer37[9]) );
// final part 2
escribe.WriteEndElement();
// inicio part 3
escribe.WriteStartElement("Part3");
escribe.WriteStartElement("RecognizeGain");
valor1="";
if (buffer38[19]=="1")
 { valor1 ="ShortTerm"; }
if (buffer38[20]=="1")
 { valor1 ="Longterm"; }
escribe.WriteElementString("ifLine15MoreThanZero",valor1 );
escribe.WriteElementString("Part2Line13",c.tranformatode( buffer37[10]) );
// final recognizegain
escribe.WriteEndElement();
escribe.WriteElementString("Fixing",c.tranformatode( buffer37[11]) );
escribe.WriteElementString("AddLines14and16",c.tranformatode( buffer37[12]) );
escribe.WriteElementString("AdjustedSalePrice",c.tranformatode( buffer37[13]) );
// inicio enter date 
escribe.WriteStartElement("EnterTheDateYouMovedNewResidence");
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(buffer37[21]+"-"+buffer37[20]+"-"+buffer37[14]) );
escribe.WriteElementString("CostNewResidence",c.tranformatode( buffer37[15]) );
// final enter date
escribe.WriteEndElement();
escribe.WriteElementString("SubtractLine19BfromLine18",c.tranformatode( buffer37[16]) );
// inicio taxable
escribe.WriteStartElement("TaxableGain");
valor1="";
if (buffer38[22]=="1")
 { valor1 ="ShortTerm"; }
if (buffer38[23]=="1")
 { valor1 ="LongTerm"; }
escribe.WriteElementString("Ifitsagain",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( buffer37[17]) );
// final taxable
escribe.WriteEndElement();
escribe.WriteElementString("GainToBePostponed",c.tranformatode( buffer37[18]) );
escribe.WriteElementString("AdjustedBasisNewResidence",c.tranformatode( buffer37[19]) );
// final part 3
escribe.WriteEndElement();
// final scheduleD1
escribe.WriteEndElement();
// ***************************** schedule G *******************
// inicio de schedule G
escribe.WriteStartElement("ScheduleG");
// inicio part 1
escribe.WriteStartElement("Part1");
// inicio did you elec to defer the gain 
escribe.WriteStartElement("DidYouElectToDeferTheGain");
valor1="";
if (buffer45[1]=="1")
 { valor1 ="Y"; }
if (buffer45[2]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("YesNo",valor1 );
escribe.WriteElementString("TaxableYear",buffer44[1] );
escribe.WriteElementString("AmountOfDeferrerGain" ,c.tranformatode( buffer44[2]) );
// final did you elect to defer the gain 
escribe.WriteEndElement();
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer44[3]) );
valor1="";
if (buffer45[3]=="1")
 { valor1 ="Y"; }
if (buffer45[4]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("DidYourSellYourSole",valor1 );
escribe.WriteElementString("DateInWhichTheFirstSolePropietary",fc.formatofechaCCYY_MM_DDEfile(   buffer44[4]+"-"+buffer44[22]+"-"+buffer44[21]) );
// inicio did you buy new sole 
escribe.WriteStartElement("DidYouBuyANewSole");
valor1="";
if (buffer45[5]=="1")
 { valor1 ="Y"; }
if (buffer45[6]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("YesNo",valor1 );
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(buffer44[5]+"-"+buffer44[26]+"-"+buffer44[25]) );
//final did you buy new  sole
escribe.WriteEndElement();
// final part 1
escribe.WriteEndElement();
// inicio part 2
escribe.WriteStartElement("Part2");
escribe.WriteElementString("SellingPrice",c.tranformatode( buffer44[6]) );
escribe.WriteElementString("ExpensesofSale",c.tranformatode( buffer44[7]) );
escribe.WriteElementString("TotalRealized",c.tranformatode( buffer44[8]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer44[9]) );
escribe.WriteElementString("GainRealizedOnSale",c.tranformatode( buffer44[10]) );
valor1="";
if (buffer45[7]=="1")
 { valor1 ="Y"; }
if (buffer45[8]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("IfYouHaventReplacedYourFirstSole",valor1 );
//final part 2
escribe.WriteEndElement();
// inicio part 3
escribe.WriteStartElement("Part3");
// inicio reconized gain 
escribe.WriteStartElement("RecognizedGain");
valor1="";
if (buffer45[9]=="1")
 { valor1 ="ShortTerm"; }
if (buffer45[10]=="1")
 { valor1 ="LongTerm"; }
escribe.WriteElementString("IfLine12IsMoreThanZero",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( buffer44[11]) );
// final recognized gain
escribe.WriteEndElement();
escribe.WriteElementString("SellingPrice",c.tranformatode( buffer44[12]) );
// inicio 5 
escribe.WriteStartElement("EnterTheDateYouAcquiredTheNewSole");
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(buffer44[24]+"-"+buffer44[23]+"-"+buffer44[13]) );
escribe.WriteElementString("CostOfNewSole",c.tranformatode( buffer44[14]) );
//final  5 
escribe.WriteEndElement(); 
escribe.WriteElementString("PurchasingCommissions",c.tranformatode( buffer44[15]) );
escribe.WriteElementString("ReinvestedTotal",c.tranformatode( buffer44[16]) );
escribe.WriteElementString("SubtracLine16",c.tranformatode( buffer44[17]) );
//inicio taxable
escribe.WriteStartElement("TaxableGain");
valor1="";
// TaxableGain reuses checkboxes 9 and 10, the same pair that drives RecognizedGain above.
if (buffer45[9]=="1")
 { valor1 ="ShortTerm"; }
if (buffer45[10]=="1")
 { valor1 ="LongTerm"; }
escribe.WriteElementString("IfItAGain",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( buffer44[18]) );
//final tanable
escribe.WriteEndElement();
escribe.WriteElementString("PostponedGain",c.tranformatode( buffer44[19]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( buffer44[20]) );
// final part 3
escribe.WriteEndElement();
//final schedule G  
escribe.WriteEndElement();

// ******************************Schedule D2 *******************
// schedule D2 inicio
escribe.WriteStartElement("ScheduleD2");
//part return 
escribe.WriteStartElement("Part1");
escribe.WriteElementString("AdjustedGrossIncome", c.tranformatode(buffer39[1])  );
// incio less 
escribe.WriteStartElement("Less");
// excess of net
escribe.WriteStartElement("ExcessOfNetLongTermCapitalGainAttributableToPropertyInPR");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer39[2]) );
//columna b 
escribe.WriteElementString("ColumnB", c.tranformatode(buffer39[27])  );
// final execess of net
escribe.WriteEndElement();
// excess of net  long term capital
escribe.WriteStartElement("ExcessOfNetLongTermCapitalGainAttributableToOtherProperties");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer39[3]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer39[26]) );
// final execess of net  long term capital
escribe.WriteEndElement();

// inicio lumb sum distribution
escribe.WriteStartElement("LumpSumDistributionsFromQualifiedPensionPlans");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer39[4]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer39[25]) );
// final lump sum
escribe.WriteEndElement();
// inicio lump sum act
escribe.WriteStartElement("LumpSumDistributionsFromQualifiedPensionPlansUnderAct404");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer39[5]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer39[24]) );
// final lump sum act
escribe.WriteEndElement();
// inicio excess net long term
escribe.WriteStartElement("ExcessOfNetLongTermCapital");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer39[6]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer39[23]) );
escribe.WriteEndElement();
//fin excess net long term
escribe.WriteElementString("ExcessOfNetLongtermCapitalAttributableToTourism",c.tranformatode( buffer39[7]) );
escribe.WriteElementString("ExcessOfNetLongtermCapitalAttributableToTheSalesofShares",c.tranformatode( buffer39[28]) );
escribe.WriteElementString("LumpSumDistribution",c.tranformatode( buffer39[29]) );
escribe.WriteElementString("TotalAddLine2aThrough2e",c.tranformatode( buffer39[30]) );
// final less
escribe.WriteEndElement();
escribe.WriteElementString("AdjustedGrossIncomeSubtractLine2iFromLine1",c.tranformatode( buffer39[8]) );
// inicio 
escribe.WriteStartElement("DeductionsAndExemptions");
escribe.WriteElementString("EnterTheLargerOfStandard",c.tranformatode( buffer39[9]) );
escribe.WriteElementString("TotalAdditionalDeductions",c.tranformatode( buffer39[10]) );
escribe.WriteElementString("PersonalExemption",c.tranformatode( buffer39[11]) );
escribe.WriteElementString("TotalExemptionForDependants",c.tranformatode( buffer39[12]) );
escribe.WriteElementString("TotalDeductionsAndExemptions",c.tranformatode( buffer39[13]) );
// final deductions
escribe.WriteEndElement();
escribe.WriteElementString("NetTaxableIncome",c.tranformatode( buffer39[13]) );
escribe.WriteElementString("DetermineTheTaxUpon",c.tranformatode( buffer39[14]) );
escribe.WriteElementString("MultiplyTheSumLines2bAnd2cBy20Percent",c.tranformatode( buffer39[15]) );
escribe.WriteElementString("MultiplyTheSumLines2aBy10Percent",c.tranformatode( buffer39[16]) );
escribe.WriteElementString("MultiplyLine2eBy7Percent",c.tranformatode( buffer39[20]) );
escribe.WriteElementString("MultiplyLine2aBy5Percent",c.tranformatode( buffer39[18]) );
escribe.WriteElementString("MultiplyLine2eBy3.5Percent",c.tranformatode( buffer39[31]) );
escribe.WriteStartElement("MultiplyLine2gByApprovedPercent");
escribe.WriteElementString("ApprovedPercent",c.tranformatode( buffer39[32]) );
escribe.WriteElementString("Amount",c.tranformatode( buffer39[34]) );
escribe.WriteEndElement();
escribe.WriteElementString("TotalTaxUnderAlternateMethod",c.tranformatode( buffer39[19]) );
//final part 1 
escribe.WriteEndElement();
// inicio part 2
escribe.WriteStartElement("Part2");
escribe.WriteElementString("NetTaxableIncome",c.tranformatode( buffer39[17]) );
escribe.WriteElementString("TaxOnTheAmount",c.tranformatode( buffer39[21]) );
escribe.WriteElementString("DeterminedTax",c.tranformatode( buffer39[22]) );
// fin part 2
escribe.WriteEndElement();
// finscheduleD2
escribe.WriteEndElement();
//***************************** schedule F **************************
// inicio schedule F
escribe.WriteStartElement("ScheduleF");
// inicio part1
escribe.WriteStartElement("Part1");
// inicio interest
escribe.WriteStartElement("Interest");
//primera linea 
for (int i = 0; i < 72; i+=10)
{
     buffer43[i+1]=buffer43[i+1].Trim();
     if (buffer43[i+1]!="")
      {
      escribe.WriteElementString("PayersName",buffer43[1+i] );
      escribe.WriteElementString("EmployersIdentificationNo",buffer43[2+i] );
      escribe.WriteElementString("AccountNo",buffer43[3+i] );
      escribe.WriteElementString("ColumnA", c.tranformatode(buffer43[4+i]) );
      escribe.WriteElementString("ColumnB", c.tranformatode(buffer43[5+i]) );
      escribe.WriteElementString("ColumnC", c.tranformatode(buffer43[6+i]) );
      escribe.WriteElementString("ColumnD", c.tranformatode(buffer43[7+i]) );
      escribe.WriteElementString("ColumnE", c.tranformatode(buffer43[8+i]) );
      escribe.WriteElementString("ColumnF", c.tranformatode(buffer43[10+i]) );
}
}
// final primera linea 
escribe.WriteEndElement();
// subtotal of interest 
escribe.WriteStartElement("SubTotalOfInterest");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer43[81]));
escribe.WriteElementString("ColumnB", c.tranformatode(buffer43[82]));
escribe.WriteElementString("ColumnC", c.tranformatode(buffer43[83]));
escribe.WriteElementString("ColumnD", c.tranformatode(buffer43[84]));
escribe.WriteElementString("ColumnE", c.tranformatode(buffer43[85]));
// columa f 
escribe.WriteElementString("ColumnF", c.tranformatode(buffer43[87]));
// final sub total of interest
escribe.WriteEndElement();
// inicio less 
escribe.WriteStartElement("LessInterestExclusion");
escribe.WriteElementString("ColumnB", c.tranformatode(buffer43[88]));
escribe.WriteElementString("ColumnC", c.tranformatode(buffer43[89]));
escribe.WriteElementString("ColumnD", c.tranformatode(buffer43[90]));
escribe.WriteElementString("ColumnE", c.tranformatode(buffer43[91]));
escribe.WriteEndElement();
// total of interest. 
escribe.WriteStartElement("TotalInterest");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer43[93]));
escribe.WriteElementString("ColumnB", c.tranformatode(buffer43[94]));
escribe.WriteElementString("ColumnC", c.tranformatode(buffer43[95]));
escribe.WriteElementString("ColumnD", c.tranformatode(buffer43[96]));
escribe.WriteElementString("ColumnE", c.tranformatode(buffer43[97]));
escribe.WriteElementString("ColumnF", c.tranformatode(buffer43[99]));

escribe.WriteEndElement();
// add line 3 
escribe.WriteStartElement("AddLine3");
escribe.WriteElementString("ColumnF", c.tranformatode(buffer43[100]));
escribe.WriteEndElement();
// tax enter 17 
escribe.WriteStartElement("TaxEnter17");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer43[101]));
escribe.WriteElementString("ColumnB", c.tranformatode(buffer43[102]));
escribe.WriteElementString("ColumnD", c.tranformatode(buffer43[103]));
escribe.WriteElementString("ColumnE", c.tranformatode(buffer43[104]));
escribe.WriteEndElement();
// total of tax checked
escribe.WriteStartElement("TotalTaxDetermided");
escribe.WriteElementString("ColumnF", c.tranformatode(buffer43[105]));
escribe.WriteEndElement();

escribe.WriteStartElement("TaxWithheld");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer43[107]));
escribe.WriteElementString("ColumnB", c.tranformatode(buffer43[108]));
escribe.WriteElementString("ColumnD", c.tranformatode(buffer43[109]));
escribe.WriteElementString("ColumnE", c.tranformatode(buffer43[110]));
escribe.WriteEndElement();

escribe.WriteElementString("TotalTaxWithheld", c.tranformatode(buffer43[112]));
escribe.WriteElementString("Option", c.tranformatode(buffer43[113]));
escribe.WriteElementString("TotalInterestAddLine4and9", c.tranformatode(buffer43[114]));

// final part 1 
escribe.WriteEndElement();
// *******************************
// inicio part 2 
escribe.WriteStartElement("Part2"); 
// inicio dividend
escribe.WriteStartElement("CorporateDividents");
// Six dividend rows, five slots apart, covering slots 1–30. Each is written only when the payer
// name is non-blank.
for (int i = 0; i < 27; i+=5)
{
   buffer16[i+1]=buffer16[i+1].Trim();
   if (buffer16[i+1]!="")
    {
    escribe.WriteElementString("PayersName",buffer16[i+1] );
    escribe.WriteElementString("EmployersIdentification",buffer16[i+2] );
    escribe.WriteElementString("AccountNumber", buffer16[i+3]);
    escribe.WriteElementString("ColumnA",c.tranformatode( buffer16[i+4]) );
    escribe.WriteElementString("ColumnB",c.tranformatode( buffer16[i+5]) );
    } 
}
// final dividend
escribe.WriteEndElement();
escribe.WriteStartElement("TotalDistributedAmount");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer16[33]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer16[36]) );
escribe.WriteEndElement();
escribe.WriteElementString("Less",c.tranformatode( buffer16[38]) );
escribe.WriteElementString("TotalTransfer",c.tranformatode( buffer16[39]) );
escribe.WriteElementString("SecialTax",c.tranformatode( buffer16[40]) );
escribe.WriteElementString("TaxWithheld",c.tranformatode( buffer16[34]) );

// termina part2
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
escribe.WriteStartElement("SpecialPartnershipsProfit");
// from partnership
buffer16[41]=buffer16[41].Trim();
  // Partnership and subchapter profit rows sit three slots apart. Each is gated on its payer name.
  if (buffer16[41]!="")
    {
    escribe.WriteElementString("PayersName",buffer16[41] );
    escribe.WriteElementString("EmployersIdNo",buffer16[42] );
    escribe.WriteElementString("Profits",c.tranformatode( buffer16[43]) );
    } 
buffer16[44]=buffer16[44].Trim();
  if (buffer16[44]!="")
    {
    escribe.WriteElementString("PayersName",buffer16[44] );
    escribe.WriteElementString("EmployersIdNo",buffer16[45] );
    escribe.WriteElementString("Profits",c.tranformatode( buffer16[46]) );
    } 
   buffer16[47]=buffer16[47].Trim();
   if (buffer16[47]!="")
    {
    escribe.WriteElementString("PayersName",buffer16[47] );
    escribe.WriteElementString("EmployersIdNo",buffer16[48] );
    escribe.WriteElementString("Profits",c.tranformatode( buffer16[49]) );
    } 
 // fin de from partnership 
escribe.WriteEndElement();
escribe.WriteElementString("TotalProfits", c.tranformatode(buffer16[50]));
// final part3
escribe.WriteEndElement();
// inicio part4 
escribe.WriteStartElement("Part4");
escribe.WriteStartElement("ProfitsFromSubChapters");
buffer16[51]=buffer16[51].Trim();
  if (buffer16[51]!="")
    {
    escribe.WriteElementString("PayersName", buffer16[51]);
    escribe.WriteElementString("EmployersIdNo", buffer16[52]);
    escribe.WriteElementString("Profits",c.tranformatode( buffer16[53]) );
    } 
buffer16[54]=buffer16[54].Trim();
  if (buffer16[54]!="")
    {
    escribe.WriteElementString("PayersName",buffer16[54] );
    escribe.WriteElementString("EmployersIdNo",buffer16[55] );
    escribe.WriteElementString("Profits",c.tranformatode( buffer16[56]) );
    } 
 buffer16[57]=buffer16[57].Trim();
   if (buffer16[57]!="")
    {
    escribe.WriteElementString("PayersName",buffer16[57] );
    escribe.WriteElementString("EmployersIdNo",buffer16[58] );
    escribe.WriteElementString("Profits",c.tranformatode( buffer16[59]) );
    } 
// fin profitsfrompersonal chapters
escribe.WriteEndElement();
escribe.WriteElementString("NetProfit",c.tranformatode( buffer16[60]) );
escribe.WriteElementString("Less",c.tranformatode( buffer16[61]) );
escribe.WriteElementString("TotalProfits",c.tranformatode( buffer16[62]) );
//final part4
escribe.WriteEndElement();
//inicio part5
escribe.WriteStartElement("Part5");
escribe.WriteStartElement("TotalDistributed");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer16[31]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer16[32]) );
escribe.WriteElementString("ColumnC",c.tranformatode (buffer16[35]) );
// final total distribuited
escribe.WriteEndElement();
escribe.WriteElementString("TaxOnDistributions",  c.tranformatode(buffer16[37])  );
// final de part5
escribe.WriteEndElement();
// inicio part 6
escribe.WriteStartElement("Part6");
escribe.WriteStartElement("MiscelaneousIncome");
buffer17[1]=buffer17[1].Trim();
if (buffer17[1]!="")
 {
escribe.WriteElementString("PayersName",buffer17[1] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[2] );
escribe.WriteElementString("AccountNo",buffer17[3] );
escribe.WriteElementString("MiscellaneousIncome", c.tranformatode(buffer17[4])  );
escribe.WriteElementString("JudicialOrExtrajudicial", c.tranformatode(buffer17[5])  );
escribe.WriteElementString("IncomeFromPrizes", c.tranformatode(buffer17[6])  );
escribe.WriteElementString("IncomeFromMajorLeaguebaseball", c.tranformatode(buffer17[7])  );
 }
 buffer17[8]=buffer17[8].Trim();
if (buffer17[8]!="")
 {
escribe.WriteElementString("PayersName",buffer17[8] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[9] );
escribe.WriteElementString("AccountNo",buffer17[10] );
escribe.WriteElementString("MiscellaneousIncome", c.tranformatode(buffer17[11])  );
escribe.WriteElementString("JudicialOrExtrajudicial", c.tranformatode(buffer17[12])  );
escribe.WriteElementString("IncomeFromPrizes", c.tranformatode(buffer17[13])  );
escribe.WriteElementString("IncomeFromMajorLeaguebaseball", c.tranformatode(buffer17[14])  );
 }

buffer17[15]=buffer17[15].Trim();
if (buffer17[15]!="")
 {
escribe.WriteElementString("PayersName",buffer17[15] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[16] );
escribe.WriteElementString("AccountNo",buffer17[17] );
escribe.WriteElementString("MiscellaneousIncome", c.tranformatode(buffer17[18])  );
escribe.WriteElementString("JudicialOrExtrajudicial", c.tranformatode(buffer17[19])  );
escribe.WriteElementString("IncomeFromPrizes", c.tranformatode(buffer17[20])  );
escribe.WriteElementString("IncomeFromMajorLeaguebaseball", c.tranformatode(buffer17[21])  );
 }
//fin de miscelaneous de income
escribe.WriteEndElement();
num2=c.tranformacadealong(buffer17[22]);
num2+=c.tranformacadealong(buffer17[23]);
num2+=c.tranformacadealong(buffer17[24]);
num2+=c.tranformacadealong(buffer17[25]);
// In a custom .NET format string, "." is the decimal-point placeholder. The long is therefore
// rendered through that pattern, not with grouping.
escribe.WriteElementString("Total",c.tranformatode( num2.ToString("###.###.###"))  );
escribe.WriteElementString("TaxOnIncomeMajorLeagueBaseball", c.tranformatode(buffer17[26])  );
escribe.WriteElementString("TotalMiscellaneousIncome", c.tranformatode(buffer17[27])  );
// final part 6
escribe.WriteEndElement();
// inicio part 7
escribe.WriteStartElement("Part7");
escribe.WriteStartElement("DistributionsFromIndividualsRetirement");
buffer17[28]=buffer17[28].Trim();
if (buffer17[28]!="")
 {
escribe.WriteElementString("PayersName",buffer17[28] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[29] );
escribe.WriteElementString("AccountNo",buffer17[30] );
escribe.WriteElementString("ColumnA", c.tranformatode(buffer17[31])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer17[32])  );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer17[33])  );
escribe.WriteElementString("ColumnD", c.tranformatode(buffer17[34])  );
 }
 buffer17[35]=buffer17[35].Trim();
if (buffer17[35]!="")
 {
escribe.WriteElementString("PayersName",buffer17[35] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[36] );
escribe.WriteElementString("AccountNo",buffer17[37] );
escribe.WriteElementString("ColumnA", c.tranformatode(buffer17[38])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer17[39])  );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer17[40])  );
escribe.WriteElementString("ColumnD", c.tranformatode(buffer17[41])  );
 }
 buffer17[42]=buffer17[42].Trim();
if (buffer17[42]!="")
 {
escribe.WriteElementString("PayersName",buffer17[42] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[43] );
escribe.WriteElementString("AccountNo",buffer17[44] );
escribe.WriteElementString("ColumnA", c.tranformatode(buffer17[45])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer17[46])  );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer17[47])  );
escribe.WriteElementString("ColumnD", c.tranformatode(buffer17[48])  );
 }
 buffer17[49]=buffer17[49].Trim();
if (buffer17[49]!="")
 {
escribe.WriteElementString("PayersName",buffer17[49] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[50] );
escribe.WriteElementString("AccountNo",buffer17[51] );
escribe.WriteElementString("ColumnA", c.tranformatode(buffer17[52])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer17[53])  );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer17[54])  );
escribe.WriteElementString("ColumnD",c.tranformatode( buffer17[55])  );
 }
 buffer17[56]=buffer17[56].Trim();
if (buffer17[56]!="")
 {
escribe.WriteElementString("PayersName",buffer17[56] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[57] );
escribe.WriteElementString("AccountNo",buffer17[58] );
escribe.WriteElementString("ColumnA",c.tranformatode( buffer17[59])  );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer17[60])  );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer17[61])  );
escribe.WriteElementString("ColumnD", c.tranformatode(buffer17[62])  );
 }
 buffer17[70]=buffer17[70].Trim();
// The sixth distribution row reads its fields in reverse slot order (70, 69, 68), then columns
// from 64–67.
if (buffer17[70]!="")
 {
escribe.WriteElementString("PayersName",buffer17[70] );
escribe.WriteElementString("EmployersIdentificationNo",buffer17[69] );
escribe.WriteElementString("AccountNo", buffer17[68] );
escribe.WriteElementString("ColumnA",c.tranformatode( buffer17[64])  );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer17[65])  );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer17[66])  );
escribe.WriteElementString("ColumnD", c.tranformatode(buffer17[67])  );
 }
//final columns
escribe.WriteEndElement();
escribe.WriteStartElement("Total");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer17[63])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer17[71])  );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer17[72])  );
escribe.WriteElementString("ColumnD",c.tranformatode( buffer17[73])  );
// final total de la columna
escribe.WriteEndElement();
escribe.WriteElementString("TaxOnIRAEducational",c.tranformatode( buffer17[74])   );
escribe.WriteElementString("TaxOnIRAGoverment", c.tranformatode(buffer17[75])   );
escribe.WriteElementString("TaxOnIRASection1169A", c.tranformatode(buffer17[76])   );
escribe.WriteElementString("OptionToPaidTaxes", c.tranformatode(buffer17[77])   );
escribe.WriteElementString("TotalDistributions",c.tranformatode( buffer17[78])  );
// final part de miscelaneous 
escribe.WriteEndElement();
escribe.WriteEndElement();
// final de schedule F

// schedule H
escribe.WriteStartElement("ScheduleH");
valor1="";
if (buffer6[1]=="1"){valor1 = "Taxpayer"; }
if (buffer6[2]=="1"){valor1 = "Spouse"; }
escribe.WriteElementString("RecipientOfPension",valor1);
valor1="";
if (buffer6[6]=="1"){valor1 = "ELA"; }
if (buffer6[7]=="1"){valor1 = "Federal"; }
if (buffer6[8]=="1") { valor1 = "PrivateBusinnesEmployer"; }
escribe.WriteElementString("PensionGranted",valor1);
valor1="";
if (buffer6[3]=="1"){valor1 = "PR";}
if (buffer6[4]=="1") { valor1 = "USA"; }
// When slot 5 is checked, the place of service is the free text from the pension page's slot 4
// instead of a fixed code.
if (buffer6[5]=="1") { valor1 = buffer5[4]; }
escribe.WriteElementString("PlaceWhereTheServiceWasPerformed",valor1);
// inicio date primer pension 
escribe.WriteElementString("DateReceivingPension",fc.formatofechaCCYY_MM_DDEfile(buffer5[3]+"-"+buffer5[2]+"-"+buffer5[1]));
escribe.WriteStartElement("Part1");
escribe.WriteElementString("CostOfAnnuity",c.tranformatode( buffer5[5]) );
escribe.WriteStartElement("PensionReceivedPreviousYears");
// inicio table
escribe.WriteStartElement("Table");
buffer5[19]=buffer5[19].Trim();
if (buffer5[19]!="")
 {
escribe.WriteElementString("Year",buffer5[19] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[23])  );
 }
 buffer5[20]=buffer5[20].Trim();
 if (buffer5[20]!="")
 {
escribe.WriteElementString("Year",buffer5[20] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[24])  );
 }
  buffer5[21]=buffer5[21].Trim();
 if (buffer5[21]!="")
 {
escribe.WriteElementString("Year",buffer5[21] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[25])  );
 }
  buffer5[22]=buffer5[22].Trim();
 if (buffer5[22]!="")
 {
escribe.WriteElementString("Year",buffer5[22] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[26])  );
 }
  buffer5[44]=buffer5[44].Trim();
 if (buffer5[44]!="")
 {
escribe.WriteElementString("Year",buffer5[44] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[43])  );
 } 
//final table
escribe.WriteEndElement();
// AmountA, AmountB and this Amount are written as stored, without c.tranformatode.
escribe.WriteElementString("Amount",buffer5[6] );
//final pension received 
escribe.WriteEndElement();
escribe.WriteStartElement("Less");
escribe.WriteStartElement("TaxablePensionReceived");
buffer5[27]=buffer5[27].Trim(); 
if (buffer5[27]!="")
 {
escribe.WriteElementString("Year",buffer5[27] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[31]) );
 }
 buffer5[28]=buffer5[28].Trim();
 if (buffer5[28]!="")
 {
escribe.WriteElementString("Year",buffer5[28] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[32]) );
 }
 buffer5[29]=buffer5[29].Trim();
if (buffer5[29]!="")
 {
escribe.WriteElementString("Year",buffer5[29] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[33]) );
 }
 buffer5[30]=buffer5[30].Trim();
if (buffer5[30]!="")
 {
escribe.WriteElementString("Year",buffer5[30] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[34]) );
 }
 buffer5[46]=buffer5[46].Trim();
 if (buffer5[46]!="")
 {
escribe.WriteElementString("Year",buffer5[46] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[45])  );
 }
// fin  end Taxable Pension
 escribe.WriteEndElement();

escribe.WriteElementString("AmountA",c.tranformatode( buffer5[7]) );
// inicio Tax Exempt
escribe.WriteStartElement("TaxExemptPensionReceived");
buffer5[35]=buffer5[35].Trim();
 if (buffer5[35]!="")
 {
escribe.WriteElementString("Year",buffer5[35] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[39])  );
 }
 buffer5[36]=buffer5[36].Trim();
if (buffer5[36]!="")
 {
escribe.WriteElementString("Year",buffer5[36] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[40]) );
 }
buffer5[37]=buffer5[37].Trim();
 if (buffer5[37]!="")
 {
escribe.WriteElementString("Year",buffer5[37] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[41]) );
 }
buffer5[38]=buffer5[38].Trim();
 if (buffer5[38]!="")
 {
escribe.WriteElementString("Year",buffer5[38] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[42]) );
 }
buffer5[48]=buffer5[48].Trim();
 if (buffer5[48]!="")
 {
escribe.WriteElementString("Year",buffer5[48] );
escribe.WriteElementString("Amount",c.tranformatode( buffer5[47])  );
 }

// fin tax exempt
 escribe.WriteEndElement();
escribe.WriteElementString("AmountB",buffer5[8] );
// fin less
escribe.WriteEndElement();
escribe.WriteElementString("Total",c.tranformatode( buffer5[9]) );
escribe.WriteElementString("CostOfPension",c.tranformatode( buffer5[10]) );
escribe.WriteElementString("CostToBeRecovered",c.tranformatode( buffer5[11]) );
// final part 1
escribe.WriteEndElement();
//inicio part 2
escribe.WriteStartElement("Part2");
escribe.WriteElementString("TotalAmountReceived",c.tranformatode( buffer5[12]) );
escribe.WriteElementString("TaxExemptAmount",c.tranformatode( buffer5[13]) );
escribe.WriteElementString("PensionIncomeLess",c.tranformatode( buffer5[14]) );
escribe.WriteElementString("CostToBeRecovered",c.tranformatode( buffer5[15]) );
escribe.WriteElementString("PensionIncomeInExcess",c.tranformatode( buffer5[16]) );
escribe.WriteElementString("TaxablePensionIncome",c.tranformatode( buffer5[17]) );
escribe.WriteElementString("TaxWithheldonAnnuity",c.tranformatode( buffer5[18]) );
// final part 2
escribe.WriteEndElement();
// final del schedule H
escribe.WriteEndElement();
// ******************************************schedule J ******************
// inicio schedule J
escribe.WriteStartElement("ScheduleJ");
// medical expensive
escribe.WriteStartElement("MedicalExpenses");
escribe.WriteElementString("NameAndAddressPaymentWasMade",buffer21[1] );
escribe.WriteElementString("MedicalExpenses",c.tranformatode( buffer21[2]) );
escribe.WriteElementString("OtherContributions", c.tranformatode(buffer21[3])  );
escribe.WriteElementString("ContributionsToMunicipalities", c.tranformatode(buffer21[4])  );
// final medical expensive  
escribe.WriteEndElement();
// totalize column
escribe.WriteStartElement("TotalizeColumnsABC");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer21[45]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer21[46] ));
escribe.WriteElementString("ColumnC", c.tranformatode(buffer21[47])  );
// final totalizecolumn
escribe.WriteEndElement();
// multiply matical expenses
escribe.WriteStartElement("MultiplyMedicalExpenses");
valor1= "";
// Half of the column B total is computed as a double. Example: 1,000 gives 500, formatted with "n"
// as "500.00" under a culture using "." for decimals. The result goes through
// c.quitarcentabosSolamente before being written.
double x2 = c.tranformacadeadouble(buffer21[46]) * 0.50;
valor1=c.quitarcentabosSolamente(x2.ToString("n"));
escribe.WriteElementString("ColumnA",c.tranformatode( buffer21[48]) );
escribe.WriteElementString("ColumnB", c.tranformatode(valor1)  );
// final multiply matical expenses
escribe.WriteEndElement();
escribe.WriteStartElement("MultiplyAdjustedGrossIncome");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer21[49]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer21[50]) );
escribe.WriteEndElement();
escribe.WriteElementString("AllowableDeductionForMedical",c.tranformatode( buffer21[51]) );
escribe.WriteElementString("SubtractLine3b" ,c.tranformatode(buffer21[52]) );
escribe.WriteElementString("MultiplyLine1b" ,c.tranformatode(buffer21[53]) );
escribe.WriteElementString("DeductionForOtherContributions",c.tranformatode( buffer21[54]) );
escribe.WriteElementString("MultiplyTheAdjustedGrossIncome",c.tranformatode( buffer21[55]) );
escribe.WriteElementString("AllowableDeduction",c.tranformatode( buffer21[56]) );
escribe.WriteElementString("AdditionalDeductionUpto15",c.tranformatode( buffer21[57]) );
escribe.WriteElementString("TotalAllowableDeduction",c.tranformatode( buffer21[58]) );

// final del schedule
escribe.WriteEndElement();
// inicio de schedule I
escribe.WriteStartElement("ScheduleI");
escribe.WriteStartElement("Part1");
escribe.WriteStartElement("MealsAndEntertainment");
escribe.WriteElementString("TotalExpenses",c.tranformatode( buffer46[1]) );
escribe.WriteElementString("ReimbursedExpenses",c.tranformatode( buffer46[2]) );
escribe.WriteElementString("DifferenceLine1B",c.tranformatode( buffer46[3]) );
escribe.WriteElementString("DifferenceLine1A",c.tranformatode( buffer46[4]) );
escribe.WriteElementString("Enter50OfLine1D",c.tranformatode( buffer46[5]) );
// final meals and entertainment
escribe.WriteEndElement();
escribe.WriteStartElement("OtherExpenses");
escribe.WriteElementString("CostAndMaintenance",c.tranformatode( buffer46[6]) );
escribe.WriteElementString("UnionDues",c.tranformatode( buffer46[7]) );
escribe.WriteElementString("PurchaseOfEducationalMaterials",c.tranformatode( buffer46[8]) );
escribe.WriteElementString("PurchasetechnicalBooks", c.tranformatode(buffer46[9])  );
escribe.WriteElementString("EducationalAndImprovementExpenses",c.tranformatode( buffer46[10]) );
escribe.WriteElementString("Depreciation",c.tranformatode( buffer46[11]) );
escribe.WriteElementString("OtherExpensesRelated",c.tranformatode( buffer46[12]) );
escribe.WriteElementString("TotalOtherExpenses",c.tranformatode( buffer46[13]) );
escribe.WriteElementString("ReimbursementOtherExpenses",c.tranformatode( buffer46[14]) );
escribe.WriteElementString("Difference",c.tranformatode( buffer46[15]) );
escribe.WriteElementString("IfLine2HExceedsLine2I",c.tranformatode( buffer46[16]) );
// final other expenses
escribe.WriteEndElement();
escribe.WriteElementString("TotalOrdinary",c.tranformatode( buffer46[17]) );
escribe.WriteElementString("WagesCommissions",c.tranformatode( buffer46[18]) );
escribe.WriteElementString("FederalGovermentWages",c.tranformatode( buffer46[19]) );
escribe.WriteElementString("TotalWages"   ,c.tranformatode(buffer46[20])  );
escribe.WriteElementString("MultipliLine6By3",c.tranformatode( buffer46[21]) );
escribe.WriteElementString("DeductionForOrdinaryAndNecessary",c.tranformatode( buffer46[22]) );
escribe.WriteEndElement();
// inicio de la parte 2
escribe.WriteStartElement("Part2");
num2=0;
escribe.WriteStartElement("DetailOfDepreciation");
// Depreciation rows are eight slots wide starting at index 0. The loop needs the page length to be
// a multiple of eight; the 200-slot fallback gives 25 rows. Every row is written, including empty
// ones, and its slot 7 is added to num2.
for (int i = 0; i < buffer47.Length; i+=8)
{
escribe.WriteElementString("PropertyClassification",buffer47[i] );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(buffer47[i+3]+"-"+buffer47[i+2]+"-"+buffer47[i+1]) );
escribe.WriteElementString("CostOrOtherBasis",c.tranformatode( buffer47[i+4]) );
escribe.WriteElementString("DepresiationClaimed", c.tranformatode(buffer47[i+5])  );
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(buffer47[i+6])  );
escribe.WriteElementString("DepresiationClaimedThisYear", c.tranformatode(buffer47[i+7])  );
num2+=c.tranformacadealong(buffer47[i+7]);
}

// final detail otepressiaon 
escribe.WriteEndElement();
// With "#" placeholders a zero total formats as an empty string, and 1234567 formats as
// "1,234,567".
escribe.WriteElementString("Total",c.tranformatode(num2.ToString("##,###,###,###,###"))   );
escribe.WriteEndElement();
// final schedule I 
escribe.WriteEndElement();
// ******************************************* schedule K *****************************
escribe.WriteStartElement("ScheduleK");
escribe.WriteStartElement("Part1");
escribe.WriteElementString("EmployersIdentificationNo",buffer29[1] );
escribe.WriteElementString("CaseOrConsessionNo",buffer29[2] );
escribe.WriteElementString("NumberOfEmployees",buffer29[3] );
// IndustrialCode and Code are always written as a single space.
escribe.WriteElementString("IndustrialCode"," ");
escribe.WriteElementString("Code"," ");
valor1="";
if (buffer29[51]=="1")
 { valor1 ="Taxpayer"; }
if (buffer29[52]=="1")
 { valor1 ="Spouse"; }
escribe.WriteElementString("IndustryBusinessIncome",valor1 );
if (buffer29[53]=="1")
 { valor1 ="Y"; }else { valor1 ="N"; }
escribe.WriteElementString("FillInHereIfThisisYourPrincipalIndustry",valor1 );
escribe.WriteElementString("LocationOfIndustry", buffer29[8]);
escribe.WriteElementString("NatureOfIndustry",buffer29[4] );
escribe.WriteElementString("DateOperationsBegan", buffer29[5]+"-"+buffer29[6]+"-"+buffer29[7] );
if (buffer29[54]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("FullyTaxable",valor1 );
// The reset to a space means no incentive box checked writes " ". The last Act box checked wins.
valor1=" ";
if (buffer29[55]=="1")
 { valor1 ="Act26"; }
if (buffer29[56]=="1")
 { valor1 ="Act8"; }
if (buffer29[57]=="1")
 { valor1 ="Act148"; }
if (buffer29[58]=="1")
 { valor1 ="Act78"; }
if (buffer29[59]=="1")
 { valor1 ="Act75"; }
if (buffer29[60]=="1")
 { valor1 ="Act14"; }
if (buffer29[61]=="1")
 { valor1 ="Act135"; }
if (buffer29[62]=="1")
 { valor1 ="Act362"; }
if (buffer29[63]=="1")
 { valor1 ="Act178"; }
escribe.WriteElementString("TaxInsentiveUnder",valor1 );
escribe.WriteEndElement();
// final part 1
// inicio part2
escribe.WriteStartElement("Part2");
escribe.WriteElementString("NetSales",c.tranformatode( buffer29[9]) );
escribe.WriteStartElement("CostOfGoodSold");
escribe.WriteElementString("BeginningInventory",c.tranformatode( buffer29[10]) );
escribe.WriteElementString("PlusPurchases",c.tranformatode( buffer29[11]) );
escribe.WriteElementString("DirectSalaries",c.tranformatode( buffer29[12]) );
escribe.WriteElementString("OtherDirectCost",c.tranformatode( buffer29[13]) );
escribe.WriteElementString("Total",c.tranformatode( buffer29[14]) );
escribe.WriteElementString("LessEndingInventory",c.tranformatode( buffer29[15]) );
escribe.WriteElementString("TotalCostOfGoodSold",c.tranformatode( buffer29[16]) );
// final costofgoodsold
escribe.WriteEndElement();
escribe.WriteElementString("Gross",c.tranformatode( buffer29[17]) );
escribe.WriteElementString("LessOperatingExpenses",c.tranformatode( buffer29[18]) );
escribe.WriteElementString("NetIncome",c.tranformatode( buffer29[19]) );
escribe.WriteElementString("LessNetOperatingLoss",c.tranformatode( buffer29[20]) );
escribe.WriteElementString("AdjustedNetIncome",c.tranformatode( buffer29[21]) );
escribe.WriteStartElement("LessExempt");
escribe.WriteElementString("Percent",c.tranformatode( buffer29[22]) );
escribe.WriteElementString("Amount",c.tranformatode( buffer29[23]) );
escribe.WriteEndElement();
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer29[24]) );

escribe.WriteStartElement("SpecialTaxRate");
valor1=" ";
if (buffer29[65]=="1")
 { valor1 ="10"; }
if (buffer29[66]=="1")
 { valor1 ="7"; }
if (buffer29[67]=="1")
 { valor1 ="4"; }
if (buffer29[68]=="1")
 { valor1 ="2"; }
// When the "other" rate box is checked, the percent is taken from slot 25 instead of a fixed rate.
if (buffer29[69]=="1")
 { valor1 =buffer29[25]; }
escribe.WriteElementString("Percent",c.tranformatode( valor1) );
escribe.WriteElementString("Amount",c.tranformatode( buffer29[26]) );
// final SpecialTaxRate
escribe.WriteEndElement();
// final part2
escribe.WriteEndElement();
// inicio part 3
escribe.WriteStartElement("Part3");
escribe.WriteElementString("SalariesCommAllowances",c.tranformatode( buffer29[27]) );
escribe.WriteElementString("CommissionsToBusinesses",c.tranformatode( buffer29[28]) );
escribe.WriteElementString("PayrollExpenses",c.tranformatode( buffer29[29]) );
escribe.WriteElementString("ContributionsToPensionPlans",c.tranformatode( buffer29[30]) );
escribe.WriteElementString("ContributionsToDeferedIncome",c.tranformatode( buffer29[31]) );
escribe.WriteElementString("MedicalOrHospitalization",c.tranformatode( buffer29[32]) );
escribe.WriteElementString("InterestOnBusinessDebts",c.tranformatode( buffer29[33]) );
escribe.WriteElementString("RentPaid",c.tranformatode( buffer29[34]) );
escribe.WriteElementString("PropertyTaxes",c.tranformatode( buffer29[35]) );
escribe.WriteElementString("OtherTaxes",c.tranformatode( buffer29[36]) );
escribe.WriteElementString("Repairs",c.tranformatode( buffer29[37]) );
escribe.WriteElementString("MotorVehiclesExpenses",c.tranformatode( buffer29[38]) );
escribe.WriteElementString("Utilities",c.tranformatode( buffer29[39]) );
escribe.WriteElementString("Insurance",c.tranformatode( buffer29[40]) );
escribe.WriteElementString("Advertising",c.tranformatode( buffer29[41]) );
escribe.WriteElementString("TravelExpenses",c.tranformatode( buffer29[42]) );
escribe.WriteElementString("MealAndEntertainment",c.tranformatode( buffer29[44]) );
escribe.WriteElementString("ProfessionalServices",c.tranformatode( buffer29[45]) );
escribe.WriteElementString("MaterialsAndSupplies",c.tranformatode( buffer29[46]) );
escribe.WriteElementString("DepreciationAndAmortization",c.tranformatode( buffer29[47]) );
escribe.WriteElementString("BadDebs",c.tranformatode( buffer29[48]) );
escribe.WriteElementString("OtherExpenses",c.tranformatode( buffer29[49]) );
escribe.WriteElementString("Total",c.tranformatode( buffer29[50]) );
// final part 3 
escribe.WriteEndElement();
// final schedule K
escribe.WriteEndElement();
// inicio schedule L 
escribe.WriteStartElement("ScheduleL");
escribe.WriteStartElement("Part1");
valor1=" ";
if (buffer22[50]=="1")
 { valor1 ="Y"; }
if (buffer22[51]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("FarmingIncome",valor1);
escribe.WriteElementString("EmployersIdentificationNo",buffer22[1] );
escribe.WriteElementString("IndustrialCode"," ");
escribe.WriteElementString("Code"," ");
if (buffer22[49]=="1")
 { valor1 ="Y"; }else { valor1 ="N"; }
escribe.WriteElementString("FillInHerePrincipalIndustry",valor1);
escribe.WriteElementString("LocationOfFarmingBusinnes",buffer22[7] );
escribe.WriteElementString("NatureOfFarming",buffer22[3] );
escribe.WriteElementString("DateOperationsBegan",fc.formatofechaCCYY_MM_DDEfile(buffer22[6]+"-"+buffer22[5]+"-"+buffer22[4]) );
valor1=" ";
if (buffer22[53]=="1")
 { valor1 ="Act225"; }
if (buffer22[52]=="1")
 { valor1 ="Act1023"; }
escribe.WriteElementString("ExemptionUnder",valor1 );
escribe.WriteElementString("NumberOfEmployees",buffer22[2] );
// final part1
escribe.WriteEndElement();
// inicio part2
escribe.WriteStartElement("Part2");
escribe.WriteElementString("NetSale",c.tranformatode( buffer22[8]) );
escribe.WriteElementString("OtherIncome",c.tranformatode( buffer22[9]) );
escribe.WriteElementString("TotalIncome",c.tranformatode( buffer22[10]) );
// cost of good
escribe.WriteStartElement("CostOfGoodsSold");
escribe.WriteElementString("BeginningInventory",c.tranformatode( buffer22[11]) );
escribe.WriteElementString("PlusPurchases",c.tranformatode( buffer22[12]) );
escribe.WriteElementString("DirectSales",c.tranformatode( buffer22[13]) );
escribe.WriteElementString("OtherDirectCosts",c.tranformatode( buffer22[14]) );
escribe.WriteElementString("Total",c.tranformatode( buffer22[15]) );
escribe.WriteElementString("LessEndingInventory",c.tranformatode( buffer22[16]) );
escribe.WriteElementString("TotalCostOfGoodsSold",c.tranformatode( buffer22[17]) );
// final cost of good 
escribe.WriteEndElement();
escribe.WriteElementString("GrossIncome",c.tranformatode( buffer22[18]) );
escribe.WriteElementString("LessOperatingExpenses",c.tranformatode( buffer22[19]) );
escribe.WriteElementString("NetIncome",c.tranformatode( buffer22[20]) );
escribe.WriteElementString("NetOperatingLoss",c.tranformatode( buffer22[21]) );
escribe.WriteElementString("AdjustedNetIncome",c.tranformatode( buffer22[22]) );
escribe.WriteElementString("LessExemptAmount",c.tranformatode( buffer22[23]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer22[24]) );
// final part2
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
escribe.WriteElementString("SalariesCommAllowances",c.tranformatode( buffer22[25]) );
escribe.WriteElementString("CommissionsToBusinesses",c.tranformatode( buffer22[26]) );
escribe.WriteElementString("PayrollExpenses",c.tranformatode( buffer22[27]) );
escribe.WriteElementString("ContributionsToPensionPlans",c.tranformatode( buffer22[28]) );
escribe.WriteElementString("ContributionsToDeferedIncome",c.tranformatode( buffer22[29]) );
escribe.WriteElementString("MedicalOrHospitalization",c.tranformatode( buffer22[30]) );
escribe.WriteElementString("InterestOnBusinessDebts",c.tranformatode( buffer22[31]) );
escribe.WriteElementString("RentPaid",c.tranformatode( buffer22[32]) );
escribe.WriteElementString("PropertyTaxes",c.tranformatode( buffer22[33]) );
escribe.WriteElementString("OtherTaxes",c.tranformatode( buffer22[34]) );
escribe.WriteElementString("Repairs",c.tranformatode( buffer22[35]) );
escribe.WriteElementString("MotorVehiclesExpenses",c.tranformatode( buffer22[36]) );
escribe.WriteElementString("Utilities",c.tranformatode( buffer22[37]) );
escribe.WriteElementString("Insurance",c.tranformatode( buffer22[38]) );
escribe.WriteElementString("Advertising",c.tranformatode( buffer22[39]) );
escribe.WriteElementString("TravelExpenses",c.tranformatode( buffer22[40]) );
escribe.WriteElementString("MealAndEntertainment",c.tranformatode( buffer22[41]) );
escribe.WriteElementString("ProfessionalServices",c.tranformatode( buffer22[43]) );
escribe.WriteElementString("MaterialsAndSupplies",c.tranformatode( buffer22[44]) );
escribe.WriteElementString("DepreciationAndAmortization",c.tranformatode( buffer22[45]) );
escribe.WriteElementString("BadDebs",c.tranformatode( buffer22[46]) );
escribe.WriteElementString("OtherExpenses",c.tranformatode( buffer22[47] ));
escribe.WriteElementString("Total",c.tranformatode( buffer22[48]) );
// final part 3
escribe.WriteEndElement();
// final schedule L
escribe.WriteEndElement();
// inicio schedule M
escribe.WriteStartElement("ScheduleM");
escribe.WriteStartElement("Part1");
valor1=" ";
if (buffer23[38]=="1")
 { valor1 ="Y"; }
if (buffer23[39]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("IncomeFrom",valor1 );
escribe.WriteElementString("EmployersIdentificationNo",buffer23[1] );
escribe.WriteElementString("IndustrialCode"," ");
escribe.WriteElementString("Code"," ");
valor1=" ";
if (buffer23[37]=="1")
 { valor1 ="Y"; }
else { valor1 ="N"; }
escribe.WriteElementString("FillInHerePrincipalIndustry",valor1 );
escribe.WriteElementString("LocationOfPrincipalOffice",buffer23[5] );
escribe.WriteElementString("NatureOfProfession",buffer23[3] );
escribe.WriteElementString("DateOperationsBegan",fc.formatofechaCCYY_MM_DDEfile(buffer23[36]+"-"+buffer23[35]+"-"+buffer23[4]) );
valor1=" ";
escribe.WriteElementString("ExemptionUnder",valor1 );
escribe.WriteElementString("NumberOfEmployees",buffer23[2] );
// final part1
escribe.WriteEndElement();
//inicio part2 
escribe.WriteStartElement("Part2");
escribe.WriteElementString("Income",c.tranformatode( buffer23[6]) );
escribe.WriteElementString("LessOperatingExpenses",c.tranformatode( buffer23[7]) );
escribe.WriteElementString("NetIncome",c.tranformatode( buffer23[8]) );
escribe.WriteElementString("LessNetOperatingLoss",c.tranformatode( buffer23[9]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( buffer23[10]) );
// final part2
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
escribe.WriteElementString("SalariesCommAllowances",c.tranformatode( buffer23[11]) );
escribe.WriteElementString("CommissionsToBusinesses",c.tranformatode( buffer23[12]) );
escribe.WriteElementString("PayrollExpenses",c.tranformatode( buffer23[13]) );
escribe.WriteElementString("ContributionsToPensionPlans",c.tranformatode( buffer23[14]) );
escribe.WriteElementString("ContributionsToDeferedIncome",c.tranformatode( buffer23[15]) );
escribe.WriteElementString("MedicalOrHospitalization",c.tranformatode( buffer23[16]) );
escribe.WriteElementString("InterestOnBusinessDebts",c.tranformatode( buffer23[17]) );
escribe.WriteElementString("RentPaid",c.tranformatode( buffer23[18]) );
escribe.WriteElementString("PropertyTaxes",c.tranformatode( buffer23[19]) );
escribe.WriteElementString("OtherTaxes",c.tranformatode( buffer23[20]) );
escribe.WriteElementString("Repairs",c.tranformatode( buffer23[21]) );
escribe.WriteElementString("MotorVehiclesExpenses",c.tranformatode( buffer23[22]) );
escribe.WriteElementString("Utilities",c.tranformatode( buffer23[23]) );
escribe.WriteElementString("Insurance",c.tranformatode( buffer23[24]) );
escribe.WriteElementString("Advertising",c.tranformatode( buffer23[25]) );
escribe.WriteElementString("TravelExpenses",c.tranformatode( buffer23[26]) );
escribe.WriteElementString("MealAndEntertainment",c.tranformatode( buffer23[27]) );
escribe.WriteElementString("ProfessionalServices",c.tranformatode( buffer23[28]) );
escribe.WriteElementString("MaterialsAndSupplies",c.tranformatode( buffer23[29]) );
escribe.WriteElementString("DepreciationAndAmortization",c.tranformatode( buffer23[30]) );
escribe.WriteElementString("BadDebs",c.tranformatode( buffer23[31]) );
escribe.WriteElementString("OtherExpenses",c.tranformatode( buffer23[32]) );
escribe.WriteElementString("Total",c.tranformatode( buffer23[33]) );
// final part3
escribe.WriteEndElement();
// final schedule M
escribe.WriteEndElement();
// inicio schedule n
escribe.WriteStartElement("ScheduleN");
escribe.WriteStartElement("Part1");
valor1="";
if (buffer24[36]=="1")
 { valor1 ="Taxpayer"; }
if (buffer24[37]=="1")
 { valor1 ="Spouse"; }
escribe.WriteElementString("RentalIncome",valor1 );
valor1=" ";
if (buffer24[35]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
 escribe.WriteElementString("FillInHerePrincipalBusiness",valor1 );
escribe.WriteElementString("Code"," ");
escribe.WriteElementString("LocationOfRentedProperty",buffer24[5] );
valor1=" ";
if (buffer24[42]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("FullyTaxable",valor1 );
valor1="";
if (buffer24[39]=="1")
 { valor1 ="Act8"; }
if (buffer24[38]=="1")
 { valor1 ="Act52"; }
if (buffer24[40]=="1")
 { valor1 ="Act78"; }
if (buffer24[41]=="1")
 { valor1 ="Act135"; }
escribe.WriteElementString("TaxInsentivesUnder",valor1 );
escribe.WriteElementString("NatureOfpropertyRented",buffer24[4] );
escribe.WriteElementString("CaseOrConsetionNumber",buffer24[3] );
escribe.WriteElementString("NumberOfEmployees",buffer24[2] );

// termina part1
escribe.WriteEndElement();
// inicio part2
escribe.WriteStartElement("Part2");
// These Part2 income fields are written as stored, not through c.tranformatode.
escribe.WriteElementString("Income",buffer24[6] );
escribe.WriteElementString("LessOperatingExpenses",buffer24[7] );
escribe.WriteElementString("NetIncome",buffer24[8] );
escribe.WriteElementString("LessNetOperatingLoss",buffer24[9] );
escribe.WriteElementString("AdjustednetIncome",buffer24[10] );
escribe.WriteStartElement("LessExemptAmount");
escribe.WriteElementString("Percent",c.tranformatode( buffer24[11]) );
escribe.WriteElementString("Amount",c.tranformatode( buffer24[12]) );
escribe.WriteEndElement();
escribe.WriteElementString("GainOrLoss",buffer24[13] );
// inicio tax incame
escribe.WriteStartElement("TaxOIncomeDerived");
valor1=" ";
if (buffer24[43]=="1")
 { valor1 ="10"; }
if (buffer24[44]=="1")
 { valor1 ="7"; }
if (buffer24[45]=="1")
 { valor1 ="4"; }
if (buffer24[46]=="1")
 { valor1 ="2"; }
if (buffer24[47]=="1")
 { valor1 =buffer24[14]; }
escribe.WriteElementString("Percent",c.tranformatode( valor1) );
escribe.WriteElementString("Amount",c.tranformatode( buffer24[15]) );
escribe.WriteEndElement();
// final part2 
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
escribe.WriteElementString("SalariesCommission",c.tranformatode( buffer24[16]) );
escribe.WriteElementString("PayrollExpenses",c.tranformatode( buffer24[17]) );
escribe.WriteElementString("ContributionsToPensionPlans",c.tranformatode( buffer24[18]) );
escribe.WriteElementString("ContributionsToDeferedIncomePlans",c.tranformatode( buffer24[19]) );
escribe.WriteElementString("MedicalOrHospitalizationInsurance",c.tranformatode( buffer24[20]) );
escribe.WriteElementString("InteresOnBusinessDebs",c.tranformatode( buffer24[21]) );
escribe.WriteElementString("PropertyTaxes",c.tranformatode( buffer24[22]) );
escribe.WriteElementString("OtherTaxes",c.tranformatode( buffer24[23]) );
escribe.WriteElementString("Repairs",c.tranformatode( buffer24[24]) );
escribe.WriteElementString("MotorVehicles",c.tranformatode( buffer24[25]) );
escribe.WriteElementString("Utilities",c.tranformatode( buffer24[26]) );
escribe.WriteElementString("Insurance",c.tranformatode( buffer24[27]) );
escribe.WriteElementString("Advertising",c.tranformatode( buffer24[28]) );
escribe.WriteElementString("TravelExpenses",c.tranformatode( buffer24[29]) );
escribe.WriteElementString("ProfessionalServices",c.tranformatode( buffer24[30]) );
escribe.WriteElementString("Maintenance",c.tranformatode( buffer24[31]) );
escribe.WriteElementString("DepreciationAndAmortizarion",c.tranformatode( buffer24[32]) );
escribe.WriteElementString("OtherExpenses",c.tranformatode( buffer24[33]));
escribe.WriteElementString("Total",c.tranformatode( buffer24[34]) );
// final part3
escribe.WriteEndElement();
// final schedule N
escribe.WriteEndElement();
// inicio schedule O
escribe.WriteStartElement("ScheduleO");
escribe.WriteElementString("AdjustedGrossIncome",c.tranformatode( buffer25[1]) );
// inicio less
escribe.WriteStartElement("Less");
escribe.WriteElementString("OrdinaryAndNecesaryExpenses",c.tranformatode( buffer25[2]) );
escribe.WriteElementString("LongTermCapital",c.tranformatode( buffer25[3]) );
escribe.WriteElementString("Total",c.tranformatode( buffer25[4]) );
// final less
escribe.WriteEndElement();
escribe.WriteElementString("AdjustedGrossIncomeForPurposes",c.tranformatode( buffer25[5]) );
escribe.WriteElementString("RegularTax",c.tranformatode( buffer25[6]) );
escribe.WriteElementString("ThisIsYourAlternateBasic",c.tranformatode( buffer25[7]) );
escribe.WriteElementString("ExcessOfAlternateBasic",c.tranformatode( buffer25[8]) );
// final schedule O
escribe.WriteEndElement();
escribe.WriteStartElement("ScheduleP");
escribe.WriteElementString("NetTaxableIncome",c.tranformatode( buffer26[1]) );
escribe.WriteElementString("Enter75000",c.tranformatode( buffer26[2]) );
escribe.WriteElementString("SubtractLine2",c.tranformatode( buffer26[3]) );
escribe.WriteElementString("Percent5Line3",c.tranformatode( buffer26[4]) );
escribe.WriteStartElement("Limit");
escribe.WriteElementString("Enter7310",c.tranformatode( buffer26[5]) );
escribe.WriteElementString("Plus33", c.tranformatode(buffer26[6])  );
escribe.WriteEndElement();
escribe.WriteElementString("TotalLimit",c.tranformatode( buffer26[7]) );
escribe.WriteElementString("GradualAdjustment",c.tranformatode( buffer26[8]) );
// final schedule P
escribe.WriteEndElement();
// inicio schedule R
escribe.WriteStartElement("ScheduleR");
// inicio part1
escribe.WriteStartElement("Part1");
// inicio nameentity
escribe.WriteStartElement("NameOfEntity");
// Schedule R Part1 names and previous basis, and all of Part2, are written raw. The basis increase
// and decrease amounts are formatted.
escribe.WriteElementString("ColumnA",buffer30[1]);
escribe.WriteElementString("ColumnB",buffer30[2]);
escribe.WriteElementString("ColumnC",buffer30[3]);
// final nameentit
escribe.WriteEndElement();
// inicio basis
escribe.WriteStartElement("AdjustedBasisAtTheEndOfThePreviousTaxYr");
escribe.WriteElementString("ColumnA",buffer30[4] );
escribe.WriteElementString("ColumnB",buffer30[5]);
escribe.WriteElementString("ColumnC",buffer30[6]);
// final basis
escribe.WriteEndElement();
// inicio basis increase
escribe.WriteStartElement("BasisIncrease");
//inicio partner distributable
escribe.WriteStartElement("PartnerDistributable");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[7])   );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[8])  );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer30[9])   );
escribe.WriteEndElement();
// inicio contributions
escribe.WriteStartElement("ContributionsMade");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[10])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[11])  );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer30[12])  );
// final contribution
escribe.WriteEndElement();
// inicio special partnership
escribe.WriteStartElement("SpecialPartnership");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[13])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[14])  );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer30[15])  );
// final special partnership
escribe.WriteEndElement();
// inicio exempt income
escribe.WriteStartElement("ExemptIncome");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[16])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[17])  );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer30[18])  );
// final exempt income
escribe.WriteEndElement();
// inicio farming deduction
escribe.WriteStartElement("FarmingIncomeDeduction");
escribe.WriteElementString("ColumnA", c.tranformatode( buffer30[19]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer30[20])  );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer30[21])  );
// final farming deduction
escribe.WriteEndElement();
// inicio other income
escribe.WriteStartElement("OtherIncomeOrGain");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer30[22]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer30[23]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer30[24]) );
// final other income
escribe.WriteEndElement();
// inicio total basis
escribe.WriteStartElement("TotalBasisIncrease");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer30[25]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer30[26]) );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer30[27])  );
// final total total basisi
escribe.WriteEndElement();
//final basis increase
escribe.WriteEndElement();
//inicio basis decrease
escribe.WriteStartElement("BasisDecrease");
// inicio partner distribuitable share
escribe.WriteStartElement("PartnerDistributableShare");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[28])   );
escribe.WriteElementString("ColumnB", c.tranformatode( buffer30[29])  );
escribe.WriteElementString("ColumnC", c.tranformatode( buffer30[30])  );
// final partner distribuit earlier
escribe.WriteEndElement();
//inicio special partnetship
escribe.WriteStartElement("SpecialPartnership");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[31])   );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[32])  );
escribe.WriteElementString("ColumnC", c.tranformatode( buffer30[33])  );
// final
escribe.WriteEndElement();
// inicio distribution this year
escribe.WriteStartElement("DistributionsDuringThisYear");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[34]) );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[35]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer30[36]) );
// final distribution this year
escribe.WriteEndElement();
// inicio credit claim
escribe.WriteStartElement("CreditsClaimed");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[37])   );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[38]) );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer30[39]) );
// final credit claim 
escribe.WriteEndElement();
// inicio withhodling
escribe.WriteStartElement("WithholdingAtSource");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer30[40]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer30[41]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer30[42]) );
// final withholding at source.
escribe.WriteEndElement();
// inicio noadmissible
escribe.WriteStartElement("NoAdmisibleExpenses");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer30[43]) );
escribe.WriteElementString("ColumnB",c.tranformatode( buffer30[44]) );
escribe.WriteElementString("ColumnC",c.tranformatode( buffer30[45]) );
// final no admisible
escribe.WriteEndElement();
// inicio distributable share
escribe.WriteStartElement("DistributableShare");
escribe.WriteElementString("ColumnA",c.tranformatode( buffer30[46]) );
escribe.WriteElementString("ColumnB",c.tranformatode(buffer30[47])  );
escribe.WriteElementString("ColumnC",c.tranformatode(buffer30[48])  );
// final distributable
escribe.WriteEndElement();
// inicio total basisdecrease
escribe.WriteStartElement("TotalBasisDecrease");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[52])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[53])  );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer30[54])  );
// final total basis
escribe.WriteEndElement();
// final basis decrease
escribe.WriteEndElement();
// inicio basis
escribe.WriteStartElement("AdjustedBasis");
escribe.WriteElementString("ColumnA", c.tranformatode(buffer30[55])  );
escribe.WriteElementString("ColumnB", c.tranformatode(buffer30[56])  );
escribe.WriteElementString("ColumnC", c.tranformatode(buffer30[57])  );
// final basis
escribe.WriteEndElement();
// final part1 
escribe.WriteEndElement();
// inicio part2
escribe.WriteStartElement("Part2");
escribe.WriteStartElement("PartnerDistributable");
escribe.WriteElementString("ColumnA",buffer30[58] );
escribe.WriteElementString("ColumnB",buffer30[59] );
escribe.WriteElementString("ColumnC",buffer30[60] );
// final partner distributable
escribe.WriteEndElement();
// inicio loss
escribe.WriteStartElement("LossCarryOver");
escribe.WriteElementString("ColumnA",buffer30[61] );
escribe.WriteElementString("ColumnB",buffer30[62] );
escribe.WriteElementString("ColumnC",buffer30[63] );
// ffinal loss
escribe.WriteEndElement();
// inicio total losses
escribe.WriteStartElement("TotalLosses");
escribe.WriteElementString("ColumnA",buffer30[64] );
escribe.WriteElementString("ColumnB",buffer30[65] );
escribe.WriteElementString("ColumnC",buffer30[66] );
// final total losses
escribe.WriteEndElement();
// inicio ajusted basis
escribe.WriteStartElement("AdjustedBasis");
escribe.WriteElementString("ColumnA",buffer30[67] );
escribe.WriteElementString("ColumnB",buffer30[68] );
escribe.WriteElementString("ColumnC",buffer30[69] );
// final adjusted basis
escribe.WriteEndElement();
// partnership debs
escribe.WriteStartElement("PartnershipsDebs");
escribe.WriteElementString("ColumnA",buffer30[70] );
escribe.WriteElementString("ColumnB",buffer30[71] );
escribe.WriteElementString("ColumnC",buffer30[72] );
// final partnership debs
escribe.WriteEndElement();
// inicio total partner
escribe.WriteStartElement("TotalPartner");
escribe.WriteElementString("ColumnA",buffer30[73] );
escribe.WriteElementString("ColumnB",buffer30[74]);
escribe.WriteElementString("ColumnC",buffer30[75]);
// final total partner
escribe.WriteEndElement();
// inicio distributable share
escribe.WriteStartElement("DistributableShare");
escribe.WriteElementString("ColumnA",buffer30[76]);
escribe.WriteElementString("ColumnB",buffer30[77]);
escribe.WriteElementString("ColumnC",buffer30[78]);
// final distributable share
escribe.WriteEndElement();
// inicio execess net
escribe.WriteStartElement("ExcessOfNetIncome");
escribe.WriteElementString("ColumnA",buffer30[79]);
escribe.WriteElementString("ColumnB",buffer30[80]);
escribe.WriteElementString("ColumnC",buffer30[81]);
// final execess net
escribe.WriteEndElement();
// available losses.
escribe.WriteStartElement("AvailableLosses");
escribe.WriteElementString("ColumnA",buffer30[82]);
escribe.WriteElementString("ColumnB",buffer30[83]);
escribe.WriteElementString("ColumnC",buffer30[84]);
// final available losses.
escribe.WriteEndElement();
escribe.WriteElementString("TotalLossesDeterminedLine9",c.tranformatode( buffer30[85]) );
escribe.WriteElementString("PartnersNetIncome",c.tranformatode( buffer30[86]) );
escribe.WriteElementString("Line11_50Percent",c.tranformatode( buffer30[87]) );
escribe.WriteElementString("AllowableLoss",c.tranformatode( buffer30[88]) );
escribe.WriteElementString("LossCarryFowardNextYears",c.tranformatode( buffer30[89]) );
// final part2
escribe.WriteEndElement();
// final schedule R
escribe.WriteEndElement();
// inicio schedule T
escribe.WriteStartElement("ScheduleT");
// These sections are written as empty elements.
escribe.WriteEndElement();
// inicio D-4 de w-2
escribe.WriteStartElement("W2");
escribe.WriteStartElement("Form");
escribe.WriteEndElement();
escribe.WriteEndElement();
// inicio department use only
escribe.WriteStartElement("DeptTreasuryUseOnly");
escribe.WriteEndElement();
// inicio informative return
escribe.WriteStartElement("InformativeReturn");
escribe.WriteEndElement();
// inicio payment 
escribe.WriteStartElement("Payment");
// The account is Part5's and the amount is BalanceTaxDue. AccountInNameOf still comes from slot 1
// of the first page; the ids and dates are left empty, as on the short form.
escribe.WriteElementString("AccountInNameOf",buffer1[1] );
escribe.WriteElementString("AccountNo",buffer10[57] );
escribe.WriteElementString("RouteNo",buffer10[58] );
valor1="";
if (buffer10[59]=="1"){ valor1 ="Checks"; }
if (buffer10[60]=="1"){ valor1 ="Savings"; }
escribe.WriteElementString("AccountType",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( buffer10[50]) );
escribe.WriteElementString("TransId","" );
escribe.WriteElementString("RecId","" );
escribe.WriteElementString("PaymentDate","" );
escribe.WriteElementString("PaymentTime","" );
// final de payment
escribe.WriteEndElement();

 // Closes the root element opened at the top. All sections above must already be closed for this
 // to match.
 escribe.WriteEndElement();
 
// Write the XML to file and close the writer.
escribe.Flush();
// Close flushes and releases the file handle. The file is complete only after this returns.
escribe.Close();
return true;
}
}
}
