/*
 * Turns one client's saved return pages into a single XML long-form return and writes it directly
 * to a file. All pages are loaded first, each by client id plus a page suffix, and one shared
 * blank array stands in for any page that comes back null. An XmlTextWriter then writes the root,
 * the heading, Parts 1–5, the lettered schedules, empty placeholder sections and finally Payment.
 * Each value goes out in one of three ways: as stored, as a Y/N or code chosen from "1" flags, or
 * after a call on c or fc. Across sections the method reuses only the fallback array, the string
 * valor1 and the long num2.
 */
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
string[] vacio=new String [200];
// A new string array starts with null in every slot, so this loop matters. Without it, a missing
// page would pass null into the Trim calls that later rewrite slots such as anejA1[5] or
// anejoD[1], and those calls throw NullReferenceException. With the loop, the == "1" tests on a
// missing page simply fail, which maps to N, No or an empty choice.
for (int i = 0; i < vacio.Length; i++)
    {
    vacio[i] = "";    
    vacio[i].Trim();    
    }
// Every page read below falls back to the same vacio instance when missing. So a value assigned
// into one missing page, such as a trimmed field, is seen through every other missing page as
// well.
string[] fLarga = c.BinRecordLectorI(clienteid + FLarga, Servidor);
// Only a null result counts as a missing page. An empty or short array is used as returned, and it
// throws IndexOutOfRangeException at the first fixed index read from it further down.
if (fLarga==null)
 {
 // Trimming an entry that already holds "" stores "" again. The rewrites such as
 // anejA[0]=anejA[0].Trim() that run later against a shared fallback therefore leave it unchanged
 // for the other missing pages, as long as vacio is only ever filled with "".
 fLarga=vacio;
 }
// A page that does exist must be long enough for the highest index used on it later. Otherwise the
// write throws IndexOutOfRangeException partway through, leaving a truncated file.
for (int i = 0; i < fLarga.Length; i++)
    {
    fLarga[i].Trim();    
    }
// The pages are independent reads, so the order in which they are loaded does not affect the
// output. Only the order of the Write calls further down decides where each value lands in the
// file.
string[] fLarga2 = c.BinRecordLectorI(clienteid + FLarga2, Servidor);
if (fLarga2 == null)
 {
 fLarga2 = vacio; 
 }
// fLargaco and fLargaco2 feed only the repeated lines in Part2, and they are walked over their
// full length. Unlike the fixed-index pages, they need no minimum size; a page with zero entries
// writes no repeated lines.
string[] fLargaco = c.BinRecordLectorI(clienteid + FLargaco, Servidor);
if (fLargaco == null)
 {
 fLargaco = vacio; 
 }
string[] fLargaco2 = c.BinRecordLectorI(clienteid + FLargaco2, Servidor);
 if (fLargaco2 == null)
 { 
 fLargaco2 = vacio;
 }
// anejA feeds Schedule A. The highest slot read from it is 70, for ExpensesInCareElderlyPersons,
// so a saved page must hold at least 71 entries.
string[] anejA = c.BinRecordLectorI(clienteid + AnejA, Servidor);
if (anejA==null)
 {
 anejA=vacio;
 }
// anejA1 feeds Schedule A1. The highest slot read is 120, the initial of the fifth
// education-account beneficiary, so a saved page needs at least 121 entries.
string[] anejA1 = c.BinRecordLectorI(clienteid + AnejA1, Servidor);
if (anejA1 == null)
{ 
    anejA1 = vacio; }
for (int i = 0; i < anejA1.Length; i++)
    {
    anejA1[i].Trim();    
    }
// anejoB feeds Schedule B Parts 1 and 2 and is read up to slot 35, for CarryfowardCredits. Its
// names, employer numbers and amounts sit at fixed indexes.
string[] anejoB = c.BinRecordLectorI(clienteid + AnejoB, Servidor);
if (anejoB==null)
 {
 anejoB=vacio;
 }
// anejoB2 feeds Schedule B Parts 3 and 4 and is read up to slot 33, the Amount of the Other
// credit.
string[] anejoB2 = c.BinRecordLectorI(clienteid + AnejoB2, Servidor);
if (anejoB2==null)
 {
 anejoB2=vacio;
 }
// anejoB2cb supplies only the three percent checkboxes, slots 1 to 3, used by
// DividentsCorpDistriFromPartnActNo8.
string[] anejoB2cb = c.BinRecordLectorI(clienteid + AnejoB2cb, Servidor);
if (anejoB2cb == null)
{
    anejoB2cb = vacio;
}
// anejoBcb holds the Schedule B checkboxes. It is read up to slot 37, the flag that lets column C
// write its Other element.
string[] anejoBcb = c.BinRecordLectorI(clienteid + AnejoBcb, Servidor);
if (anejoBcb == null)
{
    anejoBcb = vacio;
}
// anejoC feeds Schedule C. It holds both amounts and the Paid/Accrued flags, and is read up to
// slot 22.
string[] anejoC = c.BinRecordLectorI(clienteid + AnejoC, Servidor);
if (anejoC==null)
 {
 anejoC=vacio;
 }
// anejoD feeds Schedule D Parts 1 and 2. It is read up to slot 104, the Act 226 amount of the
// first long-term row, so a saved page needs at least 105 entries.
string[] anejoD = c.BinRecordLectorI(clienteid + AnejoD, Servidor);
if (anejoD==null)
 {
 anejoD=vacio;
 }
// anejoDcb supplies only the reinvested flags 1 to 3 of the Schedule D Part2 rows.
string[] anejoDcb = c.BinRecordLectorI(clienteid + AnejoDcb, Servidor);
if (anejoDcb == null)
{
    anejoDcb = vacio;
}
// anejoD1 feeds Schedule D1 and is read up to slot 25, one of the three pieces of the
// new-residence purchase date.
string[] anejoD1 = c.BinRecordLectorI(clienteid + AnejoD1, Servidor);
if (anejoD1 == null)
{
    anejoD1 = vacio;
}
// anejoD1cb holds the Schedule D1 checkboxes. It is read up to slot 23, the LongTerm choice of
// TaxableGain.
string[] anejoD1cb = c.BinRecordLectorI(clienteid + AnejoD1cb, Servidor);
if (anejoD1cb == null)
{
    anejoD1cb = vacio;
}
// anejoD2 feeds Schedule D2 and is read up to slot 34, the Amount under
// MultiplyLine2gByApprovedPercent.
string[] anejoD2 = c.BinRecordLectorI(clienteid + AnejoD2, Servidor);
if (anejoD2 == null)
{
    anejoD2 = vacio;
}
// anejoDp3 feeds Schedule D Parts 3 to 6. It is read up to slot 116, the Act 226 amount of the
// first Part3 row, so a saved page needs at least 117 entries.
string[] anejoDp3 = c.BinRecordLectorI(clienteid + AnejoDp3, Servidor);
if (anejoDp3 == null)
{
    anejoDp3 = vacio;
}
// anejoDp3cb supplies the reinvested flags 1 to 6 for Parts 3 and 4, and flags 13 and 14 for
// Part6.
string[] anejoDp3cb = c.BinRecordLectorI(clienteid + AnejoDp3cb, Servidor);
if (anejoDp3cb == null)
{
    anejoDp3cb = vacio;
}
// anejoDp4 feeds only the Part7 grid of Schedule D. It is read up to slot 53, IfLine47IsNetLoss.
string[] anejoDp4 = c.BinRecordLectorI(clienteid + AnejoDp4, Servidor);
if (anejoDp4 == null)
{
    anejoDp4 = vacio;
}
string[] anejoE = c.BinRecordLectorI(clienteid + AnejoE, Servidor);
if (anejoE == null)
{
    anejoE = vacio;
}
// anejoF feeds Schedule F Part1. The row loop reads up to slot 80, and the totals after it read up
// to 114.
string[] anejoF = c.BinRecordLectorI(clienteid + AnejoF, Servidor);
if (anejoF == null)
{
    anejoF = vacio;
}
// anejoFcb is loaded and replaced by the fallback in the same way as the other pages, but no later
// statement in this method indexes it.
string[] anejoFcb = c.BinRecordLectorI(clienteid + AnejoFcb, Servidor);
if (anejoFcb == null)
{
    anejoFcb = vacio;
}
// anejoFp2 feeds Schedule F Parts 2 to 5 and is read up to slot 62, the Part4 TotalProfits.
string[] anejoFp2 = c.BinRecordLectorI(clienteid + AnejoFp2, Servidor);
if (anejoFp2 == null)
{
    anejoFp2 = vacio;
}
// anejoFp3 feeds Schedule F Parts 6 and 7 and is read up to slot 78, TotalDistributions.
string[] anejoFp3 = c.BinRecordLectorI(clienteid + AnejoFp3, Servidor);
if (anejoFp3 == null)
{
    anejoFp3 = vacio;
}
// anejoG feeds Schedule G and is read up to slot 26, part of the new sole-proprietorship date.
string[] anejoG = c.BinRecordLectorI(clienteid + AnejoG, Servidor);
if (anejoG == null)
{
    anejoG = vacio;
}
// anejoGcb holds the Schedule G checkboxes 1 to 10. Checkboxes 9 and 10 are read twice.
string[] anejoGcb = c.BinRecordLectorI(clienteid + AnejoGcb, Servidor);
if (anejoGcb == null)
{
    anejoGcb = vacio;
}
// anejoJ feeds Schedule J. Its first row uses slots 1–4, and its totals and derived lines use
// slots 45–58.
string[] anejoJ = c.BinRecordLectorI(clienteid + AnejoJ, Servidor);
if (anejoJ == null)
{
    anejoJ = vacio;
}
// anejoCH feeds Schedule CH and is read up to slot 17, the Part2 date.
string[] anejoCH = c.BinRecordLectorI(clienteid + AnejoCH, Servidor);
if (anejoCH == null)
{
    anejoCH = vacio;
}
for (int i = 0; i < anejoCH.Length; i++)
{
    anejoCH[i].Trim();
}
// anejoH feeds Schedule H. Its year/amount tables reach slot 48, so a saved page needs at least 49
// entries.
string[] anejoH = c.BinRecordLectorI(clienteid + AnejoH, Servidor);
if (anejoH == null)
{
    anejoH = vacio;
}
// anejoHcb supplies checkboxes 1 to 8 for the recipient, the pension type and the place of
// service.
string[] anejoHcb = c.BinRecordLectorI(clienteid + AnejoHcb, Servidor);
if (anejoHcb == null)
{
    anejoHcb = vacio;
}
for (int i = 0; i < anejoHcb.Length; i++)
{
    anejoHcb[i].Trim();
}
// anejoI feeds Schedule I Part1 and is read up to slot 22.
string[] anejoI = c.BinRecordLectorI(clienteid + AnejoI, Servidor);
if (anejoI == null)
{
    anejoI = vacio;
}
for (int i = 0; i < anejoI.Length; i++)
{
    anejoI[i].Trim();
}
string[] anejoI2 = c.BinRecordLectorI(clienteid + AnejoI2, Servidor);
if (anejoI2 == null)
{
    anejoI2 = vacio;
}
for (int i = 0; i < anejoI2.Length; i++)
{
    anejoI2[i].Trim();
}
// anejoL feeds Schedule L. Its amounts stop at slot 48, and its checkboxes are stored on the same
// page in slots 49 to 53.
string[] anejoL = c.BinRecordLectorI(clienteid + AnejoL, Servidor);
if (anejoL == null)
{
    anejoL = vacio;
}
// anejoK feeds Schedule K. Its amounts run to slot 50, and its checkboxes sit in slots 51 to 69 of
// the same page.
string[] anejoK = c.BinRecordLectorI(clienteid + AnejoK, Servidor);
if (anejoK == null)
{
    anejoK = vacio;
}
// anejoM feeds Schedule M. Its date pieces and checkboxes are stored in slots 35 to 39, after the
// amounts.
string[] anejoM = c.BinRecordLectorI(clienteid + AnejoM, Servidor);
if (anejoM == null)
{
    anejoM = vacio;
}
// anejoN feeds Schedule N. Its checkboxes sit in slots 35 to 47, above the amounts in 2 to 34.
string[] anejoN = c.BinRecordLectorI(clienteid + AnejoN, Servidor);
if (anejoN == null)
{
    anejoN = vacio;
}
// anejoO feeds Schedule O and is read from slots 1 to 8 only.
string[] anejoO = c.BinRecordLectorI(clienteid + AnejoO, Servidor);
if (anejoO==null)
{
 anejoO=vacio;
 }
// anejoP feeds Schedule P and is read from slots 1 to 8 only.
string[] anejoP = c.BinRecordLectorI(clienteid+AnejoP, Servidor);
if (anejoP==null)
 {
 anejoP=vacio;
 }
// anejoR feeds Schedule R and is read up to slot 89, LossCarryFowardNextYears.
string[] anejoR = c.BinRecordLectorI(clienteid + AnejoR, Servidor);
if (anejoR == null)
{
    anejoR = vacio;
}
// The setup and configuration record is read without a client prefix or server. It supplies the
// preparer fields written in Part5.
string[] configuracion = c.BinRecordLectorI(SetupyConfig, "");
// All reads, this one included, finish before the writer below is created. XmlTextWriter creates
// or truncates the file at achivoaguardar. A read that throws therefore leaves any existing file
// untouched, while an exception during writing leaves a partial file. configuracion must reach
// slot 16.
if (configuracion==null)
 {
 configuracion=vacio;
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
// Namespaces is already true by default on XmlTextWriter, so this assignment keeps the default
// namespace handling rather than changing it.
escribe.Namespaces = true; 
 // Every WriteStartElement from here on must be matched by exactly one WriteEndElement in the same
 // nesting order. An extra or missing end shifts every following section into the wrong parent.
 escribe.WriteStartDocument();
 // The root is written with a literal "n:" prefix, and the namespace is declared by the explicit
 // xmlns:n attribute that follows.
 escribe.WriteStartElement("n:PRL482_2008");
 escribe.WriteAttributeString("xmlns:n","http://Hac.ETie.Tax.schemas2008.LongForm");
 // These attribute values are fixed strings. Every file produced carries the same SoftwareId,
 // DocumentVersion and DocumentId, whatever the client or the data.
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
 // heding is indexed directly with no null or length check. A null array throws
 // NullReferenceException on the first flag test, before any element content beyond the root start
 // has been written.
 if(heding[35]=="1"){valor1 ="Y";} else { valor1="N";}
escribe.WriteElementString("Amended",valor1 );
// The heading slots do not follow element order. First name is 28, initial 27, last name 26 and
// second last name 14. When an element is moved, keep it paired with its index.
escribe.WriteElementString("FirstName",heding[28] );
escribe.WriteElementString("Initial",heding[27] );
escribe.WriteElementString("LastName",heding[26] );
escribe.WriteElementString("SecondLastName",heding[14] );
escribe.WriteElementString("PostalAddress",heding[25] );
escribe.WriteElementString("PostalAddress2",heding[24] );
// The postal address reads slots 25 and 24, then city 5, state 74 and ZIP 6. None of these is
// converted before writing.
escribe.WriteElementString("PostalAddressCity",heding[5] );
escribe.WriteElementString("PostalAddressState",heding[74] );
escribe.WriteElementString("PostalAddressZipCode",heding[6] );
// The taxpayer number in slot 13 and the spouse number in slot 46 both pass through
// c.formatear_seguro_sexsual. Schedule B's employer numbers use the separate
// c.formatear_seguro_sexsualPatron.
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(heding[13]));
// Birth date is joined from entries 10, 11 and 12 in that order, without the date formatter used
// for the spouse.
escribe.WriteElementString("DateBirth",heding[10]+"-"+heding[11]+"-"+heding[12] );
 // Only an exact "1" gives "m". A blank heading slot therefore still produces Sex with the value
 // "f", never an empty element.
 if(heding[51]=="1"){valor1 ="m";} else { valor1="f";}
escribe.WriteElementString("Sex",valor1 );
escribe.WriteElementString("SpouseSocialSecurityNo",c.formatear_seguro_sexsual(heding[46]));
// The spouse date is joined with "/" from entries 49, 48, 47 and passed through c.formaFechaEfile
// before writing.
escribe.WriteElementString("SpouseDateBirth",c.formaFechaEfile(heding[49]+"/"+heding[48]+"/"+heding[47]));
escribe.WriteElementString("HomeTelephone",heding[1]+"/"+heding[25] );
escribe.WriteElementString("OfficeTelephone",heding[2]+"/"+heding[26] );
 // ChangeOfAddress follows the same exact-"1" rule as the other heading flags: "1" gives Y, and
 // anything else, including blank, gives N.
 if(heding[30]=="1"){valor1 ="Y";} else { valor1="N";}
