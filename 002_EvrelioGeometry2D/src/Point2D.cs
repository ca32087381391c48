/*
 * A mutable two-coordinate value type with exact equality, arithmetic with Vector2D and Size2D,
 * and conversions to and from System.Drawing points. Subtracting two points gives a Vector2D,
 * while adding or subtracting a vector gives a point, so offsets are carried as vectors and
 * positions as points. GetHashCode is built from the same two coordinates that == compares.
 */
namespace Evrelio.Geometry2D
{
  using System;
  using System.Drawing;

  /// <summary>
  /// A point in world coordinates. Mutable value type, like System.Drawing.PointF: changing X or
  /// Y on a copy leaves the original unchanged. Equality is exact; use Approximation for
  /// tolerant comparisons.
  /// </summary>
  [Serializable]
  public struct Point2D
  {
    #region Fields
    /// <summary>
    /// Equal to default(Point2D), which is (0, 0).
    /// </summary>
    public static readonly Point2D Empty = new Point2D();

    private double x;
    private double y;
    #endregion

    #region Properties
    public double X
    {
      get { return this.x; }
      set { this.x = value; }
    }

    public double Y
    {
      get { return this.y; }
      set { this.y = value; }
    }
    #endregion

    #region LifeCycle
    public Point2D(double x, double y)
    {
      this.x = x;
      this.y = y;
    }
    #endregion

    #region Methods
    public PointF ToPointF()
    {
      // Each coordinate is rounded to float precision, so very large or very precise values lose
      // digits.
      return new PointF(Convert.ToSingle(this.x), Convert.ToSingle(this.y));
    }

    public override bool Equals(object obj)
    {
      return obj is Point2D && this == (Point2D)obj;
    }

    public override int GetHashCode()
    {
      // Multiplying the y hash by 397 before the XOR makes swapped points such as (1, 2) and (2,
      // 1) usually hash differently.
      return this.x.GetHashCode() ^ (this.y.GetHashCode() * 397);
    }
    #endregion

    #region Operators
    public static bool operator ==(Point2D a, Point2D b)
    {
      // Exact double comparison: (0.1 + 0.2, 0) does not equal (0.3, 0), and a NaN coordinate
      // makes a point unequal to itself.
      return a.x == b.x && a.y == b.y;
    }

    public static bool operator !=(Point2D a, Point2D b)
    {
      return !(a == b);
    }

    public static Vector2D operator -(Point2D a, Point2D b)
    {
      // For example, (5, 3) minus (2, 1) gives the vector (3, 2), pointing from b to a.
      return new Vector2D(a.x - b.x, a.y - b.y);
    }

    public static Point2D operator +(Point2D p, Vector2D v)
    {
      return new Point2D(p.x + v.X, p.y + v.Y);
    }

    public static Point2D operator -(Point2D p, Vector2D v)
    {
      return new Point2D(p.x - v.X, p.y - v.Y);
    }

    public static Point2D operator +(Point2D p, Size2D size)
    {
      return new Point2D(p.x + size.Width, p.y + size.Height);
    }

    /// <summary>
    /// The position vector of the point, from the origin.
    /// </summary>
    public static explicit operator Vector2D(Point2D p)
    {
      return new Vector2D(p.x, p.y);
    }

    public static explicit operator Point2D(PointF p)
    {
      return new Point2D(p.X, p.Y);
    }

    public static explicit operator Point2D(Point p)
    {
      return new Point2D(p.X, p.Y);
    }
    #endregion
  }
}
