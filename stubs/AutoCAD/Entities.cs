// Stands in for the entity classes of Autodesk.AutoCAD.DatabaseServices: lines, arcs, circles, polylines,
// points, texts, blocks with attributes, regions, meshes, splines, leaders, viewports, fields.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using Autodesk.AutoCAD.Colors;
using Autodesk.AutoCAD.Geometry;

namespace Autodesk.AutoCAD.DatabaseServices
{
    public enum TextHorizontalMode { TextLeft = 0, TextCenter = 1, TextRight = 2, TextAlign = 3, TextMid = 4, TextFit = 5 }
    public enum TextVerticalMode { TextBase = 0, TextBottom = 1, TextVerticalMid = 2, TextTop = 3 }
    public enum LineWeight { ByLineWeightDefault = -3, ByBlock = -2, ByLayer = -1 }
    public enum Poly3dType { SimplePoly = 0, QuadSplinePoly = 1, CubicSplinePoly = 2 }
    public enum BooleanOperationType { BoolUnite = 0, BoolIntersect = 1, BoolSubtract = 2 }
    public enum StandardScaleType { ScaleToFit = 0, Scale1And32InchTo1Foot = 2 }

    /// <summary>Common entity properties; ToString gives the one-line listing: DXF type, layer, geometry, text.</summary>
    public abstract class Entity : DBObject
    {
        public string Layer { get; set; } = "0";
        public int ColorIndex { get; set; } = 256;
        public Color Color { get => Color.FromColorIndex(ColorMethod.ByAci, (short)ColorIndex); set => ColorIndex = value.ColorIndex; }
        public string Linetype { get; set; } = "ByLayer";
        public LineWeight LineWeight { get; set; } = LineWeight.ByLayer;
        /// <summary>
        /// This stub sets fixed values, whereas AutoCAD takes the drawing's current layer, color,
        /// linetype and lineweight settings.
        /// </summary>
        public void SetDatabaseDefaults() { Layer = "0"; ColorIndex = 256; Linetype = "ByLayer"; LineWeight = LineWeight.ByLayer; }
        public void SetPropertiesFrom(Entity e) { Layer = e.Layer; ColorIndex = e.ColorIndex; Linetype = e.Linetype; LineWeight = e.LineWeight; }
        /// <summary>
        /// This base method does nothing here, so arcs, splines, leaders, viewports and regions
        /// keep their geometry when transformed, unlike in AutoCAD.
        /// </summary>
        public virtual void TransformBy(Matrix3d m) { }
        /// <summary>Entities that have no simpler pieces cannot be exploded.</summary>
        public virtual void Explode(DBObjectCollection pieces) => throw new Runtime.Exception("eNotApplicable");
        internal virtual string DxfName => GetType().Name.ToUpperInvariant();
        internal virtual IEnumerable<Point3d> GeometryPoints() => Enumerable.Empty<Point3d>();
        internal virtual string Text => null;
        internal static string P(Point3d p) => string.Format(CultureInfo.InvariantCulture, "{0:0.###},{1:0.###},{2:0.###}", p.X, p.Y, p.Z);
        public override string ToString() =>
            DxfName + " layer=" + Layer + " " + string.Join(" ", GeometryPoints().Select(P)) + (Text == null ? "" : " text=\"" + Text + "\"");
    }

    public abstract class Curve : Entity
    {
        public virtual Point3d StartPoint { get; set; }
        public virtual Point3d EndPoint { get; set; }
        public virtual bool Closed { get; set; }
    }

    public class Line : Curve
    {
        public Line() { }
        public Line(Point3d start, Point3d end) { StartPoint = start; EndPoint = end; }
        public override void TransformBy(Matrix3d m) { StartPoint = StartPoint.TransformBy(m); EndPoint = EndPoint.TransformBy(m); }
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { StartPoint, EndPoint };
    }

