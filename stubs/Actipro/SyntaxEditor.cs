// Stand-in for the editor control of the third-party syntax editor (ActiproSoftware.SyntaxEditor)
// as 046_BRIVORIONCEdit uses it: a control showing one Document in one, two or four views (split
// views), with word wrap, line number and indicator margins, caret, selection events, renderer
// colours and printing. Each view is a WinForms RichTextBox with a painted margin beside it.
// What a plain text control cannot draw (white space glyphs, indentation guides, current-line
// highlight, content dividers) is kept as a setting only.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.Windows.Forms;
using ActiproSoftware.Drawing;

namespace ActiproSoftware.SyntaxEditor
{
    public enum WordWrapType { None = 0, Character = 1, Token = 2, Word = 3 }

    /// <summary>Horizontal, Vertical and Both are the same splits as DualHorizontal, DualVertical and FourWay.</summary>
    public enum SyntaxEditorSplitType
    {
        None = 0, DualHorizontal = 1, DualVertical = 2, FourWay = 3,
        Horizontal = DualHorizontal, Vertical = DualVertical, Both = FourWay
    }

    /// <summary>Smart keeps the indentation of the line above when Enter is pressed.</summary>
    public enum IndentType { None = 0, Smart = 1 }

    public enum CharacterCasing { Normal = 0, UpperCase = 1, LowerCase = 2 }

    public class SelectionEventArgs : EventArgs
    {
        internal SelectionEventArgs(Position caret) { DisplayCaretDocumentPosition = new Position(caret.Line + 1, caret.Character + 1); }
        /// <summary>One-based line and character of the caret.</summary>
        public Position DisplayCaretDocumentPosition { get; }
        public int DisplayCaretCharacterColumn { get { return DisplayCaretDocumentPosition.Character; } }
    }

    public delegate void SelectionEventHandler(object sender, SelectionEventArgs e);

    public class Caret
    {
        private readonly SyntaxEditor m_Editor;
        internal Caret(SyntaxEditor editor) { m_Editor = editor; BlinkInterval = 500; }

        /// <summary>
        /// Only stored: nothing in this stub passes it to the text boxes, whose caret blinks at the
        /// system-wide Windows rate. The library's editor blinks its caret at this interval.
        /// </summary>
        public int BlinkInterval { get; set; }
        public int Offset { get { return m_Editor.SelectedView.Selection.CaretOffset; } }
        /// <summary>One-based line and character of the caret.</summary>
        public Position DisplayDocumentPosition
        {
            get { Position p = m_Editor.Document.OffsetToPosition(Offset); return new Position(p.Line + 1, p.Character + 1); }
        }
        public int DisplayCharacterColumn { get { return DisplayDocumentPosition.Character; } }
    }

    /// <summary>The colours of the editor. A RichTextBox shows the text area fill; the rest is kept.</summary>
    public class SyntaxEditorRenderer
    {
        public SyntaxEditorRenderer()
        {
            TextAreaBackgroundFill = new SolidColorBackgroundFill(SystemColors.Window);
            LineModificationMarkingUnsavedColor = Color.Gold;
            CurrentLineHighlightBackColor = Color.Empty;
            ContentDividerDashStyle = DashStyle.Solid;
        }

        public BackgroundFill TextAreaBackgroundFill { get; set; }
        public Color IndentationGuideColor { get; set; }
        public Color LineModificationMarkingUnsavedColor { get; set; }
        public Color SelectionFocusedBackColor { get; set; }
        public Color SelectionFocusedForeColor { get; set; }
        public Color SelectionUnfocusedBackColor { get; set; }
        public Color SelectionUnfocusedForeColor { get; set; }
        public Color WhitespaceTabForeColor { get; set; }
        public Color WordWrapGlyphColor { get; set; }
        public Color CurrentLineHighlightBackColor { get; set; }
        public Color CurrentLineHighlightBorderColor { get; set; }
        public Color ContentDividerColor { get; set; }
        public DashStyle ContentDividerDashStyle { get; set; }
    }

    public class VisualStudio2005SyntaxEditorRenderer : SyntaxEditorRenderer { }

    public class SyntaxEditor : Control
    {
        private Document m_Document;
        private readonly List<EditorView> m_Views = new List<EditorView>();
        private EditorView m_SelectedView;
        private SyntaxEditorSplitType m_SplitType;
        private SplitContainer m_Outer;
        private SyntaxEditorRenderer m_Renderer;
        private readonly SyntaxEditorRenderer m_DefaultRenderer = new SyntaxEditorRenderer();
        private WordWrapType m_WordWrap;
        private bool m_AcceptsTab;
        private bool m_LineNumberMarginVisible;
        private bool m_IndicatorMarginVisible = true;
        private int m_IndicatorMarginWidth = 18;
        private int m_LineNumberMarginWidth = 20;
        private int m_SelectionMarginWidth = 14;
        private Font m_LineNumberMarginFont;

