// Stands in for the parts of Janus.Windows.EditControls that the filter editor (part 004) uses: drop-down
// buttons that open a UIContextMenu, text and image alignment, tooltips, focus cues, combo items with a
// value, and a group box without a frame.
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Janus.Windows.Common;
using Janus.Windows.UI.CommandBars;

namespace Janus.Windows.EditControls
{
    public enum ButtonStyle
    {
        Normal,
        DropDown
    }

    public enum TextAlignment
    {
        Center,
        Near,
        Far
    }

    public enum ImageHorizontalAlignment
    {
        Center,
        Near
    }

    public enum BackgroundStyle
    {
        Default,
        ControlContainer
    }

    public enum FrameStyle
    {
        Default,
        None
    }

    internal static class ToolTips
    {
        private static readonly ToolTip tip = new ToolTip();

        internal static void Set(Control control, string text) => tip.SetToolTip(control, text);
    }

    // A DropDown button opens its DropDownContextMenu under itself when clicked.
    public partial class UIButton : ISupportVisualStyles
    {
        private string toolTipText;

        /// <summary>
        /// Only stored, as on UICheckBox below: the button keeps the WinForms look, whereas a Janus
        /// VisualStyleManager gives the controls that use it its visual style.
        /// </summary>
        public VisualStyleManager VisualStyleManager { get; set; }
        public bool ShowFocusRectangle { get; set; } = true;
        public ButtonStyle ButtonStyle { get; set; }
        public UIContextMenu DropDownContextMenu { get; set; }

        public TextAlignment TextHorizontalAlignment
        {
            get => TextAlign == ContentAlignment.MiddleLeft ? TextAlignment.Near : TextAlign == ContentAlignment.MiddleRight ? TextAlignment.Far : TextAlignment.Center;
            set => TextAlign = value == TextAlignment.Near ? ContentAlignment.MiddleLeft : value == TextAlignment.Far ? ContentAlignment.MiddleRight : ContentAlignment.MiddleCenter;
        }

        public ImageHorizontalAlignment ImageHorizontalAlignment
        {
            get => ImageAlign == ContentAlignment.MiddleLeft ? ImageHorizontalAlignment.Near : ImageHorizontalAlignment.Center;
            set => ImageAlign = value == ImageHorizontalAlignment.Near ? ContentAlignment.MiddleLeft : ContentAlignment.MiddleCenter;
        }

        public string ToolTipText
        {
            get => toolTipText;
            set => ToolTips.Set(this, toolTipText = value);
        }

        // Without word wrap the text stays on one line, cut with an ellipsis.
        public bool WordWrap
        {
            get => !AutoEllipsis;
            set => AutoEllipsis = !value;
        }

        protected override bool ShowFocusCues => ShowFocusRectangle && base.ShowFocusCues;

        protected override void OnClick(System.EventArgs e)
        {
            base.OnClick(e);
            if (ButtonStyle == ButtonStyle.DropDown && DropDownContextMenu != null)
                DropDownContextMenu.Show(this, new Point(0, Height));
        }
    }

    public partial class UICheckBox : ISupportVisualStyles
    {
        private string toolTipText;

        public VisualStyleManager VisualStyleManager { get; set; }
        public bool ShowFocusRectangle { get; set; } = true;

        public string ToolTipText
        {
            get => toolTipText;
            set => ToolTips.Set(this, toolTipText = value);
        }

        protected override bool ShowFocusCues => ShowFocusRectangle && base.ShowFocusCues;
    }

    public class UIComboBoxItem
    {
        public UIComboBoxItem(string text, object value)
        {
            Text = text;
            Value = value;
        }

        public string Text { get; }
        public object Value { get; }

        public override string ToString() => Text;
    }

    // Without a DataSource the selected value is that of the selected UIComboBoxItem.
    public partial class UIComboBox
    {
        public new object SelectedValue
        {
            get => DataSource != null ? base.SelectedValue : (SelectedItem as UIComboBoxItem)?.Value;
            set
            {
                if (value == null)
                    SelectedIndex = -1;
                else if (DataSource != null)
                    base.SelectedValue = value;
                else
                    SelectedItem = Items.OfType<UIComboBoxItem>().FirstOrDefault(i => Equals(i.Value, value));
            }
        }
    }

    public partial class UIGroupBox
    {
        public BackgroundStyle BackgroundStyle { get; set; }
        public FrameStyle FrameStyle { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (FrameStyle != FrameStyle.None)
                base.OnPaint(e);
        }
    }
}
