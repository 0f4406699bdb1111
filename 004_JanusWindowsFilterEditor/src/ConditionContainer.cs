/*
 * Lays out one filter condition as a row of controls: a field drop-down, an operator drop-down, up
 * to two value editors, and add and remove buttons. Under that row comes one row per child
 * condition, each holding a logical-operator button and a nested container of this same class.
 * Every container reaches the shared FilterEditor, the texts, the style and the row height through
 * its owner via ISupportLogicalOperators. It reports value changes and added or removed children
 * upward the same way. Picking a field or an operator rebuilds the value editors, then column
 * widths, row heights and MinimumSize are recomputed. A child's MinimumSize change raises an event
 * that its parent handles so it can grow too, and a null condition shows only an add button.
 */
using System;
using System.Diagnostics;
using System.Collections;
using Janus.Windows.FilterEditor;
using Janus.Data;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using Janus.Windows.Common;
using Janus.Windows.UI;
using Janus.Windows.UI.CommandBars;
using Janus.Windows.EditControls;

namespace Janus.Windows.FilterEditor
{
    /// <summary>
    /// Hidden from the designer toolbox.
    /// </summary>
    [ToolboxItem(false)]
    class ConditionContainer : TableLayoutPanel, ISupportLogicalOperators
    {
        private IContainer components;

        /// <summary>
        /// The parent container for nested ones; every shared setting and every notification goes
        /// through it. The constructor dereferences it, so it cannot be null.
        /// </summary>
        private ISupportLogicalOperators _owner;

        #region private vars

        UIButton buttonFields;
        UIButton buttonConditionOperator;
        UIButton buttonAddCondition;
        UIButton buttonRemoveCondition;
        /// <summary>
        /// Holds whichever logical-operator button was built or updated last; each row keeps its
        /// own button inside its panel.
        /// </summary>
        UIButton buttonLogicalOperators;

        /// <summary>
        /// Maps each child IJanusCondition to the ConditionContainer that shows it. It stays null
        /// until the first child row is built, so every loop over it checks for null first.
        /// </summary>
        Hashtable _containersTable;

        /// <summary>
        /// Taken from the owner once, at construction; menu and button texts are read from it.
        /// </summary>
        BuiltInTextList _builtInText;

        /// <summary>
        /// When true, the next OnPaint asks the FilterEditor to refresh its texts and clears the
        /// flag.
        /// </summary>
        internal bool builtInTextChanged;
        UIContextMenu menuLogicalOperators;
        private UIContextMenu menuComparisonOperators;
        private UIContextMenu menuNewCriteria;
        /// <summary>
        /// _field and _conditionOperator mirror the condition's Field and ConditionOperator. The
        /// FilterCondition setter copies them in, and the Field and ConditionOperator setters write
        /// both copies.
        /// </summary>
        private IJanusField _field;
        private IJanusCondition _condition;
        private ConditionOperator _conditionOperator;
        private bool _allowFilterByFieldValue;
        /// <summary>
        /// Value editors shown in columns 3 and 4. Their setters unhook and dispose the editor
        /// being replaced, so assigning null is how an editor is removed.
        /// </summary>
        private ConditionValueEditor _editFilter1;
        private ConditionValueEditor _editFilter2;

        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }

            if (buttonAddCondition != null)
                buttonAddCondition.Click -= buttonAddCondition_Click;

            if (buttonRemoveCondition != null)
                buttonRemoveCondition.Click -= buttonRemoveCondition_Click;

            // The fields menu is shared by every condition, so this container's handler must come
            // off it, or the menu would keep calling into a disposed container.
            if (buttonFields != null && buttonFields.DropDownContextMenu != null)
                buttonFields.DropDownContextMenu.CommandClick -= new CommandEventHandler(menuField_CommandClick);

            if (menuLogicalOperators != null)
            {
                menuLogicalOperators.CommandClick -= new CommandEventHandler(menuLogicalOperators_CommandClick);
                menuLogicalOperators.Dispose();
            }

            if (menuNewCriteria != null)
            {
                menuNewCriteria.CommandClick -= new CommandEventHandler(menuLogicalOperators_CommandClick);
                menuNewCriteria.Dispose();
            }

            if (menuComparisonOperators != null)
            {
                menuComparisonOperators.CommandClick -= new CommandEventHandler(menuConditionOperators_CommandClick);
                menuComparisonOperators.Dispose();
            }

