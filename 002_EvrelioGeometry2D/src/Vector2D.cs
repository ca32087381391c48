namespace Evrelio.Geometry2D
{
  using System;

  /// <summary>
  /// A displacement in world coordinates, such as the difference of two points.
  /// </summary>
  [Serializable]
  public struct Vector2D
  {
    #region Fields
    private double x;
    private double y;
    #endregion

    #region Properties
    public double X
    {
      get { return this.x; }
    }

    public double Y
    {
      get { return this.y; }
    }
    #endregion

    #region LifeCycle
    public Vector2D(double x, double y)
    {
      this.x = x;
      this.y = y;
    }
    #endregion

    #region Methods
    public double GetLength()
    {
      return Math.Sqrt(this.GetLengthSquared());
    }

    public double GetLengthSquared()
    {
      return (this.x * this.x) + (this.y * this.y);
    }

    /// <summary>
    /// Gets the direction in radians from +X, in the range [-π, π] as given by Atan2.
    /// </summary>
    public double GetAngle()
    {
      return Math.Atan2(this.y, this.x);
    }

    public double Dot(Vector2D other)
    {
      return (this.x * other.x) + (this.y * other.y);
    }

    /// <summary>
    /// Gets the signed angle in radians that turns <paramref name="a"/> onto <paramref name="b"/>,
    /// in the range [-π, π]; positive means counter-clockwise.
    /// </summary>
    public static double GetAngle(Vector2D a, Vector2D b)
    {
      double cross = (a.x * b.y) - (a.y * b.x);
      return Math.Atan2(cross, a.Dot(b));
    }
    #endregion

    #region Operators
    public static Vector2D operator *(double factor, Vector2D v)
    {
      return new Vector2D(factor * v.x, factor * v.y);
    }

    public static Vector2D operator /(Vector2D v, double divisor)
    {
      return new Vector2D(v.x / divisor, v.y / divisor);
    }
    #endregion
  }
}
