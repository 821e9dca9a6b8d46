using System;
using System.Linq;
using System.Text;
using System.Resources;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic.CompilerServices;


namespace BackplotRes
{
    [ClassInterface(ClassInterfaceType.None)]
    [ProgId("BackplotRes.StringLocalization")]
    [Guid("7F56A6E1-CAD3-429a-B6E8-C6033AA8EE76")]
    public class StringLocalization : _StringLocalization
    {
        
        //English Lcid
        private int m_DefaultLanguage = 0;
        /// <summary>
        /// This is a host language number, not an LCID. Zero maps to the neutral English culture.
        /// </summary>
        private const int LanguageEnglish = 0;
        //Hashtable reference to culture specific resource values
        private Hashtable ResourceTable = null;
        //provide public default constructor
        public StringLocalization() { }

        /// <summary>
        /// Localize Visual Basic Controls
        /// For visual bsic this function can accept form,control or control array.
        /// Inside this function it checks the datatype, if form it can localized all controls on the form
        /// if control it will localize control, if control array it will do the control array inside for loop.
        /// </summary>
        public void LocalizeAllVBControls(ref object VBForm)
        {
            // This hands the object reference straight to the VB6 helper. Form, control and
            // control array are all handled there.
            VB6LocalizationForms.LocalizeAllControls(ref VBForm);
        }

        /// <summary>
        /// Looks and returns String
        /// Based on lookupstring
        /// </summary>
        public string GetStrings(string LookUpString)
        {
            return ReturnString(LookUpString);
        }

        /// <summary>
        /// Initialize function sets Culture info based on application language
        /// </summary>
        public void Initialize()
        {
            //Set the resource language used from the ESPRIT front end language id
            BackplotRes.My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(DefaultLanguage);
            //load the hashtable with the resource ids and values
            GetHashTable();
            //Init the object methods.
            VB6LocalizationForms.Initialize(DefaultLanguage);
        }

        //Default Language
        //0 : English
        //1 : French
        //2 : Italian
        //3 : Spanish
        //4 : German
        //5 : Japanese
        //6 : Chinese Taiwan
        //7 : Chinese P: R of China
        //8 : Turkish
        //9 : Korean
        //10 : Polish
        //11 : Czech
        //12 : Swedish
        //13 : PortugueseBrazil
        //14 : Russian

        //provide propertygets and setters
        public int DefaultLanguage
        {
            // Changing this after Initialize does not update Resources.Culture or the VB6 helper
            // until Initialize runs again.
            get { return m_DefaultLanguage; }
            set { m_DefaultLanguage = value; }
        }

        private string GetNamespace()
        {
            return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString();
        }

        /// <summary>
        /// This function uses Resource class which is the recommanded way to get resouces
        /// at run-time.
        /// </summary>
        private void GetHashTable()
        {
            //Reset everything to start
            ResourceTable = null;

            //hashtable enumerator
            IDictionaryEnumerator idict;

            ResourceManager ResManager = BackplotRes.My.Resources.Resources.ResourceManager;

            // The table is always built from language 0, the neutral culture, whatever
            // DefaultLanguage is. Its values are the English text that callers pass in.
            ResourceSet ResSet = ResManager.GetResourceSet(ESPRITResouceUtility.GetCultureFromEspLangauge(LanguageEnglish), true, true);

            idict = ResSet.GetEnumerator();

            ResourceTable = new Hashtable();

            // When two keys share the same English text, only the first one enumerated is kept. A
            // later duplicate never replaces it.
            while (idict.MoveNext())
            {
                //Make sure hashtable doesn't already contain the key/value.
                if (ResourceTable.ContainsKey(idict.Value) == false)
                {
                    //Swap Key Vlaue Intentionally swapd, so code wouldn't have to use string for lookups.
                    ResourceTable.Add(idict.Value, idict.Key);
                }
            }
        }
        /// <summary>
        /// Lookups go from English text to resource key to translated text. The table maps each
        /// neutral-culture value to its key, so the caller passes the English string itself. A null
        /// or unknown input comes back unchanged, converted with Conversions.ToString.
        /// </summary>
        private string ReturnString(object LookUpString)
        {
            //if the hashtable is null then call GetHashTable
            if (this.ResourceTable == null) this.GetHashTable();

            if (this.ResourceTable == null)
                return Conversions.ToString(LookUpString);  //there was nothing found return the input

            //Checking for tru first, since function can be called with null parameters
            //we also don't want it to break.
            if (LookUpString != null && ResourceTable.ContainsKey(LookUpString) == true)
            {
                string sLookupKey;
                string sLccString = "";
                // The table stores the key object; it is converted to string here so it can be
                // passed to GetString.
                sLccString = Conversions.ToString(ResourceTable[LookUpString]);
                // Resolution uses the culture set by Initialize, not the culture the table was
                // built from. If Initialize was never called, Culture is null and the thread UI
                // culture decides.
                sLookupKey = BackplotRes.My.Resources.Resources.ResourceManager.GetString(sLccString, BackplotRes.My.Resources.Resources.Culture);
                return sLookupKey;
            }
            else
            {
                return Conversions.ToString(LookUpString);//there was nothing found return the input
            }
        }        
    }
}
