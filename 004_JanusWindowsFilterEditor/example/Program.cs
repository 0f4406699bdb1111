// The filter editor on a grid's table: the grid shows the rows, the editor offers their fields, and the
// label below shows the condition the user builds as text.
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Janus.Data;
using Janus.Windows.FilterEditor;
using Janus.Windows.GridEX;

static class Program
{
    [STAThread]
    static void Main()
    {
        // Three columns of different types, so the editor has a text, a numeric and a date field
        // to offer.
        var table = new DataTable();
        table.Columns.Add("Name", typeof(string));
        table.Columns.Add("Qty", typeof(int));
        table.Columns.Add("Since", typeof(DateTime));
        table.Rows.Add("Rossi", 1, new DateTime(2020, 3, 1));
        table.Rows.Add("Bianchi", 3, new DateTime(2021, 7, 15));
        table.Rows.Add("Verdi", 5, new DateTime(2022, 1, 10));
        table.Rows.Add("Rossini", 7, new DateTime(2023, 11, 30));

        var grid = new GridEX { Dock = DockStyle.Top, Height = 140, DataSource = table };
        var editor = new FilterEditor { Dock = DockStyle.Fill, Table = grid.RootTable };
        // Describe(null) gives the "No condition" text until the first change.
        var label = new Label { Dock = DockStyle.Bottom, Height = 40, Text = Describe(null) };
        // Every change rebuilds the whole text from the editor's current root condition rather
        // than patching it.
        editor.FilterConditionChanged += (s, e) => label.Text = Describe(editor.FilterCondition);

        var form = new Form { Text = "Filter editor", Width = 800, Height = 450 };
        // The Fill editor comes first in the collection, so WinForms docks it last, into the space
        // the Top grid and the Bottom label leave.
        form.Controls.AddRange(new Control[] { editor, label, grid });
        Application.Run(form);
    }

    // "Name BeginsWith 'Ro' OR (Qty Between 3 and 5)"; a child joins the condition before it.
    static string Describe(IJanusCondition condition)
    {
        if (condition == null) return "No condition";
        // A missing field prints "?" and skips the operator. The second operand appears only when
        // Value2 or ValueField2 is set; for example Between with 3 and 5 prints "Qty Between 3 and
        // 5".
        string text = condition.Field == null ? "?" : condition.Field.Key + " " + condition.ConditionOperator
            + Operand(condition.Value1, condition.ValueField1) + (condition.Value2 != null || condition.ValueField2 != null ? " and" + Operand(condition.Value2, condition.ValueField2) : "");
        // Children recurse, so each nested level adds its own parentheses, prefixed with its
        // upper-cased logical operator and with NOT when negated.
        foreach (IJanusCondition child in condition.Conditions)
            text += " " + child.LogicalOperator.ToString().ToUpper() + (child.Negation ? " NOT" : "") + " (" + Describe(child) + ")";
        return text;
    }

    /// <summary>
    /// A field reference wins over a value and prints in brackets; an array prints as a comma list
    /// in parentheses, strings get quotes, and null prints nothing.
    /// </summary>
    static string Operand(object value, IJanusField field) =>
        field != null ? " [" + field.Key + "]"
        : value is object[] values ? " (" + string.Join(", ", values) + ")"
        : value is string ? " '" + value + "'"
        : value == null ? "" : " " + value;
}
