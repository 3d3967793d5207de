// Stand-in for AutoCAD's .NET API (Autodesk.AutoCAD.Geometry): not AutoCAD.
using System;
using System.Globalization;
namespace Autodesk.AutoCAD.Geometry
{
    [Serializable]
    public partial struct Point3d : IEquatable<Point3d>
    {
        private readonly double x, y, z;
        public Point3d(double x, double y, double z) { this.x = x; this.y = y; this.z = z; }
        public Point3d(double[] xyz) : this(xyz[0], xyz[1], xyz.Length > 2 ? xyz[2] : 0) { }
        public Point3d(Plane plane, Point2d pnt) { this = plane.PointOnPlane + plane.XAxisInternal * pnt.X + plane.YAxisInternal * pnt.Y; }
        public double X => x;
        public double Y => y;
        public double Z => z;
        public double this[int i] => i == 0 ? x : i == 1 ? y : z;
        public static Point3d Origin => new Point3d(0, 0, 0);
        public double DistanceTo(Point3d p) => (p - this).Length;
        public Vector3d GetVectorTo(Point3d p) => p - this;
        public Vector3d GetAsVector() => new Vector3d(x, y, z);
        public Point3d Add(Vector3d v) => this + v;
        public Point3d Subtract(Vector3d v) => this - v;
        public Point3d MultiplyBy(double f) => new Point3d(x * f, y * f, z * f);
        public Point3d DivideBy(double f) => new Point3d(x / f, y / f, z / f);
        public Point3d TransformBy(Matrix3d m) => m * this;
        public Point3d ScaleBy(double f, Point3d center) => center + (this - center) * f;
        public Point2d Convert2d(Plane plane) { var v = this - plane.PointOnPlane; return new Point2d(v.DotProduct(plane.XAxisInternal), v.DotProduct(plane.YAxisInternal)); }
        public double[] ToArray() => new[] { x, y, z };
        public bool IsEqualTo(Point3d p) => IsEqualTo(p, Tolerance.Global);
        public bool IsEqualTo(Point3d p, Tolerance t) => DistanceTo(p) <= t.EqualPoint;
        public bool Equals(Point3d p) => x == p.x && y == p.y && z == p.z;
        public override bool Equals(object o) => o is Point3d p && Equals(p);
        public override int GetHashCode() => x.GetHashCode() ^ (y.GetHashCode() * 397) ^ (z.GetHashCode() * 7919);
        public override string ToString() => ToString(null, CultureInfo.CurrentCulture);
        public string ToString(IFormatProvider p) => ToString(null, p);
        public string ToString(string format, IFormatProvider p) => "(" + x.ToString(format, p) + "," + y.ToString(format, p) + "," + z.ToString(format, p) + ")";
        public static Point3d operator +(Point3d p, Vector3d v) => new Point3d(p.x + v.X, p.y + v.Y, p.z + v.Z);
        public static Point3d operator -(Point3d p, Vector3d v) => new Point3d(p.x - v.X, p.y - v.Y, p.z - v.Z);
        public static Vector3d operator -(Point3d a, Point3d b) => new Vector3d(a.x - b.x, a.y - b.y, a.z - b.z);
        public static Point3d operator *(Point3d p, double f) => p.MultiplyBy(f);
        public static Point3d operator *(double f, Point3d p) => p.MultiplyBy(f);
        public static Point3d operator /(Point3d p, double f) => p.DivideBy(f);
        public static Point3d operator *(Matrix3d m, Point3d p) => m.Apply(p);
        // As in AutoCAD, = and <> compare within the global tolerance (Equals stays exact, as the hash code needs).
        public static bool operator ==(Point3d a, Point3d b) => a.IsEqualTo(b);
        public static bool operator !=(Point3d a, Point3d b) => !a.IsEqualTo(b);
    }
}
