// Stand-in for the CAD program (MicroStationDGN object model), not the CAD program itself.
// A plain view window of the design file: a left click is a data point, a right click a reset,
// and a mouse move drives the running command's dynamics. Its status line shows the command,
// the prompt, AccuSnap, the key-ins sent and the active settings.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace MicroStationDGN
{
    public class View
    {
        internal const float Scale = 4;
        private readonly Application app;
        private readonly Form window = new Form { Text = "View 1", ClientSize = new Size(640, 440) };
        private readonly Panel canvas = new Panel { Dock = DockStyle.Fill, BackColor = System.Drawing.Color.White };
        private readonly Label status = new Label { Dock = DockStyle.Bottom, Height = 40 };
        private readonly Timer statusTimer = new Timer { Interval = 250 };
        internal readonly List<Element> Temporary = new List<Element>();
        private Point3d? lastPoint;

        internal View(Application app)
        {
            this.app = app;
            typeof(Panel).GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).SetValue(canvas, true);
            window.Controls.Add(canvas);
            window.Controls.Add(status);
            window.Text = "View 1 - " + app.ActiveDesignFile.FullName;
            canvas.Paint += (s, e) =>
            {
                foreach (Element el in app.ActiveModelReference.Elements.Concat(Temporary)) el.Draw(e.Graphics, this);
            };
            canvas.MouseDown += (s, e) => { if (e.Button == MouseButtons.Left) DataPoint(ToWorld(e.Location)); else if (e.Button == MouseButtons.Right) Reset(); };
            canvas.MouseMove += (s, e) => MoveTo(ToWorld(e.Location));
            statusTimer.Tick += (s, e) => status.Text = StatusText();
            window.FormClosed += (s, e) => { statusTimer.Dispose(); app.ViewClosed(); };
            statusTimer.Start();
            window.Show();
        }

        public void Redraw() { canvas.Invalidate(); }
        internal void Close() { window.Close(); }

        /// <summary>A data point at Point, as a left click there gives it.</summary>
        public void DataPoint(Point3d Point)
        {
            CommandState cs = app.CommandState;
            cs.LastView = this;
            Point = Constrain(Point);
            cs.AccuDrawHints.Angle = null;
            if (cs.Primitive != null)
            {
                IPrimitiveCommandEvents command = cs.Primitive;
                if (cs.Dynamics) command.Dynamics(ref Point, this, MsdDrawingMode.msdDrawingModeTemporaryDraw);
                lastPoint = Point;
                command.DataPoint(ref Point, this);
            }
            else if (cs.Locate != null)
            {
                Element found = app.ActiveModelReference.Elements.OrderBy(e => e.Distance(Point)).FirstOrDefault();
                if (found == null || found.Distance(Point) > 8 / Scale) cs.Locate.LocateFailed();
                else
                {
                    // Accepted starts false, so the element is taken only if the filter sets it
                    // true; in MicroStation it starts true and a filter rejects an element by
                    // setting it false.
                    bool accepted = false;
                    ILocateCommandEvents command = cs.Locate;
                    command.LocateFilter(found, ref Point, ref accepted);
                    if (accepted) command.Accept(found, ref Point, this);
                }
            }
            Temporary.Clear();
            Redraw();
        }

        /// <summary>A reset, as a right click gives it.</summary>
        public void Reset()
        {
            app.CommandState.LastView = this;
            if (app.CommandState.Primitive != null) app.CommandState.Primitive.Reset();
            else if (app.CommandState.Locate != null) app.CommandState.Locate.LocateReset();
            Temporary.Clear();
            Redraw();
        }

        private void MoveTo(Point3d point)
        {
            CommandState cs = app.CommandState;
            if (!cs.Dynamics) return;
            Temporary.Clear();
            point = Constrain(point);
            if (cs.Primitive != null) cs.Primitive.Dynamics(ref point, this, MsdDrawingMode.msdDrawingModeTemporaryDraw);
            else if (cs.Locate != null) cs.Locate.Dynamics(ref point, this, MsdDrawingMode.msdDrawingModeTemporaryDraw);
            Redraw();
        }

        /// <summary>With an angle locked, the point moves onto the line from the last data point at that angle.</summary>
        private Point3d Constrain(Point3d p)
        {
            double? angle = app.CommandState.AccuDrawHints.Angle;
            if (angle == null || lastPoint == null) return p;
            Point3d from = lastPoint.Value;
            double c = Math.Cos(angle.Value), s = Math.Sin(angle.Value), t = (p.X - from.X) * c + (p.Y - from.Y) * s;
            return new Point3d { X = from.X + t * c, Y = from.Y + t * s, Z = p.Z };
        }

        internal PointF ToScreen(Point3d p) { return new PointF((float)p.X * Scale, canvas.ClientSize.Height - (float)p.Y * Scale); }
        private Point3d ToWorld(Point p) { return new Point3d { X = p.X / Scale, Y = (canvas.ClientSize.Height - p.Y) / Scale }; }

        internal System.Drawing.Color ColorOf(int color)
        {
            return color == app.ByLevelColor ? System.Drawing.Color.Black
                : System.Drawing.Color.FromArgb(color * 67 % 200, color * 131 % 200, color * 29 % 200);
        }

        private string StatusText()
        {
            Settings a = app.ActiveSettings;
            TextStyle t = a.TextStyle;
            return app.Command + ": " + app.Prompt + (app.CommandState.AccuSnap ? "  [AccuSnap]" : "")
                + (app.CadInputQueue.Sent.Count > 0 ? "  sent: " + string.Join(", ", app.CadInputQueue.Sent) : "")
                + "\nActive: level " + a.Level.Name + ", colour " + (a.Color == app.ByLevelColor ? "ByLevel" : a.Color.ToString())
                + ", style " + a.LineStyle.Name + ", weight " + (a.LineWeight == app.ByLevelLineWeight ? "ByLevel" : a.LineWeight.ToString())
                + ", text " + t.Name + " (" + t.Font.Name + " " + t.Height + " x " + t.Width + ", spacing " + t.CharacterSpacing + ")";
        }
    }
}
