// Stand-in for the CAD program (MicroStationDGN object model), not the CAD program itself.
// The elements of a 2D model: text, text node, line and note dimension.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Xml.Linq;

namespace MicroStationDGN
{
    /// <summary>A rotation in the plane of the view, about Z.</summary>
    public struct Matrix3d
    {
        public Point3d RowX, RowY, RowZ;
        internal static Matrix3d Rotation(double angle)
        {
            return new Matrix3d
            {
                RowX = new Point3d { X = Math.Cos(angle), Y = Math.Sin(angle) },
                RowY = new Point3d { X = -Math.Sin(angle), Y = Math.Cos(angle) },
                RowZ = new Point3d { Z = 1 },
            };
        }
        internal double Angle { get { return Math.Atan2(RowX.Y, RowX.X); } }
    }

    public struct Range3d { public Point3d Low, High; }

    public interface _Element
    {
        Level Level { get; set; }
        int Color { get; set; }
        LineStyle LineStyle { get; set; }
        int LineWeight { get; set; }
        MsdElementType Type { get; }
    }

    public abstract class Element : _Element
    {
        internal readonly Application App;
        internal Element(Application app) { App = app; }

        public Level Level { get; set; }
        public int Color { get; set; }
        public LineStyle LineStyle { get; set; }
        public int LineWeight { get; set; }
        public abstract MsdElementType Type { get; }
        public TextElement AsTextElement { get { return (TextElement)this; } }
        public TextNodeElement AsTextNodeElement { get { return (TextNodeElement)this; } }

        /// <summary>An element of the model is repainted; any other is drawn until the next move.</summary>
        public void Redraw(MsdDrawingMode DrawMode = MsdDrawingMode.msdDrawingModeNormal)
        {
            // DrawMode is ignored: an element of the model is saved and repainted, and any other
            // is drawn until the view's next move or click, whereas MicroStation draws the element
            // in the mode given.
            if (App.InModel(this)) App.Changed(); else App.DrawTemporary(this);
        }

        public void Rewrite() { if (App.InModel(this)) App.Changed(); }

        internal virtual void CopyFrom(Element template)
        {
            Settings active = App.ActiveSettings;
            Level = template == null ? active.Level : template.Level;
            Color = template == null ? active.Color : template.Color;
            LineStyle = template == null ? active.LineStyle : template.LineStyle;
            LineWeight = template == null ? active.LineWeight : template.LineWeight;
        }

        internal abstract double Distance(Point3d p);
        internal abstract void Draw(Graphics g, View view);
        internal abstract void WriteOwn(XElement e);
        internal abstract void ReadOwn(XElement e);

        internal XElement Write()
        {
            var e = new XElement(Type.ToString().Substring("msdElementType".Length).ToLowerInvariant(),
                new XAttribute("level", Level.Name), new XAttribute("color", Color),
                new XAttribute("linestyle", LineStyle.Name), new XAttribute("weight", LineWeight));
            WriteOwn(e);
            return e;
        }

        internal static Element Read(Application app, XElement e)
        {
            Element element;
            switch (e.Name.LocalName)
            {
                case "text": element = new TextElement(app); break;
                case "textnode": element = new TextNodeElement(app); break;
                case "line": element = new LineElement(app); break;
                default: element = new DimensionElement(app); break;
            }
            element.Level = app.FindLevel((string)e.Attribute("level"));
            element.Color = (int)e.Attribute("color");
            element.LineStyle = app.FindLineStyle((string)e.Attribute("linestyle"));
            element.LineWeight = (int)e.Attribute("weight");
            element.ReadOwn(e);
            return element;
        }

        internal static Point3d ReadPoint(XElement e) { return new Point3d { X = (double)e.Attribute("x"), Y = (double)e.Attribute("y") }; }
        internal static void WritePoint(XElement e, Point3d p) { e.SetAttributeValue("x", p.X); e.SetAttributeValue("y", p.Y); }

        internal Pen Pen(View view) { return new Pen(view.ColorOf(Color), 1 + (LineWeight == App.ByLevelLineWeight ? 0 : LineWeight)); }
    }

