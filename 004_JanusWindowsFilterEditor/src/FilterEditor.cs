using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Resources;
using Janus.Data;
using Janus.Windows.EditControls;
using Janus.Windows.Common;
using Janus.Windows.Common.Layouts;
using Janus.Windows.GridEX;
using Janus.Windows.CalendarCombo;
using Janus.Windows.UI.CommandBars;


#pragma warning disable CS0219, CS0169, CS0162

namespace Janus.Windows.FilterEditor
{		
	[Flags()]
	public enum AvailableLogicalOperators
	{
		And = 1,
		AndNot = 2,
		Or = 4,
		OrNot = 8,
		Xor = 16,
		XorNot = 32,
		All = 63
	}

	[Flags()]
	public enum AvailableConditionOperators
	{
		Default = 0,
		Equal = 1,
		NotEqual = 2,
		GreaterThan = 4,
		LessThan = 8,
		GreaterThanOrEqualTo = 16,
		LessThanOrEqualTo = 32,
		Between = 64,
		NotBetween = 128,
		Contains = 256,
		NotContains = 512,
		BeginsWith = 1024,
		EndsWith = 2048,
		IsNull = 4096,
		NotIsNull = 8192,
		IsEmpty = 16384,
		NotIsEmpty = 32768,
		AnyOf = 65536,
		NoneOf = 131072,
		All = 262143
	}

	public enum TriState
	{
		Default = 0,
		False = 1,
		True = 2
	}

	internal enum EditFilterValue
	{
		Value1 = 0,
		Value2 = 1
	}

	internal interface ISupportLogicalOperators
	{
		FilterEditor FilterEditor
		{
			get;
		}

		BuiltInTextList BuiltInTextList
		{
			get;
		}

		Janus.Data.IJanusCondition FilterCondition
		{
			get;
		}

		int RowHeight
		{
			get;
		}

		Janus.Windows.Common.VisualStyleManager VisualStyleManager
		{
			get;
		}

		void OnChildConditionRemoved(ConditionContainer container);

		void OnChildConditionAdded(Janus.Data.IJanusCondition condition);

		void InvalidateConditions();

		void OnConditionChanged(Janus.Data.IJanusCondition condition);
	}

	internal class FilterEditorHelper
	{
		internal FilterEditorHelper()
		{
		}
	}

	internal class UICommandTextComparer : IComparer
	{
		internal UICommandTextComparer()
		{
		}

		public int Compare(object x, object y)
		{
			if (x == null || y == null)
				return 0;

			Janus.Windows.UI.CommandBars.UICommand commandX = (Janus.Windows.UI.CommandBars.UICommand)x;
			Janus.Windows.UI.CommandBars.UICommand commandY = (Janus.Windows.UI.CommandBars.UICommand)y;
			return string.Compare(commandX.Text, commandY.Text);
		}
	}

	internal static class CommandKeyEnumerator
	{
		internal const string And = "And";
		internal const string AndNot = "AndNot";
		internal const string Or = "Or";
		internal const string OrNot = "OrNot";
		internal const string Xor = "Xor";
		internal const string XorNot = "XorNot";
	}

	// Rows of nested conditions: lets the rounded container drawn by the row beneath show through.
	internal class TransparentTableLayoutPanel : TableLayoutPanel
	{
		public TransparentTableLayoutPanel()
		{
			SetStyle(ControlStyles.SupportsTransparentBackColor, true);
			BackColor = Color.Transparent;
		}
	}

	// Asks the host for the values that a condition's value list offers (Combo and DropDownList
	// fields, In and NotIn). Left unanswered, the field's own value list is used; HasValueList
	// False means no list.
	public class FetchFieldValuesEventArgs : EventArgs
	{
		internal FetchFieldValuesEventArgs(Janus.Data.IJanusCondition condition)
		{
			Condition = condition;
		}

		public Janus.Data.IJanusCondition Condition { get; }

		public TriState HasValueList { get; set; }

		public Janus.Data.IJanusValueItemCollection ValueList { get; set; }
	}