    public class Circle : Curve
    {
        public Point3d Center { get; set; }
        public double Radius { get; set; }
        public override bool Closed => true;
        public override Point3d StartPoint => Center + new Vector3d(Radius, 0, 0);
        public override Point3d EndPoint => StartPoint;
        public override void TransformBy(Matrix3d m) { var p = StartPoint.TransformBy(m); Center = Center.TransformBy(m); Radius = Center.DistanceTo(p); }
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { Center, Center + new Vector3d(-Radius, -Radius, 0), Center + new Vector3d(Radius, Radius, 0) };
    }

    public class Arc : Curve
    {
        public Point3d Center { get; set; }
        public double Radius { get; set; }
        public double StartAngle { get; set; }
        public double EndAngle { get; set; }
        Point3d At(double a) => Center + new Vector3d(Radius * Math.Cos(a), Radius * Math.Sin(a), 0);
        public override Point3d StartPoint => At(StartAngle);
        public override Point3d EndPoint => At(EndAngle);
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { Center, StartPoint, EndPoint };
    }

    /// <summary>Lightweight polyline: 2D vertices with bulges in its own plane (placed in the world by a matrix).</summary>
    public class Polyline : Curve
    {
        readonly List<Point2d> pts = new List<Point2d>();
        readonly List<double> bulges = new List<double>();
        Matrix3d ecs = Matrix3d.Identity;
        public int NumberOfVertices => pts.Count;
        /// <summary>
        /// This stub drops the widths, while AutoCAD stores them per vertex.
        /// </summary>
        public void AddVertexAt(int index, Point2d pt, double bulge, double startWidth, double endWidth) { pts.Insert(index, pt); bulges.Insert(index, bulge); }
        public void SetBulgeAt(int index, double bulge) => bulges[index] = bulge;
        /// <summary>
        /// This gives the coordinates as added even after TransformBy, which here changes only the
        /// placement matrix. In AutoCAD, moving the polyline in its plane changes these
        /// coordinates.
        /// </summary>
        public Point2d GetPoint2dAt(int index) => pts[index];
        public Point3d GetPoint3dAt(int index) => new Point3d(pts[index].X, pts[index].Y, 0).TransformBy(ecs);
        public override Point3d StartPoint => GetPoint3dAt(0);
        public override Point3d EndPoint => Closed ? StartPoint : GetPoint3dAt(pts.Count - 1);
        public override void TransformBy(Matrix3d m) => ecs = m * ecs;
        /// <summary>Enclosed area: shoelace over the vertices plus the circular segments of the bulges.</summary>
        public double Area
        {
            get
            {
                double a = 0;
                for (int i = 0; i < pts.Count; i++)
                {
                    Point2d p = pts[i], q = pts[(i + 1) % pts.Count];
                    a += (p.X * q.Y - q.X * p.Y) / 2;
                    if (bulges[i] == 0) continue;
                    double th = 4 * Math.Atan(bulges[i]), c = Math.Sqrt((q.X - p.X) * (q.X - p.X) + (q.Y - p.Y) * (q.Y - p.Y)), r = c / (2 * Math.Sin(th / 2));
                    a += r * r * (th - Math.Sin(th)) / 2;
                }
                return Math.Abs(a);
            }
        }
        internal override IEnumerable<Point3d> GeometryPoints() => Enumerable.Range(0, pts.Count).Select(GetPoint3dAt);
        internal override string DxfName => "LWPOLYLINE";
    }

    public class Vertex2d : Entity { public Point3d Position { get; set; } internal override IEnumerable<Point3d> GeometryPoints() => new[] { Position }; }
    public class PolylineVertex3d : Entity
    {
        public PolylineVertex3d() { }
        public PolylineVertex3d(Point3d position) { Position = position; }
        public Point3d Position { get; set; }
        public override void TransformBy(Matrix3d m) => Position = Position.TransformBy(m);
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { Position };
    }

