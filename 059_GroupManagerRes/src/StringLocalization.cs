/*
 * Exposes string translation to COM clients. A caller sets DefaultLanguage, calls Initialize, then
 * asks GetStrings to turn English text into the chosen language. Initialize sets the resource
 * culture from the language number and builds a reverse table that maps English values to resource
 * keys. It also fills the font settings in VB6LocalizationForms that LocalizeAllVBControls later
 * applies to a form. Because the culture and the font settings are static, the instance
 * initialized last decides them for every instance.
 */
namespace GroupManagerRes
{
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Resources;
    using System.Runtime.InteropServices;

    [Guid("42D88B7F-A5DB-4d8c-A2CD-51A6B3F1D292"), ClassInterface(ClassInterfaceType.None), ProgId("GroupManagerRes.StringLocalization")]
    public class StringLocalization : _StringLocalization
    {
        /// <summary>
        /// Language number (0 to 14) read by Initialize. Changing it afterwards has no effect until
        /// Initialize runs again.
        /// </summary>
        private int m_DefaultLanguage;
        private const int LanguageEnglish = 0;
        /// <summary>
        /// Maps English resource text to its resource key. It is null until GetHashTable builds it.
        /// </summary>
        private Hashtable ResourceTable;

        public void LocalizeAllVBControls(ref object VBForm)
        {
            VB6LocalizationForms.LocalizeAllControls(ref VBForm);
        }

        public string GetStrings(string LookUpString)
        {
            return this.ReturnString(LookUpString);
        }

        public void Initialize()
        {
            GroupManagerRes.My.Resources.Resources.Culture = BRIVORIOResouceUtility.GetCultureFromEspLangauge(this.DefaultLanguage);
            this.GetHashTable();
            VB6LocalizationForms.Initialize(this.DefaultLanguage);
        }

        private string GetNamespace()
        {
            return Assembly.GetExecutingAssembly().GetName().Name.ToString();
        }

        private void GetHashTable()
        {
            this.ResourceTable = null;
            // The table is built from the English resource set whatever DefaultLanguage is, so
            // lookups are always keyed by English text.
            IDictionaryEnumerator enumerator = GroupManagerRes.My.Resources.Resources.ResourceManager.GetResourceSet(BRIVORIOResouceUtility.GetCultureFromEspLangauge(LanguageEnglish), true, true).GetEnumerator();
            this.ResourceTable = new Hashtable();
            while (enumerator.MoveNext())
            {
                // When two keys hold the same English text, the first one the enumerator yields is
                // kept and later ones are skipped, so Add never meets a duplicate key.
                if (!this.ResourceTable.ContainsKey(enumerator.Value))
                {
                    this.ResourceTable.Add(enumerator.Value, enumerator.Key);
                }
            }
        }

        /// <summary>
        /// Example: if the English resource with key lblName holds "Name:", a lookup of "Name:"
        /// returns GetString("lblName") in the current Resources.Culture. Text with no English
        /// match comes back unchanged.
        /// </summary>
        private string ReturnString(object LookUpString)
        {
            if (this.ResourceTable == null)
            {
                this.GetHashTable();
            }
            if (this.ResourceTable == null)
            {
                return Conversions.ToString(LookUpString);
            }
            if (this.ResourceTable.ContainsKey(LookUpString))
            {
                return GroupManagerRes.My.Resources.Resources.ResourceManager.GetString(Conversions.ToString(this.ResourceTable[LookUpString]), GroupManagerRes.My.Resources.Resources.Culture);
            }
            return Conversions.ToString(LookUpString);
        }

        public int DefaultLanguage
        {
            get
            {
                return this.m_DefaultLanguage;
            }
            set
            {
                this.m_DefaultLanguage = value;
            }
        }
    }
}
