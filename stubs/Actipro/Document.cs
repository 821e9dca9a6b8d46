// Stand-in for the document model of the third-party syntax editor (ActiproSoftware.SyntaxEditor):
// the text buffer, its lines, undo/redo steps and groups, line indicators (bookmarks) and span
// indicators (marked find results), loading and saving files. Written from the calls of
// 046_BRIVORIONCEdit; plain text only, no language parsing or outlining. Line ends are held as
// "\n" and written with the terminator that SaveFile is given.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace ActiproSoftware.SyntaxEditor
{
    /// <summary>Kinds of text change; the name of an undo step comes from its kind.</summary>
    public enum DocumentModificationType
    {
        Typing = 0, Enter, Delete, Backspace, Cut, Paste, DragDrop, Indent, Outdent, Replace, ReplaceAll,
        AutoIndent, AutoComplete, AutoReplace, ChangeCase, CommentLines, UncommentLines, SpellingChange, InsertText
    }

    public enum LineTerminator { Newline = 0, CarriageReturnNewline = 1 }

    public enum OutliningMode { None = 0, Manual = 1, Automatic = 2 }

    /// <summary>A zero-based line and character position.</summary>
    public struct Position
    {
        public Position(int line, int character) { Line = line; Character = character; }
        public int Line { get; }
        public int Character { get; }
        public override string ToString() { return Line + "," + Character; }
    }

    /// <summary>One change: at Offset, Removed was replaced by Inserted.</summary>
    internal sealed class TextChange
    {
        internal int Offset;
        internal string Removed;
        internal string Inserted;
    }

    internal sealed class DocumentChangedEventArgs : EventArgs
    {
        internal TextChange Change;
        internal object Source;
    }

    public class Outlining
    {
        /// <summary>
        /// Only stored: the stub builds no outlining in any mode, unlike SyntaxEditor, where the
        /// mode decides how the text is outlined.
        /// </summary>
        public OutliningMode Mode { get; set; }
    }

    public class Document
    {
        private string m_Text = "";
        private int[] m_LineStarts;
        private bool m_Modified;
        private bool m_ReadOnly;
        private readonly List<LineIndicator> m_Indicators = new List<LineIndicator>();
        private readonly HashSet<int> m_ModifiedLines = new HashSet<int>();

        public Document()
        {
            UndoRedo = new UndoRedo(this);
            Outlining = new Outlining();
            LineIndicators = new LineIndicatorCollection(this, -1);
            SpanIndicatorLayers = new SpanIndicatorLayerCollection();
            Lines = new DocumentLineCollection(this);
            TabSize = 4;
            AutoLineNumberingBase = 1;
            Filename = "";
        }

        /// <summary>Raised after every change of the text, with the change and its source view.</summary>
        internal event EventHandler<DocumentChangedEventArgs> Changed;
        /// <summary>Raised when ReadOnly or the line marks change, so views can follow.</summary>
        internal event EventHandler StateChanged;
        public event EventHandler ModifiedChanged;

        /// <summary>
        /// Only stored: this stub never parses the text, whatever these two flags hold, whereas
        /// SyntaxEditor runs its language's lexical and semantic parsing when they are on.
        /// </summary>
        public bool SemanticParsingEnabled { get; set; }
        public bool LexicalParsingEnabled { get; set; }
        public Outlining Outlining { get; }
        public int TabSize { get; set; }
        public int AutoLineNumberingBase { get; set; }
        public UndoRedo UndoRedo { get; }
        public string Filename { get; set; }
        public object Tag { get; set; }
        public DocumentLineCollection Lines { get; }
        public LineIndicatorCollection LineIndicators { get; }
        public SpanIndicatorLayerCollection SpanIndicatorLayers { get; }

        public bool LineModificationMarkingEnabled
        {
            get { return m_LineModificationMarkingEnabled; }
            set { m_LineModificationMarkingEnabled = value; OnStateChanged(); }
        }
        private bool m_LineModificationMarkingEnabled;

        public bool ReadOnly
        {
            get { return m_ReadOnly; }
            set { m_ReadOnly = value; OnStateChanged(); }
        }

        public bool Modified
        {
            get { return m_Modified; }
            set
            {
                // Marking the document saved also clears the marks of unsaved lines.
                if (!value) m_ModifiedLines.Clear();
                if (m_Modified == value) return;
                m_Modified = value;
                ModifiedChanged?.Invoke(this, EventArgs.Empty);
                OnStateChanged();
            }
        }

        public int Length { get { return m_Text.Length; } }

        /// <summary>Setting the text replaces the whole buffer as one undoable step.</summary>
        public string Text
        {
            get { return m_Text; }
            set { ReplaceText(DocumentModificationType.Replace, 0, m_Text.Length, value); }
        }

        public void ReplaceText(DocumentModificationType type, int offset, int length, string text)
        {
            Apply(type, offset, length, text, null);
        }

        /// <summary>Reads the file (a byte order mark wins over the given encoding); the undo history is cleared.</summary>
        public void LoadFile(string path, Encoding encoding)
        {
            string text;
            using (var reader = new StreamReader(path, encoding ?? Encoding.Default, true))
                text = reader.ReadToEnd();
            bool record = UndoRedo.Recording;
            UndoRedo.Recording = false;
            m_Indicators.Clear();
            foreach (SpanIndicatorLayer layer in SpanIndicatorLayers) layer.Clear();
            Apply(DocumentModificationType.Replace, 0, m_Text.Length, text, null);
            UndoRedo.Recording = record;
            UndoRedo.Clear();
            Filename = path;
            Modified = false;
        }

        /// <summary>
        /// Writes the text with the given line terminator, after the encoding's byte order mark as a
        /// StreamWriter writes it; the system's default code page gets none, as an ANSI code page has none.
        /// </summary>
        public void SaveFile(string path, Encoding encoding, LineTerminator terminator)
        {
            string text = terminator == LineTerminator.CarriageReturnNewline ? m_Text.Replace("\n", "\r\n") : m_Text;
            encoding = encoding ?? Encoding.Default;
            byte[] mark = encoding.CodePage == Encoding.Default.CodePage ? new byte[0] : encoding.GetPreamble();
            byte[] body = encoding.GetBytes(text);
            using (FileStream file = File.Create(path))
            {
                file.Write(mark, 0, mark.Length);
                file.Write(body, 0, body.Length);
            }
        }

        internal static string NormalizeLineEnds(string text)
        {
            if (text == null) return "";
            return text.IndexOf('\r') < 0 ? text : text.Replace("\r\n", "\n").Replace('\r', '\n');
        }

        /// <summary>
        /// Every change goes through here: the text is replaced, the undo step recorded, line and
        /// span indicators moved with the text, and the views told.
        /// </summary>
        internal void Apply(DocumentModificationType type, int offset, int length, string inserted, object source)
        {
            inserted = NormalizeLineEnds(inserted);
            if (offset < 0) offset = 0;
            if (offset > m_Text.Length) offset = m_Text.Length;
            if (length < 0) length = 0;
            if (offset + length > m_Text.Length) length = m_Text.Length - offset;
            string removed = m_Text.Substring(offset, length);
            if (removed == inserted) return;
            var change = new TextChange { Offset = offset, Removed = removed, Inserted = inserted };
            int firstLine = GetLineIndex(offset);
            m_Text = m_Text.Substring(0, offset) + inserted + m_Text.Substring(offset + length);
            m_LineStarts = null;
            MoveLineMarks(change, firstLine);
            SpanIndicatorLayers.Move(change);
            UndoRedo.Record(type, change);
            Changed?.Invoke(this, new DocumentChangedEventArgs { Change = change, Source = source });
            Modified = true;
        }

        /// <summary>
        /// Lines after the changed block move by the number of lines added or removed; lines inside
        /// it keep their place as long as the block still holds them.
        /// </summary>
        private void MoveLineMarks(TextChange change, int firstLine)
        {
            int removedLines = Count(change.Removed, '\n');
            int insertedLines = Count(change.Inserted, '\n');
            Func<int, int> map = line =>
            {
                if (line <= firstLine) return line;
                if (line > firstLine + removedLines) return line + insertedLines - removedLines;
                return Math.Min(line, firstLine + insertedLines);
            };
            foreach (LineIndicator indicator in m_Indicators) indicator.DocumentLineIndex = map(indicator.DocumentLineIndex);
            var marks = new List<int>();
            foreach (int line in m_ModifiedLines) marks.Add(map(line));
            m_ModifiedLines.Clear();
            foreach (int line in marks) m_ModifiedLines.Add(line);
            for (int line = firstLine; line <= firstLine + insertedLines; line++) m_ModifiedLines.Add(line);
        }

        private static int Count(string text, char c)
        {
            int n = 0;
            foreach (char ch in text) if (ch == c) n++;
            return n;
        }

        internal bool IsLineModified(int line) { return m_ModifiedLines.Contains(line); }

        internal void OnStateChanged() { StateChanged?.Invoke(this, EventArgs.Empty); }

        internal int[] LineStarts
        {
            get
            {
                if (m_LineStarts == null)
                {
                    var starts = new List<int> { 0 };
                    for (int i = 0; i < m_Text.Length; i++) if (m_Text[i] == '\n') starts.Add(i + 1);
                    m_LineStarts = starts.ToArray();
                }
                return m_LineStarts;
            }
        }

        internal int GetLineIndex(int offset)
        {
            int index = Array.BinarySearch(LineStarts, offset);
            return index >= 0 ? index : ~index - 1;
        }

        internal int GetLineStart(int line) { return LineStarts[Math.Max(0, Math.Min(line, LineStarts.Length - 1))]; }

        internal int GetLineEnd(int line)
        {
            int[] starts = LineStarts;
            line = Math.Max(0, Math.Min(line, starts.Length - 1));
            return line + 1 < starts.Length ? starts[line + 1] - 1 : m_Text.Length;
        }

        internal Position OffsetToPosition(int offset)
        {
            int line = GetLineIndex(offset);
            return new Position(line, offset - LineStarts[line]);
        }

        internal List<LineIndicator> Indicators { get { return m_Indicators; } }
    }

    public class DocumentLine
    {
        private readonly Document m_Document;

        internal DocumentLine(Document document, int index) { m_Document = document; Index = index; }

        public int Index { get; }
        public int StartOffset { get { return m_Document.GetLineStart(Index); } }
        /// <summary>The offset of the line end, before its terminator.</summary>
        public int EndOffset { get { return m_Document.GetLineEnd(Index); } }
        public int Length { get { return EndOffset - StartOffset; } }
        public string Text { get { return m_Document.Text.Substring(StartOffset, Length); } }
        public LineIndicatorCollection LineIndicators { get { return new LineIndicatorCollection(m_Document, Index); } }
    }

    public class DocumentLineCollection : IEnumerable<DocumentLine>
    {
        private readonly Document m_Document;
        internal DocumentLineCollection(Document document) { m_Document = document; }

        public int Count { get { return m_Document.LineStarts.Length; } }

        public DocumentLine this[int index]
        {
            get
            {
                if (index < 0 || index >= Count) throw new ArgumentOutOfRangeException(nameof(index));
                return new DocumentLine(m_Document, index);
            }
        }

        public IEnumerator<DocumentLine> GetEnumerator()
        {
            int count = Count;
            for (int i = 0; i < count; i++) yield return new DocumentLine(m_Document, i);
        }

        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>The undo and redo stacks; index Count - 1 is the step the next Undo or Redo takes.</summary>
    public class UndoRedoStack
    {
        internal readonly List<UndoGroup> Items = new List<UndoGroup>();

        /// <summary>Most steps kept; 0 or less keeps all.</summary>
        public int Capacity { get; set; }
        public int Count { get { return Items.Count; } }
        public string GetName(int index) { return Items[index].Name; }

        internal void Push(UndoGroup group)
        {
            Items.Add(group);
            if (Capacity > 0)
                while (Items.Count > Capacity) Items.RemoveAt(0);
        }

        internal UndoGroup Pop()
        {
            UndoGroup group = Items[Items.Count - 1];
            Items.RemoveAt(Items.Count - 1);
            return group;
        }
    }

    internal sealed class UndoGroup
    {
        internal DocumentModificationType Type;
        internal readonly List<TextChange> Changes = new List<TextChange>();

        /// <summary>"ReplaceAll" reads "Replace All".</summary>
        internal string Name
        {
            get
            {
                string name = Type.ToString();
                var sb = new StringBuilder();
                for (int i = 0; i < name.Length; i++)
                {
                    if (i > 0 && char.IsUpper(name[i])) sb.Append(' ');
                    sb.Append(name[i]);
                }
                return sb.ToString();
            }
        }
    }

    public class UndoRedo
    {
        private readonly Document m_Document;
        private UndoGroup m_OpenGroup;
        private int m_GroupDepth;

        internal UndoRedo(Document document)
        {
            m_Document = document;
            UndoStack = new UndoRedoStack();
            RedoStack = new UndoRedoStack();
            Recording = true;
        }

        /// <summary>Raised when the outermost group ends, so views can redraw once.</summary>
        internal event EventHandler GroupEnded;

        public UndoRedoStack UndoStack { get; }
        public UndoRedoStack RedoStack { get; }
        public bool CanUndo { get { return UndoStack.Count > 0; } }
        public bool CanRedo { get { return RedoStack.Count > 0; } }
        internal bool Recording { get; set; }
        internal bool InGroup { get { return m_GroupDepth > 0; } }

        /// <summary>Changes until the matching EndGroup become one undo step named after the type.</summary>
        public void StartGroup(DocumentModificationType type)
        {
            if (m_GroupDepth == 0) m_OpenGroup = new UndoGroup { Type = type };
            m_GroupDepth++;
        }

        public void EndGroup()
        {
            if (m_GroupDepth == 0) return;
            m_GroupDepth--;
            if (m_GroupDepth > 0) return;
            if (m_OpenGroup != null && m_OpenGroup.Changes.Count > 0)
            {
                UndoStack.Push(m_OpenGroup);
                RedoStack.Items.Clear();
            }
            m_OpenGroup = null;
            GroupEnded?.Invoke(this, EventArgs.Empty);
        }

        internal void Clear()
        {
            UndoStack.Items.Clear();
            RedoStack.Items.Clear();
        }

        internal void Record(DocumentModificationType type, TextChange change)
        {
            if (!Recording) return;
            if (m_GroupDepth > 0)
            {
                m_OpenGroup.Changes.Add(change);
                return;
            }
            // Typing that continues where the last typed text ended joins that step.
            if (type == DocumentModificationType.Typing && change.Removed.Length == 0 && change.Inserted.IndexOf('\n') < 0
                && UndoStack.Count > 0)
            {
                UndoGroup last = UndoStack.Items[UndoStack.Count - 1];
                TextChange previous = last.Changes[last.Changes.Count - 1];
                if (last.Type == DocumentModificationType.Typing && last.Changes.Count == 1 && previous.Removed.Length == 0
                    && previous.Offset + previous.Inserted.Length == change.Offset)
                {
                    previous.Inserted += change.Inserted;
                    RedoStack.Items.Clear();
                    return;
                }
            }
            var group = new UndoGroup { Type = type };
            group.Changes.Add(change);
            UndoStack.Push(group);
            RedoStack.Items.Clear();
        }

        public void Undo()
        {
            if (!CanUndo) return;
            UndoGroup group = UndoStack.Pop();
            Replay(group, true);
            RedoStack.Push(group);
        }

        public void Redo()
        {
            if (!CanRedo) return;
            UndoGroup group = RedoStack.Pop();
            Replay(group, false);
            UndoStack.Push(group);
        }

        private void Replay(UndoGroup group, bool undo)
        {
            Recording = false;
            StartGroupSilently();
            try
            {
                if (undo)
                    for (int i = group.Changes.Count - 1; i >= 0; i--)
                    {
                        TextChange c = group.Changes[i];
                        m_Document.Apply(group.Type, c.Offset, c.Inserted.Length, c.Removed, this);
                    }
                else
                    foreach (TextChange c in group.Changes)
                        m_Document.Apply(group.Type, c.Offset, c.Removed.Length, c.Inserted, this);
            }
            finally
            {
                m_GroupDepth--;
                Recording = true;
                GroupEnded?.Invoke(this, EventArgs.Empty);
            }
        }

        private void StartGroupSilently() { m_GroupDepth++; }
    }

    /// <summary>A mark on a line, such as a bookmark.</summary>
    public abstract class LineIndicator
    {
        protected LineIndicator(string name) { Name = name; }
        public string Name { get; }
        public int DocumentLineIndex { get; internal set; }
    }

    public class BookmarkLineIndicator : LineIndicator
    {
        public const string DefaultName = "Bookmark";
        public BookmarkLineIndicator() : base(DefaultName) { }
    }

    /// <summary>The indicators of the document, or of one line when it comes from a DocumentLine.</summary>
    public class LineIndicatorCollection : IEnumerable<LineIndicator>
    {
        private readonly Document m_Document;
        private readonly int m_Line;

        internal LineIndicatorCollection(Document document, int line) { m_Document = document; m_Line = line; }

        private bool Matches(LineIndicator indicator, string name)
        {
            return (m_Line < 0 || indicator.DocumentLineIndex == m_Line) && (name == null || indicator.Name == name);
        }

        public int Count { get { int n = 0; foreach (LineIndicator i in this) n++; return n; } }

        public void Add(LineIndicator indicator, int lineIndex)
        {
            indicator.DocumentLineIndex = lineIndex;
            m_Document.Indicators.Add(indicator);
            m_Document.OnStateChanged();
        }

        public bool Contains(string name)
        {
            foreach (LineIndicator indicator in m_Document.Indicators) if (Matches(indicator, name)) return true;
            return false;
        }

        public void Clear(string name)
        {
            m_Document.Indicators.RemoveAll(i => Matches(i, name));
            m_Document.OnStateChanged();
        }

        public IEnumerator<LineIndicator> GetEnumerator()
        {
            foreach (LineIndicator indicator in m_Document.Indicators.ToArray())
                if (Matches(indicator, null)) yield return indicator;
        }

        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>A marked range of text, such as a match of Mark All.</summary>
    public class SpanIndicator
    {
        public SpanIndicator(string name, int startOffset, int endOffset) { Name = name; StartOffset = startOffset; EndOffset = endOffset; }
        public string Name { get; }
        public int StartOffset { get; internal set; }
        public int EndOffset { get; internal set; }
    }

    public class SpanIndicatorLayer : IEnumerable<SpanIndicator>
    {
        internal readonly List<SpanIndicator> Items = new List<SpanIndicator>();
        public SpanIndicatorLayer(string key) { Key = key; }
        public string Key { get; }
        public int Count { get { return Items.Count; } }
        public void Add(SpanIndicator indicator) { Items.Add(indicator); }
        public void Clear() { Items.Clear(); }
        public IEnumerator<SpanIndicator> GetEnumerator() { return Items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class SpanIndicatorLayerCollection : IEnumerable<SpanIndicatorLayer>
    {
        private readonly List<SpanIndicatorLayer> m_Layers = new List<SpanIndicatorLayer>();
        public int Count { get { return m_Layers.Count; } }
        public SpanIndicatorLayer this[int index] { get { return m_Layers[index]; } }
        public void Add(SpanIndicatorLayer layer) { m_Layers.Add(layer); }
        public IEnumerator<SpanIndicatorLayer> GetEnumerator() { return m_Layers.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }

        /// <summary>Spans after a change move with the text; spans the change overlaps are dropped.</summary>
        internal void Move(TextChange change)
        {
            int delta = change.Inserted.Length - change.Removed.Length;
            int end = change.Offset + change.Removed.Length;
            foreach (SpanIndicatorLayer layer in m_Layers)
            {
                layer.Items.RemoveAll(s => s.EndOffset > change.Offset && s.StartOffset < end);
                foreach (SpanIndicator s in layer.Items)
                    if (s.StartOffset >= end) { s.StartOffset += delta; s.EndOffset += delta; }
            }
        }
    }
}
