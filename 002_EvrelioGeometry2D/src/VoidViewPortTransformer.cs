namespace Evrelio.Geometry2D
{
  using System;
  using System.Drawing;

  /// <summary>
  /// The identity transformer: world and view-port coordinates are the same. Used when no
  /// transformer is given.
  /// </summary>
  public class VoidViewPortTransformer : IViewPortTransformer
  {
    #region Methods
    public float ZoomToViewPort(double value)
    {
      return Convert.ToSingle(value);
    }

    public PointF ToViewPort(Point2D p)
    {
      return p.ToPointF();
    }

    public RectangleF ToViewPort(double x, double y, double width, double height)
    {
      // Like Viewer2D, a negative width or height gives a rectangle with positive size.
      return new RectangleF(
          Convert.ToSingle(Math.Min(x, x + width)), Convert.ToSingle(Math.Min(y, y + height)),
          Convert.ToSingle(Math.Abs(width)), Convert.ToSingle(Math.Abs(height)));
    }

    public Point2D ToWorld(Point2D p)
    {
      return p;
    }
    #endregion
  }
}