        public SyntaxEditor()
        {
            Caret = new Caret(this);
            PrintSettings = new PrintSettings(this);
            Size = new Size(300, 200);
            Document = new Document();
            BuildViews(SyntaxEditorSplitType.None, 0, 0);
        }

        public event EventHandler DocumentModifiedChanged;
        public event SelectionEventHandler SelectionChanged;

        public Document Document
        {
            get { return m_Document; }
            set
            {
                if (value == null || value == m_Document) return;
                if (m_Document != null) m_Document.ModifiedChanged -= OnDocumentModifiedChanged;
                m_Document = value;
                m_Document.ModifiedChanged += OnDocumentModifiedChanged;
                foreach (EditorView view in m_Views) view.Attach(m_Document);
            }
        }

        private void OnDocumentModifiedChanged(object sender, EventArgs e) { DocumentModifiedChanged?.Invoke(this, e); }

        internal void OnViewSelectionChanged(EditorView view)
        {
            if (view != m_SelectedView) return;
            SelectionChanged?.Invoke(this, new SelectionEventArgs(m_Document.OffsetToPosition(view.Selection.CaretOffset)));
        }

        internal void OnViewEntered(EditorView view) { m_SelectedView = view; }

        // Mouse and drag events of a view's text box are raised as the editor's own.
        internal void ForwardMouseUp(Control source, MouseEventArgs e)
        {
            // Only MouseUp and the drag events are passed on, with the point moved into the
            // editor's client coordinates. The views fill the control, so in this stub clicks in
            // the text do not raise the editor's own MouseDown, MouseMove or Click. The library's
            // editor takes mouse input itself and raises all of them.
            Point p = PointToClient(source.PointToScreen(e.Location));
            OnMouseUp(new MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta));
        }

        internal void ForwardDragEnter(DragEventArgs e) { OnDragEnter(e); }
        internal void ForwardDragOver(DragEventArgs e) { OnDragOver(e); }
        internal void ForwardDragDrop(DragEventArgs e) { OnDragDrop(e); }

        /// <summary>The view that last had the focus.</summary>
        public EditorView SelectedView { get { return m_SelectedView; } }
        internal IList<EditorView> Views { get { return m_Views; } }
        public Caret Caret { get; }
        public PrintSettings PrintSettings { get; }

        public bool DefaultContextMenuEnabled { get; set; }
        public bool ContentDividersVisible { get; set; }
        public bool CurrentLineHighlightingVisible { get; set; }
        public bool CutCopyBlankLineWhenNoSelection { get; set; }
        public bool CutCopyDragWithRtf { get; set; }
        public bool IndentationGuidesVisible { get; set; }
        public IndentType IndentType { get; set; }
        public bool VerticalScrollBarHintEnabled { get; set; }
        public char WhitespaceHardLineEndCharacter { get; set; }
        public char WhitespaceSoftLineEndCharacter { get; set; }
        public bool WhitespaceLineEndsVisible { get; set; }
        public bool WhitespaceSpacesVisible { get; set; }
        public bool WhitespaceTabsVisible { get; set; }
        public bool WordWrapGlyphVisible { get; set; }

        public SyntaxEditorRenderer Renderer
        {
            get { return m_Renderer; }
            set { m_Renderer = value; ApplyToViews(); }
        }

        /// <summary>The renderer in use: the one set, else the default.</summary>
        public SyntaxEditorRenderer RendererResolved { get { return m_Renderer ?? m_DefaultRenderer; } }

        public WordWrapType WordWrap
        {
            get { return m_WordWrap; }
            set { m_WordWrap = value; ApplyToViews(); }
        }

        public bool AcceptsTab
        {
            get { return m_AcceptsTab; }
            set { m_AcceptsTab = value; ApplyToViews(); }
        }

        public bool LineNumberMarginVisible
        {
            get { return m_LineNumberMarginVisible; }
            set { m_LineNumberMarginVisible = value; ApplyToViews(); }
        }

        public bool IndicatorMarginVisible
        {
            get { return m_IndicatorMarginVisible; }
            set { m_IndicatorMarginVisible = value; ApplyToViews(); }
        }

        public int IndicatorMarginWidth
        {
            get { return m_IndicatorMarginWidth; }
            set { m_IndicatorMarginWidth = value; ApplyToViews(); }
        }

        public int LineNumberMarginWidth
        {
            get { return m_LineNumberMarginWidth; }
            set { m_LineNumberMarginWidth = value; ApplyToViews(); }
        }

        public int SelectionMarginWidth
        {
            get { return m_SelectionMarginWidth; }
            set { m_SelectionMarginWidth = value; ApplyToViews(); }
        }

