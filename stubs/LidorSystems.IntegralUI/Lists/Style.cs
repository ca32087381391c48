// Stand-in for the commercial IntegralUI tree control library (list/tree styles).
// Plain holders for what 004_RoborunPlus's Designer sets.
using System.Drawing;
using LidorSystems.IntegralUI.Style;

namespace LidorSystems.IntegralUI.Lists.Style
{
    /// <summary>
    /// The look of the tree as a whole.
    /// </summary>
    public class TreeViewFormatStyle
    {
        public BorderCornerShape BorderCornerShape { get; set; }
        public LineStyle LineStyle { get; set; }
    }

    /// <summary>
    /// The colours of a node in one state (normal, hovered). The tree outlines a hovered node in BorderColor.
    /// </summary>
    public class ListItemColorStyle
    {
        public Color BorderColor { get; set; } = Color.Empty;
        public FillStyle FillStyle { get; set; }
    }

    /// <summary>
    /// The shape of each node.
    /// </summary>
    public class ListItemFormatStyle
    {
        public BorderCornerShape BorderCornerShape { get; set; }
    }
}
