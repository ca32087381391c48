/*
 * Exercises the geometry library end to end through its public surface: circle and arc
 * intersections, slicing and de-duplicating slice lists, the point snapper, the
 * approximate-comparison helpers and the Viewer2D coordinate transform. The small helpers P, Near,
 * Rect and Has keep the assertions short, and Rect rounds to nine decimals so floating-point noise
 * does not fail an exact comparison. The viewer tests host a real control and raise its protected
 * mouse handlers by reflection, so no actual input is needed.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

// Viewer2D is a WinForms control; keep every test on one thread at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Evrelio.Geometry2D.Tests
{
  public class Geometry2DTests
  {
    private static Point2D P(double x, double y) { return new Point2D(x, y); }

    /// <summary>
    /// Passes when the two points agree within the tolerance; on failure the message shows the
    /// actual coordinates.
    /// </summary>
    private static void Near(Point2D expected, Point2D actual, double tolerance = 1e-6)
    {
      Assert.True(expected.IsApproxEqualTo(actual, tolerance), actual.X + ", " + actual.Y);
    }

    private static void Rect(double x, double y, double w, double h, Rectangle2D r)
    {
      Assert.Equal(new[] { x, y, w, h }, new[] { r.X, r.Y, r.Width, r.Height }.Select(o => Math.Round(o, 9)));
    }

    /// <summary>
    /// True when any point in the sequence is within 1e-6 of p, so intersection results can be
    /// checked without relying on their order.
    /// </summary>
    private static bool Has(IEnumerable<Point2D> points, Point2D p) { return points.Any(o => o.IsApproxEqualTo(p, 1e-6)); }

    [Fact]
    public void Circle_DistanceOutlineIntersectionsSplitBounds()
    {
      var c = new Circle2D(0, 0, 5);
      // (6, 8) is 10 from the centre, so it lies 5 outside the radius-5 outline; the centre itself
      // is also 5 from the outline.
      Assert.Equal(5, c.GetDistance(P(6, 8)), 9);
      Assert.Equal(5, c.GetDistance(P(0, 0)));
      Assert.True(c.IsOnOutline(P(3, 4)));
      Assert.False(c.IsOnOutline(P(3, 4.1)));
      Assert.True(c.IsOutlineExtend(new Arc2D(P(0, 0), 5, 1, 2)));

      // The line y = 3 meets x² + 9 = 25 at x = ±4; y = 5 touches at one point and y = 6 misses.
      var line = c.GetIntersections(new Line2D(P(-10, 3), P(10, 3)));
      Assert.True(line.Length == 2 && Has(line, P(4, 3)) && Has(line, P(-4, 3)));
      Assert.Single(c.GetIntersections(new Line2D(P(-10, 5), P(10, 5))));
      Assert.Empty(c.GetIntersections(new Line2D(P(-10, 6), P(10, 6))));
      // The segment from the centre to (10, 0) leaves the circle once, at (5, 0); the short
      // segment stays inside, and the asserted result for that case is null rather than an empty
      // array.
      Assert.Single(c.GetIntersections(new Segment2D(P(0, 0), P(10, 0))));
      Assert.Null(c.GetIntersections(new Segment2D(P(0, 0), P(1, 0))));

      Assert.Equal(2, c.Intersects(new Segment2D(P(-10, 3), P(10, 3)), 1e-7).Count);
      // Circles of radius 5 centred 8 apart meet at x = 4, and 16 + y² = 25 gives y = ±3.
      var circles = c.Intersects(new Circle2D(8, 0, 5), 1e-7);
      Assert.True(circles.Count == 2 && Has(circles, P(4, 3)) && Has(circles, P(4, -3)));
      // Only the upper half of the other circle is there: one crossing.
      var arc = c.Intersects(new Arc2D(P(8, 0), 5, Math.PI / 2, Math.PI), 1e-7);
      Assert.Single(arc);
      Near(P(4, 3), arc[0]);
      Point2D[] pts; bool overlap;
      // Two identical circles are reported through the overlap flag.
      Circle2D.GetIntersections(c, new Circle2D(0, 0, 5), out pts, out overlap);
      Assert.True(overlap);

      // Splitting at angles π/2 and 0 gives two arcs, the second closing the turn at 2π.
      var arcs = c.Split(new List<Point2D> { P(0, 5), P(5, 0) });
      Assert.Equal(2, arcs.Count);
      Assert.Equal(Math.PI / 2, arcs[0].EndAngle, 9);
      Assert.Equal(2 * Math.PI, arcs[1].EndAngle, 9);
      // Centre (1, 2) with radius 3 spans x from -2 to 4 and y from -1 to 5.
      var b = new Circle2D(1, 2, 3).GetBounds();
      Rect(-2, -1, 6, 6, b);
    }

    [Fact]
    public void SliceHelper_SlicesAtIntersectionsAndRemovesDuplicatesAndZeroLength()
    {
      // The horizontal and vertical segments cross at (5, 0); the radius-3 circle crosses them at
      // (2, 0), (8, 0), (5, ±3); the fourth entry duplicates the first and the fifth has zero
      // length.
      var list = new List<Slice2D>
      {
        new Slice2D(P(0, 0), P(10, 0)), new Slice2D(P(5, -5), P(5, 5)), new Slice2D(P(5, 0), 3),
        new Slice2D(P(0, 0), P(10, 0)), new Slice2D(P(1, 1), P(1, 1)),
      };
      list.Slice();
      // Each segment is cut into 4 pieces and the circle into 4 open arcs, 12 in all; the
      // duplicate and the zero-length slice are gone.
      Assert.Equal(12, list.Count);
      Assert.Equal(4, list.Count(o => o.IsCircleArc && !o.IsClosed));
      // The surviving pieces add up to two length-10 segments plus the circumference 6π.
      Assert.Equal(20 + 6 * Math.PI, list.Sum(o => o.GetLength()), 6);
      var b = list.GetBounds();
      Rect(0, -5, 10, 10, b);

      // The second start lies 1e-9 from the first end; after FixPoints the two coincide exactly.
      var fix = new List<Slice2D> { new Slice2D(P(0, 0), P(1, 0)), new Slice2D(P(1 + 1e-9, 0), P(2, 0)) };
      fix.FixPoints();
      Assert.True(fix[1].Start == P(1, 0));
    }

    [Fact]
    public void Slice_ArcLengthContainmentIntersectionsAndSplit()
    {
      var arc = new Slice2D(P(0, 0), 2, 0, Math.PI / 2);
      // A quarter turn of radius 2 is 2 · π/2 = π long.
      Assert.Equal(Math.PI, arc.GetLength(), 9);
      Assert.True(arc.Contains(P(0, 2)));
      Assert.False(arc.Contains(P(0, -2)));
      var b = arc.GetBounds();
      Rect(0, 0, 2, 2, b);
      Assert.True(arc.ContainedIn(new Rectangle2D(-1, -1, 4, 4)));
      Assert.True(arc.IntersectsWith(new Rectangle2D(1, 1, 5, 5)));
      Assert.False(arc.IntersectsWith(new Rectangle2D(5, 5, 1, 1)));
      // A full unit circle counts as intersecting a rectangle that crosses its outline even though
      // no corner of the rectangle lies on it.
      Assert.True(new Slice2D(P(0, 0), 1).IntersectsWith(new Rectangle2D(0.5, -2, 1, 4)));

      var seg = new Slice2D(P(-5, 1), P(5, 1));
      var cut = seg.Intersects(arc);
      Assert.Single(cut);
      // On radius 2 at height 1, x = √(4 − 1) = √3, at angle π/6 since sin = 1/2.
      Near(P(Math.Sqrt(3), 1), cut[0]);
      var arcPieces = arc.Split(cut);
      Assert.Equal(2, arcPieces.Count);
      Assert.Equal(Math.PI / 6, arcPieces[0].EndAngle, 9);
      // Three points, one of them the segment's own end (5, 1), give three pieces, so an end point
      // adds no empty piece.
      Assert.Equal(3, seg.Split(new List<Point2D> { P(2, 1), P(-2, 1), P(5, 1) }).Count);

      // Mirrored and flipped arcs keep their quarter turn.
      var quarter = new Slice2D(P(0, 0), 1, 0, Math.PI / 2);
      quarter.ReverseYCoordinates();
      Assert.Equal(Math.PI / 2, quarter.GetLength(), 9);
      Assert.True(quarter.Contains(P(0, -1)) && !quarter.Contains(P(0, 1)));
      quarter.FlipDirection();
      Assert.Equal(Math.PI / 2, quarter.GetLength(), 9);
      Near(P(0, -1), quarter.GetStartPoint());
      Assert.True(quarter.Contains(P(Math.Sqrt(0.5), -Math.Sqrt(0.5))));
    }

    [Fact]
    public void SliceHelper_TranslateScaleReverseRotate()
    {
      // The list mixes two segments and a radius-1 circle so both kinds are moved and scaled.
      var list = new List<Slice2D> { new Slice2D(P(0, 0), P(10, 0)), new Slice2D(P(0, 0), P(0, 5)), new Slice2D(P(2, 2), 1) };
      list.Translate(1, 1);
      list.Scale(2);
      // Translate runs before Scale: (10, 0) → (11, 1) → (22, 2) and the centre (2, 2) → (3, 3) →
      // (6, 6), with the radius doubled to 2.
      Assert.True(list[0].End == P(22, 2) && list[2].Center == P(6, 6) && list[2].CircleRadius == 2);
      list.ReverseYCoordinates();
      // (0, 5) became (2, 12) above, so mirroring Y gives (2, -12).
      Assert.True(list[1].End == P(2, -12));
      // Assert.Throws demands exactly System.Exception, not a subclass.
      Assert.Throws<Exception>(() => list.Scale(0));

      var rot = new List<Slice2D> { new Slice2D(P(0, 0), P(10, 0)), new Slice2D(P(0, 0), P(0, 5)) };
      // Rotating the 10-by-5 pair swaps the bounding box to 5 wide and 10 high.
      var r = rot.Rotate90CW();
      Rect(0, 0, 5, 10, r);
      Assert.True(rot[0].Start == P(5, 0) && rot[0].End == P(5, 10) && rot[1].End == P(0, 0));
    }

    [Fact]
    public void RemoveDuplicates_UsesPrecisionForArcMidPoints()
    {
      // The two arcs differ by 1e-4 in centre, under the 1e-3 precision passed in, so they count
      // as duplicates.
      var list = new List<Slice2D> { new Slice2D(P(0, 0), 5, 0, 1), new Slice2D(P(0, 1e-4), 5, 0, 1) };
      list.RemoveDuplicates(1e-3);
      Assert.Single(list);
    }

    /// <summary>
    /// A slice subclass that reports removal priority 1.
    /// </summary>
    private class Adorner : Slice2D
    {
      public Adorner(Point2D start, Point2D end) : base(start, end) { }
      public override int GetRemovalPriority() { return 1; }
    }

    [Fact]
    public void RemoveDuplicates_RemovesTheHigherPriority()
    {
      // Both slices cover the same span; only the plain slice is left, so the entry with the
      // higher removal priority is the one dropped.
      var list = new List<Slice2D> { new Adorner(P(0, 0), P(10, 0)), new Slice2D(P(0, 0), P(10, 0)) };
      list.RemoveDuplicates();
      Assert.IsNotType<Adorner>(Assert.Single(list));
    }

    [Fact]
    public void CircleSegmentIntersection_UsesPrecisionAtSegmentEnds()
    {
      // The segment stops 5e-5 short of the radius-5 circle: a precision of 1e-4 still counts the
      // touch, 1e-7 does not.
      var seg = new Slice2D(P(0, 0), P(4.99995, 0));
      Assert.Single(seg.Intersects(new Slice2D(P(0, 0), 5), 1e-4));
      Assert.Empty(seg.Intersects(new Slice2D(P(0, 0), 5), 1e-7));
    }

    [Fact]
    public void Snapper_SnapsToPointsLinesAxesIntersectionsAndGrid()
    {
      var slices = new List<Slice2D> { new Slice2D(P(0, 0), P(100, 0)), new Slice2D(P(50, -50), P(50, 50)) };
      // Builds a snapper with no viewer and a grid of 10 for whichever snapping types are passed.
      Func<Point2DSnappingType, Point2DSnapper> make = t => new Point2DSnapper(null, new SnappingOptions(t) { GridSize = 10 });
      var ends = make(Point2DSnappingType.StartPoint | Point2DSnappingType.EndPoint | Point2DSnappingType.MiddlePoint);

      // (98, 3) is near the end (100, 0); SourcePoint keeps the raw cursor position.
      var info = ends.Snap(slices, new PointF(98, 3));
      Assert.Equal(Point2DSnappingType.EndPoint, info.SnappingType);
      Assert.True(info.TargetPoint == P(100, 0) && info.SourcePoint == P(98, 3));
      Assert.Equal(Point2DSnappingType.StartPoint, ends.Snap(slices, new PointF(2, -1)).SnappingType);
      Assert.Equal(Point2DSnappingType.MiddlePoint, ends.Snap(slices, new PointF(52, 1)).SnappingType);
      // Far from every end and midpoint the cursor is returned unchanged with type None.
      info = ends.Snap(slices, new PointF(25, 30));
      Assert.True(info.SnappingType == Point2DSnappingType.None && info.TargetPoint == P(25, 30));

      info = make(Point2DSnappingType.Line).Snap(slices, new PointF(30, 4));
      Assert.True(info.SnappingType == Point2DSnappingType.Line && info.TargetPoint == P(30, 0));
      // A quarter arc of radius 10 from 1.5π to 2π; the snapped target must lie on its circle.
      var arcs = new List<Slice2D> { new Slice2D(P(0, 0), 10, 1.5 * Math.PI, 2 * Math.PI) };
      info = make(Point2DSnappingType.Line).Snap(arcs, new PointF(6, -9));
      Assert.Equal(Point2DSnappingType.Line, info.SnappingType);
      Assert.Equal(10, (info.TargetPoint - P(0, 0)).GetLength(), 6);

      // The cursor (52, 45) is near both x = 50 and y = 50, taken from the vertical segment's top
      // end, so both axis flags are set.
      info = make(Point2DSnappingType.HorizontalAxis | Point2DSnappingType.VerticalAxis).Snap(slices, new PointF(52, 45));
      Assert.Equal(Point2DSnappingType.HorizontalAxis | Point2DSnappingType.VerticalAxis, info.SnappingType);
      Assert.True(info.TargetPoint == P(50, 50));

      info = make(Point2DSnappingType.Intersections).Snap(slices, new PointF(53, 4), null);
      Assert.True(info.SnappingType == Point2DSnappingType.Intersections && info.TargetPoint == P(50, 0));
      // (32, 67) rounds to the nearest multiples of 10.
      info = make(Point2DSnappingType.Grid).Snap(slices, new PointF(32, 67), null);
      Assert.True(info.SnappingType == Point2DSnappingType.Grid && info.TargetPoint == P(30, 70));
      // A hit on a bare point is reported as StartPoint.
      info = make(Point2DSnappingType.Point).Snap(new[] { P(10, 10), P(40, 40) }, new PointF(12, 9));
      Assert.True(info.SnappingType == Point2DSnappingType.StartPoint && info.TargetPoint == P(10, 10));
    }

    [Fact]
    public void Snapper_AlignmentTypesAndZoomedTolerance()
    {
      var slices = new List<Slice2D> { new Slice2D(P(0, 10), P(100, 10)) };
      var opts = new SnappingOptions(Point2DSnappingType.Line | Point2DSnappingType.Horizontal | Point2DSnappingType.Vertical);
      // The reference point (20, 0) gives the vertical x = 20, which meets the line y = 10 at (20,
      // 10), and both flags are reported.
      var info = new Point2DSnapper(null, opts).Snap(slices, new PointF(21, 11), P(20, 0));
      Assert.Equal(Point2DSnappingType.Line | Point2DSnappingType.Vertical, info.SnappingType);
      Assert.True(info.TargetPoint == P(20, 10));

      // At zoom 10 a world gap of 2 is 20 pixels, beyond the 10-pixel tolerance.
      using (var viewer = new Viewer2D { ZoomFactor = 10 })
      {
        var snapper = new Point2DSnapper(viewer, new SnappingOptions(Point2DSnappingType.Horizontal));
        Assert.Equal(Point2DSnappingType.None, snapper.Snap(slices, new PointF(300, 20), P(0, 0)).SnappingType);
        // (300, 5) is 0.5 world units off y = 0, 5 pixels at zoom 10, so it aligns with the
        // reference point's height at (30, 0).
        info = snapper.Snap(slices, new PointF(300, 5), P(0, 0));
        Assert.True(info.SnappingType == Point2DSnappingType.Horizontal && info.TargetPoint == P(30, 0));
      }
    }

    [Fact]
    public void Snapper_AxisMissFallsThroughPointHitAndCrossingKept()
    {
      // No axis alignment near: line snapping is still tried.
      var diagonal = new List<Slice2D> { new Slice2D(P(0, 0), P(100, 100)) };
      var axisLine = new Point2DSnapper(null, new SnappingOptions(Point2DSnappingType.HorizontalAxis | Point2DSnappingType.Line));
      // With a null reference point no axis can match, and projecting (52, 48) onto y = x gives
      // (50, 50).
      var info = axisLine.Snap(diagonal, new PointF(52, 48), null);
      Assert.True(info.SnappingType == Point2DSnappingType.Line && info.TargetPoint == P(50, 50));
      Assert.Equal(Point2DSnappingType.Line, axisLine.Snap(diagonal, new PointF(52, 48)).SnappingType);

      // An axis aligned with the snapped point keeps that point.
      info = new Point2DSnapper(null, new SnappingOptions(Point2DSnappingType.Point | Point2DSnappingType.HorizontalAxis)).Snap(new[] { P(10, 10), P(40, 40) }, new PointF(12, 9));
      Assert.True(info.SnappingType == (Point2DSnappingType.StartPoint | Point2DSnappingType.HorizontalAxis) && info.TargetPoint == P(10, 10));

      // The drawn slice snaps to where it crosses another, not to the cursor's projection.
      var vertical = new List<Slice2D> { new Slice2D(P(50, -50), P(50, 50)) };
      // Projection onto the vertical would give (50, 3); the drawn slice along y = 0 crosses it at
      // (50, 0) instead.
      info = new Point2DSnapper(null, new SnappingOptions(Point2DSnappingType.Line)).Snap(vertical, new Slice2D(P(0, 0), P(60, 0)), new PointF(52, 3));
      Assert.True(info.SnappingType == Point2DSnappingType.Line && info.TargetPoint == P(50, 0));
    }

    [Fact]
    public void ApproximationAndUtil2D()
    {
      // The assertions bound the default tolerance between 5e-8 and 2e-7.
      Assert.True(1.00000005.IsApproxEqualTo(1.0) && !1.0000002.IsApproxEqualTo(1.0));
      Assert.True(1.0000002.IsApproxGreaterThan(1.0) && !1.00000005.IsApproxGreaterThan(1.0));
      Assert.True(1.00000005.IsApproxLessThanOrEqual(1.0) && 1.00000005.IsApproxGreaterThanOrEqual(1.0));
      Assert.True(P(0, 0).IsApproxEqualTo(P(1e-7, 1e-7)));
      var a = new List<Point2D> { P(1, 2), P(3, 4) };
      // List comparison is element by element, so the same points in another order are not equal.
      Assert.True(a.IsApproxEqualTo(new List<Point2D> { P(1, 2), P(3, 4 + 1e-8) }) && !a.IsApproxEqualTo(new List<Point2D> { P(3, 4), P(1, 2) }));

      Assert.True(Util2D.CheckSameLine(P(0, 0), P(10, 10), P(2, 2), P(5, 5)));
      Assert.False(Util2D.CheckSameLine(P(0, 0), P(10, 10), P(2, 3), P(5, 5)));
      Assert.True(Util2D.CheckSameLine(P(1, 0), P(1, 5), P(1, 7), P(1, 9)));
      var s = new Segment2D(P(0, 0), P(10, 0));
      Assert.True(s.CheckSameLineByAngle(new Segment2D(P(0, 5), P(10, 5.5)), 1e-7));
      Assert.False(s.CheckSameLineByAngle(new Segment2D(P(0, 0), P(10, 1)), 1e-7));

      var cross = Util2D.GetSegmentIntersection(new Segment2D(P(0, 0), P(10, 10)), new Segment2D(P(0, 10), P(10, 0)), 1e-7);
      Assert.Single(cross);
      Near(P(5, 5), cross[0]);
      // Collinear overlapping segments return the two ends of the shared part, (5, 0) and (10, 0).
      var overlap = Util2D.GetSegmentIntersection(s, new Segment2D(P(5, 0), P(15, 0)), 1e-7);
      Assert.True(overlap.Count == 2 && Has(overlap, P(5, 0)) && Has(overlap, P(10, 0)));
      // These lines would meet at (2.5, 2.5), outside both segments, so nothing is returned; the
      // parallel pair also gives nothing.
      Assert.Empty(Util2D.GetSegmentIntersection(new Segment2D(P(0, 0), P(1, 1)), new Segment2D(P(5, 0), P(4, 1)), 1e-7));
      Assert.Empty(Util2D.GetSegmentIntersection(s, new Segment2D(P(0, 1), P(10, 1)), 1e-7));

      // (15, 2) projects to (15, 0) although that lies beyond the end (10, 0).
      Assert.True(Util2D.GetProjection(P(0, 0), P(10, 0), P(15, 2)) == P(15, 0));
      Assert.True(Util2D.IsClockwise(P(0, 0), P(1, 0), P(0, -1)));
      Assert.False(Util2D.IsClockwise(P(0, 0), P(1, 0), P(0, 1)));
      Near(P(1, 3), Util2D.GetPointAtAngle(P(1, 1), 2, Math.PI / 2));
      // A 4-by-2 rectangle centred on (5, 5) starts at (3, 4).
      var r = P(5, 5).GetRectangle(4, 2);
      Rect(3, 4, 4, 2, r);
    }

    /// <summary>
    /// The OnMouse* handlers are protected on Control, so they are found by name through reflection
    /// and given a one-click event.
    /// </summary>
    private static void Mouse(Control c, string method, MouseButtons button, int x, int y, int delta = 0)
    {
      typeof(Control).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(c, new object[] { new MouseEventArgs(button, 1, x, y, delta) });
    }

    [Fact]
    public void Viewer_ConvertsPansAndZooms()
    {
      // A shown form gives the viewer a real 600 by 400 client area.
      using (var form = new Form { ClientSize = new Size(600, 400) })
      {
        var v = new Viewer2D { Dock = DockStyle.Fill };
        form.Controls.Add(v);
        form.Show();
        v.ZoomFactor = 2;
        v.Offset = P(10, 20);
        IViewPortTransformer t = v;
        // The asserted values fit view = world · zoom + offset: (10·2 + 10, 20·2 + 20) = (30, 60),
        // and back (30 − 10)/2 = 10.
        Assert.Equal(new PointF(30, 60), t.ToViewPort(P(10, 20)));
        Assert.True(t.ToWorld(P(30, 60)) == P(10, 20));
        Assert.Equal(10f, t.ZoomToViewPort(5));
        // World x 0..10 and y 5..10 map to view x 10..30 and y 30..50, so the negative width still
        // yields width 20.
        Assert.Equal(new RectangleF(10, 30, 20, 10), t.ToViewPort(10, 5, -10, 5));
        var w = v.ToWorld(10, 20, 20, 10);
        Rect(0, 0, 10, 5, w);

        // A middle-button press starts panning and switches to the moving cursor.
        Mouse(v, "OnMouseDown", MouseButtons.Middle, 100, 100);
        Assert.Same(v.Theme.MovingCursor, v.Cursor);
        Mouse(v, "OnMouseMove", MouseButtons.Middle, 130, 90);
        // Moving by (30, -10) shifts the offset from (10, 20) to (40, 10).
        Assert.True(v.Offset == P(40, 10));
        Mouse(v, "OnMouseUp", MouseButtons.Middle, 130, 90);
        Mouse(v, "OnMouseMove", MouseButtons.None, 200, 200);
        Assert.True(v.Offset == P(40, 10));
        Assert.Same(v.Theme.NormalCursor, v.Cursor);
        // A left-button drag leaves the offset alone.
        Mouse(v, "OnMouseDown", MouseButtons.Left, 100, 100);
        Mouse(v, "OnMouseMove", MouseButtons.Left, 150, 150);
        Assert.True(v.Offset == P(40, 10));
        Mouse(v, "OnMouseUp", MouseButtons.Left, 150, 150);

        // The world point under the cursor must stay under it across the wheel zoom.
        var fixedPoint = v.ToWorld(200, 100);
        // One notch takes zoom 2 to 3, two notches down take 3 to 1, and from 0.2 one notch gives
        // 0.25, so the step is not a fixed amount.
        Mouse(v, "OnMouseWheel", MouseButtons.None, 200, 100, 120);
        Assert.Equal(3, v.ZoomFactor, 9);
        Near(fixedPoint, v.ToWorld(200, 100));
        Mouse(v, "OnMouseWheel", MouseButtons.None, 200, 100, -240);
        Assert.Equal(1, v.ZoomFactor, 9);
        v.ZoomFactor = 0.2;
        Mouse(v, "OnMouseWheel", MouseButtons.None, 200, 100, 120);
        Assert.Equal(0.25, v.ZoomFactor, 9);
      }
    }

    [Fact]
    public void Viewer_CenterBoundsCentresInClientArea()
    {
      using (var v = new Viewer2D { Bounds = new Rectangle(0, 40, 200, 100) })
      {
        // The private method is called by name with a 10 by 10 world rectangle on a 200 by 100
        // viewer.
        typeof(Viewer2D).GetMethod("CenterBounds", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(v, new object[] { new Rectangle2D(0, 0, 10, 10), 0.1, 100.0, 30, 10 });
        // The rectangle's centre (5, 5) lands at the client centre (100, 50).
        Assert.Equal(new PointF(100, 50), v.ToViewPort(P(5, 5)));
      }
    }
  }
}
