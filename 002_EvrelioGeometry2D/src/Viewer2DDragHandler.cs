namespace Evrelio.Geometry2D
{
  using System.Drawing;

  /// <summary>
  /// Tracks a mouse drag in a Viewer2D, in client coordinates. Panning is one kind of drag, so
  /// IsDragging is true while IsPanning is.
  /// </summary>
  public class Viewer2DDragHandler
  {
    #region Properties
    public bool IsDragging { get; private set; }

    public bool IsPanning { get; private set; }

    public Point StartPoint { get; private set; }

    public Point EndPoint { get; private set; }
    #endregion

    #region Methods
    public void BeginPanning(Point location)
    {
      this.IsDragging = true;
      this.IsPanning = true;
      this.StartPoint = location;
      this.EndPoint = location;
    }

    /// <summary>
    /// Called on every mouse move; only a drag in progress records the point.
    /// </summary>
    public void UpdateEndPoint(Point location)
    {
      if (!this.IsDragging) return;
      this.EndPoint = location;
    }

    public void Stop()
    {
      this.IsDragging = false;
      this.IsPanning = false;
    }
    #endregion
  }
}
