namespace Evrelio.Geometry2D
{
  using System;

  /// <summary>
  /// An infinite line through Start and End.
  /// </summary>
  [Serializable]
  public struct Line2D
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

    public Point2D Origin
    {
      get { return this.start; }
    }

    public Vector2D Direction
    {
      get { return this.end - this.start; }
    }
    #endregion

    #region LifeCycle
    public Line2D(Point2D start, Point2D end)
    {
      this.start = start;
      this.end = end;
    }
    #endregion

    #region Methods
    /// <summary>
    /// Determines whether the point is within precision of the line. A line whose Start equals
    /// its End holds only that point.
    /// </summary>
    public bool Contains(Point2D point, double precision)
    {
      Vector2D direction = this.Direction;
      double length = direction.GetLength();
      if (length == 0) return Approximation.IsApproxEqualTo(this.start, point, precision);

      Vector2D delta = point - this.start;
      double distance = Math.Abs((direction.X * delta.Y) - (direction.Y * delta.X)) / length;
      return distance <= precision;
    }

    public bool Intersects(Line2D other, out Point2D intersection, out bool notParrallel)
    {
      bool isCollinear;
      notParrallel = this.Intersects(other, Approximation.DefaultTolerance, out intersection, out isCollinear);
      return notParrallel;
    }

    /// <summary>
    /// Gets the point where the lines cross. Parallel lines, collinear ones included, have no
    /// single crossing: the method returns false and leaves intersection at default(Point2D).
    /// </summary>
    public bool Intersects(Line2D other, double precision, out Point2D intersection, out bool isCollinear)
    {
      intersection = default(Point2D);
      isCollinear = false;

      Vector2D d1 = this.Direction;
      Vector2D d2 = other.Direction;
      double cross = (d1.X * d2.Y) - (d1.Y * d2.X);

      // The cross product is |d1|·|d2|·sin(angle), so this compares the sine with precision.
      if (Math.Abs(cross) <= precision * d1.GetLength() * d2.GetLength())
      {
        isCollinear = this.Contains(other.start, precision);
        return false;
      }

      Vector2D delta = other.start - this.start;
      double t = ((delta.X * d2.Y) - (delta.Y * d2.X)) / cross;
      intersection = this.start + (t * d1);
      return true;
    }
    #endregion
  }
}
