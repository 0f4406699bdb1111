// Stand-in for the module functions of Microsoft.VisualBasic.Compatibility.VB6 (the VB6 upgrade helpers
// of the .NET Framework, not in Mono) that the program calls as VB6.GetItemString and VB6.Format. The
// StandardModule attribute makes VB see them as members of the namespace.
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    [StandardModule]
    public static class Support
    {
        public static string GetItemString(ComboBox comboBox, int index)
        {
            return comboBox.GetItemText(comboBox.Items[index]);
        }

        // VB6 formats a numeric string as the number it holds, read in the current culture ("12" with
        // "000" gives "012").
        public static string Format(object expression, string style = "")
        {
            if (expression is string text && Information.IsNumeric(text))
                expression = Conversions.ToDouble(text);
            return Strings.Format(expression, style);
        }
    }
}
