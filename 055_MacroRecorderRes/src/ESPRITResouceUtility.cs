/*
 * Supplies resource helpers: a fixed mapping from the host's numeric language IDs to .NET
 * cultures, and a routine that copies an embedded manifest resource to a folder on disk.
 * GetNamespace provides the assembly name that ExtractEmbeddedFile puts in front of the resource
 * name. StringLocalization uses the culture mapping both to pick the display culture and to load
 * the English resource set.
 */
using System;
using System.IO;
using System.Reflection;
using System.Globalization;

namespace MacroRecorderRes {
    internal class ESPRITResouceUtility {
        /// <summary>
        /// Windows LCIDs, which the mapping below passes to the CultureInfo(int) constructor.
        /// </summary>
        internal enum CultureLCID : int {
            Czech = 5,
            Chinese_PeoplesRepublicofChina = 2052,
            Chinese_Taiwan = 1028,
            English = 9,
            French = 12,
            German = 7,
            Italian = 16,
            Japanese = 17,
            Korean = 18,
            Polish = 21,
            Spanish = 10,
            Swedish = 29,
            Turkish = 31,
            PortugueseBrazil = 1046,
            Russian = 25
        }
        /// <summary>
        /// IDs 0 to 14 each map to one culture, e.g. 7 gives LCID 2052. Any other ID, negative ones
        /// included, falls back to English, like 0.
        /// </summary>
        internal static CultureInfo GetCultureFromEspLangauge(int EspritLanguageId) {
            switch (EspritLanguageId) {
                case 0:
                    return new CultureInfo((int)CultureLCID.English);
                case 1:
                    return new CultureInfo((int)CultureLCID.French);
                case 2:
                    return new CultureInfo((int)CultureLCID.Italian);
                case 3:
                    return new CultureInfo((int)CultureLCID.Spanish);
                case 4:
                    return new CultureInfo((int)CultureLCID.German);
                case 5:
                    return new CultureInfo((int)CultureLCID.Japanese);
                case 6:
                    return new CultureInfo((int)CultureLCID.Chinese_Taiwan);
                case 7:
                    return new CultureInfo((int)CultureLCID.Chinese_PeoplesRepublicofChina);
                case 8:
                    return new CultureInfo((int)CultureLCID.Turkish);
                case 9:
                    return new CultureInfo((int)CultureLCID.Korean);
                case 10:
                    return new CultureInfo((int)CultureLCID.Polish);
                case 11:
                    return new CultureInfo((int)CultureLCID.Czech);
                case 12:
                    return new CultureInfo((int)CultureLCID.Swedish);
                case 13:
                    return new CultureInfo((int)CultureLCID.PortugueseBrazil);
                case 14:
                    return new CultureInfo((int)CultureLCID.Russian);
                default:
                    return new CultureInfo((int)CultureLCID.English);
            }
        }
        /// <summary>
        /// Gives the assembly's simple name, read at run time, so renaming the assembly changes the
        /// resource name that ExtractEmbeddedFile looks up.
        /// </summary>
        internal static string GetNamespace() {
            return Assembly.GetExecutingAssembly().GetName().Name.ToString();
        }
        /// <summary>
        /// Writes the resource named "&lt;assembly name&gt;.&lt;EmbbeddedFileName&gt;" to
        /// OutputFolder\EmbbeddedFileName, creating the file or overwriting it. For example,
        /// "a.txt" in assembly "X" is read from "X.a.txt". The folder is checked first, so nothing
        /// is read for a bad path.
        /// </summary>
        internal static void ExtractEmbeddedFile(string EmbbeddedFileName, string OutputFolder) {
            byte[] resourceBuffer;
            DirectoryInfo folderInfo = new DirectoryInfo(OutputFolder);
            if (!folderInfo.Exists) {
                throw new DirectoryNotFoundException("Folder " + OutputFolder + " does not exist.");
            }

            long resourceLength;
            

            System.IO.Stream resourceReader;

            try {
                resourceReader = Assembly.GetExecutingAssembly().GetManifestResourceStream(GetNamespace() + "." + EmbbeddedFileName);
                resourceLength = resourceReader.Length;
            } catch (Exception ex) {
                throw ex;
            }


            // Buffer to lead the data into

            try {
                // The checked cast throws OverflowException for a resource over int.MaxValue bytes
                // rather than wrapping to a negative size. The catch below closes the stream
                // before rethrowing.
                resourceBuffer = new byte[checked((int)resourceReader.Length)];

                _ = resourceReader.Read(resourceBuffer, 0, (int)resourceLength);
                resourceReader.Close();
            } catch (Exception ex) {
                resourceReader.Close();

                throw ex;
            }

            FileStream writeStream = null;
            try {
                // Now write the file 
                writeStream = new FileStream(OutputFolder + "\\" + EmbbeddedFileName, FileMode.Create);

                // If the write fails, the file stream is closed before the exception is rethrown,
                // provided it was opened.
                writeStream.Write(resourceBuffer, 0, resourceBuffer.Length);
                writeStream.Close();
            } catch (Exception ex) {
                if (writeStream != null) writeStream.Close();

                throw ex;
            }

        }




    }
}
