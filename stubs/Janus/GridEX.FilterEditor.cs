// Stands in for the parts of Janus.Windows.GridEX that the filter editor (part 004) uses. A grid takes a
// DataTable as DataSource (a typed column per table column, a record per row; cell edits, SetValue and
// column buttons write back to the rows). Its RootTable, columns and filter conditions are the Janus.Data
// table, fields and conditions that the editor edits; the grid does not apply a condition edited there
// (one with a Janus.Data operator or child conditions). Also the edit controls the editor's rows use:
// EditBox, CheckedComboBox, and NumericEditBox's format.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using Janus.Data;

namespace Janus.Windows.GridEX
{
    public enum TextAlignment
    {
        Near,
        Center,
        Far
    }

    public enum ColumnType
    {
        Text
    }

    public enum CellToolTip
    {
        NoToolTip,
        Show
    }

    [Flags]
    public enum ThemedArea
    {
        None = 0,
        UseVisualStyles = 1
    }

    public enum NumericEditNullBehavior
    {
        AllowDBNull,
        AllowDBNullAndNullString
    }

    public class GridEXVisualStyleAreas
    {
        public VisualStyle EditControlsStyle { get; set; }
    }

    public delegate void ColumnActionEventHandler(object sender, ColumnActionEventArgs e);

    public class ColumnActionEventArgs : EventArgs
    {
        public ColumnActionEventArgs(GridEXColumn column)
        {
            Column = column;
        }

        public GridEXColumn Column { get; }
    }

    public partial class GridEX
    {
        private object dataSource;
        private readonly Dictionary<object[], DataRow> dataRows = new Dictionary<object[], DataRow>();

        public InheritableBoolean RowHeaders
        {
            get => view.RowHeadersVisible ? InheritableBoolean.True : InheritableBoolean.False;
            set => view.RowHeadersVisible = value == InheritableBoolean.True;
        }

        public CellToolTip CellToolTip
        {
            get => view.ShowCellToolTips ? CellToolTip.Show : CellToolTip.NoToolTip;
            set => view.ShowCellToolTips = value == CellToolTip.Show;
        }

        public bool SaveSettings { get; set; }
        public ThemedArea ThemedAreas { get; set; } = ThemedArea.UseVisualStyles;
        public GridEXVisualStyleAreas VisualStyleAreas { get; } = new GridEXVisualStyleAreas();

        public event ColumnActionEventHandler ColumnButtonClick;

        // A DataTable. Columns named in DesignTimeLayout as <Column Key="..." ButtonStyle="..."/> get a button.
        public object DataSource
        {
            get => dataSource;
            set
            {
                if (dataSource == null)
                {
                    view.ColumnAdded += (s, e) => ShowColumn(e.Column);
                    view.CellValueChanged += (s, e) => StoreCell(e.RowIndex, e.ColumnIndex);
                    view.CellContentClick += (s, e) => ColumnButton(e.RowIndex, e.ColumnIndex);
                    view.DataError += (s, e) => e.Cancel = true;
                }
                dataSource = value;
                // Only a DataTable is taken: a DataView, DataSet or list, which GridEX also binds
                // to, throws InvalidCastException on this cast, and a null source throws when its
                // columns are read below.
                var table = (DataTable)value;
                RootTable.Columns.Clear();
                foreach (DataColumn dataColumn in table.Columns)
                    RootTable.Columns.Add(dataColumn.ColumnName).DataColumn = dataColumn;
                if (!string.IsNullOrEmpty(DesignTimeLayout?.LayoutString))
                {
                    var layout = new XmlDocument();
                    layout.LoadXml(DesignTimeLayout.LayoutString);
                    foreach (XmlElement node in layout.SelectNodes("//Column[@ButtonStyle]"))
                    {
                        var column = RootTable.Columns[node.GetAttribute("Key")];
                        if (column != null) column.HasButton = true;
                    }
                }
                view.ReadOnly = AllowEdit == InheritableBoolean.False;
                records.Clear();
                dataRows.Clear();
                foreach (DataRow row in table.Rows)
                {
                    var values = row.ItemArray;
                    dataRows[values] = row;
                    records.Add(values);
                }
                Rebuild();
            }
        }

