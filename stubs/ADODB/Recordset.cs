// Stand-in for ADODB.Recordset, Fields and Field (ADO over Jet and the ODBC text driver).
// Open loads every row of the source into memory; on an adLockOptimistic recordset, Update,
// AddNew and Delete write back at once: to SQLite by the row's rowid, to a text file by appending.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;

namespace ADODB
{
    public class Recordset
    {
        private Connection conn;
        private string table;           // SQLite table written back to
        private TextTable text;         // or the text file
        private LockTypeEnum lockType;
        private string filter;
        private List<Row> rows, view;
        private int pos;
        internal Column[] Columns;

        public Fields Fields => new Fields(this);

        public Field this[object Index] => Fields[Index];

        public bool EOF => pos >= view.Count;

        public int RecordCount => view.Count(r => !r.Deleted);

        // Source: a SELECT, a table name, a "[Table] WHERE ..." fragment, a text file name, or a Command.
        public void Open(object Source, Connection ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenForwardOnly,
            LockTypeEnum LockType = LockTypeEnum.adLockReadOnly, int Options = -1)
        {
            string sql = Source as string;
            IEnumerable<object> args = new object[0];
            if (Source is Command cmd)
            {
                sql = cmd.CommandText;
                args = cmd.Parameters.Values;
                ActiveConnection = ActiveConnection ?? cmd.ActiveConnection;
            }
            conn = ActiveConnection;
            lockType = LockType;
            filter = "";
            rows = new List<Row>();
            text = null;
            if (conn.TextFolder != null)
            {
                text = new TextTable(conn.TextFolder, Regex.Replace(sql, @"^\s*SELECT\s+\*\s+FROM\s+", "", RegexOptions.IgnoreCase).Trim().Trim('[', ']'));
                Columns = text.Columns;
                rows.AddRange(text.Read().Select(v => new Row { Values = v }));
            }
            else
            {
                if (!Regex.IsMatch(sql, @"^\s*SELECT\s", RegexOptions.IgnoreCase)) sql = "SELECT * FROM " + sql;
                table = Regex.Match(sql, @"\sFROM\s+(\[[^\]]+\]|\w+)", RegexOptions.IgnoreCase).Groups[1].Value;
                // The rowid goes along as a hidden first column, to find the row again on writes.
                using (var command = conn.Command(Regex.Replace(sql, @"^\s*SELECT\s", "SELECT rowid, ", RegexOptions.IgnoreCase), args))
                using (var reader = command.ExecuteReader())
                {
                    Columns = Enumerable.Range(1, reader.FieldCount - 1).Select(i => new Column(reader.GetName(i), reader.GetDataTypeName(i))).ToArray();
                    while (reader.Read())
                    {
                        var row = new Row { Id = reader.GetInt64(0), Values = new object[Columns.Length] };
                        for (int i = 0; i < Columns.Length; i++) row.Values[i] = Columns[i].FromDb(reader.GetValue(i + 1));
                        rows.Add(row);
                    }
                }
            }
            view = rows;
            pos = 0;
        }

        public void Close()
        {
            rows = view = null;
            Columns = null;
            conn = null;
            text = null;
        }

        public void MoveFirst() { Save(); pos = Skip(0, 1); }

        public void MoveNext() { Save(); pos = Skip(pos + 1, 1); }

        public void MoveLast() { Save(); pos = Skip(view.Count - 1, -1); }

        // The first row from p on (going by step) that is not deleted; past the end is EOF.
        private int Skip(int p, int step)
        {
            while (p >= 0 && p < view.Count && view[p].Deleted) p += step;
            return p < 0 ? view.Count : p;
        }

        // A Jet filter such as "[ContiEsterno]='x'": the rows whose field equals the text, case-insensitively.
        public string Filter
        {
            get => filter;
            set
            {
                Save();
                filter = value ?? "";
                Match m = Regex.Match(filter, @"^\s*\[?([^\]=]+?)\]?\s*=\s*'((?:[^']|'')*)'\s*$");
                if (filter.Trim() == "") view = rows;
                else if (!m.Success) throw new ArgumentException("Filtro non valido: " + filter);
                else
                {
                    int i = IndexOf(m.Groups[1].Value.Trim());
                    string wanted = m.Groups[2].Value.Replace("''", "'");
                    view = rows.Where(r => r.Values[i] != DBNull.Value && string.Equals(Convert.ToString(r.Values[i]), wanted, StringComparison.OrdinalIgnoreCase)).ToList();
                }
                pos = Skip(0, 1);
            }
        }

        public void AddNew()
        {
            Writable();
            Save();
            var row = new Row { New = true, Values = Enumerable.Repeat((object)DBNull.Value, Columns.Length).ToArray() };
            rows.Add(row);
            if (view != rows) view.Add(row);
            pos = view.Count - 1;
        }

        public void Update() => Save();