escribe.WriteElementString("ChangeOfAddress",valor1 );
// The spouse name pieces come from slots 43, 59, 44 and 45, in that element order. The initial's
// slot 59 sits well away from the other three.
escribe.WriteElementString("SpouseFirstName",heding[43] );
escribe.WriteElementString("SpouseInitial",heding[59] );
escribe.WriteElementString("SpouseLastName",heding[44] );
escribe.WriteElementString("SpouseSecondLastname",heding[45] );
// The home address reads line slots 7 and 8, then city 75, state 77 and ZIP 3.
escribe.WriteElementString("HomeAddress",heding[7] );
escribe.WriteElementString("HomeAddress2",heding[8] );
escribe.WriteElementString("HomeAddressCity",heding[75] );
escribe.WriteElementString("HomeAddressState",heding[77] );
escribe.WriteElementString("HomeAddressZipCode",heding[3] );
// Email passes through c.formatearEmail before writing. It is the only heading value routed
// through that call.
escribe.WriteElementString("Email",c.formatearEmail(heding[4]));
escribe.WriteEndElement();// final de datos generales 
//Part1 de datos generales 
escribe.WriteStartElement("Part1"); 
// Part1 Yes/No answers come from fixed slots 1–6 of the first long-form page, where "1" means Y.
if (fLarga[1]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("USCitizen",valor1 );
if (fLarga[2]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("PRResident",valor1 ); 
if (fLarga[3]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("LoteryIncome",valor1 );
if (fLarga[4]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("RaceTrackWinnings",valor1 );
if (fLarga[5]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("OtherExempt",valor1 );
if (fLarga[6]=="1"){ valor1 ="Y"; }else {valor1="N";}
escribe.WriteElementString("AsumePayment",valor1 );
// Only the last of slots 12–16 holding "1" decides the letter. If none does, it is empty.
valor1="";
if (fLarga[12]=="1"){ valor1 ="G";  }
if (fLarga[13]=="1"){ valor1 ="H";  }
if (fLarga[14]=="1"){ valor1 ="I";  }
if (fLarga[15]=="1"){ valor1 ="J";  }
if (fLarga[16]=="1"){ valor1 ="K";  }
escribe.WriteElementString("HighestSourceOfIncome",valor1 );
// The occupations come from slots 19 and 20 and are written as free text, without any conversion
// call.
escribe.WriteElementString("TaxpayerOcupation",fLarga[19]);
escribe.WriteElementString("SpouseOcupation",fLarga[20]);
// The reset makes FillingStatus empty when none of slots 7–11 is "1". When several are set, the
// highest slot wins, e.g. slots 8 and 10 both "1" gives "4".
valor1="";
if (fLarga[7]=="1"){ valor1 ="1"; }
if (fLarga[8]=="1"){ valor1 ="2"; }
if (fLarga[9]=="1"){ valor1 ="3"; }
if (fLarga[10]=="1"){ valor1 ="4"; }
if (fLarga[11]=="1"){ valor1 ="5"; }
escribe.WriteElementString("FillingStatus",valor1);
// GovernmentContract is empty when neither slot 17 nor 18 is "1".
valor1="";
if (fLarga[17]=="1"){ valor1 ="Taxpayer"; }
// When both slot 17 and slot 18 are "1", the later test wins and "Spouse" is written. Only one
// GovernmentContract element is ever produced.
if (fLarga[18]=="1"){ valor1 ="Spouse";}
escribe.WriteElementString("GovernmentContract",valor1 );
// A "1" in heding[2] selects "S" as the return language; any other value selects "E".
if (heding[2]=="1"){valor1 ="S"; } else {valor1="E";}
escribe.WriteElementString("ReturnLanguage",valor1 );

// termina datos generales 
escribe.WriteEndElement();
// termina part1 de datos generales 
//inicio parte 2 
escribe.WriteStartElement("Part2");
// Although it has the same name as the repeated child lines, this WagesCommAllowTips element is a
// container. It holds the repeated lines from both withholding pages plus the totals that follow,
// and closes right after FederalWages.
escribe.WriteStartElement("WagesCommAllowTips");
// Each non-empty entry of the two withholding pages becomes its own repeated element, in array
// order. Empty entries are skipped, so an all-empty page produces no child elements here.
for (int i=0;i<fLargaco.Length;i++)
{
// The test is an exact comparison with "", so an entry of spaces still produces an element.
// Example: fLargaco holding {"", "1,200", "", "300"} writes two IncomeTaxWithheld elements, in
// that order.
if (fLargaco[i]!="")
 { escribe.WriteElementString("IncomeTaxWithheld",c.tranformatode(fLargaco[i])); }
}
for (int i=0;i<fLargaco2.Length;i++)
{
 if (fLargaco2[i]!="")
 {
 escribe.WriteElementString("WagesCommAllowTips",c.tranformatode(fLargaco2[i]));
 }
}
// Amount fields go through c.tranformatode before writing. Counts such as this one are written as
// stored.
escribe.WriteElementString("NumberOfWitholdings",fLarga[25]);
// The totals read slots 22, 23 and 24 of the first page. They sit inside the container after all
// repeated lines, not before them.
escribe.WriteElementString("TotalIncomeTaxWithheld",c.tranformatode(fLarga[22]));
escribe.WriteElementString("TotalWagesCommAllowTips",c.tranformatode(fLarga[23])); 
escribe.WriteElementString("IncomeTaxWithheld",c.tranformatode(fLarga[24]));
escribe.WriteElementString("FederalWages",c.tranformatode(fLarga[25]));
escribe.WriteEndElement();
// OtherIncomeOrLosses reads slots 26 to 42 in element order. The one exception is
// DistributionsRetirementSavingAccounts, which reads slot 48 between the entries for slots 31 and
// 32.
escribe.WriteStartElement("OtherIncomeOrLosses"); 
escribe.WriteElementString("InterestIncome",c.tranformatode(fLarga[26]));
escribe.WriteElementString("DistributableSharePartnershipProfits",c.tranformatode(fLarga[27]));
escribe.WriteElementString("DistributableSharePartnershipLosses",c.tranformatode(fLarga[28]));
escribe.WriteElementString("DividentsSubjectWithholding",c.tranformatode(fLarga[29])); 
escribe.WriteElementString("DividentsNotSubjectWithholding",c.tranformatode(fLarga[30]));
escribe.WriteElementString("DistributableShareProfit",c.tranformatode(fLarga[31])); 
escribe.WriteElementString("DistributionsRetirementSavingAccounts",c.tranformatode(fLarga[48]));
escribe.WriteElementString("MiscelaneousIncome",c.tranformatode(fLarga[32])); 
escribe.WriteElementString("DistributionsIndividualRetirementAccounts",c.tranformatode(fLarga[33]));
escribe.WriteElementString("DividentsCapitalInvestment",c.tranformatode(fLarga[34])); 
escribe.WriteElementString("IncomeAnnutiesAndPensions",c.tranformatode(fLarga[35]));
escribe.WriteElementString("AlimonyReceived",c.tranformatode(fLarga[36])); 
escribe.WriteElementString("GainLossIndustryBusiness",c.tranformatode(fLarga[37]));
escribe.WriteElementString("GainLossFarming",c.tranformatode(fLarga[38])); 
escribe.WriteElementString("GainLossProfessionsCommissions",c.tranformatode(fLarga[39]));
escribe.WriteElementString("GainLossRentalBusiness",c.tranformatode(fLarga[40]));
escribe.WriteElementString("GainLossSaleExchangeCapitalAssets",c.tranformatode(fLarga[41])); 
escribe.WriteElementString("NetLongTermCapitalGainInvestmentFunds",c.tranformatode(fLarga[42])); 
escribe.WriteEndElement();
// These three lines come after OtherIncomeOrLosses has closed, so they are direct children of
// Part2. They read slots 43 to 45.
escribe.WriteElementString("TotalGrossIncome",c.tranformatode(fLarga[43]));
escribe.WriteElementString("AlimonyPaid",c.tranformatode(fLarga[44])); 
escribe.WriteElementString("AdjustedGrossIncome",c.tranformatode(fLarga[45])); 
//termina parte2
escribe.WriteEndElement();
//inicio part3
escribe.WriteStartElement("Part3"); 
 // Parts 3 and 4 read from the second long-form page. The indexes follow that page's slot layout,
 // not the element order.
 escribe.WriteElementString("AdjustedGrossIncome",   c.tranformatode( fLarga2[4]) );
escribe.WriteElementString("StandardDeduction", c.tranformatode( fLarga2[5]) );
escribe.WriteElementString("TotalItemizedDeductions", c.tranformatode( fLarga2[6]) );
escribe.WriteElementString("StandarditemizedDeductions", c.tranformatode( fLarga2[7]) );
escribe.WriteElementString("TotalAdditionalDeductions", c.tranformatode( fLarga2[8]) );
escribe.WriteElementString("TelephoneServicePayment",   c.tranformatode( fLarga2[9]) );
escribe.WriteElementString("PersonalExemption",       c.tranformatode(fLarga2[10]) );
// ExemptionDependents holds three groups. The dependent counts come from slots 11, 12 and 15 and
// are written as stored. The amounts come from 13, 14 and 16 and pass through c.tranformatode.
escribe.WriteStartElement("ExemptionDependents");
// part NonUniversity
escribe.WriteStartElement("NonUniversity");
escribe.WriteElementString("AmountDependent", fLarga2[11]  );
escribe.WriteElementString("Amount", c.tranformatode(fLarga2[13])  ); 
escribe.WriteEndElement();
//part UNiversity
escribe.WriteStartElement("University");
escribe.WriteElementString("AmountDependent",  fLarga2[12] );
escribe.WriteElementString("Amount",  c.tranformatode(fLarga2[14]) );
escribe.WriteEndElement();
//part Disabled
escribe.WriteStartElement("Disabled");
escribe.WriteElementString("AmountDependent",   fLarga2[15]  );
escribe.WriteElementString("Amount",  c.tranformatode(fLarga2[16]) );
escribe.WriteEndElement();
// TotalExeptions is written before ExemptionDependents closes, so it is the last child of that
// element rather than a child of Part3.
escribe.WriteElementString("TotalExeptions", c.tranformatode(fLarga2[17]) );
escribe.WriteEndElement();
// After the dependents block closes, the two remaining Part3 totals read slots 18 and 19 of the
// second page.
escribe.WriteElementString("TotalDeductionsExeptions",  c.tranformatode(fLarga2[18]) );
escribe.WriteElementString("NetTaxableIncome",c.tranformatode( fLarga2[19]) ); 
//termina part3
escribe.WriteEndElement();
//inicio part4
escribe.WriteStartElement("Part4"); 
escribe.WriteStartElement("TaxAsPer");
// The same slot 1 feeds all three TaxAsPer indicators.
escribe.WriteElementString("Taxtable", fLarga2[1] );
escribe.WriteElementString("SpecialTaxcapitalGains",  fLarga2[1] );
escribe.WriteElementString("NonresidenAlien", fLarga2[1] );
// This Amount reads slot 20 and is the last child of TaxAsPer. The element is closed right after
// it.
escribe.WriteElementString("Amount",  c.tranformatode(fLarga2[20]) );
escribe.WriteEndElement();
escribe.WriteElementString("GradualAdjustmentAmount",c.tranformatode( fLarga2[21]) );
escribe.WriteElementString("ExcessAlternateBasicTax",  c.tranformatode(fLarga2[22]) );
escribe.WriteElementString("TaxOnInterest",c.tranformatode( fLarga2[23]) );
escribe.WriteElementString("SpecialTaxOnCorporate",  c.tranformatode(fLarga2[24]) );
escribe.WriteElementString("TaxDividentsFromCapital", c.tranformatode( fLarga2[25]) ); 
escribe.WriteElementString("TaxIRAEducational",   c.tranformatode(fLarga2[26]) );
escribe.WriteElementString("TaxIRADistributionsGovernment",  c.tranformatode(fLarga2[27]) );
escribe.WriteElementString("TaxIRADistributionUnderSection",  c.tranformatode(fLarga2[28]) );
escribe.WriteElementString("SpecialTaxNetIncome", c.tranformatode( fLarga2[29]) );
// IncomeTaxMajorLeague reads slot 55, out of the 21–30 run around it. TotalTaxDetermined resumes
// the run at slot 30.
escribe.WriteElementString("IncomeTaxMajorLeague",c.tranformatode( fLarga2[55]) );
escribe.WriteElementString("TotalTaxDetermined",c.tranformatode( fLarga2[30]) );
escribe.WriteElementString("RecaptureCreditClaimedExcess",c.tranformatode( fLarga2[31]) );
escribe.WriteElementString("CreditSalariedTaxpayers",c.tranformatode( fLarga2[32]) );
escribe.WriteElementString("TaxCredits",c.tranformatode( fLarga2[33]) );
escribe.WriteElementString("TaxLiability",c.tranformatode( fLarga2[34]) );
escribe.WriteElementString("AdditionTaxForFailurePayEstimatedTax", c.tranformatode( fLarga2[35]) );
// TaxWithheldOrPaid groups four amounts from slots 36 to 39. Its total is the last child inside
// it.
escribe.WriteStartElement("TaxWithheldOrPaid");
escribe.WriteElementString("TaxWithheldOnWages",c.tranformatode( fLarga2[36]) );
escribe.WriteElementString("TaxWithheldOnAnnuitiesAndPensions", c.tranformatode( fLarga2[37]) );
escribe.WriteElementString("OtherPaymentsWithholdings",  c.tranformatode(fLarga2[38]) );
escribe.WriteElementString("TotalTaxWithheldOrPaid", c.tranformatode( fLarga2[39]) );
escribe.WriteEndElement();
escribe.WriteElementString("AmountTaxDue", c.tranformatode( fLarga2[40]) );
escribe.WriteElementString("LessAmountPaidAutomaticExtension",c.tranformatode( fLarga2[41]) );
escribe.WriteElementString("BalanceTaxDueLine33",c.tranformatode( fLarga2[42]) ); 
// LessAmountPaid nests two levels deep. Inside it come WithReturnOrElectronicTransfer,
// OtherElectronicTransfer, Interest and SurchargeAndPenalties. The two consecutive end calls close
// SurchargeAndPenalties first, then LessAmountPaid.
escribe.WriteStartElement("LessAmountPaid");
escribe.WriteElementString("WithReturnOrElectronicTransfer",c.tranformatode( fLarga2[43]) );
escribe.WriteStartElement("OtherElectronicTransfer");
// TransactionNo reads slot 45 and is written as stored. Its sibling Amount reads the lower slot 44
// and passes through c.tranformatode.
escribe.WriteElementString("TransactionNo",  fLarga2[45] );
escribe.WriteElementString("Amount",c.tranformatode( fLarga2[44]) );
escribe.WriteEndElement();
escribe.WriteElementString("Interest",c.tranformatode( fLarga2[46]) );
escribe.WriteStartElement("SurchargeAndPenalties");
escribe.WriteElementString("Surcharges",c.tranformatode( fLarga2[47]) );
escribe.WriteElementString("Penalties",c.tranformatode( fLarga2[48]) );
escribe.WriteElementString("Amount", c.tranformatode(fLarga2[49]) );
escribe.WriteEndElement();
escribe.WriteEndElement();
// The last four Part4 lines read slots 50 to 53 and are direct children of Part4. Slot 50 is also
// used later as Payment's Amount.
escribe.WriteElementString("BalanceTaxDue",c.tranformatode( fLarga2[50]) );
escribe.WriteElementString("AmountOverPaid",c.tranformatode( fLarga2[51]) );
escribe.WriteElementString("ToBeCredited",c.tranformatode( fLarga2[52]) );
escribe.WriteElementString("ToBeRefunded",c.tranformatode( fLarga2[53]));
// termina Part4
escribe.WriteEndElement();
//inicio parte 5 
escribe.WriteStartElement("Part5");  
// Both account-type elements are written if both slots are "1", and neither if neither is.
if (fLarga2[59]=="1")
{
escribe.WriteElementString("TypeOfAccount","Checks");
}
if (fLarga2[60]=="1")
{
escribe.WriteElementString("TypeOfAccount","Savings");
}
// Slots 58 and 57 also feed RouteNo and AccountNo in the Payment section at the end. A layout
// change to these slots has to be made in both places.
escribe.WriteElementString("RouteTransitNo", fLarga2[58] ); 
escribe.WriteElementString("AccountNo", fLarga2[57]);
// The specialist name joins setup slots 1, 2 and 6 with single spaces. Empty slots still leave
// their spaces, e.g. "A", "", "C" gives "A  C".
escribe.WriteElementString("SpecializedName",configuracion[1]+" "+configuracion[2]+" "+configuracion[6]);
// The firm name, address and registration number come from setup slots 3, 4 and 12, and are
// written as stored.
escribe.WriteElementString("NameFirmOrBusiness",configuracion[3]);
escribe.WriteElementString("Address",configuracion[4] );
escribe.WriteElementString("RegistrationNo",configuracion[12] );
// SelfEmployed follows the usual exact-"1" rule, reading setup slot 16. That is the highest setup
// slot used in this method.
if (configuracion[16]=="1"){ valor1 ="Y"; }else { valor1="N";}
escribe.WriteElementString("SelfEmployed",valor1 );
// termina Part5
escribe.WriteEndElement();
escribe.WriteStartElement("ScheduleA");// inicio scheduleA  
//PART1 inicio schedule 
escribe.WriteStartElement("Part1"); 
// HomeMortgageInterest wraps the two residence groups and then the three fee and total lines, so
// all of these are its children.
escribe.WriteStartElement("HomeMortgageInterest");
escribe.WriteStartElement("PrincipalResidence");
// Each mortgage line is written only when its entity name is non-blank after trimming. The trimmed
// name is stored back so the later test and write use it.
anejA[0]=anejA[0].Trim();
// For mortgage row r from 0 to 3, the fields are: name r, loan r+4, employer number r+8 and amount
// r+12. Example: the second residence's first mortgage, r = 2, reads 6, 10 and 14.
if (anejA[0]!="")
 { 
escribe.WriteElementString("NameOfEntity",anejA[0] );
// The Mortage value is fixed by position: slots 0 and 2 are "First", and slots 1 and 3 are
// "Second".
escribe.WriteElementString("Mortage","First" );
escribe.WriteElementString("LoanNumber",anejA[4] );
escribe.WriteElementString("EmpoyersIdentificationNo",anejA[8] );
escribe.WriteElementString("Amount",c.tranformatode( anejA[12]) ); 
 }
 anejA[1]=anejA[1].Trim();
// The rows are independent, so a second mortgage is written even when the first is blank. Rows
// have no wrapper: each written row adds five consecutive children to its residence element.
if (anejA[1]!="")
 { 
escribe.WriteElementString("NameOfEntity",anejA[1] );
escribe.WriteElementString("Mortage","Second" );
escribe.WriteElementString("LoanNumber",anejA[5] );
escribe.WriteElementString("EmpoyersIdentificationNo",anejA[9] );
escribe.WriteElementString("Amount",c.tranformatode( anejA[13]) );
}
escribe.WriteEndElement();
escribe.WriteStartElement("SecondResidence");
anejA[2]=anejA[2].Trim();
if (anejA[2]!="")
 { 
escribe.WriteElementString("NameOfEntity",anejA[2] );
escribe.WriteElementString("Mortage","First" );
escribe.WriteElementString("LoanNumber",anejA[6] );
escribe.WriteElementString("EmpoyersIdentificationNo",anejA[10] );
escribe.WriteElementString("Amount", c.tranformatode(anejA[14]) ); 
 }
 anejA[3]=anejA[3].Trim();
if (anejA[3]!="")
 {
escribe.WriteElementString("NameOfEntity",anejA[3] );
escribe.WriteElementString("Mortage","Second" );
escribe.WriteElementString("LoanNumber",anejA[7] );
escribe.WriteElementString("EmpoyersIdentificationNo",anejA[11] );
escribe.WriteElementString("Amount",  c.tranformatode(anejA[15]) );
}
escribe.WriteEndElement();
// These three lines come before HomeMortgageInterest closes, so they belong to it. They read slots
// 16, 17 and 18.
escribe.WriteElementString("LoanOriginationFees",c.tranformatode( anejA[16]) );
escribe.WriteElementString("LoanDiscount",c.tranformatode( anejA[17]) );
escribe.WriteElementString("TotalHomeMortgageInterestPaid",c.tranformatode( anejA[18]) );
escribe.WriteEndElement();
// From here on, the Part1 deductions are direct children of Part1 and read slots 19 to 31, with
// slot 70 inserted for the elderly-care line.
escribe.WriteElementString("LicencePlatesPaid",c.tranformatode( anejA[19]) );
escribe.WriteElementString("ChildCareExpenses",c.tranformatode( anejA[20]) );
escribe.WriteElementString("ExpensesInCareElderlyPersons",c.tranformatode( anejA[70]) ); 
escribe.WriteStartElement("RentPaid");
// The landlord's number in slot 21 passes through the same c.formatear_seguro_sexsual call used
// for the taxpayer, followed by the rent amount from slot 22.
escribe.WriteElementString("LandLordSocialSecurityNo", c.formatear_seguro_sexsual(anejA[21]) );
escribe.WriteElementString("Amount",c.tranformatode( anejA[22]) );
escribe.WriteEndElement();
escribe.WriteElementString("PropertyTaxPrincipalResidence",c.tranformatode( anejA[23]) );
escribe.WriteElementString("CasualtyLossPrincipalResidence",c.tranformatode( anejA[24]) );
escribe.WriteElementString("MedicalExpenses",c.tranformatode( anejA[25]) );
escribe.WriteElementString("CharitableContributions",c.tranformatode( anejA[26]) );
escribe.WriteElementString("LossOfPersonalPoperty",c.tranformatode( anejA[27]) );
escribe.WriteElementString("WindmillsExpenses",c.tranformatode( anejA[28]) );
escribe.WriteStartElement("ExpensesTechnologicalAssistantHandicapedPersons");
// Defaults to "TaxPayer" when no box is checked. If several are checked, the last of slots 67, 68,
// 69 set to "1" wins.
valor1="TaxPayer";
if (anejA[67]=="1")
 { valor1 ="TaxPayer"; }
if (anejA[68]=="1")
 { valor1 ="Wife"; }
if (anejA[69]=="1")
 { valor1 ="Other"; }
escribe.WriteElementString("FillIn",valor1 );
valor1="";
escribe.WriteElementString("Amount",c.tranformatode( anejA[29]) );
escribe.WriteEndElement();
escribe.WriteElementString("DependentsEducationExpenses", c.tranformatode(anejA[30]) );
escribe.WriteElementString("SolarEquipmentExpenses",c.tranformatode( anejA[31]) );
// Two student-loan lines are possible. The first uses slots 32 to 35 and the second 36 to 39, in
// the order institution, loan number, employer number, amount.
escribe.WriteStartElement("InterestPaidOnStudentsLoans");
escribe.WriteStartElement("Loans");
anejA[32]= anejA[32].Trim ();
if (anejA[32]!="")
 {
escribe.WriteElementString("FinancialInst",anejA[32] );
escribe.WriteElementString("LoanNo",anejA[33] );
escribe.WriteElementString("EmployersIdentNo",anejA[34] );
escribe.WriteElementString("Amount",c.tranformatode( anejA[35]) );
 }
 if (anejA[36].Trim()!="")
 {
escribe.WriteElementString("FinancialInst",anejA[36] );
escribe.WriteElementString("LoanNo",anejA[37] );
escribe.WriteElementString("EmployersIdentNo",anejA[38] );
escribe.WriteElementString("Amount",c.tranformatode( anejA[39]) );
 }
escribe.WriteEndElement();
escribe.WriteElementString("TotalInterestPaidLoans",c.tranformatode( anejA[40]) );
escribe.WriteEndElement();
escribe.WriteElementString("ContributionFundCatastrophicDiseases",c.tranformatode( anejA[41]) );
escribe.WriteElementString("TotalItemizedDeductions",c.tranformatode( anejA[42]) );
// termina Part1
escribe.WriteEndElement();
escribe.WriteStartElement("Part2"); // inicio part2
// ContributionIndividualRetirementAccount contains the RetirementAccounts list and, after that
// list closes, its total from slot 56.
escribe.WriteStartElement("ContributionIndividualRetirementAccount");
escribe.WriteStartElement("RetirementAccounts");
anejA[44]=anejA[44].Trim();
// Up to three retirement-account lines are written. Each is present only when its institution name
// (slot 44, 48 or 52) is non-empty.
if (anejA[44]!="")
 {

// Each retirement line reads four consecutive slots: institution, account, employer number and
// amount. Example: the second line reads 48 to 51.
escribe.WriteElementString("FinancialInst",anejA[44] );
escribe.WriteElementString("AccountNo",anejA[45] );
escribe.WriteElementString("EmployersIdentNo",anejA[46] );
escribe.WriteElementString("Amount",c.tranformatode( anejA[47]) );
}
if (anejA[48]!="")
 {

escribe.WriteElementString("FinancialInst",anejA[48] );
escribe.WriteElementString("AccountNo",anejA[49] );
escribe.WriteElementString("EmployersIdentNo",anejA[50] );
escribe.WriteElementString("Amount",c.tranformatode( anejA[51]) );
 }
 if (anejA[52]!="")
 {

escribe.WriteElementString("FinancialInst",anejA[52] );
escribe.WriteElementString("AccountNo",anejA[53] );
escribe.WriteElementString("EmployersIdentNo",anejA[54] );
escribe.WriteElementString("Amount",c.tranformatode( anejA[55]) );
 }
escribe.WriteEndElement();
escribe.WriteElementString("TotalContributionspaidIndRetirement",c.tranformatode( anejA[56]) );
// final contribution 
escribe.WriteEndElement();
escribe.WriteElementString("ContGovernmentalPensionRetirementSystems",c.tranformatode( anejA[68]) );
escribe.WriteElementString("DeductionBothSpousesWork",c.tranformatode( anejA[57]) );
escribe.WriteElementString("DeductionVeterans",c.tranformatode( anejA[58]) );
escribe.WriteElementString("OrdinaryNecessaryExpenses",c.tranformatode( anejA[59]) ); 
// AutomobileLoan is written every time, with no gate on the bank name. Its slots run 60, 62, 61,
// 63, so LoanNo is read before EmployersIdentificationNo.
escribe.WriteStartElement("AutomobileLoan");
escribe.WriteElementString("Bank",anejA[60] );
escribe.WriteElementString("LoanNo",anejA[62] );
escribe.WriteElementString("EmployersIdentificationNo",anejA[61] ); 
escribe.WriteElementString("Amount",c.tranformatode( anejA[63]) );
escribe.WriteEndElement();
escribe.WriteElementString("YoungPeopleWork",c.tranformatode( anejA[69]) );
// The last Part2 lines read slots 64, 65 and 66, ending with TotalAdditionalDeductions.
escribe.WriteElementString("EducationalContributionAccount",c.tranformatode( anejA[64]) );
escribe.WriteElementString("AcquisitionInstallationPersonalComputer",c.tranformatode( anejA[65]) );
escribe.WriteElementString("TotalAdditionalDeductions",c.tranformatode( anejA[66]) );
// termina Part2
escribe.WriteEndElement();
// termina Scheduele A 
escribe.WriteEndElement();
//INicio Schedule A1
escribe.WriteStartElement("ScheduleA1");
//part 1 inicio  
escribe.WriteStartElement("Part1"); 
// HeadOfHousehold is written even when its name slot 1 is blank. Only the dependents and
// beneficiaries below are gated.
escribe.WriteStartElement("HeadOfHousehold");
escribe.WriteElementString("FirstName",anejA1[1] );
escribe.WriteElementString("Initial",anejA1[105] );
escribe.WriteElementString("LastName",anejA1[104] );
escribe.WriteElementString("SecondLastName",anejA1[103] );
escribe.WriteElementString("Relationship",anejA1[3] );
// The head-of-household category is always written as "J"; it is not read from the page.
escribe.WriteElementString("Category","J" ); 
escribe.WriteElementString("DateOfBirth",anejA1[2] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[4]) );
escribe.WriteEndElement();
// Dependents have no wrapper per person. Each filled slot adds eight consecutive children, so a
// reader must group them by eight, in order.
escribe.WriteStartElement("Dependents");
//dependiente 1 
anejA1[5]=anejA1[5].Trim();// solo toma todo si dentro del primer espacio hay algo para tomar 
// The first dependent does not follow the later pattern. Its name pieces come from slots 56 to 58,
// and its relationship, category, birth date and number come from slots 7, 8, 6 and 9.
if (anejA1[5]!="")
 {
escribe.WriteElementString("FirstName",anejA1[5] );
escribe.WriteElementString("Initial",anejA1[56] );
escribe.WriteElementString("LastName",anejA1[57] );
escribe.WriteElementString("SecondLastName",anejA1[58] );
escribe.WriteElementString("Relationship",anejA1[7] );
escribe.WriteElementString("Category",anejA1[8] ); 
escribe.WriteElementString("DateOfBirth",anejA1[6] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[9]) );
}
// termina persona 1
//inicio dependiente 2
anejA1[20]=anejA1[20].Trim();
// The second dependent reads relationship 16, category 17, birth date 19 and number 18. Its name
// pieces come from slots 81, 60 and 59.
if (anejA1[20]!="")
 {
escribe.WriteElementString("FirstName",anejA1[20] );
escribe.WriteElementString("Initial",anejA1[81] );
escribe.WriteElementString("LastName",anejA1[60] );
escribe.WriteElementString("SecondLastName",anejA1[59] );
escribe.WriteElementString("Relationship",anejA1[16] );
escribe.WriteElementString("Category",anejA1[17] ); 
escribe.WriteElementString("DateOfBirth",anejA1[19] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[18]) );
}
// termina dependiente 2
anejA1[25]=anejA1[25].Trim();
// From the third dependent on, with name slot N, the fields are: relationship N-4, category N-3,
// birth date N-1 and number N-2. The initials run 84, 87 and so on, with the last name one slot
// lower and the second last name two lower.
if (anejA1[25] != "")
 { 
escribe.WriteElementString("FirstName",anejA1[25] );
escribe.WriteElementString("Initial",anejA1[84] );
escribe.WriteElementString("LastName",anejA1[83] );
escribe.WriteElementString("SecondLastName",anejA1[82] );
escribe.WriteElementString("Relationship",anejA1[21] );
escribe.WriteElementString("Category",anejA1[22] ); 
escribe.WriteElementString("DateOfBirth",anejA1[24] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[23]) );
}
// termina dependiente 3
anejA1[30]=anejA1[30].Trim();
if (anejA1[30]!="")
 { 
escribe.WriteElementString("FirstName",anejA1[30] );
escribe.WriteElementString("Initial",anejA1[87] );
escribe.WriteElementString("LastName",anejA1[86] );
escribe.WriteElementString("SecondLastName",anejA1[85] );
escribe.WriteElementString("Relationship",anejA1[26] );
escribe.WriteElementString("Category",anejA1[27] ); 
escribe.WriteElementString("DateOfBirth",anejA1[29] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[28]) );
}
// termina dependiente 4
anejA1[35]=anejA1[35].Trim();
if (anejA1[35]!="")
 { 
escribe.WriteElementString("FirstName",anejA1[35] );
escribe.WriteElementString("Initial",anejA1[90] );
escribe.WriteElementString("LastName",anejA1[89] );
escribe.WriteElementString("SecondLastName",anejA1[88] );
escribe.WriteElementString("Relationship",anejA1[31] );
escribe.WriteElementString("Category",anejA1[32] ); 
escribe.WriteElementString("DateOfBirth",anejA1[34] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[33]) );
}
// termina dependiente 5
anejA1[40]=anejA1[40].Trim();
if (anejA1[40]!="")
 {
escribe.WriteElementString("FirstName",anejA1[40] );
escribe.WriteElementString("Initial",anejA1[93] );
escribe.WriteElementString("LastName",anejA1[92] );
escribe.WriteElementString("SecondLastName",anejA1[91] );
escribe.WriteElementString("Relationship",anejA1[36] );
escribe.WriteElementString("Category",anejA1[37] ); 
escribe.WriteElementString("DateOfBirth",anejA1[39] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[38]) );
}
// termina dependiente 6
anejA1[45]=anejA1[45].Trim();
if (anejA1[45]!="")
 {
escribe.WriteElementString("FirstName",anejA1[45] );
escribe.WriteElementString("Initial",anejA1[96] );
escribe.WriteElementString("LastName",anejA1[95] );
escribe.WriteElementString("SecondLastName",anejA1[94] );
escribe.WriteElementString("Relationship",anejA1[41] );
escribe.WriteElementString("Category",anejA1[42] ); 
escribe.WriteElementString("DateOfBirth",anejA1[44] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[43]) );
}
// termina dependiente 7
anejA1[50]=anejA1[50].Trim();
if (anejA1[50]!="")
 {
escribe.WriteElementString("FirstName",anejA1[50] );
escribe.WriteElementString("Initial",anejA1[99] );
escribe.WriteElementString("LastName",anejA1[98] );
escribe.WriteElementString("SecondLastName",anejA1[97] );
escribe.WriteElementString("Relationship",anejA1[46] );
escribe.WriteElementString("Category",anejA1[47] ); 
escribe.WriteElementString("DateOfBirth",anejA1[49] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[48]) );
}
// termina dependiente 8
anejA1[55]=anejA1[55].Trim();
// The eighth dependent is the last. The dependent name slots are therefore 5, 20, 25, 30, 35, 40,
// 45 and 55, and each is trimmed in place before its test.
if (anejA1[55]!="")
 {
escribe.WriteElementString("FirstName",anejA1[55] );
escribe.WriteElementString("Initial",anejA1[102] );
escribe.WriteElementString("LastName",anejA1[101] );
escribe.WriteElementString("SecondLastName",anejA1[100] );
escribe.WriteElementString("Relationship",anejA1[51] );
escribe.WriteElementString("Category",anejA1[52] ); 
escribe.WriteElementString("DateOfBirth",anejA1[54] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[53]) );
}
// termina dependientes
escribe.WriteEndElement();
// termina part1
escribe.WriteEndElement();
// part 2 inicio 
escribe.WriteStartElement("Part2");
// Like the dependents, beneficiaries are unwrapped. Each filled name adds eight consecutive
// children inside BeneficiariesEduContAcct.
escribe.WriteStartElement("BeneficiariesEduContAcct");
// Education-account beneficiaries follow the same rule: up to five, each written only when its
// name slot is non-blank after trimming.
anejA1[10]=anejA1[10].Trim();
if (anejA1[10]!="")
 {
escribe.WriteElementString("Name",anejA1[10] );
escribe.WriteElementString("Initial",anejA1[108] );
escribe.WriteElementString("LastName",anejA1[107] );
escribe.WriteElementString("SecondLastName",anejA1[106] );
escribe.WriteElementString("DateOfBirth",anejA1[11] );
escribe.WriteElementString("Relationship",anejA1[12] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[13]) );
escribe.WriteElementString("ContributedAmount",c.tranformatode(anejA1[14]) );
}
// termin a primera persona 
anejA1[63]=anejA1[63].Trim();
// From the second beneficiary on, with name slot N (63, 68, 73 or 78), the fields are: birth date
// N+1, relationship N+2, number N-1 and amount N-2. The initials come from 111, 114, 117 and 120.
// The first beneficiary reads 10 to 14 in forward order.
if (anejA1[63]!="")
{
escribe.WriteElementString("Name",anejA1[63] );
escribe.WriteElementString("Initial",anejA1[111] );
escribe.WriteElementString("LastName",anejA1[110] );
escribe.WriteElementString("SecondLastName",anejA1[109] );
escribe.WriteElementString("DateOfBirth",anejA1[64] );
escribe.WriteElementString("Relationship",anejA1[65] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[62]) );
escribe.WriteElementString("ContributedAmount",c.tranformatode(anejA1[61]) );
}
// termin a segunda persona 
anejA1[68]=anejA1[68].Trim();
if (anejA1[68]!="")
{
escribe.WriteElementString("Name",anejA1[68] );
escribe.WriteElementString("Initial",anejA1[114] );
escribe.WriteElementString("LastName",anejA1[113] );
escribe.WriteElementString("SecondLastName",anejA1[112] );
escribe.WriteElementString("DateOfBirth",anejA1[69] );
escribe.WriteElementString("Relationship",anejA1[70] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[67]) );
escribe.WriteElementString("ContributedAmount",c.tranformatode(anejA1[66]) );
}
// termin a cuarta persona 
anejA1[73]=anejA1[73].Trim();
if (anejA1[73]!="")
{
escribe.WriteElementString("Name",anejA1[73] );
escribe.WriteElementString("Initial",anejA1[117] );
escribe.WriteElementString("LastName",anejA1[116] );
escribe.WriteElementString("SecondLastName",anejA1[115] );
escribe.WriteElementString("DateOfBirth",anejA1[74] );
escribe.WriteElementString("Relationship",anejA1[75] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[72]) );
escribe.WriteElementString("ContributedAmount",c.tranformatode(anejA1[71]) );
}
// termina quinta persona 
anejA1[78]=anejA1[78].Trim();
if (anejA1[78]!="")
{
escribe.WriteElementString("Name",anejA1[78] );
escribe.WriteElementString("Initial",anejA1[120] );
escribe.WriteElementString("LastName",anejA1[119] );
escribe.WriteElementString("SecondLastName",anejA1[118] );
escribe.WriteElementString("DateOfBirth",anejA1[79] );
escribe.WriteElementString("Relationship",anejA1[80] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejA1[77]) );
escribe.WriteElementString("ContributedAmount", c.tranformatode(anejA1[76]) );
}
// termina sexta persona 
// fin casillas de personas
escribe.WriteEndElement();
// TotalContributions reads slot 15 and comes after the beneficiary list closes, so it is a direct
// child of Part2.
escribe.WriteElementString("TotalContributions",c.tranformatode( anejA1[15]) );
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
// The column names come from slots 1, 2 and 3, and the employer numbers from 4, 5 and 6. The
// numbers pass through c.formatear_seguro_sexsualPatron.
escribe.WriteElementString("NameOfEntity",anejoB[1] );
escribe.WriteElementString("EmployersIDNo",c.formatear_seguro_sexsualPatron(anejoB[4]) );
if (anejoBcb[1]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("SolidWasteDisposal",valor1 );
if (anejoBcb[4]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AgriculturalIncentives",valor1 );
if (anejoBcb[7]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("CapitalInvestmentFunds",valor1 );
// Worked through the stride of three: TheatricalDistrictOfSanturce, the fourth flag, reads
// checkbox 10 in column A, 11 in column B and 12 in column C.
if (anejoBcb[10]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("TheatricalDistrictOfSanturce",valor1 );
if (anejoBcb[13]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("FilmIndustryDevelopment",valor1 );
if (anejoBcb[16]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingInfraestructure",valor1 );
if (anejoBcb[19]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConstructionReabilitationRental",valor1 );
if (anejoBcb[22]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingProjectsLowModerateFamilies",valor1 );
if (anejoBcb[25]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AcquisitionExemptBusinessClosingOperPR",valor1 );
if (anejoBcb[28]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConservationEasement",valor1 );
// Column A always writes Other from anejoB slot 7. Columns B and C, when their checkboxes allow
// it, write that same slot 7.
escribe.WriteElementString("Other",anejoB[7]);
escribe.WriteEndElement();
//final de columna A
// inicio de columna B
escribe.WriteStartElement("ColumnB");
valor1="";
escribe.WriteElementString("NameOfEntity",anejoB[2] );
escribe.WriteElementString("EmployersIDNo",c.formatear_seguro_sexsualPatron(anejoB[5]) );
if (anejoBcb[2]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("SolidWasteDisposal",valor1 );
if (anejoBcb[5]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AgriculturalIncentives",valor1 );
if (anejoBcb[8]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("CapitalInvestmentFunds",valor1 );
if (anejoBcb[11]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("TheatricalDistrictOfSanturce",valor1 );
if (anejoBcb[14]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("FilmIndustryDevelopment",valor1 );
if (anejoBcb[17]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingInfraestructure",valor1 );
if (anejoBcb[20]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConstructionReabilitationRental",valor1 );
if (anejoBcb[23]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingProjectsLowModerateFamilies",valor1 );
if (anejoBcb[26]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AcquisitionExemptBusinessClosingOperPR",valor1 );
if (anejoBcb[29]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConservationEasement",valor1 );
// Other appears in column B only when checkbox 36 is "1", and in column C only when checkbox 37 is
// "1". Column A always writes it.
if(anejoBcb[36]=="1") { escribe.WriteElementString("Other",anejoB[7]);}
escribe.WriteEndElement();
//fin de columna B
//inicio de columna C
escribe.WriteStartElement("ColumnC");
valor1="";
escribe.WriteElementString("NameOfEntity",anejoB[3] );
escribe.WriteElementString("EmployersIDNo",c.formatear_seguro_sexsualPatron(anejoB[6]) );
if (anejoBcb[3]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("SolidWasteDisposal",valor1 );
if (anejoBcb[6]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AgriculturalIncentives",valor1 );
if (anejoBcb[9]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("CapitalInvestmentFunds",valor1 );
if (anejoBcb[12]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("TheatricalDistrictOfSanturce",valor1 );
if (anejoBcb[15]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("FilmIndustryDevelopment",valor1 );
if (anejoBcb[18]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingInfraestructure",valor1 );
if (anejoBcb[21]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConstructionReabilitationRental",valor1 );
if (anejoBcb[24]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("HousingProjectsLowModerateFamilies",valor1 );
if (anejoBcb[27]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("AcquisitionExemptBusinessClosingOperPR",valor1 );
if (anejoBcb[30]=="1"){ valor1 ="Yes"; }else { valor1="No";}
escribe.WriteElementString("ConservationEasement",valor1 );
if(anejoBcb[37]=="1") { escribe.WriteElementString("Other",anejoB[7]);}
escribe.WriteEndElement();
//fin de columna C
escribe.WriteElementString("TotalCreditClaimedExcess",c.tranformatode( anejoB[8]) );
escribe.WriteElementString("RecaptureCreditClaimedinExcessPaidPrevYr",c.tranformatode( anejoB[9]) );
escribe.WriteElementString("RecaptureCreditClaimedinExcessPaidThisYear",c.tranformatode( anejoB[10])); 
escribe.WriteElementString("ExcessCreditDueNextYear",c.tranformatode( anejoB[11]) );
//final de recapture
escribe.WriteEndElement();
// termino part1
escribe.WriteEndElement();
// inicio part2
escribe.WriteStartElement("Part2");
valor1="";
// Part2 reads anejoB slots 12 to 35 in element order. CreditFor's Amount takes slot 13, and each
// later element takes the next slot, ending at 35.
escribe.WriteElementString("CreditForTaxPaidUS",c.tranformatode( anejoB[12]) );
escribe.WriteStartElement("CreditFor");
// The Section value is empty when neither checkbox 31 nor 32 is set. If both are set, "Section3B"
// wins.
if (anejoBcb[31]=="1"){ valor1 ="Section4A";}
if (anejoBcb[32]=="1"){ valor1 ="Section3B";}
escribe.WriteElementString("Section",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( anejoB[13]) );
escribe.WriteEndElement();
escribe.WriteElementString("CreditForInvestmentActNo362",c.tranformatode( anejoB[14]) );
escribe.WriteElementString("CreditForInvestmentIncapital",c.tranformatode( anejoB[15]) );
escribe.WriteElementString("CreditAttributableToLooses",c.tranformatode( anejoB[16]) );
escribe.WriteElementString("CreditForContributions",c.tranformatode( anejoB[17]) );
escribe.WriteElementString("CreditsForPaymentsMembershipCert",c.tranformatode( anejoB[18]) );
escribe.WriteElementString("CreditForPurchaseTaxCredit",c.tranformatode( anejoB[19]) );
escribe.WriteElementString("CreditForInvestmentHousingInfraestructure",c.tranformatode( anejoB[20]) );
escribe.WriteElementString("CreditsInvestmentConstRehabiModerateIncomeFam",c.tranformatode( anejoB[21]) );
escribe.WriteElementString("CreditForConstructionInvestmentUrbanCenters",c.tranformatode( anejoB[22]) );
escribe.WriteElementString("CreditMerchantAffectedurbanCenterRevitalization",c.tranformatode( anejoB[23]) );
escribe.WriteElementString("CreditToInvestorAcquireExemptBusiness",c.tranformatode( anejoB[24]) );
escribe.WriteElementString("CreditPurchasesProductsManufInPR",c.tranformatode( anejoB[25]) );
escribe.WriteElementString("CreditContriSantaCatalinaPalacePatronage",c.tranformatode( anejoB[26]) );
escribe.WriteElementString("CreditEstablishmentElegibleConservation",c.tranformatode( anejoB[27]) );
escribe.WriteElementString("CreditSalariedPersonsOrPensioners",c.tranformatode( anejoB[28]) );
escribe.WriteElementString("ExemptionForPersonsOperateBookseller",c.tranformatode( anejoB[29]) );
escribe.WriteElementString("CreditsCarriedFromPreviousYear",c.tranformatode( anejoB[30]) );
escribe.WriteElementString("OtherCreditsNotIncludedPrecedingLines",c.tranformatode( anejoB[31]) );
escribe.WriteElementString("TotalTaxCredits",c.tranformatode( anejoB[32]) );
escribe.WriteElementString("TotalTaxDetermined",c.tranformatode( anejoB[33]) );
escribe.WriteElementString("CreditTobeClaimed",c.tranformatode( anejoB[34]) );
escribe.WriteElementString("CarryfowardCredits", c.tranformatode(anejoB[35])  );
escribe.WriteEndElement();
// termina parte 2
// inicio parte 3
escribe.WriteStartElement("Part3");
// Part3 reads anejoB2 slots 1 to 19 in order. The only nesting is the percent-and-amount pair
// under DividentsCorpDistriFromPartnActNo8.
escribe.WriteElementString("EstimatedTaxPayment",c.tranformatode( anejoB2[1]) );
escribe.WriteElementString("TaxPaidInExcess",c.tranformatode( anejoB2[2]) );
escribe.WriteElementString("TaxWithheldNonResidents",c.tranformatode( anejoB2[3]) );
escribe.WriteElementString("TaxWithheldOnInterest",c.tranformatode( anejoB2[4]) );
escribe.WriteElementString("DividentsFromCorporationsOrDistPartnShedF",c.tranformatode( anejoB2[5]) );
valor1="";
escribe.WriteStartElement("DividentsCorpDistriFromPartnActNo8");
// The percent is the text "10", "5" or "2" depending on which checkbox is set. The last one set
// wins, and it is empty when none is.
if (anejoB2cb[1]=="1"){valor1 ="10";}
if (anejoB2cb[2]=="1"){valor1 ="5"; }
if (anejoB2cb[3]=="1"){ valor1 ="2"; }
escribe.WriteElementString("Percent",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( anejoB2[6]) );
escribe.WriteEndElement();
escribe.WriteElementString("DividentsFromCapitalInvestment",c.tranformatode( anejoB2[7]) );
escribe.WriteElementString("ServicesRenderedIndividuals",c.tranformatode( anejoB2[8]) );
escribe.WriteElementString("PaymentForJudiacialextrajudIndemnification",c.tranformatode( anejoB2[9]) );
escribe.WriteElementString("TaxWithheldDistributableShareNetProfitsStockHolders",c.tranformatode( anejoB2[10]) );
escribe.WriteElementString("TaxWithheldDistributableShareNetProfitsPartners",c.tranformatode( anejoB2[11]) );
escribe.WriteElementString("TaxWithheldIRAEducationalContribution",c.tranformatode( anejoB2[12]) );
escribe.WriteElementString("TaxWithheldIRADistributionsGovernmentPens",c.tranformatode( anejoB2[13]) );
escribe.WriteElementString("TaxWithheldIRADistributionsSection1169A",c.tranformatode( anejoB2[14]) );
escribe.WriteElementString("PrepaidTaxIRADistributionsSection1169A", c.tranformatode(anejoB2[15]) );
escribe.WriteElementString("TaxWithheldAtSourceQualifiedPensionPlan",c.tranformatode( anejoB2[16]) );
escribe.WriteElementString("TaxWithheldDistributionsTransferRetirementSavingAcct",c.tranformatode( anejoB2[17]) );
escribe.WriteElementString("OtherPaymentAndWithholdingsNotIncluded",c.tranformatode( anejoB2[18]) );
escribe.WriteElementString("TotalOtherPaymentsAndWithholdings",c.tranformatode( anejoB2[19]) );
escribe.WriteEndElement();
// termina primera parte 3
// inicio seggunda parte 3
escribe.WriteStartElement("Part4");
// Part4 reads the named credits from slots 20 to 30. Next comes the Other pair, from slots 32 and
// 33, and last the total from 31.
escribe.WriteElementString("TourismDevelopment",c.tranformatode( anejoB2[20]) );
escribe.WriteElementString("SolidWasteDisposal",c.tranformatode( anejoB2[21]) );
escribe.WriteElementString("AgriculturalIncentives",c.tranformatode( anejoB2[22]) );
escribe.WriteElementString("CapitalInvestmentFund",c.tranformatode( anejoB2[23]) );
escribe.WriteElementString("TheatricalDistrictOfSanturece",c.tranformatode( anejoB2[24]) );
escribe.WriteElementString("FilmIndustryDevelopment",c.tranformatode( anejoB2[25]) );
escribe.WriteElementString("HousingInfrastructure",c.tranformatode( anejoB2[26]) );
escribe.WriteElementString("ConstructionOrRehabilitationRentalHousing",c.tranformatode( anejoB2[27]) );
escribe.WriteElementString("ConservationEasement",c.tranformatode( anejoB2[28]) );
escribe.WriteElementString("RevitalizationUrbanCenters",c.tranformatode( anejoB2[29]) );
escribe.WriteElementString("AcquisitionExemptBusinessProcessClosing",c.tranformatode( anejoB2[30]) );
escribe.WriteStartElement("Other");
escribe.WriteElementString("OtherName", anejoB2[32] );
escribe.WriteElementString("Amount",c.tranformatode( anejoB2[33]) );
escribe.WriteEndElement();
// The total reads slot 31, the slot that sits between the last named credit and the Other pair on
// the page.
escribe.WriteElementString("TotalCreditForPurchaseOfTaxCredits",c.tranformatode( anejoB2[31]) );
// termina segunda parte 3
escribe.WriteEndElement();
//termina schedule B 
escribe.WriteEndElement();
//*************************************************** Schedule C ************************
// inicio del schedule C 
escribe.WriteStartElement("ScheduleC");
//inicio part1
escribe.WriteStartElement("Part1"); 
// Part1 reads slots 1 to 7 in order. Every value passes through c.tranformatode.
escribe.WriteElementString("AdjustedGrossIncomeFromSourcesOutsidePR",c.tranformatode( anejoC[1]) );
escribe.WriteElementString("OptionalStandardItemizedDeductions",c.tranformatode( anejoC[2]) );
escribe.WriteElementString("AdjustedGrossIncomeOutsidePR",c.tranformatode( anejoC[3]) );
escribe.WriteElementString("AdjustedGrossIncomefromAllSources",c.tranformatode( anejoC[4]) );
escribe.WriteElementString("DivideLine3by4",c.tranformatode( anejoC[5]) );
escribe.WriteElementString("MultiplyLine2by5",c.tranformatode( anejoC[6]) );
escribe.WriteElementString("NetIncomeFromSources",c.tranformatode( anejoC[7]) );
// termina part1
escribe.WriteEndElement();
// inicia parte 2
escribe.WriteStartElement("Part2");
escribe.WriteElementString("AdjustedGrossIncomeFromSources",anejoC[8] );
escribe.WriteElementString("OptionalStandardItemized",c.tranformatode( anejoC[9]) );
escribe.WriteElementString("NetIncomeFromAllSources",c.tranformatode( anejoC[10]) );
// termina part2.
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
// CreditClaimedForTaxes is empty when neither slot 21 nor 22 is "1".
valor1="";
if (anejoC[21]=="1"){ valor1 ="Paid"; }
// When both 21 and 22 are "1", the later test leaves "Accrued". The date and tax lines that follow
// read slots 11 and 12 as stored.
if (anejoC[22]=="1"){ valor1 ="Accrued"; }
escribe.WriteElementString("CreditClaimedForTaxes",valor1 );
escribe.WriteElementString("DatepaidAccrued",anejoC[11] );
escribe.WriteElementString("TaxesPaidAccrued",anejoC[12] );
//termina part3 
escribe.WriteEndElement(); 
//inicio part4
escribe.WriteStartElement("Part4");
// Part4 reads slots 13 to 19 in order, ending with CreditToBeClaimed.
escribe.WriteElementString("NetIncomeFromSourcesOutPR",c.tranformatode( anejoC[13]) );
escribe.WriteElementString("NetIncomeFromAllSources",c.tranformatode( anejoC[14]) );
escribe.WriteElementString("TaxesToBePaidInPR",c.tranformatode( anejoC[15]) );
escribe.WriteElementString("DivideLine1By2",c.tranformatode( anejoC[16]) );
escribe.WriteElementString("Credit",c.tranformatode( anejoC[17]) );
escribe.WriteElementString("TaxesPaidToTheUS",c.tranformatode( anejoC[18]) );
escribe.WriteElementString("CreditToBeClaimed",c.tranformatode( anejoC[19]) );
// termina part4
escribe.WriteEndElement();
// termina schedule C 
escribe.WriteEndElement();
//********************************************** schedule E *********************************
escribe.WriteStartElement("ScheduleE");
// num2 is a running long reused across Schedule E, Schedule F Part6 and Schedule I. It is
// reassigned, not accumulated, at each first use.
long num2 = 0;
// The five depreciation blocks are siblings under ScheduleE. Each holds the same seven children in
// the same order. The two lines after them are direct children of ScheduleE.
escribe.WriteStartElement("CurrentDepreciation");
escribe.WriteElementString("TypeOfProperty",anejoE[1]);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fLarga[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(anejoE[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(anejoE[1]));
// The sum adds three values converted by c.tranformacadealong. Example: three values of 100 give
// 300, which is formatted back through c.tranformatode.
num2=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(num2.ToString()));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(anejoE[1]));
escribe.WriteEndElement();

escribe.WriteStartElement("FlexibleDepreciation");
escribe.WriteElementString("TypeOfProperty",anejoE[1]);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fLarga[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(anejoE[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(anejoE[1]));
num2=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(anejoE[1]));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(anejoE[1]));
escribe.WriteEndElement();

escribe.WriteStartElement("AcceleratedDepreciation");
escribe.WriteElementString("TypeOfProperty",anejoE[1]);
escribe.WriteElementString("DateAcquired", fc.formatofechaCCYY_MM_DDEfile(fLarga[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(anejoE[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(anejoE[1]));
num2=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(anejoE[1]));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(anejoE[1]));
escribe.WriteEndElement();

escribe.WriteStartElement("ImprovementsDepreciation");
escribe.WriteElementString("TypeOfProperty",anejoE[1]);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fLarga[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(anejoE[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(anejoE[1]));
num2=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(anejoE[1]));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(anejoE[1]));
escribe.WriteEndElement();

escribe.WriteStartElement("Amortization");
escribe.WriteElementString("TypeOfProperty",anejoE[1]);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fLarga[1]));
escribe.WriteElementString("OriginalCostOrOtherBasis",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimedPriorYears",c.tranformatode(anejoE[1]));
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(anejoE[1]));
escribe.WriteElementString("DepreciationClaimed",c.tranformatode(anejoE[1]));
num2=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
num2+=c.tranformacadealong(anejoE[1]);
escribe.WriteElementString("TotalEstimated",c.tranformatode(anejoE[1]));
escribe.WriteElementString("TotalDepreciation",c.tranformatode(anejoE[1]));
escribe.WriteEndElement();

// These two closing lines are written as stored, without the c.tranformatode call used inside the
// blocks.
escribe.WriteElementString("TotalEstimated",anejoE[1]);
escribe.WriteElementString("TotalDepreciation",anejoE[1]);
escribe.WriteEndElement();
// *****************schedule ch *********************
escribe.WriteStartElement("ScheduleCH");
// The parent's name is written twice: here at schedule level, and again as NameOfParent inside
// Part1.
escribe.WriteElementString("NameParentClaimingExeption",anejoCH[1] );
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejoCH[7]) );
escribe.WriteStartElement("Part1");
escribe.WriteElementString("NameOfParent",anejoCH[1] );
// The taxable year is the fixed text "2008", not read from the page.
escribe.WriteElementString("TaxableYearNameOfChild","2008" );
// Each child name is written only when non-blank. Blank slots are skipped, so the count of
// NameOfChild elements equals the number of filled slots, from 0 to 5.
if (anejoCH[2].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[2] );}
if (anejoCH[3].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[3] );}
if (anejoCH[4].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[4] );}
if (anejoCH[5].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[5] );}
if (anejoCH[6].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[6] );}
escribe.WriteEndElement();
escribe.WriteElementString("SocialSecurityNo", c.formatear_seguro_sexsual(anejoCH[9]) );
// Both Part dates pass through fc.formatofechaCCYY_MM_DDEfile, reading slot 8 here and slot 17 in
// Part2.
escribe.WriteElementString("Date", fc.formatofechaCCYY_MM_DDEfile(anejoCH[8]) );
escribe.WriteStartElement("Part2");
escribe.WriteElementString("NameParentClaimExeption",anejoCH[9] );
escribe.WriteElementString("TaxableYear",anejoCH[10] );
// Part2 wraps its children in a TaxableYearNameOfChild element. Part1 instead writes a
// TaxableYearNameOfChild text element and puts the NameOfChild elements directly after it.
escribe.WriteStartElement("TaxableYearNameOfChild");
// Child slots 11 to 15 follow the same skip-if-blank rule as slots 2 to 6. The written name keeps
// its original spacing, because only the test is trimmed.
if (anejoCH[11].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[11] );}
if (anejoCH[12].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[12] );}
if (anejoCH[13].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[13] );}
if (anejoCH[14].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[14] );}
if (anejoCH[15].Trim()!="")
 { escribe.WriteElementString("NameOfChild",anejoCH[15] );}
escribe.WriteEndElement();
escribe.WriteElementString("SocialSecurityNo",c.formatear_seguro_sexsual(anejoCH[16]) );
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(anejoCH[17]) );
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
anejoD[1]=anejoD[1].Trim();
if (anejoD[1]!="")
 {
 escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoD[1] );
// The acquired date passes through the formatter twice, while the sold date passes through once.
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fc.formatofechaCCYY_MM_DDEfile(anejoD[2])) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoD[3]));
// Each short-term row reads seven consecutive slots from its description slot D: acquired D+1,
// sold D+2, price D+3, basis D+4, expenses D+5 and gain D+6. Example: the row at 8 ends at 14.
escribe.WriteElementString("SalePrice",c.tranformatode( anejoD[4]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoD[5]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoD[6]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[7]) ); }
anejoD[8]=anejoD[8].Trim();
if(anejoD[8]!="")
 {
 escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoD[8] );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fc.formatofechaCCYY_MM_DDEfile(anejoD[9])) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoD[10]) );
escribe.WriteElementString("SalePrice",c.tranformatode( anejoD[11]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoD[12]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoD[13]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[14]) ); }
anejoD[15]=anejoD[15].Trim();
if (anejoD[15]!="")
 {
 escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoD[15] );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(fc.formatofechaCCYY_MM_DDEfile(anejoD[16])) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoD[17]));
escribe.WriteElementString("SalePrice",c.tranformatode( anejoD[18]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoD[19]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoD[20]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[21]) ); }
// termina parte ShortTermCapitalAssets
escribe.WriteEndElement ();
// After the asset list closes, the eleven summary lines read slots 22 to 32 in order.
escribe.WriteElementString("NetShortTermCapitalGain",c.tranformatode( anejoD[22]) );
escribe.WriteElementString("NetShorttermCapitalGainOnSale",c.tranformatode( anejoD[23]) );
escribe.WriteElementString("NetShortTermCapitalGainFromInvestmentFunds",c.tranformatode( anejoD[24]) );
escribe.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromEstates",c.tranformatode( anejoD[25]) );
escribe.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromSpecialPartnerships",c.tranformatode( anejoD[26]) );
escribe.WriteElementString("DistributableShareOnNetShortTermFromSubchapterNCorp",c.tranformatode( anejoD[27]) );
escribe.WriteElementString("DistributableShareOnNetShortTermCapitalGainFromEmployees",c.tranformatode( anejoD[28]) );
escribe.WriteElementString("NetShortTermCapitalGainAtributableToDirect",c.tranformatode( anejoD[29]) );
escribe.WriteElementString("NetCapitalLossCarryOver",c.tranformatode( anejoD[30]) );
escribe.WriteElementString("ExcessOfDeductionsOverIncome",c.tranformatode( anejoD[31]) );
escribe.WriteElementString("NetShortTermCapitalGainOrLossAddLine1To10",c.tranformatode( anejoD[32]) );
// termina parte 1
escribe.WriteEndElement();

// inicio Part2
escribe.WriteStartElement("Part2");
escribe.WriteStartElement("LongTermCapitalAssetsGainsAndLooses");
anejoD[33]=anejoD[33].Trim();
// Long-term lines are seven slots apart (33, 40, 47). Each reads its reinvested flag from checkbox
// 1, 2 or 3 and its Act 226 amount from a slot counting down from 104.
if (anejoD[33]!="")
 {
 escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoD[33] );
if (anejoDcb[1]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoD[34]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoD[35]) );
escribe.WriteElementString("SalePrice",c.tranformatode( anejoD[36]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoD[37]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoD[38]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[39]) );
// The Act 226 slot counts down while the row slots count up: 104 for the first row, 103 for the
// second and 102 for the third.
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[104]) );
}
anejoD[40]=anejoD[40].Trim();
if (anejoD[40]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoD[40] );
if (anejoDcb[2]=="1")
 { valor1 ="Y"; }else {valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoD[41]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoD[42]));
escribe.WriteElementString("SalePrice",c.tranformatode( anejoD[43]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoD[44]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoD[45]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[46]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[103]) );
}
anejoD[47]=anejoD[47].Trim();
if (anejoD[47]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoD[47] );
if (anejoDcb[3]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoD[48]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoD[49]));
escribe.WriteElementString("SalePrice",c.tranformatode( anejoD[50]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoD[51]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoD[52]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[53]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[102]) );
}
//final LongTermCapitalAssetsGainsAndLooses
escribe.WriteEndElement ();
// Each summary element holds a GainOrLoss and a GainOrLossAct226 pair. Their two slots always sum
// to 155, running from 54 with 101 to 62 with 93.
escribe.WriteStartElement("NetLongTermCapitalGainOrLoss");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[54]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[101]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongtermCapitalGainOnSale");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[55]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[100]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromEstates");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[56]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[99]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromSpecialPartnerships");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[57]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[98]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromSubchapter");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[58]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[97]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromEmployees");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[59]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[96]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapitalGainAttributableToDirectInvestment");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[60]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[95]) );
escribe.WriteEndElement();
escribe.WriteStartElement("ExcessOfDeductionsOverIncomeDerivedFromActivity");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[61]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[94]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapital");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoD[62]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoD[93]) );
// final net long capital
escribe.WriteEndElement();
// final part 2
escribe.WriteEndElement();
// INICIO PART 3
escribe.WriteStartElement("Part3"); 
escribe.WriteStartElement("LongTermCapitalAssetsGainsAndLooses");
// Part3 rows sit at slots 63, 70, 77 of the Dp3 page. Their reinvested flags run backwards through
// checkboxes 6, 5, 4, and the Act 226 amounts run backwards from slot 116.
anejoDp3[63]=anejoDp3[63].Trim();
if (anejoDp3[63]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoDp3[63] );
if (anejoDp3cb[6]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[64]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[65]));
escribe.WriteElementString("SalePrice",c.tranformatode( anejoDp3[66]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoDp3[67]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoDp3[68]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[69]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[116]) );
}
anejoDp3[70]=anejoDp3[70].Trim();
if (anejoDp3[70]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoDp3[70] );
if (anejoDp3cb[5]=="1")
 { valor1 ="Y"; }else {valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[71]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[72]));
