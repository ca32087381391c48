namespace Evrelio.Geometry2D
{
  using System;
  using System.Collections.Generic;
  using System.Drawing;
  using System.Drawing.Drawing2D;
  using System.Linq;

  /// <summary>
  /// Mutable value type: setting Center or Radius on a copy, such as a list element, leaves the
  /// stored circle unchanged. Radius is not checked, so zero or negative values are accepted.
  /// </summary>
  [Serializable]
  public struct Circle2D : IShape2D
  {
    #region Fields
    private Point2D center;
    private double radius;
    #endregion

    #region Properties
    public Point2D Center
    {
      get { return this.center; }
      set { this.center = value; }
    }

    public double Radius
    {
      get { return this.radius; }
      set { this.radius = value; }
    }
    #endregion

    #region LifeCycle
    public Circle2D(Point2D center, double radius)
    {
      this.center = center;
      this.radius = radius;
    }

    public Circle2D(double centerX, double centerY, double radius)
    {
      this.center = new Point2D(centerX, centerY);
      this.radius = radius;
    }
    #endregion

    #region Methods
    public Point2D GetPointAtAngle(double angle)
    {
      // The angle is in radians. 0 points along +X and π/2 points along +Y. For example, centre
      // (0,0), r=2, π/2 gives about (0, 2).
      return new Point2D(
          this.center.X + (this.radius * Math.Cos(angle)),
          this.center.Y + (this.radius * Math.Sin(angle))
      );
    }

    public List<Arc2D> Split(List<Point2D> points)
    {
      if (points.Count == 0)
        return new List<Arc2D>();

      // The HashSet merges points that have exactly the same angle. Points that differ only
      // slightly still produce separate, very short arcs.
      var angles = new HashSet<double>();
      foreach (var p in points)
      {
        var angle = this.GetAngle(p);
        angles.Add(angle);
      }

      if (angles.Count == 0)
        return new List<Arc2D>();

      var orderedAngles = angles.OrderBy(o => o).ToList();
      // This closes the last arc across the wrap-around. A single point therefore yields one arc
      // from a to a + 2π.
      orderedAngles.Add(orderedAngles[0] + (2 * Math.PI));

      var arcs = new List<Arc2D>();

      for (int i = 0; i < orderedAngles.Count - 1; i++)
      {
        arcs.Add(new Arc2D(this.Center, this.Radius, orderedAngles[i], orderedAngles[i + 1]));
      }

      return arcs;
    }

    public double GetAngle(Point2D point)
    {
      var delta = point - this.center;
      // Atan2 gives radians in the range [-π, π]. A point at the center gives 0.
      return Math.Atan2(delta.Y, delta.X);
    }

    public double GetDistance(Point2D p)
    {
      // A point at the center is exactly one radius from every point of the outline.
      if (p == this.center)
      {
        return this.radius;
      }

      Line2D line = new Line2D(this.center, p);
      Point2D[] intersections = this.GetIntersections(line);

      double minDistanceSquared = double.MaxValue;

      // The line through the center and p meets the circle at two opposite points. The nearer one
      // is kept. For example, centre (0,0), r=5, p=(6,8) gives
      // candidates 5 and 15, and the method returns 5.
      foreach (Point2D intersection in intersections)
      {
        double distanceSquared = (intersection - p).GetLengthSquared();
        if (distanceSquared < minDistanceSquared)
        {
          minDistanceSquared = distanceSquared;
        }
      }

      return Math.Sqrt(minDistanceSquared);
    }

    /// <summary>
    /// Determines whether the specified point is on the circle. A tolerance is used to account
    /// for the fact that points are stored using double precision.
    /// </summary>
    /// <param name="point">The point.</param>
    /// <returns>
    ///   <c>true</c> if the point is on the circle; otherwise, <c>false</c>.
    /// </returns>
    public bool IsOnOutline(Point2D point)
    {
      return this.IsOnOutline(point, Approximation.DefaultTolerance);
    }

    /// <summary>
    /// Determines whether the specified point is on the circle. The specified tolerance
    /// is used for comparisons.
    /// </summary>
    /// <param name="point">The point.</param>
    /// <param name="precision">The precision.</param>
    /// <returns>
    ///   <c>true</c> if the point is on the circle; otherwise, <c>false</c>.
    /// </returns>
    public bool IsOnOutline(Point2D point, double precision)
    {
      return Approximation.IsApproxEqualTo(this.radius, MathUtil.GetLength(this.center, point), precision);
    }

    /// <summary>
    /// Determines whether this circle's outline is extending to the specified shape.
    /// </summary>
    /// <param name="other">The shape.</param>
    /// <returns>
    ///   <c>true</c> if this circle is extended by the specified shape; otherwise, <c>false</c>.
    /// </returns>
    public bool IsOutlineExtend(IShape2D other)
    {
      return this.IsOutlineExtend(other, Approximation.DefaultTolerance);
    }

    /// <summary>
    /// Determines whether this circle's outline is extend by the specified other shape.
    /// </summary>
    /// <param name="other">The other.</param>
    /// <param name="precision">The precision.</param>
    /// <returns>
    ///   <c>true</c> if this circle is extended by the specified shape; otherwise, <c>false</c>.
    /// </returns>
    public bool IsOutlineExtend(IShape2D other, double precision)
    {
      // Only a circle or an arc with the same center and radius counts. Every other shape returns
      // false.
      if (other is Circle2D)
      {
        var circle = (Circle2D)other;
        return Approximation.IsApproxEqualTo(this.Center, circle.Center, precision)
            && Approximation.IsApproxEqualTo(this.Radius, circle.Radius, precision);
      }
      
      if (other is Arc2D)
      {
        var arc = (Arc2D)other;
        return Approximation.IsApproxEqualTo(this.Center, arc.Center, precision)
            && Approximation.IsApproxEqualTo(this.Radius, arc.Radius, precision);
      }

      return false;
    }

    public void AppendToPath(GraphicsPath path, IViewPortTransformer transformer = null)
    {
      // A null transformer means the coordinates are passed through the void transformer.
      if (transformer == null) transformer = new VoidViewPortTransformer();

      RectangleF rect = transformer.ToViewPort(this.center.X - this.radius, this.center.Y - this.radius, 2 * this.radius, 2 * this.radius);
      path.AddEllipse(rect);
    }

    public void DrawTo(Graphics g, Pen pen, IViewPortTransformer transformer = null)
    {
      using (GraphicsPath path = new GraphicsPath()) 
      {
        this.AppendToPath(path, transformer);

        try
        {
          // GDI+ raises OutOfMemoryException for some degenerate drawing input. It is swallowed
          // here, so the circle is simply not drawn.
          g.DrawPath(pen, path);
        }
        catch (System.OutOfMemoryException)
        { }
      }
    }

    public Rectangle2D GetBounds()
    {
      // For example, centre (1, 2), r=3 gives x=-2, y=-1, width=6, height=6.
      return new Rectangle2D(this.center.X - this.radius, this.center.Y - this.radius, 2 * this.radius, 2 * this.radius);
    }

    /// <summary>
    /// Gets the intersections with an overlapping tolerance.
    /// </summary>
    /// <param name="other">The shape.</param>
    /// <param name="precision">The precision of the comparison.</param>
    /// <returns>
    /// A list of intersection points.
    /// </returns>
    public List<Point2D> Intersects(IShape2D other, double precision)
    {
      // The circle is treated as a full arc from 0 to 2π so that Arc2D's intersection logic can be
      // reused.
      var arc = new Arc2D(this.center, this.radius, 0, 2 * Math.PI);
      return arc.Intersects(other, precision);
    }

    public static Point2D[] GetIntersections(Circle2D circle, Line2D line)
    {
      return Circle2D.GetIntersections(circle, line, Approximation.DefaultTolerance);
    }

    public static Point2D[] GetIntersections(Circle2D circle, Line2D line, double precision)
    {
      Vector2D direction = line.Direction;
      // A zero-length direction makes lengthSquared 0, and every result below is divided by it.
      double lengthSquared = direction.GetLengthSquared();
      Vector2D cv = (Vector2D)circle.center;

      Point2D startCenter = line.Origin - cv;
      Point2D endCenter = startCenter + direction;

      // Determinant.
      double detC = (startCenter.X * endCenter.Y) - (endCenter.X * startCenter.Y);

      // Square of discriminant.
      double discriminant = (circle.radius * circle.radius * lengthSquared) - (detC * detC);

      Point2D[] result = null;

      // The discriminant is a squared quantity, so it is tested against precision squared.
      if (Approximation.IsApproxZero(discriminant, precision * precision))
      {
        // Line was tangential to circle.
        double intersectionX = detC * direction.Y;
        double intersectionY = -detC * direction.X;
        Point2D intersection = new Point2D(intersectionX / lengthSquared, intersectionY / lengthSquared) + cv;
        result = new Point2D[] { intersection };
      }
      else if (discriminant > 0)
      {
        // Range of change in y: -1, 0 or 1.
        double sgnY = direction.Y < 0 ? -1.0 : 1.0;

        // Top of intersection fraction.
        double topFraction = detC * direction.Y;

        // Bottom of intersection fraction.
        double bottomFraction = -detC * direction.X;

        // There are two intersection points.
        double sqrtDiscriminant = Math.Sqrt(discriminant);

        // sgnY is +1 when direction.Y is 0, so a horizontal line still gets x offsets of
        // ±sqrt(discriminant)·direction.X. In the example this is ±4, giving (4, 3) and (-4, 3).
        double sqTimesSgn = sgnY * direction.X * sqrtDiscriminant;
        double sqTimesAbs = Math.Abs(direction.Y) * sqrtDiscriminant;

        Point2D intersection1 = new Point2D((topFraction + sqTimesSgn) / lengthSquared, (bottomFraction + sqTimesAbs) / lengthSquared) + cv;
        Point2D intersection2 = new Point2D((topFraction - sqTimesSgn) / lengthSquared, (bottomFraction - sqTimesAbs) / lengthSquared) + cv;
        result = new Point2D[] { intersection1, intersection2 };
      }

      // Unlike the segment overload, this method returns an empty array, not null, when nothing is
      // found.
      if (result == null)
        return new List<Point2D>().ToArray();

      return result;
    }

    public static void GetIntersections(Circle2D circle1, Circle2D circle2, out Point2D[] intersections, out bool overlap)
    {
      Circle2D.GetIntersections(circle1, circle2, Approximation.DefaultTolerance, out intersections, out overlap);
    }

    public static void GetIntersections(Circle2D circle1, Circle2D circle2, double precision, out Point2D[] intersections, out bool overlap)
    {
      // Both outputs keep these values on every early return, so callers must check for a null
      // array.
      intersections = null;
      overlap = false;

      Vector2D deltaCenters = circle2.center - circle1.center;
      double centerDist = deltaCenters.GetLength();

      // Check if circles exactly overlay each other.
      if (Math.Abs(centerDist) <= precision)
      {
        if (Approximation.IsApproxEqualTo(circle1.radius, circle2.radius, precision))
        {
          overlap = true;
        }
        return;
      }

      // centerDist exceeds precision at this point, so the division uses a nonzero length when
      // precision is not negative.
      Vector2D dirCenters = deltaCenters / centerDist;

      // Distance between the centers.
      double d = centerDist;

      // Squared values.
      double dSq = d * d;
      double r1Sq = circle1.radius * circle1.radius;
      double r2Sq = circle2.radius * circle2.radius;

      // a = distance from circle1's center to the chord midpoint.
      // temp = 2 * d * a.
      double temp = dSq - r2Sq + r1Sq;

      // h^2 = r^2 - a^2 = (4d^2r^2 - temp^2) / (4d^2).
      double within = ((4 * dSq * r1Sq) - temp * temp) / (4 * dSq);

      // A within value between -precision and 0 counts as a single touching point rather than a
      // miss.
      if (within < -precision)
      {
        // No intersection.
        return;
      }

      double along = temp / (2 * d);

      if (within < 0)
      {
        // Circles touch at one point.
        Point2D touch = circle1.center + along * dirCenters;
        intersections = new Point2D[] { touch };
        return;
      }

      double h = Math.Sqrt(within);

      if (Approximation.IsApproxEqualTo(h, 0, precision))
      {
        // Circles touch at one point.
        Point2D solution = circle1.center + along * dirCenters;
        intersections = new Point2D[] { solution };
      }
      else
      {
        // Perpendicular vector to delta centers.
        Vector2D perpendicular = new Vector2D(dirCenters.Y, -dirCenters.X);

        Point2D solution1 = circle1.center + along * dirCenters + h * perpendicular;
        Point2D solution2 = circle1.center + along * dirCenters - h * perpendicular;

        intersections = new Point2D[] { solution1, solution2 };
      }
    }

    public Point2D[] GetIntersections(Line2D line)
    {
      return this.GetIntersections(line, Approximation.DefaultTolerance);
    }

    public Point2D[] GetIntersections(Segment2D segment)
    {
      return this.GetIntersections(segment, Approximation.DefaultTolerance);
    }

    /// <summary>
    /// Gets the intersections of an overlapping tolerance.
    /// </summary>
    /// <param name="line">The line.</param>
    /// <param name="precision">The overlapping precision tolerance.</param>
    /// <returns>
    /// A list of intersection points. Returns an empty array if the circle does not intersect the line.
    /// </returns>
    public Point2D[] GetIntersections(Line2D line, double precision)
    {
      return Circle2D.GetIntersections(this, line, precision);
    }

    /// <summary>
    /// Gets the intersections of an overlapping tolerance.
    /// </summary>
    /// <param name="segment">The segment.</param>
    /// <param name="precision">The overlapping precision tolerance.</param>
    /// <returns>
    /// A list of intersection points. Returns null if the circle does not intersect the segment.
    /// </returns>
    public Point2D[] GetIntersections(Segment2D segment, double precision)
    {
      // Based on answer from:
      // http://stackoverflow.com/questions/1073336/circle-line-collision-detection

      Vector2D direction = segment.GetDelta();
      double lengthSquared = direction.GetLengthSquared();
      Vector2D cv = (Vector2D)this.center;

      Point2D startCenter = segment.Start - cv;
      Point2D endCenter = startCenter + direction;

      // Determinant.
      double detC = (startCenter.X * endCenter.Y) - (endCenter.X * startCenter.Y);

      // Square of discriminant.
      double discriminant = (this.radius * this.radius * lengthSquared) - (detC * detC);

      Point2D[] result = null;

      // Here the tangent tolerance also scales with |detC|, unlike the line overload.
      if (Approximation.IsApproxZero(discriminant, Math.Abs(detC) * precision * precision))
      {
        // Line was tangential to circle.
        double intersectionX = detC * direction.Y;
        double intersectionY = -detC * direction.X;
        Point2D intersection = new Point2D(intersectionX / lengthSquared, intersectionY / lengthSquared) + cv;

        if (segment.ContainsProjection(intersection, precision))
        {
          result = new Point2D[] { intersection };
        }
      }
      else if (discriminant > 0)
      {
        // Range of change in y: -1, 0 or 1.
        double sgnY = direction.Y < 0 ? -1.0 : 1.0;

        // Top of intersection fraction.
        double topFraction = detC * direction.Y;

        // Bottom of intersection fraction.
        double bottomFraction = -detC * direction.X;

        // There are two intersection points.
        double sqrtDiscriminant = Math.Sqrt(discriminant);

        double sqTimesSgn = sgnY * direction.X * sqrtDiscriminant;
        double sqTimesAbs = Math.Abs(direction.Y) * sqrtDiscriminant;

        List<Point2D> list = new List<Point2D>(2);

        Point2D intersection1 = new Point2D((topFraction + sqTimesSgn) / lengthSquared, (bottomFraction + sqTimesAbs) / lengthSquared) + cv;
        // Each root is kept only when its projection falls within the segment, so zero, one or two
        // points can remain.
        if (segment.ContainsProjection(intersection1, precision))
        {
          list.Add(intersection1);
        }

        Point2D intersection2 = new Point2D((topFraction - sqTimesSgn) / lengthSquared, (bottomFraction - sqTimesAbs) / lengthSquared) + cv;
        if (segment.ContainsProjection(intersection2, precision))
        {
          list.Add(intersection2);
        }

        // result stays null, not empty, when neither root lies within the segment.
        if (list.Count > 0)
        {
          result = list.ToArray();
        }
      }

      return result;
    }

    public override string ToString()
    {
      // The numbers are formatted with the current culture.
      return string.Format("({0}, {1}), {2}", this.center.X, this.center.Y, this.radius);
    }
    #endregion
  }
}
