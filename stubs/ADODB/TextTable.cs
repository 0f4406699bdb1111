// Stand-in for the ODBC/Jet text driver: a file in the connection's folder read and appended as a
// table, with the layout that the folder's schema.ini gives in the file's [section]:
// ColNameHeader=True|False, CharacterSet=ANSI|OEM|<code page>, Format=Delimited(x)|FixedLength,
// TextDelimiter=<char>|none (default "), ColN=Name Type [Width n]. Every column is Text, an empty
// field is Null. A file without a section (or without columns) is one column F1 holding the line.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace ADODB
{
    internal class TextTable
    {
        private readonly string path;
        /// <summary>
        /// ANSI is fixed to code page 1252 here and OEM to 850, whereas the text driver takes the
        /// system's own ANSI and OEM code pages.
        /// </summary>
        private readonly Encoding encoding = Encoding.GetEncoding(1252);
        private readonly bool header;
        private readonly char? delimiter = ',', quote = '"';    // no delimiter: fixed length
        private readonly List<int> widths = new List<int>();
        public readonly Column[] Columns;

        public TextTable(string folder, string name)
        {
            path = Connection.LocalPath(Path.Combine(folder, name));
            if (!File.Exists(path)) throw new FileNotFoundException("Impossibile trovare la tabella '" + name + "'.", path);
            var keys = Section(Connection.LocalPath(Path.Combine(folder, "schema.ini")), name);
            var cols = new SortedDictionary<int, string>();
            foreach (var k in keys)
            {
                Match col = Regex.Match(k.Key, @"^Col(\d+)$", RegexOptions.IgnoreCase);
                if (col.Success) cols[int.Parse(col.Groups[1].Value)] = k.Value;
                else if (k.Key.Equals("ColNameHeader", StringComparison.OrdinalIgnoreCase)) header = k.Value.Equals("True", StringComparison.OrdinalIgnoreCase);
                else if (k.Key.Equals("CharacterSet", StringComparison.OrdinalIgnoreCase))
                    encoding = k.Value.Equals("OEM", StringComparison.OrdinalIgnoreCase) ? Encoding.GetEncoding(850)
                        : int.TryParse(k.Value, out int cp) ? Encoding.GetEncoding(cp) : encoding;
                else if (k.Key.Equals("TextDelimiter", StringComparison.OrdinalIgnoreCase))
                    quote = k.Value.Equals("none", StringComparison.OrdinalIgnoreCase) ? (char?)null : k.Value[0];
                else if (k.Key.Equals("Format", StringComparison.OrdinalIgnoreCase))
                    delimiter = k.Value.Equals("FixedLength", StringComparison.OrdinalIgnoreCase) ? (char?)null
                        : Regex.Match(k.Value, @"^Delimited\((.)\)$", RegexOptions.IgnoreCase) is Match d && d.Success ? d.Groups[1].Value[0] : ',';
            }
            if (cols.Count == 0)
            {
                cols[1] = "F1 Text";
                delimiter = null;
            }
            foreach (string def in cols.Values)
            {
                Match w = Regex.Match(def, @"\sWidth\s+(\d+)", RegexOptions.IgnoreCase);
                widths.Add(w.Success ? int.Parse(w.Groups[1].Value) : int.MaxValue);
            }
            // The type in each ColN definition is dropped and every column is declared TEXT,
            // whereas the Jet text driver converts each field to its declared type, such as
            // Integer or Date.
            Columns = cols.Values.Select(def => new Column(def.Trim().Split(' ')[0], "TEXT")).ToArray();
        }

        // The key=value lines of [name] in schema.ini; none when the file or the section is missing.
        private static List<KeyValuePair<string, string>> Section(string schema, string name)
        {
            var keys = new List<KeyValuePair<string, string>>();
            if (!File.Exists(schema)) return keys;
            bool inside = false;
            foreach (string raw in File.ReadAllLines(schema))
            {
                string line = raw.Trim();
                if (line.StartsWith(";")) continue;
                if (line.StartsWith("[")) inside = line.Trim('[', ']').Trim().Equals(name, StringComparison.OrdinalIgnoreCase);
                else if (inside && line.Contains("="))
                    keys.Add(new KeyValuePair<string, string>(line.Substring(0, line.IndexOf('=')).Trim(), line.Substring(line.IndexOf('=') + 1).Trim()));
            }
            return keys;
        }

        public IEnumerable<object[]> Read()
        {
            var lines = File.ReadAllLines(path, encoding).Skip(header ? 1 : 0);
            return lines.Select(line =>
            {
                List<string> fields = delimiter == null ? Cut(line) : Split(line);
                return Enumerable.Range(0, Columns.Length)
                    .Select(i => i < fields.Count && fields[i] != "" ? (object)fields[i] : DBNull.Value).ToArray();
            }).ToList();
        }

        private List<string> Cut(string line)
        {
            var fields = new List<string>();
            int start = 0;
            foreach (int w in widths)
            {
                fields.Add(start < line.Length ? line.Substring(start, Math.Min(w, line.Length - start)).TrimEnd() : "");
                start += Math.Min(w, line.Length - start);
            }
            return fields;
        }

        private List<string> Split(string line)
        {
            var fields = new List<string>();
            var field = new StringBuilder();
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char c = line[i];
                if (quoted && c == quote && i + 1 < line.Length && line[i + 1] == quote) field.Append(line[++i]);
                else if (c == quote && (quoted || field.Length == 0)) quoted = !quoted;
                else if (c == delimiter && !quoted)
                {
                    fields.Add(field.ToString());
                    field.Clear();
                }
                else field.Append(c);
            }
            fields.Add(field.ToString());
            return fields;
        }

        // A new row goes at the end of the file as one line.
        public void Append(object[] values)
        {
            var fields = values.Select((v, i) =>
            {
                string s = v is DBNull ? "" : (string)v;
                if (delimiter == null) return widths[i] == int.MaxValue ? s : s.PadRight(widths[i]).Substring(0, widths[i]);
                return quote == null || v is DBNull ? s : quote + s.Replace(quote.ToString(), new string(quote.Value, 2)) + quote;
            });
            File.AppendAllText(path, string.Join(delimiter?.ToString() ?? "", fields) + "\r\n", encoding);
        }
    }
}
