// Stand-in for the Janus WinForms suite (Janus.Windows.UI, Janus.Windows.UI.Dock): the visual-style
// enums that the designers set. The replacement controls keep the value and draw as WinForms does.
namespace Janus.Windows.UI
{
    public enum VisualStyle
    {
        Standard,
        Office2003,
        VS2005,
        OfficeXP,
        Office2007,
        Office2010
    }

    public enum InheritableBoolean
    {
        Default,
        True,
        False
    }
}

namespace Janus.Windows.UI.Dock
{
    public enum PanelVisualStyle
    {
        Standard,
        Office2003,
        VS2005,
        Office2007
    }
}
