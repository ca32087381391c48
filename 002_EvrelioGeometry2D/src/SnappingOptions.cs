/*
 * Holds the switches and tolerances that Point2DSnapper reads: which snap kinds to try, the
 * tolerance in viewport units, and the grid spacing in world units. The constructor taking a
 * Point2DSnappingType turns each set flag into its switch, and the parameterless constructor
 * enables start and end points only.
 */
namespace Evrelio.Geometry2D
{
    //----------------------------------------------------------------------
    // Snapping Options
    //----------------------------------------------------------------------
    public class SnappingOptions
    {
        /// <summary>
        /// Builds a new instance on each read, so changing the returned object never affects later
        /// callers.
        /// </summary>
        public static SnappingOptions Default { get { return new SnappingOptions(); } }

        //------------------------------------------
        public int PointSnappingDistance { get; set; }
        public int GridSize { get; set; }
        public bool SnapToLine { get; set; }
        public bool SnapToStartPoint { get; set; }
        public bool SnapToEndPoint { get; set; }
        public bool SnapToPoints { get; set; }
        public bool SnapToMiddlePoint { get; set; }
        public bool SnapToVerticalAxis { get; set; }
        public bool SnapToHorizontalAxis { get; set; }

        public bool SnapToHorizontal { get; set; }
        public bool SnapToVertical { get; set; }
        public bool SnapToPerpindicular { get; set; }
        public bool SnapToIntersections { get; set; }
        public bool SnapToGrid { get; set; }

        //------------------------------------------
        public SnappingOptions() : this(Point2DSnappingType.StartPoint | Point2DSnappingType.EndPoint)
        {
        }

        /// <summary>
        /// PointSnappingDistance defaults to 10 and is compared with ZoomToViewPort-scaled
        /// distances, so it is in viewport units; GridSize defaults to 1. Switches whose flag is
        /// absent from snapType stay false.
        /// </summary>
        public SnappingOptions(Point2DSnappingType snapType)
        {
            PointSnappingDistance = 10;
            GridSize = 1;

            // Each HasFlag test is independent, so one combined flag value can enable several snap
            // kinds at once.
            if (snapType.HasFlag(Point2DSnappingType.StartPoint)) SnapToStartPoint = true;
            if (snapType.HasFlag(Point2DSnappingType.EndPoint)) SnapToEndPoint = true;
            if (snapType.HasFlag(Point2DSnappingType.MiddlePoint)) SnapToMiddlePoint = true;
            if (snapType.HasFlag(Point2DSnappingType.VerticalAxis)) SnapToVerticalAxis = true;
            if (snapType.HasFlag(Point2DSnappingType.HorizontalAxis)) SnapToHorizontalAxis = true;
            if (snapType.HasFlag(Point2DSnappingType.Line)) SnapToLine = true;
            if (snapType.HasFlag(Point2DSnappingType.Point)) SnapToPoints = true;
            if (snapType.HasFlag(Point2DSnappingType.Horizontal)) SnapToHorizontal = true;
            if (snapType.HasFlag(Point2DSnappingType.Vertical)) SnapToVertical = true;
            if (snapType.HasFlag(Point2DSnappingType.Vertical)) SnapToPerpindicular = true;
            if (snapType.HasFlag(Point2DSnappingType.Intersections)) SnapToIntersections = true;
            if (snapType.HasFlag(Point2DSnappingType.Grid)) SnapToGrid = true;
        }
    }
}
