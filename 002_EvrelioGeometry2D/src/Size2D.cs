namespace Evrelio.Geometry2D
{
  using System;

  /// <summary>
  /// A width and height in world units; also used as a displacement (dx, dy).
  /// </summary>
  [Serializable]
  public struct Size2D
  {
    #region Fields
    private double width;
    private double height;
    #endregion

    #region Properties
    public double Width
    {
      get { return this.width; }
    }

    public double Height
    {
      get { return this.height; }
    }
    #endregion

    #region LifeCycle
    public Size2D(double width, double height)
    {
      this.width = width;
      this.height = height;
    }
    #endregion
  }
}