escribe.WriteElementString("SalePrice",c.tranformatode( anejoDp3[73]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoDp3[74]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoDp3[75]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[76]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[115]) );
}
anejoDp3[77]=anejoDp3[77].Trim();
if (anejoDp3[77]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoDp3[77] );
if (anejoDp3cb[4]=="1")
 { valor1 ="Y"; }else {valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1 );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(  anejoDp3[78]) );
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[79]));
escribe.WriteElementString("SalePrice",c.tranformatode( anejoDp3[80]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoDp3[81]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoDp3[82]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[83]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[114]) );
}
// final de long term capital asset
escribe.WriteEndElement(); 
// In Part3 each summary pair's slots sum to 197. Examples: 84 with 113, 86 with 111, and so on to
// 92 with 105.
escribe.WriteStartElement("NetLongTermCapitalGainOrLoss");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[84]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[113]) );
escribe.WriteEndElement();

escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromEstates");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[86]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[111]) );
escribe.WriteEndElement();

escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromSpecialPartnerships");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[87]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[110]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromSubchapter");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[88]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[109]) );
escribe.WriteEndElement();

escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromEmployees");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[89]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[108]) );
escribe.WriteEndElement();

escribe.WriteStartElement("NetLongTermCapitalGainAttributableToDirectInvestment");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[90]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[107]) );
escribe.WriteEndElement();
escribe.WriteStartElement("ExcessOfDeductionsOverIncomeDerivedFromActivity");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[91]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[106]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapital");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[92]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[105]) );
escribe.WriteEndElement();
// termina part 3
escribe.WriteEndElement();
// inicio part 4
escribe.WriteStartElement("Part4");
escribe.WriteStartElement("LongTermCapitalAssetsGainsAndLooses");
// Part4 rows start at slots 1, 8, 15 of the same page, with reinvested flags in checkboxes 3, 2,
// 1.
anejoDp3[1]=anejoDp3[1].Trim();
if (anejoDp3[1]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoDp3[1]);
if (anejoDp3cb[3]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[2]) );
escribe.WriteElementString("DateSold", fc.formatofechaCCYY_MM_DDEfile(anejoDp3[3]) );
escribe.WriteElementString("SalePrice",c.tranformatode( anejoDp3[4]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoDp3[5]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoDp3[6]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[7]) );
// Part4 rows take their Act 226 amounts from slots 37, 36 and 46. The reinvested flags come from
// checkboxes 3, 2 and 1.
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[37]) );
}
anejoDp3[8]=anejoDp3[8].Trim();
if (anejoDp3[8]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoDp3[8]);
if (anejoDp3cb[2]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[9]) );
escribe.WriteElementString("DateSold", fc.formatofechaCCYY_MM_DDEfile(anejoDp3[10]) );
escribe.WriteElementString("SalePrice",c.tranformatode( anejoDp3[11]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoDp3[12]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoDp3[13]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[14]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[36]) );
}
anejoDp3[15]=anejoDp3[15].Trim();
if (anejoDp3[15]!="")
 { 
escribe.WriteElementString("DescriptionAndLocationOfProperty",anejoDp3[15]);
if (anejoDp3cb[1]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("CheckIfYouReinvested",valor1);
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[16]) );
escribe.WriteElementString("DateSold", fc.formatofechaCCYY_MM_DDEfile(anejoDp3[17]) );
escribe.WriteElementString("SalePrice",c.tranformatode( anejoDp3[18]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoDp3[19]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoDp3[20]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[21]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[46]) );
}
//fin long term capital asset
escribe.WriteEndElement();
// Part4's summary pairs have no single offset. GainOrLoss and Act 226 pair as 22/32, 23/31, 24/30,
// 25/35, 26/34, 27/33 and 28/38.
escribe.WriteStartElement("NetLongTermCapitalGainOrLoss");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[22]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[32]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromEstates");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[23]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[31]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainFromSpecialPartnerships");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[24]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[30]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromSubchapter");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[25]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[35]) );
escribe.WriteEndElement();
escribe.WriteStartElement("DistributableShareOnNetLongTermCapitalGainOrLossFromEmployees");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[26]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[34]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapitalGainAttributableToDirectInvestment");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[27]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[33]) );
escribe.WriteEndElement();
escribe.WriteStartElement("NetLongTermCapital");
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[28]) );
escribe.WriteElementString("GainOrLossAct226",c.tranformatode( anejoDp3[38]) );
escribe.WriteEndElement();
// fin de part 4
escribe.WriteEndElement();
// inicio part 5
escribe.WriteStartElement("Part5");
// Part5 is a single ungated property line. Its slots are read in descending order from 45 to 39,
// with the sold date at 29, and then 47 and 48.
escribe.WriteElementString("DescriptionAndLocationProperty", anejoDp3[45] );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[44]));
escribe.WriteElementString("DateSold",fc.formatofechaCCYY_MM_DDEfile(anejoDp3[29]));
escribe.WriteElementString("SalePrice",c.tranformatode( anejoDp3[43]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoDp3[42]) );
escribe.WriteElementString("SellingExpenses",c.tranformatode( anejoDp3[41]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoDp3[40]) );
escribe.WriteElementString("NetLongTermCapitalGainUnderActDescription",anejoDp3[39] );
escribe.WriteElementString("DecreeNo",anejoDp3[47] );
escribe.WriteElementString("NetLongTermCapitalGainUnderActAmount", c.tranformatode(anejoDp3[48]) );
// fin de part 5 
escribe.WriteEndElement();
// inicio part 6
escribe.WriteStartElement("Part6");
// Part6 reads its columns from slots 56, 58 and 55 as stored. The two reinvested flags come from
// checkboxes 13 and 14, and the lump sums from 54 and 49.
escribe.WriteElementString("ColumnA",anejoDp3[56] );
escribe.WriteElementString("ColumnB",anejoDp3[58] );
escribe.WriteElementString("ColumnC",anejoDp3[55] );
if (anejoDp3cb[13]=="1")
 { valor1 ="Y"; }else { valor1="N";}
