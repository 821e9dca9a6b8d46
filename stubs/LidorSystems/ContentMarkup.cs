// Part of the LidorSystems IntegralUI tree stand-in: reads the small markup a node's Content holds
// (text, <font color=...>, <img index=...>) into what a WinForms row can show.
using System.Drawing;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;

namespace LidorSystems.IntegralUI.Lists
{
    internal static class ContentMarkup
    {
        private static readonly Regex Tag = new Regex(@"<\s*(/?)\s*(\w+)([^>]*)>", RegexOptions.Compiled);
        private static readonly Regex Attr = new Regex(@"(\w+)\s*=\s*(?:""([^""]*)""|'([^']*)'|(\S+))", RegexOptions.Compiled);

        /// <summary>The text, the first font colour and the first image index of the markup.</summary>
        public static void Parse(string markup, out string text, out Color color, out int image)
        {
            var sb = new StringBuilder();
            color = Color.Empty;
            image = -1;
            int pos = 0;
            foreach (Match m in Tag.Matches(markup))
            {
                sb.Append(markup, pos, m.Index - pos);
                pos = m.Index + m.Length;
                if (m.Groups[1].Value == "/") continue;
                string name = m.Groups[2].Value.ToLowerInvariant();
                foreach (Match a in Attr.Matches(m.Groups[3].Value))
                {
                    string attr = a.Groups[1].Value.ToLowerInvariant();
                    string value = a.Groups[2].Success ? a.Groups[2].Value : a.Groups[3].Success ? a.Groups[3].Value : a.Groups[4].Value;
                    if (name == "font" && attr == "color" && color == Color.Empty)
                    {
                        try { color = ColorTranslator.FromHtml(value); } catch { }
                    }
                    int index;
                    if (name == "img" && attr == "index" && image < 0 && int.TryParse(value, out index)) image = index;
                }
            }
            sb.Append(markup, pos, markup.Length - pos);
            text = Regex.Replace(WebUtility.HtmlDecode(sb.ToString()), @"\s+", " ").Trim();
        }
    }
}
