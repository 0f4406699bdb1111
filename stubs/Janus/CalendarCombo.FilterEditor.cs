// Stands in for the parts of Janus.Windows.CalendarCombo that the filter editor (part 004) uses: a value
// that may be empty (BindableValue, null when the date's box is unticked), a custom date format, and the
// calendar's "today" caption (kept; the WinForms calendar draws its own).
using System;
using System.Windows.Forms;

namespace Janus.Windows.CalendarCombo
{
    public enum DateFormat
    {
        Short,
        Custom
    }

    public partial class CalendarCombo
    {
        public string TodayButtonText { get; set; }

        public DateFormat DateFormat
        {
            get => Format == DateTimePickerFormat.Custom ? DateFormat.Custom : DateFormat.Short;
            set => Format = value == DateFormat.Custom ? DateTimePickerFormat.Custom : DateTimePickerFormat.Short;
        }

        public object BindableValue
        {
            get => ShowCheckBox && !Checked ? null : (object)Value;
            set
            {
                ShowCheckBox = true;
                Checked = value != null && value != DBNull.Value;
                if (Checked) Value = Convert.ToDateTime(value);
            }
        }

        public event EventHandler BindableValueChanged
        {
            add => ValueChanged += value;
            remove => ValueChanged -= value;
        }
    }
}
