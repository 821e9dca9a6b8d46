using System;
using System.IO;
using System.Linq;

namespace SoftSyncingRes
{
    /// <summary>
    /// Helpers that turn the host's language number into a culture and copy embedded resource files
    /// to disk.
    /// </summary>
    public class ESPRITResouceUtility
    {
        // *** NOTE: These LCIDs are different from what is in 
        // Microsoft's NLS.h and MSDN
        // For example:
        // LCID_CS = &H5           ' 0x0005   // Czech (微軟 uses 0x405 for Czech, not 5.)
        // LCID_CHT = &H404        ' 0x0404   // Chinese (Traditional)
        // 
        // Thus, use the Microsoft conversion table as provided
        // in http://msdn.microsoft.com/en-us/library/aa912040.aspx
        // 
        // however change the table from HEX to decimal!
        // For example:
        // 0x405 = 1029
        // 
        // 
        // Microsoft.VisualBasic.Strings.LCIDConversion
        // http://msdn.microsoft.com/en-us/library/microsoft.visualbasic.strings.lcidconversion(v=VS.95).aspx
        // http://msdn.microsoft.com/en-us/library/system.globalization.cultureinfo.lcid.aspx

        internal enum CultureLCID
        {
            /// <summary>
            /// Values below 1000 are neutral-culture LCIDs, so they resolve to a language without a
            /// region; the trailing "use" numbers are the specific-culture LCIDs.
            /// </summary>
            Czech = 5,      // use 1029  
            Chinese_PeoplesRepublicofChina = 2052,  // use 2052  
            Chinese_Taiwan = 1028, // use 1028  
            English = 9,    // use 1033
            French = 12,    // use 1036
            German = 7,     // use 1031
            Italian = 16,   // use 1040
            Japanese = 17,  // use 1041
            Korean = 18,    // use 1042
            Polish = 21,    // use 1045
            Spanish = 10,   // use 3082
            Swedish = 29,   // use 1053
            Turkish = 31,   // use 1055
            PortugueseBrazil = 1046,    // use 1046
            Russian = 25    // use 1049
        }

        /// <summary>
        /// Maps the host's language number 0 to 14 onto a culture; any other number, including
        /// negatives, falls back to English rather than throwing.
        /// </summary>
        public static System.Globalization.CultureInfo GetCultureFromEspLangauge(int EspritLanguageId)
        {
            // These case numbers must stay in step with the ones in
            // VB6LocalizationForms.Initialize, or fonts and text will disagree about the language.
            switch (EspritLanguageId)
            {
                case 0: // English
                    return new System.Globalization.CultureInfo((int)CultureLCID.English);
                case 1: // French
                    return new System.Globalization.CultureInfo((int)CultureLCID.French);
                case 2: // Italian
                    return new System.Globalization.CultureInfo((int)CultureLCID.Italian);
                case 3: // Spanish
                    return new System.Globalization.CultureInfo((int)CultureLCID.Spanish);
                case 4: // German
                    return new System.Globalization.CultureInfo((int)CultureLCID.German);
                case 5: // Japanese
                    return new System.Globalization.CultureInfo((int)CultureLCID.Japanese);
                case 6: // Chinese (Taiwan)
                    return new System.Globalization.CultureInfo((int)CultureLCID.Chinese_Taiwan);
                case 7: // Chinese (PRC)
                    return new System.Globalization.CultureInfo((int)CultureLCID.Chinese_PeoplesRepublicofChina);
                case 8: // Turkish
                    return new System.Globalization.CultureInfo((int)CultureLCID.Turkish);
                case 9: // Korean
                    return new System.Globalization.CultureInfo((int)CultureLCID.Korean);
                case 10: // Polish
                    return new System.Globalization.CultureInfo((int)CultureLCID.Polish);
                case 11: // Czech
                    return new System.Globalization.CultureInfo((int)CultureLCID.Czech);
                case 12: // Swedish
                    return new System.Globalization.CultureInfo((int)CultureLCID.Swedish);
                case 13: // Portuguese (Brazil)
                    return new System.Globalization.CultureInfo((int)CultureLCID.PortugueseBrazil);
                case 14: // Russian
                    return new System.Globalization.CultureInfo((int)CultureLCID.Russian);
                default:
                    // make the default to be english
                    return new System.Globalization.CultureInfo((int)CultureLCID.English);
            }
        }

        /// <summary>
        /// The manifest resource name is prefixed with this assembly name, so renaming the assembly
        /// changes every embedded resource path.
        /// </summary>
        internal static string GetNamespace()
        {
            // Retrieves the assembly's name. Used to locate embedded resources
            return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString();
        }

        /// <summary>
        /// Copies an embedded resource to OutputFolder under the same file name, overwriting any
        /// existing file there; the folder must already exist.
        /// </summary>
        internal static void ExtractEmbeddedFile(string EmbbeddedFileName, string OutputFolder)
        {
            // The folder is checked first so a bad path fails with a clear message before any
            // resource is opened.
            System.IO.DirectoryInfo d = new DirectoryInfo(OutputFolder);
            if (!(d.Exists))
                throw new System.IO.DirectoryNotFoundException("Folder " + OutputFolder + " does not exist.");


            // FileLength is captured once and governs both the read and the write.
            long FileLength;
            // get the embedded file and write it to disk

            System.IO.FileStream output = null;
            System.IO.Stream input;

            try
            {
                // GetManifestResourceStream returns null for an unknown name, so a misspelled file
                // name surfaces as a NullReferenceException on the next line.
                input = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(GetNamespace() + "." + EmbbeddedFileName);
                FileLength = input.Length;
            }
            catch (Exception ex)
            {
                throw ex;
            }

            byte[] Buffer;
            try
            {
                // The buffer is one byte longer than the resource; Convert.ToInt32 throws
                // OverflowException for resources over 2 GB.
                Buffer = new byte[Convert.ToInt32(input.Length + 1)];
                // A single Read may return fewer bytes than requested, and the return value is not
                // checked.
                input.Read(Buffer, 0, Convert.ToInt32(FileLength));
                input.Close();
            }
            catch (Exception ex)
            {
                input.Close();
                throw ex;
            }

            try
            {
                // The path is built with a backslash, so OutputFolder should not end with one.
                output = new System.IO.FileStream(OutputFolder + @"\" + EmbbeddedFileName, System.IO.FileMode.Create);
                output.Write(Buffer, 0, Convert.ToInt32(FileLength));
                output.Close();
            }
            catch (Exception ex)
            {
                if (output != null) output.Close();
                throw ex;
            }
        }
    }
}
