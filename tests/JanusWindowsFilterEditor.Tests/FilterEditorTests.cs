/*
 * Exercises the filter editor the way a user would, through its buttons, drop-down menus and edit
 * boxes, then reads the condition tree it exposes. Each test gets a fresh form from the
 * constructor: a four-row DataTable shown in a grid, whose root table the editor edits. Dispose
 * closes that form. Helpers find controls by walking the editor's control tree, click buttons,
 * pick menu items and simulate Enter. After each step, Pump handles queued messages before the
 * next lookup. Most tests begin with Start, which turns the empty-condition placeholder into a
 * root condition on a field.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Janus.Data;
using ConditionOperator = Janus.Data.ConditionOperator;
using Janus.Windows.EditControls;
using Janus.Windows.FilterEditor;
using Janus.Windows.GridEX;
using Janus.Windows.GridEX.EditControls;
using Xunit;

namespace JanusWindowsFilterEditor.Tests
{
    // Drives the filter editor as a user would: a form with a grid over a DataTable and the editor on the
    // grid's table; the tests check the condition the editor builds.
    public sealed class FilterEditorTests : IDisposable
    {
        private readonly Form form = new Form { Width = 900, Height = 500 };
        private readonly GridEX grid = new GridEX { Dock = DockStyle.Bottom, Height = 150 };
        private readonly FilterEditor editor = new FilterEditor { Dock = DockStyle.Fill };

        public FilterEditorTests()
        {
            // One text column and two int columns, so Qty can be compared with Min, a field of the
            // same type. "Rossi" and "Rossini" both begin with "ross".
            var table = new DataTable();
            table.Columns.Add("Name", typeof(string));
            table.Columns.Add("Qty", typeof(int));
            table.Columns.Add("Min", typeof(int));
            table.Rows.Add("Rossi", 1, 2);
            table.Rows.Add("Bianchi", 3, 1);
            table.Rows.Add("Verdi", 5, 5);
            table.Rows.Add("Rossini", 7, 9);
            grid.DataSource = table;
            // The editor is pointed at the grid's root table only after the DataTable is bound.
            editor.Table = grid.RootTable;
            form.Controls.Add(editor);
            form.Controls.Add(grid);
            // Showing the form creates the control handles, and pumping lets the first layout run
            // before any test looks for buttons.
            form.Show();
            Pump();
        }

        public void Dispose() => form.Dispose();

        private static void Pump()
        {
            // Five rounds of DoEvents with 10 ms sleeps, about 50 ms in all, so work posted during
            // one round can run in a later one.
            for (int i = 0; i < 5; i++)
            {
                Application.DoEvents();
                Thread.Sleep(10);
            }
        }

        /// <summary>
        /// Walks the tree depth-first, in Controls order: each control yields itself if it is a T,
        /// then its descendants. Button and Tipped take the last match, so when several buttons
        /// share a caption, the one found last in this walk wins.
        /// </summary>
        private IEnumerable<T> All<T>(Control root) where T : Control =>
            root.Controls.Cast<Control>().SelectMany(c => (c is T t ? new[] { t } : new T[0]).Concat(All<T>(c)));

        private UIButton Button(string text) => All<UIButton>(editor).Last(b => b.Text == text);

        /// <summary>
        /// Matches on the editor's current text for the tooltip, so the lookup follows replaced
        /// built-in texts.
        /// </summary>
        private UIButton Tipped(BuiltInText tip) => All<UIButton>(editor).Last(b => b.ToolTipText == editor.BuiltInTextList[tip]);

        // Opens the button's drop-down menu and picks the item.
        private void Choose(UIButton button, string item)
        {
            // Clicking opens the drop-down. The item is matched by exact text, and Single throws
            // if there is none or if two items share that text.
            button.PerformClick();
            Pump();
            var menu = button.DropDownContextMenu;
            menu.Items.Cast<ToolStripItem>().Single(i => i.Text == item).PerformClick();
            menu.Close();
            Pump();
        }

        // Types the text into the box and presses Enter.
        private static void Type(TextBox box, string text)
        {
            box.Focus();
            box.Text = text;
            // OnKeyDown is protected, so it is invoked by reflection with Keys.Return to act as a
            // pressed Enter. Enter is what these tests rely on to commit the typed value.
            typeof(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(box, new object[] { new KeyEventArgs(Keys.Return) });
            Pump();
        }

        // Starts the first condition on the field.
        private IJanusCondition Start(string field)
        {
            // The placeholder button carries EmptyConditionText. Clicking it and then picking a
            // field yields the root condition. Tests keep this reference and see later edits
            // through it.
            Button(editor.BuiltInTextList[BuiltInText.EmptyConditionText]).PerformClick();
            Pump();
            Choose(Button("Choose a field"), field);
            return editor.FilterCondition;
        }

        [Fact]
        public void BuildsAConditionFromFieldOperatorAndValue()
        {
            IJanusCondition condition = Start("Name");
            // A new condition's operator button reads "Equal". The menu entry "Begins With" maps
            // to ConditionOperator.BeginsWith.
            Choose(Button("Equal"), "Begins With");
            Type(All<EditBox>(editor).Single(), "ross");

            Assert.Equal("Name", condition.Field.Key);
            Assert.Equal(ConditionOperator.BeginsWith, condition.ConditionOperator);
            Assert.Equal("ross", condition.Value1);
            Assert.True(condition.Enabled);
        }

        [Fact]
        public void AddsAndRemovesChildConditionsJoinedByALogicalOperator()
        {
            IJanusCondition root = Start("Name");
            Type(All<EditBox>(editor).Single(), "Rossi");
            // The added child shows its own logical-operator button ("And") and field button
            // ("Choose a field"). The root's field button already reads "Name".
            Tipped(BuiltInText.AddConditionTooltip).PerformClick();
            Pump();
            Choose(Button("And"), "Or");
            Choose(Button("Choose a field"), "Name");
            // The root's edit box comes first in the walk, so Last is the child's box.
            Type(All<EditBox>(editor).Last(), "Verdi");

            IJanusCondition child = root.Conditions.Cast<IJanusCondition>().Single();
            Assert.Equal(LogicalOperator.Or, child.LogicalOperator);
            Assert.Equal("Verdi", child.Value1);

            // One menu entry sets two properties: "And Not" gives LogicalOperator.And with
            // Negation true.
            Choose(Button("Or"), "And Not");
            Assert.Equal(LogicalOperator.And, child.LogicalOperator);
            Assert.True(child.Negation);

            Tipped(BuiltInText.RemoveConditionTooltip).PerformClick();
            Pump();
            Assert.Empty(root.Conditions);
            // Once the child is removed, only the root's edit box is left.
            Assert.Single(All<EditBox>(editor));
        }

        [Fact]
        public void LogicalOperatorsChangedBeforeTheFirstChildConditionStillApply()
        {
            IJanusCondition root = Start("Name");
            // Texts and available operators are reassigned before any child exists. The child
            // added afterwards must still accept the Or choice.
            editor.BuiltInTextsData = editor.BuiltInTextsData;
            editor.AvailableLogicalOperators = AvailableLogicalOperators.And | AvailableLogicalOperators.Or;
            Tipped(BuiltInText.AddConditionTooltip).PerformClick();
            Pump();
            Choose(Button("And"), "Or");

            Assert.Equal(LogicalOperator.Or, root.Conditions.Cast<IJanusCondition>().Single().LogicalOperator);
        }

        [Fact]
        public void LogicalOperatorsChangedUnderSeveralChildConditionsStillApplyToEach()
        {
            IJanusCondition root = Start("Name");
            var add = Tipped(BuiltInText.AddConditionTooltip);
            add.PerformClick();
            add.PerformClick();
            Pump();
            editor.AvailableLogicalOperators = AvailableLogicalOperators.And | AvailableLogicalOperators.Or;
            // The "And" buttons are copied into a list first, because Choose changes their
            // captions and a live query would skip some.
            foreach (UIButton button in All<UIButton>(editor).Where(b => b.Text == "And").ToList())
                Choose(button, "Or");

            Assert.All(root.Conditions.Cast<IJanusCondition>(), c => Assert.Equal(LogicalOperator.Or, c.LogicalOperator));
        }

        [Fact]
        public void BetweenTakesTwoValues()
        {
            IJanusCondition condition = Start("Qty");
            Choose(Button("Equal"), "Between");
            // Between shows two numeric boxes. Qty is an int column, so the values come back as
            // ints 3 and 5.
            var boxes = All<NumericEditBox>(editor).ToList();
            Assert.Equal(2, boxes.Count);
            Type(boxes[0], "3");
            Type(boxes[1], "5");

            Assert.Equal(3, condition.Value1);
            Assert.Equal(5, condition.Value2);

            // Switching to a unary operator removes both value boxes.
            Choose(Button("Between"), "Is Null");
            Assert.Equal(ConditionOperator.IsNull, condition.ConditionOperator);
            Assert.Empty(All<NumericEditBox>(editor));
        }

        [Fact]
        public void ComparesWithAnotherFieldOfTheSameType()
        {
            // Set before Start. Ticking the single check box switches value entry to a field
            // picker, so a second "Choose a field" button appears.
            editor.AllowFilterByFieldValue = true;
            IJanusCondition condition = Start("Qty");
            All<UICheckBox>(editor).Single().Checked = true;
            Pump();
            Choose(Button("Choose a field"), "Min");

            Assert.Equal("Min", condition.ValueField1.Key);
            Assert.Null(condition.Value1);
            // Changing the operator twice must keep the compared field and leave Value1 null.
            Choose(Button("Equal"), "Greater Than");
            Choose(Button("Greater Than"), "Less Than");
            Assert.Equal(ConditionOperator.LessThan, condition.ConditionOperator);
            Assert.Equal("Min", condition.ValueField1.Key);
        }

        [Fact]
        public void InPicksSeveralValuesFromTheHostsList()
        {
            editor.FetchingFieldValues += (s, e) =>
            {
                // Values are supplied only for Qty, each JanusValueItem pairing a stored int with
                // its display text.
                if (e.Condition.Field.Key != "Qty") return;
                var list = new JanusValueItemCollection();
                foreach (var pair in new[] { Tuple.Create(3, "tre"), Tuple.Create(5, "cinque"), Tuple.Create(7, "sette") })
                    list.Add(new JanusValueItem(pair.Item1, pair.Item2));
                e.ValueList = list;
            };
            IJanusCondition condition = Start("Qty");
            Choose(Button("Equal"), "In");
            var box = All<CheckedComboBox>(editor).Single();
            // Checking values directly fills box.Text with their display texts. Typing that same
            // text back and pressing Enter commits the selection.
            box.CheckedValues = new object[] { 3, 7 };
            Type(box, box.Text);

            // "In" maps to AnyOf, and Value1 holds the checked values as an object[] in the order
            // they were checked.
            Assert.Equal(ConditionOperator.AnyOf, condition.ConditionOperator);
            Assert.Equal(new object[] { 3, 7 }, (object[])condition.Value1);
            Assert.Equal("tre, sette", box.Text);
        }

        [Fact]
        public void TextFieldsOfferEachOperatorOnce()
        {
            Start("Name");
            var operatorButton = Button("Equal");
            operatorButton.PerformClick();
            Pump();
            var texts = operatorButton.DropDownContextMenu.Items.Cast<ToolStripItem>().Select(i => i.Text).ToList();
            operatorButton.DropDownContextMenu.Close();

            // Duplicates are checked both in the menu texts and in the keys of the menu's
            // commands.
            Assert.Equal(texts.Distinct().Count(), texts.Count);
            var keys = operatorButton.DropDownContextMenu.Commands.Select(c => c.Key).ToList();
            Assert.Equal(keys.Distinct().Count(), keys.Count);
            Assert.Contains("In", texts);
            Assert.Contains("Not In", texts);
        }

        [Fact]
        public void ReplacedBuiltInTextsTravelInBuiltInTextsData()
        {
            editor.BuiltInTextList[BuiltInText.EmptyConditionText] = "Nessuna condizione";
            // This text holds <, & and quotes, which XML must escape. The copy made below shows
            // them surviving a round trip through BuiltInTextsData.
            editor.BuiltInTextList[BuiltInText.Equal] = "A < B & \"C\"";
            editor.Refresh();
            Pump();
            Assert.Single(All<UIButton>(editor), b => b.Text == "Nessuna condizione");

            var other = new FilterEditor { BuiltInTextsData = editor.BuiltInTextsData };
            Assert.Equal("Nessuna condizione", other.BuiltInTextList[BuiltInText.EmptyConditionText]);
            Assert.Equal("A < B & \"C\"", other.BuiltInTextList[BuiltInText.Equal]);
            // Texts that were not replaced keep their defaults in the copy.
            Assert.Equal("Between", other.BuiltInTextList[BuiltInText.Between]);

            other.BuiltInTextList.Reset();
            // After Reset the data is an empty string, since only replaced texts are stored, as
            // the XML checked at the end of the next test shows.
            Assert.Equal("", other.BuiltInTextsData);
            other.Dispose();
        }

        [Fact]
        public void TextsDialogReplacesAndResetsTexts()
        {
            editor.BuiltInTextList[BuiltInText.Equal] = "Uguale";
            using (var dialog = new BuiltInTextEditor(editor.BuiltInTextList))
            {
                dialog.Show();
                Pump();
                var view = All<DataGridView>(dialog).Single();
                // Grid rows are indexed by the enum's integer value, so row order follows
                // BuiltInText.
                view.Rows[(int)BuiltInText.Between].Cells["Text"].Value = "Fra";
                int resetColumn = view.Columns.OfType<DataGridViewButtonColumn>().Single().Index;
                // OnCellContentClick is protected and is invoked by reflection. Clicking the reset
                // cell on the Equal row reverts the earlier "Uguale" to "Equal".
                typeof(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic | BindingFlags.Instance)
                    .Invoke(view, new object[] { new DataGridViewCellEventArgs(resetColumn, (int)BuiltInText.Equal) });
                All<UIButton>(dialog).Single(b => b.Text == "OK").PerformClick();
                Assert.Equal(DialogResult.OK, dialog.DialogResult);
            }

            Assert.Equal("Fra", editor.BuiltInTextList[BuiltInText.Between]);
            Assert.Equal("Equal", editor.BuiltInTextList[BuiltInText.Equal]);
            // Only Between differs from its default, so it is the only element serialized.
            Assert.Equal("<BuiltInTextList><Between>Fra</Between></BuiltInTextList>", editor.BuiltInTextsData);
        }

        [Fact]
        public void TextsStayWhileAShownConditionCannotFollowThem()
        {
            Start("Name");
            // With layout updates off, the shown condition cannot redraw. Replacing a text then
            // throws and leaves the old text in place.
            editor.LayoutUpdates = false;

            Assert.Throws<InvalidOperationException>(() => editor.BuiltInTextList[BuiltInText.Equal] = "Uguale");
            Assert.Equal("Equal", editor.BuiltInTextList[BuiltInText.Equal]);
        }
    }
}