        // Sets a value of the current record (and of its data row).
        public void SetValue(string columnKey, object value)
        {
            var record = CurrentRow?.Record;
            var column = RootTable.Columns[columnKey];
            if (record == null || column == null) return;
            SetRecordValue(record, RootTable.Columns.IndexOf(column), value);
            if (view.Columns.Contains(columnKey)) view.CurrentRow.Cells[columnKey].Value = value;
        }

        // The values of one column over all records.
        internal IEnumerable<object> ColumnValues(int index) => records.Select(r => index < r.Length ? r[index] : null);

        internal void ApplyColumn(GridEXColumn column)
        {
            if (!view.Columns.Contains(column.Key)) return;
            var viewColumn = view.Columns[column.Key];
            viewColumn.HeaderText = column.Caption ?? column.Key;
            if (column.Width > 0) viewColumn.Width = column.Width;
            viewColumn.Resizable = column.AllowSize ? DataGridViewTriState.True : DataGridViewTriState.False;
            viewColumn.DefaultCellStyle.Alignment = column.TextAlignment == TextAlignment.Far ? DataGridViewContentAlignment.MiddleRight
                : column.TextAlignment == TextAlignment.Center ? DataGridViewContentAlignment.MiddleCenter : DataGridViewContentAlignment.MiddleLeft;
            if (column.DataColumn != null)
            {
                viewColumn.ValueType = column.DataColumn.DataType;
                if (column.DataColumn.ReadOnly) viewColumn.ReadOnly = true;
            }
        }

        // After the last data column, a button column for each column that has a button.
        private void ShowColumn(DataGridViewColumn viewColumn)
        {
            var column = RootTable.Columns[viewColumn.Name];
            if (viewColumn is DataGridViewButtonColumn || column == null) return;
            ApplyColumn(column);
            if (view.Columns.Count != RootTable.Columns.Count(c => c.Visible)) return;
            foreach (var buttonOf in RootTable.Columns.Where(c => c.Visible && c.HasButton).ToList())
                view.Columns.Add(new DataGridViewButtonColumn { Tag = buttonOf, Text = "...", UseColumnTextForButtonValue = true, AutoSizeMode = DataGridViewAutoSizeColumnMode.None, Width = 24, HeaderText = "" });
        }

        private void StoreCell(int rowIndex, int columnIndex)
        {
            if (rowIndex < 0 || rowIndex >= rows.Count || rows[rowIndex].Record == null) return;
            var column = RootTable.Columns[view.Columns[columnIndex].Name];
            if (column != null)
                SetRecordValue(rows[rowIndex].Record, RootTable.Columns.IndexOf(column), view.Rows[rowIndex].Cells[columnIndex].Value);
        }

        private void SetRecordValue(object[] record, int index, object value)
        {
            record[index] = value ?? DBNull.Value;
            if (dataRows.TryGetValue(record, out var row)) row[index] = record[index];
        }

        private void ColumnButton(int rowIndex, int columnIndex)
        {
            if (rowIndex < 0 || !(view.Columns[columnIndex] is DataGridViewButtonColumn button) || rows[rowIndex].Record == null) return;
            var column = (GridEXColumn)button.Tag;
            view.CurrentCell = view.Rows[rowIndex].Cells[column.Key];
            ColumnButtonClick?.Invoke(this, new ColumnActionEventArgs(column));
        }
    }

    // A column is a field of the filter; its type is that of its DataTable column (text without one).
    public partial class GridEXColumn : IJanusField
    {
        private int width;
        private bool allowSize = true;
        private TextAlignment textAlignment;
        private string caption;

