// Stand-in for the CAM host: what the process manager (018) needs of the document besides the
// plain objects: redraw held while many operations are added, and the line type and colour
// that new objects take when the configuration's default attributes are off.
using Esprit;
using EspritConstants;

namespace Esprit
{
    public partial interface IDualDocument
    {
        void SuspendRedraw();
        void ResumeRedraw();
        espLineType ActiveLineType { get; set; }
        uint ActiveColor { get; set; }
    }
}

namespace CamHost
{
    public partial class HostDocument
    {
        private int redrawSuspended;

        // Calls nest; the windows are drawn again when the last one is resumed.
        public void SuspendRedraw()
        {
            redrawSuspended++;
        }

        public void ResumeRedraw()
        {
            if (redrawSuspended > 0 && --redrawSuspended == 0)
                InvalidateWindows();
        }

        public espLineType ActiveLineType { get; set; }
        public uint ActiveColor { get; set; }
    }
}

namespace EspritProperties
{
    // A property holds properties of its own: the knowledge base's property of a feature holds
    // the feature type and the key values under it.
    public partial class CustomPropertyClass : CustomPropertiesClass, CustomProperties
    {
    }
}
