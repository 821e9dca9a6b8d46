// Stand-in for the CAM host: what the technology rules (025) need of it besides the plain
// objects: the EDM machine kinds of the CT-Expert controls, and asking the document's tools
// whether a tool of a given ID is there before taking it.
namespace EspritConstants
{
    // The CT-Expert controls; the rules number them as the Lorvalor (0) and 18i (1) controls
    // (WireEDM.SetLorvalorControl), with the 180i control as their own 2.
    public enum espEDMMachine { espCTExpert = 0, espCTExpert18i = 1 }
}

namespace EspritTools
{
    public partial class ToolsClass
    {
        // Whether the list holds the tool: by tool ID (case ignored), position or the tool itself.
        public new bool Contains(object Index)
        {
            return Find(Index) >= 0;
        }
    }
}