escribe.WriteElementString("ReinvestedInPR_ColumnB", valor1 );
if (anejoDp3cb[14]=="1")
 { valor1 ="Y"; }else { valor1="N";}
escribe.WriteElementString("ReinvestedInPR_ColumnC", valor1 );
escribe.WriteElementString("LumpSum",c.tranformatode( anejoDp3[54]) );
escribe.WriteElementString("TotalLumpSum",c.tranformatode( anejoDp3[49]) );
// final de part6
escribe.WriteEndElement();
// inicio part 7
escribe.WriteStartElement("Part7");
escribe.WriteStartElement("EnterGainsDetermined");
// Columns A–D of each Part7 line come from consecutive slots starting at 30. Columns E–H come from
// a six-slot stride counting down per line, e.g. E uses 6, 5, 4, 3, 2, 1 across the six lines.
escribe.WriteElementString("ColumnA",c.tranformatode( anejoDp4[30]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoDp4[31]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoDp4[32]) );
escribe.WriteElementString("ColumnD",c.tranformatode( anejoDp4[33]) );
escribe.WriteElementString("ColumnE", c.tranformatode( anejoDp4[6]) );
escribe.WriteElementString("ColumnF",c.tranformatode( anejoDp4[12]) );
escribe.WriteElementString("ColumnG",c.tranformatode( anejoDp4[18]) );
escribe.WriteElementString("ColumnH",c.tranformatode( anejoDp4[24]) );
escribe.WriteEndElement();
escribe.WriteStartElement("EnterLossesDetermined");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoDp4[34]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoDp4[35]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoDp4[36]) );
escribe.WriteElementString("ColumnD",c.tranformatode( anejoDp4[37]) );
escribe.WriteElementString("ColumnE",c.tranformatode( anejoDp4[5]) );
escribe.WriteElementString("ColumnF",c.tranformatode( anejoDp4[11]) );
escribe.WriteElementString("ColumnG",c.tranformatode( anejoDp4[17]) );
escribe.WriteElementString("ColumnH",c.tranformatode( anejoDp4[23]) );
escribe.WriteEndElement();
// From this line on, the rows have no ColumnA. Columns B to D continue the consecutive run from
// 38, and E to H continue the downward count.
escribe.WriteStartElement("IfOneOrMoreOfColumnB");
escribe.WriteElementString("ColumnB",c.tranformatode( anejoDp4[38]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoDp4[39]) );
escribe.WriteElementString("ColumnD",c.tranformatode( anejoDp4[40]) );
escribe.WriteElementString("ColumnE",c.tranformatode( anejoDp4[4]) );
escribe.WriteElementString("ColumnF",c.tranformatode( anejoDp4[10]) );
escribe.WriteElementString("ColumnG",c.tranformatode( anejoDp4[16]) );
escribe.WriteElementString("ColumnH",c.tranformatode( anejoDp4[22]) );
escribe.WriteEndElement();
escribe.WriteStartElement("SubtractLine42FromLine40");
escribe.WriteElementString("ColumnB",c.tranformatode( anejoDp4[41]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoDp4[42]) );
escribe.WriteElementString("ColumnD",c.tranformatode( anejoDp4[43]) );
escribe.WriteElementString("ColumnE", c.tranformatode(anejoDp4[3])  );
escribe.WriteElementString("ColumnF",c.tranformatode( anejoDp4[9]) );
escribe.WriteElementString("ColumnG",c.tranformatode( anejoDp4[15]) );
escribe.WriteElementString("ColumnH",c.tranformatode( anejoDp4[21]) );
escribe.WriteEndElement();
escribe.WriteStartElement("ApplyTheLossFromLine41");
escribe.WriteElementString("ColumnB",c.tranformatode( anejoDp4[44]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoDp4[45]) );
escribe.WriteElementString("ColumnD",c.tranformatode( anejoDp4[46]) );
escribe.WriteElementString("ColumnE",  c.tranformatode(anejoDp4[2]) );
escribe.WriteElementString("ColumnF",c.tranformatode( anejoDp4[8]) );
escribe.WriteElementString("ColumnG",c.tranformatode( anejoDp4[14]) );
escribe.WriteElementString("ColumnH",c.tranformatode( anejoDp4[20]) );
escribe.WriteEndElement();
escribe.WriteStartElement("SubtractLine44From43");
escribe.WriteElementString("ColumnB",c.tranformatode( anejoDp4[47]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoDp4[48]) );
escribe.WriteElementString("ColumnD",c.tranformatode( anejoDp4[49]) );
escribe.WriteElementString("ColumnE", c.tranformatode( anejoDp4[1])  );
escribe.WriteElementString("ColumnF",c.tranformatode( anejoDp4[7]) );
escribe.WriteElementString("ColumnG",c.tranformatode( anejoDp4[13]) );
escribe.WriteElementString("ColumnH",c.tranformatode( anejoDp4[19]) );
escribe.WriteEndElement();
// The four closing lines read slots 50 to 53 and are direct children of Part7.
escribe.WriteElementString("AddTheTotalOfColumnBThroughH", c.tranformatode(anejoDp4[50])  );
escribe.WriteElementString("NetCapitalGain",c.tranformatode( anejoDp4[51]) );
escribe.WriteElementString("IfLine47MoreThanZero",c.tranformatode( anejoDp4[52]) );
escribe.WriteElementString("IfLine47IsNetLoss",c.tranformatode( anejoDp4[53]) );
// final part 7
escribe.WriteEndElement();
// final schedule D 
escribe.WriteEndElement();
escribe.WriteStartElement("ScheduleD1"); // inicio scheduleD1
// part1
escribe.WriteStartElement("Part1");
// Dates on D1, G, H, L and M are joined with "-" from three slots before formatting. Example:
// slots holding "2008", "06", "30" give "2008-06-30" as input to the formatter.
escribe.WriteElementString("DateInWithTheOldResidence",fc.formatofechaCCYY_MM_DDEfile(anejoD1[23]+"-"+anejoD1[22]+"-"+anejoD1[1]) );
escribe.WriteStartElement("WhereFundsFromIndividuals");
// The name "Yes-NO" is valid XML, because '-' may appear after the first character of a name. The
// same applies to the "." in the Schedule D2 element with 3.5 in its name.
if (anejoD1cb[2]=="1")
 { valor1 ="Y"; }else {valor1 ="N";}
