// Stand-in for ActiproSoftware.Drawing as 046_BRIVORIONCEdit uses it: the background fill that
// the syntax editor stand-in paints its text area with.
using System.Drawing;

namespace ActiproSoftware.Drawing
{
    public abstract class BackgroundFill
    {
        /// <summary>The colour a plain text control can show for this fill.</summary>
        public abstract Color BaseColor { get; }
    }

    public class SolidColorBackgroundFill : BackgroundFill
    {
        public SolidColorBackgroundFill(Color color) { Color = color; }
        public Color Color { get; set; }
        public override Color BaseColor { get { return Color; } }
    }
}