	// Edits a filter condition over the fields of a table: the root condition is the first row,
	// its child conditions the rows beneath, each joined by a logical operator.
	[Designer(typeof(FilterEditorDesigner))]
	public class FilterEditor : ScrollableControl, ISupportLogicalOperators
	{
		private readonly BuiltInTextList builtInTextList;
		private readonly Container components = new Container();
		private IJanusTable table;
		private IJanusCondition filterCondition;
		private ConditionContainer rootRow;
		private UIContextMenu fieldsMenu;
		private UICommandManager commandManager;
		private VisualStyleManager visualStyleManager;
		private bool allowFilterByFieldValue;
		private int rowHeight = 32;
		private int editControlWidth = 120;
		private AvailableConditionOperators availableConditionOperators = AvailableConditionOperators.Default;
		private AvailableLogicalOperators availableLogicalOperators = AvailableLogicalOperators.All;
		private Color conditionsLinesColor = SystemColors.ControlDark;
		private Color containerFillColor = SystemColors.Window;

		// Raised when a row needs the values of a field (see FetchFieldValuesEventArgs).
		public event EventHandler<FetchFieldValuesEventArgs> FetchingFieldValues;

		// Raised whenever the user changes the condition (its rows, fields, operators or values), or a new one is set.
		public event EventHandler FilterConditionChanged;

		public FilterEditor()
		{
			builtInTextList = new BuiltInTextList(this);
			AutoScroll = true;
			BuildRows();
		}

		protected override Size DefaultSize
		{
			get { return new Size(450, 150); }
		}

		[Browsable(false)]
		public BuiltInTextList BuiltInTextList
		{
			get { return builtInTextList; }
		}

		// The custom texts as a layout string (empty when all texts are the default ones).
		[Editor(typeof(BuiltInTextListEditor), typeof(UITypeEditor))]
		public string BuiltInTextsData
		{
			get { return builtInTextList.SerializeToLayout; }
			set
			{
				builtInTextList.LoadLayoutString(value);
				RefreshBuiltInText();
			}
		}

		// The table whose fields the conditions use; it makes the root condition when the user starts one.
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public IJanusTable Table
		{
			get { return table; }
			set
			{
				table = value;
				BuildRows();
			}
		}

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public IJanusCondition FilterCondition
		{
			get { return filterCondition; }
			set
			{
				if (filterCondition != value)
				{
					filterCondition = value;
					BuildRows();
					OnFilterConditionChanged(EventArgs.Empty);
				}
			}
		}

		// While true, a changed built-in text is shown at once; while false, texts can't change
		// when a condition is shown.
		[DefaultValue(true)]
		public bool LayoutUpdates { get; set; } = true;

		[DefaultValue(false)]
		public bool AllowFilterByFieldValue
		{
			get { return allowFilterByFieldValue; }
			set
			{
				allowFilterByFieldValue = value;
				BuildRows();
			}
		}

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public VisualStyleManager VisualStyleManager
		{
			get { return visualStyleManager; }
			set
			{
				visualStyleManager = value;
				BuildRows();
			}
		}

		[DefaultValue(32)]
		public int RowHeight
		{
			get { return rowHeight; }
			set
			{
				rowHeight = value;
				BuildRows();
			}
		}

		[DefaultValue(120)]
		public int EditControlWidth
		{
			get { return editControlWidth; }
			set
			{
				editControlWidth = value;
				BuildRows();
			}
		}

		// Default: the operators that suit each field's type.
		[DefaultValue(AvailableConditionOperators.Default)]
		public AvailableConditionOperators AvailableConditionOperators
		{
			get { return availableConditionOperators; }
			set
			{
				availableConditionOperators = value;
				BuildRows();
			}
		}

		[DefaultValue(AvailableLogicalOperators.All)]
		public AvailableLogicalOperators AvailableLogicalOperators
		{
			get { return availableLogicalOperators; }
			set
			{
				availableLogicalOperators = value;
				rootRow.RebuildLogicalOperatorsMenus();
			}
		}

		// The operator of a newly added condition.
		[DefaultValue(Janus.Data.ConditionOperator.Equal)]
		public Janus.Data.ConditionOperator DefaultConditionOperator { get; set; } = Janus.Data.ConditionOperator.Equal;

