/*
 * Holds the record-name suffixes as instance fields, so a class deriving from it, such as
 * ClassXLm, uses them as its own members; the store adds ".ibin" or ".bin" to the joined key and
 * places the file under the server folder.
 */
namespace automlib
{
    /// <summary>
    /// Names of the saved records: a client's page is stored under the client id followed by one
    /// of these suffixes; SetupyConfig is the shared setup record and DSP the marker that opens
    /// each block of a multi-instance schedule.
    /// </summary>
    public class Clasedata
    {
        public string FLarga = "FLarga";
        public string FLarga2 = "FLarga2";
        public string FLargaco = "FLargaco";
        public string FLargaco2 = "FLargaco2";
        public string AnejA = "AnejA";
        public string AnejA1 = "AnejA1";
        public string AnejoB = "AnejoB";
        public string AnejoBcb = "AnejoBcb";
        public string AnejoB2 = "AnejoB2";
        public string AnejoB2cb = "AnejoB2cb";
        public string AnejoC = "AnejoC";
        public string AnejoCH = "AnejoCH";
        public string AnejoCO = "AnejoCO";
        /// <summary>
        /// AnejoCOW, AnejoCOY and AnejoCOX are read together with AnejoCO and feed columns A, B and
        /// C in that order, so Y comes before X.
        /// </summary>
        public string AnejoCOW = "AnejoCOW";
        public string AnejoCOX = "AnejoCOX";
        public string AnejoCOY = "AnejoCOY";
        public string AnejoD = "AnejoD";
        public string AnejoDcb = "AnejoDcb";
        public string AnejoDp3 = "AnejoDp3";
        public string AnejoDp3cb = "AnejoDp3cb";
        public string AnejoDp4 = "AnejoDp4";
        public string AnejoD1 = "AnejoD1";
        public string AnejoD1cb = "AnejoD1cb";
        public string AnejoD2 = "AnejoD2";
        public string AnejoE = "AnejoE";
        public string AnejoF = "AnejoF";
        public string AnejoFcb = "AnejoFcb";
        public string AnejoFp2 = "AnejoFp2";
        public string AnejoFp3 = "AnejoFp3";
        public string AnejoG = "AnejoG";
        public string AnejoGcb = "AnejoGcb";
        public string AnejoH = "AnejoH";
        public string AnejoHcb = "AnejoHcb";
        public string AnejoI = "AnejoI";
        public string AnejoI2 = "AnejoI2";
        public string AnejoJ = "AnejoJ";
        public string AnejoK = "AnejoK";
        public string AnejoL = "AnejoL";
        public string AnejoM = "AnejoM";
        public string AnejoN = "AnejoN";
        public string AnejoO = "AnejoO";
        public string AnejoP = "AnejoP";
        public string AnejoR = "AnejoR";
        public string FCorta1 = "FCorta1";
        public string FCorta2 = "FCorta2";
        public string FCorta3 = "FCorta3";
        /// <summary>
        /// Read as the short form's Part1 flags, where only "1" counts as set.
        /// </summary>
        public string FCortacb = "FCortacb";
        /// <summary>
        /// Paired with FCortaco2 index by index: this one gives the tax withheld and the other
        /// gives the wages.
        /// </summary>
        public string FCortaco = "FCortaco";
        public string FCortaco2 = "FCortaco2";
        public string W2data = "W2data";
        public string Efile1 = "Efile1";
        public string Efile2 = "Efile2";
        public string Efile3 = "Efile3";
        public string Saletax = "Saletax";
        /// <summary>
        /// Read with "" as its folder, so Path.Combine leaves the bare file name, which resolves
        /// against the working directory.
        /// </summary>
        public string SetupyConfig = "SetupyConfig";
        /// <summary>
        /// Matched against whole entries, so any field holding exactly "separador" would open a new
        /// block.
        /// </summary>
        public string DSP = "separador";
    }
}
