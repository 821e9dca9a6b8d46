// Stand-in for the CAM host: what the NC output settings (015) need of the document: the NC
// outputs of each machine setup (the posts that write an NC file, with the file's folder, name and
// extension rules), the ones of the document's machining type, and the collection's own members.
using System;
using System.Linq;
using Esprit;
using EspritConstants;

namespace CamHost
{
    // The NC outputs of a machine setup, indexed from 1.
    public partial class HostNCOutputs : HostCollection<NCOutput>, NCOutputs
    {
        public NCOutput this[object Index] => Get(Index);

        public void AddNCOutput(NCOutput ppNCOutput)
        {
            AddItem(ppNCOutput);
        }

        public NCOutput Add(ref Array PostProcessorFileNames, string NCFolderName, string NCFileName, string NCFileExtension)
        {
            var output = new HostNCOutput { NCFileFolder = NCFolderName, NCFileName = NCFileName, NCFileExtension = NCFileExtension };
            foreach (var post in PostProcessorFileNames ?? new string[0])
                output.AddPostProcessorFile(Convert.ToString(post));
            return AddItem(output);
        }
    }

    public partial class HostNCOutput
    {
        // As the host's list shows it: [posts] folder\name.extension.
        public override string ToString()
        {
            return (Enabled ? "" : "(off) ") + "[" + string.Join(";", PostProcessorFileNames) + "] " + NCFileFolder + "\\" + NCFileName + "." + NCFileExtension;
        }
    }

    public partial class HostLatheMachineSetup
    {
        public HostNCOutputs NCOutputs { get; } = new HostNCOutputs();
    }

    public partial class HostMillMachineSetup
    {
        public HostNCOutputs NCOutputs { get; } = new HostNCOutputs();
    }

    public partial class HostEDMMachineSetup
    {
        public HostNCOutputs NCOutputs { get; } = new HostNCOutputs();
    }

    public partial class HostDocument
    {
        // The NC outputs of the machine setup of the document's machining type.
        public HostNCOutputs MachineNCOutputs
        {
            get
            {
                switch (MachiningType)
                {
                    case espMachiningType.espMachiningTypeLathe: return HostLatheMachineSetup.NCOutputs;
                    case espMachiningType.espMachiningTypeEDM: return HostEDMMachineSetup.NCOutputs;
                    default: return HostMillMachineSetup.NCOutputs;
                }
            }
        }
    }
}
