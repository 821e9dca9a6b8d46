/*
 * Holds font settings for one language at a time and pushes them onto a late-bound form object and
 * its controls. Initialize fills the static m_Lang record from a language number, using the same 0
 * to 14 numbering as BRIVORIOResouceUtility.GetCultureFromEspLangauge. LocalizeAllControls then
 * reads m_Lang and sets Charset, name and Size on the Font of the form and of each entry in its
 * Controls collection. All access goes through Visual Basic late binding, so the form only has to
 * expose these members at run time, and every failure is swallowed. Initialize must run first, or
 * m_Lang keeps its default zero and null values.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GroupManagerRes
{
    public class VB6LocalizationForms
    {
        /// <summary>
        /// Display settings for one language. The numbers are stored as long and passed to the
        /// late-bound property setters boxed as long.
        /// </summary>
        internal struct LanguageData
        {
            public long CodePage;
            public string name;
            public string FontName;
            public long FontSize;
            public long FontCharSet;
        }

        private const string DEFAULT_FONT = "Arial";
        /// <summary>
        /// Current settings for the whole process. Every StringLocalization instance shares them,
        /// and each Initialize call with a known number overwrites them.
        /// </summary>
        internal static VB6LocalizationForms.LanguageData m_Lang;

        public VB6LocalizationForms()
        {
        }

        /// <summary>
        /// The form's own font is set inside its own try block, so a form without a usable Font
        /// property still has its controls processed.
        /// </summary>
        public static void LocalizeAllControls(ref object VBForm)
        {
            try
            {
                NewLateBinding.LateSetComplex(Interaction.CallByName(VBForm, "Font", CallType.Get), null, "Charset", (new object[1] { m_Lang.FontCharSet }), null, null, false, true);
                NewLateBinding.LateSetComplex(Interaction.CallByName(VBForm, "Font", CallType.Get), null, "name", (new object[1] { (m_Lang.FontName) }), null, null, false, true);
                NewLateBinding.LateSetComplex(Interaction.CallByName(VBForm, "Font", CallType.Get), null, "Size", (new object[1] { (m_Lang.FontSize) }), null, null, false, true);
            }
            catch (Exception ex)
            {
            }

            object item;
            try
            {
                // The last index is Controls.count minus 1, so 3 controls give indices 0 to 2. An
                // empty collection gives -1, and the loop body never runs. If the form has no
                // Controls member, the outer catch ends the method silently.
                int lastIndex = Conversions.ToInteger(Operators.SubtractObject(NewLateBinding.LateGet(NewLateBinding.LateGet(VBForm, null, "Controls", (new object[0]), null, null, null), null, "count", (new object[0]), null, null, null), 1));
                for (int j = 0; j <= lastIndex; j++)
                {
                    // Each control has its own try block, so a control with no Font, or one that
                    // rejects a value, is skipped and the loop moves on to the next index.
                    try
                    {
                        // The Controls collection is fetched again for every item, and each item
                        // is read by its zero-based index.
                        item = NewLateBinding.LateGet(NewLateBinding.LateGet(VBForm, null, "Controls", (new object[0]), null, null, null), null, "item", (new object[1] { j }), null, null, null);
                        NewLateBinding.LateSetComplex(Interaction.CallByName(item, "Font", CallType.Get), null, "Charset", (new object[1] { m_Lang.FontCharSet }), null, null, false, true);
                        NewLateBinding.LateSetComplex(Interaction.CallByName(item, "Font", CallType.Get), null, "name", (new object[1] { (m_Lang.FontName) }), null, null, false, true);
                        NewLateBinding.LateSetComplex(Interaction.CallByName(item, "Font", CallType.Get), null, "Size", (new object[1] { (m_Lang.FontSize) }), null, null, false, true);
                    }
                    catch (Exception ex)
                    {
                    }
                }
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// A number outside 0 to 14 matches no case and leaves m_Lang unchanged.
        /// GetCultureFromEspLangauge instead falls back to English. So an unknown number keeps the
        /// previous language's fonts, or the empty defaults if none was ever set.
        /// </summary>
        public static void Initialize(int BrivorioLanguageId)
        {
            switch (BrivorioLanguageId)
            {
                case 0:
                    {
                        // Every case that uses DEFAULT_FONT uses size 8; those cases differ only
                        // in code page, name and charset value.
                        m_Lang.CodePage = 1252L;
                        m_Lang.name = "ENGLISH";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 0L;
                        break;
                    }

                case 1:
                    {
                        m_Lang.CodePage = 1252L;
                        m_Lang.name = "FRENCH";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 0L;
                        break;
                    }

                case 2:
                    {
                        m_Lang.CodePage = 1252L;
                        m_Lang.name = "ITALIAN";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 0L;
                        break;
                    }

                case 3:
                    {
                        m_Lang.CodePage = 1252L;
                        m_Lang.name = "SPANISH";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 0L;
                        break;
                    }

                case 4:
                    {
                        m_Lang.CodePage = 1252L;
                        m_Lang.name = "GERMAN";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 0L;
                        break;
                    }

                case 5:
                    {
                        // The cases for numbers 5, 6, 7 and 9 each name their own font and use
                        // size 9 instead of 8, with their own code page and charset values.
                        m_Lang.CodePage = 932L;
                        m_Lang.name = "JAPANESE";
                        m_Lang.FontName = ("ＭＳ Ｐゴシック");
                        m_Lang.FontSize = 9L;
                        m_Lang.FontCharSet = 128L;
                        break;
                    }

                case 6:
                    {
                        m_Lang.CodePage = 950L;
                        m_Lang.name = "CHINESETAIWAN";
                        m_Lang.FontName = ("新細明體");
                        m_Lang.FontSize = 9L;
                        m_Lang.FontCharSet = 136L;
                        break;
                    }

                case 7:
                    {
                        m_Lang.CodePage = 936L;
                        m_Lang.name = "CHINESEPRC";
                        m_Lang.FontName = ("宋体");
                        m_Lang.FontSize = 9L;
                        m_Lang.FontCharSet = 134L;
                        break;
                    }

                case 8:
                    {
                        // Number 8 pairs here with culture 0x1f, the CultureLCID.Turkish value, in
                        // GetCultureFromEspLangauge. A language added to only one of the two
                        // switches gets English strings there or unchanged fonts here.
                        m_Lang.CodePage = 1254L;
                        m_Lang.name = "TURKISH";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 162L;
                        break;
                    }

                case 9:
                    {
                        m_Lang.CodePage = 949L;
                        m_Lang.name = "KOREAN";
                        m_Lang.FontName = ("굴림");
                        m_Lang.FontSize = 9L;
                        m_Lang.FontCharSet = 129L;
                        break;
                    }

                case 10:
                    {
                        m_Lang.CodePage = 1250L;
                        m_Lang.name = "POLISH";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 238L;
                        break;
                    }

                case 11:
                    {
                        m_Lang.CodePage = 1250L;
                        m_Lang.name = "CZECH";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 238L;
                        break;
                    }

                case 12:
                    {
                        m_Lang.CodePage = 1252L;
                        m_Lang.name = "SWEDISH";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 0L;
                        break;
                    }

                case 13:
                    {
                        m_Lang.CodePage = 1252L;
                        m_Lang.name = "PORTUGUESE";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 0L;
                        break;
                    }

                case 14:
                    {
                        m_Lang.CodePage = 1251L;
                        m_Lang.name = "RUSSIAN";
                        m_Lang.FontName = (DEFAULT_FONT);
                        m_Lang.FontSize = 8L;
                        m_Lang.FontCharSet = 204L;
                        break;
                    }
            }
        }
    }
}
