// Stand-in for the control suite's element tree (Infragistics.Win): each control of this stand-in
// describes what it shows as a tree of UIElements (rectangles with a context object), which the
// parts search (ElementFromPoint, GetAncestor, GetDescendant), draw filters paint over and creation
// filters change. Written from the parts' callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace Infragistics.Win
{
    /// <summary>Lets a part take over or follow the painting of elements.</summary>
    public interface IUIElementDrawFilter
    {
        DrawPhase GetPhasesToFilter(ref UIElementDrawParams drawParams);
        bool DrawElement(DrawPhase drawPhase, ref UIElementDrawParams drawParams);
    }

    /// <summary>Lets a part change the child elements the control creates for an element.</summary>
    public interface IUIElementCreationFilter
    {
        void AfterCreateChildElements(UIElement parent);
        bool BeforeCreateChildElements(UIElement parent);
    }

    /// <summary>What a draw filter gets: the element, the graphics and its resolved appearance.</summary>
    public struct UIElementDrawParams
    {
        private UIElement element;
        private Graphics graphics;
        private AppearanceData appearanceData;
        private Rectangle invalidRect;

        internal UIElementDrawParams(UIElement element, Graphics graphics, AppearanceData appearance, Rectangle invalidRect)
        {
            this.element = element; this.graphics = graphics; this.appearanceData = appearance ?? new AppearanceData(); this.invalidRect = invalidRect;
        }

        public UIElement Element { get { return element; } }
        public Graphics Graphics { get { return graphics; } }
        public AppearanceData AppearanceData { get { return appearanceData; } }
        public Rectangle InvalidRect { get { return invalidRect; } }
        /// <summary>The root element of the control being drawn.</summary>
        public UIElement ControlElement { get { return element == null ? null : element.Root; } }

        public void DrawImage(Image image, Rectangle rect, bool preserveAspectRatio, ImageAttributes attributes)
        {
            if (image == null || graphics == null) return;
            Rectangle r = rect;
            if (preserveAspectRatio && image.Width > 0 && image.Height > 0)
            {
                float k = Math.Min((float)rect.Width / image.Width, (float)rect.Height / image.Height);
                int w = (int)(image.Width * k), h = (int)(image.Height * k);
                r = new Rectangle(rect.X + (rect.Width - w) / 2, rect.Y + (rect.Height - h) / 2, w, h);
            }
            if (attributes != null) graphics.DrawImage(image, r, 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, attributes);
            else graphics.DrawImage(image, r);
        }
    }

    public class UIElementEventArgs : EventArgs
    {
        public UIElementEventArgs(UIElement element) { Element = element; }
        public UIElement Element { get; private set; }
    }

    public delegate void UIElementEventHandler(object sender, UIElementEventArgs e);

    /// <summary>The child elements of an element.</summary>
    public class UIElementsCollection : IEnumerable
    {
        private readonly List<UIElement> list = new List<UIElement>();
        private readonly UIElement owner;
        internal UIElementsCollection(UIElement owner) { this.owner = owner; }
        public void Add(UIElement element)
        {
            if (element == null || list.Contains(element)) return;
            element.parent = owner;
            list.Add(element);
        }
        public void Remove(UIElement element) { list.Remove(element); }
        internal void Insert0(UIElement element) { element.parent = owner; list.Insert(0, element); }
        public void Clear() { list.Clear(); }
        public bool Contains(UIElement element) { return list.Contains(element); }
        public int Count { get { return list.Count; } }
        public UIElement this[int index] { get { return list[index]; } }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
        internal List<UIElement> List { get { return list; } }
    }

    /// <summary>A rectangle of a control with what it stands for (its context).</summary>
    public class UIElement : IDisposable
    {
        internal UIElement parent;
        private UIElementsCollection children;
        private Rectangle rect;
        /// <summary>Painted by the hosting standard control itself; the tree only describes it.</summary>
        internal bool PaintedByHost;

        public UIElement(UIElement parent) { this.parent = parent; }

        public UIElement Parent { get { return parent; } }
        public UIElementsCollection ChildElements { get { return children ?? (children = new UIElementsCollection(this)); } }
        public virtual Rectangle Rect { get { return rect; } set { rect = value; } }
        public Rectangle RectInsideBorders { get { return Rect; } }
        public virtual bool Enabled { get { return Control == null || Control.Enabled; } }

        internal UIElement Root { get { var e = this; while (e.parent != null) e = e.parent; return e; } }

        /// <summary>The control this element belongs to.</summary>
        public virtual Control Control { get { return parent != null ? parent.Control : null; } }

        /// <summary>The mouse position in the control's coordinates.</summary>
        public Point CurrentMousePosition
        {
            get { var c = Control; return c == null ? Point.Empty : c.PointToClient(Control.MousePosition); }
        }

        /// <summary>The objects this element stands for (a row, a cell, a column...).</summary>
        protected virtual object[] ContextObjects { get { return null; } }

        /// <summary>The first object of the given type that this element or one of its ancestors stands for.</summary>
        public object GetContext(Type type)
        {
            for (var e = this; e != null; e = e.parent)
            {
                var ctx = e.ContextObjects;
                if (ctx != null)
                    foreach (var o in ctx)
                        if (o != null && (type == null || type.IsInstanceOfType(o))) return o;
                var c = e.Control;
                if (e.parent == null && c != null && (type == null || type.IsInstanceOfType(c))) return c;
            }
            return null;
        }

        public object GetContext() { return GetContext(null); }

        internal bool HasContext(object context)
        {
            var ctx = ContextObjects;
            if (ctx == null) return false;
            foreach (var o in ctx) if (o != null && o.Equals(context)) return true;
            return false;
        }

        public UIElement GetAncestor(Type type)
        {
            for (var e = this; e != null; e = e.parent)
                if (type.IsInstanceOfType(e)) return e;
            return null;
        }

        public UIElement GetDescendant(Type type) { return GetDescendant(type, null); }

        /// <summary>The first element below this one of the given type (that stands for context, when given).</summary>
        public UIElement GetDescendant(Type type, object context)
        {
            if (children == null) return null;
            foreach (var c in children.List)
            {
                if (type.IsInstanceOfType(c) && (context == null || c.HasContext(context))) return c;
                var d = c.GetDescendant(type, context);
                if (d != null) return d;
            }
            return null;
        }

        /// <summary>The innermost element at the point, or Nothing when the point is outside.</summary>
        public UIElement ElementFromPoint(Point point)
        {
            if (!Rect.Contains(point)) return null;
            if (children != null)
                for (int i = children.Count - 1; i >= 0; i--)
                {
                    var hit = children[i].ElementFromPoint(point);
                    if (hit != null) return hit;
                }
            return this;
        }

        // ---- appearance and painting ----

        private Appearance appearance;
        public Appearance Appearance { get { return appearance; } set { appearance = value; } }

        protected virtual void InitAppearance(ref AppearanceData appearance, ref AppearancePropFlags requestedProps)
        {
            if (appearance == null) appearance = new AppearanceData();
            appearance.Merge(this.appearance);
        }

        internal AppearanceData ResolveAppearance()
        {
            var data = new AppearanceData();
            var flags = AppearancePropFlags.AllRender;
            InitAppearance(ref data, ref flags);
            return data;
        }

        /// <summary>The draw filter in force for this element's control, if any.</summary>
        internal virtual IUIElementDrawFilter DrawFilter { get { return parent != null ? parent.DrawFilter : null; } }

        /// <summary>Paints this element and its children in the draw phases, letting the draw filter
        /// take over the phases it asks for.</summary>
        internal void Draw(Graphics g, Rectangle invalid)
        {
            var filter = DrawFilter;
            var dp = new UIElementDrawParams(this, g, ResolveAppearance(), invalid);
            DrawPhase phases = filter == null ? DrawPhase.None : filter.GetPhasesToFilter(ref dp);
            // Elements the hosting control paints had their "before" phases when it painted them.
            if (!PaintedByHost)
            {
                if (Phase(filter, phases, DrawPhase.BeforeDrawElement, ref dp)) return;
                if (!Phase(filter, phases, DrawPhase.BeforeDrawTheme, ref dp) && !Phase(filter, phases, DrawPhase.BeforeDrawBackColor, ref dp))
                    DrawBackColor(ref dp);
                if (!Phase(filter, phases, DrawPhase.BeforeDrawImage, ref dp)) DrawImage(ref dp);
                if (!Phase(filter, phases, DrawPhase.BeforeDrawForeground, ref dp)) DrawForeground(ref dp);
                if (!Phase(filter, phases, DrawPhase.BeforeDrawBorders, ref dp)) DrawBorders(ref dp);
            }
            if (children != null) foreach (var c in children.List.ToArray()) c.Draw(g, invalid);
            Phase(filter, phases, DrawPhase.AfterDrawElement, ref dp);
        }

        /// <summary>Asks the draw filter about one phase of this element; True means the filter drew it.</summary>
        internal bool FilterPhase(Graphics g, DrawPhase phase, AppearanceData appearance)
        {
            var filter = DrawFilter;
            if (filter == null) return false;
            var dp = new UIElementDrawParams(this, g, appearance, Rect);
            DrawPhase phases = filter.GetPhasesToFilter(ref dp);
            return Phase(filter, phases, phase, ref dp);
        }

        private static bool Phase(IUIElementDrawFilter filter, DrawPhase phases, DrawPhase phase, ref UIElementDrawParams dp)
        {
            if (filter == null || (phases & phase) == 0) return false;
            return filter.DrawElement(phase, ref dp);
        }

        protected virtual void DrawBackColor(ref UIElementDrawParams drawParams)
        {
            var a = drawParams.AppearanceData;
            if (!a.BackColor.IsEmpty) DrawUtility.FillBack(drawParams.Graphics, Rect, a.BackColor, a.BackColor2, a.BackGradientStyle);
        }

        protected virtual void DrawImage(ref UIElementDrawParams drawParams) { }
        protected virtual void DrawForeground(ref UIElementDrawParams drawParams) { }
        protected virtual void DrawBorders(ref UIElementDrawParams drawParams) { }

        internal virtual void OnClick(MouseEventArgs e) { if (parent != null) parent.OnClick(e); }

        public virtual void Dispose() { if (parent != null) parent.ChildElements.Remove(this); }
    }

    /// <summary>Shows a text in its rectangle.</summary>
    public class TextUIElement : UIElement
    {
        public TextUIElement(UIElement parent, string text) : base(parent) { Text = text; }
        public string Text { get; set; }
        public HAlign TextHAlign { get; set; }
        public VAlign TextVAlign { get; set; }
        public bool WrapText { get; set; }

        protected override void DrawForeground(ref UIElementDrawParams drawParams)
        {
            var c = Control;
            var a = drawParams.AppearanceData;
            Font font = c == null ? SystemFonts.DefaultFont : c.Font;
            Color color = !a.ForeColor.IsEmpty ? a.ForeColor : c == null ? SystemColors.ControlText : c.ForeColor;
            using (var sf = new StringFormat())
            {
                HAlign h = TextHAlign != 0 ? TextHAlign : a.TextHAlign;
                VAlign v = TextVAlign != 0 ? TextVAlign : a.TextVAlign;
                sf.Alignment = h == HAlign.Center ? StringAlignment.Center : h == HAlign.Right ? StringAlignment.Far : StringAlignment.Near;
                sf.LineAlignment = v == VAlign.Middle ? StringAlignment.Center : v == VAlign.Bottom ? StringAlignment.Far : StringAlignment.Near;
                sf.Trimming = StringTrimming.EllipsisCharacter;
                if (!WrapText) sf.FormatFlags |= StringFormatFlags.NoWrap;
                using (var b = new SolidBrush(color)) drawParams.Graphics.DrawString(Text ?? "", font, b, Rect, sf);
            }
        }
    }

    /// <summary>An image and a text side by side (captions of headers).</summary>
    public class ImageAndTextUIElementEx : TextUIElement
    {
        public ImageAndTextUIElementEx(UIElement parent, string text) : base(parent, text) { }
        public Image Image { get; set; }

        protected override void DrawForeground(ref UIElementDrawParams drawParams)
        {
            if (Image != null)
            {
                int h = Math.Min(Rect.Height, Image.Height);
                drawParams.Graphics.DrawImage(Image, new Rectangle(Rect.X, Rect.Y + (Rect.Height - h) / 2, h * Image.Width / Math.Max(1, Image.Height), h));
            }
            base.DrawForeground(ref drawParams);
        }
    }

    /// <summary>A clickable button drawn inside another element.</summary>
    public class ButtonUIElement : UIElement
    {
        public ButtonUIElement(UIElement parent) : base(parent) { }
        public UIElementButtonState ButtonState { get; set; }
        public UIElementButtonType ButtonType { get; set; }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public event UIElementEventHandler ElementClick;

        protected override void DrawBackColor(ref UIElementDrawParams drawParams)
        {
            var st = (ButtonState & (UIElementButtonState.MouseDown | UIElementButtonState.Checked)) != 0 ? System.Windows.Forms.ButtonState.Pushed : System.Windows.Forms.ButtonState.Normal;
            if (Rect.Width > 0 && Rect.Height > 0) ControlPaint.DrawButton(drawParams.Graphics, Rect, st);
            var img = Util.ResolveImage(drawParams.AppearanceData.Image, null);
            if (img != null) drawParams.DrawImage(img, Rectangle.Inflate(Rect, -2, -2), true, null);
        }

        internal override void OnClick(MouseEventArgs e)
        {
            var h = ElementClick;
            if (h != null) h(this, new UIElementEventArgs(this));
        }
    }

    /// <summary>The root element of a control of this stand-in.</summary>
    public class ControlUIElementBase : UIElement
    {
        private readonly Control control;
        internal Func<IUIElementDrawFilter> FilterSource;
        public ControlUIElementBase(Control control) : base(null) { this.control = control; }
        public override Control Control { get { return control; } }
        internal override IUIElementDrawFilter DrawFilter { get { return FilterSource == null ? null : FilterSource(); } }
    }

    /// <summary>Draws the check box glyph of the check editor.</summary>
    public class CheckBoxImageGlyphInfo
    {
        private readonly Bitmap image;

        public CheckBoxImageGlyphInfo() { }

        /// <summary>Glyphs from one image: a grid of 3 rows (unchecked, checked, indeterminate) by
        /// 5 columns (disabled, normal, mouse over, mouse down, mouse over and down).</summary>
        public CheckBoxImageGlyphInfo(Bitmap combinedGlyphImage, string description)
        {
            image = combinedGlyphImage;
            Description = description;
        }

        public string Description { get; }

        public Size GlyphSize { get { return image == null ? new Size(13, 13) : new Size(image.Width / 5, image.Height / 3); } }

        public void DrawGlyph(Graphics g, Rectangle rect, UIElementButtonState state)
        {
            if (image != null)
            {
                var size = GlyphSize;
                int row = (state & UIElementButtonState.Indeterminate) != 0 ? 2 : (state & UIElementButtonState.Checked) != 0 ? 1 : 0;
                int col = 1 + ((state & UIElementButtonState.MouseOver) != 0 ? 1 : 0) + ((state & UIElementButtonState.MouseDown) != 0 ? 2 : 0);
                g.DrawImage(image, rect, new Rectangle(col * size.Width, row * size.Height, size.Width, size.Height), GraphicsUnit.Pixel);
                return;
            }
            var s = ButtonState.Normal;
            if ((state & UIElementButtonState.Checked) != 0) s |= ButtonState.Checked;
            if ((state & UIElementButtonState.MouseDown) != 0) s |= ButtonState.Pushed;
            if (rect.Width > 0 && rect.Height > 0) ControlPaint.DrawCheckBox(g, rect, s);
        }
    }

    /// <summary>The text box an editor edits in; kept for the type name the parts use.</summary>
    public class EmbeddableTextBoxWithUIPermissions : TextBox
    {
    }
}
