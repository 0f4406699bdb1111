// Stand-in for ADODB.Connection (ADO over the Jet 4.0 OLE DB provider and the ODBC text driver).
// A Jet connection string's "Data Source=<folder>\archivio.mdb" names an SQLite database file
// (laid out by 002_GestioneImportBilanci/data/layout.sh); "Provider=MSDASQL...;DBQ=<folder>" opens
// the folder's text files as tables, described by the schema.ini in that folder (see TextTable).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace ADODB
{
    public class Connection
    {
        internal SqliteConnection Db;
        internal string TextFolder;

        public string ConnectionString { get; set; }

        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            var keys = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string part in (this.ConnectionString ?? "").Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq > 0) keys[part.Substring(0, eq).Trim()] = part.Substring(eq + 1).Trim();
            }
            if (keys.TryGetValue("DBQ", out string folder) || keys.TryGetValue("DefaultDir", out folder))
            {
                TextFolder = LocalPath(folder);
                if (!Directory.Exists(TextFolder)) throw new DirectoryNotFoundException("Cartella non trovata: " + TextFolder);
                return;
            }
            if (!keys.TryGetValue("Data Source", out string source)) throw new ArgumentException("Data Source mancante nella stringa di connessione.");
            string path = LocalPath(source);
            if (!File.Exists(path)) throw new FileNotFoundException("Impossibile trovare il file '" + path + "'.", path);
            Db = new SqliteConnection("Data Source=" + path + ";Version=3");
            Db.Open();
        }

        public void Close()
        {
            Db?.Dispose();
            Db = null;
            TextFolder = null;
        }

        public void Dispose() => Close();

        public void Execute(string CommandText) => Run(CommandText, new object[0]);

        internal void Run(string sql, IEnumerable<object> args)
        {
            using (SqliteCommand cmd = Command(sql, args)) cmd.ExecuteNonQuery();
        }

        // Jet SQL as SQLite takes it: "DELETE * FROM" loses its "*"; "?" placeholders are bound in order.
        internal SqliteCommand Command(string sql, IEnumerable<object> args)
        {
            if (Db == null) throw new InvalidOperationException("La connessione è chiusa.");
            SqliteCommand cmd = Db.CreateCommand();
            cmd.CommandText = Regex.Replace(sql, @"^\s*DELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase);
            foreach (object a in args) cmd.Parameters.Add(new SqliteParameter { Value = a });
            return cmd;
        }

        // A Windows path as the code builds it: backslashes become '/', and the file name is matched
        // without regard to case (the code writes both Archivio.mdb and archivio.mdb).
        internal static string LocalPath(string path)
        {
            path = path.Replace('\\', '/');
            string dir = Path.GetDirectoryName(path), name = Path.GetFileName(path);
            if (File.Exists(path) || name == "" || !Directory.Exists(dir)) return path;
            return Directory.GetFiles(dir).FirstOrDefault(f => string.Equals(Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase)) ?? path;
        }
    }
}
