// Part of the CAM host stand-in: the NC outputs of the machine setups in the document file, as
// <NCOutput Enabled NCFileFolder NCFileName NCFileExtension><Post Name/>...</NCOutput> elements
// inside <LatheMachineSetup>, <MillMachineSetup> and <EDMMachineSetup>.
using System.Linq;
using System.Xml.Linq;
using Esprit;

namespace CamHost
{
    internal static class NCOutputsFile
    {
        private static readonly string[] Setups = { "LatheMachineSetup", "MillMachineSetup", "EDMMachineSetup" };

        private static HostNCOutputs Outputs(HostDocument d, string setup)
        {
            return setup == Setups[0] ? d.HostLatheMachineSetup.NCOutputs : setup == Setups[1] ? d.HostMillMachineSetup.NCOutputs : d.HostEDMMachineSetup.NCOutputs;
        }

        public static void Read(HostDocument d, XElement root)
        {
            foreach (var setup in Setups)
            {
                var outputs = Outputs(d, setup);
                outputs.RemoveAll();
                foreach (var e in root.Elements(setup).Elements("NCOutput"))
                {
                    var o = new HostNCOutput
                    {
                        Enabled = (bool?)e.Attribute("Enabled") ?? true,
                        NCFileFolder = (string)e.Attribute("NCFileFolder"),
                        NCFileName = (string)e.Attribute("NCFileName"),
                        NCFileExtension = (string)e.Attribute("NCFileExtension"),
                    };
                    foreach (var p in e.Elements("Post"))
                        o.AddPostProcessorFile((string)p.Attribute("Name"));
                    outputs.AddNCOutput(o);
                }
            }
        }

        public static void Write(HostDocument d, XElement root)
        {
            foreach (var setup in Setups)
                root.Element(setup)?.Add(Outputs(d, setup).Cast<NCOutput>().Select(o => new XElement("NCOutput",
                    new XAttribute("Enabled", o.Enabled), new XAttribute("NCFileFolder", o.NCFileFolder ?? ""),
                    new XAttribute("NCFileName", o.NCFileName ?? ""), new XAttribute("NCFileExtension", o.NCFileExtension ?? ""),
                    o.PostProcessorFileNames.Select(p => new XElement("Post", new XAttribute("Name", p))))));
        }
    }
}