    /// <summary>Base of the polylines whose vertices are owned objects (enumerating gives their ids).</summary>
    public abstract class VertexOwner : Curve, IEnumerable
    {
        public IEnumerator GetEnumerator() => LiveIds.GetEnumerator();
        internal IEnumerable<Point3d> Vertices => Items.Where(o => !o.IsErased).SelectMany(v => ((Entity)v).GeometryPoints());
        public override Point3d StartPoint => Vertices.First();
        public override Point3d EndPoint => Closed ? StartPoint : Vertices.Last();
        public override void TransformBy(Matrix3d m) { foreach (Entity v in Items) v.TransformBy(m); }
        internal override IEnumerable<Point3d> GeometryPoints() => Vertices;
        internal override string DxfName => "POLYLINE";
    }

    public class Polyline2d : VertexOwner { }

    public class Polyline3d : VertexOwner
    {
        public ObjectId AppendVertex(PolylineVertex3d v) => Database.Append(v, this);
        /// <summary>Replaces the vertices by points of the uniform quadratic B-spline they control, segments points per span.</summary>
        public void SplineFit(Poly3dType type, int segments)
        {
            // The type argument is ignored, so CubicSplinePoly also gives a quadratic fit. The
            // control vertices are erased rather than kept as the spline frame that AutoCAD
            // retains.
            var c = Vertices.ToList();
            if (c.Count < 3) return;
            int spans = Closed ? c.Count : c.Count - 2;
            var fit = new List<Point3d>();
            for (int s = 0; s < spans; s++)
            {
                Point3d a = c[s % c.Count], b = c[(s + 1) % c.Count], d = c[(s + 2) % c.Count];
                for (int k = 0; k < segments || (!Closed && s == spans - 1 && k == segments); k++)
                {
                    double t = (double)k / segments, w0 = (1 - t) * (1 - t) / 2, w1 = 0.5 + t * (1 - t), w2 = t * t / 2;
                    fit.Add(new Point3d(w0 * a.X + w1 * b.X + w2 * d.X, w0 * a.Y + w1 * b.Y + w2 * d.Y, w0 * a.Z + w1 * b.Z + w2 * d.Z));
                }
            }
            foreach (var v in Items.ToList()) v.Erase();
            foreach (var p in fit) AppendVertex(new PolylineVertex3d(p));
        }
    }

    public class PolygonMeshVertex : PolylineVertex3d { public PolygonMeshVertex(Point3d p) : base(p) { } }
    public class PolygonMesh : VertexOwner
    {
        public short MSize { get; set; }
        public short NSize { get; set; }
        public ObjectId AppendVertex(PolygonMeshVertex v) => Database.Append(v, this);
    }

    public class Spline : Curve
    {
        readonly List<Point3d> fit;
        /// <summary>
        /// Tangents, order and fit tolerance are ignored, and the curve is kept only as its fit
        /// points.
        /// </summary>
        public Spline(Point3dCollection fitPoints, Vector3d startTangent, Vector3d endTangent, int order, double fitTolerance) { fit = fitPoints.ToList(); }
        public override Point3d StartPoint => fit.First();
        public override Point3d EndPoint => fit.Last();
        internal override IEnumerable<Point3d> GeometryPoints() => fit;
    }

    public class Leader : Curve
    {
        readonly List<Point3d> verts = new List<Point3d>();
        public bool HasArrowHead { get; set; }
        public int AppendVertex(Point3d p) { verts.Add(p); return verts.Count - 1; }
        internal override IEnumerable<Point3d> GeometryPoints() => verts;
    }

    public class DBPoint : Entity
    {
        public DBPoint() { }
        public DBPoint(Point3d position) { Position = position; }
        public Point3d Position { get; set; }
        public override void TransformBy(Matrix3d m) => Position = Position.TransformBy(m);
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { Position };
        internal override string DxfName => "POINT";
    }

