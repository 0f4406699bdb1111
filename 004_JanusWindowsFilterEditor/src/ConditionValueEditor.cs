/*
 * Hosts the editor for one value slot of a filter condition, Value1 or Value2 as chosen at
 * construction, and keeps it in step with that condition. The constructor reads the stored value
 * and comparison field and fetches a value list when the edit type or operator needs one. It then
 * builds an editor control chosen from the operator, the field's filter edit type and the value's
 * type code. Edits flow back through UpdateValue into ObjectValue or Field, whose setters write
 * the condition and raise ValueChanged only on a real change. An optional toggle button, docked
 * right, swaps the editor for a drop-down button that picks another field of the same data type,
 * so the condition compares against that field instead of a constant.
 */
using System;

using System.Collections;

using System.ComponentModel;

using System.Windows.Forms;

using System.Security;

using System.Security.Permissions;

using System.Drawing;

using System.Globalization;



using Janus.Windows.CalendarCombo;

using Janus.Windows.EditControls;

using Janus.Windows.Common;

using Janus.Windows.GridEX.EditControls;

using Janus.Windows.UI.CommandBars;



using Janus.Data;



namespace Janus.Windows.FilterEditor
{

	/// <summary>
	/// One instance edits one value slot of one condition; ToolboxItem(false) keeps it off the
	/// designer toolbox, since it is built in code with a FilterEditor and a condition.
	/// </summary>
	[ToolboxItem(false)]

	internal class ConditionValueEditor : UserControl

	{

		private UICheckBox showFieldsCheckBox ; //Checkbox to switch to filtering by another field.

		private UIButton fieldButton ; //Button to show the list of fields.

		private FilterEditor filterEditor ;

		private EditFilterValue editFilterValue ;

		/// <summary>
		/// Drop-down menu for fieldButton, built on first use by ShowFieldButton; each command's
		/// Tag holds the IJanusField it selects.
		/// </summary>
		private UIContextMenu fieldsMenu ;



		private IJanusCondition condition ;

		/// <summary>
		/// Values offered by the combo and checked-list editors; stays null unless FetchFieldValues
		/// finds a list.
		/// </summary>
		private IJanusValueItemCollection fieldValueList ;

		private bool showFieldsButton ;

		/// <summary>
		/// Starts as TypeCode.Empty, so the constructor's assignment builds an editor for any other
		/// type code, while an Empty code builds none.
		/// </summary>
		private TypeCode valueTypeCode ;

		/// <summary>
		/// Current value editor; replaced whenever ValueTypeCode changes, and kept, though taken
		/// off Controls, while filtering by field.
		/// </summary>
		private Control editorControl ;

		/// <summary>
		/// Cached value of the edited slot: an object[] for In and NotIn, a single value otherwise.
		/// </summary>
		private object objectValue ;

		private IJanusField field ;

		/// <summary>
		/// True while the value slot holds a field instead of a constant; mirrors the toggle
		/// button.
		/// </summary>
		private bool filterByField ;

		public event EventHandler ValueChanged ;

		public ConditionValueEditor (FilterEditor filterEditor, IJanusCondition condition, TypeCode typeCode, EditFilterValue editFilterValue)

