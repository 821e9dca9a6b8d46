// Stand-in for find and replace of the third-party syntax editor (ActiproSoftware.SyntaxEditor) as
// 046_BRIVORIONCEdit calls it: options, Find, Replace, Replace All and Mark All on a view, with
// plain text, wildcards (* ? # [set] [!set]) or .NET regular expressions, whole words, case,
// direction and search in the selection.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;

namespace ActiproSoftware.SyntaxEditor
{
    public enum FindReplaceSearchType { Normal = 0, RegularExpression = 1, Wildcard = 2 }

    public class FindReplaceOptions
    {
        private string m_FindText = "";
        private string m_ReplaceText = "";
        private bool m_MatchCase, m_MatchWholeWord, m_SearchUp, m_SearchInSelection, m_SearchHiddenText, m_ChangeSelection = true;
        private FindReplaceSearchType m_SearchType;

        /// <summary>True once any option has been changed.</summary>
        public bool Modified { get; private set; }

        private void Set<T>(ref T field, T value)
        {
            if (!EqualityComparer<T>.Default.Equals(field, value)) Modified = true;
            field = value;
        }

        public string FindText { get { return m_FindText; } set { Set(ref m_FindText, value ?? ""); } }
        public string ReplaceText { get { return m_ReplaceText; } set { Set(ref m_ReplaceText, value ?? ""); } }
        public bool MatchCase { get { return m_MatchCase; } set { Set(ref m_MatchCase, value); } }
        public bool MatchWholeWord { get { return m_MatchWholeWord; } set { Set(ref m_MatchWholeWord, value); } }
        public bool SearchUp { get { return m_SearchUp; } set { Set(ref m_SearchUp, value); } }
        public bool SearchInSelection { get { return m_SearchInSelection; } set { Set(ref m_SearchInSelection, value); } }
        /// <summary>Kept only: the stand-in hides no text.</summary>
        public bool SearchHiddenText { get { return m_SearchHiddenText; } set { Set(ref m_SearchHiddenText, value); } }
        /// <summary>Whether Find selects the match it finds.</summary>
        public bool ChangeSelection { get { return m_ChangeSelection; } set { Set(ref m_ChangeSelection, value); } }
        public FindReplaceSearchType SearchType { get { return m_SearchType; } set { Set(ref m_SearchType, value); } }

        /// <summary>The pattern the options describe.</summary>
        internal Regex BuildRegex()
        {
            string pattern;
            switch (SearchType)
            {
                case FindReplaceSearchType.RegularExpression: pattern = FindText; break;
                case FindReplaceSearchType.Wildcard: pattern = WildcardPattern(FindText); break;
                default: pattern = Regex.Escape(FindText); break;
            }
            if (MatchWholeWord) pattern = @"(?<![\w])(?:" + pattern + @")(?![\w])";
            RegexOptions options = RegexOptions.Multiline | RegexOptions.CultureInvariant;
            if (!MatchCase) options |= RegexOptions.IgnoreCase;
            return new Regex(pattern, options);
        }