escribe.WriteElementString("Yes-NO",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( anejoD1[2]) );
// final where iniical 1 
escribe.WriteEndElement();
// where 2
escribe.WriteStartElement("HaveYouBoughtNewResidence");
// Bought and Build read separate checkboxes, 4 and 6. They are not exclusive, so both can be
// written as Y.
if (anejoD1cb[4]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("Bought",valor1 );
if (anejoD1cb[6]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("Build",valor1 );
// The date joins slots 25, 24 and 3 before formatting. Their order matches the other D1 dates,
// which use slots 23, 22, 1 and 21, 20, 14.
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(anejoD1[25]+"-"+anejoD1[24]+"-"+anejoD1[3]) );
// final where 2
escribe.WriteEndElement();
// The sale figures read slots 4 to 8 in order and are direct children of Part1.
escribe.WriteElementString("SellingPriceOldResidence",c.tranformatode( anejoD1[4]) );
escribe.WriteElementString("SellingExenses",c.tranformatode( anejoD1[5]) );
escribe.WriteElementString("TotalRealized",c.tranformatode( anejoD1[6]) );
escribe.WriteElementString("AdjustedBasisOfResidenceSold",c.tranformatode( anejoD1[7]) );
escribe.WriteElementString("GainRealizedOnSale",c.tranformatode( anejoD1[8]) );
if (anejoD1cb[8]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("IfYouHaveNoReplacedYourResidence",valor1 );
// final part1
escribe.WriteEndElement();
// inicio part 2
escribe.WriteStartElement("Part2");
valor1="";
// For each of these multi-choice answers, valor1 is reset first so that no box checked yields an
// empty element. When several are checked, the later box wins.
if (anejoD1cb[16]=="1")
 { valor1 ="TaxPayer"; }
if (anejoD1cb[17]=="1")
 { valor1 ="Spouse"; }
if (anejoD1cb[18]=="1")
 { valor1 ="Both"; }
escribe.WriteElementString("AtTheTimeOfSale",valor1 );
valor1="";
if (anejoD1cb[9]=="1")
 { valor1 ="TaxPayer"; }
if (anejoD1cb[10]=="1")
 { valor1 ="Spouse"; }
if (anejoD1cb[11]=="1")
 { valor1 ="Both"; }
escribe.WriteElementString("WhoWasAge60",valor1 );
valor1="";
// Here N is tested before Y. With both 12 and 13 checked, the answer written is Y, and the same
// holds for checkboxes 14 and 15 below.
if (anejoD1cb[12]=="1")
 { valor1 ="N"; }
if (anejoD1cb[13]=="1")
 { valor1 ="Y"; }
escribe.WriteElementString("DidPersonWhoWasAge60",valor1 );
valor1="";
if (anejoD1cb[14]=="1")
 { valor1 ="N"; }
if (anejoD1cb[15]=="1")
 { valor1 ="Y"; }
escribe.WriteElementString("IfLine12IsYes",valor1 );
escribe.WriteElementString("Exclusion",c.tranformatode( anejoD1[9]) );
// final part 2
escribe.WriteEndElement();
// inicio part 3
escribe.WriteStartElement("Part3");
escribe.WriteStartElement("RecognizeGain");
valor1="";
if (anejoD1cb[19]=="1")
 { valor1 ="ShortTerm"; }
if (anejoD1cb[20]=="1")
 { valor1 ="Longterm"; }
escribe.WriteElementString("ifLine15MoreThanZero",valor1 );
escribe.WriteElementString("Part2Line13",c.tranformatode( anejoD1[10]) );
// final recognizegain
escribe.WriteEndElement();
// These three lines read slots 11, 12 and 13 and come after RecognizeGain has closed.
escribe.WriteElementString("Fixing",c.tranformatode( anejoD1[11]) );
escribe.WriteElementString("AddLines14and16",c.tranformatode( anejoD1[12]) );
escribe.WriteElementString("AdjustedSalePrice",c.tranformatode( anejoD1[13]) );
// inicio enter date 
escribe.WriteStartElement("EnterTheDateYouMovedNewResidence");
// The move-in date joins slots 21, 20 and 14, and the cost comes from slot 15.
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(anejoD1[21]+"-"+anejoD1[20]+"-"+anejoD1[14]) );
escribe.WriteElementString("CostNewResidence",c.tranformatode( anejoD1[15]) );
// final enter date
escribe.WriteEndElement();
escribe.WriteElementString("SubtractLine19BfromLine18",c.tranformatode( anejoD1[16]) );
// inicio taxable
escribe.WriteStartElement("TaxableGain");
valor1="";
if (anejoD1cb[22]=="1")
 { valor1 ="ShortTerm"; }
if (anejoD1cb[23]=="1")
 { valor1 ="LongTerm"; }
escribe.WriteElementString("Ifitsagain",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( anejoD1[17]) );
// final taxable
escribe.WriteEndElement();
escribe.WriteElementString("GainToBePostponed",c.tranformatode( anejoD1[18]) );
escribe.WriteElementString("AdjustedBasisNewResidence",c.tranformatode( anejoD1[19]) );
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
// Y is tested first, so when both checkboxes 1 and 2 are set, N is written. With neither set,
// YesNo is empty. Every Y/N pair on this schedule works this way.
if (anejoGcb[1]=="1")
 { valor1 ="Y"; }
if (anejoGcb[2]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("YesNo",valor1 );
escribe.WriteElementString("TaxableYear",anejoG[1] );
escribe.WriteElementString("AmountOfDeferrerGain" ,c.tranformatode( anejoG[2]) );
// final did you elect to defer the gain 
escribe.WriteEndElement();
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoG[3]) );
valor1="";
if (anejoGcb[3]=="1")
 { valor1 ="Y"; }
if (anejoGcb[4]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("DidYourSellYourSole",valor1 );
// This date joins slots 4, 22 and 21, taking the first piece from the lower slot and the other two
// from the top of the page.
escribe.WriteElementString("DateInWhichTheFirstSolePropietary",fc.formatofechaCCYY_MM_DDEfile(   anejoG[4]+"-"+anejoG[22]+"-"+anejoG[21]) );
// inicio did you buy new sole 
escribe.WriteStartElement("DidYouBuyANewSole");
valor1="";
if (anejoGcb[5]=="1")
 { valor1 ="Y"; }
if (anejoGcb[6]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("YesNo",valor1 );
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(anejoG[5]+"-"+anejoG[26]+"-"+anejoG[25]) );
//final did you buy new  sole
escribe.WriteEndElement();
// final part 1
escribe.WriteEndElement();
// inicio part 2
escribe.WriteStartElement("Part2");
// The sale figures read slots 6 to 10 in order.
escribe.WriteElementString("SellingPrice",c.tranformatode( anejoG[6]) );
escribe.WriteElementString("ExpensesofSale",c.tranformatode( anejoG[7]) );
escribe.WriteElementString("TotalRealized",c.tranformatode( anejoG[8]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoG[9]) );
escribe.WriteElementString("GainRealizedOnSale",c.tranformatode( anejoG[10]) );
valor1="";
if (anejoGcb[7]=="1")
 { valor1 ="Y"; }
if (anejoGcb[8]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("IfYouHaventReplacedYourFirstSole",valor1 );
//final part 2
escribe.WriteEndElement();
// inicio part 3
escribe.WriteStartElement("Part3");
// inicio reconized gain 
escribe.WriteStartElement("RecognizedGain");
valor1="";
if (anejoGcb[9]=="1")
 { valor1 ="ShortTerm"; }
if (anejoGcb[10]=="1")
 { valor1 ="LongTerm"; }
escribe.WriteElementString("IfLine12IsMoreThanZero",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( anejoG[11]) );
// final recognized gain
escribe.WriteEndElement();
escribe.WriteElementString("SellingPrice",c.tranformatode( anejoG[12]) );
// inicio 5 
escribe.WriteStartElement("EnterTheDateYouAcquiredTheNewSole");
// The acquisition date joins slots 24, 23 and 13, and the cost of the new sole proprietorship
// comes from slot 14.
escribe.WriteElementString("Date",fc.formatofechaCCYY_MM_DDEfile(anejoG[24]+"-"+anejoG[23]+"-"+anejoG[13]) );
escribe.WriteElementString("CostOfNewSole",c.tranformatode( anejoG[14]) );
//final  5 
escribe.WriteEndElement(); 
escribe.WriteElementString("PurchasingCommissions",c.tranformatode( anejoG[15]) );
escribe.WriteElementString("ReinvestedTotal",c.tranformatode( anejoG[16]) );
escribe.WriteElementString("SubtracLine16",c.tranformatode( anejoG[17]) );
//inicio taxable
escribe.WriteStartElement("TaxableGain");
valor1="";
// TaxableGain reuses checkboxes 9 and 10, the same pair that drives RecognizedGain above.
if (anejoGcb[9]=="1")
 { valor1 ="ShortTerm"; }
if (anejoGcb[10]=="1")
 { valor1 ="LongTerm"; }
escribe.WriteElementString("IfItAGain",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( anejoG[18]) );
//final tanable
escribe.WriteEndElement();
escribe.WriteElementString("PostponedGain",c.tranformatode( anejoG[19]) );
escribe.WriteElementString("AdjustedBasis",c.tranformatode( anejoG[20]) );
// final part 3
escribe.WriteEndElement();
//final schedule G  
escribe.WriteEndElement();

// ******************************Schedule D2 *******************
// schedule D2 inicio
escribe.WriteStartElement("ScheduleD2");
//part return 
escribe.WriteStartElement("Part1");
escribe.WriteElementString("AdjustedGrossIncome", c.tranformatode(anejoD2[1])  );
// incio less 
escribe.WriteStartElement("Less");
// excess of net
escribe.WriteStartElement("ExcessOfNetLongTermCapitalGainAttributableToPropertyInPR");
// Column A reads upward from slot 2 to 6, while column B reads downward from 27 to 23. The two
// slots of any one line sum to 29.
escribe.WriteElementString("ColumnA",c.tranformatode( anejoD2[2]) );
//columna b 
escribe.WriteElementString("ColumnB", c.tranformatode(anejoD2[27])  );
// final execess of net
escribe.WriteEndElement();
// excess of net  long term capital
escribe.WriteStartElement("ExcessOfNetLongTermCapitalGainAttributableToOtherProperties");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoD2[3]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoD2[26]) );
// final execess of net  long term capital
escribe.WriteEndElement();

// inicio lumb sum distribution
escribe.WriteStartElement("LumpSumDistributionsFromQualifiedPensionPlans");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoD2[4]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoD2[25]) );
// final lump sum
escribe.WriteEndElement();
// inicio lump sum act
escribe.WriteStartElement("LumpSumDistributionsFromQualifiedPensionPlansUnderAct404");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoD2[5]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoD2[24]) );
// final lump sum act
escribe.WriteEndElement();
// inicio excess net long term
escribe.WriteStartElement("ExcessOfNetLongTermCapital");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoD2[6]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoD2[23]) );
escribe.WriteEndElement();
//fin excess net long term
escribe.WriteElementString("ExcessOfNetLongtermCapitalAttributableToTourism",c.tranformatode( anejoD2[7]) );
escribe.WriteElementString("ExcessOfNetLongtermCapitalAttributableToTheSalesofShares",c.tranformatode( anejoD2[28]) );
escribe.WriteElementString("LumpSumDistribution",c.tranformatode( anejoD2[29]) );
escribe.WriteElementString("TotalAddLine2aThrough2e",c.tranformatode( anejoD2[30]) );
// final less
escribe.WriteEndElement();
escribe.WriteElementString("AdjustedGrossIncomeSubtractLine2iFromLine1",c.tranformatode( anejoD2[8]) );
// inicio 
escribe.WriteStartElement("DeductionsAndExemptions");
// DeductionsAndExemptions reads slots 9 to 13 in order.
escribe.WriteElementString("EnterTheLargerOfStandard",c.tranformatode( anejoD2[9]) );
escribe.WriteElementString("TotalAdditionalDeductions",c.tranformatode( anejoD2[10]) );
escribe.WriteElementString("PersonalExemption",c.tranformatode( anejoD2[11]) );
escribe.WriteElementString("TotalExemptionForDependants",c.tranformatode( anejoD2[12]) );
escribe.WriteElementString("TotalDeductionsAndExemptions",c.tranformatode( anejoD2[13]) );
// final deductions
escribe.WriteEndElement();
escribe.WriteElementString("NetTaxableIncome",c.tranformatode( anejoD2[13]) );
escribe.WriteElementString("DetermineTheTaxUpon",c.tranformatode( anejoD2[14]) );
// The percentage lines read slots 15, 16, 20, 18 and 31 in that order. The approved-percent group
// reads 32 and 34, and the total reads 19.
escribe.WriteElementString("MultiplyTheSumLines2bAnd2cBy20Percent",c.tranformatode( anejoD2[15]) );
escribe.WriteElementString("MultiplyTheSumLines2aBy10Percent",c.tranformatode( anejoD2[16]) );
escribe.WriteElementString("MultiplyLine2eBy7Percent",c.tranformatode( anejoD2[20]) );
escribe.WriteElementString("MultiplyLine2aBy5Percent",c.tranformatode( anejoD2[18]) );
escribe.WriteElementString("MultiplyLine2eBy3.5Percent",c.tranformatode( anejoD2[31]) );
escribe.WriteStartElement("MultiplyLine2gByApprovedPercent");
escribe.WriteElementString("ApprovedPercent",c.tranformatode( anejoD2[32]) );
escribe.WriteElementString("Amount",c.tranformatode( anejoD2[34]) );
escribe.WriteEndElement();
escribe.WriteElementString("TotalTaxUnderAlternateMethod",c.tranformatode( anejoD2[19]) );
//final part 1 
escribe.WriteEndElement();
// inicio part 2
escribe.WriteStartElement("Part2");
// Part2 reads slots 17, 21 and 22.
escribe.WriteElementString("NetTaxableIncome",c.tranformatode( anejoD2[17]) );
escribe.WriteElementString("TaxOnTheAmount",c.tranformatode( anejoD2[21]) );
escribe.WriteElementString("DeterminedTax",c.tranformatode( anejoD2[22]) );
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
     // The loop variable i takes the values 0, 10, and so on up to 70, giving up to eight interest
     // rows of nine unwrapped children. Example: the row at i = 30 reads payer 31, columns A to E
     // from 34 to 38, and ColumnF from 40.
     anejoF[i+1]=anejoF[i+1].Trim();
     if (anejoF[i+1]!="")
      {
      escribe.WriteElementString("PayersName",anejoF[1+i] );
      escribe.WriteElementString("EmployersIdentificationNo",anejoF[2+i] );
      escribe.WriteElementString("AccountNo",anejoF[3+i] );
      escribe.WriteElementString("ColumnA", c.tranformatode(anejoF[4+i]) );
      escribe.WriteElementString("ColumnB", c.tranformatode(anejoF[5+i]) );
      escribe.WriteElementString("ColumnC", c.tranformatode(anejoF[6+i]) );
      escribe.WriteElementString("ColumnD", c.tranformatode(anejoF[7+i]) );
      escribe.WriteElementString("ColumnE", c.tranformatode(anejoF[8+i]) );
      escribe.WriteElementString("ColumnF", c.tranformatode(anejoF[10+i]) );
}
}
// final primera linea 
escribe.WriteEndElement();
// subtotal of interest 
escribe.WriteStartElement("SubTotalOfInterest");
// The subtotal reads slots 81 to 85 for columns A to E, and slot 87 for ColumnF.
escribe.WriteElementString("ColumnA", c.tranformatode(anejoF[81]));
escribe.WriteElementString("ColumnB", c.tranformatode(anejoF[82]));
escribe.WriteElementString("ColumnC", c.tranformatode(anejoF[83]));
escribe.WriteElementString("ColumnD", c.tranformatode(anejoF[84]));
escribe.WriteElementString("ColumnE", c.tranformatode(anejoF[85]));
// columa f 
escribe.WriteElementString("ColumnF", c.tranformatode(anejoF[87]));
// final sub total of interest
escribe.WriteEndElement();
// inicio less 
escribe.WriteStartElement("LessInterestExclusion");
// LessInterestExclusion has only columns B to E, from slots 88 to 91. TotalInterest then reads 93
// to 97 and 99.
escribe.WriteElementString("ColumnB", c.tranformatode(anejoF[88]));
escribe.WriteElementString("ColumnC", c.tranformatode(anejoF[89]));
escribe.WriteElementString("ColumnD", c.tranformatode(anejoF[90]));
escribe.WriteElementString("ColumnE", c.tranformatode(anejoF[91]));
escribe.WriteEndElement();
// total of interest. 
escribe.WriteStartElement("TotalInterest");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoF[93]));
escribe.WriteElementString("ColumnB", c.tranformatode(anejoF[94]));
escribe.WriteElementString("ColumnC", c.tranformatode(anejoF[95]));
escribe.WriteElementString("ColumnD", c.tranformatode(anejoF[96]));
escribe.WriteElementString("ColumnE", c.tranformatode(anejoF[97]));
escribe.WriteElementString("ColumnF", c.tranformatode(anejoF[99]));

