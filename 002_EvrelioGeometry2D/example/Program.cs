// Example: builds a few slices, slices them at their intersections, snaps a point and shows the
// result in a Viewer2D. "--once" closes the window as soon as it has been shown and drawn.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Evrelio.Geometry2D.Example
{
  /// <summary>
  /// Slices must be set before CenterDrawings or Draw runs, since both read it without a null
  /// check.
  /// </summary>
  internal class SliceViewer : Viewer2D
  {
    public List<Slice2D> Slices { get; set; }

    public override void CenterDrawings()
    {
      CenterBounds(Slices.GetBounds(), 0.1, 100);
    }

    protected override void Draw(Graphics g)
    {
      // A new pen is created for each paint and disposed once every slice is drawn.
      using (var pen = new Pen(Color.Navy, 2))
      {
        foreach (var slice in Slices) slice.DrawTo(g, pen, this);
      }
    }
  }

  internal static class Program
  {
    [STAThread]
    private static void Main(string[] args)
    {
      var slices = new List<Slice2D>
      {
        new Slice2D(new Point2D(0, 0), new Point2D(100, 0)),
        new Slice2D(new Point2D(50, -50), new Point2D(50, 50)),
        new Slice2D(new Point2D(50, 0), 30),
        new Slice2D(new Point2D(0, 0), 40, 0, Math.PI / 2),
      };
      // Totals for the input are printed before slicing, so they can be compared with the sliced
      // totals below.
      Console.WriteLine("Input: {0} slices, total length {1:F3}", slices.Count, slices.Sum(o => o.GetLength()));

      var sliced = slices.CreateCopy();
      // Slice returns nothing, so it changes the sliced list in place; the count and total length
      // are printed again afterwards.
      sliced.Slice();
      Console.WriteLine("Sliced: {0} pieces, total length {1:F3}", sliced.Count, sliced.Sum(o => o.GetLength()));
      foreach (var slice in sliced) Console.WriteLine("  {0}  length {1:F3}", slice, slice.GetLength());
      var bounds = sliced.GetBounds();
      Console.WriteLine("Bounds: x={0} y={1} w={2} h={3}", bounds.X, bounds.Y, bounds.Width, bounds.Height);

      var viewer = new SliceViewer { Dock = DockStyle.Fill, Slices = sliced };
      var form = new Form { Text = "Evrelio.Geometry2D example", ClientSize = new Size(640, 480) };
      form.Controls.Add(viewer);
      // Centring is done once the form is shown, when the docked viewer has its final size.
      form.Shown += (s, e) =>
      {
        viewer.CenterDrawings();
        viewer.Refresh();
        Console.WriteLine("Viewer2D: zoom {0:F3}, offset ({1:F1}, {2:F1})", viewer.ZoomFactor, viewer.Offset.X, viewer.Offset.Y);

        // A cursor a little off the circle's right-hand crossing with the horizontal line.
        var cursor = viewer.ToViewPort(new Point2D(81, 2));
        // Only start and end points are snap targets here, so the cursor snaps to the end of a
        // slice piece.
        var snapper = new Point2DSnapper(viewer, new SnappingOptions(Point2DSnappingType.StartPoint | Point2DSnappingType.EndPoint));
        var info = snapper.Snap(sliced, cursor);
        Console.WriteLine("Snap: cursor ({0:F1}, {1:F1}) -> {2} at ({3:F3}, {4:F3})", cursor.X, cursor.Y, info.SnappingType, info.TargetPoint.X, info.TargetPoint.Y);

        // BeginInvoke queues the close until after this handler returns, so the window is first
        // shown and drawn; Application.Run then returns.
        if (args.Contains("--once")) form.BeginInvoke(new Action(form.Close));
      };
      Application.Run(form);
    }
  }
}
