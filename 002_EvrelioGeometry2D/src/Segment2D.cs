namespace Evrelio.Geometry2D
{
  using System;
  using System.Collections.Generic;
  using System.Drawing.Drawing2D;

  /// <summary>
  /// A straight piece from Start to End.
  /// </summary>
  [Serializable]
  public struct Segment2D : IShape2D
  {
    #region Fields
    private Point2D start;
    private Point2D end;
    #endregion

    #region Properties
    public Point2D Start
    {
      get { return this.start; }
    }

    public Point2D End
    {
      get { return this.end; }
    }
    #endregion

    #region LifeCycle
    public Segment2D(Point2D start, Point2D end)
    {
      this.start = start;
      this.end = end;
    }
    #endregion

    #region Methods
    public double GetLength()
    {
      return this.GetDelta().GetLength();
    }

    public Vector2D GetDelta()
    {
      return this.end - this.start;
    }

    public bool Contains(Point2D point)
    {
      return this.Contains(point, Approximation.DefaultTolerance);
    }

    /// <summary>
    /// Determines whether the point lies on the segment, within precision of its nearest point.
    /// </summary>
    public bool Contains(Point2D point, double precision)
    {
      Vector2D delta = this.GetDelta();
      double lengthSquared = delta.GetLengthSquared();
      double t = lengthSquared == 0 ? 0 : (point - this.start).Dot(delta) / lengthSquared;
      t = Math.Max(0, Math.Min(1, t));

      Point2D nearest = this.start + (t * delta);
      return (point - nearest).GetLength() <= precision;
    }

    public bool ContainsProjection(Point2D point)
    {
      return this.ContainsProjection(point, Approximation.DefaultTolerance);
    }

    /// <summary>
    /// Determines whether the projection of the point on the segment's line falls between Start
    /// and End, within precision; the point itself may lie off the line.
    /// </summary>
    public bool ContainsProjection(Point2D point, double precision)
    {
      double length = this.GetLength();
      if (length == 0) return Approximation.IsApproxEqualTo(this.start, point, precision);

      // Signed distance of the projection from Start, along the segment.
      double along = (point - this.start).Dot(this.GetDelta()) / length;
      return along >= -precision && along <= length + precision;
    }

    public static bool Intersects(Segment2D a, Segment2D b)
    {
      return Util2D.GetSegmentIntersection(a, b, Approximation.DefaultTolerance).Count > 0;
    }

    public bool IsOnOutline(Point2D point)
    {
      return this.Contains(point);
    }

    public bool IsOnOutline(Point2D point, double precision)
    {
      return this.Contains(point, precision);
    }

    public void AppendToPath(GraphicsPath path, IViewPortTransformer transformer = null)
    {
      if (transformer == null) transformer = new VoidViewPortTransformer();

      path.AddLine(transformer.ToViewPort(this.start), transformer.ToViewPort(this.end));
    }

    public Rectangle2D GetBounds()
    {
      double left = Math.Min(this.start.X, this.end.X);
      double top = Math.Min(this.start.Y, this.end.Y);
      return new Rectangle2D(left, top, Math.Max(this.start.X, this.end.X) - left, Math.Max(this.start.Y, this.end.Y) - top);
    }

    /// <summary>
    /// Gets the intersections with a segment, an arc or a circle. Collinear overlapping segments
    /// give the ends of the overlap.
    /// </summary>
    public List<Point2D> Intersects(IShape2D other, double precision)
    {
      if (other is Segment2D) return Util2D.GetSegmentIntersection(this, (Segment2D)other, precision);
      if (other is Arc2D) return ((Arc2D)other).Intersects(this, precision);
      if (other is Circle2D) return ((Circle2D)other).Intersects(this, precision);

      return new List<Point2D>();
    }
    #endregion
  }
}