escribe.WriteEndElement();
// add line 3 
escribe.WriteStartElement("AddLine3");
escribe.WriteElementString("ColumnF", c.tranformatode(anejoF[100]));
escribe.WriteEndElement();
// tax enter 17 
escribe.WriteStartElement("TaxEnter17");
// TaxEnter17, and TaxWithheld below it, have columns A, B, D and E only, reading 101 to 104 and
// 107 to 110.
escribe.WriteElementString("ColumnA", c.tranformatode(anejoF[101]));
escribe.WriteElementString("ColumnB", c.tranformatode(anejoF[102]));
escribe.WriteElementString("ColumnD", c.tranformatode(anejoF[103]));
escribe.WriteElementString("ColumnE", c.tranformatode(anejoF[104]));
escribe.WriteEndElement();
// total of tax checked
escribe.WriteStartElement("TotalTaxDetermided");
escribe.WriteElementString("ColumnF", c.tranformatode(anejoF[105]));
escribe.WriteEndElement();

escribe.WriteStartElement("TaxWithheld");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoF[107]));
escribe.WriteElementString("ColumnB", c.tranformatode(anejoF[108]));
escribe.WriteElementString("ColumnD", c.tranformatode(anejoF[109]));
escribe.WriteElementString("ColumnE", c.tranformatode(anejoF[110]));
escribe.WriteEndElement();

// The three closing lines read slots 112, 113 and 114 and are direct children of Part1.
escribe.WriteElementString("TotalTaxWithheld", c.tranformatode(anejoF[112]));
escribe.WriteElementString("Option", c.tranformatode(anejoF[113]));
escribe.WriteElementString("TotalInterestAddLine4and9", c.tranformatode(anejoF[114]));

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
   anejoFp2[i+1]=anejoFp2[i+1].Trim();
   if (anejoFp2[i+1]!="")
    {
    // Example: the third dividend row, i = 10, reads payer 11, employer number 12, account 13, and
    // columns from 14 and 15.
    escribe.WriteElementString("PayersName",anejoFp2[i+1] );
    escribe.WriteElementString("EmployersIdentification",anejoFp2[i+2] );
    escribe.WriteElementString("AccountNumber", anejoFp2[i+3]);
    escribe.WriteElementString("ColumnA",c.tranformatode( anejoFp2[i+4]) );
    escribe.WriteElementString("ColumnB",c.tranformatode( anejoFp2[i+5]) );
    } 
}
// final dividend
escribe.WriteEndElement();
// The totals read slots 33 and 36. The four lines after them read 38, 39, 40 and then 34.
escribe.WriteStartElement("TotalDistributedAmount");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoFp2[33]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoFp2[36]) );
escribe.WriteEndElement();
escribe.WriteElementString("Less",c.tranformatode( anejoFp2[38]) );
escribe.WriteElementString("TotalTransfer",c.tranformatode( anejoFp2[39]) );
escribe.WriteElementString("SecialTax",c.tranformatode( anejoFp2[40]) );
escribe.WriteElementString("TaxWithheld",c.tranformatode( anejoFp2[34]) );

// termina part2
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
escribe.WriteStartElement("SpecialPartnershipsProfit");
// from partnership
anejoFp2[41]=anejoFp2[41].Trim();
  // Partnership and subchapter profit rows sit three slots apart. Each is gated on its payer name.
  if (anejoFp2[41]!="")
    {
    // Each partnership row reads three consecutive slots: payer, employer number and profit. The
    // three rows start at 41, 44 and 47, and the total comes from 50.
    escribe.WriteElementString("PayersName",anejoFp2[41] );
    escribe.WriteElementString("EmployersIdNo",anejoFp2[42] );
    escribe.WriteElementString("Profits",c.tranformatode( anejoFp2[43]) );
    } 
anejoFp2[44]=anejoFp2[44].Trim();
  if (anejoFp2[44]!="")
    {
    escribe.WriteElementString("PayersName",anejoFp2[44] );
    escribe.WriteElementString("EmployersIdNo",anejoFp2[45] );
    escribe.WriteElementString("Profits",c.tranformatode( anejoFp2[46]) );
    } 
   anejoFp2[47]=anejoFp2[47].Trim();
   if (anejoFp2[47]!="")
    {
    escribe.WriteElementString("PayersName",anejoFp2[47] );
    escribe.WriteElementString("EmployersIdNo",anejoFp2[48] );
    escribe.WriteElementString("Profits",c.tranformatode( anejoFp2[49]) );
    } 
 // fin de from partnership 
escribe.WriteEndElement();
escribe.WriteElementString("TotalProfits", c.tranformatode(anejoFp2[50]));
// final part3
escribe.WriteEndElement();
// inicio part4 
escribe.WriteStartElement("Part4");
escribe.WriteStartElement("ProfitsFromSubChapters");
// The subchapter rows start at 51, 54 and 57 with the same three-slot layout. The three closing
// lines read 60 to 62.
anejoFp2[51]=anejoFp2[51].Trim();
  if (anejoFp2[51]!="")
    {
    escribe.WriteElementString("PayersName", anejoFp2[51]);
    escribe.WriteElementString("EmployersIdNo", anejoFp2[52]);
    escribe.WriteElementString("Profits",c.tranformatode( anejoFp2[53]) );
    } 
anejoFp2[54]=anejoFp2[54].Trim();
  if (anejoFp2[54]!="")
    {
    escribe.WriteElementString("PayersName",anejoFp2[54] );
    escribe.WriteElementString("EmployersIdNo",anejoFp2[55] );
    escribe.WriteElementString("Profits",c.tranformatode( anejoFp2[56]) );
    } 
 anejoFp2[57]=anejoFp2[57].Trim();
   if (anejoFp2[57]!="")
    {
    escribe.WriteElementString("PayersName",anejoFp2[57] );
    escribe.WriteElementString("EmployersIdNo",anejoFp2[58] );
    escribe.WriteElementString("Profits",c.tranformatode( anejoFp2[59]) );
    } 
// fin profitsfrompersonal chapters
escribe.WriteEndElement();
// NetProfit, Less and TotalProfits come after the row list closes, so they are direct children of
// Part4.
escribe.WriteElementString("NetProfit",c.tranformatode( anejoFp2[60]) );
escribe.WriteElementString("Less",c.tranformatode( anejoFp2[61]) );
escribe.WriteElementString("TotalProfits",c.tranformatode( anejoFp2[62]) );
//final part4
escribe.WriteEndElement();
//inicio part5
escribe.WriteStartElement("Part5");
escribe.WriteStartElement("TotalDistributed");
// Part5 reads slots 31, 32 and 35, and then 37. These slots sit among Part2's totals on the same
// page.
escribe.WriteElementString("ColumnA",c.tranformatode( anejoFp2[31]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoFp2[32]) );
escribe.WriteElementString("ColumnC",c.tranformatode (anejoFp2[35]) );
// final total distribuited
escribe.WriteEndElement();
escribe.WriteElementString("TaxOnDistributions",  c.tranformatode(anejoFp2[37])  );
// final de part5
escribe.WriteEndElement();
// inicio part 6
escribe.WriteStartElement("Part6");
escribe.WriteStartElement("MiscelaneousIncome");
anejoFp3[1]=anejoFp3[1].Trim();
// Each miscellaneous-income row reads seven consecutive slots: payer, employer number, account and
// four amounts. The rows start at 1, 8 and 15.
if (anejoFp3[1]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[1] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[2] );
escribe.WriteElementString("AccountNo",anejoFp3[3] );
escribe.WriteElementString("MiscellaneousIncome", c.tranformatode(anejoFp3[4])  );
escribe.WriteElementString("JudicialOrExtrajudicial", c.tranformatode(anejoFp3[5])  );
escribe.WriteElementString("IncomeFromPrizes", c.tranformatode(anejoFp3[6])  );
escribe.WriteElementString("IncomeFromMajorLeaguebaseball", c.tranformatode(anejoFp3[7])  );
 }
 anejoFp3[8]=anejoFp3[8].Trim();
if (anejoFp3[8]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[8] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[9] );
escribe.WriteElementString("AccountNo",anejoFp3[10] );
escribe.WriteElementString("MiscellaneousIncome", c.tranformatode(anejoFp3[11])  );
escribe.WriteElementString("JudicialOrExtrajudicial", c.tranformatode(anejoFp3[12])  );
escribe.WriteElementString("IncomeFromPrizes", c.tranformatode(anejoFp3[13])  );
escribe.WriteElementString("IncomeFromMajorLeaguebaseball", c.tranformatode(anejoFp3[14])  );
 }

anejoFp3[15]=anejoFp3[15].Trim();
if (anejoFp3[15]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[15] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[16] );
escribe.WriteElementString("AccountNo",anejoFp3[17] );
escribe.WriteElementString("MiscellaneousIncome", c.tranformatode(anejoFp3[18])  );
escribe.WriteElementString("JudicialOrExtrajudicial", c.tranformatode(anejoFp3[19])  );
escribe.WriteElementString("IncomeFromPrizes", c.tranformatode(anejoFp3[20])  );
escribe.WriteElementString("IncomeFromMajorLeaguebaseball", c.tranformatode(anejoFp3[21])  );
 }
//fin de miscelaneous de income
escribe.WriteEndElement();
// num2 is reassigned here, so Schedule E's value does not carry over. Example: if
// c.tranformacadealong gives 100, 200, 0 and 50 for slots 22 to 25, num2 is 350 before formatting.
num2=c.tranformacadealong(anejoFp3[22]);
num2+=c.tranformacadealong(anejoFp3[23]);
num2+=c.tranformacadealong(anejoFp3[24]);
num2+=c.tranformacadealong(anejoFp3[25]);
// In a custom .NET format string, "." is the decimal-point placeholder. The long is therefore
// rendered through that pattern, not with grouping.
escribe.WriteElementString("Total",c.tranformatode( num2.ToString("###.###.###"))  );
// These two lines read slots 26 and 27 and come after Total.
escribe.WriteElementString("TaxOnIncomeMajorLeagueBaseball", c.tranformatode(anejoFp3[26])  );
escribe.WriteElementString("TotalMiscellaneousIncome", c.tranformatode(anejoFp3[27])  );
// final part 6
escribe.WriteEndElement();
// inicio part 7
escribe.WriteStartElement("Part7");
escribe.WriteStartElement("DistributionsFromIndividualsRetirement");
anejoFp3[28]=anejoFp3[28].Trim();
// The first five distribution rows each read seven consecutive slots from a name slot N (28, 35,
// 42, 49 or 56): employer number N+1, account N+2 and columns N+3 to N+6. Example: the row at 42
// reads columns 45 to 48.
if (anejoFp3[28]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[28] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[29] );
escribe.WriteElementString("AccountNo",anejoFp3[30] );
escribe.WriteElementString("ColumnA", c.tranformatode(anejoFp3[31])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoFp3[32])  );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoFp3[33])  );
escribe.WriteElementString("ColumnD", c.tranformatode(anejoFp3[34])  );
 }
 anejoFp3[35]=anejoFp3[35].Trim();
if (anejoFp3[35]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[35] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[36] );
escribe.WriteElementString("AccountNo",anejoFp3[37] );
escribe.WriteElementString("ColumnA", c.tranformatode(anejoFp3[38])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoFp3[39])  );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoFp3[40])  );
escribe.WriteElementString("ColumnD", c.tranformatode(anejoFp3[41])  );
 }
 anejoFp3[42]=anejoFp3[42].Trim();
if (anejoFp3[42]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[42] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[43] );
escribe.WriteElementString("AccountNo",anejoFp3[44] );
escribe.WriteElementString("ColumnA", c.tranformatode(anejoFp3[45])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoFp3[46])  );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoFp3[47])  );
escribe.WriteElementString("ColumnD", c.tranformatode(anejoFp3[48])  );
 }
 anejoFp3[49]=anejoFp3[49].Trim();
if (anejoFp3[49]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[49] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[50] );
escribe.WriteElementString("AccountNo",anejoFp3[51] );
escribe.WriteElementString("ColumnA", c.tranformatode(anejoFp3[52])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoFp3[53])  );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoFp3[54])  );
escribe.WriteElementString("ColumnD",c.tranformatode( anejoFp3[55])  );
 }
 anejoFp3[56]=anejoFp3[56].Trim();
if (anejoFp3[56]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[56] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[57] );
escribe.WriteElementString("AccountNo",anejoFp3[58] );
escribe.WriteElementString("ColumnA",c.tranformatode( anejoFp3[59])  );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoFp3[60])  );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoFp3[61])  );
escribe.WriteElementString("ColumnD", c.tranformatode(anejoFp3[62])  );
 }
 anejoFp3[70]=anejoFp3[70].Trim();
// The sixth distribution row reads its fields in reverse slot order (70, 69, 68), then columns
// from 64–67.
if (anejoFp3[70]!="")
 {
escribe.WriteElementString("PayersName",anejoFp3[70] );
escribe.WriteElementString("EmployersIdentificationNo",anejoFp3[69] );
escribe.WriteElementString("AccountNo", anejoFp3[68] );
escribe.WriteElementString("ColumnA",c.tranformatode( anejoFp3[64])  );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoFp3[65])  );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoFp3[66])  );
escribe.WriteElementString("ColumnD", c.tranformatode(anejoFp3[67])  );
 }
//final columns
escribe.WriteEndElement();
escribe.WriteStartElement("Total");
// The Total's ColumnA reads slot 63, and columns B to D read 71 to 73. These slots sit on either
// side of the sixth row's 64 to 70.
escribe.WriteElementString("ColumnA",c.tranformatode( anejoFp3[63])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoFp3[71])  );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoFp3[72])  );
escribe.WriteElementString("ColumnD",c.tranformatode( anejoFp3[73])  );
// final total de la columna
escribe.WriteEndElement();
// The five tax and total lines read slots 74 to 78 and close Part7's content.
escribe.WriteElementString("TaxOnIRAEducational",c.tranformatode( anejoFp3[74])   );
escribe.WriteElementString("TaxOnIRAGoverment", c.tranformatode(anejoFp3[75])   );
escribe.WriteElementString("TaxOnIRASection1169A", c.tranformatode(anejoFp3[76])   );
escribe.WriteElementString("OptionToPaidTaxes", c.tranformatode(anejoFp3[77])   );
escribe.WriteElementString("TotalDistributions",c.tranformatode( anejoFp3[78])  );
// final part de miscelaneous 
escribe.WriteEndElement();
escribe.WriteEndElement();
// final de schedule F

// schedule H
escribe.WriteStartElement("ScheduleH");
valor1="";
// When both checkboxes 1 and 2 are set, the recipient written is "Spouse". With neither set, the
// element is empty.
if (anejoHcb[1]=="1"){valor1 = "Taxpayer"; }
if (anejoHcb[2]=="1"){valor1 = "Spouse"; }
escribe.WriteElementString("RecipientOfPension",valor1);
valor1="";
// PensionGranted follows the same last-wins rule over checkboxes 6, 7 and 8. The reset before it
// keeps the recipient value out of this element.
if (anejoHcb[6]=="1"){valor1 = "ELA"; }
if (anejoHcb[7]=="1"){valor1 = "Federal"; }
if (anejoHcb[8]=="1") { valor1 = "PrivateBusinnesEmployer"; }
escribe.WriteElementString("PensionGranted",valor1);
valor1="";
if (anejoHcb[3]=="1"){valor1 = "PR";}
if (anejoHcb[4]=="1") { valor1 = "USA"; }
// When slot 5 is checked, the place of service is the free text from the pension page's slot 4
// instead of a fixed code.
if (anejoHcb[5]=="1") { valor1 = anejoH[4]; }
escribe.WriteElementString("PlaceWhereTheServiceWasPerformed",valor1);
// inicio date primer pension 
escribe.WriteElementString("DateReceivingPension",fc.formatofechaCCYY_MM_DDEfile(anejoH[3]+"-"+anejoH[2]+"-"+anejoH[1]));
escribe.WriteStartElement("Part1");
escribe.WriteElementString("CostOfAnnuity",c.tranformatode( anejoH[5]) );
escribe.WriteStartElement("PensionReceivedPreviousYears");
// inicio table
escribe.WriteStartElement("Table");
// The first four table rows pair year slots 19 to 22 with amount slots four higher, 23 to 26. The
// fifth row pairs year 44 with amount 43. Each row adds two unwrapped children.
anejoH[19]=anejoH[19].Trim();
if (anejoH[19]!="")
 {
escribe.WriteElementString("Year",anejoH[19] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[23])  );
 }
 anejoH[20]=anejoH[20].Trim();
 if (anejoH[20]!="")
 {
escribe.WriteElementString("Year",anejoH[20] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[24])  );
 }
  anejoH[21]=anejoH[21].Trim();
 if (anejoH[21]!="")
 {
escribe.WriteElementString("Year",anejoH[21] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[25])  );
 }
  anejoH[22]=anejoH[22].Trim();
 if (anejoH[22]!="")
 {
escribe.WriteElementString("Year",anejoH[22] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[26])  );
 }
  anejoH[44]=anejoH[44].Trim();
 if (anejoH[44]!="")
 {
escribe.WriteElementString("Year",anejoH[44] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[43])  );
 } 
//final table
escribe.WriteEndElement();
// AmountA, AmountB and this Amount are written as stored, without c.tranformatode.
escribe.WriteElementString("Amount",anejoH[6] );
//final pension received 
escribe.WriteEndElement();
escribe.WriteStartElement("Less");
escribe.WriteStartElement("TaxablePensionReceived");
// Taxable-pension rows pair years 27 to 30 with amounts 31 to 34. The fifth row pairs year 46 with
// amount 45.
anejoH[27]=anejoH[27].Trim(); 
if (anejoH[27]!="")
 {
escribe.WriteElementString("Year",anejoH[27] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[31]) );
 }
 anejoH[28]=anejoH[28].Trim();
 if (anejoH[28]!="")
 {
escribe.WriteElementString("Year",anejoH[28] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[32]) );
 }
 anejoH[29]=anejoH[29].Trim();
if (anejoH[29]!="")
 {
escribe.WriteElementString("Year",anejoH[29] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[33]) );
 }
 anejoH[30]=anejoH[30].Trim();
if (anejoH[30]!="")
 {
escribe.WriteElementString("Year",anejoH[30] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[34]) );
 }
 anejoH[46]=anejoH[46].Trim();
 if (anejoH[46]!="")
 {
escribe.WriteElementString("Year",anejoH[46] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[45])  );
 }
// fin  end Taxable Pension
 escribe.WriteEndElement();

// AmountA passes through c.tranformatode. AmountB below and the Amount above are the ones written
// as stored.
escribe.WriteElementString("AmountA",c.tranformatode( anejoH[7]) );
// inicio Tax Exempt
escribe.WriteStartElement("TaxExemptPensionReceived");
// Exempt-pension rows pair years 35 to 38 with amounts 39 to 42. The fifth row pairs year 48 with
// amount 47.
anejoH[35]=anejoH[35].Trim();
 if (anejoH[35]!="")
 {
escribe.WriteElementString("Year",anejoH[35] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[39])  );
 }
 anejoH[36]=anejoH[36].Trim();