    /// <summary>Text placed at an origin with a rotation; its style is its own copy.</summary>
    public abstract class TextBase : Element
    {
        private TextStyle textStyle;
        internal TextBase(Application app) : base(app) { }
        public Point3d Origin { get; set; }
        public Matrix3d Rotation { get; set; }
        public TextStyle TextStyle { get { return textStyle; } set { textStyle = value.Copy(); } }
        internal abstract IList<string> Lines { get; }

        internal override void CopyFrom(Element template)
        {
            base.CopyFrom(template);
            var text = template as TextBase;
            TextStyle = text == null ? App.ActiveSettings.TextStyle : text.TextStyle;
        }

        /// <summary>The box of line i in the text's own axes, with the origin at 0, 0.</summary>
        internal RectangleF Box(int i)
        {
            TextStyle s = TextStyle;
            int length = Lines[i].Length;
            double w = length * s.Width + Math.Max(length - 1, 0) * s.CharacterSpacing, h = s.Height;
            int j = (int)s.Justification;
            double x = -(j / 6) * w / 2, y = -(2 - j % 6) * h / 2 - i * h * 1.5;
            return new RectangleF((float)x, (float)y, (float)w, (float)h);
        }

        internal Point3d ToWorld(double x, double y)
        {
            double a = Rotation.Angle;
            return new Point3d { X = Origin.X + x * Math.Cos(a) - y * Math.Sin(a), Y = Origin.Y + x * Math.Sin(a) + y * Math.Cos(a) };
        }

        public Range3d Range
        {
            get
            {
                var corners = Enumerable.Range(0, Lines.Count).Select(Box)
                    .SelectMany(b => new[] { ToWorld(b.Left, b.Top), ToWorld(b.Right, b.Top), ToWorld(b.Left, b.Bottom), ToWorld(b.Right, b.Bottom) }).ToList();
                return new Range3d
                {
                    Low = new Point3d { X = corners.Min(c => c.X), Y = corners.Min(c => c.Y) },
                    High = new Point3d { X = corners.Max(c => c.X), Y = corners.Max(c => c.Y) },
                };
            }
        }

        internal override double Distance(Point3d p)
        {
            double a = -Rotation.Angle, dx = p.X - Origin.X, dy = p.Y - Origin.Y;
            double x = dx * Math.Cos(a) - dy * Math.Sin(a), y = dx * Math.Sin(a) + dy * Math.Cos(a);
            return Enumerable.Range(0, Lines.Count).Select(Box).Min(b =>
                Math.Sqrt(Math.Pow(Math.Max(Math.Max(b.Left - x, x - b.Right), 0), 2) + Math.Pow(Math.Max(Math.Max(b.Top - y, y - b.Bottom), 0), 2)));
        }

        internal override void Draw(Graphics g, View view)
        {
            var state = g.Save();
            PointF o = view.ToScreen(Origin);
            g.TranslateTransform(o.X, o.Y);
            g.RotateTransform((float)(-Rotation.Angle * 180 / Math.PI));
            float scale = View.Scale;
            using (var font = new System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, Math.Max((float)TextStyle.Height * scale, 1), GraphicsUnit.Pixel))
            using (var brush = new SolidBrush(view.ColorOf(Color)))
                for (int i = 0; i < Lines.Count; i++)
                {
                    RectangleF b = Box(i);
                    g.DrawString(Lines[i], font, brush, b.Left * scale, -b.Bottom * scale);
                }
            g.Restore(state);
        }

        internal override void WriteOwn(XElement e)
        {
            WritePoint(e, Origin);
            e.SetAttributeValue("angle", Rotation.Angle * 180 / Math.PI);
            Application.WriteStyle(e, TextStyle);
        }

