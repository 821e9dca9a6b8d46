using System.Collections;
using System.Resources;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic.CompilerServices;

namespace CitizenRes
{
    /// <summary>
    /// COM class the host creates by ProgId to look up the Citizen strings by their English text
    /// (_StringLocalization, VB6LocalizationForms and ESPRITResouceUtility are 036's).
    /// </summary>
    [ProgId("CitizenRes.StringLocalization")]
    [ClassInterface(ClassInterfaceType.None)]
    public class StringLocalization : _StringLocalization
    {
        private const int LanguageEnglish = 0;
        private Hashtable ResourceTable;

        public int DefaultLanguage { get; set; }

        public void LocalizeAllVBControls(ref object VBForm)
        {
            VB6LocalizationForms.LocalizeAllControls(ref VBForm);
        }

        public string GetStrings(string LookUpString)
        {
            return ReturnString(LookUpString);
        }

        /// <summary>
        /// DefaultLanguage must be set first: the culture, the lookup table and the fonts follow it.
        /// </summary>
        public void Initialize()
        {
            My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(DefaultLanguage);
            GetHashTable();
            VB6LocalizationForms.Initialize(DefaultLanguage);
        }

        /// <summary>
        /// Reverse table from English text to resource key; the first key of a repeated text wins.
        /// </summary>
        private void GetHashTable()
        {
            ResourceManager rm = My.Resources.Resources.ResourceManager;
            IDictionaryEnumerator entries = rm.GetResourceSet(ESPRITResouceUtility.GetCultureFromEspLangauge(LanguageEnglish), true, true).GetEnumerator();
            ResourceTable = new Hashtable();
            while (entries.MoveNext())
            {
                if (!ResourceTable.ContainsKey(entries.Value))
                    ResourceTable.Add(entries.Value, entries.Key);
            }
        }

        /// <summary>
        /// The text in the chosen culture, or the input unchanged when no resource has that English text.
        /// </summary>
        private string ReturnString(object LookUpString)
        {
            if (ResourceTable == null)
                GetHashTable();
            if (LookUpString != null && ResourceTable.ContainsKey(LookUpString))
                return My.Resources.Resources.ResourceManager.GetString(Conversions.ToString(ResourceTable[LookUpString]), My.Resources.Resources.Culture);
            return Conversions.ToString(LookUpString);
        }
    }
}
