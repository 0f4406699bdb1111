// Stand-in for Janus.Windows.EditControls (Janus WinForms suite): button, group box, progress bar,
// check box, combo box and track bar, each built on the WinForms control of the same kind. The visual
// style is kept; drawing is WinForms'.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Janus.Windows.UI;
using Janus.Windows.UI.Dock;

namespace Janus.Windows.EditControls
{
    public enum ComboStyle
    {
        Combo,
        DropDownList
    }

    public partial class UIButton : Button
    {
        private Icon icon;

        public VisualStyle VisualStyle { get; set; }

        // The icon is shown as the button's image, beside the text.
        public Icon Icon
        {
            get => icon;
            set
            {
                icon = value;
                Image = value?.ToBitmap();
                TextImageRelation = TextImageRelation.ImageBeforeText;
            }
        }
    }

    public partial class UIGroupBox : GroupBox, ISupportInitialize
    {
        public PanelVisualStyle VisualStyle { get; set; }

        public void BeginInit() { }

        public void EndInit() { }
    }

    public partial class UIProgressBar : ProgressBar
    {
        public VisualStyle VisualStyle { get; set; }
    }

    public partial class UICheckBox : CheckBox
    {
        public VisualStyle VisualStyle { get; set; }
    }

    public partial class UIComboBox : ComboBox
    {
        public VisualStyle VisualStyle { get; set; }

        public ComboStyle ComboStyle
        {
            get => DropDownStyle == ComboBoxStyle.DropDownList ? ComboStyle.DropDownList : ComboStyle.Combo;
            set => DropDownStyle = value == ComboStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
        }
    }

    public partial class UITrackBar : TrackBar
    {
        public Color ThumbColor { get; set; }
    }
}
