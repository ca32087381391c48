/*
 * Extension methods compare doubles, 2D and 3D points, and ordered 2D point lists within an
 * absolute tolerance. Each overload without a tolerance argument passes DefaultTolerance to its
 * three-argument form. Point and list comparisons reduce to per-coordinate calls of the double
 * IsApproxEqualTo, so changing that one method changes every other comparison.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Evrelio.Geometry2D
{
    public static class Approximation {
        /// <summary>
        /// The bound is absolute, so coordinates near 0 and coordinates near 1e6 get the same
        /// margin of 1e-7.
        /// </summary>
        public static double DefaultTolerance {
            get { return 1e-7; }
        }

        /// <summary>
        /// This looser bound of 1e-4 takes effect only when a caller passes it as the tolerance
        /// argument.
        /// </summary>
        public static double CombineTolerance {
            get { return 1e-4; }
        }

        public static bool IsApproxZero(this double number, double tolerance)
        {
            return IsApproxEqualTo(number, 0.0, tolerance);
        }

        public static bool IsApproxZero(this double number)
        {
            return IsApproxZero(number, DefaultTolerance);
        }

        public static bool IsApproxEqualTo(this double left, double right, double tolerance)
        {
            // The bound is inclusive: with tolerance 0.25, the values 0.5 and 0.25 compare equal
            // because their difference is exactly 0.25.
            return Math.Abs(left - right) <= tolerance;
        }

        public static bool IsApproxGreaterThan(this double left, double right, double tolerance)
        {
            // The left value must exceed right by more than the tolerance: with tolerance 0.25,
            // 1.5 is greater than 1.0 but 1.25 is not.
            return left - right > tolerance;
        }

        public static bool IsApproxGreaterThanOrEqual(this double left, double right, double tolerance)
        {
            // This negates IsApproxLessThan, so a value within tolerance of right counts as
            // greater than or equal even when it is slightly below right.
            return !IsApproxLessThan(left, right, tolerance);
        }

        public static bool IsApproxLessThan(this double left, double right, double tolerance)
        {
            return right - left > tolerance;
        }

        public static bool IsApproxLessThanOrEqual(this double left, double right, double tolerance)
        {
            // Like the greater-or-equal form, this also holds for values just above right but
            // within tolerance.
            return !IsApproxGreaterThan(left, right, tolerance);
        }

        public static bool IsApproxEqualTo(this double left, double right)
        {
            return IsApproxEqualTo(left, right, DefaultTolerance);
        }

        public static bool IsApproxGreaterThan(this double left, double right)
        {
            return IsApproxGreaterThan(left, right, DefaultTolerance);
        }

        public static bool IsApproxGreaterThanOrEqual(this double left, double right)
        {
            return IsApproxGreaterThanOrEqual(left, right, DefaultTolerance);
        }

        public static bool IsApproxLessThan(this double left, double right)
        {
            return IsApproxLessThan(left, right, DefaultTolerance);
        }

        public static bool IsApproxLessThanOrEqual(this double left, double right)
        {
            return IsApproxLessThanOrEqual(left, right, DefaultTolerance);
        }

        public static bool IsApproxEqualTo(this Point2D p1, Point2D p2)
        {
            return IsApproxEqualTo(p1, p2, DefaultTolerance);
        }

        public static bool IsApproxEqualTo(this Point2D p1, Point2D p2, double tolerance)
        {
            // Each axis is checked on its own, so (0,0) and (t,t) count as equal even though they
            // are t times the square root of 2 apart.
            return IsApproxEqualTo(p1.X, p2.X, tolerance) && IsApproxEqualTo(p1.Y, p2.Y, tolerance);
        }

        public static bool IsApproxEqualTo(this Point3D p1, Point3D p2)
        {
            return IsApproxEqualTo(p1, p2, DefaultTolerance);
        }

        public static bool IsApproxEqualTo(this Point3D p1, Point3D p2, double tolerance)
        {
            return IsApproxEqualTo(p1.X, p2.X, tolerance) && IsApproxEqualTo(p1.Y, p2.Y, tolerance) && IsApproxEqualTo(p1.Z, p2.Z, tolerance);
        }

        public static bool IsApproxEqualTo(this List<Point2D> list, List<Point2D> points) {
            return IsApproxEqualTo(list, points, DefaultTolerance);
        }
        public static bool IsApproxEqualTo(this List<Point2D> list, List<Point2D> points, double tolerance)
        {
            // Elements are compared by index, so the same points in another order count as
            // unequal.
            if (list.Count != points.Count)
                return false;

            // The loop stops at the first pair that differs, and only returns true once the last
            // pair has matched; two empty lists are equal.
            for (int i = 0; i < points.Count; i++)
            {
                if (!IsApproxEqualTo(list[i], points[i], tolerance)) break;
                else if (i == points.Count - 1)
                {
                    if (IsApproxEqualTo(list[i], points[i], tolerance)) return true;
                }
            }

            // Reached after a mismatch or when the loop never ran, so only two empty lists give
            // true here.
            return points.Count == 0;
        }
    }
}