		{

			this.filterEditor = filterEditor;

			this.condition = condition;

			this.editFilterValue = editFilterValue;

			// editFilterValue picks which of the condition's two value slots this control reads
			// and writes.
			if (editFilterValue == EditFilterValue.Value1)

			{

				objectValue = condition.Value1;

				field = condition.ValueField1;

			}

			else

			{

				objectValue = condition.Value2;

				field = condition.ValueField2;

			}

			// Reshapes the stored value to fit the operator. In and NotIn need an array, so a
			// single value 7 becomes { 7 }. Other operators need a scalar, so { 7, 8 } becomes 7
			// and an empty array becomes null. Going through the ObjectValue setter writes the
			// reshaped value back into the condition, and because CompareValues treats any array
			// as different, an array is always written.
			if (ObjectValue != null)

			{

				if (this.condition.ConditionOperator == ConditionOperator.In || this.condition.ConditionOperator == ConditionOperator.NotIn)

				{

					if (ObjectValue.GetType().IsArray)

					{

						ObjectValue = (object[]) ObjectValue;

					}

					else

					{

						ObjectValue = new object[] { ObjectValue };

					}

				}

				else if (ObjectValue.GetType().IsArray)

				{

					object[] values = (object[]) ObjectValue;

					if (values.Length > 0)

						ObjectValue = values[0];

					else

						ObjectValue = null;

				}

			}

			// Must run before ValueTypeCode is set, because building a combo or checked list reads
			// FieldValueList.
			FetchFieldValues(typeCode);

			ValueTypeCode = typeCode;

			// The toggle is shown when the editor allows field comparison or the condition already
			// uses a field, so an existing field value is never hidden.
			ShowFieldsButton = filterEditor.AllowFilterByFieldValue || field != null;

			// Checking the toggle runs ShowFieldsCheckBox_CheckedChanged, which switches to the
			// field button and clears the constant value.
			if (field != null)

			{

				showFieldsCheckBox.Checked = true;

			}

			this.Margin = new Padding(3, 5, 3, 4);

		}

		/// <summary>
		/// With revert true, pushes the stored value back into the visible control, discarding the
		/// edit. Otherwise reads the control into Field or ObjectValue, whose setters store it in
		/// the condition and raise ValueChanged only when it differs.
		/// </summary>
		internal void UpdateValue (bool revert)

		{

			if (revert)

			{

				SetControlValue();

			}

			else

			{

				if (filterByField)

				{

					// The field button's Tag holds the chosen field; a null Tag clears Field.
					Field = fieldButton.Tag as IJanusField;

				}

				else if (editorControl is NumericEditBox)

				{

					ObjectValue = ((NumericEditBox) (editorControl)).Value;

				}

				else if (editorControl is Janus.Windows.CalendarCombo.CalendarCombo)

				{

					ObjectValue = ((Janus.Windows.CalendarCombo.CalendarCombo) (editorControl)).BindableValue;

				}

				else if (editorControl is UIComboBox)

				{

					ObjectValue = ((UIComboBox) (editorControl)).SelectedValue;

				}

				else if (editorControl is CheckedComboBox)

				{

					// CheckedValues is the object[] used by In and NotIn.
					ObjectValue = ((CheckedComboBox) (editorControl)).CheckedValues;

				}

				else

				{

					// EditBox and any other control fall back to the raw text, so the value is
					// stored as a string.
					ObjectValue = editorControl.Text;

				}

			}

		}

		/// <summary>
		/// Records the picked field and its caption on the button, then commits it at once.
		/// </summary>
		private void FieldsMenu_CommandClick (object sender, CommandEventArgs e)

		{

			fieldButton.Tag = e.Command.Tag;

			fieldButton.Text = e.Command.Text;

			UpdateValue(false);

		}


		/// <summary>
		/// Wired to both KeyDown and KeyUp, so Return commits twice; the second pass finds an equal
		/// value and changes nothing. Return commits and drops focus, while Escape restores the
		/// stored value.
		/// </summary>
		private void Editor_KeyEvent (object sender, KeyEventArgs e)

		{

			if (e.KeyData == Keys.Return)

			{

				UpdateValue(false);

				// Clearing the form's active control needs UIPermission for all windows; it is
				// asserted only for this block and reverted in finally, even if FindForm or the
				// assignment throws.
				UIPermission permission = new UIPermission(UIPermissionWindow.AllWindows);

				permission.Assert();

				try

				{

					// Setting ActiveControl to null takes focus off the editor; FindForm is null
					// when the control is not yet on a form.
					Form form = EditorControl.FindForm();

					if (form != null)

						form.ActiveControl = null;

				}

				finally

				{

					CodeAccessPermission.RevertAssert();

				}

			}

			else if (e.KeyData == Keys.Escape)

			{

				UpdateValue(true);

			}

		}

		/// <summary>
		/// Raised only by the calendar, combo and checked list; numeric and text boxes commit only
		/// on Return or lost focus.
		/// </summary>
		private void Editor_ValueChanged (object sender, EventArgs e)

		{

			UpdateValue(false);

		}

