/*
 * Implements a pannable, zoomable WinForms drawing surface that maps world coordinates to pixels
 * as pixel = Offset + world × ZoomFactor, with ToWorld as the inverse. Changing Offset or
 * ZoomFactor repaints the control. The mouse wheel steps the zoom through a sorted list of
 * standard levels and keeps the world point under the cursor fixed on screen. The middle button,
 * or Alt with the left button, pans by adding the mouse's screen delta to the offset saved at
 * mouse-down. Subclasses supply content through Draw, custom cursors through GetMouseCursor, and
 * extra mouse behaviour through the HandleMouse* hooks, which the mouse overrides call after
 * updating the drag state.
 */
#region Using directives

using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

#endregion

namespace Evrelio.Geometry2D
{
  public class Viewer2D : Control, IViewPortTransformer
  {
    /// <summary>
    /// Compares zoom percentages with a tolerance, so a value such as 100.0000001 produced by
    /// floating-point arithmetic still matches the 100 entry in BinarySearch.
    /// </summary>
    private class ZoomComparer : IComparer<double>
    {
      public int Compare(double x, double y)
      {
        if (Math.Abs(x - y) < 0.000001) return 0;
        return x.CompareTo(y);
      }
    }

    #region Private fields

    /// <summary>
    /// Translation in view-port pixels, added after scaling and not scaled itself.
    /// </summary>
    private Point2D _offset;
    private double _zoomFactor = 1.0;
    /// <summary>
    /// Panning anchor in screen coordinates, so the pan delta is measured in pixels independent of
    /// the current offset.
    /// </summary>
    private Point panningStart;
    private Point2D panningStartOffset;
    private System.ComponentModel.IContainer components = null;

    #endregion

    #region Protected properties

    protected Viewer2DDragHandler Dragging { get; set; }
    protected List<double> ZoomList { get; set; }

    #endregion

    #region Public properties
    public Viewer2DTheme Theme { get; private set; }

    #endregion

    #region Constructors and finalizers

    /// <summary>
    /// Default constructor for the <see cref="Viewer2D"/> control.
    /// </summary>
    public Viewer2D()
    {
      InitializeComponent();

      Dragging = new Viewer2DDragHandler();
      Theme = new Viewer2DTheme();

      // Double buffering with painting confined to WM_PAINT avoids flicker when Offset or
      // ZoomFactor changes trigger repeated Invalidate calls.
      SetStyle(ControlStyles.AllPaintingInWmPaint, true);
      SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
      SetStyle(ControlStyles.ContainerControl, false);
      SetStyle(ControlStyles.Selectable, true);
      SetStyle(ControlStyles.UserPaint, true);

      ZoomList = new List<double>() { 10, 15, 25, 50, 75, 100, 150, 300, 400, 600, 800, 1200, 1600, 2400, 3200 };
      // GetNextZoom binary-searches this list, so it must stay in ascending order.
      ZoomList.Sort();
    }

    #endregion

    #region Public methods
    public virtual Point2D Offset
    {
      get { return _offset; }
      set
      {
        _offset = value;
        Invalidate();
      }
    }

    [System.ComponentModel.DefaultValue(1.0)]
    public virtual double ZoomFactor
    {
      get { return _zoomFactor; }
      set
      {
        _zoomFactor = value;
        Invalidate();
      }
    }
    #endregion

    #region ZoomToViewPort
    /// <summary>
    /// Scales a world length to pixels without applying the offset, so it suits sizes and distances
    /// but not positions.
    /// </summary>
    public virtual float ZoomToViewPort(double value)
    {
      return Convert.ToSingle(value * ZoomFactor);
    }

    public virtual SizeF ZoomToViewPort(double width, double height)
    {
      return new SizeF(ZoomToViewPort(width), ZoomToViewPort(height));
    }

    public virtual SizeF ZoomToViewPort(Size2D size)
    {
      return ZoomToViewPort(size.Width, size.Height);
    }
    #endregion

    #region ToViewPort

