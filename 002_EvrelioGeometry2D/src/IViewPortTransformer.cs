namespace Evrelio.Geometry2D
{
  using System.Drawing;

  /// <summary>
  /// Converts between world coordinates and view-port (screen) coordinates. Viewer2D implements
  /// it; VoidViewPortTransformer is the identity.
  /// </summary>
  public interface IViewPortTransformer
  {
    /// <summary>
    /// Converts a world length into view-port units.
    /// </summary>
    float ZoomToViewPort(double value);

    PointF ToViewPort(Point2D p);

    RectangleF ToViewPort(double x, double y, double width, double height);

    Point2D ToWorld(Point2D p);
  }
}
