// Stand-in for Janus.Windows.CalendarCombo (Janus WinForms suite): a date combo built on the WinForms
// DateTimePicker, whose drop-down calendar settings the designer sets.
using System.Windows.Forms;

namespace Janus.Windows.CalendarCombo
{
    public enum VisualStyle
    {
        Standard,
        Office2003,
        Office2007
    }

    public partial class DropDownCalendar
    {
        public string Name { get; set; }
        public VisualStyle VisualStyle { get; set; }
    }

    public partial class CalendarCombo : DateTimePicker
    {
        public CalendarCombo()
        {
            Format = DateTimePickerFormat.Short;
        }

        public VisualStyle VisualStyle { get; set; }
        public DropDownCalendar DropDownCalendar { get; } = new DropDownCalendar();
    }
}