		/// <summary>
		/// Shared by the editor and the field button, so leaving either one commits what it shows.
		/// </summary>
		private void Control_LostFocus (object sender, EventArgs e)

		{

			UpdateValue(false);

		}

		public IJanusCondition Condition

		{

			get

			{

				return condition;

			}

			set

			{

				this.condition = value;

			}

		}


		public IJanusValueItemCollection FieldValueList

		{

			get

			{

				return fieldValueList;

			}

			set

			{

				this.fieldValueList = value;

			}

		}

		/// <summary>
		/// Setting true builds the toggle button and false disposes it; assigning the current value
		/// does nothing.
		/// </summary>
		public bool ShowFieldsButton

		{

			get

			{

				return showFieldsButton;

			}

			set

			{

				if (showFieldsButton != value)

				{

					showFieldsButton = value;

					if (showFieldsButton)

					{

						CreateShowFieldsCheckBox();

					}

					else

					{

						DisposeShowFieldsCheckBox();

					}

				}

			}

		}

		/// <summary>
		/// Each change rebuilds the editor from scratch through CreateEditorControl, discarding the
		/// old control.
		/// </summary>
		public TypeCode ValueTypeCode

		{

			get

			{

				return valueTypeCode;

			}

			set

			{

				if (valueTypeCode != value)

				{

					valueTypeCode = value;

					CreateEditorControl();

				}

			}

		}

		public Control EditorControl

		{

			get

			{

				return editorControl;

			}

			set

			{

				this.editorControl = value;

			}

		}

		/// <summary>
		/// The setter compares case-insensitively, so replacing "abc" with "ABC" counts as no
		/// change and is not stored. When the values differ, the new one is written to the slot
		/// chosen by editFilterValue and ValueChanged fires. Any array, old or new, counts as a
		/// change.
		/// </summary>
		public object ObjectValue

		{

			get

			{

				return objectValue;

			}

			set

			{

				if (ResourceHelper.CompareValues(objectValue, value, null, true) != 0)

				{

					objectValue = value;

					if (editFilterValue == EditFilterValue.Value1)

						condition.Value1 = value;

					else

						condition.Value2 = value;

					OnValueChanged(EventArgs.Empty);

				}

			}

		}

		/// <summary>
		/// Compared by reference; a different field is written to the matching ValueField slot of
		/// the condition and raises ValueChanged.
		/// </summary>
		public IJanusField Field

		{

			get

			{

				return field;

			}

			set

			{

				if (field != value)

				{

					field = value;

					if (editFilterValue == EditFilterValue.Value1)

						condition.ValueField1 = field;

					else

						condition.ValueField2 = field;

					OnValueChanged(EventArgs.Empty);

				}

			}

		}

		/// <summary>
		/// Switching to field mode clears the constant and shows the field button; switching back
		/// clears the field and shows the editor. The clear comes first, so the control shown next
		/// starts empty rather than with the other mode's leftover.
		/// </summary>
		public bool FilterByField

		{

			get

			{

				return filterByField;

			}

			set

			{

				if (filterByField != value)

				{

					filterByField = value;

					if (filterByField)

					{

						ObjectValue = null;

						ShowFieldButton();

					}

					else

					{

						Field = null;

						ShowEditorControl();

					}

				}

			}

		}

		/// <summary>
		/// Builds the toggle as a button-style check box, docked right and 18 pixels wide.
		/// </summary>
		private void CreateShowFieldsCheckBox ()

		{

			showFieldsCheckBox = new UICheckBox();

			showFieldsCheckBox.VisualStyleManager = filterEditor.VisualStyleManager;

			showFieldsCheckBox.Appearance = System.Windows.Forms.Appearance.Button;

			showFieldsCheckBox.ShowFocusRectangle = false;

			showFieldsCheckBox.CheckedChanged += new EventHandler(ShowFieldsCheckBox_CheckedChanged);

			showFieldsCheckBox.Dock = DockStyle.Right;

			showFieldsCheckBox.Width = 18;

			showFieldsCheckBox.Image = ResourceHelper.MakeTransparent(FilterEditorImages.FilterIcon);

			showFieldsCheckBox.ToolTipText = filterEditor.BuiltInTextList[BuiltInText.ShowFieldsButtonTooltip];

			// With no field set yet, the toggle is enabled only if the table has another field of
			// the same DataTypeCode to compare against. With a field already set, it stays enabled
			// so the user can switch back.
			if (field == null)

			{

				bool found = false;

				IJanusTable table = Condition.Field.Table;

				foreach (IJanusField tableField in table.Fields)

				{

					if (tableField != Condition.Field && tableField.DataTypeCode == Condition.Field.DataTypeCode)

					{

						found = true;

						break;

					}

				}

				showFieldsCheckBox.Enabled = found;

			}

			else

			{

				showFieldsCheckBox.Enabled = true;

			}

			Controls.Add(showFieldsCheckBox);

		}

