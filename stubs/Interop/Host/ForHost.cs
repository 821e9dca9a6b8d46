// Stand-in for the CAM host: what the host stand-in program (stubs/Host) needs of the host
// objects to fill a document from its file and write it back.
using System;
using System.Xml.Linq;

namespace CamHost
{
    public partial class HostApplication
    {
        // Fills the document that Open made from its file, before the application reports it open.
        public event Action<HostDocument, string> Loading;
    }

    public partial class HostDocument
    {
        // Keeps a key read from a document file: objects made later get higher keys.
        public void KeepKey(string key)
        {
            if (int.TryParse(key, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, out int k) && k > lastKey)
                lastKey = k;
        }
    }
}

namespace ValvaFen
{
    public partial class TechnologyUtilityClass
    {
        // One technology as the Technology element of the process file format.
        public static XElement ToElement(TechnologyClass technology)
        {
            return ToXml(new[] { technology }).Root.Element("Technology");
        }

        public static TechnologyClass FromElement(XElement technology)
        {
            return FromXml(new XDocument(new XElement("Technologies", new XElement(technology))))[0];
        }
    }
}