        internal DataColumn DataColumn { get; set; }
        internal bool HasButton { get; set; }
        public bool ActAsSelector { get; set; }

        public int Width
        {
            get => width;
            set { width = value; Table?.Grid.ApplyColumn(this); }
        }

        public bool AllowSize
        {
            get => allowSize;
            set { allowSize = value; Table?.Grid.ApplyColumn(this); }
        }

        public TextAlignment TextAlignment
        {
            get => textAlignment;
            set { textAlignment = value; Table?.Grid.ApplyColumn(this); }
        }

        public string Caption
        {
            get => caption;
            set { caption = value; Table?.Grid.ApplyColumn(this); }
        }

        private Type DataType => DataColumn?.DataType ?? typeof(string);

        string IJanusField.DisplayName => Caption ?? "";
        string IJanusField.DataMember => Key;
        TypeCode IJanusField.DataTypeCode => Type.GetTypeCode(DataType);
        CompareTarget IJanusField.CompareTarget => CompareTarget.Value;
        FilterEditType IJanusField.FilterEditType => FilterEditType.Default;
        string IJanusField.FormatString => null;
        IJanusTable IJanusField.Table => Table;

        FilterEditType IJanusField.DefaultFilterEditType =>
            DataType == typeof(DateTime) ? FilterEditType.CalendarCombo : DataType == typeof(bool) ? FilterEditType.DropDownList : FilterEditType.Default;

        // The column's distinct values, in order.
        IJanusValueItemCollection IJanusField.GetFilterValueList()
        {
            var list = new JanusValueItemCollection();
            foreach (var value in Table.Grid.ColumnValues(Table.Columns.IndexOf(this)).Where(v => v != null && !(v is DBNull)).Distinct().OrderBy(v => v))
                list.Add(new JanusValueItem(value, Convert.ToString(value, CultureInfo.CurrentCulture)));
            return list;
        }
    }

    public partial class GridEXTable : IJanusTable
    {
        IEnumerable IJanusTable.Fields => Columns;

        IJanusCondition IJanusTable.CreateCondition() => new GridEXFilterCondition();
    }

    // Made with GridEX's operator (Like) or edited with a Janus.Data one.
    public partial class GridEXFilterCondition : IJanusCondition
    {
        private Janus.Data.ConditionOperator? dataOperator;
        private readonly List<GridEXFilterCondition> conditions = new List<GridEXFilterCondition>();

        internal GridEXFilterCondition()
        {
        }

        public LogicalOperator LogicalOperator { get; set; }
        public bool Negation { get; set; }
        public bool Enabled { get; set; } = true;
        public object Value2 { get; set; }
        public IJanusField ValueField1 { get; set; }
        public IJanusField ValueField2 { get; set; }
        public ICollection Conditions => conditions;

        IJanusField IJanusCondition.Field
        {
            get => Column;
            set => Column = (GridEXColumn)value;
        }

        // Like reads as Contains.
        Janus.Data.ConditionOperator IJanusCondition.ConditionOperator
        {
            get => dataOperator ?? Janus.Data.ConditionOperator.Contains;
            set => dataOperator = value;
        }

        object IJanusCondition.Value1
        {
            get => Value1;
            set => Value1 = value;
        }

        public IJanusCondition AddCondition()
        {
            var condition = new GridEXFilterCondition();
            conditions.Add(condition);
            return condition;
        }

        public void RemoveCondition(IJanusCondition condition) => conditions.Remove((GridEXFilterCondition)condition);

        // Made with GridEX's Like and given no child conditions: the one kind the grid applies.
        internal bool IsLike => dataOperator == null && conditions.Count == 0;
    }
}

namespace Janus.Windows.GridEX.EditControls
{
    using System.Drawing;
    using Janus.Windows.EditControls;

    public partial class EditBox : TextBox
    {
    }