		/// <summary>
		/// Lists each other field of the table with the same DataTypeCode and an edit type other
		/// than NoEdit. Each command is keyed by DataMember and captioned with the display name, or
		/// with the key when that is empty. Needs fieldButton to exist, since it sets the button's
		/// caption.
		/// </summary>
		private void CreateFieldsMenu ()

		{

			fieldsMenu = new UIContextMenu();

			fieldsMenu.CommandManager = filterEditor.GetCommandManager();

			IJanusTable table = Condition.Field.Table;

			foreach (IJanusField tableField in table.Fields)

			{

				if (tableField != Condition.Field && tableField.DataTypeCode == Condition.Field.DataTypeCode && tableField.FilterEditType != Janus.Data.FilterEditType.NoEdit)

				{

					String name = tableField.DisplayName;

					if (name.Length == 0)

						name = tableField.Key;

					UICommand command = new UICommand(tableField.DataMember, name);

					command.Tag = tableField;

					fieldsMenu.Commands.Add(command);

				}

			}

			if (field != null)

			{

				String displayName = field.DisplayName;

				if (displayName.Length == 0)

					displayName = field.Key;

				// The current field is added even if the filter above left it out, so its
				// selection still shows; the Contains check keeps its DataMember key from being
				// added twice.
				if (!fieldsMenu.Commands.Contains(field.DataMember))

				{

					UICommand command = new UICommand(field.DataMember, displayName);

					command.Tag = field;

					fieldsMenu.Commands.Add(command);

				}

				fieldButton.Text = displayName;

			}

			else

			{

				fieldButton.Text = filterEditor.BuiltInTextList[BuiltInText.ChooseFieldText];

			}

			fieldsMenu.CommandClick += new CommandEventHandler(FieldsMenu_CommandClick);

		}

		private void DisposeShowFieldsCheckBox ()

		{

			if (showFieldsCheckBox != null)

			{

				showFieldsCheckBox.CheckedChanged -= new EventHandler(ShowFieldsCheckBox_CheckedChanged);

				showFieldsCheckBox.Dispose();

				showFieldsCheckBox = null;

			}

		}

		/// <summary>
		/// Creates the button and menu on first use, then puts the button in place of the editor.
		/// The editor is only removed from Controls, not disposed, so switching back can reuse it.
		/// </summary>
		private void ShowFieldButton ()

		{

			if (fieldButton == null)

			{

				fieldButton = new UIButton();

				fieldButton.VisualStyleManager = filterEditor.VisualStyleManager;

			}

			if (fieldsMenu == null)

			{

				this.CreateFieldsMenu();

			}

			if (Controls.Contains(editorControl))

				Controls.Remove(editorControl);

			fieldButton.DropDownContextMenu = fieldsMenu;

			fieldButton.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown;

			fieldButton.AutoSize = false;

			fieldButton.Dock = DockStyle.Fill;

			fieldButton.Tag = Field;

			fieldButton.ShowFocusRectangle = false;

			fieldButton.WordWrap = false;

			fieldButton.TextHorizontalAlignment = Janus.Windows.EditControls.TextAlignment.Near;

			fieldButton.Margin = new Padding(0);

			fieldButton.LostFocus += new EventHandler(Control_LostFocus);

			Controls.Add(fieldButton);

			// Child index 0 is docked last, so the Fill button takes the space left after the
			// right-docked toggle.
			Controls.SetChildIndex(fieldButton, 0);

		}

