/*
 * Approximate 2D geometry helpers test whether a point or two segments lie on one line, find where
 * two segments meet, build a rectangle around a center, project a point onto a line, test turn
 * direction and place points on a circle. Comparisons go through Approximation, mostly with a
 * caller-given precision, so results shift with that tolerance. GetSegmentIntersection uses the
 * segment collinearity test to choose between collecting overlap endpoints and computing a single
 * crossing point. Every method is static and works only on its arguments.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Evrelio.Geometry2D
{
    public static class Util2D
    {
        public static bool CheckSameLine(this Segment2D segment, Point2D p, double precision)
        {
            // A vertical segment has no finite slope, so it is tested by X alone: the point is on
            // its line when its X matches the segment's X.
            if (Approximation.IsApproxEqualTo(segment.Start.X, segment.End.X,precision) &&
                            Approximation.IsApproxEqualTo(segment.Start.X, p.X, precision))
                return true;

            // Reached only when the segment is not vertical within precision, though a gap below
            // precision but above zero still gives a very steep slope. Line y = slope * x +
            // intercept.
            double slope = (segment.End.Y - segment.Start.Y) / (segment.End.X - segment.Start.X);
            double intercept = segment.Start.Y - slope * segment.Start.X;

            // The comparison is between y values at p.X, so precision bounds a vertical gap, not a
            // perpendicular distance; on steep lines a small x offset becomes a large miss.
            return Approximation.IsApproxEqualTo(slope * p.X + intercept, p.Y, precision);
        }
        public static bool CheckSameLine(this Segment2D l1, Segment2D l2, double precision)
        {
            // If either segment is vertical, both endpoints of the other must share its X within
            // precision.
            if (Approximation.IsApproxEqualTo(l1.Start.X, l1.End.X, precision))
                return Approximation.IsApproxEqualTo(l1.Start.X, l2.Start.X, precision)
                    && Approximation.IsApproxEqualTo(l1.Start.X, l2.End.X, precision);
            else if (Approximation.IsApproxEqualTo(l2.Start.X, l2.End.X, precision))
                return Approximation.IsApproxEqualTo(l2.Start.X, l1.Start.X, precision)
                    && Approximation.IsApproxEqualTo(l2.Start.X, l1.End.X, precision);

            Line2D line;
            // The reference line comes from the longer segment, whose endpoints lie farthest
            // apart, and the shorter segment's two endpoints are tested against it.
            if (l1.GetLength() < l2.GetLength())
            {
                line = new Line2D(l2.Start, l2.End);
                return line.Contains(l1.Start, precision) && line.Contains(l1.End, precision);
            }
            else
            {
                line = new Line2D(l1.Start, l1.End);
                return line.Contains(l2.Start, precision) && line.Contains(l2.End, precision);
            }
        }
        public static bool CheckSameLineByAngle(this Segment2D l1, Segment2D l2, double precision)
        {
            if (Approximation.IsApproxEqualTo(l1.Start.X, l1.End.X, precision))
                return Approximation.IsApproxEqualTo(l1.Start.X, l2.Start.X, precision)
                    && Approximation.IsApproxEqualTo(l1.Start.X, l2.End.X, precision);
            else if (Approximation.IsApproxEqualTo(l2.Start.X, l2.End.X, precision))
                return Approximation.IsApproxEqualTo(l2.Start.X, l1.Start.X, precision)
                    && Approximation.IsApproxEqualTo(l2.Start.X, l1.End.X, precision);

            // Only the angle between the two directions is tested, not the offset between the
            // lines, so parallel segments far apart also pass.
            var degree = Math.Abs(MathUtil.ToDegrees(Vector2D.GetAngle(l1.End - l1.Start, l2.End - l2.Start)));
            // Floor and Ceiling widen both bands: 3.9 degrees floors to 3 and passes, and 176.1
            // ceils to 177 and passes, so any angle under 4 or over 176 counts.
            return Math.Floor(degree) <= 3 || Math.Ceiling(degree) >= 177;
        }
        public static bool CheckSameLine(Point2D p1, Point2D p2, Point2D p3, Point2D p4, double precision)
        {
            return CheckSameLine(new Segment2D(p1, p2), new Segment2D(p3, p4), precision);
        }
        public static bool CheckSameLine(Point2D p1, Point2D p2, Point2D p3, Point2D p4)
        {
            return CheckSameLine(p1, p2, p3, p4, Approximation.DefaultTolerance);
        }
        public static List<Point2D> GetSegmentIntersection(Segment2D l1, Segment2D l2, double precision)
        {
            var points = new List<Point2D>();
            // Bounding-box rejection: if the boxes are apart by more than precision along X or Y,
            // no point can be shared and the empty list is returned early.
            if (Approximation.IsApproxGreaterThan(Math.Min(l1.Start.X, l1.End.X),
                Math.Max(l2.Start.X, l2.End.X), precision))
                return points;
            else if (Approximation.IsApproxLessThan(Math.Max(l1.Start.X, l1.End.X),
                 Math.Min(l2.Start.X, l2.End.X), precision))
                return points;
            else if (Approximation.IsApproxGreaterThan(Math.Min(l1.Start.Y, l1.End.Y),
                Math.Max(l2.Start.Y, l2.End.Y), precision))
                return points;
            else if (Approximation.IsApproxLessThan(Math.Max(l1.Start.Y, l1.End.Y),
                Math.Min(l2.Start.Y, l2.End.Y), precision))
                return points;
            else if (CheckSameLine(l1, l2, precision))
            {
                // Overlap case: collect each segment's endpoints that lie on the other. If both
                // ends of l2 lie on l1, they already bound the overlap and are returned.
                if (l1.Contains(l2.Start, precision))
                    points.Add(l2.Start);
                if (l1.Contains(l2.End, precision))
                    points.Add(l2.End);

                if (points.Count == 2)
                    return points;

                if (l2.Contains(l1.Start, precision))
                    points.Add(l1.Start);
                if (l2.Contains(l1.End, precision))
                    points.Add(l1.End);
                // An endpoint shared by both segments is added once from each side, so Distinct
                // removes repeats that compare equal.
                return points.Distinct().ToList();
            }
            var point = new Point2D();
            // calculate intersection
            bool notParrallel;
            var lineA = new Line2D(l1.Start, l1.End);
            var lineB = new Line2D(l2.Start, l2.End);
            if (lineA.Intersects(lineB, out point, out notParrallel))
            {
                // A crossing within precision of an endpoint is replaced by that stored endpoint,
                // so a shared corner comes back exactly rather than as a rounded copy.
                if (Approximation.IsApproxEqualTo(point, l1.Start, precision))
                    point = l1.Start;
                else if (Approximation.IsApproxEqualTo(point, l1.End, precision))
                    point = l1.End;
                else if (Approximation.IsApproxEqualTo(point, l2.Start, precision))
                    point = l2.Start;
                else if (Approximation.IsApproxEqualTo(point, l2.End, precision))
                    point = l2.End;

                // The crossing of the two infinite lines may fall beyond either segment's ends, so
                // it counts only when both segments contain it.
                if(!l1.Contains(point, precision) || !l2.Contains(point, precision))
                    return points;
                points.Add(point);
            }
            return points;

        }

        public static Rectangle2D GetRectangle(this Point2D center, double width, double height)
        {
            var rect = new Rectangle2D(center, default(Size2D));
            rect.Inflate(width / 2, height / 2);
            return rect;
        }
        public static System.Drawing.RectangleF GetRectangle(this System.Drawing.PointF center, float width, float height)
        {
            // RectangleF.Inflate pushes each edge outward, so a 4 by 2 request at (10,10) gives X
            // 8, Y 9, width 4, height 2.
            var rect = new System.Drawing.RectangleF(center, new System.Drawing.SizeF());
            rect.Inflate(width / 2, height / 2);
            return rect;
        }
        public static Point2D GetProjection(Point2D start, Point2D end, Point2D p)
        {
            var ap = new Point2D(p.X - start.X, p.Y - start.Y);
            var ab = new Point2D(end.X - start.X, end.Y - start.Y);
            
            var ab2 = ab.X * ab.X + ab.Y * ab.Y;
            var apAb = ap.X * ab.X + ap.Y * ab.Y;
            // t is the position along start-end and is not clamped, so the result may lie beyond
            // the segment. Example: start (0,0), end (2,0), p (1,3) gives ab2 4, apAb 2, t 0.5,
            // result (1,0). If start equals end, t is 0/0, which is NaN.
            var t = apAb / ab2;

            // Calculate the projection point
            return new Point2D(start.X + ab.X * t, start.Y + ab.Y * t);
        }
        public static bool IsClockwise(Point2D p1, Point2D p2, Point2D p3)
        {
            Point2D ba = new Point2D(p2.X - p1.X, p2.Y - p1.Y);
            Point2D bc = new Point2D(p3.X - p1.X, p3.Y - p1.Y);
            // Sign of the cross product of p2-p1 and p3-p1: (0,0), (1,0), (0,-1) gives 1*-1 - 0*0
            // = -1, which is clockwise with y pointing up. Collinear points are not clockwise.
            return Approximation.IsApproxLessThan(ba.X * bc.Y - ba.Y * bc.X, 0);
        }
        public static Point2D GetPointAtAngle(Point2D center, double radius, double angle)
        {
            // The angle is in radians because Math.Cos and Math.Sin take radians; angle 0 gives
            // (center.X + radius, center.Y).
            return new Point2D(center.X + radius * Math.Cos(angle), center.Y + radius * Math.Sin(angle));
        }
    }
}