        public Font LineNumberMarginFont
        {
            get { return m_LineNumberMarginFont ?? Font; }
            set { m_LineNumberMarginFont = value; ApplyToViews(); }
        }

        public override bool AllowDrop
        {
            get { return base.AllowDrop; }
            set { base.AllowDrop = value; ApplyToViews(); }
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            ApplyToViews();
        }

        internal void ApplyToViews()
        {
            foreach (EditorView view in m_Views) view.ApplySettings();
        }

        // Split views

        public SyntaxEditorSplitType SplitType
        {
            get { return m_SplitType; }
            set
            {
                if (value == m_SplitType) return;
                BuildViews(value, 0, 0);
            }
        }

        public bool HasHorizontalSplit { get { return m_SplitType == SyntaxEditorSplitType.DualHorizontal || m_SplitType == SyntaxEditorSplitType.FourWay; } }
        public bool HasVerticalSplit { get { return m_SplitType == SyntaxEditorSplitType.DualVertical || m_SplitType == SyntaxEditorSplitType.FourWay; } }

        /// <summary>Height of the top views; 0 removes the horizontal split.</summary>
        public int HorizontalSplitPosition
        {
            get { return HasHorizontalSplit ? m_Outer.SplitterDistance : 0; }
            set
            {
                SyntaxEditorSplitType type = value > 0
                    ? (HasVerticalSplit ? SyntaxEditorSplitType.FourWay : SyntaxEditorSplitType.DualHorizontal)
                    : (HasVerticalSplit ? SyntaxEditorSplitType.DualVertical : SyntaxEditorSplitType.None);
                BuildViews(type, value, VerticalSplitPosition);
            }
        }

        /// <summary>Width of the left views; 0 removes the vertical split.</summary>
        public int VerticalSplitPosition
        {
            get
            {
                if (!HasVerticalSplit) return 0;
                SplitContainer vertical = m_SplitType == SyntaxEditorSplitType.FourWay ? (SplitContainer)m_Outer.Panel1.Controls[0] : m_Outer;
                return vertical.SplitterDistance;
            }
            set
            {
                SyntaxEditorSplitType type = value > 0
                    ? (HasHorizontalSplit ? SyntaxEditorSplitType.FourWay : SyntaxEditorSplitType.DualVertical)
                    : (HasHorizontalSplit ? SyntaxEditorSplitType.DualHorizontal : SyntaxEditorSplitType.None);
                BuildViews(type, HorizontalSplitPosition, value);
            }
        }

        /// <summary>
        /// Lays out 1, 2 or 4 views of the document. The first view stays; the others are made new
        /// and show the same document.
        /// </summary>
        private void BuildViews(SyntaxEditorSplitType type, int horizontal, int vertical)
        {
            SuspendLayout();
            EditorView first = m_Views.Count > 0 ? m_Views[0] : NewView();
            for (int i = 1; i < m_Views.Count; i++) m_Views[i].Dispose();
            m_Views.Clear();
            m_Views.Add(first);
            first.Host.Parent = null;
            if (m_Outer != null) { m_Outer.Dispose(); m_Outer = null; }
            m_SplitType = type;
            if (horizontal <= 0) horizontal = Math.Max(1, ClientSize.Height / 2);
            if (vertical <= 0) vertical = Math.Max(1, ClientSize.Width / 2);
            switch (type)
            {
                case SyntaxEditorSplitType.None:
                    first.Host.Dock = DockStyle.Fill;
                    Controls.Add(first.Host);
                    break;
                case SyntaxEditorSplitType.DualHorizontal:
                    m_Outer = Split(Orientation.Horizontal, horizontal, first, NewView());
                    break;
                case SyntaxEditorSplitType.DualVertical:
                    m_Outer = Split(Orientation.Vertical, vertical, first, NewView());
                    break;
                default:
                    SplitContainer top = Split(Orientation.Vertical, vertical, first, NewView());
                    SplitContainer bottom = Split(Orientation.Vertical, vertical, NewView(), NewView());
                    m_Outer = Split(Orientation.Horizontal, horizontal, top, bottom);
                    break;
            }
            if (m_Outer != null) Controls.Add(m_Outer);
            if (m_SelectedView == null || !m_Views.Contains(m_SelectedView)) m_SelectedView = first;
            ResumeLayout(true);
        }

        private EditorView NewView()
        {
            var view = new EditorView(this);
            view.Attach(m_Document);
            view.ApplySettings();
            return view;
        }