        internal override void ReadOwn(XElement e)
        {
            Origin = ReadPoint(e);
            Rotation = Matrix3d.Rotation((double)e.Attribute("angle") * Math.PI / 180);
            TextStyle = App.ReadStyle(e);
        }
    }

    public class TextElement : TextBase
    {
        internal TextElement(Application app) : base(app) { }
        public override MsdElementType Type { get { return MsdElementType.msdElementTypeText; } }
        public string Text { get; set; }
        internal override IList<string> Lines { get { return new[] { Text }; } }

        public void Move(Point3d Offset) { Origin = new Point3d { X = Origin.X + Offset.X, Y = Origin.Y + Offset.Y, Z = Origin.Z + Offset.Z }; }

        /// <summary>Turns the text in the view's plane about Pivot by AngleZ radians.</summary>
        public void Rotate(Point3d Pivot, double AngleX, double AngleY, double AngleZ)
        {
            // AngleX and AngleY are ignored, unlike MicroStation, which turns the element about
            // all three axes.
            double dx = Origin.X - Pivot.X, dy = Origin.Y - Pivot.Y, c = Math.Cos(AngleZ), s = Math.Sin(AngleZ);
            Origin = new Point3d { X = Pivot.X + dx * c - dy * s, Y = Pivot.Y + dx * s + dy * c, Z = Origin.Z };
            Rotation = Matrix3d.Rotation(Rotation.Angle + AngleZ);
        }

        internal override void WriteOwn(XElement e) { base.WriteOwn(e); e.SetAttributeValue("text", Text); }
        internal override void ReadOwn(XElement e) { base.ReadOwn(e); Text = (string)e.Attribute("text"); }
    }

    public class TextNodeElement : TextBase
    {
        private readonly List<string> lines = new List<string>();
        internal TextNodeElement(Application app) : base(app) { }
        public override MsdElementType Type { get { return MsdElementType.msdElementTypeTextNode; } }
        internal override IList<string> Lines { get { return lines; } }

        /// <summary>Line Index of the node, counted from 1.</summary>
        [IndexerName("TextLine")]
        public string this[int Index] { get { return lines[Index - 1]; } set { lines[Index - 1] = value; } }
        public int TextLinesCount { get { return lines.Count; } }
        public void DeleteTextLine(int Index) { lines.RemoveAt(Index - 1); }

        internal override void WriteOwn(XElement e) { base.WriteOwn(e); e.Add(lines.Select(l => new XElement("line", l))); }
        internal override void ReadOwn(XElement e) { base.ReadOwn(e); lines.AddRange(e.Elements("line").Select(l => l.Value)); }
    }

    /// <summary>A line string, or a note dimension's leader, through its points.</summary>
    public abstract class PointsElement : Element
    {
        internal readonly List<Point3d> Points = new List<Point3d>();
        internal PointsElement(Application app) : base(app) { }

        internal override double Distance(Point3d p)
        {
            double best = double.MaxValue;
            for (int i = 0; i + 1 < Points.Count; i++)
            {
                Point3d a = Points[i], b = Points[i + 1];
                double dx = b.X - a.X, dy = b.Y - a.Y, len = dx * dx + dy * dy;
                double t = len == 0 ? 0 : Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len));
                best = Math.Min(best, Math.Sqrt(Math.Pow(a.X + t * dx - p.X, 2) + Math.Pow(a.Y + t * dy - p.Y, 2)));
            }
            return best;
        }

        internal override void Draw(Graphics g, View view)
        {
            if (Points.Count < 2) return;
            using (Pen pen = Pen(view))
            {
                if (Type == MsdElementType.msdElementTypeDimension) pen.StartCap = System.Drawing.Drawing2D.LineCap.ArrowAnchor;
                g.DrawLines(pen, Points.Select(view.ToScreen).ToArray());
            }
        }

        internal override void WriteOwn(XElement e) { e.Add(Points.Select(p => { var x = new XElement("point"); WritePoint(x, p); return x; })); }
        internal override void ReadOwn(XElement e) { Points.AddRange(e.Elements("point").Select(ReadPoint)); }
    }

    public class LineElement : PointsElement
    {
        internal LineElement(Application app) : base(app) { }
        public override MsdElementType Type { get { return MsdElementType.msdElementTypeLine; } }
    }

    public class DimensionElement : PointsElement
    {
        internal DimensionElement(Application app) : base(app) { }
        public override MsdElementType Type { get { return MsdElementType.msdElementTypeDimension; } }
        public void AddReferencePoint(ModelReference ModelRef, Point3d Point) { Points.Add(Point); }
    }
}