    public virtual PointF ToViewPort(double x, double y)
    {
      return new PointF
      (
        Convert.ToSingle(Offset.X + ZoomToViewPort(x)),
        Convert.ToSingle(Offset.Y + ZoomToViewPort(y))
      );
    }

    public virtual PointF ToViewPort(Point2D p)
    {
      return ToViewPort(p.X, p.Y);
    }

    public virtual RectangleF ToViewPort(double x, double y, double width, double height)
    {
      var a = ToViewPort(x, y);
      var b = ToViewPort(x + width, y + height);

      // Min and Abs normalise the corners, giving a non-negative size even when width, height or
      // the zoom factor is negative.
      return new RectangleF
      (
        Math.Min(a.X, b.X), Math.Min(a.Y, b.Y),
        Math.Abs(b.X - a.X), Math.Abs(b.Y - a.Y)
      );
    }

    public virtual RectangleF ToViewPort(Rectangle2D rect)
    {
      return ToViewPort(rect.Left, rect.Top, rect.Width, rect.Height);
    }
    #endregion

    #region ZoomToWorld

    public virtual double ZoomToWorld(double value)
    {
      return value / ZoomFactor;
    }

    public virtual Size2D ZoomToWorld(double width, double height)
    {
      return new Size2D(ZoomToWorld(width), ZoomToWorld(height));
    }

    public virtual Size2D ZoomToWorld(Size2D size)
    {
      return ZoomToWorld(size.Width, size.Height);
    }

    #endregion

    #region ToWorld

    public virtual Point2D ToWorld(double x, double y)
    {
      // Exact inverse of ToViewPort(x, y): with Offset (10, 20) and zoom 2, pixel (30, 60) maps
      // back to world (10, 20).
      return new Point2D((x - Offset.X) / ZoomFactor, (y - Offset.Y) / ZoomFactor);
    }

    public virtual Point2D ToWorld(Point2D p)
    {
      return ToWorld(p.X, p.Y);
    }

    public virtual Rectangle2D ToWorld(double x, double y, double width, double height)
    {
      var a = ToWorld(x, y);
      var b = ToWorld(x + width, y + height);

      return new Rectangle2D
      (
        Math.Min(a.X, b.X), Math.Min(a.Y, b.Y),
        Math.Abs(b.X - a.X), Math.Abs(b.Y - a.Y)
      );
    }

    public virtual Rectangle2D ToWorld(Rectangle2D rect)
    {
      return ToWorld(rect.Left, rect.Top, rect.Width, rect.Height);
    }

    #endregion

    /// <summary>
    /// Each call creates a new Font whose size follows the zoom; base size 8, increment 2 and zoom
    /// 1.5 give 15 points.
    /// </summary>
    public virtual Font GetTextFont(double increment = 0.0, FontStyle style = FontStyle.Regular)
    {
      var size = (Font.Size + increment) * ZoomFactor;
      return new Font(Font.FontFamily, Convert.ToSingle(size), style);
    }

