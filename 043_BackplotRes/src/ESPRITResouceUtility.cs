using System;
using System.Linq;
using System.Reflection;
using System.Resources;
using System.IO;

namespace BackplotRes
{
    /// <summary>
    /// Maps host language numbers to .NET cultures and copies manifest resources out to disk.
    /// </summary>
    class ESPRITResouceUtility
    {
        //Culture LCID Values
        internal enum CultureLCID : int
        {
            /// <summary>
            /// Most values are neutral language LCIDs without a sublanguage, for example 0x000c is
            /// French rather than a regional variant. The two Chinese entries and PortugueseBrazil
            /// are specific regional LCIDs.
            /// </summary>
            Czech = 0x0005,
            Chinese_PeoplesRepublicofChina = 0x0804,
            Chinese_Taiwan = 0x0404,
            English = 0x0009,
            French = 0x000c,
            German = 0x0007,
            Italian = 0x0010,
            Japanese = 0x0011,
            Korean = 0x0012,
            Polish = 0x0015,
            Spanish = 0x000a,
            Swedish = 0x001d,
            Turkish = 0x001f,
            PortugueseBrazil = 0x0416,
            Russian = 0x0019,
        }
        /// <summary>
        /// GetCultureFromEspLangauge
        /// </summary>
        internal static System.Globalization.CultureInfo GetCultureFromEspLangauge(Int32 EspritLanguageId)
        {
        // The switch order follows the host numbering from 0 to 14. Any other number, including a
        // negative one, falls back to English. The true argument allows user overrides of the
        // culture settings.
        switch (EspritLanguageId)
        {
            case 0:	//English
                return new System.Globalization.CultureInfo((int)CultureLCID.English, true);
            case 1:	//French
                return new System.Globalization.CultureInfo((int)CultureLCID.French, true);
            case 2:	//Italian
                return new System.Globalization.CultureInfo((int)CultureLCID.Italian, true);
            case 3:	//Spanish
                return new System.Globalization.CultureInfo((int)CultureLCID.Spanish, true);
            case 4:	//German
                return new System.Globalization.CultureInfo((int)CultureLCID.German, true);
            case 5:	//Japanese
                return new System.Globalization.CultureInfo((int)CultureLCID.Japanese, true);
            case 6:	//Chinese Taiwan
                return new System.Globalization.CultureInfo((int)CultureLCID.Chinese_Taiwan, true);
            case 7:	//Chinese P. R. China
                return new System.Globalization.CultureInfo((int)CultureLCID.Chinese_PeoplesRepublicofChina, true);
            case 8:	//Turkish
                return new System.Globalization.CultureInfo((int)CultureLCID.Turkish, true);
            case 9:	//Korean
                return new System.Globalization.CultureInfo((int)CultureLCID.Korean, true);
            case 10: //Polish
                return new System.Globalization.CultureInfo((int)CultureLCID.Polish, true);
            case 11: //Czech
                return new System.Globalization.CultureInfo((int)CultureLCID.Czech, true);
            case 12: //Swedish
                return new System.Globalization.CultureInfo((int)CultureLCID.Swedish, true);
            case 13: //PortugueseBrazil
                return new System.Globalization.CultureInfo((int)CultureLCID.PortugueseBrazil, true);
            case 14: //Russian
                return new System.Globalization.CultureInfo((int)CultureLCID.Russian, true);
            default:
                return new System.Globalization.CultureInfo((int)CultureLCID.English, true);
        }
        }
        internal static string GetNamespace()
        {
            return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString();
        }
        /// <summary>
        /// Embedded file name, assembly is used to find the embedded file.
        /// </summary>
        internal static void ExtractEmbeddedFile(string EmbbeddedFileName, string OutputFolder)
        {
            //Verify the folder exists
            System.IO.DirectoryInfo directoryExists = new System.IO.DirectoryInfo(OutputFolder);
            //Error if folder doesn't exist
            if (directoryExists.Exists == false)
                throw new System.IO.DirectoryNotFoundException("Folder " + OutputFolder + " does not exist.");
            
            //place to store length of the embedded resource file
            long FileLength;
            //place to store byte[] reading the embedded file
            byte[] FileBytes;
            //file streams one for the embedded file and one the new output file
            FileStream FS = null;
            System.IO.Stream ComltFileStream;
            //get the embedded resource
            try
            {
                // Manifest resource names are the assembly name, a dot, then the file name. A name
                // that does not match returns null, and reading Length then throws
                // NullReferenceException.
                ComltFileStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(GetNamespace() + "." + EmbbeddedFileName);
                //get the length of the embedded object
                FileLength = ComltFileStream.Length;
            }
            catch (Exception ex)
            {
                // Rethrowing with throw ex resets the stack trace to this line.
                throw ex;
            }
            //Read the embedded resource into the byte[] place holder
            try
            {
                FileBytes = new byte[ComltFileStream.Length];
                // A single Read call is trusted to fill the whole buffer. The cast to int limits
                // this to resources under 2 GB.
                ComltFileStream.Read(FileBytes, 0, (int)FileLength);
                ComltFileStream.Close();
            }
            catch (Exception ex)
            {
                ComltFileStream.Close();
                throw ex;
            }
            //read the byte[] from the embedded resource and write it to a file
            try
            {
                // FileMode.Create overwrites any file already at this path. The path is the
                // folder, a backslash, then the resource file name.
                FS = new FileStream(OutputFolder + "\\" + EmbbeddedFileName, FileMode.Create);
                FS.Write(FileBytes, 0, FileBytes.Length);
                FS.Close();
            }
            catch (Exception ex)
            {
                if (FS != null) FS.Close();
                throw ex;
            }

        }

    }
}