		/// <summary>
		/// Acts only when an editor exists. Loads the stored value into it, hooks key, focus and
		/// value-change events, and brings it to the front the same way as the field button.
		/// </summary>
		private void ShowEditorControl ()

		{

			if (editorControl != null)

			{

				Controls.Remove(fieldButton);

				if (editorControl is ISupportVisualStyles)

				{

					((ISupportVisualStyles) (editorControl)).VisualStyleManager = filterEditor.VisualStyleManager;

				}

				// Runs before the value-change handlers are attached, so loading the value does
				// not commit it straight back.
				this.SetControlValue();

				editorControl.Dock = DockStyle.Fill;

				editorControl.Margin = new Padding(0);

				editorControl.KeyDown += new KeyEventHandler(Editor_KeyEvent);

				editorControl.KeyUp += new KeyEventHandler(Editor_KeyEvent);

				editorControl.LostFocus += new EventHandler(Control_LostFocus);

				if (editorControl is Janus.Windows.CalendarCombo.CalendarCombo)

				{

					((Janus.Windows.CalendarCombo.CalendarCombo) (editorControl)).BindableValueChanged += new EventHandler(Editor_ValueChanged);

				}

				else if (editorControl is UIComboBox)

				{

					((UIComboBox) (editorControl)).SelectedValueChanged += new EventHandler(Editor_ValueChanged);

				}

				else if (editorControl is CheckedComboBox)

				{

					((CheckedComboBox) (editorControl)).CheckedValuesChanged += new EventHandler(Editor_ValueChanged);

				}

				Controls.Add(editorControl);

				Controls.SetChildIndex(editorControl, 0);

			}

		}

		/// <summary>
		/// Unhooks every handler that ShowEditorControl attached before disposing, then clears the
		/// field so later calls see no editor.
		/// </summary>
		private void DisposeEditorControl ()

		{

			if (editorControl != null)

			{

				editorControl.KeyDown -= new KeyEventHandler(Editor_KeyEvent);

				editorControl.KeyUp -= new KeyEventHandler(Editor_KeyEvent);

				editorControl.LostFocus -= new EventHandler(Control_LostFocus);

				if (editorControl is Janus.Windows.CalendarCombo.CalendarCombo)

				{

					((Janus.Windows.CalendarCombo.CalendarCombo) (editorControl)).BindableValueChanged -= new EventHandler(Editor_ValueChanged);

				}

				else if (editorControl is UIComboBox)

				{

					((UIComboBox) (editorControl)).SelectedValueChanged -= new EventHandler(Editor_ValueChanged);

				}

				else if (editorControl is CheckedComboBox)

				{

					((CheckedComboBox) (editorControl)).CheckedValuesChanged -= new EventHandler(Editor_ValueChanged);

				}

				editorControl.Dispose();

				editorControl = null;

			}

		}

		/// <summary>
		/// Disposes both button and menu; ShowFieldButton rebuilds them on its next use.
		/// </summary>
		private void DisposeFieldButton ()

		{

			if (fieldButton != null)

			{

				fieldButton.LostFocus -= new EventHandler(Control_LostFocus);

				fieldButton.Dispose();

				fieldButton = null;

			}

			if (fieldsMenu != null)

			{

				fieldsMenu.CommandClick -= new CommandEventHandler(FieldsMenu_CommandClick);

				fieldsMenu.Dispose();

				fieldsMenu = null;

			}

		}

		/// <summary>
		/// Multi-select list used for In and NotIn, bound to FieldValueList. The first grid column
		/// is a fixed-width, 22-pixel check selector; the second shows the display text with an
		/// empty caption.
		/// </summary>
		private void CreateCheckedComboBox ()