    public class DBText : Entity
    {
        public Point3d Position { get; set; }
        public Point3d AlignmentPoint { get; set; }
        public double Height { get; set; } = 0.2;
        public double WidthFactor { get; set; } = 1;
        public double Rotation { get; set; }
        public TextHorizontalMode HorizontalMode { get; set; }
        public TextVerticalMode VerticalMode { get; set; }
        public ObjectId TextStyle { get; set; }
        public string TextString { get; set; } = "";
        /// <summary>Where the text sits: its alignment point unless it is left/base aligned.</summary>
        Point3d Anchor => HorizontalMode == TextHorizontalMode.TextLeft && VerticalMode == TextVerticalMode.TextBase ? Position : AlignmentPoint;
        public override void TransformBy(Matrix3d m) { Position = Position.TransformBy(m); AlignmentPoint = AlignmentPoint.TransformBy(m); }
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { Anchor };
        internal override string Text => TextString;
        internal override string DxfName => "TEXT";
    }

    public class AttributeDefinition : DBText
    {
        public string Tag { get; set; } = "";
        public string Prompt { get; set; } = "";
        public bool Constant { get; set; }
        internal override string DxfName => "ATTDEF";
    }

    public class AttributeReference : DBText
    {
        public string Tag { get; set; } = "";
        /// <summary>Takes tag, text and style of the definition, placed by the block's transform.</summary>
        public void SetAttributeFromBlock(AttributeDefinition def, Matrix3d blockTransform)
        {
            // Rotation is neither copied from the definition nor combined with the block's
            // rotation, unlike in AutoCAD.
            Tag = def.Tag; TextString = def.TextString; Height = def.Height; WidthFactor = def.WidthFactor; TextStyle = def.TextStyle;
            HorizontalMode = def.HorizontalMode; VerticalMode = def.VerticalMode; SetPropertiesFrom(def);
            Position = def.Position.TransformBy(blockTransform); AlignmentPoint = def.AlignmentPoint.TransformBy(blockTransform);
        }
        internal override string DxfName => "ATTRIB";
    }

    public class AttributeCollection : IEnumerable
    {
        readonly BlockReference owner;
        internal AttributeCollection(BlockReference owner) { this.owner = owner; }
        public ObjectId AppendAttribute(AttributeReference a) => owner.Database.Append(a, owner);
        public int Count => owner.Items.Count(o => !o.IsErased);
        public IEnumerator GetEnumerator() => owner.LiveIds.GetEnumerator();
    }

    public class BlockReference : Entity
    {
        public BlockReference(Point3d position, ObjectId blockTableRecord) { Position = position; BlockTableRecord = blockTableRecord; AttributeCollection = new AttributeCollection(this); }
        public Point3d Position { get; set; }
        public double Rotation { get; set; }
        public double ScaleFactor { get; set; } = 1;
        public ObjectId BlockTableRecord { get; }
        public string Name => ((BlockTableRecord)BlockTableRecord.Obj).Name;
        public AttributeCollection AttributeCollection { get; }
        public Matrix3d BlockTransform => Matrix3d.Displacement(Position.GetAsVector()) * Matrix3d.Rotation(Rotation, Vector3d.ZAxis, Point3d.Origin) * Matrix3d.Scaling(ScaleFactor, Point3d.Origin);
        /// <summary>
        /// Only positions move, and Rotation and ScaleFactor stay as they were. AutoCAD updates
        /// them when the matrix rotates or scales.
        /// </summary>
        public override void TransformBy(Matrix3d m) { Position = Position.TransformBy(m); foreach (Entity a in Items) a.TransformBy(m); }
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { Position };
        internal override string Text => Name + string.Concat(Items.OfType<AttributeReference>().Where(a => !a.IsErased).Select(a => " " + a.Tag + "=" + a.TextString));
        internal override string DxfName => "INSERT";
    }

