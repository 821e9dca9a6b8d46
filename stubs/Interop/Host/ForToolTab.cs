// Stand-in for the CAM host: what the tool tab (050) needs of the host objects: a technology's
// parameter by CL code or name through Get, the call the tab makes.
using System.Runtime.InteropServices;

namespace ValvaFen
{
    public partial interface ITechnology
    {
        Parameter Get([In] object Index);
    }

    public partial class TechnologyClass
    {
        public Parameter Get(object Index) => this[Index];
    }
}
