/*
 * Exposes string localization to COM clients through the IDispatch interface _StringLocalization.
 * A caller sets DefaultLanguage and then calls Initialize. Initialize picks the display culture,
 * builds a table from English text back to resource keys, and loads font settings in
 * VB6LocalizationForms. After that, GetStrings turns English text into the chosen culture's
 * string, and LocalizeAllVBControls applies the loaded fonts to a form.
 */
using System.Text;
using System.Runtime.InteropServices;
using System.Reflection;
using System.Resources;
using System.Collections;
using MacroRecorderRes.My.Resources;
using Microsoft.VisualBasic.CompilerServices;

namespace MacroRecorderRes {
    [Guid("83BC4670-73B8-43cd-BAE2-E9D3F3C511C6"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]

    public interface _StringLocalization {

        [DispId(1)]
        int DefaultLanguage { get; set; }
        string GetStrings(string LookUpString);
        void LocalizeAllVBControls(ref object VBForm);
        void Initialize();
    }

    /// <summary>
    /// ClassInterfaceType.None means COM clients see only _StringLocalization, so a member added to
    /// the class alone cannot be called through COM.
    /// </summary>
    [ProgId("MacroRecorderRes.StringLocalization"), Guid("84D2F6F6-DB5B-46a1-A764-40AC25578FFD"), ClassInterface(ClassInterfaceType.None)]
    public class StringLocalization : _StringLocalization {

                public void LocalizeAllVBControls(ref object VBForm) {
            VB6LocalizationForms.LocalizeAllControls(ref VBForm);
        }
        public string GetStrings(string LookUpString) {
            return this.ReturnString(LookUpString);
        }
        public void Initialize() {

            // DefaultLanguage must be set before this call. An ID outside 0 to 14 gives the
            // English culture here but leaves the font settings in VB6LocalizationForms unchanged.
            My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(this.DefaultLanguage);
            // define the useable df strings by esprit users
            this.GetHashTable();
            VB6LocalizationForms.Initialize(this.DefaultLanguage);
        }



                private int m_DefaultLanguage;
        private const int LanguageEnglish = 0;
        private Hashtable ResourceTable;

        public int DefaultLanguage {
            get {
                return this.m_DefaultLanguage;
            }
            set {
                this.m_DefaultLanguage = value;
            }
        }
        private string GetNamespace() {
            return Assembly.GetExecutingAssembly().GetName().Name.ToString();
        }

        /// <summary>
        /// Builds a table from text to key, always from the English resource set (ID 0), whatever
        /// DefaultLanguage is. When two keys hold the same English text, only the first key the
        /// enumerator yields is kept, so that text always returns that key's translation.
        /// </summary>
        private void GetHashTable() {
            ResourceTable = null;


            IDictionaryEnumerator HashTableObjectEnumerator;
            ResourceManager rm = My.Resources.Resources.ResourceManager;
            ResourceSet resourceSet = rm.GetResourceSet(ESPRITResouceUtility.GetCultureFromEspLangauge(LanguageEnglish), true, true);

            HashTableObjectEnumerator = resourceSet.GetEnumerator();

            ResourceTable = new Hashtable();
            while (HashTableObjectEnumerator.MoveNext()) {

                if (!ResourceTable.ContainsKey(HashTableObjectEnumerator.Value)) {
                    ResourceTable.Add(HashTableObjectEnumerator.Value, HashTableObjectEnumerator.Key);
                }

            }

        }



        /// <summary>
        /// Example: if the English text "Open" is stored under MacroRecorder_5, passing "Open"
        /// returns MacroRecorder_5 in Resources.Culture. Text not in the table is returned
        /// unchanged. If Initialize was skipped, Culture is null and ResourceManager uses the
        /// current UI culture.
        /// </summary>
        private string ReturnString(object LookUpString) {

            if (ResourceTable == null) {
                GetHashTable();
            }



            if (ResourceTable == null) {
                return Conversions.ToString(LookUpString);
            }


            if (ResourceTable.ContainsKey(LookUpString)) {
                string ESPResourceString;
                string testStr = "";

                testStr = Conversions.ToString(ResourceTable[LookUpString]);

                ESPResourceString = My.Resources.Resources.ResourceManager.GetString(testStr, My.Resources.Resources.Culture);
                return ESPResourceString;
            } else {
                return Conversions.ToString(LookUpString);
            }

        }

    }
}