    public partial class NumericEditBox
    {
        public NumericEditNullBehavior NullBehavior { get; set; }

        // Applied to the number when the box is left.
        public string FormatString { get; set; }

        protected override void OnLeave(EventArgs e)
        {
            if (!string.IsNullOrEmpty(FormatString) && Value is IFormattable number)
                Text = number.ToString(FormatString, CultureInfo.CurrentCulture);
            base.OnLeave(e);
        }
    }

    public class DropDownColumnCollection : Collection<GridEXColumn>
    {
        public GridEXColumn Add(string key, ColumnType columnType)
        {
            var column = new GridEXColumn { Key = key };
            Add(column);
            return column;
        }
    }

    // The drop-down's columns: one that acts as the check box selector, one that shows the item.
    public class CheckedComboBoxDropDown
    {
        public bool ColumnAutoResize { get; set; }
        public DropDownColumnCollection Columns { get; } = new DropDownColumnCollection();
    }

    // Shows the checked items' texts; a click (or Alt+Down, F4) opens the items of DropDownDataSource
    // with a check box each. Item texts and values are the members named by DropDownDisplayMember and
    // DropDownValueMember.
    public partial class CheckedComboBox : TextBox
    {
        private object[] checkedValues;
        private readonly CheckedListBox list = new CheckedListBox { CheckOnClick = true, BorderStyle = BorderStyle.None };
        private readonly ToolStripDropDown dropDown = new ToolStripDropDown();

        public CheckedComboBox()
        {
            ReadOnly = true;
            dropDown.Items.Add(new ToolStripControlHost(list) { AutoSize = false, Margin = Padding.Empty, Padding = Padding.Empty });
            list.ItemCheck += (s, e) =>
            {
                var indices = list.CheckedIndices.Cast<int>().Where(i => i != e.Index).ToList();
                if (e.NewValue == CheckState.Checked) indices.Add(e.Index);
                SetCheckedValues(indices.OrderBy(i => i).Select(i => ((UIComboBoxItem)list.Items[i]).Value).ToArray());
                CheckedValuesChanged?.Invoke(this, EventArgs.Empty);
            };
        }

        public object DropDownDataSource { get; set; }
        public bool DropDownButtonsVisible { get; set; }
        public CheckedComboBoxDropDown DropDownList { get; } = new CheckedComboBoxDropDown();
        public string DropDownValueMember { get; set; }
        public string DropDownDisplayMember { get; set; }

        public object[] CheckedValues
        {
            get => checkedValues;
            set => SetCheckedValues(value);
        }

        public event EventHandler CheckedValuesChanged;

        private void SetCheckedValues(object[] values)
        {
            checkedValues = values;
            Text = string.Join(", ", Items().Where(i => values != null && values.Contains(i.Value)).Select(i => i.Text));
        }

        private IEnumerable<UIComboBoxItem> Items()
        {
            foreach (var item in (DropDownDataSource as IEnumerable) ?? new object[0])
                yield return new UIComboBoxItem(Convert.ToString(Member(item, DropDownDisplayMember), CultureInfo.CurrentCulture), Member(item, DropDownValueMember));
        }

        private static object Member(object item, string name)
        {
            var property = string.IsNullOrEmpty(name) ? null : TypeDescriptor.GetProperties(item)[name];
            return property == null ? item : property.GetValue(item);
        }

        private void ShowDropDown()
        {
            list.Items.Clear();
            foreach (var item in Items())
                list.Items.Add(item, checkedValues != null && checkedValues.Contains(item.Value));
            list.Size = new Size(Math.Max(Width, 120), Math.Min(200, Math.Max(1, list.Items.Count) * list.ItemHeight + 4));
            dropDown.Items[0].Size = list.Size;
            dropDown.Show(this, 0, Height);
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            ShowDropDown();
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyData == (Keys.Alt | Keys.Down) || e.KeyData == Keys.F4) ShowDropDown();
        }
    }
}
