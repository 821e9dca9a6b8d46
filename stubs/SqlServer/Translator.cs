// Stand-in for SQL Server: turns the T-SQL that the knowledge-base code sends into SQLite's SQL.
// It splits a batch into its statements (with or without semicolons, -- and /* */ comments) and
// rewrites only what the callers use: [bracketed] and dbo. names, N'' and '{guid}' literals,
// @parameters (matched without regard to case), TOP n / TOP (n), DELETE t FROM t JOIN ...,
// CONVERT(type, x), and CREATE TABLE of the schema script (IDENTITY, CLUSTERED, ON [PRIMARY],
// IF OBJECT_ID(...) IS NULL, case-insensitive text columns as in SQL Server's default collation).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace SqlServer
{
    internal enum TokenKind { Word, Quoted, String, Number, Param, Symbol }

    internal sealed class Token
    {
        public TokenKind Kind;
        public string Text;

        public Token(TokenKind kind, string text) { Kind = kind; Text = text; }

        public bool Is(string word) =>
            (Kind == TokenKind.Word || Kind == TokenKind.Symbol) && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase);

        public string Upper => Kind == TokenKind.Word ? Text.ToUpperInvariant() : Text;

        // Name of an identifier, bracketed or plain.
        public string Name => Text;

        public override string ToString()
        {
            switch (Kind)
            {
                case TokenKind.Quoted: return "\"" + Text.Replace("\"", "\"\"") + "\"";
                case TokenKind.String: return "'" + Text.Replace("'", "''") + "'";
                default: return Text;
            }
        }
    }

    /// <summary>A statement of a batch, ready for SQLite.</summary>
    internal sealed class Statement
    {
        public string Verb;                       // first keyword, upper case
        public List<Token> Tokens;                // the T-SQL statement as tokens
        public List<string> Sql = new List<string>();   // SQLite statements; the first gives the result
        public List<string> Parameters = new List<string>();
    }

    internal static class Translator
    {
        private static readonly Regex BracedGuid = new Regex(@"^\{([0-9a-fA-F]{8}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{12})\}$");

        private static readonly HashSet<string> StatementWords = new HashSet<string>
        {
            "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "DROP", "ALTER", "USE", "IF", "SET",
            "DECLARE", "EXEC", "EXECUTE", "PRINT", "TRUNCATE", "BEGIN", "COMMIT", "ROLLBACK"
        };

        public static List<Token> Tokenize(string sql)
        {
            var list = new List<Token>();
            int i = 0, n = sql.Length;
            while (i < n)
            {
                char c = sql[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '-' && i + 1 < n && sql[i + 1] == '-')
                {
                    while (i < n && sql[i] != '\n') i++;
                    continue;
                }
                if (c == '/' && i + 1 < n && sql[i + 1] == '*')
                {
                    int end = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    if (end < 0) throw new SqlError(113, "Missing end comment mark '*/'.");
                    i = end + 2;
                    continue;
                }
                // The N prefix is dropped, so N'x' and 'x' become the same text token. SQL Server
                // types the first as nvarchar and the second as varchar, where characters outside
                // the code page turn into '?'.
                if ((c == 'N' || c == 'n') && i + 1 < n && sql[i + 1] == '\'') { i++; c = '\''; }
                if (c == '\'' || c == '[' || c == '"')
                {
                    char close = c == '[' ? ']' : c;
                    var sb = new StringBuilder();
                    i++;
                    while (true)
                    {
                        if (i >= n) throw new SqlError(105, "Unclosed quotation mark after the character string '" + sb + "'.");
                        if (sql[i] == close)
                        {
                            if (i + 1 < n && sql[i + 1] == close) { sb.Append(close); i += 2; continue; }
                            i++;
                            break;
                        }
                        sb.Append(sql[i++]);
                    }
                    string text = sb.ToString();
                    if (c == '\'')
                    {
                        Match m = BracedGuid.Match(text);
                        // A '{guid}' literal becomes a lower-case GUID without braces everywhere,
                        // so SELECT '{...}' returns the changed text. SQL Server returns a string
                        // literal exactly as written and only drops the braces when converting it
                        // to uniqueidentifier.
                        if (m.Success) text = m.Groups[1].Value.ToLowerInvariant();
                        list.Add(new Token(TokenKind.String, text));
                    }
                    else list.Add(new Token(TokenKind.Quoted, text));
                    continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(sql[i + 1])))
                {
                    int start = i;
                    while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '.' ||
                           ((sql[i] == '+' || sql[i] == '-') && (sql[i - 1] == 'e' || sql[i - 1] == 'E')))) i++;
                    list.Add(new Token(TokenKind.Number, sql.Substring(start, i - start)));
                    continue;
                }
                if (char.IsLetter(c) || c == '_' || c == '@' || c == '#')
                {
                    int start = i;
                    i++;
                    while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '@' || sql[i] == '#' || sql[i] == '$')) i++;
                    string word = sql.Substring(start, i - start);
                    list.Add(c == '@' ? new Token(TokenKind.Param, word.ToLowerInvariant()) : new Token(TokenKind.Word, word));
                    continue;
                }
                string two = i + 1 < n ? sql.Substring(i, 2) : "";
                if (two == "<=" || two == ">=" || two == "<>" || two == "!=" || two == "!<" || two == "!>" || two == "||")
                {
                    list.Add(new Token(TokenKind.Symbol, two == "!<" ? ">=" : two == "!>" ? "<=" : two));
                    i += 2;
                    continue;
                }
                list.Add(new Token(TokenKind.Symbol, c.ToString()));
                i++;
            }
            // schema prefixes: dbo.tbl -> tbl
            for (int k = list.Count - 2; k >= 0; k--)
            {
                if ((list[k].Kind == TokenKind.Word || list[k].Kind == TokenKind.Quoted) &&
                    string.Equals(list[k].Text, "dbo", StringComparison.OrdinalIgnoreCase) && list[k + 1].Is("."))
                    list.RemoveRange(k, 2);
            }
            return list;
        }

        /// <summary>Splits a batch into statements and translates each.</summary>
        public static List<Statement> Parse(string sql)
        {
            var result = new List<Statement>();
            var cur = new List<Token>();
            int depth = 0;
            foreach (Token t in Tokenize(sql))
            {
                if (t.Is(";") && depth == 0)
                {
                    Flush(cur, result);
                    continue;
                }
                if (t.Is("(")) depth++;
                else if (t.Is(")")) depth--;
                else if (depth == 0 && t.Kind == TokenKind.Word && cur.Count > 0 && StartsStatement(t.Upper, cur))
                    Flush(cur, result);
                cur.Add(t);
            }
            Flush(cur, result);
            return result;
        }

        private static void Flush(List<Token> tokens, List<Statement> result)
        {
            if (tokens.Count == 0) return;
            var st = new Statement { Tokens = new List<Token>(tokens), Verb = tokens[0].Upper };
            tokens.Clear();
            Translate(st);
            result.Add(st);
        }

        // Whether a statement keyword at paren depth 0 begins a new statement rather than continuing cur.
        private static bool StartsStatement(string word, List<Token> cur)
        {
            if (!StatementWords.Contains(word)) return false;
            string first = cur[0].Upper;
            string prev = cur[cur.Count - 1].Upper;
            List<string> topWords = TopLevelWords(cur);
            if (first == "IF" && !topWords.Skip(1).Any(StatementWords.Contains)) return false;
            switch (word)
            {
                case "SELECT":
                    if (prev == "UNION" || prev == "ALL" || prev == "EXCEPT" || prev == "INTERSECT") return false;
                    if (first == "INSERT" && !topWords.Contains("VALUES") && !topWords.Skip(1).Contains("SELECT")) return false;
                    return true;
                case "INSERT":
                case "UPDATE":
                case "DELETE":
                    return prev != "ON";
                case "SET":
                    return !(first == "UPDATE" && !topWords.Contains("SET"));
                default:
                    return true;
            }
        }

        private static List<string> TopLevelWords(List<Token> tokens)
        {
            var words = new List<string>();
            int depth = 0;
            foreach (Token t in tokens)
            {
                if (t.Is("(")) depth++;
                else if (t.Is(")")) depth--;
                else if (depth == 0 && t.Kind == TokenKind.Word) words.Add(t.Upper);
            }
            return words;
        }

        private static void Translate(Statement st)
        {
            var t = new List<Token>(st.Tokens);
            foreach (Token p in t.Where(x => x.Kind == TokenKind.Param))
                if (!st.Parameters.Contains(p.Text)) st.Parameters.Add(p.Text);

            // IF OBJECT_ID('name'[, 'U']) IS NULL CREATE TABLE -> CREATE TABLE IF NOT EXISTS
            bool ifMissing = false;
            if (st.Verb == "IF" && t.Count > 4 && t[1].Is("OBJECT_ID") && t[2].Is("("))
            {
                int close = t.FindIndex(3, x => x.Is(")"));
                if (close > 0 && close + 3 < t.Count && t[close + 1].Is("IS") && t[close + 2].Is("NULL") &&
                    t[close + 3].Is("CREATE") && t[close + 4].Is("TABLE"))
                {
                    // The object name and the type argument inside OBJECT_ID(...) are dropped
                    // unchecked, so the test becomes whether the created table exists. SQL Server
                    // tests the named object, which may differ from the table that is created.
                    t.RemoveRange(0, close + 3);
                    st.Verb = "CREATE";
                    ifMissing = true;
                }
            }

            ReplaceConvert(t);
            ReplaceTop(t);
            if (st.Verb == "DELETE") t = TranslateDelete(t);
            if (st.Verb == "UPDATE" || st.Verb == "INSERT") Unqualify(t, st.Verb);
            if (st.Verb == "CREATE" && t.Count > 2 && t[1].Is("TABLE"))
            {
                TranslateCreateTable(t, ifMissing, st.Sql);
                return;
            }
            if (st.Verb == "CREATE" || st.Verb == "DROP")
                t.RemoveAll(x => x.Is("CLUSTERED") || x.Is("NONCLUSTERED"));
            st.Sql.Add(Join(t));
        }

        private static string Join(IEnumerable<Token> tokens) => string.Join(" ", tokens.Select(x => x.ToString()));

        // Index of the ')' that closes the '(' at open.
        private static int Closing(List<Token> t, int open)
        {
            int depth = 0;
            for (int i = open; i < t.Count; i++)
            {
                if (t[i].Is("(")) depth++;
                else if (t[i].Is(")") && --depth == 0) return i;
            }
            throw new SqlError(102, "Incorrect syntax near '('.");
        }

        // CONVERT(type, expr[, style]) -> CAST(expr AS affinity), nvarchar(n) cut to n characters.
        private static void ReplaceConvert(List<Token> t)
        {
            for (int i = t.Count - 2; i >= 0; i--)
            {
                if (!(t[i].Is("CONVERT") && t[i + 1].Is("("))) continue;
                int close = Closing(t, i + 1);
                int comma = -1, depth = 0;
                var commas = new List<int>();
                for (int k = i + 2; k < close; k++)
                {
                    if (t[k].Is("(")) depth++;
                    else if (t[k].Is(")")) depth--;
                    else if (depth == 0 && t[k].Is(",")) commas.Add(k);
                }
                if (commas.Count == 0) throw new SqlError(102, "Incorrect syntax near 'CONVERT'.");
                comma = commas[0];
                // A third CONVERT argument, the style, only marks where the expression ends and is
                // otherwise ignored. SQL Server uses it to format dates and binary values.
                int exprEnd = commas.Count > 1 ? commas[1] : close;
                string type = t[i + 2].Upper;
                string length = comma > i + 4 && t[i + 3].Is("(") ? t[i + 4].Text : null;
                var expr = t.GetRange(comma + 1, exprEnd - comma - 1);
                // Types missing from AffinityOf, such as datetime or uniqueidentifier, cast to
                // TEXT and leave the value unchanged, while SQL Server converts to that type.
                // SQLite's CAST of non-numeric text to INTEGER or REAL gives 0 where SQL Server
                // raises a conversion error.
                string affinity = AffinityOf(type);
                var repl = new List<Token>();
                bool cut = affinity == "TEXT" && length != null && !length.Equals("MAX", StringComparison.OrdinalIgnoreCase);
                if (cut) repl.AddRange(new[] { new Token(TokenKind.Word, "substr"), new Token(TokenKind.Symbol, "(") });
                repl.Add(new Token(TokenKind.Word, "CAST"));
                repl.Add(new Token(TokenKind.Symbol, "("));
                repl.AddRange(expr);
                repl.Add(new Token(TokenKind.Word, "AS"));
                repl.Add(new Token(TokenKind.Word, affinity));
                repl.Add(new Token(TokenKind.Symbol, ")"));
                if (cut)
                {
                    repl.Add(new Token(TokenKind.Symbol, ","));
                    repl.Add(new Token(TokenKind.Number, "1"));
                    repl.Add(new Token(TokenKind.Symbol, ","));
                    repl.Add(new Token(TokenKind.Number, length));
                    repl.Add(new Token(TokenKind.Symbol, ")"));
                }
                t.RemoveRange(i, close - i + 1);
                t.InsertRange(i, repl);
            }
        }

        private static string AffinityOf(string type)
        {
            switch (type)
            {
                case "INT": case "INTEGER": case "BIGINT": case "SMALLINT": case "TINYINT": case "BIT":
                    return "INTEGER";
                case "FLOAT": case "REAL": case "DECIMAL": case "NUMERIC": case "MONEY": case "SMALLMONEY":
                    return "REAL";
                case "VARBINARY": case "BINARY": case "IMAGE":
                    return "BLOB";
                default:
                    return "TEXT";
            }
        }

        // SELECT [DISTINCT] TOP n / TOP (n) ... -> SELECT [DISTINCT] ... LIMIT n, at the end of that SELECT.
        private static void ReplaceTop(List<Token> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (!t[i].Is("SELECT")) continue;
                int j = i + 1;
                if (j < t.Count && (t[j].Is("DISTINCT") || t[j].Is("ALL"))) j++;
                if (j + 1 >= t.Count || !t[j].Is("TOP")) continue;
                Token count;
                if (t[j + 1].Is("("))
                {
                    int close = Closing(t, j + 1);
                    if (close != j + 3) throw new SqlError(102, "Incorrect syntax near 'TOP'.");
                    count = t[j + 2];
                    t.RemoveRange(j, 4);
                }
                else
                {
                    count = t[j + 1];
                    t.RemoveRange(j, 2);
                }
                int k = j, depth = 0;
                for (; k < t.Count; k++)
                {
                    if (t[k].Is("(")) depth++;
                    else if (t[k].Is(")")) { if (depth == 0) break; depth--; }
                    else if (depth == 0 && (t[k].Is("UNION") || t[k].Is("EXCEPT") || t[k].Is("INTERSECT"))) break;
                }
                t.InsertRange(k, new[] { new Token(TokenKind.Word, "LIMIT"), count });
            }
        }

        // SQLite takes no table name before the columns that UPDATE ... SET assigns or that
        // INSERT INTO t (...) lists: SET t.col = x -> SET col = x, INSERT INTO t (t.col) -> (col).
        private static void Unqualify(List<Token> t, string verb)
        {
            int start, end;
            if (verb == "INSERT")
            {
                start = t.FindIndex(x => x.Is("("));
                if (start < 0) return;
                end = Closing(t, start);
            }
            else
            {
                start = t.FindIndex(x => x.Is("SET"));
                if (start < 0) return;
                end = t.FindIndex(start, x => x.Is("WHERE") || x.Is("FROM"));
                if (end < 0) end = t.Count;
            }
            for (int k = end - 3; k > start; k--)
            {
                bool named = t[k].Kind == TokenKind.Word || t[k].Kind == TokenKind.Quoted;
                if (named && t[k + 1].Is(".") && (t[k - 1].Is(",") || k - 1 == start || t[k - 1].Is("(")))
                    t.RemoveRange(k, 2);
            }
        }

        // DELETE [FROM] t [WHERE ...]              -> DELETE FROM t [WHERE ...]
        // DELETE [FROM] t FROM t JOIN ... WHERE ... -> DELETE FROM t WHERE rowid IN (SELECT t.rowid FROM t JOIN ... WHERE ...)
        private static List<Token> TranslateDelete(List<Token> t)
        {
            int i = 1;
            if (i < t.Count && t[i].Is("FROM")) i++;
            if (i >= t.Count) throw new SqlError(102, "Incorrect syntax near 'DELETE'.");
            Token target = t[i];
            var rest = t.GetRange(i + 1, t.Count - i - 1);
            var outp = new List<Token> { new Token(TokenKind.Word, "DELETE"), new Token(TokenKind.Word, "FROM") };
            if (rest.Count == 0 || !rest[0].Is("FROM"))
            {
                outp.Add(target);
                outp.AddRange(rest);
                return outp;
            }
            var from = rest.GetRange(1, rest.Count - 1);
            Token table = target;
            for (int k = 0; k + 1 < from.Count; k++)
            {
                bool named = from[k].Kind == TokenKind.Word || from[k].Kind == TokenKind.Quoted;
                int aliasAt = from[k + 1].Is("AS") ? k + 2 : k + 1;
                if (named && aliasAt < from.Count && !from[k].Is("AS") &&
                    string.Equals(from[aliasAt].Text, target.Text, StringComparison.OrdinalIgnoreCase) &&
                    (from[aliasAt].Kind == TokenKind.Word || from[aliasAt].Kind == TokenKind.Quoted) &&
                    (k == 0 || from[k - 1].Is("JOIN") || from[k - 1].Is(",")))
                {
                    table = from[k];
                    break;
                }
            }
            outp.Add(table);
            outp.AddRange(new[]
            {
                new Token(TokenKind.Word, "WHERE"), new Token(TokenKind.Word, "rowid"), new Token(TokenKind.Word, "IN"),
                new Token(TokenKind.Symbol, "("), new Token(TokenKind.Word, "SELECT"), target,
                new Token(TokenKind.Symbol, "."), new Token(TokenKind.Word, "rowid"), new Token(TokenKind.Word, "FROM")
            });
            outp.AddRange(from);
            outp.Add(new Token(TokenKind.Symbol, ")"));
            return outp;
        }

        private static readonly HashSet<string> CaseInsensitiveTypes = new HashSet<string>
        {
            "NVARCHAR", "VARCHAR", "NCHAR", "CHAR", "NTEXT", "TEXT", "SYSNAME", "UNIQUEIDENTIFIER", "XML"
        };

        // CREATE TABLE t (col type [IDENTITY(s,i)] [NULL|NOT NULL] [DEFAULT x] ..., CONSTRAINT pk PRIMARY KEY [CLUSTERED] (cols)) [ON [PRIMARY]]
        private static void TranslateCreateTable(List<Token> t, bool ifMissing, List<string> sql)
        {
            int open = t.FindIndex(x => x.Is("("));
            if (open < 0) throw new SqlError(102, "Incorrect syntax near 'TABLE'.");
            int close = Closing(t, open);
            Token table = t[open - 1];
            var parts = new List<List<Token>>();
            var cur = new List<Token>();
            int depth = 0;
            for (int k = open + 1; k < close; k++)
            {
                if (t[k].Is("(")) depth++;
                else if (t[k].Is(")")) depth--;
                if (depth == 0 && t[k].Is(",")) { parts.Add(cur); cur = new List<Token>(); continue; }
                cur.Add(t[k]);
            }
            if (cur.Count > 0) parts.Add(cur);

            var defs = new List<string>();
            var identities = new List<string>();
            foreach (List<Token> part in parts)
            {
                part.RemoveAll(x => x.Is("CLUSTERED") || x.Is("NONCLUSTERED") || x.Is("ROWGUIDCOL"));
                string head = part[0].Upper;
                if (part[0].Kind == TokenKind.Word && (head == "CONSTRAINT" || head == "PRIMARY" || head == "UNIQUE" || head == "FOREIGN" || head == "CHECK"))
                {
                    int with = part.FindIndex(x => x.Is("WITH"));
                    if (with > 0) part.RemoveRange(with, part.Count - with);
                    defs.Add(Join(part));
                    continue;
                }
                // column: name, type with its arguments written without spaces, then the rest
                string column = part[0].ToString();
                string type = part[1].Upper;
                int k2 = 2;
                if (k2 < part.Count && part[k2].Is("("))
                {
                    int end = Closing(part, k2);
                    type += "(" + string.Join(",", part.GetRange(k2 + 1, end - k2 - 1).Where(x => !x.Is(","))
                                .Select(x => x.Is("MAX") ? "-1" : x.Text)) + ")";
                    k2 = end + 1;
                }
                var rest = part.GetRange(k2, part.Count - k2);
                int ident = rest.FindIndex(x => x.Is("IDENTITY"));
                if (ident >= 0)
                {
                    int len = ident + 1 < rest.Count && rest[ident + 1].Is("(") ? Closing(rest, ident + 1) - ident + 1 : 1;
                    rest.RemoveRange(ident, len);
                    int notNull = rest.FindIndex(x => x.Is("NOT"));
                    if (notNull >= 0 && notNull + 1 < rest.Count && rest[notNull + 1].Is("NULL")) rest.RemoveRange(notNull, 2);
                    identities.Add(column);
                }
                int collate = rest.FindIndex(x => x.Is("COLLATE"));
                if (collate >= 0 && collate + 1 < rest.Count)
                    rest[collate + 1] = new Token(TokenKind.Word, rest[collate + 1].Text.ToUpperInvariant().Contains("_CI") ? "NOCASE" : "BINARY");
                else if (CaseInsensitiveTypes.Contains(part[1].Upper))
                {
                    rest.Add(new Token(TokenKind.Word, "COLLATE"));
                    rest.Add(new Token(TokenKind.Word, "NOCASE"));
                }
                // The declared length, such as NVARCHAR(50) or NVARCHAR(-1) for MAX, is kept only
                // as type text that SQLite does not enforce. A longer string is stored whole,
                // where SQL Server fails the insert with a truncation error.
                defs.Add(column + " " + type + (rest.Count > 0 ? " " + Join(rest) : ""));
            }
            sql.Add("CREATE TABLE " + (ifMissing ? "IF NOT EXISTS " : "") + table + " (" + string.Join(", ", defs) + ")");
            // An IDENTITY column that is not the key gets the next number after each insert.
            foreach (string column in identities)
            {
                string trigger = "\"identity_" + table.Text + "_" + column.Trim('"') + "\"";
                sql.Add("CREATE TRIGGER IF NOT EXISTS " + trigger + " AFTER INSERT ON " + table + " WHEN NEW." + column +
                        " IS NULL BEGIN UPDATE " + table + " SET " + column + " = (SELECT IFNULL(MAX(" + column + "), 0) + 1 FROM " +
                        table + ") WHERE rowid = NEW.rowid; END");
            }
        }
    }
}
