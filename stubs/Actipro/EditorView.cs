// Stand-in for one view of the third-party syntax editor (ActiproSoftware.SyntaxEditor.EditorView)
// as 046_BRIVORIONCEdit calls it: a RichTextBox showing the document, with a painted margin for
// line numbers, bookmarks and unsaved-line marks, and the editing commands (selection moves, cut,
// copy, paste, delete, indent, comment lines, character casing, line indicators, go to line).
// Every change goes through the Document, so it is undoable and the other views follow.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace ActiproSoftware.SyntaxEditor
{
    /// <summary>
    /// Keeps a document and a RichTextBox in step in both directions, with a painted margin beside
    /// the box and the editing commands built on top. When the user types, Box_TextChanged compares
    /// the box text with the document text by their common start and end, and applies only the
    /// differing middle as a single document edit. When the document changes, Document_Changed
    /// shifts the anchor and caret with MoveOffset and splices the change into the box. Inside an
    /// undo group the splice is deferred, and the whole text is reloaded once the group ends. The
    /// m_Updating flag stops the box's own TextChanged and SelectionChanged events from echoing
    /// back while the view writes into it.
    /// </summary>
    public class EditorView : IDisposable
    {
        private readonly SyntaxEditor m_Editor;
        private Document m_Document;
        private bool m_Updating;
        private bool m_Dirty;
        private int m_PendingCaret = -1;

        internal readonly Panel Host;
        internal readonly RichTextBox Box;
        private readonly Margin m_Margin;

        internal EditorView(SyntaxEditor editor)
        {
            m_Editor = editor;
            Selection = new Selection(this);
            FindReplace = new ViewFindReplace(this);
            Host = new Panel();
            Box = new RichTextBox
            {
                Dock = DockStyle.Fill, BorderStyle = BorderStyle.None, DetectUrls = false, HideSelection = false,
                ScrollBars = RichTextBoxScrollBars.ForcedBoth, Multiline = true
            };
            m_Margin = new Margin(this) { Dock = DockStyle.Left };
            Host.Controls.Add(Box);
            Host.Controls.Add(m_Margin);
            Box.TextChanged += Box_TextChanged;
            Box.SelectionChanged += Box_SelectionChanged;
            Box.KeyDown += Box_KeyDown;
            Box.Enter += (s, e) => m_Editor.OnViewEntered(this);
            Box.MouseDown += (s, e) => m_Editor.OnViewEntered(this);
            Box.MouseUp += (s, e) => m_Editor.ForwardMouseUp(Box, e);
            Box.DragEnter += (s, e) => m_Editor.ForwardDragEnter(e);
            Box.DragOver += (s, e) => m_Editor.ForwardDragOver(e);
            Box.DragDrop += (s, e) => m_Editor.ForwardDragDrop(e);
            Box.VScroll += (s, e) => m_Margin.Invalidate();
            Box.Resize += (s, e) => m_Margin.Invalidate();
            Box.MouseWheel += (s, e) => m_Margin.Invalidate();
        }

        internal SyntaxEditor Editor { get { return m_Editor; } }
        internal Document Document { get { return m_Document; } }
        public Selection Selection { get; }
        public ViewFindReplace FindReplace { get; }

        // Binding to the document

        internal void Attach(Document document)
        {
            if (m_Document != null)
            {
                m_Document.Changed -= Document_Changed;
                m_Document.StateChanged -= Document_StateChanged;
                m_Document.UndoRedo.GroupEnded -= UndoRedo_GroupEnded;
            }
            m_Document = document;
            m_Document.Changed += Document_Changed;
            m_Document.StateChanged += Document_StateChanged;
            m_Document.UndoRedo.GroupEnded += UndoRedo_GroupEnded;
            Selection.Anchor = Selection.CaretOffset = 0;
            Resync();
            ApplySettings();
        }

        private void Document_Changed(object sender, DocumentChangedEventArgs e)
        {
            TextChange c = e.Change;
            Selection.Anchor = MoveOffset(Selection.Anchor, c);
            Selection.CaretOffset = MoveOffset(Selection.CaretOffset, c);
            if (e.Source is UndoRedo) m_PendingCaret = c.Offset + c.Inserted.Length;
            if (e.Source == this && m_TypedChange) return;
            if (m_Document.UndoRedo.InGroup)
            {
                m_Dirty = true;
                return;
            }
            m_Updating = true;
            try
            {
                bool readOnly = Box.ReadOnly;
                Box.ReadOnly = false;
                Box.Select(c.Offset, c.Removed.Length);
                Box.SelectedText = c.Inserted;
                Box.ReadOnly = readOnly;
                Box.Select(Selection.StartOffset, Selection.Length);
            }
            finally { m_Updating = false; }
            m_Margin.Invalidate();
        }

        private static int MoveOffset(int offset, TextChange c)
        {
            if (offset <= c.Offset) return offset;
            if (offset >= c.Offset + c.Removed.Length) return offset + c.Inserted.Length - c.Removed.Length;
            return c.Offset + c.Inserted.Length;
        }

        private void UndoRedo_GroupEnded(object sender, EventArgs e)
        {
            if (m_Dirty) Resync();
            if (m_PendingCaret >= 0)
            {
                Selection.Anchor = Selection.CaretOffset = Math.Min(m_PendingCaret, m_Document.Length);
                m_PendingCaret = -1;
                ShowSelection();
                ScrollToCaret();
            }
        }

        private void Document_StateChanged(object sender, EventArgs e)
        {
            if (Box.ReadOnly != m_Document.ReadOnly) ApplySettings();
            m_Margin.Invalidate();
        }

        /// <summary>Puts the whole document text into the text box again.</summary>
        private void Resync()
        {
            m_Dirty = false;
            m_Updating = true;
            try
            {
                Box.Text = m_Document.Text;
                Selection.Anchor = Math.Min(Selection.Anchor, m_Document.Length);
                Selection.CaretOffset = Math.Min(Selection.CaretOffset, m_Document.Length);
                Box.Select(Selection.StartOffset, Selection.Length);
                ShowSpans();
            }
            finally { m_Updating = false; }
            m_Margin.Invalidate();
        }

        /// <summary>Marked spans (Mark All) are shown with a yellow background.</summary>
        internal void ShowSpans()
        {
            bool updating = m_Updating;
            m_Updating = true;
            try
            {
                foreach (SpanIndicatorLayer layer in m_Document.SpanIndicatorLayers)
                    foreach (SpanIndicator span in layer)
                    {
                        Box.Select(span.StartOffset, span.EndOffset - span.StartOffset);
                        Box.SelectionBackColor = Color.Yellow;
                    }
                Box.Select(Selection.StartOffset, Selection.Length);
            }
            catch (NotImplementedException) { }
            finally { m_Updating = updating; }
        }

        internal void ApplySettings()
        {
            Box.WordWrap = m_Editor.WordWrap != WordWrapType.None;
            Box.AcceptsTab = m_Editor.AcceptsTab;
            Box.Font = m_Editor.Font;
            Box.ReadOnly = m_Document != null && m_Document.ReadOnly;
            Box.BackColor = m_Editor.RendererResolved.TextAreaBackgroundFill != null
                ? m_Editor.RendererResolved.TextAreaBackgroundFill.BaseColor : SystemColors.Window;
            Box.AllowDrop = m_Editor.AllowDrop;
            m_Margin.UpdateWidth();
        }

        // Text typed into the box

        private bool m_TypedChange;

        private void Box_TextChanged(object sender, EventArgs e)
        {
            if (m_Updating || m_Document == null) return;
            string raw = Box.Text;
            string text = Document.NormalizeLineEnds(raw);
            string old = m_Document.Text;
            int prefix = 0;
            int max = Math.Min(text.Length, old.Length);
            while (prefix < max && text[prefix] == old[prefix]) prefix++;
            int suffix = 0;
            while (suffix < max - prefix && text[text.Length - 1 - suffix] == old[old.Length - 1 - suffix]) suffix++;
            string inserted = text.Substring(prefix, text.Length - prefix - suffix);
            int removed = old.Length - prefix - suffix;
            DocumentModificationType type = inserted.Length == 0 ? DocumentModificationType.Delete
                : inserted == "\n" ? DocumentModificationType.Enter : DocumentModificationType.Typing;
            m_TypedChange = true;
            try { m_Document.Apply(type, prefix, removed, inserted, this); }
            finally { m_TypedChange = false; }
            if (raw.Length != text.Length) Resync();
            SyncSelectionFromBox();
            m_Margin.Invalidate();
        }

        private void Box_SelectionChanged(object sender, EventArgs e)
        {
            if (m_Updating) return;
            SyncSelectionFromBox();
        }

        private void SyncSelectionFromBox()
        {
            int start = Box.SelectionStart;
            int end = start + Box.SelectionLength;
            if (start == end) Selection.Anchor = Selection.CaretOffset = start;
            else if (Selection.Anchor == start) Selection.CaretOffset = end;
            else if (Selection.Anchor == end) Selection.CaretOffset = start;
            else { Selection.Anchor = start; Selection.CaretOffset = end; }
            m_Editor.OnViewSelectionChanged(this);
            m_Margin.Invalidate();
        }

        private void Box_KeyDown(object sender, KeyEventArgs e)
        {
            Keys key = e.KeyCode;
            bool handled = true;
            if (e.Control && key == Keys.Z) m_Document.UndoRedo.Undo();
            else if (e.Control && key == Keys.Y) m_Document.UndoRedo.Redo();
            else if (e.Control && key == Keys.C) CopyToClipboard();
            else if (e.Control && key == Keys.X) CutToClipboard();
            else if (e.Control && key == Keys.V) PasteFromClipboard();
            else if (key == Keys.Tab && !e.Control && Box.AcceptsTab && (e.Shift || SpansLines())) { if (e.Shift) Outdent(); else Indent(); }
            else if (key == Keys.Enter && !e.Control && m_Editor.IndentType == IndentType.Smart) InsertLineBreak();
            else handled = false;
            if (handled) { e.Handled = true; e.SuppressKeyPress = true; }
        }

        // Selection display

        internal void ShowSelection()
        {
            m_Updating = true;
            try { Box.Select(Selection.StartOffset, Selection.Length); }
            finally { m_Updating = false; }
            m_Editor.OnViewSelectionChanged(this);
            m_Margin.Invalidate();
        }

        internal int LineOf(int offset) { return m_Document.GetLineIndex(offset); }

        internal int FirstVisibleLine { get { return LineOf(Box.GetCharIndexFromPosition(new Point(1, 1))); } }

        internal int LastVisibleLine { get { return LineOf(Box.GetCharIndexFromPosition(new Point(1, Math.Max(1, Box.ClientSize.Height - 2)))); } }

        public int VisibleDisplayLineCount
        {
            get { return Math.Max(1, (int)(Box.ClientSize.Height / Math.Max(1f, Box.Font.GetHeight()))); }
        }

        public int VisibleColumnCount
        {
            get
            {
                using (Graphics g = Box.CreateGraphics())
                    return Math.Max(1, (int)(Box.ClientSize.Width / Math.Max(1f, g.MeasureString("0", Box.Font).Width)));
            }
        }

        /// <summary>The text area of this view, in the editor's coordinates.</summary>
        public Rectangle ClipBounds
        {
            get { return new Rectangle(m_Editor.PointToClient(Box.PointToScreen(Point.Empty)), Box.ClientSize); }
        }

        public DocumentLine CurrentDocumentLine { get { return m_Document.Lines[LineOf(Selection.CaretOffset)]; } }

        public void Focus() { Box.Focus(); }

        public void ScrollToCaret()
        {
            m_Updating = true;
            try
            {
                Box.Select(Selection.CaretOffset, 0);
                Box.ScrollToCaret();
                Box.Select(Selection.StartOffset, Selection.Length);
            }
            finally { m_Updating = false; }
            m_Margin.Invalidate();
        }

        /// <summary>Scrolls until the offset is in view; the selection stays.</summary>
        public void EnsureVisible(int offset, bool expandOutlining)
        {
            m_Updating = true;
            try
            {
                Box.Select(Math.Min(offset, m_Document.Length), 0);
                Box.ScrollToCaret();
                Box.Select(Selection.StartOffset, Selection.Length);
            }
            finally { m_Updating = false; }
            m_Margin.Invalidate();
        }

        public void UpdateLayout()
        {
            Box.Update();
            m_Margin.Invalidate();
            Application.DoEvents();
        }

        /// <summary>Moves the caret to the start of a zero-based line.</summary>
        public void GoToLine(int line)
        {
            line = Math.Max(0, Math.Min(line, m_Document.Lines.Count - 1));
            Selection.Anchor = Selection.CaretOffset = m_Document.GetLineStart(line);
            ShowSelection();
            ScrollToCaret();
        }

        /// <summary>As GoToLine, with the given number of lines shown above it.</summary>
        public void GoToLine(int line, int displayLinesAbove)
        {
            line = Math.Max(0, Math.Min(line, m_Document.Lines.Count - 1));
            // Scrolling to the end first makes the line scrolled to next come out at the top.
            EnsureVisible(m_Document.Length, false);
            EnsureVisible(m_Document.GetLineStart(Math.Max(0, line - displayLinesAbove)), false);
            Selection.Anchor = Selection.CaretOffset = m_Document.GetLineStart(line);
            ShowSelection();
        }

        // Editing

        public string SelectedText
        {
            get { return m_Document.Text.Substring(Selection.StartOffset, Selection.Length); }
            set { ReplaceSelectedText(DocumentModificationType.Typing, value); }
        }

        /// <summary>Replaces the selection (or inserts at the caret); the caret ends after the new text.</summary>
        public void ReplaceSelectedText(DocumentModificationType type, string text)
        {
            Edit(type, Selection.StartOffset, Selection.Length, text);
        }

        private bool Edit(DocumentModificationType type, int offset, int length, string text)
        {
            if (m_Document.ReadOnly) return false;
            text = Document.NormalizeLineEnds(text);
            m_Document.Apply(type, offset, length, text, this);
            Selection.Anchor = Selection.CaretOffset = offset + text.Length;
            ShowSelection();
            return true;
        }

        public void InsertLineBreak() { Edit(DocumentModificationType.Enter, Selection.StartOffset, Selection.Length, "\n" + SmartIndent()); }

        /// <summary>The leading white space of the caret's line when IndentType is Smart, else nothing.</summary>
        private string SmartIndent()
        {
            if (m_Editor.IndentType != IndentType.Smart) return "";
            string line = CurrentDocumentLine.Text;
            int n = 0;
            while (n < line.Length && (line[n] == ' ' || line[n] == '\t')) n++;
            return line.Substring(0, n);
        }

        /// <summary>Opens an empty line above the caret's line and puts the caret on it.</summary>
        public void OpenLineAbove()
        {
            int start = CurrentDocumentLine.StartOffset;
            string indent = SmartIndent();
            if (Edit(DocumentModificationType.Enter, start, 0, indent + "\n"))
            {
                Selection.Anchor = Selection.CaretOffset = start + indent.Length;
                ShowSelection();
            }
        }

        public void InsertSurroundingText(string preText, string postText)
        {
            int start = Selection.StartOffset;
            string selected = SelectedText;
            if (Edit(DocumentModificationType.Typing, start, selected.Length, preText + selected + postText))
            {
                Selection.Anchor = start + preText.Length;
                Selection.CaretOffset = Selection.Anchor + selected.Length;
                ShowSelection();
            }
        }

        public void PerformInsertTyping(char character) { ReplaceSelectedText(DocumentModificationType.Typing, character.ToString()); }

        /// <summary>Types over the character at the caret, unless there is a selection or the line ends there.</summary>
        public void PerformOverwriteTyping(char character)
        {
            int caret = Selection.CaretOffset;
            if (Selection.Length == 0 && caret < CurrentDocumentLine.EndOffset)
                Edit(DocumentModificationType.Typing, caret, 1, character.ToString());
            else
                PerformInsertTyping(character);
        }

        public void Delete()
        {
            if (Selection.Length > 0) Edit(DocumentModificationType.Delete, Selection.StartOffset, Selection.Length, "");
            else if (Selection.CaretOffset < m_Document.Length) Edit(DocumentModificationType.Delete, Selection.CaretOffset, 1, "");
        }

        public void Backspace()
        {
            if (Selection.Length > 0) Edit(DocumentModificationType.Backspace, Selection.StartOffset, Selection.Length, "");
            else if (Selection.CaretOffset > 0) Edit(DocumentModificationType.Backspace, Selection.CaretOffset - 1, 1, "");
        }

        public void DeleteToNextWord()
        {
            int caret = Selection.CaretOffset;
            Edit(DocumentModificationType.Delete, caret, Selection.NextWordStart(caret) - caret, "");
        }

        public void BackspaceToPreviousWord()
        {
            int caret = Selection.CaretOffset;
            int start = Selection.PreviousWordStart(caret);
            Edit(DocumentModificationType.Backspace, start, caret - start, "");
        }

        // Clipboard

        /// <summary>The selection, or with none the caret's line (a blank one only when CutCopyBlankLineWhenNoSelection).</summary>
        private bool ClipboardRange(out int start, out int length)
        {
            start = Selection.StartOffset;
            length = Selection.Length;
            if (length > 0) return true;
            DocumentLine line = CurrentDocumentLine;
            if (line.Text.Trim().Length == 0 && !m_Editor.CutCopyBlankLineWhenNoSelection) return false;
            start = line.StartOffset;
            length = Math.Min(m_Document.Length, line.EndOffset + 1) - start;
            return length > 0;
        }

        public void CopyToClipboard()
        {
            int start, length;
            if (ClipboardRange(out start, out length))
                Clipboard.SetDataObject(m_Document.Text.Substring(start, length), true);
        }

        public void CutToClipboard()
        {
            int start, length;
            if (m_Document.ReadOnly || !ClipboardRange(out start, out length)) return;
            Clipboard.SetDataObject(m_Document.Text.Substring(start, length), true);
            Edit(DocumentModificationType.Cut, start, length, "");
        }

        public bool CanPaste
        {
            get { return !m_Document.ReadOnly && Clipboard.ContainsText(); }
        }

        public void PasteFromClipboard() { PasteFromClipboard(Clipboard.GetDataObject()); }

        public void PasteFromClipboard(IDataObject dataObject)
        {
            if (dataObject == null) return;
            object text = dataObject.GetData(DataFormats.UnicodeText) ?? dataObject.GetData(DataFormats.Text);
            if (text != null) ReplaceSelectedText(DocumentModificationType.Paste, text.ToString());
        }

        // Line commands

        private bool SpansLines() { return LineOf(Selection.StartOffset) != LineOf(Selection.EndOffset); }

        /// <summary>The lines the selection touches; a selection ending at a line start leaves that line out.</summary>
        private void SelectedLines(out int first, out int last)
        {
            first = LineOf(Selection.StartOffset);
            last = LineOf(Selection.EndOffset);
            if (last > first && Selection.EndOffset == m_Document.GetLineStart(last)) last--;
        }

        /// <summary>
        /// Applies an edit to each line of the selection as one undo step; a selection over several
        /// lines then covers those whole lines.
        /// </summary>
        private void EditLines(DocumentModificationType type, Func<string, string> edit)
        {
            if (m_Document.ReadOnly) return;
            int first, last;
            SelectedLines(out first, out last);
            bool multiLine = SpansLines();
            int caretColumn = Selection.CaretOffset - m_Document.GetLineStart(LineOf(Selection.CaretOffset));
            string caretLine = CurrentDocumentLine.Text;
            m_Document.UndoRedo.StartGroup(type);
            try
            {
                for (int line = first; line <= last; line++)
                {
                    int start = m_Document.GetLineStart(line);
                    string text = m_Document.Text.Substring(start, m_Document.GetLineEnd(line) - start);
                    string changed = edit(text);
                    if (changed != text) m_Document.Apply(type, start, text.Length, changed, this);
                }
            }
            finally { m_Document.UndoRedo.EndGroup(); }
            if (multiLine)
            {
                Selection.Anchor = m_Document.GetLineStart(first);
                Selection.CaretOffset = m_Document.GetLineEnd(last);
            }
            else
            {
                int start = m_Document.GetLineStart(first);
                int shift = m_Document.GetLineEnd(first) - start - caretLine.Length;
                Selection.Anchor = Selection.CaretOffset = Math.Max(start, Math.Min(start + caretColumn + shift, m_Document.GetLineEnd(first)));
            }
            ShowSelection();
        }

        public void CommentLines(string commentText)
        {
            EditLines(DocumentModificationType.CommentLines, text => commentText + text);
        }

        /// <summary>Removes the comment text (or the text without its trailing space) after a line's leading white space.</summary>
        public void UncommentLines(string commentText)
        {
            string bare = commentText.TrimEnd();
            EditLines(DocumentModificationType.UncommentLines, text =>
            {
                int n = 0;
                while (n < text.Length && (text[n] == ' ' || text[n] == '\t')) n++;
                string rest = text.Substring(n);
                if (commentText.Length > 0 && rest.StartsWith(commentText, StringComparison.Ordinal)) return text.Substring(0, n) + rest.Substring(commentText.Length);
                if (bare.Length > 0 && rest.StartsWith(bare, StringComparison.Ordinal)) return text.Substring(0, n) + rest.Substring(bare.Length);
                return text;
            });
        }

        /// <summary>Indents the selected lines by a tab; without a selection over lines, types a tab.</summary>
        public void Indent()
        {
            if (!SpansLines()) { ReplaceSelectedText(DocumentModificationType.Indent, "\t"); return; }
            EditLines(DocumentModificationType.Indent, text => text.Length == 0 ? text : "\t" + text);
        }

        /// <summary>Removes one tab, or up to TabSize spaces, from the start of each selected line.</summary>
        public void Outdent()
        {
            int tabSize = Math.Max(1, m_Document.TabSize);
            EditLines(DocumentModificationType.Outdent, text =>
            {
                if (text.StartsWith("\t")) return text.Substring(1);
                int n = 0;
                while (n < text.Length && n < tabSize && text[n] == ' ') n++;
                return text.Substring(n);
            });
        }

        public void ChangeCharacterCasing(CharacterCasing casing)
        {
            if (casing == CharacterCasing.Normal || Selection.Length == 0) return;
            int anchor = Selection.Anchor, caret = Selection.CaretOffset;
            string text = SelectedText;
            text = casing == CharacterCasing.UpperCase ? text.ToUpper() : text.ToLower();
            if (Edit(DocumentModificationType.ChangeCase, Selection.StartOffset, Selection.Length, text))
            {
                Selection.Anchor = anchor;
                Selection.CaretOffset = caret;
                ShowSelection();
            }
        }

        // Line and span indicators

        private LineIndicator FindLineIndicator(string name, bool next)
        {
            int caretLine = LineOf(Selection.CaretOffset);
            LineIndicator best = null, wrap = null;
            foreach (LineIndicator indicator in m_Document.Indicators)
            {
                if (indicator.Name != name) continue;
                int line = indicator.DocumentLineIndex;
                if (next ? line > caretLine : line < caretLine)
                {
                    if (best == null || (next ? line < best.DocumentLineIndex : line > best.DocumentLineIndex)) best = indicator;
                }
                else if (wrap == null || (next ? line < wrap.DocumentLineIndex : line > wrap.DocumentLineIndex)) wrap = indicator;
            }
            return best ?? wrap;
        }

        /// <summary>The next indicator of that name after the caret's line, wrapping to the top; Nothing if there is none.</summary>
        public LineIndicator FindNextLineIndicator(string name) { return FindLineIndicator(name, true); }

        public LineIndicator FindPreviousLineIndicator(string name) { return FindLineIndicator(name, false); }

        public void GotoNextLineIndicator(string name)
        {
            LineIndicator indicator = FindNextLineIndicator(name);
            if (indicator != null) GoToLine(indicator.DocumentLineIndex);
        }

        public void GotoPreviousLineIndicator(string name)
        {
            LineIndicator indicator = FindPreviousLineIndicator(name);
            if (indicator != null) GoToLine(indicator.DocumentLineIndex);
        }

        private void GotoSpanIndicator(SpanIndicatorLayer layer, string name, bool next)
        {
            int caret = Selection.StartOffset;
            SpanIndicator best = null, wrap = null;
            foreach (SpanIndicator span in layer)
            {
                if (name != null && span.Name != name) continue;
                if (next ? span.StartOffset > caret : span.StartOffset < caret)
                {
                    if (best == null || (next ? span.StartOffset < best.StartOffset : span.StartOffset > best.StartOffset)) best = span;
                }
                else if (wrap == null || (next ? span.StartOffset < wrap.StartOffset : span.StartOffset > wrap.StartOffset)) wrap = span;
            }
            SpanIndicator found = best ?? wrap;
            if (found == null) return;
            Selection.Anchor = found.StartOffset;
            Selection.CaretOffset = found.EndOffset;
            ShowSelection();
            ScrollToCaret();
        }

        public void GotoNextSpanIndicator(SpanIndicatorLayer layer, string name) { GotoSpanIndicator(layer, name, true); }

        public void GotoPreviousSpanIndicator(SpanIndicatorLayer layer, string name) { GotoSpanIndicator(layer, name, false); }

        public void Dispose()
        {
            if (m_Document != null)
            {
                m_Document.Changed -= Document_Changed;
                m_Document.StateChanged -= Document_StateChanged;
                m_Document.UndoRedo.GroupEnded -= UndoRedo_GroupEnded;
            }
            Host.Dispose();
        }

        /// <summary>The margin left of the text: bookmarks, unsaved-line marks and line numbers.</summary>
        private sealed class Margin : Control
        {
            private readonly EditorView m_View;

            internal Margin(EditorView view)
            {
                m_View = view;
                SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint, true);
                BackColor = SystemColors.Control;
            }

            private int NumberWidth
            {
                get
                {
                    SyntaxEditor editor = m_View.Editor;
                    if (!editor.LineNumberMarginVisible) return 0;
                    int count = m_View.Document == null ? 1 : m_View.Document.Lines.Count + m_View.Document.AutoLineNumberingBase;
                    int width = TextRenderer.MeasureText(new string('0', count.ToString().Length), editor.LineNumberMarginFont).Width + 4;
                    return Math.Max(editor.LineNumberMarginWidth, width);
                }
            }

            internal void UpdateWidth()
            {
                SyntaxEditor editor = m_View.Editor;
                int width = (editor.IndicatorMarginVisible ? editor.IndicatorMarginWidth : 0) + NumberWidth;
                Visible = width > 0;
                if (width > 0) Width = width + Math.Max(0, editor.SelectionMarginWidth / 2);
                Invalidate();
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                base.OnPaint(e);
                Document document = m_View.Document;
                if (document == null) return;
                SyntaxEditor editor = m_View.Editor;
                int indicatorWidth = editor.IndicatorMarginVisible ? editor.IndicatorMarginWidth : 0;
                int numberWidth = NumberWidth;
                if (numberWidth + indicatorWidth != Width - Math.Max(0, editor.SelectionMarginWidth / 2)) { UpdateWidth(); return; }
                var bookmarks = new HashSet<int>();
                foreach (LineIndicator indicator in document.Indicators) bookmarks.Add(indicator.DocumentLineIndex);
                RichTextBox box = m_View.Box;
                int lineHeight = (int)Math.Ceiling(box.Font.GetHeight(e.Graphics));
                int previousY = int.MinValue;
                int count = document.Lines.Count;
                using (var marker = new SolidBrush(editor.RendererResolved.LineModificationMarkingUnsavedColor))
                    for (int line = m_View.FirstVisibleLine; line < count; line++)
                    {
                        int y = box.GetPositionFromCharIndex(document.GetLineStart(line)).Y;
                        if (line > 0 && y <= previousY) y = previousY + lineHeight;
                        if (y > Height) break;
                        previousY = y;
                        if (indicatorWidth > 0 && bookmarks.Contains(line))
                            e.Graphics.FillRectangle(Brushes.SteelBlue, 3, y + 2, indicatorWidth - 6, Math.Max(4, lineHeight - 4));
                        if (document.LineModificationMarkingEnabled && document.IsLineModified(line))
                            e.Graphics.FillRectangle(marker, Width - 3, y, 3, lineHeight);
                        if (numberWidth > 0)
                            TextRenderer.DrawText(e.Graphics, (document.AutoLineNumberingBase + line).ToString(), editor.LineNumberMarginFont,
                                new Rectangle(indicatorWidth, y, numberWidth, lineHeight), Color.Teal, TextFormatFlags.Right | TextFormatFlags.NoPadding);
                    }
            }
        }
    }

    /// <summary>
    /// The selection of a view: the anchor where it started and the caret where it ends.
    /// StartOffset and EndOffset read the lower and higher end; setting StartOffset moves the
    /// anchor, setting EndOffset moves the caret.
    /// </summary>
    public class Selection
    {
        private readonly EditorView m_View;
        internal int Anchor;
        internal int CaretOffset;

        internal Selection(EditorView view) { m_View = view; }

        private Document Doc { get { return m_View.Document; } }
        private int Clamp(int offset) { return Math.Max(0, Math.Min(offset, Doc.Length)); }

        public int StartOffset
        {
            get { return Math.Min(Anchor, CaretOffset); }
            set { Anchor = Clamp(value); m_View.ShowSelection(); }
        }

        public int EndOffset
        {
            get { return Math.Max(Anchor, CaretOffset); }
            set { CaretOffset = Clamp(value); m_View.ShowSelection(); }
        }

        public int Length { get { return EndOffset - StartOffset; } }

        /// <summary>Zero-based line and character where the selection starts.</summary>
        public Position FirstEditPosition { get { return Doc.OffsetToPosition(StartOffset); } }

        /// <summary>Moves the caret, keeping the anchor, so the selection grows or shrinks.</summary>
        private void Extend(int caret)
        {
            CaretOffset = Clamp(caret);
            m_View.ShowSelection();
            m_View.ScrollToCaret();
        }

        private int LineStart(int offset) { return Doc.GetLineStart(Doc.GetLineIndex(offset)); }
        private int LineEnd(int offset) { return Doc.GetLineEnd(Doc.GetLineIndex(offset)); }

        /// <summary>The offset lines down (or up, when negative) in the same column, as far as that line reaches.</summary>
        private int LinesAway(int lines)
        {
            int line = Doc.GetLineIndex(CaretOffset);
            int column = CaretOffset - Doc.GetLineStart(line);
            int target = Math.Max(0, Math.Min(Doc.Lines.Count - 1, line + lines));
            return Math.Min(Doc.GetLineStart(target) + column, Doc.GetLineEnd(target));
        }

        private static bool IsWordChar(char c) { return char.IsLetterOrDigit(c) || c == '_'; }

        /// <summary>After the word (or the one other character) at the offset and the blanks that follow.</summary>
        internal int NextWordStart(int offset)
        {
            string text = Doc.Text;
            if (offset >= text.Length) return text.Length;
            if (IsWordChar(text[offset])) while (offset < text.Length && IsWordChar(text[offset])) offset++;
            else if (!char.IsWhiteSpace(text[offset])) offset++;
            while (offset < text.Length && (text[offset] == ' ' || text[offset] == '\t')) offset++;
            if (offset < text.Length && text[offset] == '\n' && offset > 0 && text[offset - 1] == '\n') offset++;
            return offset;
        }

        /// <summary>Back over blanks and then over one word (or one other character).</summary>
        internal int PreviousWordStart(int offset)
        {
            string text = Doc.Text;
            while (offset > 0 && (text[offset - 1] == ' ' || text[offset - 1] == '\t')) offset--;
            if (offset > 0 && IsWordChar(text[offset - 1])) while (offset > 0 && IsWordChar(text[offset - 1])) offset--;
            else if (offset > 0) offset--;
            return offset;
        }

        public void SelectAll() { Anchor = 0; CaretOffset = Doc.Length; m_View.ShowSelection(); }
        public void SelectLeft() { Extend(CaretOffset - 1); }
        public void SelectRight() { Extend(CaretOffset + 1); }
        public void SelectUp() { Extend(LinesAway(-1)); }
        public void SelectDown() { Extend(LinesAway(1)); }
        public void SelectPageUp() { Extend(LinesAway(-m_View.VisibleDisplayLineCount)); }
        public void SelectPageDown() { Extend(LinesAway(m_View.VisibleDisplayLineCount)); }
        public void SelectToDocumentStart() { Extend(0); }
        public void SelectToDocumentEnd() { Extend(Doc.Length); }
        public void SelectToLineStart() { Extend(LineStart(CaretOffset)); }
        public void SelectToLineEnd() { Extend(LineEnd(CaretOffset)); }
        public void SelectToNextWord() { Extend(NextWordStart(CaretOffset)); }
        public void SelectToPreviousWord() { Extend(PreviousWordStart(CaretOffset)); }
        public void SelectToVisibleTop() { Extend(Doc.GetLineStart(m_View.FirstVisibleLine)); }
        public void SelectToVisibleBottom() { Extend(Doc.GetLineEnd(m_View.LastVisibleLine)); }

        /// <summary>Selects the word at the caret (or the word that ends at it).</summary>
        public void SelectWord()
        {
            string text = Doc.Text;
            int start = CaretOffset, end = CaretOffset;
            while (start > 0 && IsWordChar(text[start - 1])) start--;
            while (end < text.Length && IsWordChar(text[end])) end++;
            Anchor = start;
            CaretOffset = end;
            m_View.ShowSelection();
        }

        /// <summary>Puts the caret at the start of its line, without a selection.</summary>
        public void MoveToLineStart()
        {
            Anchor = CaretOffset = LineStart(CaretOffset);
            m_View.ShowSelection();
        }
    }
}