        private SplitContainer Split(Orientation orientation, int distance, object one, object two)
        {
            var split = new SplitContainer { Orientation = orientation, Dock = DockStyle.Fill, Size = ClientSize };
            foreach (var part in new[] { new { Item = one, Panel = split.Panel1 }, new { Item = two, Panel = split.Panel2 } })
            {
                var view = part.Item as EditorView;
                Control control = view != null ? view.Host : (Control)part.Item;
                if (view != null && !m_Views.Contains(view)) m_Views.Add(view);
                control.Dock = DockStyle.Fill;
                part.Panel.Controls.Add(control);
            }
            try { split.SplitterDistance = distance; } catch (ArgumentException) { }
            return split;
        }

        // Printing

        /// <summary>Prints the document, after the print dialog when asked for.</summary>
        public void Print(bool showDialog)
        {
            PrintDocument document = PrintSettings.PrintDocument;
            if (showDialog)
            {
                using (var dialog = new PrintDialog { Document = document, UseEXDialog = true })
                    if (dialog.ShowDialog(FindForm()) != DialogResult.OK) return;
            }
            document.Print();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) PrintSettings.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>What Print and the print preview put on paper: the text in the editor's font.</summary>
    public class PrintSettings : IDisposable
    {
        private readonly SyntaxEditor m_Editor;
        private PrintDocument m_PrintDocument;
        private int m_NextLine;

        internal PrintSettings(SyntaxEditor editor) { m_Editor = editor; DocumentTitle = ""; }

        public string DocumentTitle { get; set; }
        public bool LineNumberMarginVisible { get; set; }
        public bool WhitespaceLineEndsVisible { get; set; }
        public bool WhitespaceSpacesVisible { get; set; }
        public bool WhitespaceTabsVisible { get; set; }
        public WordWrapType WordWrap { get; set; }
        public bool WordWrapGlyphVisible { get; set; }

        public PrintDocument PrintDocument
        {
            get
            {
                if (m_PrintDocument == null)
                {
                    m_PrintDocument = new PrintDocument();
                    m_PrintDocument.BeginPrint += (s, e) => m_NextLine = 0;
                    m_PrintDocument.PrintPage += PrintPage;
                }
                m_PrintDocument.DocumentName = DocumentTitle != "" ? DocumentTitle : System.IO.Path.GetFileName(m_Editor.Document.Filename);
                return m_PrintDocument;
            }
        }

        /// <summary>Lines follow one another down the page; long lines wrap when WordWrap is set, else are cut at the margin.</summary>
        private void PrintPage(object sender, PrintPageEventArgs e)
        {
            Document document = m_Editor.Document;
            Font font = m_Editor.Font;
            Rectangle bounds = e.MarginBounds;
            float y = bounds.Top;
            float lineHeight = font.GetHeight(e.Graphics);
            if (DocumentTitle != "")
            {
                e.Graphics.DrawString(DocumentTitle, font, Brushes.Black, bounds.Left, y);
                y += lineHeight * 2;
            }
            int lineCount = document.Lines.Count;
            float numberWidth = LineNumberMarginVisible ? e.Graphics.MeasureString(new string('0', lineCount.ToString().Length + 1), font).Width : 0;
            var format = new StringFormat(StringFormat.GenericTypographic) { Trimming = StringTrimming.None };
            // Character, Token and Word all take the other path. There GDI+ breaks lines at its
            // own word breaks, so the three modes print alike here, while the library wraps each
            // mode its own way.
            if (WordWrap == WordWrapType.None) format.FormatFlags |= StringFormatFlags.NoWrap;
            while (m_NextLine < lineCount)
            {
                string text = document.Lines[m_NextLine].Text.Replace("\t", new string(' ', Math.Max(1, document.TabSize)));
                var area = new RectangleF(bounds.Left + numberWidth, y, bounds.Width - numberWidth, bounds.Bottom - y);
                SizeF size = e.Graphics.MeasureString(text.Length == 0 ? " " : text, font, (int)area.Width, format);
                float height = WordWrap == WordWrapType.None ? lineHeight : Math.Max(lineHeight, size.Height);
                if (y + height > bounds.Bottom && y > bounds.Top) break;
                if (LineNumberMarginVisible)
                    e.Graphics.DrawString((document.AutoLineNumberingBase + m_NextLine).ToString(), font, Brushes.Gray, bounds.Left, y);
                // Text goes to paper in black, with gray line numbers. The whitespace and
                // wrap-glyph settings of this class are never read, so no marks for spaces, tabs,
                // line ends or wrapped lines are printed, unlike the library's printing, which
                // draws the marks those settings ask for.
                e.Graphics.DrawString(text, font, Brushes.Black, new RectangleF(area.X, y, area.Width, height), format);
                y += height;
                m_NextLine++;
            }
            e.HasMorePages = m_NextLine < lineCount;
        }

        public void Dispose()
        {
            if (m_PrintDocument != null) m_PrintDocument.Dispose();
        }
    }
}