		{

			CheckedComboBox list = new CheckedComboBox();

			list.AutoSize = false;

			list.DropDownDataSource = FieldValueList;

			list.DropDownButtonsVisible = false;

			list.DropDownList.ColumnAutoResize = true;

			Janus.Windows.GridEX.GridEXColumn col = new Janus.Windows.GridEX.GridEXColumn();

			col.ActAsSelector = true;

			col.Width = 22;

			col.AllowSize = false;

			list.DropDownList.Columns.Add(col);

			col = list.DropDownList.Columns.Add(("СѓТРпзҐТ"), Janus.Windows.GridEX.ColumnType.Text);

			col.Caption = ("");

			list.DropDownValueMember = ("ЭрддрҐрса́");

			list.DropDownDisplayMember = ("СѓТРпзҐТ");

			editorControl = list;

			this.ShowEditorControl();

			// Loaded again after ShowEditorControl; the cast relies on the constructor having
			// turned any stored value into an array.
			if (objectValue != null)

				list.CheckedValues = (object[]) objectValue;

			else

				list.CheckedValues = null;

		}

		/// <summary>
		/// Disposes the current editor and builds a new one. In and NotIn always get the checked
		/// list, whatever the field's edit type. Otherwise a Default edit type is first resolved
		/// through DefaultFilterEditType.
		/// </summary>
		private void CreateEditorControl ()

		{

			this.DisposeEditorControl();

			if (condition.ConditionOperator == ConditionOperator.In || condition.ConditionOperator == ConditionOperator.NotIn)

			{

				CreateCheckedComboBox();

			}

			else

			{

				Janus.Data.FilterEditType filterEditType = condition.Field.FilterEditType;

				if (filterEditType == Janus.Data.FilterEditType.Default)

					filterEditType = condition.Field.DefaultFilterEditType;

				switch (filterEditType)

				{

					case Janus.Data.FilterEditType.CalendarCombo :

						Janus.Windows.CalendarCombo.CalendarCombo calendar = new Janus.Windows.CalendarCombo.CalendarCombo();

						calendar.AutoSize = false;

						calendar.TodayButtonText = filterEditor.BuiltInTextList[BuiltInText.CalendarTodayText];

						// A non-empty field format string switches the calendar to that custom
						// format.
						if (condition.Field.FormatString != null && condition.Field.FormatString.Length > 0)

						{

							calendar.DateFormat = DateFormat.Custom;

							calendar.CustomFormat = condition.Field.FormatString;

						}

						editorControl = calendar;

						this.ShowEditorControl();

						break;


					case Janus.Data.FilterEditType.Combo :

					case Janus.Data.FilterEditType.DropDownList :

						UIComboBox combobox = new UIComboBox();

						combobox.AutoSize = false;

						editorControl = combobox;

						// Gives the combo a binding context of its own, so its data source binding
						// does not wait for a parent's context.
						combobox.BindingContext = new BindingContext();

						if (filterEditType == Janus.Data.FilterEditType.DropDownList)

						{

							combobox.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList;

						}

						// Boolean values get two fixed items, true and false, with built-in
						// captions; every other type binds to FieldValueList.
						if (valueTypeCode == TypeCode.Boolean)

						{

							combobox.Items.Add(new UIComboBoxItem(filterEditor.BuiltInTextList[BuiltInText.True], true));

							combobox.Items.Add(new UIComboBoxItem(filterEditor.BuiltInTextList[BuiltInText.False], false));

						}

						else

						{

							combobox.DisplayMember = ("СѓТРпзҐТ");

							combobox.ValueMember = ("ЭрддрҐрса́");

							combobox.DataSource = FieldValueList;

						}

						combobox.SelectedValue = ObjectValue;

						this.ShowEditorControl();

						break;

					default :

						// With no special edit type, numeric type codes get a numeric box that
						// accepts DBNull and a null string; every other type, dates included, gets
						// a plain text box.
						switch (valueTypeCode)

						{

							case TypeCode.SByte :

							case TypeCode.Byte :

							case TypeCode.Int16 :

							case TypeCode.UInt16 :

							case TypeCode.Int32 :

							case TypeCode.UInt32 :

							case TypeCode.Int64 :

							case TypeCode.UInt64 :

							case TypeCode.Single :

							case TypeCode.Double :

							case TypeCode.Decimal :

								NumericEditBox numeric = new NumericEditBox();

								numeric.ValueType = ResourceHelper.GetNumericValueType(valueTypeCode);

								numeric.NullBehavior = Janus.Windows.GridEX.NumericEditNullBehavior.AllowDBNullAndNullString;

								numeric.AutoSize = false;

								numeric.FormatString = Condition.Field.FormatString;

								editorControl = numeric;

								break;


							default :

								EditBox editbox = new EditBox();

								editbox.AutoSize = false;

								editorControl = editbox;

								break;


						}

						this.ShowEditorControl();

						break;


				}

			}

		}

