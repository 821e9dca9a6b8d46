/*
 * Holds one process-wide font setting for the chosen language and applies it to late-bound forms.
 * Initialize fills the static m_Lang from a language ID. LocalizeAllControls later copies its
 * charset, name and size onto a form and each of its controls. Because
 * StringLocalization.Initialize calls Initialize, the fonts reflect the last ID passed, shared by
 * every instance.
 */
namespace MacroRecorderRes {
    public class VB6LocalizationForms {
        #region " Language info"

        /// <summary>
        /// Font settings for one language. LocalizeAllControls reads FontCharSet, FontName and
        /// FontSize, but not CodePage or name.
        /// </summary>
        internal struct LanguageData {
            public long CodePage;
            public string FontName;
            public long FontSize;
            public long FontCharSet;
            public string name;
        }

        #endregion

        /// <summary>
        /// Static, so all callers share it. Until Initialize is first called with an ID from 0 to
        /// 14, it holds default values: a null font name and zero for size and charset.
        /// </summary>
        internal static LanguageData m_Lang;
        private const string DEFAULT_FONT = "Arial";




        //Applies the language font to a form and all its controls
        internal static void LocalizeAllControls(ref object VBForm) {
            // Members are bound at run time, so a missing Font or Controls member shows up only as
            // an exception, which the handlers below swallow.
            dynamic form = VBForm;
            // Default Test
            try {

                // If one of these assignments throws, the later ones in this block are skipped.
                // For example, a failing Charset leaves the form's name and size unchanged. The
                // controls are still processed.
                form.Font.Charset = m_Lang.FontCharSet;
                form.Font.name = m_Lang.FontName;
                form.Font.Size = m_Lang.FontSize;
            } catch ( System.Exception ex ) {
            }



            try {
                int i = 0;
                // Controls is indexed from 0 to count - 1, so with no controls lastIndex is -1 and
                // the loop body never runs. If the form has no Controls member, the outer handler
                // catches the error and only the form's own font is changed.
                int lastIndex = (int)(form.Controls.count - 1);

                for (i = 0; i <= lastIndex; i++) {
                    // Each control has its own try, so a control without a Font property is
                    // skipped and the loop moves on to the next one.
                    try {
                        dynamic o;
                        o = form.Controls.item(i);

                        o.Font.Charset = m_Lang.FontCharSet;
                        o.Font.name = m_Lang.FontName;
                        o.Font.Size = m_Lang.FontSize;
                    }
                    catch ( System.Exception ex ) {
                    }
                }
            }
            catch ( System.Exception ex ) {
            }
        }

        /// <summary>
        /// Sets all five fields for IDs 0 to 14. There is no default case, so any other ID leaves
        /// m_Lang as it was. IDs 0 to 4, 12 and 13 share Arial size 8 with charset 0 and code page
        /// 1252. IDs 8, 10, 11 and 14 use Arial size 8 with their own charset. IDs 5, 6, 7 and 9
        /// use the font named in their case at size 9. For example, 9 gives size 9, charset 129 and
        /// code page 949.
        /// </summary>
        internal static void Initialize(int EspritLanguageId) {
            switch (EspritLanguageId) {
                case 0:
                    m_Lang.CodePage = 1252L;
                    m_Lang.name = "ENGLISH";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 0L;
                    break;
                case 1:
                    m_Lang.CodePage = 1252L;
                    m_Lang.name = "FRENCH";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 0L;
                    break;
                case 2:
                    m_Lang.CodePage = 1252L;
                    m_Lang.name = "ITALIAN";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 0L;
                    break;
                case 3:
                    m_Lang.CodePage = 1252L;
                    m_Lang.name = "SPANISH";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 0L;
                    break;
                case 4:
                    m_Lang.CodePage = 1252L;
                    m_Lang.name = "GERMAN";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 0L;
                    break;
                case 5:
                    m_Lang.CodePage = 932L;
                    m_Lang.name = "JAPANESE";
                    m_Lang.FontName = "ＭＳ Ｐゴシック";
                    m_Lang.FontSize = 9L;
                    m_Lang.FontCharSet = 128L;
                    break;
                case 6:
                    m_Lang.CodePage = 950L;
                    m_Lang.name = "CHINESETAIWAN";
                    m_Lang.FontName = "新細明體";
                    m_Lang.FontSize = 9L;
                    m_Lang.FontCharSet = 136L;
                    break;
                case 7:
                    m_Lang.CodePage = 936L;
                    m_Lang.name = "CHINESEPRC";
                    m_Lang.FontName = "宋体";
                    m_Lang.FontSize = 9L;
                    m_Lang.FontCharSet = 134L;
                    break;
                case 8:
                    m_Lang.CodePage = 1254L;
                    m_Lang.name = "TURKISH";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 162L;
                    break;
                case 9:
                    m_Lang.CodePage = 949L;
                    m_Lang.name = "KOREAN";
                    m_Lang.FontName = "굴림";
                    m_Lang.FontSize = 9L;
                    m_Lang.FontCharSet = 129L;
                    break;
                case 10:
                    m_Lang.CodePage = 1250L;
                    m_Lang.name = "POLISH";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 238L;
                    break;
                case 11:
                    m_Lang.CodePage = 1250L;
                    m_Lang.name = "CZECH";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 238L;
                    break;
                case 12:
                    m_Lang.CodePage = 1252L;
                    m_Lang.name = "SWEDISH";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 0L;
                    break;
                case 13:
                    m_Lang.CodePage = 1252L;
                    m_Lang.name = "PORTUGUESE";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 0L;
                    break;
                case 14:
                    m_Lang.CodePage = 1251L;
                    m_Lang.name = "RUSSIAN";
                    m_Lang.FontName =  DEFAULT_FONT;
                    m_Lang.FontSize = 8L;
                    m_Lang.FontCharSet = 204L;

                    break;
            }
        }
    }
}