if (anejoH[36]!="")
 {
escribe.WriteElementString("Year",anejoH[36] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[40]) );
 }
anejoH[37]=anejoH[37].Trim();
 if (anejoH[37]!="")
 {
escribe.WriteElementString("Year",anejoH[37] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[41]) );
 }
anejoH[38]=anejoH[38].Trim();
 if (anejoH[38]!="")
 {
escribe.WriteElementString("Year",anejoH[38] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[42]) );
 }
anejoH[48]=anejoH[48].Trim();
 if (anejoH[48]!="")
 {
escribe.WriteElementString("Year",anejoH[48] );
escribe.WriteElementString("Amount",c.tranformatode( anejoH[47])  );
 }

// fin tax exempt
 escribe.WriteEndElement();
escribe.WriteElementString("AmountB",anejoH[8] );
// fin less
escribe.WriteEndElement();
// These three lines read slots 9, 10 and 11 and are direct children of Part1, after Less closes.
escribe.WriteElementString("Total",c.tranformatode( anejoH[9]) );
escribe.WriteElementString("CostOfPension",c.tranformatode( anejoH[10]) );
escribe.WriteElementString("CostToBeRecovered",c.tranformatode( anejoH[11]) );
// final part 1
escribe.WriteEndElement();
//inicio part 2
escribe.WriteStartElement("Part2");
// Part2 reads slots 12 to 18 in order, ending with the annuity withholding.
escribe.WriteElementString("TotalAmountReceived",c.tranformatode( anejoH[12]) );
escribe.WriteElementString("TaxExemptAmount",c.tranformatode( anejoH[13]) );
escribe.WriteElementString("PensionIncomeLess",c.tranformatode( anejoH[14]) );
escribe.WriteElementString("CostToBeRecovered",c.tranformatode( anejoH[15]) );
escribe.WriteElementString("PensionIncomeInExcess",c.tranformatode( anejoH[16]) );
escribe.WriteElementString("TaxablePensionIncome",c.tranformatode( anejoH[17]) );
escribe.WriteElementString("TaxWithheldonAnnuity",c.tranformatode( anejoH[18]) );
// final part 2
escribe.WriteEndElement();
// final del schedule H
escribe.WriteEndElement();
// ******************************************schedule J ******************
// inicio schedule J
escribe.WriteStartElement("ScheduleJ");
// medical expensive
escribe.WriteStartElement("MedicalExpenses");
// Only one medical-expense row is written, from slots 1 to 4, with no gate on the name.
escribe.WriteElementString("NameAndAddressPaymentWasMade",anejoJ[1] );
escribe.WriteElementString("MedicalExpenses",c.tranformatode( anejoJ[2]) );
escribe.WriteElementString("OtherContributions", c.tranformatode(anejoJ[3])  );
escribe.WriteElementString("ContributionsToMunicipalities", c.tranformatode(anejoJ[4])  );
// final medical expensive  
escribe.WriteEndElement();
// totalize column
escribe.WriteStartElement("TotalizeColumnsABC");
// The column totals read slots 45, 46 and 47. Slot 46 is also the input to the half computed
// below.
escribe.WriteElementString("ColumnA",c.tranformatode( anejoJ[45]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoJ[46] ));
escribe.WriteElementString("ColumnC", c.tranformatode(anejoJ[47])  );
// final totalizecolumn
escribe.WriteEndElement();
// multiply matical expenses
escribe.WriteStartElement("MultiplyMedicalExpenses");
valor1= "";
// Half of the column B total is computed as a double. Example: 1,000 gives 500, formatted with "n"
// as "500.00" under a culture using "." for decimals. The result goes through
// c.quitarcentabosSolamente before being written.
double x2 = c.tranformacadeadouble(anejoJ[46]) * 0.50;
valor1=c.quitarcentabosSolamente(x2.ToString("n"));
escribe.WriteElementString("ColumnA",c.tranformatode( anejoJ[48]) );
escribe.WriteElementString("ColumnB", c.tranformatode(valor1)  );
// final multiply matical expenses
escribe.WriteEndElement();
escribe.WriteStartElement("MultiplyAdjustedGrossIncome");
// After the computed half, the remaining lines read slots 49 to 58 in order.
escribe.WriteElementString("ColumnA",c.tranformatode( anejoJ[49]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoJ[50]) );
escribe.WriteEndElement();
// These eight lines are direct children of ScheduleJ and read slots 51 to 58.
escribe.WriteElementString("AllowableDeductionForMedical",c.tranformatode( anejoJ[51]) );
escribe.WriteElementString("SubtractLine3b" ,c.tranformatode(anejoJ[52]) );
escribe.WriteElementString("MultiplyLine1b" ,c.tranformatode(anejoJ[53]) );
escribe.WriteElementString("DeductionForOtherContributions",c.tranformatode( anejoJ[54]) );
escribe.WriteElementString("MultiplyTheAdjustedGrossIncome",c.tranformatode( anejoJ[55]) );
escribe.WriteElementString("AllowableDeduction",c.tranformatode( anejoJ[56]) );
escribe.WriteElementString("AdditionalDeductionUpto15",c.tranformatode( anejoJ[57]) );
escribe.WriteElementString("TotalAllowableDeduction",c.tranformatode( anejoJ[58]) );

// final del schedule
escribe.WriteEndElement();
// inicio de schedule I
escribe.WriteStartElement("ScheduleI");
escribe.WriteStartElement("Part1");
escribe.WriteStartElement("MealsAndEntertainment");
// MealsAndEntertainment reads slots 1 to 5 in order.
escribe.WriteElementString("TotalExpenses",c.tranformatode( anejoI[1]) );
escribe.WriteElementString("ReimbursedExpenses",c.tranformatode( anejoI[2]) );
escribe.WriteElementString("DifferenceLine1B",c.tranformatode( anejoI[3]) );
escribe.WriteElementString("DifferenceLine1A",c.tranformatode( anejoI[4]) );
escribe.WriteElementString("Enter50OfLine1D",c.tranformatode( anejoI[5]) );
// final meals and entertainment
escribe.WriteEndElement();
escribe.WriteStartElement("OtherExpenses");
// OtherExpenses reads slots 6 to 16 in order. The totals and wage lines after it read 17 to 22.
escribe.WriteElementString("CostAndMaintenance",c.tranformatode( anejoI[6]) );
escribe.WriteElementString("UnionDues",c.tranformatode( anejoI[7]) );
escribe.WriteElementString("PurchaseOfEducationalMaterials",c.tranformatode( anejoI[8]) );
escribe.WriteElementString("PurchasetechnicalBooks", c.tranformatode(anejoI[9])  );
escribe.WriteElementString("EducationalAndImprovementExpenses",c.tranformatode( anejoI[10]) );
escribe.WriteElementString("Depreciation",c.tranformatode( anejoI[11]) );
escribe.WriteElementString("OtherExpensesRelated",c.tranformatode( anejoI[12]) );
escribe.WriteElementString("TotalOtherExpenses",c.tranformatode( anejoI[13]) );
escribe.WriteElementString("ReimbursementOtherExpenses",c.tranformatode( anejoI[14]) );
escribe.WriteElementString("Difference",c.tranformatode( anejoI[15]) );
escribe.WriteElementString("IfLine2HExceedsLine2I",c.tranformatode( anejoI[16]) );
// final other expenses
escribe.WriteEndElement();
// These six lines are direct children of Part1 and close it.
escribe.WriteElementString("TotalOrdinary",c.tranformatode( anejoI[17]) );
escribe.WriteElementString("WagesCommissions",c.tranformatode( anejoI[18]) );
escribe.WriteElementString("FederalGovermentWages",c.tranformatode( anejoI[19]) );
escribe.WriteElementString("TotalWages"   ,c.tranformatode(anejoI[20])  );
escribe.WriteElementString("MultipliLine6By3",c.tranformatode( anejoI[21]) );
escribe.WriteElementString("DeductionForOrdinaryAndNecessary",c.tranformatode( anejoI[22]) );
escribe.WriteEndElement();
// inicio de la parte 2
escribe.WriteStartElement("Part2");
// At this point num2 still holds Schedule F's four-slot sum. Resetting it to zero makes the loop
// below a pure running total.
num2=0;
escribe.WriteStartElement("DetailOfDepreciation");
// Depreciation rows are eight slots wide starting at index 0. The loop needs the page length to be
// a multiple of eight; the 200-slot fallback gives 25 rows. Every row is written, including empty
// ones, and its slot 7 is added to num2.
for (int i = 0; i < anejoI2.Length; i+=8)
{
// Each pass adds six unwrapped children. The date joins slots i+3, i+2 and i+1; for example, the
// row at i = 8 joins 11, 10 and 9.
escribe.WriteElementString("PropertyClassification",anejoI2[i] );
escribe.WriteElementString("DateAcquired",fc.formatofechaCCYY_MM_DDEfile(anejoI2[i+3]+"-"+anejoI2[i+2]+"-"+anejoI2[i+1]) );
escribe.WriteElementString("CostOrOtherBasis",c.tranformatode( anejoI2[i+4]) );
escribe.WriteElementString("DepresiationClaimed", c.tranformatode(anejoI2[i+5])  );
escribe.WriteElementString("EstimatedUsefullLife",c.tranformatode(anejoI2[i+6])  );
escribe.WriteElementString("DepresiationClaimedThisYear", c.tranformatode(anejoI2[i+7])  );
// Only the seventh slot of each row is summed. Example: rows holding 100 and 250 there, with all
// others blank, give num2 = 350, assuming c.tranformacadealong returns zero for blanks.
num2+=c.tranformacadealong(anejoI2[i+7]);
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
// The employer number, case number and employee count come from slots 1 to 3 and are written as
// stored.
escribe.WriteElementString("EmployersIdentificationNo",anejoK[1] );
escribe.WriteElementString("CaseOrConsessionNo",anejoK[2] );
escribe.WriteElementString("NumberOfEmployees",anejoK[3] );
// IndustrialCode and Code are always written as a single space.
escribe.WriteElementString("IndustrialCode"," ");
escribe.WriteElementString("Code"," ");
valor1="";
// When both 51 and 52 are set, "Spouse" is written. With neither set, IndustryBusinessIncome is
// empty.
if (anejoK[51]=="1")
 { valor1 ="Taxpayer"; }
if (anejoK[52]=="1")
 { valor1 ="Spouse"; }
escribe.WriteElementString("IndustryBusinessIncome",valor1 );
if (anejoK[53]=="1")
 { valor1 ="Y"; }else { valor1 ="N"; }
escribe.WriteElementString("FillInHereIfThisisYourPrincipalIndustry",valor1 );
escribe.WriteElementString("LocationOfIndustry", anejoK[8]);
escribe.WriteElementString("NatureOfIndustry",anejoK[4] );
// This date is joined from slots 5, 6 and 7 and written directly, without the fc formatter that
// Schedules L and M apply to their dates.
escribe.WriteElementString("DateOperationsBegan", anejoK[5]+"-"+anejoK[6]+"-"+anejoK[7] );
if (anejoK[54]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("FullyTaxable",valor1 );
// The reset to a space means no incentive box checked writes " ". The last Act box checked wins.
valor1=" ";
if (anejoK[55]=="1")
 { valor1 ="Act26"; }
if (anejoK[56]=="1")
 { valor1 ="Act8"; }
if (anejoK[57]=="1")
 { valor1 ="Act148"; }
if (anejoK[58]=="1")
 { valor1 ="Act78"; }
if (anejoK[59]=="1")
 { valor1 ="Act75"; }
if (anejoK[60]=="1")
 { valor1 ="Act14"; }
if (anejoK[61]=="1")
 { valor1 ="Act135"; }
if (anejoK[62]=="1")
 { valor1 ="Act362"; }
if (anejoK[63]=="1")
 { valor1 ="Act178"; }
escribe.WriteElementString("TaxInsentiveUnder",valor1 );
escribe.WriteEndElement();
// final part 1
// inicio part2
escribe.WriteStartElement("Part2");
// Part2 starts with NetSales from slot 9. CostOfGoodSold then reads 10 to 16, and the lines after
// it read 17 to 24.
escribe.WriteElementString("NetSales",c.tranformatode( anejoK[9]) );
escribe.WriteStartElement("CostOfGoodSold");
escribe.WriteElementString("BeginningInventory",c.tranformatode( anejoK[10]) );
escribe.WriteElementString("PlusPurchases",c.tranformatode( anejoK[11]) );
escribe.WriteElementString("DirectSalaries",c.tranformatode( anejoK[12]) );
escribe.WriteElementString("OtherDirectCost",c.tranformatode( anejoK[13]) );
escribe.WriteElementString("Total",c.tranformatode( anejoK[14]) );
escribe.WriteElementString("LessEndingInventory",c.tranformatode( anejoK[15]) );
escribe.WriteElementString("TotalCostOfGoodSold",c.tranformatode( anejoK[16]) );
// final costofgoodsold
escribe.WriteEndElement();
escribe.WriteElementString("Gross",c.tranformatode( anejoK[17]) );
escribe.WriteElementString("LessOperatingExpenses",c.tranformatode( anejoK[18]) );
escribe.WriteElementString("NetIncome",c.tranformatode( anejoK[19]) );
escribe.WriteElementString("LessNetOperatingLoss",c.tranformatode( anejoK[20]) );
escribe.WriteElementString("AdjustedNetIncome",c.tranformatode( anejoK[21]) );
escribe.WriteStartElement("LessExempt");
escribe.WriteElementString("Percent",c.tranformatode( anejoK[22]) );
escribe.WriteElementString("Amount",c.tranformatode( anejoK[23]) );
escribe.WriteEndElement();
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoK[24]) );

escribe.WriteStartElement("SpecialTaxRate");
valor1=" ";
// SpecialTaxRate starts from a single space and follows the last-wins rule over checkboxes 65 to
// 68.
if (anejoK[65]=="1")
 { valor1 ="10"; }
if (anejoK[66]=="1")
 { valor1 ="7"; }
if (anejoK[67]=="1")
 { valor1 ="4"; }
if (anejoK[68]=="1")
 { valor1 ="2"; }
// When the "other" rate box is checked, the percent is taken from slot 25 instead of a fixed rate.
if (anejoK[69]=="1")
 { valor1 =anejoK[25]; }
// Percent passes through c.tranformatode whether it holds a fixed rate, the text from slot 25, or
// the single-space default.
escribe.WriteElementString("Percent",c.tranformatode( valor1) );
escribe.WriteElementString("Amount",c.tranformatode( anejoK[26]) );
// final SpecialTaxRate
escribe.WriteEndElement();
// final part2
escribe.WriteEndElement();
// inicio part 3
escribe.WriteStartElement("Part3");
// Part3 reads slots 27 to 42 and then 44 to 50, ending with the Total.
escribe.WriteElementString("SalariesCommAllowances",c.tranformatode( anejoK[27]) );
escribe.WriteElementString("CommissionsToBusinesses",c.tranformatode( anejoK[28]) );
escribe.WriteElementString("PayrollExpenses",c.tranformatode( anejoK[29]) );
escribe.WriteElementString("ContributionsToPensionPlans",c.tranformatode( anejoK[30]) );
escribe.WriteElementString("ContributionsToDeferedIncome",c.tranformatode( anejoK[31]) );
escribe.WriteElementString("MedicalOrHospitalization",c.tranformatode( anejoK[32]) );
escribe.WriteElementString("InterestOnBusinessDebts",c.tranformatode( anejoK[33]) );
escribe.WriteElementString("RentPaid",c.tranformatode( anejoK[34]) );
escribe.WriteElementString("PropertyTaxes",c.tranformatode( anejoK[35]) );
escribe.WriteElementString("OtherTaxes",c.tranformatode( anejoK[36]) );
escribe.WriteElementString("Repairs",c.tranformatode( anejoK[37]) );
escribe.WriteElementString("MotorVehiclesExpenses",c.tranformatode( anejoK[38]) );
escribe.WriteElementString("Utilities",c.tranformatode( anejoK[39]) );
escribe.WriteElementString("Insurance",c.tranformatode( anejoK[40]) );
escribe.WriteElementString("Advertising",c.tranformatode( anejoK[41]) );
escribe.WriteElementString("TravelExpenses",c.tranformatode( anejoK[42]) );
escribe.WriteElementString("MealAndEntertainment",c.tranformatode( anejoK[44]) );
escribe.WriteElementString("ProfessionalServices",c.tranformatode( anejoK[45]) );
escribe.WriteElementString("MaterialsAndSupplies",c.tranformatode( anejoK[46]) );
escribe.WriteElementString("DepreciationAndAmortization",c.tranformatode( anejoK[47]) );
escribe.WriteElementString("BadDebs",c.tranformatode( anejoK[48]) );
escribe.WriteElementString("OtherExpenses",c.tranformatode( anejoK[49]) );
escribe.WriteElementString("Total",c.tranformatode( anejoK[50]) );
// final part 3 
escribe.WriteEndElement();
// final schedule K
escribe.WriteEndElement();
// inicio schedule L 
escribe.WriteStartElement("ScheduleL");
escribe.WriteStartElement("Part1");
valor1=" ";
// FarmingIncome starts as a single space. With both 50 and 51 set, N wins.
if (anejoL[50]=="1")
 { valor1 ="Y"; }
