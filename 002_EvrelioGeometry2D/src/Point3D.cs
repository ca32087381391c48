namespace Evrelio.Geometry2D
{
  using System;

  /// <summary>
  /// A point with a Z coordinate, compared by Approximation.
  /// </summary>
  [Serializable]
  public struct Point3D
  {
    #region Properties
    public double X { get; set; }

    public double Y { get; set; }

    public double Z { get; set; }
    #endregion

    #region LifeCycle
    public Point3D(double x, double y, double z)
      : this()
    {
      this.X = x;
      this.Y = y;
      this.Z = z;
    }
    #endregion
  }
}
