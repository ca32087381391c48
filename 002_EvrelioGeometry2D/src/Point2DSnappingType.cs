namespace Evrelio.Geometry2D
{
  using System;

  /// <summary>
  /// What a point was snapped to. Flags: SnappingOptions reads several at once, and a snapping
  /// result may combine them, e.g. HorizontalAxis | VerticalAxis.
  /// </summary>
  [Flags]
  public enum Point2DSnappingType
  {
    None = 0,
    StartPoint = 1,
    EndPoint = 2,
    MiddlePoint = 4,
    VerticalAxis = 8,
    HorizontalAxis = 16,
    Line = 32,
    Point = 64,
    Horizontal = 128,
    Vertical = 256,
    Intersections = 512,
    Grid = 1024
  }
}
