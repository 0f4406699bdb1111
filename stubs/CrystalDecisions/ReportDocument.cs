// Stand-in for Crystal Reports' report engine (CrystalDecisions.CrystalReports.Engine and
// CrystalDecisions.Shared). A report file here is a plain-text placeholder that names the database
// tables the report shows, one per line ('#' starts a comment). Each table reads its rows from the
// database it was logged on to: ConnectionInfo.ServerName is the path of the SQLite file that stands
// in for the Access database (see stubs/ADODB).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using CrystalDecisions.Shared;
using Mono.Data.Sqlite;

namespace CrystalDecisions.Shared
{
    public class ConnectionInfo
    {
        public string UserID { get; set; }
        public string Password { get; set; }
        public string ServerName { get; set; }
        public string DatabaseName { get; set; }
    }

    public class TableLogOnInfo
    {
        public ConnectionInfo ConnectionInfo { get; } = new ConnectionInfo();
    }
}

namespace CrystalDecisions.CrystalReports.Engine
{
    public class Table
    {
        internal Table(string name)
        {
            Name = name;
        }

        public string Name { get; }

        internal TableLogOnInfo LogOnInfo { get; private set; }

        public void ApplyLogOnInfo(TableLogOnInfo logOnInfo)
        {
            LogOnInfo = logOnInfo;
        }

        // The table's rows, read from the database file it is logged on to.
        internal DataTable Read()
        {
            string path = LogOnInfo?.ConnectionInfo.ServerName;
            if (string.IsNullOrEmpty(path)) throw new InvalidOperationException("Accesso al database non eseguito per la tabella " + Name + ".");
            path = LocalPath(path);
            if (!File.Exists(path)) throw new FileNotFoundException("Impossibile trovare il file '" + path + "'.", path);
            var data = new DataTable(Name);
            using (var connection = new SqliteConnection("Data Source=" + path + ";Version=3;Read Only=True"))
            using (var adapter = new SqliteDataAdapter("SELECT * FROM [" + Name.Replace("]", "]]") + "]", connection))
                adapter.Fill(data);
            return data;
        }

        // A Windows path as the program builds it: backslashes become '/', and the file name is found
        // without regard to case (the program writes stArchivio.mdb for StArchivio.mdb).
        private static string LocalPath(string path)
        {
            path = path.Replace('\\', '/');
            string dir = Path.GetDirectoryName(path), name = Path.GetFileName(path);
            if (File.Exists(path) || !Directory.Exists(dir)) return path;
            return Directory.GetFiles(dir).FirstOrDefault(f => string.Equals(Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase)) ?? path;
        }
    }

    public class Tables : ReadOnlyCollection<Table>
    {
        internal Tables(IList<Table> tables) : base(tables) { }
    }

    public class Database
    {
        internal Database(Tables tables)
        {
            Tables = tables;
        }

        public Tables Tables { get; }
    }

    public class ReportDocument
    {
        public Database Database { get; private set; } = new Database(new Tables(new List<Table>()));

        public void Load(string filename)
        {
            var names = File.ReadAllLines(filename)
                .Select(l => l.Trim())
                .Where(l => l != "" && !l.StartsWith("#"));
            Database = new Database(new Tables(names.Select(n => new Table(n)).ToList()));
        }

        internal List<DataTable> ReadTables() => Database.Tables.Select(t => t.Read()).ToList();

        // The tables as text: per table its name, a header of column names, then one line per row,
        // fields separated by tabs.
        internal static string ToText(IEnumerable<DataTable> tables)
        {
            var text = new StringBuilder();
            foreach (var data in tables)
            {
                text.AppendLine(data.TableName);
                text.AppendLine(string.Join("\t", data.Columns.Cast<DataColumn>().Select(c => c.ColumnName)));
                foreach (DataRow row in data.Rows)
                    text.AppendLine(string.Join("\t", row.ItemArray.Select(v => Convert.ToString(v))));
                text.AppendLine();
            }
            return text.ToString();
        }

        // Prints the report's text on the default printer; a page range of 0 to 0 prints every page.
        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            var lines = ToText(ReadTables()).Split(new[] { Environment.NewLine }, StringSplitOptions.None);
            int next = 0, page = 0;
            using (var font = new Font(FontFamily.GenericMonospace, 9))
            using (var document = new PrintDocument())
            {
                document.PrinterSettings.Copies = (short)nCopies;
                document.PrinterSettings.Collate = collated;
                document.PrintPage += (s, e) =>
                {
                    float step = font.GetHeight(e.Graphics);
                    int perPage = Math.Max(1, (int)(e.MarginBounds.Height / step));
                    if (page == 0 && startPageN > 1)
                    {
                        next = Math.Min(lines.Length, (startPageN - 1) * perPage);
                        page = startPageN - 1;
                    }
                    page++;
                    for (int i = 0; i < perPage && next < lines.Length; i++, next++)
                        e.Graphics.DrawString(lines[next], font, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + i * step);
                    e.HasMorePages = next < lines.Length && (endPageN <= 0 || page < endPageN);
                };
                document.Print();
            }
        }
    }
}
