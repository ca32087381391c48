/*
 * Small numeric helpers: converting radians to degrees, measuring the distance between two points
 * as the length of their Vector2D difference, and swapping two doubles in place.
 */
namespace Evrelio.Geometry2D
{
  using System;

  public static class MathUtil
  {
    #region Methods
    public static double ToDegrees(double radians)
    {
      // For example, π radians gives 180 and π/2 gives 90.
      return radians * 180.0 / Math.PI;
    }

    /// <summary>
    /// Gets the distance between two points.
    /// </summary>
    public static double GetLength(Point2D a, Point2D b)
    {
      return (b - a).GetLength();
    }

    public static void Swap(ref double a, ref double b)
    {
      double temp = a;
      a = b;
      b = temp;
    }
    #endregion
  }
}
