/*
 * Translates English UI text into the selected language by reverse lookup. Initialize sets the
 * resource culture from DefaultLanguage, builds a table mapping each English resource value back
 * to its resource key, and loads the VB6 form font settings. GetStrings then turns English text
 * into its key and reads that key's string for the current culture; text with no entry comes back
 * unchanged. DefaultLanguage must be set before Initialize, because Initialize reads it.
 */
using System;
using System.Text;
using System.Collections;
using System.Resources;
using System.Reflection;
using System.Runtime.InteropServices;

namespace SoftSyncingRes
{
    [Guid("1D281AC6-712C-471e-8DC3-BDAD873B8A1D")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _StringLocalization
    {
        string GetStrings(string LookUpString);

        void LocalizeAllVBControls( ref object VBForm);

        void Initialize();

        [DispId(1)]
        int DefaultLanguage { get; set; }
    }

    [Guid("8779ED4E-3971-4506-8E8D-1DDC10A998CC")]
    [ProgId("SoftSyncingRes.StringLocalization")]
    [ClassInterface(ClassInterfaceType.None)]
    public class StringLocalization : _StringLocalization
    {
        /// <summary>
        /// Esprit language id. GetCultureFromEspLangauge maps 0 to 14 to cultures and sends any
        /// other value to English; the field starts at 0, which is English.
        /// </summary>
        private int m_DefaultLanguage;
        private const int LanguageEnglish = 0;

        //There are some exceptions, but basically "namespace"="project name", "class name"= "Resource name"
        private Hashtable ResourceTable;

        public StringLocalization()
        {
        }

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
            My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(this.DefaultLanguage);

            GetHashTable();

            VB6LocalizationForms.Initialize(this.DefaultLanguage);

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

        private string GetNamespace()
        {
            // Retrieves the assembly's name. Used to locate embedded resources
            return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString();
        }

        /// <summary>
        /// Reads the English resource set, falling back to the neutral resources when no English
        /// one exists, and stores value to key so that English text is the lookup key. When two
        /// resources share the same English text, only the first one enumerated is kept.
        /// </summary>
        private void GetHashTable()
        {
            ResourceTable = null;
            IDictionaryEnumerator dicenum;
            ResourceManager rm = My.Resources.Resources.ResourceManager;
            ResourceSet rs = rm.GetResourceSet(ESPRITResouceUtility.GetCultureFromEspLangauge(LanguageEnglish), true, true);
            dicenum = rs.GetEnumerator();
            ResourceTable = new Hashtable();

            while (dicenum.MoveNext())
            {
                if (ResourceTable.ContainsKey(dicenum.Value) == false)
                {
                    ResourceTable.Add(dicenum.Value, dicenum.Key);
                }
            }
        }

        /// <summary>
        /// If Initialize was never called, the table is built here on first use. For example,
        /// English text found in the table yields its resource key, and that key is then read from
        /// ResourceManager in My.Resources.Resources.Culture.
        /// </summary>
        private string ReturnString(object LookUpString)
        {
            if (ResourceTable == null)
                GetHashTable();

            if (ResourceTable == null)
                return Microsoft.VisualBasic.CompilerServices.Conversions.ToString(LookUpString);

            if (ResourceTable.ContainsKey(LookUpString))
            {
                string ReturnValue;
                string rs = "";

                rs = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(ResourceTable[LookUpString]);
                ReturnValue = My.Resources.Resources.ResourceManager.GetString(rs, My.Resources.Resources.Culture);
                return ReturnValue;
            }
            else
                return Microsoft.VisualBasic.CompilerServices.Conversions.ToString(LookUpString);
        }
    }
}
