/*
 * Converts between three ways of naming a language and picks the culture the program should run
 * in. The three forms are culture names, an integer index from 0 to 17, and English language names
 * such as "german" read from an install-language registry value. GetDefaultRuntimeCulture combines
 * GetAvailableLanguages, Registry.GetRegValue and GetCultureFromInstallLanguage. It accepts the
 * requested culture, then the installed language, and otherwise falls back to "en". The index
 * tables in GetespLanguageFromCulture and GetCultureFromEspLanguage are mirror images, so a change
 * to one must be made in the other. Unrecognised input maps to index 0 or to English.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Resources;

namespace BRIVORIO.LocalizationHelper
{
    public static class Utilites
    {
        /// <summary>
        /// Matches the culture's name, from ToString, exactly and case-sensitively against 18
        /// names. A specific culture whose name is not listed gets no match, so "fr-FR" or "en-US"
        /// fall through. Example: "pt-BR" gives 13, while plain "pt" gives 0. A null cultureInfo
        /// throws.
        /// </summary>
        public static int GetespLanguageFromCulture(CultureInfo cultureInfo)
        {
            string strCulture = cultureInfo.ToString();
            switch (strCulture)
            {
                case "en":
                    {
                        return 0;
                    }
                case "fr":
                    {
                        return 1;
                    }
                case "it":
                    {
                        return 2;
                    }
                case "es":
                    {
                        return 3;
                    }
                case "de":
                    {
                        return 4;
                    }
                case "ja":
                    {
                        return 5;
                    }
                case "zh-TW":
                    {
                        return 6;
                    }
                case "zh-CN":
                    {
                        return 7;
                    }
                case "tr":
                    {
                        return 8;
                    }
                case "ko":
                    {
                        return 9;
                    }
                case "pl":
                    {
                        return 10;
                    }
                case "cs":
                    {
                        return 11;
                    }
                case "sv":
                    {
                        return 12;
                    }
                case "pt-BR":
                    {
                        return 13;
                    }
                case "ru":
                    {
                        return 14;
                    }
                case "bg":
                    {
                        return 15;
                    }
                case "hu":
                    {
                        return 16;
                    }
                case "nl-NL":
                    {
                        return 17;
                    }
                // Any other name falls to 0, the same index as "en", so an unknown culture cannot
                // be told apart from English.
                default:
                    {
                        break;
                    }
            }

            return 0;
        }

        /// <summary>
        /// Lower-cases the English language name and maps it to a culture. Example: "Portuguese
        /// (Brazil)" becomes "portuguese (brazil)" and gives pt-BR. Both an unmatched name and an
        /// empty string give "en". A null language throws.
        /// </summary>
        public static CultureInfo GetCultureFromInstallLanguage(string language)
        {
            switch (language.ToLower())
            {
                // An empty string is what GetDefaultRuntimeCulture passes when the
                // install-language value is missing, and it maps straight to English.
                case "":
                    {
                        return new CultureInfo("en");
                    }
                case "french":
                    {
                        return new CultureInfo("fr");
                    }
                case "italian":
                    {
                        return new CultureInfo("it");
                    }
                case "spanish":
                    {
                        return new CultureInfo("es");
                    }
                case "german":
                    {
                        return new CultureInfo("de");
                    }
                case "japanese":
                    {
                        return new CultureInfo("ja");
                    }
                case "chinese (taiwan)":
                    {
                        return new CultureInfo("zh-TW");
                    }
                case "chinese (prc)":
                    {
                        return new CultureInfo("zh-CN");
                    }
                case "turkish":
                    {
                        return new CultureInfo("tr");
                    }
                case "korean":
                    {
                        return new CultureInfo("ko");
                    }
                case "polish":
                    {
                        return new CultureInfo("pl");
                    }
                case "czech":
                    {
                        return new CultureInfo("cs");
                    }
                case "swedish":
                    {
                        return new CultureInfo("sv");
                    }
                case "portuguese (brazil)":
                    {
                        return new CultureInfo("pt-BR");
                    }
                case "russian":
                    {
                        return new CultureInfo("ru");
                    }
                case "bulgarian":
                    {
                        return new CultureInfo("bg");
                    }
                case "hungarian":
                    {
                        return new CultureInfo("hu");
                    }
                case "dutch":
                    {
                        return new CultureInfo("nl-NL");
                    }
                default:
                    {
                        break;
                    }
            }

            return new CultureInfo("en");
        }

        /// <summary>
        /// Inverse of GetespLanguageFromCulture for indexes 0 through 17. A negative or larger
        /// index returns "en", the same as 0.
        /// </summary>
        public static CultureInfo GetCultureFromEspLanguage(int language)
        {
            switch (language)
            {
                case 0:
                    {
                        return new CultureInfo("en");
                    }
                case 1:
                    {
                        return new CultureInfo("fr");
                    }
                case 2:
                    {
                        return new CultureInfo("it");
                    }
                case 3:
                    {
                        return new CultureInfo("es");
                    }
                case 4:
                    {
                        return new CultureInfo("de");
                    }
                case 5:
                    {
                        return new CultureInfo("ja");
                    }
                case 6:
                    {
                        return new CultureInfo("zh-TW");
                    }
                case 7:
                    {
                        return new CultureInfo("zh-CN");
                    }
                case 8:
                    {
                        return new CultureInfo("tr");
                    }
                case 9:
                    {
                        return new CultureInfo("ko");
                    }
                case 10:
                    {
                        return new CultureInfo("pl");
                    }
                case 11:
                    {
                        return new CultureInfo("cs");
                    }
                case 12:
                    {
                        return new CultureInfo("sv");
                    }
                case 13:
                    {
                        return new CultureInfo("pt-BR");
                    }
                case 14:
                    {
                        return new CultureInfo("ru");
                    }
                case 15:
                    {
                        return new CultureInfo("bg");
                    }
                case 16:
                    {
                        return new CultureInfo("hu");
                    }
                case 17:
                    {
                        return new CultureInfo("nl-NL");
                    }
                default:
                    {
                        break;
                    }
            }

            return new CultureInfo("en");
        }

        /// <summary>
        /// Get default runtime language based on a given language
        /// </summary>
        /// <param name="cultureInfo">given language</param>
        /// <returns>runtime language</returns>
        /// <remarks>
        /// Full features are supported in supported UI languages.
        /// Linguistic/culture-specific features are supported in supported culture community languages.
        /// </remarks>
        public static CultureInfo GetDefaultRuntimeCulture(CultureInfo cultureInfo)
        {
            // Scans the program folder on every call; nothing is cached.
            List<CultureInfo> availableLanguages = GetAvailableLanguages();

            // Check if given language is available
            if (true == availableLanguages.Contains(cultureInfo))
            {
                return cultureInfo;
            }

            // Get install language
            string strInstallLanguage = (string)Registry.GetRegValue(Registry.RootNode.LocalMachine,
                                                                                 "SOFTWARE\\CallaNia\\BRIVORIO\\20\\Setup",
                                                                                 "InstallLanguage",
                                                                                 "");

            // The registry read returns "" when the key or value is missing, and that maps to
            // English here. The key starts with uppercase "SOFTWARE\\", which FixKey does not
            // rewrite, so both lookups inside GetRegValue read this exact path.
            cultureInfo = GetCultureFromInstallLanguage(strInstallLanguage);

            // Check if install language is available
            if (true == availableLanguages.Contains(cultureInfo))
            {
                return cultureInfo;
            }

            // English as default language
            return new CultureInfo("en");
        }

        /// <summary>
        /// Get available languages
        /// </summary>
        /// <returns>available languages list</returns>
        public static List<CultureInfo> GetAvailableLanguages()
        {
            // Starts empty and is returned as it is when the assembly path or its folder cannot be
            // resolved, so callers never get null.
            List<CultureInfo> availableLanguages = new List<CultureInfo>();

            // Location is empty for an assembly loaded from bytes; that case yields an empty list.
            string strExecutionDir = Assembly.GetExecutingAssembly().Location;
            if (true == string.IsNullOrEmpty(strExecutionDir))
            {
                return availableLanguages;
            }

            string strPath = Path.GetDirectoryName(strExecutionDir);
            if (true == string.IsNullOrEmpty(strPath)
                || false == Directory.Exists(strPath))
            {
                return availableLanguages;
            }

            // Checks only the immediate subfolders of the assembly folder. A subfolder counts as a
            // language when it holds BrivorioResource.dll and its name builds a CultureInfo.
            String[] strLangsDir = Directory.GetDirectories(strPath);
            foreach (string dir in strLangsDir)
            {
                // Check if language directory has ESP resource .dll
                string strESPResourceDll = Path.Combine(dir, "BrivorioResource.dll");

                if (false == File.Exists(strESPResourceDll))
                {
                    continue;
                }

                // Takes the last part of the folder path and drops any text after its final dot.
                // Example: "C:\\app\\zh-TW" gives "zh-TW", while a folder named "a.b" gives "a".
                string dirName = Path.GetFileNameWithoutExtension(dir);
                if (true == string.IsNullOrEmpty(dirName))
                {
                    continue;
                }

                CultureInfo cultureInfo;
                try
                {
                    // When the CultureInfo constructor throws for a folder name, that folder is
                    // skipped and the scan goes on.
                    cultureInfo = new CultureInfo(dirName);
                    availableLanguages.Add(cultureInfo);
                }
                catch
                {
                    // Do nothing
                }
            }

            // The order follows Directory.GetDirectories, which does not promise any sorting.
            return availableLanguages;
        }
    }
}