        public void Delete(AffectEnum AffectRecords = AffectEnum.adAffectCurrent)
        {
            Writable();
            Row row = Current();
            if (text != null) throw new NotSupportedException("Le righe di un file di testo non si possono eliminare.");
            if (!row.New) conn.Run("DELETE FROM " + table + " WHERE rowid=?", new object[] { row.Id });
            row.Deleted = true;
            row.Dirty.Clear();
        }

        internal int IndexOf(object index)
        {
            if (index is string name)
            {
                int i = Array.FindIndex(Columns, c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
                if (i < 0) throw new IndexOutOfRangeException("Impossibile trovare l'elemento '" + name + "' nell'insieme.");
                return i;
            }
            int n = Convert.ToInt32(index);
            if (n < 0 || n >= Columns.Length) throw new IndexOutOfRangeException("Impossibile trovare l'elemento " + n + " nell'insieme.");
            return n;
        }

        internal object GetValue(int i) => Current().Values[i];

        internal void SetValue(int i, object value)
        {
            Writable();
            Row row = Current();
            if (value is Field f) value = f.Value;   // COM hands over a Field's default property, Value
            row.Values[i] = Columns[i].Coerce(value);
            row.Dirty.Add(i);
        }

        private Row Current()
        {
            if (EOF || view[pos].Deleted) throw new InvalidOperationException("BOF o EOF è True, oppure il record corrente è stato eliminato.");
            return view[pos];
        }

        private void Writable()
        {
            if (lockType != LockTypeEnum.adLockOptimistic) throw new InvalidOperationException("Il Recordset corrente non supporta l'aggiornamento.");
        }

        // Writes the current row's pending changes: ADO does so on Update and on leaving the row.
        private void Save()
        {
            if (view == null || EOF) return;
            Row row = view[pos];
            if (row.Deleted || (!row.New && row.Dirty.Count == 0)) return;
            if (text != null)
            {
                if (!row.New) throw new NotSupportedException("Le righe di un file di testo non si possono modificare.");
                text.Append(row.Values);
            }
            else
            {
                int[] cols = row.Dirty.OrderBy(i => i).ToArray();
                var args = cols.Select(i => Columns[i].ToDb(row.Values[i])).ToList();
                string names = string.Join(",", cols.Select(i => "[" + Columns[i].Name + "]"));
                if (row.New)
                {
                    conn.Run(cols.Length == 0 ? "INSERT INTO " + table + " DEFAULT VALUES"
                        : "INSERT INTO " + table + " (" + names + ") VALUES (" + string.Join(",", cols.Select(i => "?")) + ")", args);
                    using (var cmd = conn.Command("SELECT last_insert_rowid()", new object[0])) row.Id = (long)cmd.ExecuteScalar();
                }
                else
                {
                    args.Add(row.Id);
                    conn.Run("UPDATE " + table + " SET " + string.Join(",", cols.Select(i => "[" + Columns[i].Name + "]=?")) + " WHERE rowid=?", args);
                }
            }
            row.New = false;
            row.Dirty.Clear();
        }

        private class Row
        {
            public long Id;
            public object[] Values;
            public bool New, Deleted;
            public readonly HashSet<int> Dirty = new HashSet<int>();
        }
    }

    public class Fields
    {
        private readonly Recordset rs;

        internal Fields(Recordset rs) { this.rs = rs; }

        public int Count => rs.Columns.Length;

        public Field this[object Index] => new Field(rs, rs.IndexOf(Index));
    }

    public class Field
    {
        private readonly Recordset rs;
        private readonly int index;

        internal Field(Recordset rs, int index) { this.rs = rs; this.index = index; }

        public object Value
        {
            get => rs.GetValue(index);
            set => rs.SetValue(index, value);
        }
    }

    // A column and its Jet type, read off the declared SQLite type: DATETIME is a Date, INTEGER a
    // Long (Int32), DOUBLE a Double, anything else Text. Values are converted on assignment as Jet
    // does, with the current culture (a "dd/MM/yyyy" string into a DATETIME column is a Date).
    internal class Column
    {
        public readonly string Name;
        private readonly string type;

        public Column(string name, string declaredType)
        {
            Name = name;
            string t = (declaredType ?? "").ToUpperInvariant();
            type = t.Contains("DATE") ? "D" : t.Contains("INT") ? "I" : t.Contains("DOUB") || t.Contains("REAL") ? "F" : "T";
        }

        public object Coerce(object v)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            switch (type)
            {
                case "D": return Convert.ToDateTime(v, CultureInfo.CurrentCulture);
                case "I": return Convert.ToInt32(v, CultureInfo.CurrentCulture);
                case "F": return Convert.ToDouble(v, CultureInfo.CurrentCulture);
                default: return Convert.ToString(v, CultureInfo.CurrentCulture);
            }
        }

        // Dates are stored as ISO text, so that SQLite sorts and compares them.
        public object ToDb(object v) => v is DateTime d ? d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) : v;

        public object FromDb(object v)
        {
            if (v is DBNull) return v;
            if (type == "D" && v is string s) return DateTime.Parse(s, CultureInfo.InvariantCulture);
            return type == "T" ? Convert.ToString(v, CultureInfo.InvariantCulture) : Coerce(v);
        }
    }
}