        /// <summary>* any text on a line, ? one character, # one digit, [set], [!set] not in set.</summary>
        private static string WildcardPattern(string text)
        {
            var sb = new StringBuilder();
            for (int i = 0; i < text.Length; i++)
            {
                char c = text[i];
                switch (c)
                {
                    case '*': sb.Append(@"[^\n]*?"); break;
                    case '?': sb.Append(@"[^\n]"); break;
                    case '#': sb.Append(@"\d"); break;
                    case '[':
                        int close = text.IndexOf(']', i + 1);
                        if (close < 0) { sb.Append(@"\["); break; }
                        string set = text.Substring(i + 1, close - i - 1);
                        bool negate = set.StartsWith("!");
                        if (negate) set = set.Substring(1);
                        sb.Append(negate ? "[^" : "[").Append(set.Replace(@"\", @"\\").Replace("^", @"\^")).Append(']');
                        i = close;
                        break;
                    default: sb.Append(Regex.Escape(c.ToString())); break;
                }
            }
            return sb.ToString();
        }

        internal string Signature
        {
            get { return FindText + "\0" + SearchType + MatchCase + MatchWholeWord + SearchUp + SearchInSelection; }
        }
    }

    public class FindReplaceResult
    {
        internal FindReplaceResult(int startOffset, string text) { StartOffset = startOffset; Text = text; }
        public int StartOffset { get; }
        public int EndOffset { get { return StartOffset + Text.Length; } }
        public int Length { get { return Text.Length; } }
        public string Text { get; }
    }

    public class FindReplaceResultSet : IEnumerable<FindReplaceResult>
    {
        internal readonly List<FindReplaceResult> Items = new List<FindReplaceResult>();
        public int Count { get { return Items.Count; } }
        public FindReplaceResult this[int index] { get { return Items[index]; } }
        /// <summary>The search went past the end (or start, searching up) of the range and went on from the other end.</summary>
        public bool PastDocumentEnd { get; internal set; }
        /// <summary>The search came round again to where this series of finds began.</summary>
        public bool PastSearchStartOffset { get; internal set; }
        public bool ReplaceOccurred { get; internal set; }
        public IEnumerator<FindReplaceResult> GetEnumerator() { return Items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>Find and replace on one view.</summary>
    public class ViewFindReplace
    {
        public const string MarkAllName = "MarkAll";
        private readonly EditorView m_View;
        // A series of finds runs while the options stay the same and the selection is the last match.
        private string m_Signature;
        private int m_SeriesStart = -1;
        private bool m_Wrapped;
        private int m_LastStart = -1, m_LastEnd = -1;
        private int m_RangeStart, m_RangeEnd;

        internal ViewFindReplace(EditorView view) { m_View = view; }

        private Document Doc { get { return m_View.Document; } }
        private Selection Sel { get { return m_View.Selection; } }

        private bool InSeries(FindReplaceOptions options)
        {
            return m_SeriesStart >= 0 && m_Signature == options.Signature && Sel.StartOffset == m_LastStart && Sel.EndOffset == m_LastEnd;
        }

        /// <summary>The range searched: the selection when SearchInSelection (kept over a series), else the document.</summary>
        private void GetRange(FindReplaceOptions options, bool inSeries, out int start, out int end)
        {
            if (!options.SearchInSelection) { start = 0; end = Doc.Length; return; }
            if (!inSeries)
            {
                m_RangeStart = Sel.Length > 0 ? Sel.StartOffset : 0;
                m_RangeEnd = Sel.Length > 0 ? Sel.EndOffset : Doc.Length;
            }
            start = Math.Min(m_RangeStart, Doc.Length);
            end = Math.Min(m_RangeEnd, Doc.Length);
        }

        private static List<Match> Matches(Regex regex, string text, int start, int end)
        {
            var list = new List<Match>();
            foreach (Match m in regex.Matches(text))
                if (m.Length > 0 && m.Index >= start && m.Index + m.Length <= end) list.Add(m);
            return list;
        }

        /// <summary>Finds the next match after the selection (before it, searching up), going round the range once.</summary>
        public FindReplaceResultSet Find(FindReplaceOptions options)
        {
            var result = new FindReplaceResultSet();
            Regex regex = options.BuildRegex();
            bool inSeries = InSeries(options);
            int start, end;
            GetRange(options, inSeries, out start, out end);
            if (!inSeries)
            {
                m_Signature = options.Signature;
                m_SeriesStart = Math.Max(start, Math.Min(end, options.SearchUp ? Sel.EndOffset : Sel.StartOffset));
                m_Wrapped = false;
            }
            List<Match> matches = Matches(regex, Doc.Text, start, end);
            int from = options.SearchUp ? Sel.StartOffset : Sel.EndOffset;
            Match found = null;
            foreach (Match m in matches)
            {
                if (options.SearchUp) { if (m.Index + m.Length <= from) found = m; }
                else if (m.Index >= from) { found = m; break; }
            }
            if (found == null && matches.Count > 0)
            {
                result.PastDocumentEnd = true;
                m_Wrapped = true;
                found = options.SearchUp ? matches[matches.Count - 1] : matches[0];
            }
            else if (found == null) result.PastDocumentEnd = true;
            if (found == null) { m_SeriesStart = -1; return result; }
            if (m_Wrapped && (options.SearchUp ? found.Index + found.Length <= m_SeriesStart : found.Index >= m_SeriesStart))
            {
                result.PastSearchStartOffset = true;
                m_SeriesStart = options.SearchUp ? found.Index + found.Length : found.Index;
                m_Wrapped = false;
            }
            result.Items.Add(new FindReplaceResult(found.Index, found.Value));
            if (options.ChangeSelection)
            {
                Sel.Anchor = found.Index;
                Sel.CaretOffset = found.Index + found.Length;
                m_View.ShowSelection();
                m_View.ScrollToCaret();
            }
            m_LastStart = found.Index;
            m_LastEnd = found.Index + found.Length;
            return result;
        }

        private string Replacement(Match match, FindReplaceOptions options)
        {
            return options.SearchType == FindReplaceSearchType.RegularExpression ? match.Result(options.ReplaceText) : options.ReplaceText;
        }

        /// <summary>Replaces the selection when it is a match, then finds the next match.</summary>
        public FindReplaceResultSet Replace(FindReplaceOptions options)
        {
            Regex regex = options.BuildRegex();
            bool replaced = false;
            if (Sel.Length > 0 && !Doc.ReadOnly)
            {
                foreach (Match m in regex.Matches(Doc.Text))
                {
                    if (m.Index != Sel.StartOffset || m.Length != Sel.Length) continue;
                    string text = Replacement(m, options);
                    bool inSeries = InSeries(options);
                    m_View.ReplaceSelectedText(DocumentModificationType.Replace, text);
                    if (options.SearchUp) { Sel.CaretOffset = Sel.Anchor = m.Index; m_View.ShowSelection(); }
                    if (inSeries)
                    {
                        m_LastStart = Sel.StartOffset;
                        m_LastEnd = Sel.EndOffset;
                        if (m_SeriesStart > m.Index) m_SeriesStart += text.Length - m.Length;
                        if (options.SearchInSelection) m_RangeEnd += text.Length - m.Length;
                    }
                    replaced = true;
                    break;
                }
            }
            FindReplaceResultSet result = Find(options);
            result.ReplaceOccurred = replaced;
            return result;
        }

        /// <summary>Replaces every match in the range as one undo step.</summary>
        public FindReplaceResultSet ReplaceAll(FindReplaceOptions options)
        {
            var result = new FindReplaceResultSet();
            if (Doc.ReadOnly) return result;
            int start, end;
            GetRange(options, InSeries(options), out start, out end);
            List<Match> matches = Matches(options.BuildRegex(), Doc.Text, start, end);
            Doc.UndoRedo.StartGroup(DocumentModificationType.ReplaceAll);
            try
            {
                for (int i = matches.Count - 1; i >= 0; i--)
                    Doc.Apply(DocumentModificationType.ReplaceAll, matches[i].Index, matches[i].Length, Replacement(matches[i], options), m_View);
            }
            finally { Doc.UndoRedo.EndGroup(); }
            int shift = 0;
            foreach (Match m in matches)
            {
                string text = Replacement(m, options);
                result.Items.Add(new FindReplaceResult(m.Index + shift, text));
                shift += text.Length - m.Length;
            }
            result.ReplaceOccurred = matches.Count > 0;
            m_SeriesStart = -1;
            return result;
        }

        /// <summary>Marks every match in the range with a span indicator (replacing earlier marks).</summary>
        public FindReplaceResultSet MarkAll(FindReplaceOptions options)
        {
            var result = new FindReplaceResultSet();
            int start, end;
            GetRange(options, InSeries(options), out start, out end);
            SpanIndicatorLayer layer = null;
            foreach (SpanIndicatorLayer l in Doc.SpanIndicatorLayers) if (l.Key == MarkAllName) layer = l;
            if (layer == null) { layer = new SpanIndicatorLayer(MarkAllName); Doc.SpanIndicatorLayers.Add(layer); }
            layer.Clear();
            foreach (Match m in Matches(options.BuildRegex(), Doc.Text, start, end))
            {
                layer.Add(new SpanIndicator(MarkAllName, m.Index, m.Index + m.Length));
                result.Items.Add(new FindReplaceResult(m.Index, m.Value));
            }
            foreach (EditorView view in m_View.Editor.Views) view.ShowSpans();
            return result;
        }
    }
}