		public Color ConditionsLinesColor
		{
			get { return conditionsLinesColor; }
			set
			{
				conditionsLinesColor = value;
				Invalidate(true);
			}
		}

		public Color ContainerFillColor
		{
			get { return containerFillColor; }
			set
			{
				containerFillColor = value;
				Invalidate(true);
			}
		}

		// One menu of the table's fields, shared by all rows; each command's Tag is its field.
		internal UIContextMenu GetFieldsMenu()
		{
			if (fieldsMenu == null)
			{
				fieldsMenu = new UIContextMenu();
				fieldsMenu.CommandManager = GetCommandManager();
				if (table != null)
				{
					ArrayList commands = new ArrayList();
					foreach (IJanusField field in table.Fields)
					{
						if (field.FilterEditType != Janus.Data.FilterEditType.NoEdit)
						{
							UICommand command = new UICommand(field.Key, field.DisplayName.Length > 0 ? field.DisplayName : field.Key);
							command.Tag = field;
							commands.Add(command);
						}
					}
					commands.Sort(new UICommandTextComparer());
					foreach (UICommand command in commands)
						fieldsMenu.Commands.Add(command);
				}
			}
			return fieldsMenu;
		}

		internal UICommandManager GetCommandManager()
		{
			if (commandManager == null)
				commandManager = new UICommandManager(components);
			return commandManager;
		}

		internal FetchFieldValuesEventArgs FetchFieldValues(IJanusCondition condition)
		{
			FetchFieldValuesEventArgs e = new FetchFieldValuesEventArgs(condition);
			if (FetchingFieldValues != null)
				FetchingFieldValues(this, e);
			return e;
		}

		// Starts a condition where there is none: the empty row's button.
		internal void AddNewCondition()
		{
			if (table != null)
			{
				IJanusCondition condition = table.CreateCondition();
				condition.ConditionOperator = DefaultConditionOperator;
				FilterCondition = condition;
			}
		}

		internal void RefreshBuiltInText()
		{
			rootRow.RefreshBuiltInText();
		}

		// A text changed: the rows take it up when next painted.
		internal void SetBuiltInText(BuiltInText textID)
		{
			if (LayoutUpdates)
			{
				rootRow.builtInTextChanged = true;
				rootRow.Invalidate();
			}
		}

		private void BuildRows()
		{
			SuspendLayout();
			if (rootRow != null)
				rootRow.Dispose();
			if (fieldsMenu != null)
			{
				fieldsMenu.Dispose();
				fieldsMenu = null;
			}
			rootRow = new ConditionContainer(this, filterCondition, ClientSize.Width - 6);
			rootRow.Location = new Point(3, 3);
			Controls.Add(rootRow);
			ResumeLayout();
		}

		protected virtual void OnFilterConditionChanged(EventArgs e)
		{
			if (FilterConditionChanged != null)
				FilterConditionChanged(this, e);
		}

		protected override void OnFontChanged(EventArgs e)
		{
			base.OnFontChanged(e);
			BuildRows();
		}

		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			if (rootRow != null)
				rootRow.Width = ClientSize.Width - 6;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				components.Dispose();
				if (fieldsMenu != null)
					fieldsMenu.Dispose();
			}
			base.Dispose(disposing);
		}

		#region ISupportLogicalOperators Members

		FilterEditor ISupportLogicalOperators.FilterEditor
		{
			get { return this; }
		}

		// The first row's remove button: no condition is left.
		void ISupportLogicalOperators.OnChildConditionRemoved(ConditionContainer container)
		{
			FilterCondition = null;
		}

		void ISupportLogicalOperators.OnChildConditionAdded(IJanusCondition condition)
		{
			((ISupportLogicalOperators)this).InvalidateConditions();
		}

		// A condition was added or removed.
		void ISupportLogicalOperators.InvalidateConditions()
		{
			PerformLayout();
			Invalidate(true);
			OnFilterConditionChanged(EventArgs.Empty);
		}

		void ISupportLogicalOperators.OnConditionChanged(IJanusCondition condition)
		{
			OnFilterConditionChanged(EventArgs.Empty);
		}

		#endregion
	}
}
