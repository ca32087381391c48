namespace Evrelio.Geometry2D
{
  using System.Collections.Generic;
  using System.Drawing.Drawing2D;

  /// <summary>
  /// A shape a slice is made of: Segment2D, Arc2D or Circle2D.
  /// </summary>
  public interface IShape2D
  {
    bool IsOnOutline(Point2D point);

    bool IsOnOutline(Point2D point, double precision);

    /// <summary>
    /// Appends the outline to the path, in view-port coordinates; a null transformer keeps the
    /// world coordinates.
    /// </summary>
    void AppendToPath(GraphicsPath path, IViewPortTransformer transformer = null);

    Rectangle2D GetBounds();

    /// <summary>
    /// Gets the points where the outlines meet. Never null: no intersection gives an empty list.
    /// </summary>
    List<Point2D> Intersects(IShape2D other, double precision);
  }
}
