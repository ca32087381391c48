namespace Evrelio.Geometry2D
{
  using System.Windows.Forms;

  /// <summary>
  /// The cursors a Viewer2D shows: NormalCursor when idle, MovingCursor while panning.
  /// </summary>
  public class Viewer2DTheme
  {
    #region Properties
    public Cursor NormalCursor { get; set; }

    public Cursor MovingCursor { get; set; }
    #endregion

    #region LifeCycle
    public Viewer2DTheme()
    {
      this.NormalCursor = Cursors.Cross;
      this.MovingCursor = Cursors.SizeAll;
    }
    #endregion
  }
}
