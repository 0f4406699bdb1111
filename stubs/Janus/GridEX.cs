// Stand-in for Janus.Windows.GridEX (Janus WinForms suite): an unbound grid on a WinForms DataGridView.
// Rows added with AddItem hold one value per RootTable column; the grid shows the records that pass
// RootTable.FilterCondition when it is a Like one (not one edited in the filter editor of part 004),
// sorted into the groups of RootTable.Groups, each group opening with a header row (RowType.GroupHeader)
// that shows its value, and shows the visible columns of each record.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Janus.Windows.GridEX
{
    public enum VisualStyle
    {
        Standard,
        Office2003,
        Office2007
    }

    public enum InheritableBoolean
    {
        Default,
        True,
        False
    }

    public enum BoundMode
    {
        Bound,
        Unbound
    }

    public enum FilterRowButtonStyle
    {
        None,
        ConditionOperatorDropDown
    }

    public enum FilterRowUpdateMode
    {
        WhenValueChanges
    }

    /// <summary>
    /// Like is the only operator this stub defines, unlike the Janus enum, which has many more.
    /// </summary>
    public enum ConditionOperator
    {
        Like
    }

    public enum RowType
    {
        Record,
        GroupHeader
    }

    public delegate void RowActionEventHandler(object sender, RowActionEventArgs e);

    public delegate void RowLoadEventHandler(object sender, RowLoadEventArgs e);

    public partial class RowActionEventArgs : EventArgs
    {
        public RowActionEventArgs(GridEXRow row)
        {
            Row = row;
        }

        public GridEXRow Row { get; }
    }

    public partial class RowLoadEventArgs : EventArgs
    {
        public RowLoadEventArgs(GridEXRow row)
        {
            Row = row;
        }

        public GridEXRow Row { get; }
    }

    public partial class GridEXLayout
    {
        public string LayoutString { get; set; }
    }

    public partial class GridEXRow
    {
        internal GridEXRow(RowType rowType, object[] record)
        {
            RowType = rowType;
            Record = record;
        }

        public RowType RowType { get; }

        // The record's values, one per column; null for a group header.
        internal object[] Record { get; }
    }

    public partial class GridEXColumn
    {
        private bool visible = true;

        internal GridEXTable Table { get; set; }

        public string Key { get; set; }

        public bool Visible
        {
            get => visible;
            set
            {
                visible = value;
                Table?.Grid.LayoutChanged();
            }
        }
    }

    public partial class GridEXColumnCollection : Collection<GridEXColumn>
    {
        private readonly GridEXTable table;

        internal GridEXColumnCollection(GridEXTable table)
        {
            this.table = table;
        }

        public GridEXColumn this[string key] => this.FirstOrDefault(c => c.Key == key);

        public GridEXColumn Add(string key)
        {
            var column = new GridEXColumn { Key = key };
            Add(column);
            return column;
        }

        protected override void InsertItem(int index, GridEXColumn item)
        {
            item.Table = table;
            base.InsertItem(index, item);
            table.Grid.LayoutChanged();
        }

        protected override void ClearItems()
        {
            base.ClearItems();
            table.Groups.Clear();
            table.Grid.LayoutChanged();
        }
    }

    // The columns the rows are grouped by, outermost first.
    public partial class GridEXGroupCollection : Collection<GridEXColumn>
    {
        private readonly GridEXTable table;

        internal GridEXGroupCollection(GridEXTable table)
        {
            this.table = table;
        }

        protected override void InsertItem(int index, GridEXColumn item)
        {
            base.InsertItem(index, item);
            table.Grid.LayoutChanged();
        }
    }

    public partial class GridEXFilterCondition
    {
        public GridEXFilterCondition(GridEXColumn column, ConditionOperator conditionOperator, object value1)
        {
            Column = column;
            ConditionOperator = conditionOperator;
            Value1 = value1;
        }

        public GridEXColumn Column { get; internal set; }
        public ConditionOperator ConditionOperator { get; }
        public object Value1 { get; internal set; }

        // Like: the value contains the condition's text, whatever the case.
        internal bool Matches(object value)
        {
            return Convert.ToString(value).IndexOf(Convert.ToString(Value1), StringComparison.CurrentCultureIgnoreCase) >= 0;
        }
    }

    public partial class GridEXTable
    {
        private GridEXFilterCondition filterCondition;

        internal GridEXTable(GridEX grid)
        {
            Grid = grid;
            Columns = new GridEXColumnCollection(this);
            Groups = new GridEXGroupCollection(this);
        }

        internal GridEX Grid { get; }
        public GridEXColumnCollection Columns { get; }
        public GridEXGroupCollection Groups { get; }

        public GridEXFilterCondition FilterCondition
        {
            get => filterCondition;
            set
            {
                filterCondition = value;
                Grid.Rebuild();
            }
        }
    }

    public partial class GridEX : Control, ISupportInitialize
    {
        private readonly DataGridView view = new DataGridView();
        private readonly List<object[]> records = new List<object[]>();
        private readonly List<GridEXRow> rows = new List<GridEXRow>();
        private string[] lastPath;
        private DataGridViewCellStyle headerStyle;
        private bool layoutDirty = true;
        private bool updating;

        public GridEX()
        {
            RootTable = new GridEXTable(this);
            view.Dock = DockStyle.Fill;
            view.ReadOnly = true;
            view.AllowUserToAddRows = false;
            view.AllowUserToDeleteRows = false;
            view.AllowUserToResizeRows = false;
            view.RowHeadersVisible = false;
            view.MultiSelect = false;
            view.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            view.BackgroundColor = SystemColors.Window;
            view.SelectionChanged += (s, e) =>
            {
                if (!updating) SelectionChanged?.Invoke(this, EventArgs.Empty);
            };
            view.CellDoubleClick += (s, e) =>
            {
                if (e.RowIndex >= 0) RowDoubleClick?.Invoke(this, new RowActionEventArgs(rows[e.RowIndex]));
            };
            Controls.Add(view);
        }

        public GridEXTable RootTable { get; }
        /// <summary>
        /// AllowEdit is only stored in this stub, and the grid stays read-only whatever it holds
        /// because the constructor sets view.ReadOnly to true. Janus GridEX lets cells be edited
        /// when it allows.
        /// </summary>
        public InheritableBoolean AllowEdit { get; set; }
        /// <summary>
        /// AlternatingColors and VisualStyle are only stored here and change nothing drawn. Janus
        /// GridEX shades alternate rows and applies the chosen style.
        /// </summary>
        public bool AlternatingColors { get; set; }
        public BoundMode BoundMode { get; set; }
        public bool CenterSingleCard { get; set; }
        public GridEXLayout DesignTimeLayout { get; set; }
        public bool DynamicFiltering { get; set; }
        public FilterRowButtonStyle FilterRowButtonStyle { get; set; }
        public FilterRowUpdateMode FilterRowUpdateMode { get; set; }
        /// <summary>
        /// GroupByBoxVisible is only stored in this stub, and no group-by box is ever shown. Janus
        /// GridEX shows the box above the rows when it is true.
        /// </summary>
        public bool GroupByBoxVisible { get; set; }
        public string SettingsKey { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public bool UseCompatibleTextRendering { get; set; }

        public bool ColumnAutoResize
        {
            get => view.AutoSizeColumnsMode == DataGridViewAutoSizeColumnsMode.Fill;
            set => view.AutoSizeColumnsMode = value ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
        }

        public event RowActionEventHandler RowDoubleClick;
        public event EventHandler SelectionChanged;
        public event RowLoadEventHandler FormattingRow;

        // The rows shown, group headers included.
        public int RowCount
        {
            get
            {
                if (layoutDirty) Rebuild();
                return rows.Count;
            }
        }

        public int Row
        {
            get => view.CurrentCell?.RowIndex ?? -1;
            set
            {
                if (layoutDirty) Rebuild();
                view.CurrentCell = view.Rows[value].Cells[0];
            }
        }

        public GridEXRow CurrentRow
        {
            get
            {
                if (layoutDirty) Rebuild();
                var cell = view.CurrentCell;
                return cell == null ? null : rows[cell.RowIndex];
            }
        }

        public object GetValue(string columnKey)
        {
            var record = CurrentRow?.Record;
            int index = RootTable.Columns.IndexOf(RootTable.Columns[columnKey]);
            return record != null && index >= 0 && index < record.Length ? record[index] : null;
        }

        public void AddItem(params object[] values)
        {
            records.Add(values);
            if (!layoutDirty && !Passes(values)) return;
            var path = GroupPath(values);
            if (layoutDirty || (lastPath != null && ComparePaths(path, lastPath) < 0))
                Rebuild();
            else
                Append(values, path);
        }

        public void ClearItems()
        {
            records.Clear();
            Rebuild();
        }

        public void BeginInit() { }

        public void EndInit() { }

        internal void LayoutChanged()
        {
            layoutDirty = true;
        }

        internal void Rebuild()
        {
            updating = true;
            view.Rows.Clear();
            view.Columns.Clear();
            rows.Clear();
            lastPath = null;
            foreach (var column in RootTable.Columns.Where(c => c.Visible))
                view.Columns[view.Columns.Add(column.Key, column.Key)].SortMode = DataGridViewColumnSortMode.NotSortable;
            layoutDirty = false;
            headerStyle = new DataGridViewCellStyle { Font = new Font(Font, FontStyle.Bold), BackColor = SystemColors.Control };
            var shown = records.Where(Passes).Select(r => new { Record = r, Path = GroupPath(r) }).ToList();
            foreach (var item in shown.OrderBy(x => x.Path, Comparer<string[]>.Create(ComparePaths)))
                Append(item.Record, item.Path);
            updating = false;
            SelectionChanged?.Invoke(this, EventArgs.Empty);
        }

        // A Like condition finds its column by key, so it outlives the columns being made anew.
        private bool Passes(object[] record)
        {
            var condition = RootTable.FilterCondition;
            if (condition == null || !condition.IsLike) return true;
            int index = RootTable.Columns.IndexOf(condition.Column == null ? null : RootTable.Columns[condition.Column.Key]);
            return index >= 0 && index < record.Length && condition.Matches(record[index]);
        }

        private string[] GroupPath(object[] record)
        {
            return RootTable.Groups
                .Select(g => RootTable.Columns.IndexOf(g))
                .Select(i => i >= 0 && i < record.Length ? Convert.ToString(record[i]) : "")
                .ToArray();
        }

        private static int ComparePaths(string[] a, string[] b)
        {
            for (int i = 0; i < a.Length; i++)
            {
                int c = string.CompareOrdinal(a[i], b[i]);
                if (c != 0) return c;
            }
            return 0;
        }

        // Adds a header row for every group level that differs from the record shown before, then the
        // record itself, indented under its groups.
        private void Append(object[] record, string[] path)
        {
            if (view.Columns.Count == 0) return;
            bool wasUpdating = updating;
            updating = true;
            int level = 0;
            while (lastPath != null && level < path.Length && path[level] == lastPath[level]) level++;
            for (; level < path.Length; level++)
            {
                int index = AddRow(new GridEXRow(RowType.GroupHeader, null), level, path[level]);
                view.Rows[index].DefaultCellStyle = headerStyle;
            }
            var visible = RootTable.Columns
                .Select((c, i) => new { c, i })
                .Where(x => x.c.Visible)
                .Select(x => x.i < record.Length ? record[x.i] : null)
                .ToArray();
            AddRow(new GridEXRow(RowType.Record, record), path.Length, visible);
            lastPath = path;
            updating = wasUpdating;
        }

        private int AddRow(GridEXRow row, int level, params object[] cells)
        {
            int index = view.Rows.Add(cells);
            view.Rows[index].Cells[0].Style.Padding = new Padding(16 * level, 0, 0, 0);
            rows.Add(row);
            FormattingRow?.Invoke(this, new RowLoadEventArgs(row));
            return index;
        }
    }
}

namespace Janus.Windows.GridEX.EditControls
{
    using System.Globalization;

    public partial class NumericEditBox : TextBox
    {
        public VisualStyle VisualStyle { get; set; }
        public NumericEditValueType ValueType { get; set; }

        // The number typed, as the ValueType; null when the box is empty or holds no number.
        public object Value
        {
            get => decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, out var number)
                ? Convert.ChangeType(number, TypeCodeOf(ValueType), CultureInfo.CurrentCulture)
                : null;
            set => Text = Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        private static TypeCode TypeCodeOf(NumericEditValueType valueType)
        {
            switch (valueType)
            {
                case NumericEditValueType.ByteType: return TypeCode.Byte;
                case NumericEditValueType.SByteType: return TypeCode.SByte;
                case NumericEditValueType.Int16Type: return TypeCode.Int16;
                case NumericEditValueType.UInt16Type: return TypeCode.UInt16;
                case NumericEditValueType.Int32Type: return TypeCode.Int32;
                case NumericEditValueType.UInt32Type: return TypeCode.UInt32;
                case NumericEditValueType.Int64Type: return TypeCode.Int64;
                case NumericEditValueType.UInt64Type: return TypeCode.UInt64;
                case NumericEditValueType.SingleType: return TypeCode.Single;
                case NumericEditValueType.DoubleType: return TypeCode.Double;
                default: return TypeCode.Decimal;
            }
        }

        // Only digits, the sign and the decimal separator can be typed.
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            var format = CultureInfo.CurrentCulture.NumberFormat;
            if (!char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar)
                && !format.NegativeSign.Contains(e.KeyChar) && !format.NumberDecimalSeparator.Contains(e.KeyChar))
                e.Handled = true;
            base.OnKeyPress(e);
        }
    }
}

namespace Janus.Windows.GridEX
{
    // Int16 is the name the VB designers use; the *Type names are those of the filter editor (part 004).
    public enum NumericEditValueType
    {
        DecimalType,
        ByteType,
        SByteType,
        Int16Type,
        UInt16Type,
        Int32Type,
        UInt32Type,
        Int64Type,
        UInt64Type,
        SingleType,
        DoubleType,
        Int16 = Int16Type
    }
}