    protected virtual void CenterBounds(Rectangle2D drawingBounds, double minZoom, double maxZoom, int spacing = 30, int spacingPercent = 10)
    {
      // Offset must be zero here because the ToWorld call below uses it; otherwise the computed
      // map centre would carry the previous pan.
      ZoomFactor = 1.0;
      Offset = new Point2D(0, 0);

      // Takes in account a margin of 30 pixels around the viewer, or 10% of the view area
      var innerBounds = (Rectangle2D)ClientRectangle;
      // Negative so that Inflate removes a margin: the smaller of the fixed spacing and
      // spacingPercent of the shorter client side, e.g. min(30, 40, 30) = 30 for a 400×300 client.
      var area = -Math.Min(spacing, Math.Min(innerBounds.Width * spacingPercent / 100.0, innerBounds.Height * spacingPercent / 100.0));
      innerBounds.Inflate(area, area);

      // Compute the zoom factor, insuring it's valid
      var zoom = maxZoom;
      // Zero-sized dimensions are skipped to avoid dividing by zero, so a point-like drawing gets
      // maxZoom; the minZoom clamp below wins over the fit.
      if (drawingBounds.Width > 0) zoom = Math.Min(zoom, innerBounds.Width / drawingBounds.Width);
      if (drawingBounds.Height > 0) zoom = Math.Min(zoom, innerBounds.Height / drawingBounds.Height);
      if (zoom < minZoom) zoom = minZoom;
      ZoomFactor = zoom;

      // Compute the center of bounds
      var mapCenter = ToWorld(innerBounds.X + innerBounds.Width / 2, innerBounds.Y + innerBounds.Height / 2);
      var boundsCenter = new Point2D(drawingBounds.Left + drawingBounds.Width / 2, drawingBounds.Top + drawingBounds.Height / 2).ToPointF();
      // Offset becomes zoom × (mapCenter − boundsCenter), which equals the inner centre minus zoom
      // × boundsCenter, so ToViewPort(boundsCenter) lands on the centre of the inner area.
      Offset = new Point2D(ZoomToViewPort(mapCenter.X - boundsCenter.X), ZoomToViewPort(mapCenter.Y - boundsCenter.Y));

      // Force a repaint
      Invalidate();
    }

    public virtual void CenterDrawings()
    {
    }

    public virtual void MoveDrawing(Point2D startOffset, double dx, double dy)
    {
      Offset = new Point2D(startOffset.X + dx, startOffset.Y + dy);
      Invalidate();
    }

    protected virtual Cursor GetMouseCursor(Point location)
    {
      return null;
    }

    protected virtual void UpdateCursor(Point location)
    {
      // Leaves the cursor alone during a drag so the moving cursor set at mouse-down stays
      // visible.
      if (Dragging.IsDragging) return;
      Cursor = GetMouseCursor(location) ?? Theme.NormalCursor;
    }

    #region Mouse wheel zoom in/out
    protected virtual bool IsZoomingPattern(MouseEventArgs e)
    {
      return true;
    }

    protected override void OnMouseWheel(MouseEventArgs e)
    {
      base.OnMouseWheel(e);

      if (IsZoomingPattern(e))
      {
        HandleZoom(this, e);
      }
    }

    protected virtual double GetNextZoom(double zoom, int tics)
    {
      // tics counts wheel notches; positive zooms in, negative zooms out, and zero leaves the zoom
      // unchanged.
      if (tics == 0) return zoom;

      // Take a snapshot of the present zoom value
      // Zoom values multiplied by 100 are stored in a list
      // The standard zoom levels in the list are 10, 15, 25, 50, 75, 100, 150, 300, 400, 600, 800, 1200, 1600, 2400 and 3200.
      // The list is sorted so we can do a binary search
      // If present zoom is not in our standard zoom lists we use the index where it would normaly fit
      // The sign of tics indicates whether we are zooming in (>0) or out (<0)
      double val = 100.0 * zoom;
      int i = ZoomList.BinarySearch(val, new ZoomComparer());
      if (i < 0)
      {
        i = ~i;
        // For zooming in, a value between two levels starts at the lower one so the first step
        // lands on the next level up: 1.2 gives val 120, insertion index 6 (150) becomes 5, and
        // one tic returns 1.5. Zooming out keeps index 6, so one tic returns 1.0.
        if (tics > 0 && i < ZoomList.Count) i--;
      }

      // Lowest and highest standard zoom levels of the list
      double min = ZoomList[0];
      double max = ZoomList[ZoomList.Count - 1];

      if (tics > 0)
      {
        for (int count = 0; count < tics; count++)
        {
          if (i >= 0 && i < (ZoomList.Count - 1))
          {
            i++;
            val = ZoomList[i];
            continue;
          }

          // Beyond the top of the list the zoom doubles per tic, so 3200 with one tic becomes
          // 6400, i.e. 64×.
          val *= 2;
          // Below the list the value also doubles; it rejoins the list at its first entry once
          // doubling passes the minimum, and 5 with one tic reaches 10 (0.1×).
          if (i < 0 && val > min)
          {
            i = 0;
            val = ZoomList[i];
            continue;
          }
        }
      }
      else
      {
        for (int count = 0; count < -tics; count++)
        {
          if (i > 0 && i < ZoomList.Count)
          {
            i--;
            val = ZoomList[i];
            continue;
          }

          // Beyond the list bounds zooming out halves per tic; below the minimum, 10 becomes 5
          // (0.05×), and above the maximum the value snaps back to the top entry once it drops
          // below it.
          val /= 2;
          if (i >= ZoomList.Count && val < max)
          {
            i = ZoomList.Count - 1;
            val = ZoomList[i];
            continue;
          }
        }
      }

      // Caps the zoom at 1,000,000× so repeated doubling cannot grow without bound.
      if (val > 100000000) val = 100000000;
      return val / 100.0;
    }

