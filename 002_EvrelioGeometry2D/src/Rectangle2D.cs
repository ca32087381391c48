namespace Evrelio.Geometry2D
{
  using System;
  using System.Drawing;

  /// <summary>
  /// An axis-aligned rectangle in world coordinates, laid out like System.Drawing.RectangleF:
  /// (X, Y) is the corner with the smallest coordinates, Right = X + Width and
  /// Bottom = Y + Height. Mutable value type.
  /// </summary>
  [Serializable]
  public struct Rectangle2D
  {
    #region Fields
    public static readonly Rectangle2D Empty = new Rectangle2D();

    private double x;
    private double y;
    private double width;
    private double height;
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

    public double Width
    {
      get { return this.width; }
    }

    public double Height
    {
      get { return this.height; }
    }

    public double Left
    {
      get { return this.x; }
    }

    public double Top
    {
      get { return this.y; }
    }

    public double Right
    {
      get { return this.x + this.width; }
    }

    public double Bottom
    {
      get { return this.y + this.height; }
    }
    #endregion

    #region LifeCycle
    public Rectangle2D(double x, double y, double width, double height)
    {
      this.x = x;
      this.y = y;
      this.width = width;
      this.height = height;
    }

    public Rectangle2D(Point2D location, Size2D size)
      : this(location.X, location.Y, size.Width, size.Height)
    {
    }
    #endregion

    #region Methods
    /// <summary>
    /// Determines whether the point lies inside the rectangle or on its border.
    /// </summary>
    public bool Contains(Point2D point)
    {
      return point.X >= this.Left && point.X <= this.Right && point.Y >= this.Top && point.Y <= this.Bottom;
    }

    /// <summary>
    /// Grows the rectangle by dx on the left and right and by dy on the top and bottom, as
    /// RectangleF.Inflate does. Negative values shrink it.
    /// </summary>
    public void Inflate(double dx, double dy)
    {
      this.x -= dx;
      this.y -= dy;
      this.width += 2 * dx;
      this.height += 2 * dy;
    }
    #endregion

    #region Operators
    public static explicit operator Rectangle2D(Rectangle rect)
    {
      return new Rectangle2D(rect.X, rect.Y, rect.Width, rect.Height);
    }
    #endregion
  }
}
