using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;

namespace Evrelio.Geometry2D
{
	/// <summary>
	/// Represents a line segment or an arc (can be a complete circle)
	/// </summary>
	[Serializable]
	public class Slice2D : ICloneable
	{

		#region Public properties

		/// <summary>
		/// Gets or sets a value indicating whether this instance is closed.
		/// If set as true, it is a complete circle or ellipse
		/// </summary>
		/// <value>
		/// <c>true</c> if this instance is closed; otherwise, <c>false</c>.
		/// </value>
		public bool IsClosed { get; set; }

		/// <summary>
		/// Gets or sets a value indicating whether this instance is a segment.
		/// </summary>
		/// <value>
		/// <c>true</c> if this instance is segment; otherwise, <c>false</c>.
		/// </value>
		public bool IsSegment { get; set; }

		/// <summary>
		/// Gets or sets a value indicating whether this instance is a circle or a circle arc.
		/// If <see cref="IsClosed"/> is true, it is a complete circle
		/// </summary>
		/// <value>
		/// <c>true</c> if this instance is circle arc; otherwise, <c>false</c>.
		/// </value>
		public bool IsCircleArc { get; set; }

		/// <summary>
		/// Gets or sets a value indicating whether this instance is an ellipse or an elliptic arc.
		/// If <see cref="IsClosed"/> is true, it is a complete ellipse
		/// </summary>
		/// <value>
		/// <c>true</c> if this instance is elliptic arc; otherwise, <c>false</c>.
		/// </value>
		public bool IsEllipticArc { get; set; }

		/// <summary>
		/// Gets or sets the start point (segment only).
		/// </summary>
		/// <value>
		/// The start.
		/// </value>
		public Point2D Start { get; set; }

		/// <summary>
		/// Gets or sets the end point (segment only).
		/// </summary>
		/// <value>
		/// The end.
		/// </value>
		public Point2D End { get; set; }

		/// <summary>
		/// Gets or sets the start angle.
		/// </summary>
		/// <value>
		/// The start angle.
		/// </value>
		public double StartAngle { get; set; }

		/// <summary>
		/// Gets or sets the end angle.
		/// </summary>
		/// <value>
		/// The end angle.
		/// </value>
		public double EndAngle { get; set; }

		/// <summary>
		/// Gets or sets the center (arc).
		/// </summary>
		/// <value>
		/// The center.
		/// </value>
		public Point2D Center { get; set; }

		/// <summary>
		/// Gets or sets the circle radius.
		/// </summary>
		/// <value>
		/// The circle radius.
		/// </value>
		public double CircleRadius { get; set; }

		/// <summary>
		/// Gets or sets the ellipse radius.
		/// </summary>
		/// <value>
		/// The ellipse radius.
		/// </value>
		public double EllipseRadius { get; set; }

		/// <summary>
		/// Gets or sets the tag.
		/// </summary>
		/// <value>
		/// The tag.
		/// </value>
		public object Tag { get; set; }

		#endregion

