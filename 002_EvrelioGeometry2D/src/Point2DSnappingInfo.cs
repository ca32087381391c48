/*
 * Holds one snapping result: the OR-able snap kinds that matched, the cursor in viewport
 * coordinates, and the world point to move to.
 */
namespace Evrelio.Geometry2D
{
    //----------------------------------------------------------------------
    // Snapping Engine Result Abstraction
    //----------------------------------------------------------------------
    public class Point2DSnappingInfo
    {
        public Point2DSnappingType SnappingType { get; set; }
        public Point2D SourcePoint { get; set; }
        public Point2D TargetPoint { get; set; }
    }
}
