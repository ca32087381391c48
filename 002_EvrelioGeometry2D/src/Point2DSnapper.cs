/*
 * Turns a cursor position given in viewport coordinates into a snapped world point. It tests
 * candidate targets taken from a set of slices or loose points in a fixed priority order, and
 * returns the first kind that lands within the tolerance. Each Snap overload converts the cursor
 * with Transformer.ToWorld, measures candidates in world units, and scales distances back with
 * Transformer.ZoomToViewPort before comparing them with Options.PointSnappingDistance. The main
 * slice overload tries endpoints, then axis alignment, then nearest-line projection; the overload
 * taking a start point puts intersections first and grid and horizontal or vertical guides last.
 * UpdateSnapping is the shared nearest-candidate step, and every overload returns either the
 * Point2DSnappingInfo it built and filled in or a fresh one with type None.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Evrelio.Geometry2D
{
        //----------------------------------------------------------------------
        // Point Snapper class
    public class Point2DSnapper
    {
        /// <summary>
        /// Converts between viewport and world coordinates; every Snap call uses it both to place
        /// the cursor in world space and to scale world distances into viewport units for the
        /// tolerance test.
        /// </summary>
        public IViewPortTransformer Transformer { get; private set; }
        public SnappingOptions Options { get; private set; }
        /// <summary>
        /// Either argument may be null: a VoidViewPortTransformer and a SnappingOptions with only
        /// start- and end-point snapping enabled are put in instead, so Transformer and Options are
        /// never null after construction.
        /// </summary>
        public Point2DSnapper(IViewPortTransformer transformer = null, SnappingOptions options = null)
        {
            if (transformer == null) transformer = new VoidViewPortTransformer();
            if (options == null) options = new SnappingOptions();

            Transformer = transformer;
            Options = options;
        }

        //---------------------------------------
        protected void UpdateSnapping(Point2D pt, Point2D target, Point2DSnappingType snappingType, Point2DSnappingInfo nearestSnapping, ref double minDistance)
        {
            var distance = (target - pt).GetLength();
            if (distance >= minDistance)
                return;

            minDistance = distance;
            nearestSnapping.SnappingType = snappingType;
            nearestSnapping.TargetPoint = target;
        }

        //---------------------------------------
        public virtual Point2DSnappingInfo Snap<T>(IEnumerable<T> slices, PointF viewportPoint) where T : Slice2D
        {
            // The cursor is converted to world space once; all candidate distances below are
            // measured from this world point.
            var pt = Transformer.ToWorld((Point2D)viewportPoint);
            var minDistance = double.MaxValue;
            // SourcePoint keeps the raw viewport coordinates while TargetPoint is in world units;
            // when nothing snaps, TargetPoint is just the converted cursor.
            var snappingInfo = new Point2DSnappingInfo { SnappingType = Point2DSnappingType.None, SourcePoint = (Point2D)viewportPoint, TargetPoint = pt };

            if (Options.SnapToStartPoint || Options.SnapToEndPoint || Options.SnapToMiddlePoint)
            {
                foreach (var slice in slices)
                {
                    var startPoint = slice.GetStartPoint();
                    var endPoint = slice.GetEndPoint();
                    if (Options.SnapToStartPoint)
                        UpdateSnapping(pt, startPoint, Point2DSnappingType.StartPoint, snappingInfo, ref minDistance);
                    if (Options.SnapToEndPoint)
                        UpdateSnapping(pt, endPoint, Point2DSnappingType.EndPoint, snappingInfo, ref minDistance);
                    if (Options.SnapToMiddlePoint)
                        UpdateSnapping(pt, slice.GetMidPoint(), Point2DSnappingType.MiddlePoint, snappingInfo, ref minDistance);
                }

                // minDistance is a world length, so it is scaled to viewport units before the
                // tolerance test; it stays double.MaxValue when slices is empty, which the first
                // test catches. It is not reset afterwards, so the line pass below only records
                // projections closer than the nearest endpoint seen here.
                if (minDistance != double.MaxValue && Transformer.ZoomToViewPort(minDistance) <= Options.PointSnappingDistance) return snappingInfo;
            }

            // A fresh result drops the endpoint candidate that fell outside tolerance.
            snappingInfo = new Point2DSnappingInfo
            {
                SnappingType = Point2DSnappingType.None,
                SourcePoint = (Point2D)viewportPoint,
                TargetPoint = pt
            };

            if (Options.SnapToHorizontalAxis || Options.SnapToVerticalAxis)
            {
                // double.MaxValue means no coordinate found yet; it survives only when no slice is
                // a Segment2D or Arc2D.
                var yCoordinate = double.MaxValue;
                var xCoordinate = double.MaxValue;
                foreach (var slice in slices)
                {
                    // Shapes that are neither Segment2D nor Arc2D have no start and end to align
                    // with, so they are skipped.
                    var startPoint = default(Point2D);
                    var endPoint = default(Point2D);

                    var shape = slice.GetShape();
                    if (shape is Segment2D)
                    {
                        startPoint = ((Segment2D)shape).Start;
                        endPoint = ((Segment2D)shape).End;
                    }
                    else if (shape is Arc2D)
                    {
                        startPoint = ((Arc2D)shape).GetStartPoint();
                        endPoint = ((Arc2D)shape).GetEndPoint();
                    }
                    else continue;

                    // Keeps, across all ends, the Y closest to the cursor's Y; e.g. with pt.Y = 4
                    // and ends at Y 10 then 5, 10 is taken first because the sentinel is set, then
                    // 5 replaces it since |5-4| < |10-4|. X is tracked the same way and
                    // independently.
                    if (yCoordinate == double.MaxValue || Math.Abs(startPoint.Y - pt.Y) < Math.Abs(yCoordinate - pt.Y)) yCoordinate = startPoint.Y;
                    if (yCoordinate == double.MaxValue || Math.Abs(endPoint.Y - pt.Y) < Math.Abs(yCoordinate - pt.Y)) yCoordinate = endPoint.Y;

                    if (xCoordinate == double.MaxValue || Math.Abs(startPoint.X - pt.X) < Math.Abs(xCoordinate - pt.X)) xCoordinate = startPoint.X;
                    if (xCoordinate == double.MaxValue || Math.Abs(endPoint.X - pt.X) < Math.Abs(xCoordinate - pt.X)) xCoordinate = endPoint.X;
                }

                // Point2D is a value type (Point2D? with HasValue is used below), so this is a
                // copy and setting its X or Y leaves pt unchanged.
                var snappedPoint = pt;
                // Horizontal-axis snapping moves only Y to the nearest end's Y and the vertical
                // test below moves only X, so both can apply and their flags are OR-ed into one
                // result.
                if (Options.SnapToHorizontalAxis && yCoordinate != double.MaxValue && Transformer.ZoomToViewPort(Math.Abs(yCoordinate - pt.Y)) <= Options.PointSnappingDistance)
                {
                    snappedPoint.Y = yCoordinate;
                    snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.HorizontalAxis;
                }
                if (Options.SnapToVerticalAxis && xCoordinate != double.MaxValue && Transformer.ZoomToViewPort(Math.Abs(xCoordinate - pt.X)) <= Options.PointSnappingDistance)
                {
                    snappedPoint.X = xCoordinate;
                    snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.VerticalAxis;
                }
                snappingInfo.TargetPoint = snappedPoint;
                // Only an axis hit returns here; otherwise line snapping below is tried.
                if (snappingInfo.SnappingType != Point2DSnappingType.None) return snappingInfo;
            }
            {
                // Reset so the axis coordinates computed above don't carry into the line result.
                snappingInfo = new Point2DSnappingInfo
                {
                    SnappingType = Point2DSnappingType.None,
                    SourcePoint = (Point2D)viewportPoint,
                    TargetPoint = pt
                };
                if (Options.SnapToLine)
                {
                    foreach (var slice in slices)
                    {
                        // Projects the cursor onto the straight line through the slice's Start and
                        // End; the segment test below keeps it only when it falls between them,
                        // except for arcs and circles, which replace it with a point on the curve.
                        var projection = Util2D.GetProjection(slice.Start, slice.End, pt);

                        var segment = new Segment2D(slice.Start, slice.End);

                        var isArc = false;
                        var isCircle = false;
                        if (slice.GetShape() is Arc2D)
                        {
                            var arc = (Arc2D)slice.GetShape();
                            // The cursor's direction from the arc centre; if that angle lies
                            // outside the arc's range the slice gives no candidate, otherwise the
                            // candidate is the arc point in that direction.
                            double angle = (pt - arc.Center).GetAngle();
                            if (!arc.ContainsAngle(angle))
                            {
                                continue;
                            }
                            projection = arc.GetPointAtAngle(angle);
                            isArc = true;
                        }
                        if (slice.GetShape() is Circle2D)
                        {
                            double angle = (pt - slice.Center).GetAngle();
                            // A half-circle arc starting at the cursor's angle is built only to
                            // get the circle point in the cursor's direction, which is its start
                            // point.
                            var arc = new Arc2D(slice.Center, slice.CircleRadius, angle, angle + Math.PI);
                            projection = arc.GetStartPoint();
                            isCircle = true;
                        }
                        // Arc and circle candidates lie on the curve by construction, so they
                        // bypass the straight-segment containment test.
                        if (segment.Contains(projection) || isArc || isCircle)
                        {
                            UpdateSnapping(pt, projection, Point2DSnappingType.Line, snappingInfo, ref minDistance);
                        }
                    }

                    // Succeeds only if some projection was recorded here, since any minDistance
                    // left over from the endpoint pass already failed this same test.
                    if (minDistance != double.MaxValue && Transformer.ZoomToViewPort(minDistance) <= Options.PointSnappingDistance)
                    {
                        return snappingInfo;
                    }

                }
                // No snap kind matched: the cursor's world position is returned with type None.
                return new Point2DSnappingInfo
                {
                    SnappingType = Point2DSnappingType.None,
                    SourcePoint = (Point2D)viewportPoint,
                    TargetPoint = pt
                };
            }
        }


        /// <summary>
        /// startPoint, when given, is the fixed point from which horizontal, vertical and
        /// perpendicular guides are measured. Order: intersections, endpoints, axis alignment, line
        /// projection, grid, then guides from startPoint; the first kind within tolerance is
        /// returned.
        /// </summary>
        public virtual Point2DSnappingInfo Snap<T>(IEnumerable<T> slices, PointF viewportPoint, Point2D? startPoint) where T : Slice2D
        {
            var pt = Transformer.ToWorld((Point2D)viewportPoint);

            var minDistance = double.MaxValue;
            var snappingInfo = new Point2DSnappingInfo
            {
                SnappingType = Point2DSnappingType.None,
                SourcePoint = (Point2D)viewportPoint,
                TargetPoint = pt
            };
            if (Options.SnapToIntersections)
            {

                var intersections = new List<Point2D>();
                // Every ordered pair of distinct slices is tested, so a crossing of slices a and b
                // is added once for (a,b) and again for (b,a); slices is enumerated many times and
                // must yield the same sequence each time.
                for (var i = 0; i < slices.ToList().Count(); i++)
                {

                    for (int j = 0; j < slices.ToList().Count(); j++)
                    {
                        if (i == j)
                        {
                        }
                        else if (slices.ElementAt(i).Intersects(slices.ElementAt(j)).Count != 0)
                        {
                            intersections.AddRange(slices.ElementAt(i).Intersects(slices.ElementAt(j)));
                        }
                    }
                }
                // Intersection proximity uses the screen-based PointSnappingDistance turned into
                // world units.
                if (intersections.Any(o => Approximation.IsApproxEqualTo(o, pt, Options.PointSnappingDistance / Transformer.ZoomToViewPort(1))))
                {
                    // FirstOrDefault repeats the Any test, so the target is the first qualifying
                    // intersection in pair order rather than the closest; e.g. if
                    // ZoomToViewPort(1) is 2 and PointSnappingDistance is 10, the world tolerance
                    // is 5.
                    snappingInfo.SnappingType = Point2DSnappingType.Intersections;
                    snappingInfo.TargetPoint = intersections.FirstOrDefault(o => Approximation.IsApproxEqualTo(o, pt, Options.PointSnappingDistance / Transformer.ZoomToViewPort(1)));

                    return snappingInfo;
                }

            }
            // Same endpoint pass as in the other slice overload; the intersection step never
            // touches minDistance, so it starts at double.MaxValue.
            if (Options.SnapToStartPoint || Options.SnapToEndPoint || Options.SnapToMiddlePoint)
            {
                foreach (var slice in slices)
                {
                    var sliceStart = slice.GetStartPoint();
                    var sliceEnd = slice.GetEndPoint();
                    if (Options.SnapToStartPoint)
                        UpdateSnapping(pt, sliceStart, Point2DSnappingType.StartPoint, snappingInfo, ref minDistance);
                    if (Options.SnapToEndPoint)
                        UpdateSnapping(pt, sliceEnd, Point2DSnappingType.EndPoint, snappingInfo, ref minDistance);
                    if (Options.SnapToMiddlePoint)
                        UpdateSnapping(pt, slice.GetMidPoint(), Point2DSnappingType.MiddlePoint, snappingInfo, ref minDistance);
                }

                if (minDistance != double.MaxValue && Transformer.ZoomToViewPort(minDistance) <= Options.PointSnappingDistance) return snappingInfo;
            }

            snappingInfo = new Point2DSnappingInfo
            {
                SnappingType = Point2DSnappingType.None,
                SourcePoint = (Point2D)viewportPoint,
                TargetPoint = pt
            };

            if (Options.SnapToHorizontalAxis || Options.SnapToVerticalAxis)
            {
                var yCoordinate = double.MaxValue;
                var xCoordinate = double.MaxValue;
                // Axis alignment works as in the other slice overload, reading only Segment2D and
                // Arc2D ends.
                foreach (var slice in slices)
                {
                    var shapeStart = default(Point2D);
                    var shapeEnd = default(Point2D);

                    var shape = slice.GetShape();
                    if (shape is Segment2D)
                    {
                        shapeStart = ((Segment2D)shape).Start;
                        shapeEnd = ((Segment2D)shape).End;
                    }
                    else if (shape is Arc2D)
                    {
                        shapeStart = ((Arc2D)shape).GetStartPoint();
                        shapeEnd = ((Arc2D)shape).GetEndPoint();
                    }
                    else continue;

                    if (yCoordinate == double.MaxValue || Math.Abs(shapeStart.Y - pt.Y) < Math.Abs(yCoordinate - pt.Y)) yCoordinate = shapeStart.Y;
                    if (yCoordinate == double.MaxValue || Math.Abs(shapeEnd.Y - pt.Y) < Math.Abs(yCoordinate - pt.Y)) yCoordinate = shapeEnd.Y;

                    if (xCoordinate == double.MaxValue || Math.Abs(shapeStart.X - pt.X) < Math.Abs(xCoordinate - pt.X)) xCoordinate = shapeStart.X;
                    if (xCoordinate == double.MaxValue || Math.Abs(shapeEnd.X - pt.X) < Math.Abs(xCoordinate - pt.X)) xCoordinate = shapeEnd.X;
                }

                var snappedPoint = pt;
                if (Options.SnapToHorizontalAxis && yCoordinate != double.MaxValue && Transformer.ZoomToViewPort(Math.Abs(yCoordinate - pt.Y)) <= Options.PointSnappingDistance)
                {
                    snappedPoint.Y = yCoordinate;
                    snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.HorizontalAxis;
                }
                if (Options.SnapToVerticalAxis && xCoordinate != double.MaxValue && Transformer.ZoomToViewPort(Math.Abs(xCoordinate - pt.X)) <= Options.PointSnappingDistance)
                {
                    snappedPoint.X = xCoordinate;
                    snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.VerticalAxis;
                }
                snappingInfo.TargetPoint = snappedPoint;
                if (snappingInfo.SnappingType != Point2DSnappingType.None) return snappingInfo;
            }
            {
                snappingInfo = new Point2DSnappingInfo
                {
                    SnappingType = Point2DSnappingType.None,
                    SourcePoint = (Point2D)viewportPoint,
                    TargetPoint = pt
                };
                if (Options.SnapToLine)
                {
                    // Remembers which slice gave the nearest projection so the guide tests below
                    // can build its line.
                    var nearestSlice = default(Slice2D);
                    foreach (var slice in slices)
                    {
                        var projection = Util2D.GetProjection(slice.Start, slice.End, pt);
                        var segment = new Segment2D(slice.Start, slice.End);

                        var isArc = false;
                        var isCircle = false;
                        if (slice.GetShape() is Arc2D)
                        {
                            double angle = (pt - ((Arc2D)slice.GetShape()).Center).GetAngle();
                            if (!((Arc2D)slice.GetShape()).ContainsAngle(angle))
                            {
                                continue;
                            }
                            projection = ((Arc2D)slice.GetShape()).GetPointAtAngle(angle);
                            isArc = true;
                        }
                        if (slice.GetShape() is Circle2D)
                        {
                            double angle = (pt - slice.Center).GetAngle();
                            var arc = new Arc2D(slice.Center, slice.CircleRadius, angle, angle + Math.PI);
                            projection = arc.GetStartPoint();
                            isCircle = true;
                        }
                        if (segment.Contains(projection) || isArc || isCircle)
                        {
                            // Same nearest test as UpdateSnapping, but also captures nearestSlice;
                            // minDistance still holds the nearest endpoint distance if that pass
                            // ran.
                            var distance = (projection - pt).GetLength();
                            if (distance < minDistance)
                            {
                                minDistance = distance;
                                snappingInfo.SnappingType = Point2DSnappingType.Line;
                                snappingInfo.TargetPoint = projection;
                                nearestSlice = slice;
                            }
                        }
                    }

                    // Inside this branch some projection was recorded and nearestSlice is set,
                    // because a leftover endpoint distance within tolerance would already have
                    // returned above.
                    if (minDistance != double.MaxValue && Transformer.ZoomToViewPort(minDistance) <= Options.PointSnappingDistance)
                    {
                        if (startPoint.HasValue)
                        {
                            #region

                            var nearestLine = new Line2D(nearestSlice.Start, nearestSlice.End);
                            //To draw horizontal and vertical lines
                            if (Options.SnapToVertical && Options.SnapToHorizontal)
                            {
                                // A vertical and a horizontal line through startPoint; the +10
                                // offsets only give each one a direction. Their crossings with the
                                // nearest slice's line lie straight above or below, or level with,
                                // startPoint.
                                var yAxis = new Line2D(startPoint.Value, new Point2D(startPoint.Value.X, startPoint.Value.Y + 10));
                                var xAxis = new Line2D(startPoint.Value, new Point2D(startPoint.Value.X + 10, startPoint.Value.Y));
                                var yAxisIntersection = default(Point2D);
                                var xAxisIntersection = default(Point2D);
                                var doesIntersectOne = false;
                                var doesIntersectTwo = false;
                                if (yAxis.Intersects(nearestLine, out yAxisIntersection, out doesIntersectOne))
                                {
                                    var point = yAxisIntersection;
                                    // The crossing is used only when within tolerance of the
                                    // cursor, with a strict < unlike the <= of earlier passes; the
                                    // vertical crossing is checked first and wins if both qualify.
                                    if (Transformer.ZoomToViewPort((point - pt).GetLength()) < Options.PointSnappingDistance)
                                    {
                                        // OR-ed onto Line, so the result carries both the Line and
                                        // Vertical flags.
                                        snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.Vertical;
                                        snappingInfo.TargetPoint = point;
                                        return snappingInfo;
                                    }
                                }
                                if (xAxis.Intersects(nearestLine, out xAxisIntersection, out doesIntersectTwo))
                                {
                                    var point = xAxisIntersection;
                                    if (Transformer.ZoomToViewPort((point - pt).GetLength()) < Options.PointSnappingDistance)
                                    {
                                        snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.Horizontal;
                                        snappingInfo.TargetPoint = point;
                                        return snappingInfo;
                                    }
                                }
                            }

                            //To draw perpendicular line
                            if (Options.SnapToPerpindicular)
                            {
                                // Foot of the perpendicular from startPoint onto the nearest
                                // slice's line, so the segment from startPoint to this point meets
                                // that line at a right angle.
                                var point = Util2D.GetProjection(nearestLine.Start, nearestLine.End, startPoint.Value);
                                if (Transformer.ZoomToViewPort((point - pt).GetLength()) < Options.PointSnappingDistance)
                                {
                                    snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.Horizontal;
                                    snappingInfo.TargetPoint = point;
                                    return snappingInfo;
                                }
                            }
                            #endregion
                        }
                        // No guide matched or startPoint is absent: the plain line projection is
                        // returned.
                        return snappingInfo;
                    }
                }

                // Reset so a line candidate outside tolerance does not carry into the grid or
                // guide results.
                snappingInfo = new Point2DSnappingInfo
            {
                SnappingType = Point2DSnappingType.None,
                SourcePoint = (Point2D)viewportPoint,
                TargetPoint = pt
            };

                // GridSize must be positive; with zero the % below would give NaN.
                if (Options.SnapToGrid && Options.GridSize > 0)
                {
                    //To show grid points
                    var gridSize = Options.GridSize;
                    // Rounding works on magnitudes and the sign is put back afterwards, so points
                    // on either side of zero snap symmetrically; Math.Sign(0) is turned into 1 so
                    // a zero coordinate isn't wiped out by the multiplication.
                    var absPoint = new Point2D(Math.Abs(pt.X), Math.Abs(pt.Y));
                    var point = pt;
                    var xSign = Math.Sign(pt.X);
                    var ySign = Math.Sign(pt.Y);
                    if (xSign == 0) xSign = 1;
                    if (ySign == 0) ySign = 1;
                    // modX is the distance down to the grid line at or below |x|, and diffX is the
                    // distance up to the next one.
                    var modX = absPoint.X % gridSize;
                    var diffX = gridSize - modX;
                    var modY = absPoint.Y % gridSize;
                    var diffY = gridSize - modY;
                    // Each axis snaps on its own when its nearer grid line is within tolerance;
                    // e.g. gridSize 5 and x = -7.4 give modX 2.4 and diffX 2.6, so |x| rounds down
                    // to 5 and x becomes -5. A tie rounds down.
                    if (Transformer.ZoomToViewPort(Math.Abs(Math.Min(modX, diffX))) <= Options.PointSnappingDistance)
                    {
                        point.X = xSign * (diffX < modX ? absPoint.X + diffX : absPoint.X - modX);
                        snappingInfo.SnappingType = Point2DSnappingType.Grid;
                    }
                    if (Transformer.ZoomToViewPort(Math.Abs(Math.Min(modY, diffY))) <= Options.PointSnappingDistance)
                    {
                        point.Y = ySign * (diffY < modY ? absPoint.Y + diffY : absPoint.Y - modY);
                        snappingInfo.SnappingType = Point2DSnappingType.Grid;
                    }
                    // Grid wins if either axis snapped; an axis that did not snap keeps the
                    // cursor's coordinate.
                    if (snappingInfo.SnappingType == Point2DSnappingType.Grid)
                    {
                        snappingInfo.TargetPoint = point;
                        return snappingInfo;
                    }
                }
                //To show a horizontal or vertical line
                if (startPoint.HasValue)
                {
                    // With both guides on, the one the cursor is closer to wins; e.g. startPoint
                    // (0,0) and cursor (3,0.5) give yOffset 0.5 < xOffset 3, so the target is
                    // (3,0) with type Horizontal. Equal offsets choose Horizontal.
                    if (Options.SnapToHorizontal && Options.SnapToVertical)
                    {
                        var yOffset = Math.Abs(startPoint.Value.Y - pt.Y);
                        var xOffset = Math.Abs(startPoint.Value.X - pt.X);
                        var type = Point2DSnappingType.Horizontal;
                        var intersection = new Point2D(pt.X, startPoint.Value.Y);
                        if (xOffset < yOffset)
                        {
                            intersection = new Point2D(startPoint.Value.X, pt.Y);
                            type = Point2DSnappingType.Vertical;
                        }
                        if (Transformer.ZoomToViewPort(Math.Min(xOffset, yOffset)) < Options.PointSnappingDistance)
                        {
                            snappingInfo.SnappingType = type;
                            snappingInfo.TargetPoint = intersection;
                            return snappingInfo;
                        }
                    }
                    else if (Options.SnapToHorizontal)
                    {
                        var yOffset = Math.Abs(startPoint.Value.Y - pt.Y);
                        var type = Point2DSnappingType.Horizontal;
                        var intersection = new Point2D(pt.X, startPoint.Value.Y);
                        // As in the combined case, the world distance is turned into screen units
                        // before it is compared with the screen tolerance.
                        if (Transformer.ZoomToViewPort(yOffset) < Options.PointSnappingDistance)
                        {
                            snappingInfo.SnappingType = type;
                            snappingInfo.TargetPoint = intersection;
                            return snappingInfo;
                        }
                    }
                    else if (Options.SnapToVertical)
                    {
                        // Vertical-only guide: keeps the cursor's Y and takes startPoint's X.
                        var xOffset = Math.Abs(startPoint.Value.X - pt.X);
                        var intersection = new Point2D(startPoint.Value.X, pt.Y);
                        var type = Point2DSnappingType.Vertical;
                        if (Transformer.ZoomToViewPort(xOffset) < Options.PointSnappingDistance)
                        {
                            snappingInfo.SnappingType = type;
                            snappingInfo.TargetPoint = intersection;
                            return snappingInfo;
                        }
                    }
                }
                // Neither grid nor guide matched, or there is no startPoint: the cursor's world
                // position is returned with type None.
                return new Point2DSnappingInfo
                {
                    SnappingType = Point2DSnappingType.None,
                    SourcePoint = (Point2D)viewportPoint,
                    TargetPoint = pt
                };
            }
        }
        /// <summary>
        /// To snap on separate points, which are not parts of some alignment.
        /// </summary>
        public virtual Point2DSnappingInfo Snap(IEnumerable<Point2D> points, PointF viewportPoint)
        {
            var pt = Transformer.ToWorld((Point2D)viewportPoint);
            var snappingInfo = new Point2DSnappingInfo { SnappingType = Point2DSnappingType.None, SourcePoint = (Point2D)viewportPoint, TargetPoint = pt };

            if (Options.SnapToPoints)
            {
                // The nearest point within tolerance wins; on a tie the first one seen.
                var minDistance = double.MaxValue;
                foreach (var point in points)
                {
                    if (Transformer.ZoomToViewPort(Math.Abs((point - pt).GetLength())) <= Options.PointSnappingDistance && (point - pt).GetLength() < minDistance)
                    {
                        minDistance = (point - pt).GetLength();
                        snappingInfo.TargetPoint = point;
                        // A loose point hit is reported with the StartPoint type.
                        snappingInfo.SnappingType = Point2DSnappingType.StartPoint;
                    }

                }
            }

            // With neither axis option on, the point result, or the plain cursor, is returned as
            // is.
            if (!Options.SnapToHorizontalAxis && !Options.SnapToVerticalAxis) return snappingInfo;

            var yCoordinate = double.MaxValue;
            var xCoordinate = double.MaxValue;
            // points is enumerated a second time here, so it must yield the same sequence again;
            // an empty sequence leaves both coordinates at double.MaxValue and no axis snap
            // happens.
            foreach (var point in points)
            {
                if (yCoordinate == double.MaxValue || Math.Abs(point.Y - pt.Y) < Math.Abs(yCoordinate - pt.Y)) yCoordinate = point.Y;
                if (xCoordinate == double.MaxValue || Math.Abs(point.X - pt.X) < Math.Abs(xCoordinate - pt.X)) xCoordinate = point.X;
            }

            // Axis alignment starts from the point-snap target, so an axis hit can overwrite one
            // or both coordinates of a point found above while keeping its StartPoint flag.
            var snappedPoint = snappingInfo.TargetPoint;
            if (Options.SnapToHorizontalAxis && yCoordinate != double.MaxValue && Transformer.ZoomToViewPort(Math.Abs(yCoordinate - pt.Y)) <= Options.PointSnappingDistance)
            {
                snappedPoint.Y = yCoordinate;
                snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.HorizontalAxis;
            }
            if (Options.SnapToVerticalAxis && xCoordinate != double.MaxValue && Transformer.ZoomToViewPort(Math.Abs(xCoordinate - pt.X)) <= Options.PointSnappingDistance)
            {
                snappedPoint.X = xCoordinate;
                snappingInfo.SnappingType = snappingInfo.SnappingType | Point2DSnappingType.VerticalAxis;
            }
            snappingInfo.TargetPoint = snappedPoint;
            return snappingInfo;
        }

        /// <summary>
        /// Snaps relative to the given slice: where its line crosses another slice inside both
        /// segments, that crossing is the candidate, otherwise the cursor's projection onto the
        /// other slice's line is. Only line snapping is done here.
        /// </summary>
        public virtual Point2DSnappingInfo Snap<T>(IEnumerable<T> slices, T slice, PointF viewportPoint) where T : Slice2D
        {
            var pt = Transformer.ToWorld((Point2D)viewportPoint);

            var minDistance = double.MaxValue;
            var snappingInfo = new Point2DSnappingInfo
            {
                SnappingType = Point2DSnappingType.None,
                SourcePoint = (Point2D)viewportPoint,
                TargetPoint = pt
            };

            var currentProjectionLine = new Line2D(slice.Start, slice.End);
            if (Options.SnapToLine)
            {
                foreach (var aSlice in slices)
                {
                    bool isCollinear = false;
                    var projection = default(Point2D);
                    var secondLine = new Line2D(aSlice.Start, aSlice.End);
                    // Slices with IsCircleArc set are never candidates here.
                    if (aSlice.IsCircleArc)
                    {
                        continue;
                    }
                    // The non-short-circuit | evaluates Intersects first so its out values are
                    // filled before isCollinear is read; the crossing is kept only when it lies
                    // inside both segments, else the cursor's projection is used.
                    if (!currentProjectionLine.Intersects(secondLine, Approximation.DefaultTolerance, out projection, out isCollinear) |
                        isCollinear || !(new Segment2D(secondLine.Start, secondLine.End).Contains(projection)
                        && new Segment2D(currentProjectionLine.Start, currentProjectionLine.End).Contains(projection))) projection = Util2D.GetProjection(aSlice.Start, aSlice.End, pt);
                    // Both ends are measured as angles in degrees from the candidate, and negative
                    // angles are shifted up by 360 so that one direction always gives the same
                    // number.
                    double startAngle = MathUtil.ToDegrees((aSlice.Start - projection).GetAngle());
                    double endAngle = MathUtil.ToDegrees((aSlice.End - projection).GetAngle());
                    if (startAngle < 0)
                    {
                        startAngle = startAngle + 360;
                    }
                    if (endAngle < 0)
                    {
                        endAngle = endAngle + 360;
                    }
                    // Equal angles mean both ends lie in the same direction from the candidate, so
                    // it sits on the line beyond one end rather than between them, and this slice
                    // is skipped.
                    if (Approximation.IsApproxEqualTo(startAngle, endAngle))
                    {
                        continue;
                    }
                    UpdateSnapping(pt, projection, Point2DSnappingType.Line, snappingInfo, ref minDistance);
                }
            }
            // The nearest candidate is returned when within tolerance; otherwise the cursor's
            // world position is returned with type None.
            if (minDistance != double.MaxValue && Transformer.ZoomToViewPort(minDistance) <= Options.PointSnappingDistance) return snappingInfo; else
            {
                snappingInfo = new Point2DSnappingInfo
                {
                    SnappingType = Point2DSnappingType.None,
                    SourcePoint = (Point2D)viewportPoint,
                    TargetPoint = pt
                };
                return snappingInfo;
            }
        }
    }
}