            // Assigning null through the setters unhooks and disposes any value editors still
            // shown.
            this.EditFilterValue1 = null;
            this.EditFilterValue2 = null;

            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.ResumeLayout(false);
        }

        #region Private variables

        /// <summary>
        /// Backing value for the MinimumSize override, kept separately so the setter can tell
        /// whether the size really changed.
        /// </summary>
        Size minimumSize = Size.Empty;

        #endregion

        #region Constructor
        /// <summary>
        /// Generic constructor
        /// </summary>
        internal ConditionContainer(ISupportLogicalOperators owner,
                      IJanusCondition condition, int width)
        {
            this.InitializeComponent();
            // Paired with the ResumeLayout at the end, so the many control additions below lay out
            // once.
            this.SuspendLayout();

            // Custom painting with double buffering: OnPaint draws the rounded border and the
            // connector lines, and ResizeRedraw repaints them on every size change.
            this.SetStyle(ControlStyles.UserPaint, true);
            this.SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
            this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            this.SetStyle(ControlStyles.ResizeRedraw, true);
            this.SetStyle(ControlStyles.ContainerControl, true);

            _owner = owner;
            _builtInText = owner.BuiltInTextList;

            // Nested containers pass 0 here and take their width from Dock Top inside their row
            // panel. Height starts at a single row and grows in UpdateLogicalOperatorButtonText.
            this.Width = width;
            this.Height = RowHeight;
            if (owner is Control)
                this.Font = ((Control)owner).Font;

            // Controls and column styles must exist before FilterCondition is set. That setter
            // places value editors in column 3 or 4 and sizes the buttons, which would fail on a
            // bare panel.
            if (condition != null)
            {
                InitializeControls();
                _allowFilterByFieldValue = _owner.FilterEditor.AllowFilterByFieldValue;
                this.FilterCondition = condition;
                this.BuildConditionOperatorsMenu();
                // Every container points its field button at the editor's single fields menu;
                // menuField_CommandClick ignores clicks that came from other containers' buttons.
                this.buttonFields.DropDownContextMenu = _owner.FilterEditor.GetFieldsMenu();
                //The menu is shared between the conditions. Therefore, a event per condition has to be manage.
                _owner.FilterEditor.GetFieldsMenu().CommandClick += new CommandEventHandler(menuField_CommandClick);
            }
            else
            {
                BuildEmptyBody();
            }

            this.ResumeLayout();
        }

        #endregion

        /// <summary>
        /// Shown when there is no condition. The single add button is as wide as the measured
        /// prompt text plus 32 pixels and RowHeight - 9 high, so a 30-pixel row gives a 21-pixel
        /// button.
        /// </summary>
        private void BuildEmptyBody()
        {
            //Clear body
            if (buttonAddCondition != null)
                buttonAddCondition.Dispose();

            //Create interface with no condition
            buttonAddCondition = new UIButton();
            buttonAddCondition.VisualStyleManager = _owner.VisualStyleManager;
            buttonAddCondition.ShowFocusRectangle = false;
            buttonAddCondition.Margin = new Padding(7, 5, 3, 3);
            buttonAddCondition.TextHorizontalAlignment = TextAlignment.Near;
            buttonAddCondition.Image = ResourceHelper.MakeTransparent(FilterEditorImages.Add);
            buttonAddCondition.Text = _builtInText[BuiltInText.EmptyConditionText];
            buttonAddCondition.Click += new EventHandler(buttonAddCondition_Click);
            int width = TextRenderer.MeasureText(_builtInText[BuiltInText.EmptyConditionText], this.Font).Width + 32;
            buttonAddCondition.Size = new Size(width, RowHeight - 9);
            this.Controls.Add(buttonAddCondition);
        }

        /// <summary>
        /// Builds the condition row in eight columns: 0 is a 3-pixel spacer, 1 the field button, 2
        /// the operator button, 3 and 4 the value editors, 5 add, 6 remove, and 7 a percent column
        /// taking the rest. The 100-pixel widths are placeholders that UpdateRowsLayout and the
        /// editor setters overwrite, and row 0 holds this condition.
        /// </summary>
        private void InitializeControls()
        {
            #region Create Controls

            buttonFields = new UIButton();
            buttonFields.VisualStyleManager = _owner.VisualStyleManager;
            buttonFields.Width = 91;
            buttonFields.ShowFocusRectangle = false;
            buttonFields.Anchor = AnchorStyles.Left | AnchorStyles.Right;
            buttonFields.Margin = new Padding(3, 5, 3, 3);
            buttonFields.ButtonStyle = ButtonStyle.DropDown;
            buttonFields.TextHorizontalAlignment = TextAlignment.Near;
            // Mnemonics are off so a field name containing '&' shows as typed; UpdateRowsLayout
            // measures with NoPrefix to match.
            buttonFields.UseMnemonic = false;

            buttonConditionOperator = new UIButton();
            buttonConditionOperator.VisualStyleManager = _owner.VisualStyleManager;
            buttonConditionOperator.Width = 94;
            buttonConditionOperator.ShowFocusRectangle = false;
            buttonConditionOperator.Anchor = AnchorStyles.Left | AnchorStyles.Right;
            buttonConditionOperator.Margin = new Padding(3, 5, 3, 3);
            buttonConditionOperator.ButtonStyle = ButtonStyle.DropDown;
            buttonConditionOperator.ImageHorizontalAlignment = ImageHorizontalAlignment.Near;

            buttonAddCondition = new UIButton();
            buttonAddCondition.VisualStyleManager = _owner.VisualStyleManager;
            buttonAddCondition.ShowFocusRectangle = false;
            buttonAddCondition.Anchor = AnchorStyles.Left | AnchorStyles.Right;
            buttonAddCondition.Margin = new Padding(3, 5, 3, 3);
            buttonAddCondition.Width = 32;
            buttonAddCondition.Image = ResourceHelper.MakeTransparent(FilterEditorImages.Add);
            buttonAddCondition.ToolTipText = _builtInText[BuiltInText.AddConditionTooltip];
            buttonAddCondition.Click += new EventHandler(buttonAddCondition_Click);

            buttonRemoveCondition = new UIButton();
            buttonRemoveCondition.VisualStyleManager = _owner.VisualStyleManager;
            buttonRemoveCondition.ShowFocusRectangle = false;
            buttonRemoveCondition.Anchor = AnchorStyles.Left | AnchorStyles.Right;
            buttonRemoveCondition.Margin = new Padding(3, 5, 3, 3);
            buttonRemoveCondition.Width = 32;
            buttonRemoveCondition.Image = ResourceHelper.MakeTransparent(FilterEditorImages.Remove);
            buttonRemoveCondition.ToolTipText = _builtInText[BuiltInText.RemoveConditionTooltip];
            buttonRemoveCondition.Click += new EventHandler(buttonRemoveCondition_Click);

            #endregion

            #region Column Styles and Row styles
            this.ColumnCount = 8;
            this.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 3f));
            this.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 100f));
            this.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 100f));
            this.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 100f));
            this.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 100f));
            this.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 100f));
            this.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 100f));
            this.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));

            this.RowCount = 1;
            this.RowStyles.Add(new RowStyle(SizeType.Absolute, RowHeight));
            #endregion

            #region Add Controls to interface

            this.Controls.Add(buttonFields, 1, 0);
            buttonFields.VisualStyleManager = _owner.VisualStyleManager;
            this.Controls.Add(buttonConditionOperator, 2, 0);
            this.Controls.Add(buttonAddCondition, 5, 0);
            this.Controls.Add(buttonRemoveCondition, 6, 0);


            #endregion
        }

        #region ISupporLogicalOperators Members

        /// <summary>
        /// These interface members forward to the owner, so a nested container at any depth sees
        /// the same row height, texts and FilterEditor as the top of the chain.
        /// </summary>
        int ISupportLogicalOperators.RowHeight
        {
            get
            {
                return this._owner.RowHeight;
            }
        }

        BuiltInTextList ISupportLogicalOperators.BuiltInTextList
        {
            get
            {
                return this._owner.BuiltInTextList;
            }
        }

        FilterEditor ISupportLogicalOperators.FilterEditor
        {
            get
            {
                return this._owner.FilterEditor;
            }
        }

        /// <summary>
        /// Returns this container's own condition, so a child's RemoveCriteria detaches the child
        /// from this condition.
        /// </summary>
        IJanusCondition ISupportLogicalOperators.FilterCondition
        {
            get
            {
                return this.FilterCondition;
            }
        }

        /// <summary>
        /// A new child changes the shape of the tree, so the whole owner chain is invalidated.
        /// </summary>
        void ISupportLogicalOperators.OnChildConditionAdded(IJanusCondition condition)
        {
            this._owner.InvalidateConditions();
        }

        /// <summary>
        /// Invoked when the container row is removed
        /// </summary>
        /// <param name="container"></param>
        void ISupportLogicalOperators.OnChildConditionRemoved(ConditionContainer container)
        {
            // Only a child listed in the table is removed here. Its row is found through its
            // parent panel, because the table holds the container while the layout holds the
            // panel.
            if ((_containersTable != null) && (_containersTable.ContainsValue(container)))
            {
                _containersTable.Remove(container.FilterCondition);
                // GetRow returns -1 when the panel is not in this layout; then only the
                // invalidation below runs.
                int rowIndex = this.GetRow(container.Parent);

                if (rowIndex != -1)
                {
                    this.SuspendLayout();

                    // Column 0 of each child row holds the row panel, and disposing the panel also
                    // frees its logical button.
                    TableLayoutPanel panel = (TableLayoutPanel)this.GetControlFromPosition(0, rowIndex);
                    panel.Dispose();

                    // The old count is kept so the loop below still reaches the last row after
                    // RowCount drops. Removing row 2 of 4, for example, moves the panel in row 3
                    // up to row 2. Without that shift, UpdateLogicalOperatorButtonText, which
                    // walks rows by position, would skip the last panel.
                    int rowCount = this.RowCount;

                    //Update RowCount.
                    this.RowCount--;

                    //Remove the row that sontained the condition removed
                    this.RowStyles.Remove(this.RowStyles[rowIndex]);

                    //Update all the controls that are placed in rows greater than the actual removed condition
                    for (int i = rowIndex + 1; i < rowCount; i++)
                    {
                        Control control = this.GetControlFromPosition(0, i);

                        //The row is updated according to its < logical > position within the condition structures.
                        this.SetRow(control, i - 1);
                    }

                    //Garbage collectoring...
                    container.Dispose();

                    this.ResumeLayout(false);
                }
            }

            // Runs whether or not a row was removed here.
            this._owner.InvalidateConditions();
        }

        void ISupportLogicalOperators.OnConditionChanged(IJanusCondition condition)
        {
            this._owner.OnConditionChanged(condition);
        }

        void ISupportLogicalOperators.InvalidateConditions()
        {
            this._owner.InvalidateConditions();
        }

        /// <summary>
        /// Unlike the other forwarders, this one tolerates a missing owner and returns null.
        /// </summary>
        VisualStyleManager ISupportLogicalOperators.VisualStyleManager
        {
            get
            {
                if (_owner != null)
                    return _owner.VisualStyleManager;

                return null;
            }
        }

        #endregion

        /// <summary>
        /// Raises onMinimumSizeChanged only on a real change, so equal assignments do not cascade
        /// up the tree. The event fires before the base property is set, but handlers still read
        /// the new size because the getter returns the backing field.
        /// </summary>
        public override Size MinimumSize
        {
            get
            {
                return minimumSize;
            }
            set
            {
                if (minimumSize != value)
                {
                    minimumSize = value;
                    OnMinimumSizeChanged(EventArgs.Empty);
                    base.MinimumSize = value;
                }
            }
        }

        /// <summary>
        /// Falls back to 17 pixels only when there is no owner; otherwise the owner chain decides,
        /// so every level shares one row height.
        /// </summary>
        public int RowHeight
        {
            get
            {
                if (this._owner != null)
                    return this._owner.RowHeight;

                return 17;
            }
        }

        #region private properties

        /// <summary>
        /// These menus are built lazily on first request; the Build methods also replace an
        /// existing menu.
        /// </summary>
        private UIContextMenu GetLogicalOperatorsMenu()
        {
            if (menuLogicalOperators == null)
                BuildLogicalOperatorsMenu();

            return menuLogicalOperators;
        }
        private UIContextMenu GetConditionOperatorsMenu()
        {
            if (menuComparisonOperators == null)
                BuildConditionOperatorsMenu();

            return menuComparisonOperators;
        }

        private UIContextMenu GetFastActionsMenu()
        {
            if (menuNewCriteria == null)
                BuildFastActionsMenu();
            return menuNewCriteria;
        }

        public IJanusField Field
        {
            get
            {
                return this._field;
            }
            set
            {
                // When a field was already set, a change of field clears both values and both
                // field references, since values typed for one field may not fit another's type; a
                // first pick keeps whatever the condition held. The operator menu is then rebuilt
                // because its choices depend on the type, new value editors are made, the layout
                // is re-measured and the change is reported.
                if (this._field != value)
                {
                    //Clears values and field if needed:
                    //Needs to clear value because the can be invalid for the target field.
                    if (this._field != null)
                    {
                        _condition.Value1 = null;
                        _condition.Value2 = null;

                        _condition.ValueField1 = null;
                        _condition.ValueField2 = null;
                    }

                    this._field = value;
                    // Writes through to the condition, which must not be null here.
                    _condition.Field = value;

                    //Initialize conditional operator menu.
                    this.BuildConditionOperatorsMenu();
                    this.UpdateEditFilterValue();
                    this.UpdateRowsLayout();

                    this.OnControlsValuesChanged();
                }
            }
        }

        /// <summary>
        /// Feeds the condition's Enabled flag and needs a field. With a first value editor, the
        /// condition is valid when that editor holds a non-null value that is not an empty string,
        /// or holds a field reference. The second editor is not consulted. With no editor, only the
        /// four null and empty tests count as valid. For example, Equal with "" is invalid while
        /// Equal with 0 is valid.
        /// </summary>
        public bool IsValid
        {
            get
            {
                if (this._field != null)
                {
                    if (_editFilter1 != null)
                    {
                        if (_editFilter1.ObjectValue != null)
                        {
                            if (_editFilter1.ObjectValue is string)
                            {
                                string text = (string)_editFilter1.ObjectValue;
                                if (text.Length == 0)
                                {
                                    return false;
                                }
                            }
                            return true;
                        }
                        else if (_editFilter1.Field != null)
                        {
                            return true;
                        }
                    }
                    else
                    {
                        switch (this.ConditionOperator)
                        {
                            case ConditionOperator.IsNull:
                            case ConditionOperator.NotIsNull:
                            case ConditionOperator.IsEmpty:
                            case ConditionOperator.NotIsEmpty:
                                return true;
                            default:
                                return false;
                        }
                    }
                }

                return false;
            }
        }

        public IJanusCondition FilterCondition
        {
            get
            {
                return _condition;
            }
            set
            {
                // Copies the field and the operator straight into the backing fields, skipping the
                // Field and ConditionOperator setters. Existing values are therefore kept and no
                // change is reported while loading. It then builds the value editors, one row per
                // existing child, and the layout.
                if (this._condition != value)
                {
                    this._condition = value;

                    if (_condition != null)
                    {
                        _conditionOperator = _condition.ConditionOperator;
                        _field = _condition.Field;

                        this.UpdateEditFilterValue();
                        this.InitializeChildConditions();
                        this.UpdateRowsLayout();
                    }
                }
            }
        }

        public ConditionOperator ConditionOperator
        {
            get
            {
                return _conditionOperator;
            }
            set
            {
                // Switching into or out of AnyOf or NoneOf drops the first editor, so
                // InitializeEditControls creates a fresh one. Between other operators the editor
                // survives, because InitializeEditControls only creates missing ones. For example,
                // Equal to GreaterThan keeps the same editor, while Equal to AnyOf gets a new one.
                if (_conditionOperator != value)
                {
                    //Available Conditional operator use special controls and specific bahaviour (in comparation to other operators)
                    if (_conditionOperator == ConditionOperator.AnyOf || _conditionOperator == ConditionOperator.NoneOf)
                        this.EditFilterValue1 = null;
                    else
                        if (value == ConditionOperator.AnyOf || value == ConditionOperator.NoneOf)
                            this.EditFilterValue1 = null;

                    this._conditionOperator = value;
                    _condition.ConditionOperator = value;

                    this.InitializeEditControls();
                    this.UpdateRowsLayout();
                    this.OnControlsValuesChanged();
                }
            }
        }

        /// <summary>
        /// Only stored here; it is copied from the FilterEditor at construction.
        /// </summary>
        public bool AllowFilterByFieldValue
        {
            get
            {
                return this._allowFilterByFieldValue;
            }
            set
            {
                if (_allowFilterByFieldValue != value)
                {
                    this._allowFilterByFieldValue = value;
                }
            }
        }

        public ConditionValueEditor EditFilterValue1
        {
            get
            {
                return _editFilter1;
            }
            set
            {
                // Replacing an editor unhooks and disposes the old one. A new editor fills column
                // 3 at the FilterEditor's EditControlWidth, while null collapses column 3 to zero
                // width. This indexes ColumnStyles[3], so it needs the columns made by
                // InitializeControls.
                if (_editFilter1 != value)
                {
                    if (_editFilter1 != null)
                    {
                        _editFilter1.ValueChanged -= editFilter_ControlChanged;
                        _editFilter1.Dispose();
                    }

                    this._editFilter1 = value;

                    if (_editFilter1 != null)
                    {
                        _editFilter1.Dock = DockStyle.Fill;
                        _editFilter1.ValueChanged += new EventHandler(editFilter_ControlChanged);
                        this.ColumnStyles[3].Width = this._owner.FilterEditor.EditControlWidth;
                        this.Controls.Add(_editFilter1, 3, 0);
                    }
                    else
                    {
                        this.ColumnStyles[3].Width = 0;
                    }
                }
            }
        }
        /// <summary>
        /// Same pattern for the second value in column 4, which InitializeEditControls and
        /// UpdateEditFilterValue create only for Between and NotBetween.
        /// </summary>
        public ConditionValueEditor EditFilterValue2
        {
            get
            {
                return _editFilter2;
            }
            set
            {
                if (_editFilter2 != value)
                {
                    if (_editFilter2 != null)
                    {
                        _editFilter2.ValueChanged -= editFilter2_ControlChanged;
                        _editFilter2.Dispose();
                    }

                    this._editFilter2 = value;

                    if (_editFilter2 != null)
                    {                        
                        _editFilter2.Dock = DockStyle.Fill;
                        _editFilter2.ValueChanged += new EventHandler(editFilter2_ControlChanged);
                        this.ColumnStyles[4].Width = this._owner.FilterEditor.EditControlWidth;
                        this.Controls.Add(_editFilter2, 4, 0);
                    }
                    else
                    {
                        this.ColumnStyles[4].Width = 0;
                    }
                }
            }
        }
        #endregion

        /// <summary>
        /// Handles a child's onMinimumSizeChanged. The child's MinimumSize corner is mapped from
        /// the child's origin into this container's coordinates and padded by 6, so a 400x60
        /// minimum for a child placed at (120, 40) gives 526x106. If that grows both dimensions,
        /// MinimumSize is set directly, which raises this container's own event for its parent;
        /// otherwise, and always under right-to-left, ResizeRows recomputes from all children.
        /// </summary>
        internal void owner_onMinimumSizeChanged(object sender, EventArgs e)
        {
            ConditionContainer container = sender as ConditionContainer;

            // Screen mapping needs a window handle, so a child without one is ignored.
            if (container != null && container.IsHandleCreated)
            {
                if (this.RightToLeft != RightToLeft.Yes)
                {
                    Point pt = container.PointToScreen(new Point(container.MinimumSize.Width,
                                                             container.MinimumSize.Height));
                    int width, height;

                    {
                        Point point = this.PointToClient(pt);
                        width = point.X + 6;
                        height = this.PointToClient(pt).Y + 6;

                        if (width > this.MinimumSize.Width)
                        {
                            if (height > this.MinimumSize.Height)
                            {
                                this.MinimumSize = new System.Drawing.Size(width, height);
                                return;
                            }
                        }

                        this.ResizeRows();
                    }
                }
                else
                {
                    this.ResizeRows();
                }
            }
        }

        #region Event Definitions

        #region menuControls_CommandClick

        /// <summary>
        /// Because the fields menu is shared, every container receives this click. Only the
        /// container whose field button opened the menu reacts, and only to a command tagged with a
        /// field.
        /// </summary>
        private void menuField_CommandClick(object sender, CommandEventArgs e)
        {
            UIContextMenu contextMenu = sender as UIContextMenu;

            UIButton button = contextMenu.SourceControl as UIButton;

            if (button == this.buttonFields &&
                e.Command.Tag is IJanusField)
            {
                Field = ((IJanusField)e.Command.Tag);
            }
        }

        /// <summary>
        /// Row panels forward their mouse events here, so clicking a logical-operator panel focuses
        /// this container and a right-click opens the quick menu, just as on the container itself.
        /// </summary>
        private void OnMouseDown(object sender, MouseEventArgs e)
        {
            this.OnMouseDown(e);
        }

        private void OnMouseUp(object sender, MouseEventArgs e)
        {
            this.OnMouseUp(e);
        }

        #endregion

        #region EditControl Events Definitions

        /// <summary>
        /// Both value editors funnel into OnControlsValuesChanged, which updates Enabled and
        /// notifies the owner chain.
        /// </summary>
        private void editFilter_ControlChanged(object sender, EventArgs e)
        {
            this.OnControlsValuesChanged();
        }

        private void editFilter2_ControlChanged(object sender, EventArgs e)
        {
            this.OnControlsValuesChanged();
        }

        #endregion

        #region menuShortCutclick
        /// <summary>
        /// The keys match the commands made in BuildShortCutMenu: add a child condition, or delete
        /// this one.
        /// </summary>
        private void menuShortCutclick(object sender, CommandEventArgs e)
        {
            switch (e.Command.Key)
            {
                case "languagesQuickOptionsLink":
                    this.AddNewCriteria();
                    break;
                case "languagesQuickDeleteLink":
                    this.RemoveCriteria();
                    break;
            }
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Sets MinimumSize to the widest of this container's own columns and each child's minimum
        /// right edge, with the height of all rows. Setting it may raise the event that makes the
        /// parent resize in turn.
        /// </summary>
        internal void ResizeRows()
        {
            // Layout calls can still arrive while the control is being torn down; returning early
            // keeps it from measuring disposed children.
            if (this.Disposing || this.IsDisposed)
            {
                return;
            }

            int preferredWidth = MinimumColumnsWidth;
            int preferredHeight = MinimumRowsHeight;

            if (_containersTable != null)
            {
                foreach (ConditionContainer container in _containersTable.Values)
                {
                    int width = 0;

                    if (this.RightToLeft != RightToLeft.Yes)
                    {
                        // Left to right, the child's minimum right edge is mapped through screen
                        // coordinates into this container and padded by 6.
                        Point pt = container.PointToScreen(new Point(container.MinimumSize.Width,
                                                                     container.Top));
                        width = this.PointToClient(pt).X + 6;
                    }
                    else
                    {
                        // Under right-to-left, the width of the row panel's first column, the
                        // logical button, is added to the child's own minimum width, plus 6.
                        TableLayoutPanel panel = (TableLayoutPanel)container.Parent;
                        width = container.MinimumSize.Width +
                                (int)panel.ColumnStyles[0].Width + 6;
                    }

                    if (width > preferredWidth)
                        preferredWidth = width;
                }
            }
            this.MinimumSize = new System.Drawing.Size(preferredWidth, preferredHeight);
        }

        /// <summary>
        /// Each operator command's Tag holds its ConditionOperator, set in BuildOperatorsMenu.
        /// </summary>
        private void menuConditionOperators_CommandClick(object sender, CommandEventArgs e)
        {
            this.ConditionOperator = (ConditionOperator)e.Command.Tag;
        }

        private void menuLogicalOperators_CommandClick(object sender, CommandEventArgs e)
        {
            // The source button's Tag is the child condition its row shows. Negated and plain
            // commands share the same LogicalOperator tag, so negation comes from the command key;
            // OrNot, for example, gives Or with Negation true. Nothing happens if both already
            // match.
            UIContextMenu contextMenu = sender as UIContextMenu;

            if (contextMenu != null &&
                contextMenu.SourceControl is UIButton)
            {
                UIButton button = contextMenu.SourceControl as UIButton;

                IJanusCondition condition = button.Tag as IJanusCondition;
                if (condition != null)
                {
                    LogicalOperator logicalOperator = (LogicalOperator)e.Command.Tag;

                    bool isNegation = false;

                    if ((e.Command.Key == CommandKeyEnumerator.AndNot) ||
                        (e.Command.Key == CommandKeyEnumerator.OrNot) ||
                        (e.Command.Key == CommandKeyEnumerator.XorNot))
                    {
                        isNegation = true;
                    }

                    if (logicalOperator != condition.LogicalOperator ||
                        isNegation != condition.Negation)
                    {
                        condition.LogicalOperator = logicalOperator;

                        condition.Negation = isNegation;

                        // The button text changes, and its width with it, so the whole subtree is
                        // re-laid out. A child without a field is not reported, since IsValid is
                        // false for it anyway.
                        this.UpdateStateOfContainedElements();

                        if (condition.Field != null)
                            this.OnControlsValuesChanged();
                    }
                }
            }
        }

        void buttonAddCondition_Click(object sender, EventArgs e)
        {
            this.AddNewCriteria();
        }

        void buttonRemoveCondition_Click(object sender, EventArgs e)
        {
            this.RemoveCriteria();
        }

        private void RemoveCriteria()
        {
            // When the owner's condition is this container's own, there is no parent condition to
            // detach from. Otherwise this condition is first removed from the parent's condition,
            // and then the owner removes the row.
            if (_owner.FilterCondition != this.FilterCondition)
            {
                _owner.FilterCondition.RemoveCondition(this.FilterCondition);
            }

            _owner.OnChildConditionRemoved(this);
        }

        private void AddNewCriteria()
        {
            // With a condition, this appends a child with the FilterEditor's default operator and
            // gives it a row. In the empty body it asks the FilterEditor to create the first
            // condition instead.
            if (this._condition != null)
            {
                //Creates a new condition for appending it into the current one.
                IJanusCondition condition = this._condition.AddCondition();
                condition.ConditionOperator = _owner.FilterEditor.DefaultConditionOperator;
                this.InitializeRowByCondition(condition);

                ((ISupportLogicalOperators)this).OnChildConditionAdded(condition);
            }
            else
            {
                _owner.FilterEditor.AddNewCondition();
            }
        }

        /// <summary>
        /// Update all the controls values according to a new value.
        /// </summary>
        internal void OnControlsValuesChanged()
        {
            // An incomplete condition is kept but disabled, following IsValid. This needs a
            // non-null condition.
            this._condition.Enabled = this.IsValid;

            //Notify parent's item.
            if (_owner != null)
                _owner.OnConditionChanged(this.FilterCondition);

            this.Invalidate();
        }

        /// <summary>
        /// Update the entire tree conditions.
        /// </summary>
        internal void UpdateStateOfContainedElements()
        {
            // Children update first, so their heights and minimum sizes are settled before this
            // container measures itself in ResizeRows and UpdateRowsLayout.
            if (_containersTable != null)
            {
                foreach (ConditionContainer container in _containersTable.Values)
                {
                    container.UpdateStateOfContainedElements();
                }
            }
            //Update interface.
            ResizeRows();
            this.UpdateRowsLayout();
        }

        internal void RefreshBuiltInText()
        {
            // Menu texts are fixed into their commands, so the menus are rebuilt. The empty-body
            // button is re-measured for its new text before the subtree is re-laid out.
            BuildFastActionsMenu();
            BuildLogicalOperatorsMenu();
            this.BuildConditionOperatorsMenu();

            if ((this.buttonAddCondition != null) &&
                (_condition == null))
            {
                this.buttonAddCondition.Text = _builtInText[BuiltInText.EmptyConditionText];

                int width = TextRenderer.MeasureText(_builtInText[BuiltInText.EmptyConditionText], this.Font).Width + 32;
                this.buttonAddCondition.Size = new Size(width, RowHeight - 9);
            }

            this.UpdateStateOfContainedElements();
        }

        internal void UpdateFonts()
        {
            // Only the operator menus are rebuilt, here and in every child.
            this.BuildConditionOperatorsMenu();

            if (_containersTable != null)
            {
                foreach (ConditionContainer container in _containersTable.Values)
                {
                    container.UpdateFonts();
                }
            }
        }

        internal void RebuildLogicalOperatorsMenus()
        {
            // Containers with children rebuild their menu and recurse. A container without
            // children has no logical buttons, so its menu is disposed and cleared, and
            // GetLogicalOperatorsMenu would build it again on demand.
            if (_containersTable != null)
            {
                BuildLogicalOperatorsMenu();

                foreach (ConditionContainer container in _containersTable.Values)
                {
                    container.RebuildLogicalOperatorsMenus();
                }
            }
            else if (menuLogicalOperators != null)
            {
                menuLogicalOperators.CommandClick -= new CommandEventHandler(menuLogicalOperators_CommandClick);
                menuLogicalOperators.Dispose();
                menuLogicalOperators = null;
            }
        }

        private void BuildLogicalOperatorsMenu()
        {
            // The old menu is unhooked before disposal, so no handler outlives it.
            if (menuLogicalOperators != null)
            {
                menuLogicalOperators.CommandClick -= new CommandEventHandler(menuLogicalOperators_CommandClick);
                menuLogicalOperators.Dispose();
            }

            menuLogicalOperators = new UIContextMenu();
            menuLogicalOperators.CommandManager = _owner.FilterEditor.GetCommandManager();

            BuildLogicalMenu();
            menuLogicalOperators.CommandClick += new CommandEventHandler(menuLogicalOperators_CommandClick);

            // The new menu goes to each child row's logical button, found at cell (0,0) of the row
            // panel that is the child's parent.
            if (_containersTable != null)
            {
                foreach (ConditionContainer container in _containersTable.Values)
                    ((UIButton)((TableLayoutPanel)container.Parent).GetControlFromPosition(0, 0)).DropDownContextMenu = menuLogicalOperators;
            }
        }
        private void BuildFastActionsMenu()
        {
            // Rebuilt from scratch, since whether the delete entry appears depends on whether
            // there is a condition.
            if (menuNewCriteria != null)
            {
                menuNewCriteria.CommandClick -= new CommandEventHandler(menuLogicalOperators_CommandClick);
                menuNewCriteria.Dispose();
            }

            menuNewCriteria = new UIContextMenu();
            menuNewCriteria.CommandManager = _owner.FilterEditor.GetCommandManager();

            BuildShortCutMenu();
            menuNewCriteria.CommandClick += new CommandEventHandler(menuShortCutclick);
        }

        /// <summary>
        /// Build the conditional operator menu according to the 
        /// individual settings.
        /// </summary>
        private void BuildConditionOperatorsMenu()
        {
            if (menuComparisonOperators != null)
            {
                menuComparisonOperators.CommandClick -= new CommandEventHandler(menuConditionOperators_CommandClick);
                menuComparisonOperators.Dispose();
            }
            menuComparisonOperators = new UIContextMenu();
            menuComparisonOperators.CommandManager = _owner.FilterEditor.GetCommandManager();

            //Creates commands according to available conditional operators.
            BuildOperatorsMenu();

            //Event for filling up the button foreach command (this event must de disposed according to the onDispose method).
            menuComparisonOperators.CommandClick += new CommandEventHandler(menuConditionOperators_CommandClick);
            // Absent in the empty body, where the menu is built but not attached to anything.
            if (buttonConditionOperator != null)
            {
                buttonConditionOperator.DropDownContextMenu = menuComparisonOperators;
            }
        }

        private void BuildShortCutMenu()
        {
            UICommand command;

            command = new UICommand("languagesQuickOptionsLink");
            command.Text = _builtInText[BuiltInText.AddCondition];

            menuNewCriteria.Commands.Add(command);


            // Delete is offered only when this container shows a condition.
            if (_condition != null)
            {
                command = new UICommand("languagesQuickDeleteLink");
                command.Text = _builtInText[BuiltInText.Delete];
                menuNewCriteria.Commands.Add(command);
            }
        }
        private void BuildLogicalMenu()
        {
            // Adds one command per flag set in AvailableLogicalOperators, always in the order And,
            // AndNot, Or, OrNot, Xor, XorNot. The Not variants carry the plain operator as Tag and
            // differ only by key, so flags And|OrNot give two commands tagged And and Or.
            AvailableLogicalOperators availableOperators = _owner.FilterEditor.AvailableLogicalOperators;

            UICommand command;

            //Add controls foreach Logical conditions

            if ((availableOperators & AvailableLogicalOperators.And) != 0)
            {
                command = new UICommand(CommandKeyEnumerator.And,
                                        ResourceHelper.GetLogicalOperatorText(LogicalOperator.And, false, this._builtInText)
                    );

                command.Tag = LogicalOperator.And;
                menuLogicalOperators.Commands.Add(command);
            }

            if ((availableOperators & AvailableLogicalOperators.AndNot) != 0)
            {
                command = new UICommand(CommandKeyEnumerator.AndNot,
                                        ResourceHelper.GetLogicalOperatorText(LogicalOperator.And, true, this._builtInText)
                    );

                command.Tag = LogicalOperator.And;
                menuLogicalOperators.Commands.Add(command);
            }

            if ((availableOperators & AvailableLogicalOperators.Or) != 0)
            {
                command = new UICommand(CommandKeyEnumerator.Or,
                                        ResourceHelper.GetLogicalOperatorText(LogicalOperator.Or, false, this._builtInText)
                    );

                command.Tag = LogicalOperator.Or;
                menuLogicalOperators.Commands.Add(command);
            }

            if ((availableOperators & AvailableLogicalOperators.OrNot) != 0)
            {
                command = new UICommand(CommandKeyEnumerator.OrNot,
                                        ResourceHelper.GetLogicalOperatorText(LogicalOperator.Or, true, this._builtInText)
                    );

                command.Tag = LogicalOperator.Or;
                menuLogicalOperators.Commands.Add(command);
            }

            if ((availableOperators & AvailableLogicalOperators.Xor) != 0)
            {
                command = new UICommand(CommandKeyEnumerator.Xor,
                                        ResourceHelper.GetLogicalOperatorText(LogicalOperator.Xor, false, this._builtInText)
                    );

                command.Tag = LogicalOperator.Xor;
                menuLogicalOperators.Commands.Add(command);
            }

            if ((availableOperators & AvailableLogicalOperators.XorNot) != 0)
            {
                command = new UICommand(CommandKeyEnumerator.XorNot,
                                        ResourceHelper.GetLogicalOperatorText(LogicalOperator.Xor, true, this._builtInText)
                    );

                command.Tag = LogicalOperator.Xor;
                menuLogicalOperators.Commands.Add(command);
            }
        }

        private void BuildOperatorsMenu()
        {
            // Chooses the operators the menu offers; a field compared as text counts as a string.
            // Under the Default setting, a typed non-text field gets equality, empty, null, AnyOf
            // and NoneOf, plus Between and the four orderings unless it is Boolean: 13 commands
            // for an Int32 field, 8 for a Boolean. Default with a string, char, object or missing
            // field, and the All setting, list every ConditionOperator. Any other setting adds one
            // operator per flag, in a fixed order.
            ArrayList operators = new ArrayList();

            TypeCode fieldType = TypeCode.Object;

            if (this.Field != null)
            {
                fieldType = this.Field.DataTypeCode;

                if (this.Field.CompareTarget == CompareTarget.Text)
                    fieldType = TypeCode.String;
            }

            if (_owner.FilterEditor.AvailableConditionOperators == AvailableConditionOperators.Default &&
                fieldType != TypeCode.Object &&
                fieldType != TypeCode.String &&
                fieldType != TypeCode.Char)
            {
                if (fieldType != TypeCode.Boolean)
                {
                    operators.Add(ConditionOperator.Between);
                    operators.Add(ConditionOperator.GreaterThan);
                    operators.Add(ConditionOperator.GreaterThanOrEqualTo);
                    operators.Add(ConditionOperator.LessThan);
                    operators.Add(ConditionOperator.LessThanOrEqualTo);
                }

                operators.Add(ConditionOperator.Equal);
                operators.Add(ConditionOperator.NotEqual);
                operators.Add(ConditionOperator.IsEmpty);
                operators.Add(ConditionOperator.NotIsEmpty);
                operators.Add(ConditionOperator.IsNull);
                operators.Add(ConditionOperator.NotIsNull);
                operators.Add(ConditionOperator.AnyOf);
                operators.Add(ConditionOperator.NoneOf);

                //Add Current selected operator.
                if (!operators.Contains(_condition.ConditionOperator))
                {
                    // Keeps an operator loaded with the condition selectable even when the type's
                    // list lacks it, such as NotBetween on a number, so the button's choice stays
                    // in its own menu.
                    operators.Add(_condition.ConditionOperator);
                }

            }
            else
            {
                if (_owner.FilterEditor.AvailableConditionOperators == AvailableConditionOperators.Default ||
                    _owner.FilterEditor.AvailableConditionOperators == AvailableConditionOperators.All)
                {
                    foreach (ConditionOperator oper in Enum.GetValues(typeof(ConditionOperator)))
                    {
                        if (!operators.Contains(oper)) operators.Add(oper);
                    }
                }
                else
                {
                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.Equal) != 0))
                    {
                        operators.Add(ConditionOperator.Equal);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.NotEqual) != 0))
                    {
                        operators.Add(ConditionOperator.NotEqual);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.GreaterThan) != 0))
                    {
                        operators.Add(ConditionOperator.GreaterThan);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.LessThan) != 0))
                    {
                        operators.Add(ConditionOperator.LessThan);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.GreaterThanOrEqualTo) != 0))
                    {
                        operators.Add(ConditionOperator.GreaterThanOrEqualTo);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.LessThanOrEqualTo) != 0))
                    {
                        operators.Add(ConditionOperator.LessThanOrEqualTo);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.Between) != 0))
                    {
                        operators.Add(ConditionOperator.Between);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.NotBetween) != 0))
                    {
                        operators.Add(ConditionOperator.NotBetween);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.Contains) != 0))
                    {
                        operators.Add(ConditionOperator.Contains);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.NotContains) != 0))
                    {

                        operators.Add(ConditionOperator.NotContains);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.BeginsWith) != 0))
                    {

                        operators.Add(ConditionOperator.BeginsWith);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.EndsWith) != 0))
                    {

                        operators.Add(ConditionOperator.EndsWith);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.IsNull) != 0))
                    {

                        operators.Add(ConditionOperator.IsNull);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.NotIsNull) != 0))
                    {

                        operators.Add(ConditionOperator.NotIsNull);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.IsEmpty) != 0))
                    {

                        operators.Add(ConditionOperator.IsEmpty);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.NotIsEmpty) != 0))
                    {

                        operators.Add(ConditionOperator.NotIsEmpty);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.AnyOf) != 0))
                    {

                        operators.Add(ConditionOperator.AnyOf);
                    }

                    if (((_owner.FilterEditor.AvailableConditionOperators & AvailableConditionOperators.NoneOf) != 0))
                    {
                        operators.Add(ConditionOperator.NoneOf);
                    }

                    //Add Current selected operator.
                    if ((_condition != null) && !operators.Contains(_condition.ConditionOperator))
                    {
                        operators.Add(_condition.ConditionOperator);
                    }
                }
            }

            //Creates commands out of the allowable operators.
            UICommand command;
            // Command keys are operator names, and the Tag carries the operator back to
            // menuConditionOperators_CommandClick.
            foreach (ConditionOperator conditionOperator in operators)
            {
                command = new UICommand(conditionOperator.ToString(), ResourceHelper.GetConditionOperatorText(conditionOperator, _builtInText));
                command.Tag = conditionOperator;

                menuComparisonOperators.Commands.Add(command);
            }
        }

        /// <summary>
        /// Called after an operator change. It keeps whatever editors already exist and only
        /// creates missing ones, so a typed value survives a change such as Equal to NotEqual.
        /// Comparison and text operators use one editor, Between and NotBetween two, AnyOf and
        /// NoneOf one, and the null and empty tests none. An operator not listed here leaves the
        /// editors as they are.
        /// </summary>
        private void InitializeEditControls()
        {
            //clears the control if not set a any meaningful field.
            if (this.Field == null)
            {
                this.EditFilterValue1 = null;
                this.EditFilterValue2 = null;

                return;
            }

            // A field compared as text gets string editors, whatever its data type.
            TypeCode fieldType = this.Field.DataTypeCode;

            if (this.Field.CompareTarget == CompareTarget.Text)
                fieldType = TypeCode.String;

            switch (_conditionOperator)
            {
                case ConditionOperator.NotEqual:
                case ConditionOperator.Equal:
                case ConditionOperator.GreaterThan:
                case ConditionOperator.GreaterThanOrEqualTo:
                case ConditionOperator.LessThan:
                case ConditionOperator.LessThanOrEqualTo:

                case ConditionOperator.Contains:
                case ConditionOperator.NotContains:
                case ConditionOperator.BeginsWith:
                case ConditionOperator.EndsWith:
                    //All these operators use one edit control.
                    if (this.EditFilterValue1 == null)
                        this.EditFilterValue1 = new ConditionValueEditor(_owner.FilterEditor, _condition, fieldType, EditFilterValue.Value1);

                    //Ok! Clears The second one!
                    this.EditFilterValue2 = null; return;

                case ConditionOperator.Between:
                case ConditionOperator.NotBetween:
                    //All these operators use two edit controls.
                    if (this.EditFilterValue1 == null)
                        this.EditFilterValue1 = new ConditionValueEditor(_owner.FilterEditor, _condition, fieldType, EditFilterValue.Value1);
                    // Value1 and Value2 tell each editor which of the condition's two values it
                    // binds to.
                    if (this.EditFilterValue2 == null)
                        this.EditFilterValue2 = new ConditionValueEditor(_owner.FilterEditor, _condition, fieldType, EditFilterValue.Value2);

                    return;

                case ConditionOperator.AnyOf:
                case ConditionOperator.NoneOf:
                    //All these operators use one edit control.
                    if (this.EditFilterValue1 == null)
                        this.EditFilterValue1 = new ConditionValueEditor(_owner.FilterEditor, _condition, fieldType, EditFilterValue.Value1);

                    //Ok! Clears The second one!
                    this.EditFilterValue2 = null; return;

                case ConditionOperator.IsNull:
                case ConditionOperator.NotIsNull:
                case ConditionOperator.IsEmpty:
                case ConditionOperator.NotIsEmpty:
                    this.EditFilterValue1 = null;
                    this.EditFilterValue2 = null; return;
            }
        }

        /// <summary>
        /// Called when the field or the whole condition changes. Unlike InitializeEditControls, it
        /// always makes new editors, since an editor depends on the field's type; the setters
        /// dispose the previous ones.
        /// </summary>
        private void UpdateEditFilterValue()
        {
            //clears the control if not set a any meaningful field.
            if (this.Field == null)
            {
                this.EditFilterValue1 = null;
                this.EditFilterValue2 = null;

                return;
            }

            TypeCode fieldType = this.Field.DataTypeCode;

            if (this.Field.CompareTarget == CompareTarget.Text)
                fieldType = TypeCode.String;

            switch (_conditionOperator)
            {
                case ConditionOperator.NotEqual:
                case ConditionOperator.Equal:
                case ConditionOperator.GreaterThan:
                case ConditionOperator.GreaterThanOrEqualTo:
                case ConditionOperator.LessThan:
                case ConditionOperator.LessThanOrEqualTo:

                case ConditionOperator.Contains:
                case ConditionOperator.NotContains:
                case ConditionOperator.BeginsWith:
                case ConditionOperator.EndsWith:
                    //All these operators use one edit control.
                    EditFilterValue1 = new ConditionValueEditor(_owner.FilterEditor, _condition, fieldType, EditFilterValue.Value1);

                    //Ok! Clears The second one!
                    this.EditFilterValue2 = null;
                    break;

                case ConditionOperator.Between:
                case ConditionOperator.NotBetween:
                    //All these operators use two edit controls.
                    EditFilterValue1 = new ConditionValueEditor(_owner.FilterEditor, _condition, fieldType, EditFilterValue.Value1);
                    EditFilterValue2 = new ConditionValueEditor(_owner.FilterEditor, _condition, fieldType, EditFilterValue.Value2);
                    break;

                case ConditionOperator.AnyOf:
                case ConditionOperator.NoneOf:
                    //All these operators use one edit control.
                    EditFilterValue1 = new ConditionValueEditor(_owner.FilterEditor, _condition, fieldType, EditFilterValue.Value1);

                    //Ok! Clears The second one!
                    this.EditFilterValue2 = null;
                    break;

                case ConditionOperator.IsNull:
                case ConditionOperator.NotIsNull:
                case ConditionOperator.IsEmpty:
                case ConditionOperator.NotIsEmpty:
                    this.EditFilterValue1 = null;
                    this.EditFilterValue2 = null;
                    break;
            }
        }

        /// <summary>
        /// Gets the total rows heights.
        /// </summary>
        private int MinimumRowsHeight
        {
            // Sums this row plus, for each child, the child's own total and 3 for the row gap,
            // recursively. RowHeight 30 with two childless children gives 30 + 33 + 33 = 96.
            get
            {
                int preferredHeight = this.RowHeight;

                if (_containersTable != null)
                {
                    foreach (ConditionContainer container in _containersTable.Values)
                    {
                        preferredHeight = preferredHeight + container.MinimumRowsHeight + 3;
                    }
                }

                return preferredHeight;
            }
        }

        private int MinimumColumnsWidth
        {
            get
            {
                // Sums every column except the last percent column, then adds 3. For example, 3 +
                // 120 + 90 + 150 + 0 + 32 + 32 = 427 gives 430.
                if (this.ColumnCount > 0)
                {
                    int lastColumnIndex = ColumnCount - 1;
                    int width = 0;
                    for (int i = 0; i < lastColumnIndex; i++)
                    {
                        width = width + (int)ColumnStyles[i].Width;
                    }

                    return width + 3;
                }

                return 0;
            }
        }

        private void InitializeChildConditions()
        {
            // One row per child already in the condition, in the condition's order.
            if (_condition.Conditions.Count > 0)
            {
                foreach (IJanusCondition condition in _condition.Conditions)
                {
                    this.InitializeRowByCondition(condition);
                }
            }
        }

        private void InitializeRowByCondition(IJanusCondition condition)
        {
            // Appends a row for a child: a two-column panel spanning all of this table's columns.
            // Its first column holds the logical-operator button, sized to its text plus 45, and
            // its second holds a nested container that has this container as owner. The child is
            // registered and its minimum-size event hooked, then the subtree is re-laid out before
            // the panel is added.
            if (_containersTable == null)
                _containersTable = new Hashtable();

            // Row 0 is this condition, so the new child lands in the row just added.
            RowCount = RowCount + 1;

            RowStyles.Add(new RowStyle(SizeType.Absolute, this.RowHeight));

            TransparentTableLayoutPanel panel = new TransparentTableLayoutPanel();

            if (panel != null)
            {
                panel.Margin = new Padding(0);
                panel.Dock = DockStyle.Fill;

                panel.MouseDown += new MouseEventHandler(this.OnMouseDown);
                panel.MouseUp += new MouseEventHandler(this.OnMouseUp);
            }
            int width = TextRenderer.MeasureText(ResourceHelper.GetLogicalOperatorText(condition.LogicalOperator, condition.Negation, _builtInText), this.Font).Width + 45;

            panel.ColumnCount = 2;
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, width));
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
            this.SetColumnSpan(panel, this.ColumnCount);


            buttonLogicalOperators = new UIButton();
            buttonLogicalOperators.VisualStyleManager = _owner.VisualStyleManager;
            buttonLogicalOperators.Text = ResourceHelper.GetLogicalOperatorText(condition.LogicalOperator, condition.Negation, _builtInText);
            buttonLogicalOperators.TextHorizontalAlignment = TextAlignment.Near;
            buttonLogicalOperators.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            buttonLogicalOperators.ButtonStyle = ButtonStyle.DropDown;
            buttonLogicalOperators.Height = RowHeight - 9;
            buttonLogicalOperators.Margin = new Padding(20, 5, 0, 0);
            buttonLogicalOperators.DropDownContextMenu = GetLogicalOperatorsMenu();
            // The Tag links the button to its condition for menuLogicalOperators_CommandClick.
            buttonLogicalOperators.Tag = condition;
            buttonLogicalOperators.ShowFocusRectangle = false;
            // Width 0: the child fills its cell through Dock Top.
            ConditionContainer container = new ConditionContainer(this, condition, 0);

            // Keyed by condition, so one condition cannot get two rows; Hashtable.Add throws on a
            // repeated key.
            _containersTable.Add(condition, container);

            container.Margin = new Padding(3, 0, 3, 0);
            container.Dock = DockStyle.Top;
            container.onMinimumSizeChanged += new EventHandler(this.owner_onMinimumSizeChanged);

            panel.Controls.Add(buttonLogicalOperators, 0, 0);
            panel.Controls.Add(container, 1, 0);

            this.UpdateStateOfContainedElements();

            this.Controls.Add(panel, 0, RowCount - 1);
            // The child's Height already sums its own rows, set by its
            // UpdateLogicalOperatorButtonText.
            this.RowStyles[RowCount - 1].Height = container.Height + 3;
        }

        /// <summary>
        /// Gets the current focused item (IJanusCondition)
        /// </summary>
        /// <returns></returns>
        public IJanusCondition GetSelectedCondition()
        {
            // Follows focus downward. The deepest container holding focus gives its condition, and
            // if focus is here but in no child, this condition is returned. Without focus the
            // result is null.
            if (_containersTable != null && this.ContainsFocus)
            {
                foreach (ConditionContainer container in _containersTable.Values)
                {
                    if (container.ContainsFocus)
                    {
                        IJanusCondition containerResult = container.GetSelectedCondition();

                        if (containerResult != null)
                            return containerResult;
                        else
                            return container.FilterCondition;
                    }
                }

                return this._condition;
            }
            else
                return null;
        }

        #endregion

        protected override void OnRightToLeftChanged(EventArgs e)
        {
            base.OnRightToLeftChanged(e);
        }   

        protected override void OnPaint(PaintEventArgs e)
        {
            // A pending text change is applied at paint time; the border is drawn first, then the
            // connector lines over it.
            if (builtInTextChanged)
            {
                this._owner.FilterEditor.RefreshBuiltInText();
                this.builtInTextChanged = false;
            }

            Graphics graphics = e.Graphics;

            DrawContainer(graphics);
            this.DrawConnections(graphics);
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);

            // Recomputes MinimumSize when placed into a parent. Nested containers sit in row
            // panels rather than directly in a ConditionContainer, so they pass this check too.
            if (this.Parent != null && !(this.Parent is ConditionContainer))
                this.ResizeRows();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            // A right-click opens the quick menu, to add a child or to delete this condition.
            if (e.Button == MouseButtons.Right)
            {
                this.GetFastActionsMenu().Show(this);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);

            // Taking focus lets GetSelectedCondition find this container through ContainsFocus.
            this.Focus();
        }
        #endregion

        #region Draw Operators
        /// <summary>
        /// Draw connections between the condition operators.
        /// </summary>
        /// <param name="graphics">Paint event's graphics</param>
        private void DrawConnections(Graphics graphics)
        {
            if (_condition != null && _condition.Conditions.Count > 0)
            {
                // True under right-to-left; the trunk then runs down the right edge and the ticks
                // point left.
                bool leftAligned = this.RightToLeft == RightToLeft.Yes;

                int x = this.ClientRectangle.Left + 10;
                if (leftAligned)
                    x = this.ClientRectangle.Right - 11;


                int y = RowHeight - 5;

                if (this.RowStyles.Count <= 0)
                {
                    return;
                }

                int previousY = (int)this.RowStyles[0].Height;

                //Out of the bucle to optimize memory usage.
                Pen pen = new Pen(_owner.FilterEditor.ConditionsLinesColor);
                for (int i = 1; i < RowCount; i++)
                {
                    // Each step runs the trunk from the previous tick down to the middle of the
                    // next child row plus 3; the first segment starts 5 pixels above the first
                    // row's bottom. With RowHeight 30 and a 30-pixel first row, it draws 25 to 48,
                    // then 48 to 81 after a 33-pixel child row.
                    int newY = previousY + RowHeight / 2 + 3;

                    graphics.DrawLine(pen, x, y, x, newY);

                    if (!leftAligned)
                    {
                        graphics.DrawLine(pen, x, newY, x + 12, newY);
                    }
                    else
                    {
                        graphics.DrawLine(pen, x, newY, x - 12, newY);
                    }

                    // Accumulates row heights, so previousY is the top of the next row.
                    previousY = previousY + (int)RowStyles[i].Height;
                    y = newY;
                }
                pen.Dispose();
            }
        }
        #endregion

        #region Draw Container
        /// <summary>
        /// Draws the container panel border.
        /// </summary>
        /// <param name="graphics">Paint event's graphics</param>
        private void DrawContainer(Graphics graphics)
        {
            int radius = 5;

            int left = this.ClientRectangle.Left;
            // Right and bottom are inset by one so the outline stays inside the client area.
            int right = this.ClientRectangle.Right - 1;
            int top = this.ClientRectangle.Top;
            int bottom = this.ClientRectangle.Bottom - 1;

            //Creates path.
            System.Drawing.Drawing2D.GraphicsPath path = new System.Drawing.Drawing2D.GraphicsPath();
            path.AddLine(left + radius, top, right - radius, top);
            // Each corner arc uses a box twice the radius, and the path goes clockwise from the
            // top edge.
            path.AddArc(right - radius * 2, top, radius * 2, radius * 2, -90F, 90F);
            path.AddLine(right, top + radius, right, bottom - radius);
            path.AddArc(right - radius * 2, bottom - radius * 2, radius * 2, radius * 2, 0F, 90F);
            path.AddLine(right - radius, bottom, left + radius, bottom);
            path.AddArc(left, bottom - radius * 2, radius * 2, radius * 2, 90F, 90F);
            path.AddLine(left, bottom - radius, left, top + radius);
            path.AddArc(left, top, radius * 2, radius * 2, 180F, 90F);
            path.CloseFigure();

            //Borders and Fill Colors.
            Pen pen = new Pen(_owner.FilterEditor.ConditionsLinesColor);
            Brush brush = new SolidBrush(_owner.FilterEditor.ContainerFillColor);

            // The fill uses the caller's smoothing; only the outline is anti-aliased, and then the
            // mode is restored for the connector lines.
            System.Drawing.Drawing2D.SmoothingMode smoothingMode = graphics.SmoothingMode;

            //Draw path.
            graphics.FillPath(brush, path);
            graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            graphics.DrawPath(pen, path);
            graphics.SmoothingMode = smoothingMode;

            //Dispose allocated objects.
            path.Dispose();
            pen.Dispose();
            brush.Dispose();
        }

        #endregion

        private void UpdateRowsLayout()
        {
            // Re-measures row 0 to fit the current texts. The field column takes the display name,
            // else the key, else the prompt text, plus 32. The operator column takes its text plus
            // 32, the value columns EditControlWidth or 0, and add and remove 32 each. It then
            // refreshes the child rows and this container's height, and MinimumSize once parented.
            // The empty body has no condition and is left alone.
            if (this._condition == null)
                return;

            //if the <this> row needs change, the row width needs change too. 
            this.RowStyles[0].Height = this.RowHeight;
            // Buttons are RowHeight - 9 high, which covers the 5-pixel top and 3-pixel bottom
            // margins plus one pixel.
            buttonFields.Height = RowHeight - 9;
            buttonConditionOperator.Height = RowHeight - 9;
            buttonAddCondition.Height = RowHeight - 9;
            int width;
            string field = "";
            if (this.Field != null)
            {
                if (this.Field.DisplayName.Length > 0)
                    field = this.Field.DisplayName;
                else
                    field = this.Field.Key;
            }
            else
            {
                field = _builtInText[BuiltInText.ChooseFieldText];
            }

            this.buttonFields.Text = field;
            TextFormatFlags flags = TextFormatFlags.Default;
            flags = flags | TextFormatFlags.NoPrefix;
            // NoPrefix matches UseMnemonic = false on the button, so '&' is measured as an
            // ordinary character.
            Size measureSize = TextRenderer.MeasureText(field, this.Font, Size.Empty, flags);

            width = measureSize.Width + 32;
            this.ColumnStyles[1].Width = width;

            //Gets the Conditional operator text.
            string conditionOperatorText = ResourceHelper.GetConditionOperatorText(_conditionOperator, _builtInText);

            //Gets the MaxWidth from conditional operator.
            width = TextRenderer.MeasureText(conditionOperatorText, this.Font).Width + 32;
            this.ColumnStyles[2].Width = width;
            this.buttonConditionOperator.Text = conditionOperatorText;

            if (this.EditFilterValue1 == null)
                this.ColumnStyles[3].Width = 0;
            else
                this.ColumnStyles[3].Width = _owner.FilterEditor.EditControlWidth;

            if (this.EditFilterValue2 == null)
                this.ColumnStyles[4].Width = 0;
            else
                this.ColumnStyles[4].Width = _owner.FilterEditor.EditControlWidth;

            this.ColumnStyles[5].Width = 32;
            this.ColumnStyles[6].Width = 32;

            UpdateLogicalOperatorButtonText();

            if(this.Parent != null)
                ResizeRows();
        }

        private void UpdateLogicalOperatorButtonText()
        {
            // Walks the child rows. Each logical button's text and column width follow its child's
            // operator and negation, each row height becomes the child's height plus 3, and this
            // Height becomes the sum. RowHeight 30 with children 30 and 66 high gives 30 + 33 + 69
            // = 132.
            int rowHeight = RowHeight;

            if (this.RowCount > 1)
            {
                for (int i = 1; i < this.RowCount; i++)
                {
                    TableLayoutPanel panel = (TableLayoutPanel)this.GetControlFromPosition(0, i);

                    if (panel != null)
                    {
                        ConditionContainer container = panel.GetControlFromPosition(1, 0) as ConditionContainer;

                        if (container != null)
                        {
                            string text = ResourceHelper.GetLogicalOperatorText(container.FilterCondition.LogicalOperator,
                                                          container.FilterCondition.Negation, _builtInText);

                            int width = TextRenderer.MeasureText(text,
                                            this.Font).Width + 45;

                            panel.ColumnStyles[0].Width = width;

                            // The field ends up holding the last child row's button.
                            this.buttonLogicalOperators = (UIButton)panel.GetControlFromPosition(0, 0);

                            this.buttonLogicalOperators.Text = text;
                            RowStyles[i].Height = container.Height + 3;
                            this.buttonLogicalOperators.Height = RowHeight - 9;
                            rowHeight = rowHeight + container.Height + 3;
                        }
                    }
                }
            }

            this.Height = rowHeight;
        }

        #region MinimumSizeChanged event

        /// <summary>
        /// Stored in the control's Events list under eventKey; parents hook
        /// owner_onMinimumSizeChanged to it in InitializeRowByCondition.
        /// </summary>
        public event EventHandler onMinimumSizeChanged
        {
            add
            {
                this.Events.AddHandler(eventKey, value);
            }
            remove
            {
                this.Events.RemoveHandler(eventKey, value);
            }
        }
        static readonly object eventKey = new object();

        internal virtual void OnMinimumSizeChanged(EventArgs e)
        {
            // Raised by the MinimumSize setter with this container as sender, which the parent's
            // handler casts back to a ConditionContainer.
            EventHandler handler = (EventHandler)(this.Events[eventKey]);
            if (handler != null)
            {
                handler(this, e);
            }
        }
        #endregion
    }
}
