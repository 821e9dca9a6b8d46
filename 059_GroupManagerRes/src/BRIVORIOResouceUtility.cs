/*
 * Turns the application's own language numbers (0 to 14) into .NET CultureInfo objects, and copies
 * embedded resources of this assembly out to disk. StringLocalization calls
 * GetCultureFromEspLangauge when it picks the resource culture, and it uses the same numbering as
 * VB6LocalizationForms.Initialize. ExtractEmbeddedFile gets the assembly's simple name from
 * GetNamespace and uses it to build the manifest resource name. It then reads the whole stream
 * into memory and writes it to a file of the same name in a folder that must already exist.
 */
using System;

namespace GroupManagerRes
{
    public class BRIVORIOResouceUtility
    {
        /// <summary>
        /// Windows culture identifiers (LCIDs) by language. Only English is referenced by name, as
        /// the fallback culture; the switch below writes the other values as literals.
        /// </summary>
        internal enum CultureLCID
        {
            English = 9,
            Chinese_PeoplesRepublicofChina = 0x804,
            Chinese_Taiwan = 0x404,
            Czech = 5,
            French = 12,
            German = 7,
            Italian = 16,
            Japanese = 17,
            Korean = 18,
            Polish = 21,
            Russian = 0x19,
            Spanish = 10,
            Swedish = 0x1d,
            Turkish = 0x1f,
            PortugueseBrazil = 0x416
        }

        public BRIVORIOResouceUtility()
        {
        }

        /// <summary>
        /// Maps a language number to a culture by its LCID. For example, 1 yields CultureInfo(12),
        /// the CultureLCID.French value, and 13 yields 0x416, the PortugueseBrazil value.
        /// </summary>
        public static System.Globalization.CultureInfo GetCultureFromEspLangauge(int BrivorioLanguageId)
        {
            switch (BrivorioLanguageId)
            {
                case 0:
                    return new System.Globalization.CultureInfo(9);

                case 1:
                    return new System.Globalization.CultureInfo(12);

                case 2:
                    return new System.Globalization.CultureInfo(0x10);

                case 3:
                    return new System.Globalization.CultureInfo(10);

                case 4:
                    return new System.Globalization.CultureInfo(7);

                case 5:
                    return new System.Globalization.CultureInfo(0x11);

                case 6:
                    return new System.Globalization.CultureInfo(0x404);

                case 7:
                    return new System.Globalization.CultureInfo(0x804);

                case 8:
                    return new System.Globalization.CultureInfo(0x1f);

                case 9:
                    return new System.Globalization.CultureInfo(0x12);

                case 10:
                    return new System.Globalization.CultureInfo(0x15);

                case 11:
                    return new System.Globalization.CultureInfo(5);

                case 12:
                    return new System.Globalization.CultureInfo(0x1d);

                case 13:
                    return new System.Globalization.CultureInfo(0x416);

                case 14:
                    return new System.Globalization.CultureInfo(0x19);
            }
            // Any number outside 0 to 14, including a negative one, falls through to English
            // instead of throwing.
            return new System.Globalization.CultureInfo((int)CultureLCID.English);
        }

        /// <summary>
        /// Returns the executing assembly's simple name, which ExtractEmbeddedFile uses as the
        /// prefix of manifest resource names.
        /// </summary>
        internal static string GetNamespace()
        {
            return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString();
        }

        internal static void ExtractEmbeddedFile(string EmbbeddedFileName, string OutputFolder)
        {
            byte[] b;
            System.IO.DirectoryInfo d = new System.IO.DirectoryInfo(OutputFolder);
            // The folder is never created here. A missing folder throws DirectoryNotFoundException
            // before any resource is opened.
            if (d.Exists == false)
            {
                throw new System.IO.DirectoryNotFoundException("Folder " + OutputFolder + " does not exist.");
            }

            long l;
            System.IO.FileStream s = null;
            System.IO.Stream S;
            try
            {
                // The resource name is the assembly name, a dot, then the file name, so Setup.ini
                // embedded in assembly GroupManagerRes is looked up as GroupManagerRes.Setup.ini.
                // If no such resource exists, GetManifestResourceStream returns null, the Length
                // access throws, and that exception goes to the caller.
                S = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream((GetNamespace() + "." + EmbbeddedFileName));
                l = S.Length;
            }
            catch (Exception ex)
            {
                System.Exception E = ex;
                throw E;
            }

            try
            {
                // The buffer is one byte longer than the stream, but only the first l bytes are
                // read and later written, so the extra byte never reaches the file.
                b = new byte[(int)(S.Length + 1)];
                S.Read(b, 0, (int)l);
                S.Close();
            }
            catch (Exception ex)
            {
                System.Exception E = ex;
                S.Close();
                throw E;
            }

            try
            {
                // FileMode.Create overwrites an existing file of that name. The output stream is
                // closed on both the success path and the failure path.
                s = new System.IO.FileStream(OutputFolder + @"\" + EmbbeddedFileName, System.IO.FileMode.Create);
                s.Write(b, 0, (int)l);
                s.Close();
            }
            catch (Exception ex)
            {
                if (s != null) s.Close();
                System.Exception E = ex;
                throw E;
            }
        }
    }
}
