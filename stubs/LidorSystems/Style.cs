// Stand-in for the LidorSystems IntegralUI style objects that the forms' designers and settings set on the tree.
using System.Drawing;

namespace LidorSystems.IntegralUI.Style
{
    public enum CornerShape { Straight }

    public enum LineStyle { Solid, LightMistGrey }

    public enum BorderVisibility { All }

    public class BorderCornerShape
    {
        public CornerShape TopLeft { get; set; }
        public CornerShape TopRight { get; set; }
        public CornerShape BottomLeft { get; set; }
        public CornerShape BottomRight { get; set; }
    }

    /// <summary>A background picture for the tree; the designers set an empty one.</summary>
    public class WatermarkImage
    {
    }

    /// <summary>Back colours of the tree. The WinForms tree paints one colour, BackColor; the fade
    /// colour of a gradient is kept but not painted.</summary>
    public class ColorStyle
    {
        private readonly Lists.TreeView m_Tree;
        internal ColorStyle(Lists.TreeView tree) { m_Tree = tree; }
        public Color BackColor
        {
            get { return m_Tree.BackColor; }
            set { m_Tree.BackColor = value; }
        }
        public Color BackFadeColor { get; set; }
    }

    /// <summary>Colours of one kind of node (normal, selected, focused). An empty colour leaves
    /// the tree's own colour.</summary>
    public class NodeStyle
    {
        private Color m_BackColor = Color.Empty;
        private Color m_TextColor = Color.Empty;
        internal Lists.TreeView Tree;
        public Color BackColor
        {
            get { return m_BackColor; }
            set { m_BackColor = value; Tree?.RefreshNodeLooks(); }
        }
        public Color TextColor
        {
            get { return m_TextColor; }
            set { m_TextColor = value; Tree?.RefreshNodeLooks(); }
        }
    }
}

namespace LidorSystems.IntegralUI.Lists.Style
{
    using LidorSystems.IntegralUI.Style;

    /// <summary>Border and line look of the tree: a visible border draws a single line, and the
    /// LineStyle shows the lines between nodes.</summary>
    public class TreeViewFormatStyle
    {
        public BorderCornerShape BorderCornerShape { get; set; } = new BorderCornerShape();
        public LineStyle BorderLineStyle { get; set; }
        public BorderVisibility BorderVisibility { get; set; }
        public LineStyle LineStyle { get; set; }
    }
}