    protected void HandleZoom(Control sender, MouseEventArgs e)
    {
      // Need to call this.PointToClient because of possible sender redirection
      var location = PointToClient(sender.PointToScreen(e.Location));

      // Compute coordinates that will not change with zooming
      var worldLocation = ToWorld((Point2D)location);

      // Backup pre-zoom values for changing detection
      var presentZoom = ZoomFactor;

      // Set desired zoom
      var tics = e.Delta / SystemInformation.MouseWheelScrollDelta;

      // Move to the next standard zoom level
      ZoomFactor = GetNextZoom(ZoomFactor, tics);

      // No need to modify a thing if zoom factor did not change
      if (presentZoom == ZoomFactor) return;

      // Compute offset so that fixed point does not move
      var fixedPoint = ToViewPort(worldLocation);
      // Shifts the offset by how far the anchored world point moved. With offset 0, mouse at (200,
      // 100) and zoom 1 → 1.5, the point lands at (300, 150), so the offset becomes (−100, −50)
      // and the point returns to (200, 100).
      Offset = new Point2D(Offset.X - (fixedPoint.X - location.X), Offset.Y - (fixedPoint.Y - location.Y));

      // Wheel deltas smaller than SystemInformation.MouseWheelScrollDelta yield zero tics through
      // integer division and return early above, so the repaint here only follows a real change.
      Invalidate();
    }

    #endregion

    protected virtual bool IsPanningPattern(MouseEventArgs e)
    {
      return e.Button == MouseButtons.Middle || (e.Button == MouseButtons.Left && ModifierKeys.HasFlag(Keys.Alt));
    }

    protected virtual bool HandlePanningMouseDown(MouseEventArgs e)
    {
      if (IsPanningPattern(e))
      {
        // Stores the start point in screen coordinates so the move handler measures deltas the
        // same way, even when e.Location is relative to a redirected sender.
        panningStart = PointToScreen(e.Location);
        panningStartOffset = Offset;
        Dragging.BeginPanning(e.Location);
        Cursor = Theme.MovingCursor;
        return true;
      }
      return false;
    }

    protected virtual bool HandlePanningMouseMove(MouseEventArgs e)
    {
      if (!Dragging.IsPanning) return false;

      var p = PointToScreen(e.Location);
      var dx = p.X - panningStart.X;
      var dy = p.Y - panningStart.Y;

      // The delta is applied to the offset saved at mouse-down rather than the current one, so
      // each move sets an absolute position and errors do not accumulate.
      MoveDrawing(panningStartOffset, dx, dy);
      return true;
    }

    protected virtual bool HandlePanningMouseUp(MouseEventArgs e)
    {
      if (!Dragging.IsPanning) return false;
      UpdateCursor(e.Location);
      return true;
    }

    #region Drawing methods
    /// <summary>
    /// Returns the y just below the drawn text, so successive calls stack messages line by line.
    /// </summary>
    protected float WriteMessage(Graphics g, float x, float y, FontStyle style, Color color, string message)
    {
      // Get the messages font
      var font = new Font(Font, style);
      var size = g.MeasureString(message, font);

      var brush = new SolidBrush(color);
      g.DrawString(message, font, brush, x, y);
      font.Dispose();
      brush.Dispose();

      return y + size.Height;
    }

