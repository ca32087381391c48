namespace Evrelio.Geometry2D
{
  using System;
  using System.Collections.Generic;
  using System.Drawing;
  using System.Drawing.Drawing2D;
  using System.Linq;

  /// <summary>
  /// A circle arc. Angles are in radians from +X and are not normalised: the arc runs from
  /// StartAngle to EndAngle, counter-clockwise when EndAngle is greater and clockwise when it is
  /// smaller (Slice2D.FlipDirection and ReverseYCoordinates store arcs that way). A sweep of 2π
  /// or more is the full circle.
  /// </summary>
  [Serializable]
  public struct Arc2D : IShape2D
  {
    #region Fields
    private Point2D center;
    private double radius;
    private double startAngle;
    private double endAngle;
    #endregion

    #region Properties
    public Point2D Center
    {
      get { return this.center; }
    }

    public double Radius
    {
      get { return this.radius; }
    }

    public double StartAngle
    {
      get { return this.startAngle; }
    }

    public double EndAngle
    {
      get { return this.endAngle; }
    }

    private bool IsFullCircle
    {
      get { return Approximation.IsApproxGreaterThanOrEqual(Math.Abs(this.endAngle - this.startAngle), 2 * Math.PI); }
    }
    #endregion

    #region LifeCycle
    public Arc2D(Point2D center, double radius, double startAngle, double endAngle)
    {
      this.center = center;
      this.radius = radius;
      this.startAngle = startAngle;
      this.endAngle = endAngle;
    }
    #endregion

    #region Methods
    public Point2D GetPointAtAngle(double angle)
    {
      return Util2D.GetPointAtAngle(this.center, this.radius, angle);
    }

    public Point2D GetStartPoint()
    {
      return this.GetPointAtAngle(this.startAngle);
    }

    public Point2D GetEndPoint()
    {
      return this.GetPointAtAngle(this.endAngle);
    }

    /// <summary>
    /// Determines whether the direction lies within the arc's sweep. Any angle is accepted, e.g.
    /// from (-π, π] or [0, 2π): it is brought into the sweep's turn first.
    /// </summary>
    public bool ContainsAngle(double angle)
    {
      if (this.IsFullCircle) return true;

      double offset = Arc2D.GetOffset(angle - Math.Min(this.startAngle, this.endAngle));
      // An offset just below a full turn is an angle just before the lower bound.
      return Approximation.IsApproxLessThanOrEqual(offset, Math.Abs(this.endAngle - this.startAngle))
          || Approximation.IsApproxEqualTo(offset, 2 * Math.PI);
    }

    /// <summary>
    /// Splits the arc at the points that lie strictly inside its sweep, in the arc's direction.
    /// Points at the ends, outside the sweep or repeated are ignored, so no point gives the arc
    /// itself as the only piece.
    /// </summary>
    public List<Arc2D> Split(List<Point2D> points)
    {
      double sweep = Math.Abs(this.endAngle - this.startAngle);
      double direction = this.endAngle < this.startAngle ? -1 : 1;

      var offsets = new List<double>();
      foreach (var p in points)
      {
        double angle = (p - this.center).GetAngle();
        double offset = Arc2D.GetOffset(direction * (angle - this.startAngle));
        if (Approximation.IsApproxGreaterThan(offset, 0) && Approximation.IsApproxLessThan(offset, sweep))
          offsets.Add(offset);
      }

      var arcs = new List<Arc2D>();
      double previous = 0;
      foreach (var offset in offsets.OrderBy(o => o))
      {
        if (Approximation.IsApproxEqualTo(offset, previous)) continue;

        arcs.Add(new Arc2D(this.center, this.radius, this.startAngle + (direction * previous), this.startAngle + (direction * offset)));
        previous = offset;
      }

      arcs.Add(new Arc2D(this.center, this.radius, this.startAngle + (direction * previous), this.endAngle));
      return arcs;
    }

    public bool IsOnOutline(Point2D point)
    {
      return this.IsOnOutline(point, Approximation.DefaultTolerance);
    }

    public bool IsOnOutline(Point2D point, double precision)
    {
      return Approximation.IsApproxEqualTo(this.radius, MathUtil.GetLength(this.center, point), precision)
          && this.IsWithinSweep(point, precision);
    }

    public void AppendToPath(GraphicsPath path, IViewPortTransformer transformer = null)
    {
      if (transformer == null) transformer = new VoidViewPortTransformer();

      RectangleF rect = transformer.ToViewPort(this.center.X - this.radius, this.center.Y - this.radius, 2 * this.radius, 2 * this.radius);
      // GDI+ measures angles in degrees, clockwise on screen, which is the world's counter-clockwise
      // with Y pointing down; a negative sweep runs the other way.
      path.AddArc(rect, Convert.ToSingle(MathUtil.ToDegrees(this.startAngle)), Convert.ToSingle(MathUtil.ToDegrees(this.endAngle - this.startAngle)));
    }

    public Rectangle2D GetBounds()
    {
      // The ends, plus each axis extreme (0, π/2, π, 3π/2) the sweep passes.
      var points = new List<Point2D>() { this.GetStartPoint(), this.GetEndPoint() };
      for (int i = 0; i < 4; i++)
      {
        if (this.ContainsAngle(i * Math.PI / 2)) points.Add(this.GetPointAtAngle(i * Math.PI / 2));
      }

      return points.GetBounds();
    }

    /// <summary>
    /// Gets the intersections with a segment, an arc or a circle. Arcs on the same circle give
    /// the ends of their overlap.
    /// </summary>
    public List<Point2D> Intersects(IShape2D other, double precision)
    {
      if (other is Segment2D) return this.IntersectsSegment((Segment2D)other, precision);
      if (other is Arc2D) return this.IntersectsArc((Arc2D)other, precision);
      if (other is Circle2D)
      {
        var circle = (Circle2D)other;
        return this.IntersectsArc(new Arc2D(circle.Center, circle.Radius, 0, 2 * Math.PI), precision);
      }

      return new List<Point2D>();
    }

    public Point2D[] GetIntersections(Segment2D segment)
    {
      return this.IntersectsSegment(segment, Approximation.DefaultTolerance).ToArray();
    }

    /// <summary>
    /// Reduces an angle to [0, 2π).
    /// </summary>
    private static double GetOffset(double angle)
    {
      double offset = angle % (2 * Math.PI);
      return offset < 0 ? offset + (2 * Math.PI) : offset;
    }

    /// <summary>
    /// Determines whether the direction of the point from the center lies within the sweep; the
    /// end points are also matched by position, within precision.
    /// </summary>
    private bool IsWithinSweep(Point2D point, double precision)
    {
      return this.ContainsAngle((point - this.center).GetAngle())
          || Approximation.IsApproxEqualTo(point, this.GetStartPoint(), precision)
          || Approximation.IsApproxEqualTo(point, this.GetEndPoint(), precision);
    }

    private List<Point2D> IntersectsSegment(Segment2D segment, double precision)
    {
      var result = new List<Point2D>();
      // The circle's segment overload returns null when nothing is found.
      Point2D[] points = new Circle2D(this.center, this.radius).GetIntersections(segment, precision);
      if (points == null) return result;

      foreach (var p in points)
      {
        if (this.IsWithinSweep(p, precision)) result.Add(p);
      }
      return result;
    }

    private List<Point2D> IntersectsArc(Arc2D other, double precision)
    {
      var result = new List<Point2D>();
      Point2D[] points;
      bool overlap;
      Circle2D.GetIntersections(new Circle2D(this.center, this.radius), new Circle2D(other.center, other.radius), precision, out points, out overlap);

      if (overlap)
      {
        // Same circle: the overlap ends at the end points lying on the other arc. A full circle
        // has no end points of its own.
        var ends = new List<Point2D>();
        if (!other.IsFullCircle) ends.AddRange(new[] { other.GetStartPoint(), other.GetEndPoint() });
        if (!this.IsFullCircle) ends.AddRange(new[] { this.GetStartPoint(), this.GetEndPoint() });
        points = ends.ToArray();
      }
      if (points == null) return result;

      foreach (var p in points)
      {
        if (!this.IsWithinSweep(p, precision) || !other.IsWithinSweep(p, precision)) continue;
        if (!result.Any(o => Approximation.IsApproxEqualTo(o, p, precision))) result.Add(p);
      }
      return result;
    }
    #endregion
  }
}
