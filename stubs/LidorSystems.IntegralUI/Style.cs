// Stand-in for the commercial IntegralUI tree control library (style types shared by its controls).
// Plain holders for what 004_RoborunPlus's Designer sets; the enum member names are this stand-in's own,
// since the app only sets them by number.
namespace LidorSystems.IntegralUI.Style
{
    public enum CornerShape
    {
        Square = 0,
        Cut = 1,
        Round = 2
    }

    public enum FillStyle
    {
        Flat = 0,
        Gradient = 1
    }

    public enum LineStyle
    {
        None = 0,
        Solid = 1,
        Dotted = 2
    }

    /// <summary>
    /// The shape of each corner of a border.
    /// </summary>
    public class BorderCornerShape
    {
        public CornerShape BottomLeft { get; set; }
        public CornerShape BottomRight { get; set; }
        public CornerShape TopLeft { get; set; }
        public CornerShape TopRight { get; set; }
    }

    /// <summary>
    /// An image drawn behind a control's content. The app only creates an empty one.
    /// </summary>
    public class WatermarkImage
    {
    }
}