		/// <summary>
		/// Pushes ObjectValue or Field into whichever control is shown. If the numeric box or
		/// calendar rejects a value, such as text in a numeric box, that control is left empty
		/// instead of throwing.
		/// </summary>
		private void SetControlValue ()

		{

			if (filterByField)

			{

				// In field mode the chosen field lives in the button's Tag.
				fieldButton.Tag = Field;

			}

			else

			{

				if (editorControl is NumericEditBox)

				{

					try

					{

						((NumericEditBox) (editorControl)).Value = ObjectValue;

					}

					catch

					{

						((NumericEditBox) (editorControl)).Value = null;

					}

				}

				else if (editorControl is Janus.Windows.CalendarCombo.CalendarCombo)

				{


					try

					{

						((Janus.Windows.CalendarCombo.CalendarCombo) (editorControl)).BindableValue = ObjectValue;

					}

					catch

					{

						((Janus.Windows.CalendarCombo.CalendarCombo) (editorControl)).BindableValue = null;

					}

				}

				else if (editorControl is UIComboBox)

				{

					((UIComboBox) (editorControl)).SelectedValue = ObjectValue;

				}

				else if (editorControl is CheckedComboBox)

				{

					((CheckedComboBox) (editorControl)).CheckedValues = (object[]) (ObjectValue);

				}

				else

				{

					// Text editors show the value's ToString, or an empty box for null.
					if (ObjectValue != null)

					{

						editorControl.Text = ObjectValue.ToString();

					}

					else

					{

						editorControl.Text = ("");

					}

				}

			}

		}

		/// <summary>
		/// Loads FieldValueList only when a combo, drop-down list or In/NotIn list will need one.
		/// The FilterEditor is asked first, and unless it answers that there is no list, its list
		/// is used. When it supplies none, the field's own filter values are used instead. A False
		/// answer leaves FieldValueList null.
		/// </summary>
		private void FetchFieldValues (TypeCode typeCode)

		{

			Janus.Data.FilterEditType filterEditType = condition.Field.FilterEditType;

			if (filterEditType == Janus.Data.FilterEditType.Default)

				filterEditType = condition.Field.DefaultFilterEditType;

			if (filterEditType == Janus.Data.FilterEditType.Combo || filterEditType == Janus.Data.FilterEditType.DropDownList || condition.ConditionOperator == ConditionOperator.NotIn || condition.ConditionOperator == ConditionOperator.In)

			{

				FetchFieldValuesEventArgs args = filterEditor.FetchFieldValues(condition);

				if (args.HasValueList != TriState.False)

				{

					FieldValueList = args.ValueList;

					if (FieldValueList == null)

						FieldValueList = condition.Field.GetFilterValueList();

				}

			}

		}

		/// <summary>
		/// Keeps FilterByField in step with the toggle.
		/// </summary>
		private void ShowFieldsCheckBox_CheckedChanged (object sender, EventArgs e)

		{

			FilterByField = showFieldsCheckBox.Checked;

		}

		protected virtual void OnValueChanged (EventArgs e)

		{

			if (ValueChanged != null)

			{

				ValueChanged(this, e);

			}

		}

		/// <summary>
		/// Disposes the editor, field button, menu and toggle explicitly, because the editor or
		/// button may be off the Controls collection and would then not be disposed with it.
		/// </summary>
		protected override void Dispose (bool disposing)

		{

			if (disposing && (components != null))

			{

				components.Dispose();

			}

			DisposeEditorControl();

			DisposeFieldButton();

			DisposeShowFieldsCheckBox();

			base.Dispose(disposing);

		}

		private System.ComponentModel.IContainer components ;


		private void InitializeComponent ()

		{

			this.SuspendLayout();

			this.Name = ("иЁлгаЁекқрРлдшл́п");

			this.Size = new System.Drawing.Size(193, 180);

			this.ResumeLayout(false);

		}

	}

}