		#region Public Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="Slice2D"/> class as an empty segment.
		/// </summary>
		protected Slice2D()
			: this(Point2D.Empty, Point2D.Empty)
		{

		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Slice2D"/> class.
		/// </summary>
		/// <param name="source">The source to copy from.</param>
		public Slice2D(Slice2D source)
			: this()
		{
			// All fields are copied one by one. Tag is shared, not copied.
			this.IsClosed = source.IsClosed;
			this.IsSegment = source.IsSegment;
			this.IsCircleArc = source.IsCircleArc;
			this.IsEllipticArc = source.IsEllipticArc;
			this.Start = source.Start;
			this.End = source.End;
			this.StartAngle = source.StartAngle;
			this.EndAngle = source.EndAngle;
			this.Center = source.Center;
			this.CircleRadius = source.CircleRadius;
			this.EllipseRadius = source.EllipseRadius;
			this.Tag = source.Tag;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Slice2D"/> class.
		/// </summary>
		/// <param name="start">The start.</param>
		/// <param name="end">The end.</param>
		public Slice2D(Point2D start, Point2D end)
		{
			this.IsSegment = true;
			this.Start = start;
			this.End = end;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Slice2D"/> class.
		/// </summary>
		/// <param name="center">The center of the circle.</param>
		/// <param name="circleRadius">The circle radius.</param>
		public Slice2D(Point2D center, double circleRadius)
		{
			this.IsCircleArc = true;
			this.IsClosed = true;
			this.Center = center;
			this.CircleRadius = circleRadius;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Slice2D"/> class.
		/// </summary>
		/// <param name="center">The center.</param>
		/// <param name="circleRadius">The circle radius.</param>
		/// <param name="startAngle">The start angle.</param>
		/// <param name="endAngle">The end angle.</param>
		public Slice2D(Point2D center, double circleRadius, double startAngle, double endAngle)
			: this(center, circleRadius)
		{
			// This constructor reuses the circle setup, then reopens the shape as an arc.
			this.IsClosed = false;
			this.StartAngle = startAngle;
			this.EndAngle = endAngle;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Slice2D"/> class.
		/// </summary>
		/// <param name="arc">The arc.</param>
		public Slice2D(Arc2D arc)
			: this(arc.Center, arc.Radius, arc.StartAngle, arc.EndAngle)
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Slice2D"/> class.
		/// </summary>
		/// <param name="center">The center of the ellipse</param>
		/// <param name="circleRadius">The first radius.</param>
		/// <param name="ellipseRadius">The second radius.</param>
		public Slice2D(Point2D center, double circleRadius, double ellipseRadius)
		{
			this.IsEllipticArc = true;
			this.IsClosed = true;
			this.Center = center;
			this.CircleRadius = circleRadius;
			this.EllipseRadius = ellipseRadius;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Slice2D"/> class.
		/// </summary>
		/// <param name="center">The center.</param>
		/// <param name="circleRadius">The circle radius.</param>
		/// <param name="ellipseRadius">The ellipse radius.</param>
		/// <param name="startAngle">The start angle.</param>
		/// <param name="endAngle">The end angle.</param>
		public Slice2D(Point2D center, double circleRadius, double ellipseRadius, double startAngle, double endAngle)
			: this(center, circleRadius, ellipseRadius)
		{
			// This constructor reuses the ellipse setup, then reopens the shape as an elliptic
			// arc.
			this.IsClosed = false;
			this.StartAngle = startAngle;
			this.EndAngle = endAngle;
		}

		#endregion

		#region Public methods

		/// <summary>
		/// Gets removal priority when removing duplicates.
		/// The slices with the highest priority will be removed
		/// </summary>
		/// <returns></returns>
		public virtual int GetRemovalPriority()
		{
			// The base priority is zero. Subclasses override it to decide which of two duplicates
			// is removed.
			return 0;
		}

		/// <summary>
		/// Gets the shape.
		/// </summary>
		/// <returns></returns>
		public virtual IShape2D GetShape()
		{
			if(this.IsSegment) return new Segment2D(this.Start, this.End);
			// A closed circular slice becomes a Circle2D, and an open one becomes an Arc2D.
			// Ellipses throw here, so every method that calls GetShape throws for them.
			if(this.IsCircleArc && this.IsClosed) return new Circle2D(this.Center, this.CircleRadius);
			if(this.IsCircleArc) return new Arc2D(this.Center, this.CircleRadius, this.StartAngle, this.EndAngle);

			throw new NotImplementedException("Ellipses and elliptic arcs not yet supported.");
		}

		/// <summary>
		/// Gets the start point.
		/// </summary>
		/// <returns></returns>
		public virtual Point2D GetStartPoint()
		{
			IShape2D shape = this.GetShape();
			// For arcs the end points come from the angles. Start and End are used only for
			// segments.
			if(shape is Arc2D) return ((Arc2D)shape).GetStartPoint();
			return this.Start;
		}

		/// <summary>
		/// Gets the end point.
		/// </summary>
		/// <returns></returns>
		public virtual Point2D GetEndPoint()
		{
			IShape2D shape = this.GetShape();
			if(shape is Arc2D) return ((Arc2D)shape).GetEndPoint();
			return this.End;
		}

		/// <summary>
		/// Gets the mid point.
		/// </summary>
		/// <returns></returns>
		public virtual Point2D GetMidPoint()
		{
			IShape2D shape = this.GetShape();
			if(shape is Arc2D)
			{
				Arc2D arc = (Arc2D)shape;
				// The mid-point uses the mean of the raw angles, so it depends on how those angles
				// are stored.
				return arc.GetPointAtAngle((arc.StartAngle + arc.EndAngle) / 2);
			}
			return new Point2D((Start.X + End.X) / 2, (Start.Y + End.Y) / 2);
		}

		/// <summary>
		/// Flips the slice direction.
		/// Warning: Doesn't work with closed slices
		/// </summary>
		public void FlipDirection()
		{
			// Closed circles and ellipses have no start or end, so flipping leaves them unchanged.
			if(this.IsClosed) return;
			if(this.IsEllipticArc) throw new NotImplementedException("Ellipses and elliptic arcs not yet supported.");

			if(this.IsSegment)
			{
				Point2D point = this.Start;
				this.Start = this.End;
				this.End = point;
			}
			if(this.IsCircleArc)
			{
				double start = this.StartAngle;
				// The angles are swapped and both shifted by 2π, so the arc keeps positive angles
				// without being normalized. For example, 0..π/2 becomes 2.5π..2π.
				this.StartAngle = this.EndAngle + 2 * Math.PI;
				this.EndAngle = start + 2 * Math.PI;
			}
		}

		/// <summary>
		/// Determines whether this instance is contained in the specified rectangle.
		/// </summary>
		/// <param name="rect">The rectangle.</param>
		/// <returns>
		/// 	<c>true</c> if this instance is contained in the specified rectangle; otherwise, <c>false</c>.
		/// </returns>
		public virtual bool ContainedIn(Rectangle2D rect)
		{
			if(this.IsSegment) return rect.Contains(this.Start) && rect.Contains(this.End);

			IShape2D shape = this.GetShape();
			if(shape is Circle2D)
			{
				// For a full circle it is enough to test the four axis-extreme points to know
				// whether it fits in an axis-aligned rectangle.
				return rect.Contains(new Point2D(Center.X - CircleRadius, Center.Y)) 
					&& rect.Contains(new Point2D(Center.X + CircleRadius, Center.Y)) 
					&& rect.Contains(new Point2D(Center.X, Center.Y - CircleRadius)) 
					&& rect.Contains(new Point2D(Center.X, Center.Y + CircleRadius));
			}
			if(shape is Arc2D)
			{
				Arc2D arc = (Arc2D)shape;
				// An arc is tested at its two ends and at its mid-angle point only.
				return rect.Contains(arc.GetStartPoint()) && rect.Contains(arc.GetEndPoint()) && rect.Contains(arc.GetPointAtAngle((arc.StartAngle + arc.EndAngle) / 2));
			}

			throw new DevelopmentException("ContainedIn: {0} not currently supported.", shape.GetType());
		}

		/// <summary>
		/// Determines whether the specified rectangle intersects with this one.
		/// </summary>
		/// <param name="rect">The rectangle.</param>
		/// <returns>
		/// 	<c>true</c> if rectangle intersects slice; otherwise, <c>false</c>.
		/// </returns>
		public virtual bool IntersectsWith(Rectangle2D rect)
		{
			Segment2D rectTop = new Segment2D(new Point2D(rect.Left, rect.Top), new Point2D(rect.Right, rect.Top));
			Segment2D rectLeft = new Segment2D(new Point2D(rect.Left, rect.Top), new Point2D(rect.Left, rect.Bottom));
			Segment2D rectBottom = new Segment2D(new Point2D(rect.Left, rect.Bottom), new Point2D(rect.Right, rect.Bottom));
			Segment2D rectRight = new Segment2D(new Point2D(rect.Right, rect.Top), new Point2D(rect.Right, rect.Bottom));

			if(this.IsSegment)
			{
				Segment2D segment = new Segment2D(this.Start, this.End);

				// The start and end containment tests cover a segment that lies entirely inside
				// the rectangle without touching any of its edges.
				return Segment2D.Intersects(segment, rectTop)
					|| Segment2D.Intersects(segment, rectLeft)
					|| Segment2D.Intersects(segment, rectBottom)
					|| Segment2D.Intersects(segment, rectRight)
					|| rect.Contains(this.Start)
					|| rect.Contains(this.End);
			}
			if(this.IsCircleArc && !this.IsClosed)
			{
				Arc2D arc = (Arc2D)GetShape();

				return arc.GetIntersections(rectTop).Length > 0
					|| arc.GetIntersections(rectLeft).Length > 0
					|| arc.GetIntersections(rectBottom).Length > 0
					|| arc.GetIntersections(rectRight).Length > 0
					|| rect.Contains(arc.GetStartPoint())
					|| rect.Contains(arc.GetEndPoint());
			}
			if(this.IsCircleArc && this.IsClosed)
			{
				Circle2D circle = (Circle2D)GetShape();
				// The circle is tested as two half arcs, 0..π and π..2π, so the arc intersection
				// and endpoint tests can be reused.
				Arc2D arcLeft = new Arc2D(circle.Center, circle.Radius, 0, Math.PI);
				Arc2D arcRight = new Arc2D(circle.Center, circle.Radius, Math.PI, 2 * Math.PI);

				return arcLeft.GetIntersections(rectTop).Length > 0
					|| arcLeft.GetIntersections(rectLeft).Length > 0
					|| arcLeft.GetIntersections(rectBottom).Length > 0
					|| arcLeft.GetIntersections(rectRight).Length > 0
					|| rect.Contains(arcLeft.GetStartPoint())
					|| rect.Contains(arcLeft.GetEndPoint())

					|| arcRight.GetIntersections(rectTop).Length > 0
					|| arcRight.GetIntersections(rectLeft).Length > 0
					|| arcRight.GetIntersections(rectBottom).Length > 0
					|| arcRight.GetIntersections(rectRight).Length > 0
					|| rect.Contains(arcRight.GetStartPoint())
					|| rect.Contains(arcRight.GetEndPoint());
			}

			// This is reached only by elliptic slices, and ContainedIn throws for those.
			return ContainedIn(rect);
		}

		/// <summary>
		/// Gets a value indicating whether the specified point is on this slice.
		/// </summary>
		/// <param name="point">The point to check.</param>
		/// <returns></returns>
		public virtual bool Contains(Point2D point)
		{
			return Contains(point, Approximation.DefaultTolerance);
		}

		/// <summary>
		/// Gets a value indicating whether the specified point is on this slice.
		/// </summary>
		/// <param name="point">The point to check.</param>
		/// <param name="precision">The precision to use for floating-point comparisons</param>
		/// <returns></returns>
		public virtual bool Contains(Point2D point, double precision)
		{
			IShape2D shape = GetShape();
			return shape.IsOnOutline(point, precision);
		}

		/// <summary>
		/// Gets a value indicating whether this instance contains the other slice.
		/// </summary>
		/// <param name="other">The other.</param>
		/// <returns></returns>
		public virtual bool Contains(Slice2D other)
		{
			return Contains(other, Approximation.DefaultTolerance);
		}

		/// <summary>
		/// Gets a value indicating whether this instance contains the other slice.
		/// </summary>
		/// <param name="other">The other.</param>
		/// <param name="precision">The precision.</param>
		/// <returns></returns>
		public virtual bool Contains(Slice2D other, double precision)
		{
			IShape2D shape = GetShape();
			if(IsSegment && other.IsSegment)
			{
				return shape.IsOnOutline(other.Start, precision) && shape.IsOnOutline(other.End, precision);
			}
			if(IsCircleArc && other.IsCircleArc)
			{
				if( !Approximation.IsApproxEqualTo(this.Center, other.Center, precision)
					|| !Approximation.IsApproxEqualTo(this.CircleRadius, other.CircleRadius, precision)
				) return false;

				return shape.IsOnOutline(other.GetStartPoint(), precision)
					&& shape.IsOnOutline(other.GetEndPoint(), precision)
					&& shape.IsOnOutline(other.GetMidPoint(), precision);
			}

			return false;
		}

		/// <summary>
		/// Translates the slice.
		/// </summary>
		/// <param name="dx">The horizontal displacement.</param>
		/// <param name="dy">The vertical displacement.</param>
		public virtual void Translate(double dx, double dy)
		{
			Size2D size = new Size2D(dx, dy);
			if(this.IsSegment)
			{
				this.Start += size;
				this.End += size;
			}
			else
			{
				// Arcs and circles move by their center alone. Their angles and radius are
				// unchanged.
				this.Center += size;
			}
		}

		/// <summary>
		/// Scales the slice by the specified ratio.. 
		/// Warning: Doesn't work for non-uniform ratio.
		/// </summary>
		/// <param name="ratio">The ratio.</param>
		public virtual void Scale(double ratio)
		{
			// Zero is also rejected, because it would collapse every slice to a point.
			if(ratio <= 0) throw new Exception("Negative ratio not supported.");

			if(this.IsSegment)
			{
				this.Start = new Point2D(ratio * this.Start.X, ratio * this.Start.Y);
				this.End = new Point2D(ratio * this.End.X, ratio * this.End.Y);
			}
			else
			{
				this.Center = new Point2D(ratio * this.Center.X, ratio * this.Center.Y);
				this.CircleRadius *= ratio;
				// CircleRadius is also the first ellipse radius, so both radii are scaled for
				// ellipses.
				if(this.IsEllipticArc) this.EllipseRadius *= ratio;
			}
		}

		/// <summary>
		/// Reverses the Y coordinates
		/// </summary>
		public virtual void ReverseYCoordinates()
		{
			if(this.IsSegment)
			{
				this.Start = new Point2D(this.Start.X, -this.Start.Y);
				this.End = new Point2D(this.End.X, -this.End.Y);
			}
			else
			{
				this.Center = new Point2D(this.Center.X, -this.Center.Y);
				// A closed shape has no angles to mirror. For an arc, negating the angles mirrors
				// it across the X axis.
				if(this.IsClosed) return;
				this.StartAngle *= -1;
				this.EndAngle *= -1;
			}
		}

		/// <summary>
		/// Appends the slice to a graphics path
		/// </summary>
		/// <param name="path">The path the slice should be appended to</param>
		/// <param name="transformer">The transformer to use</param>
		public virtual void AppendToPath(GraphicsPath path, IViewPortTransformer transformer = null)
		{
			IShape2D shape = GetShape();
			shape.AppendToPath(path, transformer);
		}

		/// <summary>
		/// Draws the slice to the specified graphics.
		/// </summary>
		/// <param name="g">The graphics.</param>
		/// <param name="pen">Pen</param>
		/// <param name="transformer">The transformer to use</param>
		public virtual void DrawTo(Graphics g, Pen pen, IViewPortTransformer transformer = null)
		{
			using(GraphicsPath path = new GraphicsPath())
			{
				this.AppendToPath(path, transformer);
				g.DrawPath(pen, path);
			}
		}

		/// <summary>
		/// Checks if this slice is parallel with another slice.
		/// </summary>
		/// <param name="slice2D">Slice2D to check against</param>
		/// <param name="angleDegreePrecision">Angle precision in degrees for parallel checking, 3 degrees by default</param>
		/// <returns>True if this slice is parallel to given slice, false otherwise
		/// </returns>
		public bool IsParallel(Slice2D slice2D, int angleDegreePrecision = 3)
		{
			Vector2D directionVectorCurrent = this.End - this.Start;
			Vector2D directionVectorOther = slice2D.End - slice2D.Start;

			double dotProduct = directionVectorCurrent.Dot(directionVectorOther);

			// Cos is clamped to [-1, 1] because rounding can push it just outside that range, and
			// Math.Acos would then return NaN. A zero-length segment makes the divisor zero.
			double cosAlpha = dotProduct / (directionVectorCurrent.GetLength() * directionVectorOther.GetLength());
			if(cosAlpha < -1) cosAlpha = -1;
			else if(cosAlpha > 1) cosAlpha = 1;

			double angleDegree = (MathUtil.ToDegrees(Math.Acos(cosAlpha)));

			// Angles near 0° and near 180° both count as parallel, so the direction of the
			// segments does not matter. With the default of 3, 2° and 178° both pass.
			if(angleDegree <= angleDegreePrecision || angleDegree >= 180 - angleDegreePrecision)
			{
				return true;
			}
			else
				return false;
		}

		/// <summary>
		/// Determines whether this instance is horizontal.
		/// </summary>
		/// <returns>
		/// 	<c>true</c> if this instance is horizontal; otherwise, <c>false</c>.
		/// </returns>
		public bool IsHorizontal()
		{
			// IsHorizontal and IsVertical read only Start and End, so they are meaningful for
			// segments alone.
			return Approximation.IsApproxEqualTo(this.Start.Y, this.End.Y);
		}

		/// <summary>
		/// Determines whether this instance is vertical.
		/// </summary>
		/// <returns>
		/// 	<c>true</c> if this instance is vertical; otherwise, <c>false</c>.
		/// </returns>
		public bool IsVertical()
		{
			return Approximation.IsApproxEqualTo(this.Start.X, this.End.X);
		}

		/// <summary>
		/// Gets the bounds of this slice
		/// </summary>
		/// <param name="ignoreAdorners">If set as <c>true</c>, ignores adorners like the width of the tool, etc</param>
		/// <returns></returns>
		public virtual Rectangle2D GetBounds(bool ignoreAdorners = false)
		{
			IShape2D shape = this.GetShape();
			// ignoreAdorners is not used by the base class. It is kept for overrides.
			return shape.GetBounds();
		}

		/// <summary>
		/// Gets the length of this slice.
		/// </summary>
		/// <returns></returns>
		public virtual double GetLength()
		{
			if(this.IsSegment)
			{
				return MathUtil.GetLength(this.Start, this.End);
			}
			else if(this.IsCircleArc)
			{
				if(!this.IsClosed)
				{
					// The angles are raised in whole turns until both are non-negative. For
					// example, -π/2..π/2 becomes 3π/2..5π/2, which gives a length of π·r.
					double startAngle = this.StartAngle;
					double endAngle = this.EndAngle;
					while(startAngle < 0 || endAngle < 0)
					{
						startAngle += 2 * Math.PI;
						endAngle += 2 * Math.PI;
					}
					if(startAngle > endAngle) MathUtil.Swap(ref startAngle, ref endAngle);

					//DO NOT TOUCH THIS
					Point2D midpoint = this.GetMidPoint();
					// The midpoint decides which way around the circle the arc runs. When the arc
					// does not contain the midpoint angle, a full turn is added to the start
					// before taking the difference.
					double midpointAngle = (midpoint - this.Center).GetAngle();
					while(midpointAngle < 0) midpointAngle += 2 * Math.PI;
					if(!((Arc2D)this.GetShape()).ContainsAngle(midpointAngle))
						//Dirty Hack BEGIN
						startAngle += 2 * Math.PI;
					//Dirty Hack END

					return Math.Abs(startAngle - endAngle) * CircleRadius;
				}
				else
				{
					// A closed circle always measures its full circumference, whatever its angles
					// hold.
					return 2 * Math.PI * CircleRadius;
				}
			}
			else throw new NotImplementedException("Elliptic Curve");
		}

		/// <summary>
		/// Determines whether these slices intersect, returns a list of intersection points (rounded with <see cref="Approximation.DefaultTolerance"/> precision)
		/// </summary>
		/// <param name="other">The other slice to check against.</param>
		/// <returns></returns>
		public virtual List<Point2D> Intersects(Slice2D other)
		{
			return Intersects(other, Approximation.DefaultTolerance);
		}

		/// <summary>
		/// Determines whether these slices intersect, returns a list of intersection points (rounded with the given precision)
		/// </summary>
		/// <param name="other">The other slice to check against.</param>
		/// <param name="precision">the decimals on which the intersection points should be rounded</param>
		/// <returns></returns>
		public virtual List<Point2D> Intersects(Slice2D other, double precision)
		{
			IShape2D shape = GetShape();
			IShape2D otherShape = other.GetShape();

			return shape.Intersects(otherShape, precision);
		}

		/// <summary>
		/// Splits this slice at the specified points.
		/// </summary>
		/// <param name="points">The points at which the slice must be split.</param>
		/// <returns></returns>
		public virtual List<Slice2D> Split(List<Point2D> points)
		{
			#region Nothing to split
			if(points.Count == 0) return new List<Slice2D>() { this };
			#endregion

			#region Split Segment
			if(this.IsSegment)
			{
				// The cut points are ordered by distance from Start, so consecutive pairs form
				// contiguous pieces along the segment.
				List<Point2D> controlPoints = points.OrderBy(o =>
				{
					return (o - this.Start).GetLengthSquared();
				}).ToList();

				// Cut points that lie within the default tolerance of either end are dropped, so
				// no piece is created at an end point.
				for(int i = controlPoints.Count - 1; i >= 0; i--)
				{
					if(Approximation.IsApproxEqualTo(this.Start, controlPoints[i]) || Approximation.IsApproxEqualTo(this.End, controlPoints[i]))
						controlPoints.RemoveAt(i);
				}
				// Start and End frame the cut points, so n remaining cut points give n+1 pieces.
				controlPoints.Insert(0, this.Start);
				controlPoints.Add(this.End);

				List<Slice2D> slices = new List<Slice2D>();
				for(int i = 1; i < controlPoints.Count; i++)
				{
					// Copies keep the subclass type and the Tag. The same holds for the arc pieces
					// below.
					Slice2D slice = this.CreateCopy();
					slice.Start = controlPoints[i - 1];
					slice.End = controlPoints[i];

					//if segment length is zero, don't add it
					if(!slice.Start.Equals(slice.End)) slices.Add(slice);
				}

				return slices;
			}
			#endregion

			#region Split Arc
			if(this.GetShape() is Arc2D)
			{
				List<Slice2D> slices = new List<Slice2D>();
				List<Arc2D> arcs = ((Arc2D)this.GetShape()).Split(points);
				foreach(Arc2D arc in arcs)
				{
					Slice2D slice = this.CreateCopy();
					slice.StartAngle = arc.StartAngle;
					slice.EndAngle = arc.EndAngle;
					slices.Add(slice);
				}
				return slices;
			}
			#endregion

			#region Split Circle
			if(this.GetShape() is Circle2D)
			{
				List<Slice2D> slices = new List<Slice2D>();
				List<Arc2D> arcs = ((Circle2D)this.GetShape()).Split(points);
				// When the circle yields no arcs, it stays a single closed slice.
				if(arcs.Count == 0)
					return new List<Slice2D>() { this };

				foreach(Arc2D arc in arcs)
				{
					Slice2D slice = this.CreateCopy();
					// Every piece of a split circle is an open arc.
					slice.IsClosed = false;
					slice.StartAngle = arc.StartAngle;
					slice.EndAngle = arc.EndAngle;
					slices.Add(slice);
				}
				return slices;
			}
			#endregion

			#region Unable to split
			return new List<Slice2D>() { this };
			#endregion
		}

		/// <summary>
		/// Creates a copy of this slice
		/// </summary>
		/// <returns></returns>
		public virtual Slice2D CreateCopy()
		{
			// MemberwiseClone is a shallow copy, so the copy shares the same Tag object.
			return this.MemberwiseClone() as Slice2D;
		}

		/// <summary>
		/// Clones this instance.
		/// </summary>
		/// <returns></returns>
		public object Clone()
		{
			return this.CreateCopy();
		}

		/// <summary>
		/// Returns a <see cref="System.String"/> that represents this instance.
		/// </summary>
		/// <returns>
		/// A <see cref="System.String"/> that represents this instance.
		/// </returns>
		public override string ToString()
		{
			if(this.IsSegment) return string.Format("Segment ({0}, {1})-({2}, {3})", this.Start.X, this.Start.Y, this.End.X, this.End.Y);
			else if(this.IsCircleArc)
			{
				if(this.IsClosed)
					return string.Format("Circle ({0}, {1}), {2}", this.Center.X, this.Center.Y, this.CircleRadius);
				else
					return string.Format("Arc ({0}, {1}), {2}, ({3}, {4})", this.Center.X, this.Center.Y, this.CircleRadius, this.StartAngle, this.EndAngle);
			}
			else return base.ToString();
		}
		#endregion
	}

	/// <summary>
	/// Some extensions for lists of slices
	/// </summary>
	public static class Slice2DHelper
	{
		/// <summary>
		/// The tolerance used for slicing polygons
		/// </summary>
		public static readonly double PolygonsSlicingTolerance = 0.0001;

		/// <summary>
		/// Converts an IEnumerable{T} into a list of slices
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list"></param>
		/// <returns></returns>
		public static List<Slice2D> ToSlice2DList<T>(this IEnumerable<T> list) where T : Slice2D
		{
			// A null input gives null, not an empty list.
			if(list == null) return null;
			return list.Cast<Slice2D>().ToList();
		}

		/// <summary>
		/// Creates a copy of the given list and its content.
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list">The list.</param>
		/// <returns></returns>
		public static List<T> CreateCopy<T>(this IEnumerable<T> list) where T : Slice2D
		{
			if(list == null) return null;
			// Each element is copied through its own CreateCopy, so subclasses keep their type.
			// Elements that do not cast back to T become null.
			return list.Select(o => o.CreateCopy() as T).ToList();
		}

		/// <summary>
		/// Removes the zero length slices.
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list">The list.</param>
		public static void RemoveZeroLength<T>(this List<T> list) where T : Slice2D
		{
			if(list == null) return;

			list.RemoveAll(o =>
			{
				if(o.IsSegment) return o.Start == o.End;
				// For arcs and circles this check is exact, so a radius of 1e-12 is kept.
				if(o.CircleRadius == 0) return true;
				// A closed circle with equal angles is kept, because its angles do not bound it.
				if(!o.IsClosed && o.StartAngle == o.EndAngle) return true;
				if(o.IsEllipticArc && o.EllipseRadius == 0) return true;

				return false;
			});
		}

		/// <summary>
		/// Gets the bounds of this list of slices
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list"></param>
		/// <param name="ignoreAdorners">If set as <c>true</c>, ignores adorners like the width of the tool, etc</param>
		/// <returns></returns>
		public static Rectangle2D GetBounds<T>(this IEnumerable<T> list, bool ignoreAdorners = false) where T : Slice2D
		{
			if(list == null) return Rectangle2D.Empty;

			// The extremes start at sentinel values. Left still at MaxValue afterwards means no
			// slice contributed, and the result is empty.
			double left = double.MaxValue;
			double top = double.MaxValue;
			double right = double.MinValue;
			double bottom = double.MinValue;
			foreach(T slice in list)
			{
				//Ignore elements that are nothing but a point
				if(slice.GetShape() is Segment2D && (slice.Start - slice.End).GetLength() == 0) continue;

				Rectangle2D rect = slice.GetBounds(ignoreAdorners);
				// Slices whose bounds contain NaN are skipped rather than poisoning the Min and
				// Max.
				if(double.IsNaN(rect.X) || double.IsNaN(rect.Y) || double.IsNaN(rect.Width) || double.IsNaN(rect.Height))
					continue;

				left = Math.Min(left, rect.Left);
				right = Math.Max(right, rect.Right);
				top = Math.Min(top, rect.Top);
				bottom = Math.Max(bottom, rect.Bottom);
			}

			if(left == double.MaxValue) return Rectangle2D.Empty;
			return new Rectangle2D(left, top, right - left, bottom - top);
		}

		/// <summary>
		/// Gets the bounding box of the specified point collection
		/// </summary>
		/// <param name="list"></param>
		/// <returns></returns>
		public static Rectangle2D GetBounds(this IEnumerable<Point2D> list)
		{
			if(list == null) return Rectangle2D.Empty;

			double left = double.MaxValue;
			double top = double.MaxValue;
			double right = double.MinValue;
			double bottom = double.MinValue;
			foreach(Point2D point in list)
			{
				left = Math.Min(left, point.X);
				right = Math.Max(right, point.X);
				top = Math.Min(top, point.Y);
				bottom = Math.Max(bottom, point.Y);
			}

			// An empty point sequence leaves left at MaxValue and so returns the empty rectangle.
			if(left == double.MaxValue) return Rectangle2D.Empty;
			return new Rectangle2D(left, top, right - left, bottom - top);
		}

		/// <summary>
		/// Translates the specified slice list.
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list">The slice list.</param>
		/// <param name="dx">The horizontal displacement.</param>
		/// <param name="dy">The vertical displacement.</param>
		public static void Translate<T>(this IEnumerable<T> list, double dx, double dy) where T : Slice2D
		{
			if(list == null) return;

			foreach(T slice in list)
			{
				slice.Translate(dx, dy);
			}
		}

		/// <summary>
		/// Translates the specified slice list so it's origin is at 0,0.
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list">The slice list.</param>
		public static void TranslateToOrigin<T>(this IEnumerable<T> list) where T : Slice2D
		{
			if(list == null) return;

			// TranslateToOrigin moves the bounds' top-left corner to (0, 0). An empty list
			// translates by the empty rectangle's corner.
			Rectangle2D rect = list.GetBounds();
			list.Translate(-rect.Left, -rect.Top);
		}

		/// <summary>
		/// Scales the slice by the specified ratio.. 
		/// Warning: Doesn't work for non-uniform ratio.
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list">The list.</param>
		/// <param name="ratio">The ratio.</param>
		public static void Scale<T>(this IEnumerable<T> list, double ratio) where T : Slice2D
		{
			if(list == null) return;
			if(ratio <= 0) throw new Exception("Negative ratio not supported.");

			foreach(T slice in list)
			{
				slice.Scale(ratio);
			}
		}

		/// <summary>
		/// Reverses the Y coordinates
		/// </summary>
		public static void ReverseYCoordinates<T>(this IEnumerable<T> list) where T : Slice2D
		{
			if(list == null) return;

			foreach(T slice in list)
			{
				slice.ReverseYCoordinates();
			}
		}

		/// <summary>
		/// The point is rotated 90° about the top-left corner of the bounds and shifted by their
		/// height. With bounds at (0, 0) and height 10, the point (2, 3) becomes (7, 2).
		/// </summary>
		private static Point2D Rotate90CW(Rectangle2D bounds, Point2D pt)
		{
			pt = new Point2D(pt.X - bounds.Left, pt.Y - bounds.Top);
			pt = new Point2D(bounds.Height - pt.Y, pt.X);
			return new Point2D(bounds.Left + pt.X, bounds.Top + pt.Y);
		}

		/// <summary>
		/// Rotates the specified list at -PI/2
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list"></param>
		/// <returns></returns>
		public static Rectangle2D Rotate90CW<T>(this IEnumerable<T> list) where T : Slice2D
		{
			if(list == null) return Rectangle2D.Empty;

			double rotationRadians = Math.PI / 2;
			double complete = 2 * Math.PI;

			// The bounds are taken once, before any slice moves, so every point is rotated against
			// the same frame.
			Rectangle2D oldBounds = list.GetBounds();

			foreach(T slice in list)
			{
				if(slice.IsSegment)
				{
					slice.Start = Rotate90CW(oldBounds, slice.Start);
					slice.End = Rotate90CW(oldBounds, slice.End);
				}
				else
				{
					slice.Center = Rotate90CW(oldBounds, slice.Center);
					if(slice.IsCircleArc && slice.IsClosed)
					{
						//do nothing
					}
					else if(slice.IsCircleArc)
					{
						// Arc angles are shifted by π/2 to follow the rotated center.
						slice.StartAngle += rotationRadians;
						slice.EndAngle += rotationRadians;

						// A full turn is taken off only when both angles exceed 2π, so the arc's
						// span is kept.
						if(slice.StartAngle > complete && slice.EndAngle > complete)
						{
							slice.StartAngle -= complete;
							slice.EndAngle -= complete;
						}
					}
				}
			}
			// The new bounds keep the old corner with width and height swapped.
			return new Rectangle2D(oldBounds.Left, oldBounds.Top, oldBounds.Height, oldBounds.Width);
		}

		/// <summary>
		/// Slices (using <see cref="Approximation.DefaultTolerance"/> for precision) all parts of this instance in order to extract only unique slices (e.g. when drawing or cutting them)
		/// </summary>
		public static void Slice<T>(this List<T> slices) where T : Slice2D
		{
			Slice<T>(slices, Approximation.DefaultTolerance);
		}

		/// <summary>
		/// Slices all parts of this instance in order to extract only unique slices (e.g. when drawing or cutting them)
		/// </summary>
		public static void Slice<T>(this List<T> slices, double precision) where T : Slice2D
		{
			if(slices == null) return;

			//Split all slices at their intersections

			#region Remove zero-length slices
			List<T> list = slices.Select(o => o.CreateCopy() as T).ToList();
			list.RemoveZeroLength();
			list.RemoveDuplicates(precision);
			#endregion

			#region Slice
			// The dictionary is keyed by reference, because Slice2D does not override Equals or
			// GetHashCode. Each copied slice therefore gets its own bucket of cut points, even
			// when two slices have equal coordinates.
			Dictionary<Slice2D, List<Point2D>> cutPoints = list.ToDictionary(o => (Slice2D)o, m => new List<Point2D>());

			// Each pair is tested once (j > i), and every intersection point is recorded on both
			// slices of the pair. With n slices this is n(n-1)/2 intersection tests.
			for(int i = 0; i < list.Count; i++)
			{
				T sliceI = list[i];
				for(int j = i + 1; j < list.Count; j++)
				{
					T sliceJ = list[j];

					List<Point2D> intersections = sliceI.Intersects(sliceJ, precision);
					if(intersections.Count == 0) continue;

					cutPoints[sliceI].AddRange(intersections);
					cutPoints[sliceJ].AddRange(intersections);
				}
			}

			// The loop walks backwards so that RemoveAt(i) never shifts an index that has not been
			// visited yet. Split pieces are appended after the current end, so this loop never
			// revisits them.
			for(int i = list.Count - 1; i >= 0; i--)
			{
				T slice = list[i];
				List<Point2D> points = cutPoints[slice];
				if(points.Count == 0) continue;

				List<Slice2D> newSlices = slice.Split(points);
				// A split that returns one piece leaves the original slice in place. Only a real
				// split replaces it with its pieces.
				if(newSlices.Count != 1)
				{
					list.RemoveAt(i);
					list.AddRange(newSlices.Cast<T>());
				}
			}

			// Points are snapped first, so that segment ends that differ by less than the
			// precision become equal. Only then can the zero-length and duplicate passes find the
			// pieces they must remove.
			list.FixPoints(precision);
			list.RemoveZeroLength();
			list.RemoveDuplicates(precision);

			slices.Clear();
			slices.AddRange(list);
			#endregion
		}

		/// <summary>
		/// Fixes all cut points, within <see cref="Approximation.DefaultTolerance"/> in the list
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list"></param>
		public static void FixPoints<T>(this List<T> list) where T : Slice2D
		{
			FixPoints(list, Approximation.DefaultTolerance);
		}

		/// <summary>
		/// Fixes all cut points, within the <paramref name="precision"/> precision in the list
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="list"></param>
		/// <param name="precision"></param>
		public static void FixPoints<T>(this List<T> list, double precision) where T : Slice2D
		{
			if(list == null) return;

			for(int i = 0; i < list.Count; i++)
			{
				for(int j = i + 1; j < list.Count; j++)
				{
					T slice1 = list[i];
					T slice2 = list[j];
					if(!slice1.IsSegment || !slice2.IsSegment) continue;

					// Later slices snap their ends to the exact points of earlier ones, so the
					// first occurrence fixes the shared coordinate. Only segment pairs are
					// snapped.
					if(Approximation.IsApproxEqualTo(slice2.Start, slice1.Start, precision))
						slice2.Start = slice1.Start;
					if(Approximation.IsApproxEqualTo(slice2.Start, slice1.End, precision))
						slice2.Start = slice1.End;
					if(Approximation.IsApproxEqualTo(slice2.End, slice1.Start, precision))
						slice2.End = slice1.Start;
					if(Approximation.IsApproxEqualTo(slice2.End, slice1.End, precision))
						slice2.End = slice1.End;
				}
			}
		}

		/// <summary>
		/// Removes duplicate slices, using <see cref="Approximation.DefaultTolerance"/> precision
		/// </summary>
		public static void RemoveDuplicates<T>(this List<T> slices) where T : Slice2D
		{
			RemoveDuplicates<T>(slices, Approximation.DefaultTolerance);
		}

		/// <summary>
		/// Removes duplicate slices, using the given precision for floating-point comparisons
		/// </summary>
		public static void RemoveDuplicates<T>(this List<T> slices, double precision) where T : Slice2D
		{
			if(slices == null) return;
			// With zero or one slice there is no pair to compare.
			if(slices.Count <= 1) return;

			for(int i = 0; i < slices.Count; i++)
			{
				for(int j = i + 1; j < slices.Count; j++)
				{
					// Two slices count as duplicates only when each contains the other within the
					// precision. A short segment lying on a longer one is therefore kept.
					if(slices[j].Contains(slices[i], precision) && slices[i].Contains(slices[j], precision))
					{
						int priorityA = slices[i].GetRemovalPriority();
						int priorityB = slices[j].GetRemovalPriority();

						// When j has the higher priority, j is removed and the scan goes on with
						// the same i. On a tie or a lower priority, i is removed instead.
						if(priorityB > priorityA)
						{
							//B is additional slice (e.g. probing or text adorner)
							slices.RemoveAt(j);
							j--;
							continue;
						}
						else
						{
							//A is additional slice (e.g. probing or text adorner)
							slices.RemoveAt(i);
							// After i is removed, the next element slides into index i.
							// Decrementing i and breaking makes the outer loop rescan from that
							// same index.
							i--;
							break;
						}
					}
				}
			}
		}
	}
}