    protected virtual void DrawZoom(Graphics g)
    {
      // Shows the zoom as a percentage, e.g. 1.5 renders as "150%" in the bottom-right corner.
      var zoom = string.Format("{0}%", ZoomFactor * 100);
      var size = g.MeasureString(zoom, Font);
      g.DrawString(zoom, Font, Brushes.Black, ClientRectangle.Right - size.Width, ClientRectangle.Bottom - size.Height);
    }

    protected virtual void Draw(Graphics g)
    {
    }

    protected override void OnPaint(PaintEventArgs e)
    {
      var g = e.Graphics;
      g.SmoothingMode = SmoothingMode.AntiAlias;

      Draw(g);
      // Drawn after the content so the zoom label stays on top of it.
      DrawZoom(g);

      base.OnPaint(e);
    }

    protected override void OnResize(EventArgs e)
    {
      base.OnResize(e);
      Invalidate();
    }


    #endregion

    #region Mouse and Key overrides
    protected virtual bool HandleMouseDown(MouseEventArgs e)
    {
      if (HandlePanningMouseDown(e)) return true;
      return false;
    }

    protected virtual bool HandleMouseMove(MouseEventArgs e)
    {
      if (HandlePanningMouseMove(e)) return true;
      return false;
    }

    protected virtual bool HandleMouseUp(MouseEventArgs e)
    {
      if (HandlePanningMouseUp(e)) return true;
      return false;
    }

    [Obsolete("Used HandleMouseDown instead.", true)]
    protected override void OnMouseDown(MouseEventArgs e)
    {
      // Takes focus so the control receives the wheel and key events that follow.
      Focus();
      UpdateCursor(e.Location);
      HandleMouseDown(e);
    }

    [Obsolete("Used HandleMouseMove instead.", true)]
    protected override void OnMouseMove(MouseEventArgs e)
    {
      try
      {
        // Refreshes the drag end point before the handlers run, so they see the current mouse
        // position.
        Dragging.UpdateEndPoint(e.Location);
        UpdateCursor(e.Location);
        HandleMouseMove(e);
      }
      finally
      {
      }
    }

    [Obsolete("Used HandleMouseUp instead.", true)]
    protected override void OnMouseUp(MouseEventArgs e)
    {
      try
      {
        HandleMouseUp(e);
      }
      finally
      {
        // Runs in finally so drag and panning state is cleared even if a handler throws.
        Dragging.Stop();
      }
    }

    protected override void OnMouseEnter(EventArgs e)
    {
      base.OnMouseEnter(e);
    }

    protected override void OnMouseLeave(EventArgs e)
    {
      base.OnMouseLeave(e);
    }

    protected override void OnMouseClick(MouseEventArgs e)
    {
      base.OnMouseClick(e);
      Invalidate();
    }

    protected override void OnMouseDoubleClick(MouseEventArgs e)
    {
      // A panning-style double click recentres the view through CenterDrawings.
      if (IsPanningPattern(e)) CenterDrawings();
      base.OnMouseDoubleClick(e);
      Invalidate();
    }

    protected override void OnKeyDown(KeyEventArgs e)
    {
      base.OnKeyDown(e);
    }

    protected override void OnKeyUp(KeyEventArgs e)
    {
      base.OnKeyUp(e);
    }

    #endregion

    #region Dispose
    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    protected override void Dispose(bool disposing)
    {
      // components is only released on explicit disposal, not from a finalizer.
      if (disposing && (components != null))
      {
        components.Dispose();
      }
      base.Dispose(disposing);
    }
    #endregion

    #region Component Designer generated code
    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
      this.SuspendLayout();
      // 
      // Viewer
      // 
      this.BackColor = System.Drawing.Color.White;
      this.Cursor = System.Windows.Forms.Cursors.Cross;
      this.ResumeLayout(false);

    }
    #endregion
  }
}
