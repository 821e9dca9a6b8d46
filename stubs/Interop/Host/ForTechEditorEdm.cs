// Stand-in for the CAM host: the document's cutting database, which the technology editor (023)
// asks for the EDM cut settings of a wire technology when the user presses the digitize button
// of its cut settings. Its data file (Data/Technology/EdmCutSettings.xml in the install folder)
// holds the cut tables by technology type, cut settings type (5011 primary, 5001 land) and unit (70 inch, 71 metric);
// each cut table gives the number of cuts and the values of the parameters by CL code.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using EspritConstants;
using ValvaFen;

namespace CamHost
{
    public partial class HostDocument
    {
        private HostTechnologyCuttingDatabase cuttingDatabase;

        public global::Esprit.TechnologyCuttingDatabase TechnologyCuttingDatabase => cuttingDatabase ?? (cuttingDatabase = new HostTechnologyCuttingDatabase());
    }

    public class HostTechnologyCuttingDatabase : global::Esprit.TechnologyCuttingDatabase
    {
        public static string DataFile => Path.Combine(TechnologyUtilityClass.DefaultsFolder, "EdmCutSettings.xml");

        // Writes the cut table that suits the technology into its parameters; false where the
        // database holds none for it.
        public bool GetCutSettings(object Technology, espCutSettingsType CuttingDataType)
        {
            if (!(Technology is TechnologyClass tech) || !File.Exists(DataFile))
                return false;
            var table = XDocument.Load(DataFile).Root.Elements("CutTable").FirstOrDefault(e =>
                (int)e.Attribute("TechnologyType") == (int)tech.TechnologyType
                && (int)e.Attribute("CutSettingsType") == (int)CuttingDataType
                && (int)e.Attribute("Unit") == (int)tech.Unit);
            if (table == null)
                return false;
            int code = (int)CuttingDataType;
            if (tech.HasClCode(code))
                tech[code].Value = (int)table.Attribute("Cuts");
            foreach (var v in table.Elements("Value"))
            {
                int clCode = (int)v.Attribute("ClCode");
                if (tech.HasClCode(clCode))
                    tech[clCode].Value = (string)v.Attribute("Value");
            }
            return true;
        }
    }
}