    public class Field : DBObject
    {
        public Field(string code) { Code = code; }
        public string Code { get; }
        public string Value { get; private set; }
        /// <summary>Evaluates %&lt;\AcObjProp Object(%&lt;\_ObjId n&gt;%).Prop ...&gt;% by reading the property of the object with OldId n.</summary>
        public void Evaluate()
        {
            // Only this object-property form is understood. Any other field code, or an id that is
            // not found, leaves ####. Doubles always get four decimals whatever format the code
            // names, unlike AutoCAD's evaluation.
            var m = Regex.Match(Code, @"_ObjId (-?\d+)>%\)\.(\w+)");
            var db = ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database;
            var obj = m.Success ? db.FindByOldId(long.Parse(m.Groups[1].Value)) : null;
            var v = obj?.GetType().GetProperty(m.Groups[2].Value)?.GetValue(obj);
            Value = v is double d ? d.ToString("0.0000", CultureInfo.InvariantCulture) : v?.ToString() ?? "####";
        }
    }

    public class MText : Entity
    {
        public Point3d Location { get; set; }
        public double Width { get; set; }
        public bool BackgroundFill { get; set; }
        public string Contents { get; set; } = "";
        /// <summary>
        /// This returns ObjectId.Null instead of the field's id, and Contents gets a copy of the
        /// text rather than a live field.
        /// </summary>
        public ObjectId SetField(Field field) { Contents = field.Value ?? field.Code; return ObjectId.Null; }
        public override void TransformBy(Matrix3d m) => Location = Location.TransformBy(m);
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { Location };
        internal override string Text => Contents;
        internal override string DxfName => "MTEXT";
    }

    public class Viewport : Entity
    {
        public Point3d CenterPoint { get; set; }
        public double Width { get; set; }
        public double Height { get; set; }
        public StandardScaleType StandardScale { get; set; }
        public double CustomScale { get; set; } = 1;
        public Vector3d ViewDirection { get; set; } = Vector3d.ZAxis;
        public bool On { get; set; }
        internal override IEnumerable<Point3d> GeometryPoints() => new[] { CenterPoint };
    }

    /// <summary>Planar area bounded by closed curves; holes subtracted by BooleanOperation.</summary>
    public class Region : Entity
    {
        readonly List<Curve> outer = new List<Curve>(), holes = new List<Curve>();
        public Vector3d Normal => Vector3d.ZAxis;
        /// <summary>
        /// In this stub, closed curves other than circles and lightweight polylines count as zero
        /// area.
        /// </summary>
        static double AreaOf(Curve c) => c is Circle k ? Math.PI * k.Radius * k.Radius : c is Polyline p ? p.Area : 0;
        public double Area => outer.Sum(AreaOf) - holes.Sum(AreaOf);
        /// <summary>One region per closed curve of the collection.</summary>
        public static DBObjectCollection CreateFromCurves(DBObjectCollection curves)
        {
            var r = new DBObjectCollection();
            // Each closed curve becomes its own region and open curves are skipped. AutoCAD also
            // joins open curves whose ends meet into loops.
            foreach (var c in curves.OfType<Curve>().Where(c => c.Closed))
            {
                var reg = new Region();
                reg.SetPropertiesFrom(c);
                reg.outer.Add(c);
                r.Add(reg);
            }
            return r;
        }
        public void BooleanOperation(BooleanOperationType op, Region other)
        {
            // Union and intersection throw here. Subtraction only records the other region's loops
            // as holes without clipping, so Area subtracts a hole even where the regions do not
            // overlap.
            if (op != BooleanOperationType.BoolSubtract) throw new Runtime.Exception("eNotImplementedYet");
            holes.AddRange(other.outer); outer.AddRange(other.holes);
            other.outer.Clear(); other.holes.Clear();
        }
        public override void Explode(DBObjectCollection pieces) { foreach (var c in outer.Concat(holes)) pieces.Add(c); }
        internal override IEnumerable<Point3d> GeometryPoints() => outer.SelectMany(c => c.GeometryPoints());
        internal override string Text => "area=" + Area.ToString("0.####", CultureInfo.InvariantCulture);
    }
}
