// Stand-in for the ABCpdf rectangle: an area of a page in points, origin at the bottom left.
namespace WebSupergoo.ABCpdf8
{
    public class XRect
    {
        /// <summary>The corner that stays in place when the rectangle is resized.</summary>
        public enum Corner { TopLeft, TopRight, BottomLeft, BottomRight }

        public double Left { get; set; }
        public double Bottom { get; set; }
        public double Right { get; set; }
        public double Top { get; set; }
        public Corner Pin { get; set; } = Corner.BottomLeft;

        public double Width => Right - Left;
        public double Height => Top - Bottom;

        internal XRect(double left, double bottom, double right, double top)
        {
            Left = left; Bottom = bottom; Right = right; Top = top;
        }

        /// <summary>Moves each side inwards: x from the left and right, y from the top and bottom.</summary>
        public void Inset(double x, double y)
        {
            Left += x; Right -= x; Bottom += y; Top -= y;
        }

        internal XRect Copy() => new XRect(Left, Bottom, Right, Top) { Pin = Pin };
    }
}