if (anejoL[51]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("FarmingIncome",valor1);
escribe.WriteElementString("EmployersIdentificationNo",anejoL[1] );
escribe.WriteElementString("IndustrialCode"," ");
escribe.WriteElementString("Code"," ");
if (anejoL[49]=="1")
 { valor1 ="Y"; }else { valor1 ="N"; }
escribe.WriteElementString("FillInHerePrincipalIndustry",valor1);
escribe.WriteElementString("LocationOfFarmingBusinnes",anejoL[7] );
escribe.WriteElementString("NatureOfFarming",anejoL[3] );
escribe.WriteElementString("DateOperationsBegan",fc.formatofechaCCYY_MM_DDEfile(anejoL[6]+"-"+anejoL[5]+"-"+anejoL[4]) );
valor1=" ";
// Slot 53 is tested before slot 52, so with both set, Act1023 is written. With neither set,
// ExemptionUnder is a single space.
if (anejoL[53]=="1")
 { valor1 ="Act225"; }
if (anejoL[52]=="1")
 { valor1 ="Act1023"; }
escribe.WriteElementString("ExemptionUnder",valor1 );
escribe.WriteElementString("NumberOfEmployees",anejoL[2] );
// final part1
escribe.WriteEndElement();
// inicio part2
escribe.WriteStartElement("Part2");
// Part2 reads slots 8 to 10, then CostOfGoodsSold from 11 to 17, then 18 to 24.
escribe.WriteElementString("NetSale",c.tranformatode( anejoL[8]) );
escribe.WriteElementString("OtherIncome",c.tranformatode( anejoL[9]) );
escribe.WriteElementString("TotalIncome",c.tranformatode( anejoL[10]) );
// cost of good
escribe.WriteStartElement("CostOfGoodsSold");
escribe.WriteElementString("BeginningInventory",c.tranformatode( anejoL[11]) );
escribe.WriteElementString("PlusPurchases",c.tranformatode( anejoL[12]) );
escribe.WriteElementString("DirectSales",c.tranformatode( anejoL[13]) );
escribe.WriteElementString("OtherDirectCosts",c.tranformatode( anejoL[14]) );
escribe.WriteElementString("Total",c.tranformatode( anejoL[15]) );
escribe.WriteElementString("LessEndingInventory",c.tranformatode( anejoL[16]) );
escribe.WriteElementString("TotalCostOfGoodsSold",c.tranformatode( anejoL[17]) );
// final cost of good 
escribe.WriteEndElement();
escribe.WriteElementString("GrossIncome",c.tranformatode( anejoL[18]) );
escribe.WriteElementString("LessOperatingExpenses",c.tranformatode( anejoL[19]) );
escribe.WriteElementString("NetIncome",c.tranformatode( anejoL[20]) );
escribe.WriteElementString("NetOperatingLoss",c.tranformatode( anejoL[21]) );
escribe.WriteElementString("AdjustedNetIncome",c.tranformatode( anejoL[22]) );
escribe.WriteElementString("LessExemptAmount",c.tranformatode( anejoL[23]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoL[24]) );
// final part2
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
// Part3 reads slots 25 to 41 and then 43 to 48, in element order.
escribe.WriteElementString("SalariesCommAllowances",c.tranformatode( anejoL[25]) );
escribe.WriteElementString("CommissionsToBusinesses",c.tranformatode( anejoL[26]) );
escribe.WriteElementString("PayrollExpenses",c.tranformatode( anejoL[27]) );
escribe.WriteElementString("ContributionsToPensionPlans",c.tranformatode( anejoL[28]) );
escribe.WriteElementString("ContributionsToDeferedIncome",c.tranformatode( anejoL[29]) );
escribe.WriteElementString("MedicalOrHospitalization",c.tranformatode( anejoL[30]) );
escribe.WriteElementString("InterestOnBusinessDebts",c.tranformatode( anejoL[31]) );
escribe.WriteElementString("RentPaid",c.tranformatode( anejoL[32]) );
escribe.WriteElementString("PropertyTaxes",c.tranformatode( anejoL[33]) );
escribe.WriteElementString("OtherTaxes",c.tranformatode( anejoL[34]) );
escribe.WriteElementString("Repairs",c.tranformatode( anejoL[35]) );
escribe.WriteElementString("MotorVehiclesExpenses",c.tranformatode( anejoL[36]) );
escribe.WriteElementString("Utilities",c.tranformatode( anejoL[37]) );
escribe.WriteElementString("Insurance",c.tranformatode( anejoL[38]) );
escribe.WriteElementString("Advertising",c.tranformatode( anejoL[39]) );
escribe.WriteElementString("TravelExpenses",c.tranformatode( anejoL[40]) );
escribe.WriteElementString("MealAndEntertainment",c.tranformatode( anejoL[41]) );
escribe.WriteElementString("ProfessionalServices",c.tranformatode( anejoL[43]) );
escribe.WriteElementString("MaterialsAndSupplies",c.tranformatode( anejoL[44]) );
escribe.WriteElementString("DepreciationAndAmortization",c.tranformatode( anejoL[45]) );
escribe.WriteElementString("BadDebs",c.tranformatode( anejoL[46]) );
escribe.WriteElementString("OtherExpenses",c.tranformatode( anejoL[47] ));
escribe.WriteElementString("Total",c.tranformatode( anejoL[48]) );
// final part 3
escribe.WriteEndElement();
// final schedule L
escribe.WriteEndElement();
// inicio schedule M
escribe.WriteStartElement("ScheduleM");
escribe.WriteStartElement("Part1");
valor1=" ";
// IncomeFrom works like Schedule L's FarmingIncome: a single-space default, with N winning when
// both 38 and 39 are set.
if (anejoM[38]=="1")
 { valor1 ="Y"; }
if (anejoM[39]=="1")
 { valor1 ="N"; }
escribe.WriteElementString("IncomeFrom",valor1 );
escribe.WriteElementString("EmployersIdentificationNo",anejoM[1] );
escribe.WriteElementString("IndustrialCode"," ");
escribe.WriteElementString("Code"," ");
valor1=" ";
if (anejoM[37]=="1")
 { valor1 ="Y"; }
else { valor1 ="N"; }
escribe.WriteElementString("FillInHerePrincipalIndustry",valor1 );
escribe.WriteElementString("LocationOfPrincipalOffice",anejoM[5] );
escribe.WriteElementString("NatureOfProfession",anejoM[3] );
// The date joins slots 36, 35 and 4 before formatting, the same pattern Schedule L uses with 6, 5
// and 4.
escribe.WriteElementString("DateOperationsBegan",fc.formatofechaCCYY_MM_DDEfile(anejoM[36]+"-"+anejoM[35]+"-"+anejoM[4]) );
valor1=" ";
// On this schedule ExemptionUnder is always a single space; no checkbox feeds it.
escribe.WriteElementString("ExemptionUnder",valor1 );
escribe.WriteElementString("NumberOfEmployees",anejoM[2] );
// final part1
escribe.WriteEndElement();
//inicio part2 
escribe.WriteStartElement("Part2");
escribe.WriteElementString("Income",c.tranformatode( anejoM[6]) );
escribe.WriteElementString("LessOperatingExpenses",c.tranformatode( anejoM[7]) );
escribe.WriteElementString("NetIncome",c.tranformatode( anejoM[8]) );
escribe.WriteElementString("LessNetOperatingLoss",c.tranformatode( anejoM[9]) );
escribe.WriteElementString("GainOrLoss",c.tranformatode( anejoM[10]) );
// final part2
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
// Part3 reads slots 11 to 33 in order, ending with the Total.
escribe.WriteElementString("SalariesCommAllowances",c.tranformatode( anejoM[11]) );
escribe.WriteElementString("CommissionsToBusinesses",c.tranformatode( anejoM[12]) );
escribe.WriteElementString("PayrollExpenses",c.tranformatode( anejoM[13]) );
escribe.WriteElementString("ContributionsToPensionPlans",c.tranformatode( anejoM[14]) );
escribe.WriteElementString("ContributionsToDeferedIncome",c.tranformatode( anejoM[15]) );
escribe.WriteElementString("MedicalOrHospitalization",c.tranformatode( anejoM[16]) );
escribe.WriteElementString("InterestOnBusinessDebts",c.tranformatode( anejoM[17]) );
escribe.WriteElementString("RentPaid",c.tranformatode( anejoM[18]) );
escribe.WriteElementString("PropertyTaxes",c.tranformatode( anejoM[19]) );
escribe.WriteElementString("OtherTaxes",c.tranformatode( anejoM[20]) );
escribe.WriteElementString("Repairs",c.tranformatode( anejoM[21]) );
escribe.WriteElementString("MotorVehiclesExpenses",c.tranformatode( anejoM[22]) );
escribe.WriteElementString("Utilities",c.tranformatode( anejoM[23]) );
escribe.WriteElementString("Insurance",c.tranformatode( anejoM[24]) );
escribe.WriteElementString("Advertising",c.tranformatode( anejoM[25]) );
escribe.WriteElementString("TravelExpenses",c.tranformatode( anejoM[26]) );
escribe.WriteElementString("MealAndEntertainment",c.tranformatode( anejoM[27]) );
escribe.WriteElementString("ProfessionalServices",c.tranformatode( anejoM[28]) );
escribe.WriteElementString("MaterialsAndSupplies",c.tranformatode( anejoM[29]) );
escribe.WriteElementString("DepreciationAndAmortization",c.tranformatode( anejoM[30]) );
escribe.WriteElementString("BadDebs",c.tranformatode( anejoM[31]) );
escribe.WriteElementString("OtherExpenses",c.tranformatode( anejoM[32]) );
escribe.WriteElementString("Total",c.tranformatode( anejoM[33]) );
// final part3
escribe.WriteEndElement();
// final schedule M
escribe.WriteEndElement();
// inicio schedule n
escribe.WriteStartElement("ScheduleN");
escribe.WriteStartElement("Part1");
valor1="";
// When both 36 and 37 are set, "Spouse" is written. With neither set, RentalIncome is empty.
if (anejoN[36]=="1")
 { valor1 ="Taxpayer"; }
if (anejoN[37]=="1")
 { valor1 ="Spouse"; }
escribe.WriteElementString("RentalIncome",valor1 );
valor1=" ";
if (anejoN[35]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
 escribe.WriteElementString("FillInHerePrincipalBusiness",valor1 );
escribe.WriteElementString("Code"," ");
escribe.WriteElementString("LocationOfRentedProperty",anejoN[5] );
valor1=" ";
if (anejoN[42]=="1")
 { valor1 ="Y"; }else { valor1 ="N";}
escribe.WriteElementString("FullyTaxable",valor1 );
valor1="";
// The tests run in the order 39, 38, 40, 41, and the last "1" wins. Example: with 38 and 39 both
// set, "Act52" is written.
if (anejoN[39]=="1")
 { valor1 ="Act8"; }
if (anejoN[38]=="1")
 { valor1 ="Act52"; }
if (anejoN[40]=="1")
 { valor1 ="Act78"; }
if (anejoN[41]=="1")
 { valor1 ="Act135"; }
escribe.WriteElementString("TaxInsentivesUnder",valor1 );
escribe.WriteElementString("NatureOfpropertyRented",anejoN[4] );
escribe.WriteElementString("CaseOrConsetionNumber",anejoN[3] );
escribe.WriteElementString("NumberOfEmployees",anejoN[2] );

// termina part1
escribe.WriteEndElement();
// inicio part2
escribe.WriteStartElement("Part2");
// These Part2 income fields are written as stored, not through c.tranformatode.
escribe.WriteElementString("Income",anejoN[6] );
escribe.WriteElementString("LessOperatingExpenses",anejoN[7] );
escribe.WriteElementString("NetIncome",anejoN[8] );
escribe.WriteElementString("LessNetOperatingLoss",anejoN[9] );
escribe.WriteElementString("AdjustednetIncome",anejoN[10] );
escribe.WriteStartElement("LessExemptAmount");
// In this group Percent and Amount pass through c.tranformatode, even though the neighbouring
// income lines are written as stored.
escribe.WriteElementString("Percent",c.tranformatode( anejoN[11]) );
escribe.WriteElementString("Amount",c.tranformatode( anejoN[12]) );
escribe.WriteEndElement();
escribe.WriteElementString("GainOrLoss",anejoN[13] );
// inicio tax incame
escribe.WriteStartElement("TaxOIncomeDerived");
valor1=" ";
// The rate starts as a single space. Checkboxes 43 to 46 give fixed rates, and checkbox 47 takes
// the text in slot 14 instead.
if (anejoN[43]=="1")
 { valor1 ="10"; }
if (anejoN[44]=="1")
 { valor1 ="7"; }
if (anejoN[45]=="1")
 { valor1 ="4"; }
if (anejoN[46]=="1")
 { valor1 ="2"; }
if (anejoN[47]=="1")
 { valor1 =anejoN[14]; }
escribe.WriteElementString("Percent",c.tranformatode( valor1) );
escribe.WriteElementString("Amount",c.tranformatode( anejoN[15]) );
escribe.WriteEndElement();
// final part2 
escribe.WriteEndElement();
// inicio part3
escribe.WriteStartElement("Part3");
// Part3 reads slots 16 to 34 in order, ending with the Total.
escribe.WriteElementString("SalariesCommission",c.tranformatode( anejoN[16]) );
escribe.WriteElementString("PayrollExpenses",c.tranformatode( anejoN[17]) );
escribe.WriteElementString("ContributionsToPensionPlans",c.tranformatode( anejoN[18]) );
escribe.WriteElementString("ContributionsToDeferedIncomePlans",c.tranformatode( anejoN[19]) );
escribe.WriteElementString("MedicalOrHospitalizationInsurance",c.tranformatode( anejoN[20]) );
escribe.WriteElementString("InteresOnBusinessDebs",c.tranformatode( anejoN[21]) );
escribe.WriteElementString("PropertyTaxes",c.tranformatode( anejoN[22]) );
escribe.WriteElementString("OtherTaxes",c.tranformatode( anejoN[23]) );
escribe.WriteElementString("Repairs",c.tranformatode( anejoN[24]) );
escribe.WriteElementString("MotorVehicles",c.tranformatode( anejoN[25]) );
escribe.WriteElementString("Utilities",c.tranformatode( anejoN[26]) );
escribe.WriteElementString("Insurance",c.tranformatode( anejoN[27]) );
escribe.WriteElementString("Advertising",c.tranformatode( anejoN[28]) );
escribe.WriteElementString("TravelExpenses",c.tranformatode( anejoN[29]) );
escribe.WriteElementString("ProfessionalServices",c.tranformatode( anejoN[30]) );
escribe.WriteElementString("Maintenance",c.tranformatode( anejoN[31]) );
escribe.WriteElementString("DepreciationAndAmortizarion",c.tranformatode( anejoN[32]) );
escribe.WriteElementString("OtherExpenses",c.tranformatode( anejoN[33]));
escribe.WriteElementString("Total",c.tranformatode( anejoN[34]) );
// final part3
escribe.WriteEndElement();
// final schedule N
escribe.WriteEndElement();
// inicio schedule O
escribe.WriteStartElement("ScheduleO");
// Schedule O reads slots 1 to 8. Slots 2 to 4 are grouped inside Less.
escribe.WriteElementString("AdjustedGrossIncome",c.tranformatode( anejoO[1]) );
// inicio less
escribe.WriteStartElement("Less");
escribe.WriteElementString("OrdinaryAndNecesaryExpenses",c.tranformatode( anejoO[2]) );
escribe.WriteElementString("LongTermCapital",c.tranformatode( anejoO[3]) );
escribe.WriteElementString("Total",c.tranformatode( anejoO[4]) );
// final less
escribe.WriteEndElement();
escribe.WriteElementString("AdjustedGrossIncomeForPurposes",c.tranformatode( anejoO[5]) );
escribe.WriteElementString("RegularTax",c.tranformatode( anejoO[6]) );
escribe.WriteElementString("ThisIsYourAlternateBasic",c.tranformatode( anejoO[7]) );
escribe.WriteElementString("ExcessOfAlternateBasic",c.tranformatode( anejoO[8]) );
// final schedule O
escribe.WriteEndElement();
escribe.WriteStartElement("ScheduleP");
// Schedule P reads slots 1 to 8. Slots 5 and 6 are grouped inside Limit.
escribe.WriteElementString("NetTaxableIncome",c.tranformatode( anejoP[1]) );
escribe.WriteElementString("Enter75000",c.tranformatode( anejoP[2]) );
escribe.WriteElementString("SubtractLine2",c.tranformatode( anejoP[3]) );
escribe.WriteElementString("Percent5Line3",c.tranformatode( anejoP[4]) );
escribe.WriteStartElement("Limit");
escribe.WriteElementString("Enter7310",c.tranformatode( anejoP[5]) );
escribe.WriteElementString("Plus33", c.tranformatode(anejoP[6])  );
escribe.WriteEndElement();
escribe.WriteElementString("TotalLimit",c.tranformatode( anejoP[7]) );
escribe.WriteElementString("GradualAdjustment",c.tranformatode( anejoP[8]) );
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
escribe.WriteElementString("ColumnA",anejoR[1]);
escribe.WriteElementString("ColumnB",anejoR[2]);
escribe.WriteElementString("ColumnC",anejoR[3]);
// final nameentit
escribe.WriteEndElement();
// inicio basis
escribe.WriteStartElement("AdjustedBasisAtTheEndOfThePreviousTaxYr");
escribe.WriteElementString("ColumnA",anejoR[4] );
escribe.WriteElementString("ColumnB",anejoR[5]);
escribe.WriteElementString("ColumnC",anejoR[6]);
// final basis
escribe.WriteEndElement();
// inicio basis increase
escribe.WriteStartElement("BasisIncrease");
//inicio partner distributable
escribe.WriteStartElement("PartnerDistributable");
// Each BasisIncrease group reads three consecutive slots for columns A to C, from 7 to 9 up to the
// total at 25 to 27.
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[7])   );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[8])  );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoR[9])   );
escribe.WriteEndElement();
// inicio contributions
escribe.WriteStartElement("ContributionsMade");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[10])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[11])  );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoR[12])  );
// final contribution
escribe.WriteEndElement();
// inicio special partnership
escribe.WriteStartElement("SpecialPartnership");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[13])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[14])  );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoR[15])  );
// final special partnership
escribe.WriteEndElement();
// inicio exempt income
escribe.WriteStartElement("ExemptIncome");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[16])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[17])  );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoR[18])  );
// final exempt income
escribe.WriteEndElement();
// inicio farming deduction
escribe.WriteStartElement("FarmingIncomeDeduction");
escribe.WriteElementString("ColumnA", c.tranformatode( anejoR[19]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoR[20])  );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoR[21])  );
// final farming deduction
escribe.WriteEndElement();
// inicio other income
escribe.WriteStartElement("OtherIncomeOrGain");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoR[22]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoR[23]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoR[24]) );
// final other income
escribe.WriteEndElement();
// inicio total basis
escribe.WriteStartElement("TotalBasisIncrease");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoR[25]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoR[26]) );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoR[27])  );
// final total total basisi
escribe.WriteEndElement();
//final basis increase
escribe.WriteEndElement();
//inicio basis decrease
escribe.WriteStartElement("BasisDecrease");
// inicio partner distribuitable share
escribe.WriteStartElement("PartnerDistributableShare");
// BasisDecrease groups continue in threes from 28 to 48. The total then reads 52 to 54, and
// AdjustedBasis reads 55 to 57.
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[28])   );
escribe.WriteElementString("ColumnB", c.tranformatode( anejoR[29])  );
escribe.WriteElementString("ColumnC", c.tranformatode( anejoR[30])  );
// final partner distribuit earlier
escribe.WriteEndElement();
//inicio special partnetship
escribe.WriteStartElement("SpecialPartnership");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[31])   );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[32])  );
escribe.WriteElementString("ColumnC", c.tranformatode( anejoR[33])  );
// final
escribe.WriteEndElement();
// inicio distribution this year
escribe.WriteStartElement("DistributionsDuringThisYear");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[34]) );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[35]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoR[36]) );
// final distribution this year
escribe.WriteEndElement();
// inicio credit claim
escribe.WriteStartElement("CreditsClaimed");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[37])   );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[38]) );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoR[39]) );
// final credit claim 
escribe.WriteEndElement();
// inicio withhodling
escribe.WriteStartElement("WithholdingAtSource");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoR[40]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoR[41]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoR[42]) );
// final withholding at source.
escribe.WriteEndElement();
// inicio noadmissible
escribe.WriteStartElement("NoAdmisibleExpenses");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoR[43]) );
escribe.WriteElementString("ColumnB",c.tranformatode( anejoR[44]) );
escribe.WriteElementString("ColumnC",c.tranformatode( anejoR[45]) );
// final no admisible
escribe.WriteEndElement();
// inicio distributable share
escribe.WriteStartElement("DistributableShare");
escribe.WriteElementString("ColumnA",c.tranformatode( anejoR[46]) );
escribe.WriteElementString("ColumnB",c.tranformatode(anejoR[47])  );
escribe.WriteElementString("ColumnC",c.tranformatode(anejoR[48])  );
// final distributable
escribe.WriteEndElement();
// inicio total basisdecrease
escribe.WriteStartElement("TotalBasisDecrease");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[52])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[53])  );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoR[54])  );
// final total basis
escribe.WriteEndElement();
// final basis decrease
escribe.WriteEndElement();
// inicio basis
escribe.WriteStartElement("AdjustedBasis");
escribe.WriteElementString("ColumnA", c.tranformatode(anejoR[55])  );
escribe.WriteElementString("ColumnB", c.tranformatode(anejoR[56])  );
escribe.WriteElementString("ColumnC", c.tranformatode(anejoR[57])  );
// final basis
escribe.WriteEndElement();
// final part1 
escribe.WriteEndElement();
// inicio part2
escribe.WriteStartElement("Part2");
escribe.WriteStartElement("PartnerDistributable");
// Part2's column groups read slots 58 to 84 in consecutive threes, all written as stored. The five
// lines after them read 85 to 89.
escribe.WriteElementString("ColumnA",anejoR[58] );
escribe.WriteElementString("ColumnB",anejoR[59] );
escribe.WriteElementString("ColumnC",anejoR[60] );
// final partner distributable
escribe.WriteEndElement();
// inicio loss
escribe.WriteStartElement("LossCarryOver");
escribe.WriteElementString("ColumnA",anejoR[61] );
escribe.WriteElementString("ColumnB",anejoR[62] );
escribe.WriteElementString("ColumnC",anejoR[63] );
// ffinal loss
escribe.WriteEndElement();
// inicio total losses
escribe.WriteStartElement("TotalLosses");
escribe.WriteElementString("ColumnA",anejoR[64] );
escribe.WriteElementString("ColumnB",anejoR[65] );
escribe.WriteElementString("ColumnC",anejoR[66] );
// final total losses
escribe.WriteEndElement();
// inicio ajusted basis
escribe.WriteStartElement("AdjustedBasis");
escribe.WriteElementString("ColumnA",anejoR[67] );
escribe.WriteElementString("ColumnB",anejoR[68] );
escribe.WriteElementString("ColumnC",anejoR[69] );
// final adjusted basis
escribe.WriteEndElement();
// partnership debs
escribe.WriteStartElement("PartnershipsDebs");
escribe.WriteElementString("ColumnA",anejoR[70] );
escribe.WriteElementString("ColumnB",anejoR[71] );
escribe.WriteElementString("ColumnC",anejoR[72] );
// final partnership debs
escribe.WriteEndElement();
// inicio total partner
escribe.WriteStartElement("TotalPartner");
escribe.WriteElementString("ColumnA",anejoR[73] );
escribe.WriteElementString("ColumnB",anejoR[74]);
escribe.WriteElementString("ColumnC",anejoR[75]);
// final total partner
escribe.WriteEndElement();
// inicio distributable share
escribe.WriteStartElement("DistributableShare");
escribe.WriteElementString("ColumnA",anejoR[76]);
escribe.WriteElementString("ColumnB",anejoR[77]);
escribe.WriteElementString("ColumnC",anejoR[78]);
// final distributable share
escribe.WriteEndElement();
// inicio execess net
escribe.WriteStartElement("ExcessOfNetIncome");
escribe.WriteElementString("ColumnA",anejoR[79]);
escribe.WriteElementString("ColumnB",anejoR[80]);
escribe.WriteElementString("ColumnC",anejoR[81]);
// final execess net
escribe.WriteEndElement();
// available losses.
escribe.WriteStartElement("AvailableLosses");
escribe.WriteElementString("ColumnA",anejoR[82]);
escribe.WriteElementString("ColumnB",anejoR[83]);
escribe.WriteElementString("ColumnC",anejoR[84]);
// final available losses.
escribe.WriteEndElement();
// These five closing lines are direct children of Part2 and pass through c.tranformatode.
escribe.WriteElementString("TotalLossesDeterminedLine9",c.tranformatode( anejoR[85]) );
escribe.WriteElementString("PartnersNetIncome",c.tranformatode( anejoR[86]) );
escribe.WriteElementString("Line11_50Percent",c.tranformatode( anejoR[87]) );
escribe.WriteElementString("AllowableLoss",c.tranformatode( anejoR[88]) );
escribe.WriteElementString("LossCarryFowardNextYears",c.tranformatode( anejoR[89]) );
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
// Form is nested inside W2, so both closes are needed here before the next section opens.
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
escribe.WriteElementString("AccountInNameOf",fLarga[1] );
escribe.WriteElementString("AccountNo",fLarga2[57] );
escribe.WriteElementString("RouteNo",fLarga2[58] );
valor1="";
// With both 59 and 60 set, "Savings" is written here, while Part5 writes two TypeOfAccount
// elements for the same input.
if (fLarga2[59]=="1"){ valor1 ="Checks"; }
if (fLarga2[60]=="1"){ valor1 ="Savings"; }
escribe.WriteElementString("AccountType",valor1 );
escribe.WriteElementString("Amount",c.tranformatode( fLarga2[50]) );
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
