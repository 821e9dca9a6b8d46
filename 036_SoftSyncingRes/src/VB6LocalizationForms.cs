/*
 * Applies language-specific font settings to VB6 forms through late-bound COM calls. Initialize
 * fills the shared static m_Lang from an Esprit language id. LocalizeAllControls later copies its
 * charset, font name and size onto the form's Font, and then onto the Font of each control in the
 * form's Controls collection. StringLocalization.Initialize makes the Initialize call. Until it
 * runs, m_Lang holds default values: a null name and zero size and charset.
 */
using Microsoft.VisualBasic.CompilerServices;

namespace SoftSyncingRes
{
    public class VB6LocalizationForms
    {
        private const string DEFAULT_FONT = "Arial";

        /// <summary>
        /// LocalizeAllControls reads only FontCharSet, FontName and FontSize. CodePage and name are
        /// stored alongside them.
        /// </summary>
        internal struct LanguageData
        {
            public long CodePage;
            public string FontName;
            public long FontSize;
            public long FontCharSet;
            public string name;
        }

        /// <summary>
        /// One static instance is shared by all callers, so a later Initialize call changes the
        /// settings for every form localized after it.
        /// </summary>
        internal static LanguageData m_Lang;

        /// <summary>
        /// Properties are set late-bound by name, so any object exposing Font and Controls works.
        /// Failures are swallowed, so a form lacking those members is left unchanged and no error
        /// reaches the caller.
        /// </summary>
        public static void LocalizeAllControls(ref object VBForm)
        {
            try
            {
                // Charset is set first, then name and size. If any of the three fails, the
                // remaining form-level assignments are skipped, but the control loop below still
                // runs.
                NewLateBinding.LateSetComplex(NewLateBinding.LateGet(VBForm, null, "Font", new object[0], null, null, null), null, "Charset", new object[] { m_Lang.FontCharSet }, null, null, false, true);
                NewLateBinding.LateSetComplex(NewLateBinding.LateGet(VBForm, null, "Font", new object[0], null, null, null), null, "name", new object[] { m_Lang.FontName }, null, null, false, true);
                NewLateBinding.LateSetComplex(NewLateBinding.LateGet(VBForm, null, "Font", new object[0], null, null, null), null, "Size", new object[] { m_Lang.FontSize }, null, null, false, true);
            }
            catch
            {
            }

            try
            {
                // Controls.count is read once. For example, a count of 5 gives lastIndex 4 and
                // indices 0 through 4, while a count of 0 gives -1 and the loop body never runs.
                object controlCount = NewLateBinding.LateGet(NewLateBinding.LateGet(VBForm, null, "Controls", new object[0], null, null, null), null, "count", new object[0], null, null, null);
                int lastIndex = Conversions.ToInteger(Operators.SubtractObject(controlCount, 1));
                for (int c = 0; c <= lastIndex; c++)
                {
                    // Each control has its own try block, so a control that rejects a Font
                    // assignment stops only its own remaining steps, not the other controls.
                    try
                    {
                        // The Controls collection is fetched again on every pass and indexed by
                        // the loop's position, starting at 0.
                        object controls = NewLateBinding.LateGet(VBForm, null, "Controls", new object[0], null, null, null);
                        object objControl = NewLateBinding.LateGet(controls, null, "item", new object[] { c }, null, null, null);
                        NewLateBinding.LateSetComplex(NewLateBinding.LateGet(objControl, null, "Font", new object[0], null, null, null), null, "Charset", new object[] { m_Lang.FontCharSet }, null, null, false, true);
                        NewLateBinding.LateSetComplex(NewLateBinding.LateGet(objControl, null, "Font", new object[0], null, null, null), null, "name", new object[] { m_Lang.FontName }, null, null, false, true);
                        NewLateBinding.LateSetComplex(NewLateBinding.LateGet(objControl, null, "Font", new object[0], null, null, null), null, "Size", new object[] { m_Lang.FontSize }, null, null, false, true);
                    }
                    catch
                    {
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Ids use the same 0 to 14 numbering as GetCultureFromEspLangauge. An id outside that
        /// range matches no case and leaves m_Lang as it was, whereas the culture mapping falls
        /// back to English.
        /// </summary>
        public static void Initialize(int EspritLanguageId)
        {
            switch (EspritLanguageId)
            {
                // The Western European cases share code page 1252, Arial at size 8 and charset 0,
                // the GDI ANSI character set.
                case 0: // English
                    m_Lang.CodePage = 1252;  // ISO 8859-1 Latin I
                    m_Lang.name = "ENGLISH";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 0;
                     break;
                case 1: // French
                    m_Lang.CodePage = 1252;  // ISO 8859-1 Latin I
                    m_Lang.name = "FRENCH";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 0;
                     break;
                case 2: // Italian
                    m_Lang.CodePage = 1252;  // ISO 8859-1 Latin I
                    m_Lang.name = "ITALIAN";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 0;
                     break;
                case 3: // Spanish
                    m_Lang.CodePage = 1252;  // ISO 8859-1 Latin I
                    m_Lang.name = "SPANISH";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 0;
                     break;
                case 4: // German
                    m_Lang.CodePage = 1252;  // ISO 8859-1 Latin I
                    m_Lang.name = "GERMAN";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 0;
                    break;
                // The East Asian cases use a locale-specific font at size 9 with that script's GDI
                // charset: 128 here, then 136, 134 and 129.
                case 5: // Japanese
                    m_Lang.CodePage = 932;  // Japanese Shift-JIS
                    m_Lang.name = "JAPANESE";
                    m_Lang.FontName = "ＭＳ Ｐゴシック";
                    m_Lang.FontSize = 9;
                    m_Lang.FontCharSet = 128;
                    break;
                case 6: // Chinese (Taiwan)
                    m_Lang.CodePage = 950;  // Taiwan Big-5
                    m_Lang.name = "CHINESETAIWAN";
                    m_Lang.FontName = "新細明體";
                    m_Lang.FontSize = 9;
                    m_Lang.FontCharSet = 136;
                    break;
                case 7: // Chinese (PRC)
                    m_Lang.CodePage = 936;  // PRC GBK
                    m_Lang.name = "CHINESEPRC";
                    m_Lang.FontName = "宋体";
                    m_Lang.FontSize = 9;
                    m_Lang.FontCharSet = 134;
                     break;
                // Turkish, Polish, Czech and Russian keep Arial at size 8 and change only the
                // charset (162, 238 and 204), each paired with its own code page.
                case 8: // Turkish
                    m_Lang.CodePage = 1254;  // ISO 8859-9
                    m_Lang.name = "TURKISH";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 162;
                     break;
                case 9: // Korean
                     m_Lang.CodePage = 949;  // Korean Wansung
                    m_Lang.name = "KOREAN";
                    m_Lang.FontName = "굴림";
                    m_Lang.FontSize = 9;
                    m_Lang.FontCharSet = 129;
                     break;
                case 10: // Polish
                    m_Lang.CodePage =  1250;  // ISO 8859-2
                    m_Lang.name = "POLISH";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 238;
                     break;
                case 11: // Czech
                    m_Lang.CodePage = 1250;  // ISO 8859-2
                    m_Lang.name = "CZECH";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 238;
                     break;
                case 12: // Swedish
                    m_Lang.CodePage = 1252;  // ISO 8859-1 Latin I
                    m_Lang.name = "SWEDISH";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 0;
                     break;
                case 13: // Portuguese (Brazil)
                    m_Lang.CodePage = 1252;  // ISO 8859-1 Latin I
                    m_Lang.name = "PORTUGUESE";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 0;
                     break;
                case 14: // Russian
                    m_Lang.CodePage = 1251;  // ISO 8859-5
                    m_Lang.name = "RUSSIAN";
                    m_Lang.FontName = "Arial";
                    m_Lang.FontSize = 8;
                    m_Lang.FontCharSet = 204;
                     break;
            }
        }
    }
}
