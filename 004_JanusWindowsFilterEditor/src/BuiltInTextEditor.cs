/*
 * Design-time editing of a FilterEditor's built-in texts. The type editor opens a modal form with
 * one grid row per BuiltInText value, showing its key, its default text and its custom text, and
 * the user edits the custom column. Pressing OK copies each row's text back into the same
 * BuiltInTextList the form was given. The type editor then reports a change of the
 * BuiltInTextsData property through the designer's change service. Cancel leaves the list
 * untouched, because only the OK handler writes to it.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Data;

using Janus.Windows.EditControls;
using Janus.Windows.GridEX;
using Janus.Windows.Common.Layouts;

#pragma warning disable CS0219, CS0169, CS0162

namespace Janus.Windows.FilterEditor
{
	public class BuiltInTextListEditor : UITypeEditor
	{
		/// <summary>
		/// Fetched again on every EditValue call; when the host offers no dialog service it is null
		/// and no form is shown.
		/// </summary>
		IWindowsFormsEditorService editorService;
		
		public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
		{
			// Without a context instance or a provider the value passes through unchanged; the
			// instance must be a FilterEditor, since its list is read by cast.
			if (context != null && context.Instance != null && provider != null)
			{
				editorService = (IWindowsFormsEditorService)provider.GetService(typeof(IWindowsFormsEditorService));
				if (editorService != null)
				{
					// The form receives the live list object, so OK writes straight into the
					// component's texts.
					BuiltInTextEditor editor = new BuiltInTextEditor(((FilterEditor)context.Instance).BuiltInTextList) ;
					DialogResult dialogResult = editorService.ShowDialog(editor) ;
					
					if (dialogResult == DialogResult.OK)
					{
						IComponentChangeService ccs = (IComponentChangeService)provider.GetService(
							typeof(IComponentChangeService));
						if (ccs != null)
						{
							// Changing then Changed for BuiltInTextsData tells the designer host
							// the property changed; the list was already altered in place, so an
							// empty string stands as the old value.
							PropertyDescriptor pd = TypeDescriptor.GetProperties(context.Instance)["BuiltInTextsData"];
							ccs.OnComponentChanging(context.Instance, pd);
							ccs.OnComponentChanged(context.Instance, pd, "", ((FilterEditor) context.Instance).BuiltInTextsData);
						}

					}
				}
			}
			// The original value is returned because the edits live inside the list object itself,
			// not in a new value.
			return value;
		}

		public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
		{
			// Modal makes the property grid offer an ellipsis button that calls EditValue.
			if (context != null && context.Instance != null)
				return UITypeEditorEditStyle.Modal ;
			return base.GetEditStyle(context);
		}
	}
	
	public class BuiltInTextEditor : System.Windows.Forms.Form
	{
		private System.ComponentModel.IContainer components = null; 
		private UIButton cancelButton;
		private UIButton okButton;
		private Janus.Windows.GridEX.GridEX grid;
		private UIGroupBox panelContainer;
		private BuiltInTextList textList;
		private DataTable dtable;
		
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null) 
			{
				components.Dispose(); 
			} 
			base.Dispose (disposing);
		} 
		
		private void InitializeComponent()  
		{ 
			GridEXLayout grid_DesignTimeLayout = new GridEXLayout(); 
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(BuiltInTextEditor)); 
			this.cancelButton = new UIButton(); 
			this.okButton = new UIButton(); 
			this.grid = new Janus.Windows.GridEX.GridEX(); 
			this.panelContainer = new UIGroupBox(); 
			((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit(); 
			((System.ComponentModel.ISupportInitialize)(this.panelContainer)).BeginInit(); 
			this.panelContainer.SuspendLayout(); 
			this.SuspendLayout(); 
			//
			// cancelButton
			//
			this.cancelButton.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right); 
			this.cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel; 
			this.cancelButton.Location = new System.Drawing.Point(632, 376); 
			this.cancelButton.Name = "cancelButton"; 
			this.cancelButton.Size = new System.Drawing.Size(86, 23); 
			this.cancelButton.TabIndex = 2; 
			this.cancelButton.Text = "Cancel"; 
			this.cancelButton.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003; 
			//
			// okButton
			//
			this.okButton.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right); 
			this.okButton.DialogResult = System.Windows.Forms.DialogResult.OK; 
			this.okButton.Location = new System.Drawing.Point(540, 376); 
			this.okButton.Name = "okButton"; 
			this.okButton.Size = new System.Drawing.Size(86, 23); 
			this.okButton.TabIndex = 1; 
			this.okButton.Text = "OK"; 
			this.okButton.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003; 
			this.okButton.Click += new System.EventHandler(this.btnOk_Click); 
			//
			// grid
			//
			this.grid.Anchor = (System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right); 
			grid.ColumnAutoResize = true; 
            grid_DesignTimeLayout.LayoutString = resources.GetString("resource.LayoutString"); 
			this.grid.DesignTimeLayout = grid_DesignTimeLayout; 
			this.grid.Font = new System.Drawing.Font("Verdana", 8.25F); 
			this.grid.GroupByBoxVisible = false; 
			this.grid.Location = new System.Drawing.Point(0, 0); 
			this.grid.Name = "grid"; 
			grid.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True;
			this.grid.SaveSettings = false; 
			this.grid.Size = new System.Drawing.Size(730, 367); 
			this.grid.TabIndex = 1; 
			this.grid.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003; 
			//
			// panelContainer
			//
			this.panelContainer.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer; 
			this.panelContainer.Controls.Add(this.grid); 
			this.panelContainer.Controls.Add(this.okButton);
			this.panelContainer.Controls.Add(this.cancelButton); 
			this.panelContainer.Dock = System.Windows.Forms.DockStyle.Fill; 
			this.panelContainer.FrameStyle = Janus.Windows.EditControls.FrameStyle.None; 
			this.panelContainer.Location = new System.Drawing.Point(0, 0); 
			this.panelContainer.Name = "panelContainer"; 
			this.panelContainer.Size = new System.Drawing.Size(730, 411); 
			this.panelContainer.TabIndex = 4; 
			this.panelContainer.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003; 
			//
			// BuiltInTextEditor
			//
			this.ClientSize = new System.Drawing.Size(730, 411); 
			this.Controls.Add(this.panelContainer); 
			this.Font = new System.Drawing.Font("Verdana", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0))); 
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon"))); 
			this.Name = "BuiltInTextListEditor"; 
			this.Text = "Built-in Texts"; 
			((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit(); 
			((System.ComponentModel.ISupportInitialize)(this.panelContainer)).EndInit(); 
			this.panelContainer.ResumeLayout(false); 
			this.ResumeLayout(false); 
		} 
		
		public BuiltInTextEditor(BuiltInTextList textList)
		{
			InitializeComponent();

			this.textList = textList;
			InitializeGridTable();
			grid.ColumnButtonClick+=new ColumnActionEventHandler(grid_ColumnButtonClick);
			// The Index column holds the enum number, so it has a fixed 45-pixel width and is
			// right-aligned like a number.
			grid.RootTable.Columns["Index"].AllowSize = false;
			grid.RootTable.Columns["Index"].Width = 45;
			grid.RootTable.Columns["Index"].TextAlignment = Janus.Windows.GridEX.TextAlignment.Far;
			grid.RootTable.Columns[0].Width=100;
			grid.VisualStyleAreas.EditControlsStyle=Janus.Windows.GridEX.VisualStyle.Office2003;
			// XOR flips the UseVisualStyles flag, so the result depends on what the designed
			// layout had set.
			grid.ThemedAreas = grid.ThemedAreas ^ Janus.Windows.GridEX.ThemedArea.UseVisualStyles;
			grid.CellToolTip = Janus.Windows.GridEX.CellToolTip.Show;
		}

		private void InitializeGridTable()
		{
			dtable = new DataTable("BuildInTexts");

			DataColumn indexColumn = new DataColumn("Index", typeof(int));
			dtable.Columns.Add(indexColumn);
				
			DataColumn key = new DataColumn("Key", typeof(string));
			// Key and DefaultText are read-only, and Text is the column the user fills in.
			key.ReadOnly = true;
			dtable.Columns.Add(key);
				
			DataColumn defaultText = new DataColumn("DefaultText", typeof(string));
			defaultText.ReadOnly = true;
			dtable.Columns.Add(defaultText);
				
			DataColumn textColumn = new DataColumn("Text", typeof(string));
			dtable.Columns.Add(textColumn);

			DataRow row;
			
			// One row per enum name; casting i back to BuiltInText relies on the enum values
			// running from 0 to count - 1.
			int num = Enum.GetNames(typeof(BuiltInText)).Length;
			int i = 0;
			
			for(; i < num ; i ++)
			{
				BuiltInText builtInTextID = (BuiltInText)i;

				row = dtable.NewRow();
				row[indexColumn] = i;
				row[key] = builtInTextID.ToString();
				row[defaultText] = textList.GetDefaultText(builtInTextID);
				row[textColumn] = textList.GetCustomText(builtInTextID);
				dtable.Rows.Add(row);
			}

			grid.DataSource = dtable;
		}

		/// <summary>
		/// A column button clears the current row's Text to DBNull, which OK later turns into a
		/// null entry in the list.
		/// </summary>
		private void grid_ColumnButtonClick(object sender, ColumnActionEventArgs e)
		{
			grid.SetValue("Text", DBNull.Value);
		}
		
		/// <summary>
		/// Runs on click, before the form closes with the OK result set on the button; every row is
		/// written back, whether edited or not.
		/// </summary>
		private void btnOk_Click(object sender, System.EventArgs e)
		{
			BuiltInText textID;
			object val;
			foreach(DataRow row in dtable.Rows)
			{
				// Index stores the enum's number as an int, so it unboxes and casts straight back
				// to the text id.
				textID = (BuiltInText)row["Index"];
				val = row["Text"];
				// Null and DBNull cells both become null entries; any other value is stored as its
				// string.
				if (val == null || val == DBNull.Value)
				{
					textList[textID] = null;
				}
				else
				{
					textList[textID] = (string)val;
				}
			}
		}

	}
}
