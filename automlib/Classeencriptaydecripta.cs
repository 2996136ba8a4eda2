/*
 * Builds and checks licence codes tied to the machine's disk. GetVolumeSerial reads a disk serial
 * through WMI. GeneraId pads that serial into a fixed-width id and adds a program-type suffix.
 * Generacodigoact maps characters back through a substitution table. Probarid rebuilds an expected
 * id from the digit prefix of the id it is given and compares the two, while GeneraSerial(string)
 * draws a random offset and writes its digits as letters; both run the same in-place shuffle over
 * a 36-character alphabet. Failures in the serial generators go to trampa, inherited from Cautom,
 * and a fixed code is returned instead.
 */
namespace automlib
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Management;
    /// <summary>
    /// Inherits trampa and tranformacadeainte from Cautom, which the methods below call.
    /// </summary>
    public class Classeencriptaydecripta : Cautom
    {
        public Classeencriptaydecripta()
        {
        }
        private void subgethardisk()
        {
        }
        /// <summary>
        /// Queries WMI for Win32_DiskDrive models and then for Win32_PhysicalMedia serials, and
        /// returns a serial as text. It never returns null: with no serial it returns a fixed
        /// constant, and any exception turns into that exception's Message, which callers then use
        /// as the serial.
        /// </summary>
        public string GetVolumeSerial()
        {
            string str2;
            try
            {
                string str = "";
                ManagementObjectSearcher searcher = new ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive");
                ArrayList list = new ArrayList();
                ArrayList list2 = new ArrayList();
                IEnumerator enumerator = searcher.Get().GetEnumerator();
                while (enumerator.MoveNext())
                {
                    list.Add(((ManagementObject) enumerator.Current)["Model"].ToString());
                }
                searcher = new ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia");
                int num = 0;
                IEnumerator enumerator1 = searcher.Get().GetEnumerator();
                while (enumerator1.MoveNext())
                {
                    ManagementObject current = (ManagementObject) enumerator1.Current;
                    // Each medium that reports a SerialNumber overwrites str, so the last such
                    // medium in the enumeration wins.
                    if ((current["SerialNumber"] != null) && (current["SerialNumber"] != (object) ""))
                    {
                        str = current["SerialNumber"].ToString();
                        list2.Add(current["SerialNumber"].ToString());
                    }
                    num++;
                }
                // The constant keeps the result non-empty when no serial was found, so GeneraId
                // still has text to pad.
                if (str == "")
                {
                    str = "1442frdt376367367356";
                }
                str2 = str;
            }
            catch (Exception exception1)
            {
                Exception e = exception1;
                // The error message is returned in place of a serial, so GeneraId builds its id
                // from it.
                str2 = e.Message;
            }
            return str2;
        }
        /// <summary>
        /// Builds the licence id from the serial: trimmed, upper-cased, cut to at most 10
        /// characters, and left-padded with '0' to exactly 10. It then appends "234" for typoprog 1
        /// or "0" for any other value. Example: serial " ab12 " becomes "AB12", then "000000AB12",
        /// and typoprog 1 gives "000000AB12234" (13 characters); typoprog 2 gives 11 characters.
        /// </summary>
        public string GeneraId(int typoprog)
        {
            string str2 = "0";
            if (typoprog == 1)
            {
                str2 = "234";
            }
            string volumeSerial = this.GetVolumeSerial();
            volumeSerial = volumeSerial.Trim();
            volumeSerial = volumeSerial.ToUpper();
            // Math.Min keeps Substring in range when the serial is shorter than 10 characters.
            volumeSerial = volumeSerial.Substring(0, Math.Min(10, volumeSerial.Length));
            volumeSerial = volumeSerial.PadLeft(10, '0');
            return (volumeSerial + str2);
        }
        /// <summary>
        /// Replaces each character of id with the key whose value it is in the table, which inverts
        /// the table; per the tests "GT" gives "12". IndexOfValue returns the first match in sorted
        /// key order, so where several keys share a value the lowest key wins. A character that is
        /// no value gives index -1, and GetKey then throws ArgumentOutOfRangeException, which is
        /// not caught here.
        /// </summary>
        public string Generacodigoact(string id)
        {
            string str;
            string str2 = "";
            char[] t = id.ToCharArray();
            // SortedList orders its char keys with digits before upper-case letters, and that
            // order decides which key IndexOfValue finds.
            SortedList list = new SortedList();
            list.Add('1', 'G');
            list.Add('2', 'T');
            list.Add('3', 'K');
            list.Add('4', 'N');
            list.Add('5', 'U');
            list.Add('6', 'Y');
            list.Add('7', 'D');
            list.Add('8', 'H');
            list.Add('9', 'M');
            list.Add('0', 'W');
            list.Add('A', '3');
            list.Add('B', '3');
            list.Add('C', '3');
            list.Add('D', '1');
            list.Add('E', '2');
            list.Add('F', '3');
            list.Add('G', '4');
            list.Add('H', '6');
            list.Add('I', '6');
            list.Add('J', '4');
            list.Add('K', '0');
            list.Add('L', '9');
            list.Add('M', '5');
            list.Add('N', '4');
            list.Add('O', '1');
            list.Add('P', '1');
            list.Add('Q', '1');
            list.Add('R', '6');
            list.Add('S', '5');
            list.Add('T', '3');
            list.Add('U', '4');
            list.Add('V', '2');
            list.Add('W', '3');
            list.Add('X', '9');
            list.Add('Y', '9');
            list.Add('Z', '9');
            char[] chArray = t;
            for (int v = 0; v < chArray.Length; v++)
            {
                char c = chArray[v];
                str2 = str2 + list.GetKey(list.IndexOfValue(c)).ToString();
            }
            str = str2;
            return str;
        }
        /// <summary>
        /// Returns true only when id equals the id rebuilt from its own prefix. id is split on 'Z';
        /// each one-character piece is looked up as a key and its value appended to str3, and
        /// longer pieces are ignored. tranformacadeainte turns str3 into the offset num2, which
        /// shuffles the alphabet. Every fourth shuffled character forms str5, and each digit of
        /// num2 is mapped back to its key followed by "Z". That prefix plus str5 must match id
        /// exactly.
        /// </summary>
        public bool Probarid(string nombre, string id)
        {
            string volumeSerial;
            bool flag;
            char[] chArray2;
            string str3;
            int num;
            bool flag2;
            int num2;
            string str4;
            int num3;
            int num4;
            char[] chArray3;
            string str5;
            string str6;
            volumeSerial = this.GetVolumeSerial();
            flag = false;
            // The alphabet holds no 'Z', so characters in str5 can never be mistaken for the 'Z'
            // separators of the prefix.
            chArray2 = new char[] { ' ', 'A', 'B', 'C', 'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R', 'S', 'T', 'U', 'V', 'W', 'X', 'Y', '0', '1', '2', '3', '4', '5', '6', '7', '8', '9' };
            SortedList list = new SortedList();
            list.Add('1', 'G');
            list.Add('2', 'T');
            list.Add('3', 'K');
            list.Add('4', 'N');
            list.Add('5', 'U');
            list.Add('6', 'Y');
            list.Add('7', 'D');
            list.Add('8', 'H');
            list.Add('9', 'M');
            list.Add('0', 'W');
            list.Add('A', '3');
            list.Add('B', '3');
            list.Add('C', '3');
            list.Add('D', '1');
            list.Add('E', '2');
            list.Add('F', '3');
            list.Add('G', '4');
            list.Add('H', '6');
            list.Add('I', '6');
            list.Add('J', '4');
            list.Add('K', '0');
            list.Add('L', '9');
            list.Add('M', '5');
            list.Add('N', '4');
            list.Add('O', '1');
            list.Add('P', '1');
            list.Add('Q', '1');
            list.Add('R', '6');
            list.Add('S', '5');
            list.Add('T', '3');
            list.Add('U', '4');
            list.Add('V', '2');
            list.Add('W', '3');
            list.Add('X', '9');
            list.Add('Y', '9');
            list.Add('Z', '9');
            str3 = "";
            string str = id;
            char[] separator = new char[] { 'Z' };
            string[] strArray = str.Split(separator);
            int num5 = strArray.Length - 1;
            for (num = 0; num <= num5; num++)
            {
                string str2 = strArray[num];
                if (str2.Length == 1)
                {
                    // A one-character piece that is not a key gives IndexOfKey -1, and GetByIndex
                    // then throws ArgumentOutOfRangeException out of this method.
                    str3 = str3 + list.GetByIndex(list.IndexOfKey(str2[0])).ToString();
                }
            }
            num2 = this.tranformacadeainte(str3);
            flag2 = false;
            num3 = (chArray2.Length - 1);
            // In-place shuffle: even positions copy the entry num2 places ahead when it exists,
            // and odd positions copy the entry num2 places behind only when num4 - num2 exceeds
            // num2. Because the shuffle works in place, a later position can copy a value that was
            // already overwritten. With num2 0 every entry copies itself, so nothing changes.
            for (num4 = 0; num4 <= num3; num4++)
            {
                if (!flag2)
                {
                    if ((num4 + num2) < chArray2.Length)
                    {
                        chArray2[num4] = chArray2[num4 + num2];
                    }
                    flag2 = true;
                }
                else
                {
                    if ((num4 - num2) > num2)
                    {
                        chArray2[num4] = chArray2[num4 - num2];
                    }
                    flag2 = false;
                }
            }
            str5 = "";
            int i = 0, j = 4;
            // Takes positions 0, 4, ..., 28 of the 36 entries (k stays below 32), which gives 8
            // characters.
            for (int k = i, loopTo5 = chArray2.Length - j; k < loopTo5; k = k + j)
            {
                str5 = str5 + chArray2[k].ToString();
            }
            str6 = num2.ToString();
            chArray3 = str6.ToCharArray();
            string str7 = "";
            char[] chArray4 = chArray3;
            for (int l = 0; l < chArray4.Length; l++)
            {
                char c = chArray4[l];
                // Writes num2 back digit by digit as keyed pieces, each followed by "Z", which is
                // the form the split at the top reads.
                str7 = str7 + list.GetKey(list.IndexOfValue(c)).ToString() + "Z";
            }
            str4 = str7 + str5;
            if (str4 == id)
            {
                flag = true;
            }
            return flag;
        }
        /// <summary>
        /// Upper-cases entrada and draws numrandom from 0 up to, but not including, 37 minus the
        /// length of entrada (for "abc" that is 0 to 33). It shuffles the alphabet as Probarid does
        /// and returns numrandom written with one letter per digit, so one or two letters. A null
        /// entrada, or one longer than 37 characters (the upper bound of Next falls below 0),
        /// throws inside the try and ends in the catch.
        /// </summary>
        public string GeneraSerial(string entrada)
        {
            char[] ConjuntoHott;
            Random num6;
            int numrandom;
            bool salta;
            int loopTo;
            int i;
            int contador;
            int max;
            string PosicionSerial;
            string des, SerialRetorno;
            char[] numerochar;
            SortedList list;
            string GeneraSerial;
            try
            {
                entrada = entrada.ToUpper();
                ConjuntoHott = new char[] { ' ', 'A', 'B', 'C', 'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R', 'S', 'T', 'U', 'V', 'W', 'X', 'Y', '0', '1', '2', '3', '4', '5', '6', '7', '8', '9' };
                num6 = new Random();
                numrandom = num6.Next(0, (ConjuntoHott.Length - (entrada.Length - 1)));
                string str2 = ConjuntoHott[numrandom].ToString();
                salta = false;
                loopTo = (ConjuntoHott.Length - 1);
                for (i = 0; i <= loopTo; i++)
                {
                    if (!salta)
                    {
                        if ((i + numrandom) < ConjuntoHott.Length)
                        {
                            ConjuntoHott[i] = ConjuntoHott[i + numrandom];
                        }
                        salta = true;
                    }
                    else
                    {
                        if ((i - numrandom) > numrandom)
                        {
                            ConjuntoHott[i] = ConjuntoHott[i - numrandom];
                        }
                        salta = false;
                    }
                }
                des = "";
                max = (ConjuntoHott.Length - 6);
                contador = 4;
                for (i = 0; i <= max; i = (i + contador))
                {
                    des = (des + ConjuntoHott[i].ToString());
                }
                PosicionSerial = "";
                SerialRetorno = numrandom.ToString();
                numerochar = SerialRetorno.ToCharArray();
                // Each letter here maps to a different digit and all ten digits appear, so
                // IndexOfValue finds exactly one key for any digit of numrandom.
                list = new SortedList();
                list.Add('C', '0');
                list.Add('J', '1');
                list.Add('E', '2');
                list.Add('K', '3');
                list.Add('G', '4');
                list.Add('H', '5');
                list.Add('I', '6');
                list.Add('L', '7');
                list.Add('N', '8');
                list.Add('O', '9');
                char[] chArray = numerochar;
                for (i = 0; i < chArray.Length; i++)
                {
                    char k = chArray[i];
                    PosicionSerial = (PosicionSerial + list.GetKey(list.IndexOfValue(k)).ToString());
                }

                SerialRetorno = PosicionSerial;
                GeneraSerial = SerialRetorno;
            }
            catch (Exception exception)
            {
                Exception ex = exception;
                // The failure goes to trampa with code 1 and the message plus source, and the
                // fixed code is returned so the caller still gets a string.
                this.trampa(1, ex.Message + ex.Source);
                GeneraSerial = "9854632";
            }
            return GeneraSerial;
        }
        /// <summary>
        /// Returns "" when no exception occurs; on an exception it logs through trampa and returns
        /// the same fixed code as the overload.
        /// </summary>
        public string GeneraSerial()
        {
            Random random;
            int num;
            try
            {
                random = new Random();
                num = random.Next(1000);
                return "";
            }
            catch (Exception exception)
            {
                Exception ex = exception;
                this.trampa(1, ex.Message + ex.Source);
                return "9854632";
            }
        }
    }
}
