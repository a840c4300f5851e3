// Stand-in for the CAD program (MicroStationDGN object model), not the CAD program itself.
// It holds one design file, read from and written back to the plain XML file named by the
// environment variable MSDGN_DESIGN_FILE, and shows it in a plain view window.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Xml.Linq;

namespace MicroStationDGN
{
    public delegate void UnloadEventHandler(string DesignFileName);

    public enum MsdDrawingMode { msdDrawingModeNormal, msdDrawingModeTemporaryDraw }
    public enum MsdDimType { msdDimTypeNote }
    public enum MsdElementType { msdElementTypeLine, msdElementTypeTextNode, msdElementTypeText, msdElementTypeDimension }

    public interface IPrimitiveCommandEvents
    {
        void Cleanup();
        void DataPoint(ref Point3d Point, View View);
        void Dynamics(ref Point3d Point, View View, MsdDrawingMode DrawMode);
        void Keyin(string Keyin);
        void Reset();
        void Start();
    }

    public interface ILocateCommandEvents
    {
        void Accept(_Element Element, ref Point3d Point, View View);
        void Cleanup();
        void Dynamics(ref Point3d Point, View View, MsdDrawingMode DrawMode);
        void LocateFailed();
        void LocateFilter(_Element Element, ref Point3d Point, ref bool Accepted);
        void LocateReset();
        void Start();
    }

    public class Level { internal Level(string name) { Name = name; } public string Name { get; private set; } }
    public class Font { internal Font(string name) { Name = name; } public string Name { get; private set; } }

    public class TextStyle
    {
        public string Name { get; set; }
        public Font Font { get; set; }
        public double Height { get; set; }
        public double Width { get; set; }
        public double CharacterSpacing { get; set; }
        public MsdTextJustification Justification { get; set; }
        internal TextStyle Copy() { return (TextStyle)MemberwiseClone(); }
    }

    /// <summary>A design file's table of levels, line styles, fonts or text styles, found by name.</summary>
    public class NamedTable<T> : IEnumerable<T>
    {
        private readonly List<T> items = new List<T>();
        private readonly Func<T, string> nameOf;
        internal NamedTable(Func<T, string> nameOf) { this.nameOf = nameOf; }
        internal void Add(T item) { items.Add(item); }

        [IndexerName("Item")]
        public T this[string name]
        {
            get
            {
                foreach (T item in items) if (nameOf(item) == name) return item;
                throw new COMException("No such name in the design file: " + name);
            }
        }
        public IEnumerator<T> GetEnumerator() { return items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
    }

    public class DesignFile
    {
        public NamedTable<Level> Levels { get; } = new NamedTable<Level>(l => l.Name);
        public NamedTable<LineStyle> LineStyles { get; } = new NamedTable<LineStyle>(l => l.Name);
        public NamedTable<Font> Fonts { get; } = new NamedTable<Font>(f => f.Name);
        public NamedTable<TextStyle> TextStyles { get; } = new NamedTable<TextStyle>(t => t.Name);
        public string FullName { get; internal set; }
    }

    public class Settings
    {
        private TextStyle textStyle;
        public Level Level { get; set; }
        public TextStyle TextStyle { get { return textStyle; } set { textStyle = value.Copy(); } }
        public int Color { get; set; }
        public LineStyle LineStyle { get; set; }
        public int LineWeight { get; set; }
    }

    public class AccuDrawHints
    {
        internal double? Angle;
        public void LockAngle(double Angle) { this.Angle = Angle; }
    }

    public class CadInputQueue
    {
        internal readonly List<string> Sent = new List<string>();
        /// <summary>
        /// Only records the trimmed key-in for the view's status line and ignores
        /// DirectToApplication; unlike MicroStation, which hands the key-in to the program to run,
        /// nothing is executed here.
        /// </summary>
        public void SendCommand(string Command, bool DirectToApplication = false) { Sent.Add(Command.Trim()); }
    }

    public class CommandState
    {
        internal IPrimitiveCommandEvents Primitive;
        internal ILocateCommandEvents Locate;
        internal bool Dynamics, AccuSnap;
        public AccuDrawHints AccuDrawHints { get; } = new AccuDrawHints();
        public View LastView { get; internal set; }

        private void EndCommand()
        {
            var p = Primitive; var l = Locate;
            Primitive = null; Locate = null; Dynamics = false; AccuSnap = false; AccuDrawHints.Angle = null;
            if (p != null) p.Cleanup();
            if (l != null) l.Cleanup();
        }

        /// <summary>
        /// RestartOnReset is ignored; in MicroStation it makes a reset restart the command, but
        /// here a reset only calls the command's Reset.
        /// </summary>
        public void StartPrimitive(IPrimitiveCommandEvents Primitive, bool RestartOnReset = false)
        {
            EndCommand();
            this.Primitive = Primitive;
            Primitive.Start();
        }

        public void StartLocate(ILocateCommandEvents Locate)
        {
            EndCommand();
            this.Locate = Locate;
            Locate.Start();
        }

        public void StartDefaultCommand() { EndCommand(); }
        public void StartDynamics() { Dynamics = true; }
        /// <summary>
        /// Only sets a flag that the status line shows; unlike MicroStation's AccuSnap, no point is
        /// ever snapped to an element.
        /// </summary>
        public void EnableAccuSnap() { AccuSnap = true; }
    }

    public class ModelReference
    {
        private readonly Application app;
        internal readonly List<Element> Elements = new List<Element>();
        internal ModelReference(Application app) { this.app = app; }

        public void AddElement(Element Element) { Elements.Add(Element); app.Changed(); }
        public void RemoveElement(Element Element) { Elements.Remove(Element); app.Changed(); }
    }

    /// <summary>The running CAD program with its active design file.</summary>
    public class Application
    {
        public const string DesignFileVariable = "MSDGN_DESIGN_FILE";
        private readonly XDocument document;
        private readonly View view;
        private bool quitting;

        public event UnloadEventHandler Unload;

        public Application()
        {
            string path = Environment.GetEnvironmentVariable(DesignFileVariable);
            if (string.IsNullOrEmpty(path) || !File.Exists(path)) return;
            document = XDocument.Load(path);
            ActiveDesignFile = new DesignFile { FullName = Path.GetFullPath(path) };
            ActiveModelReference = new ModelReference(this);
            XElement root = document.Root;
            foreach (XElement e in root.Elements("level")) ActiveDesignFile.Levels.Add(new Level((string)e.Attribute("name")));
            foreach (XElement e in root.Elements("linestyle")) ActiveDesignFile.LineStyles.Add(new LineStyle((string)e.Attribute("name")));
            foreach (XElement e in root.Elements("font")) ActiveDesignFile.Fonts.Add(new Font((string)e.Attribute("name")));
            foreach (XElement e in root.Elements("textstyle")) ActiveDesignFile.TextStyles.Add(ReadStyle(e));
            foreach (XElement e in root.Element("model").Elements()) ActiveModelReference.Elements.Add(Element.Read(this, e));
            ActiveSettings.Level = ActiveDesignFile.Levels.First();
            ActiveSettings.TextStyle = ActiveDesignFile.TextStyles.First();
            ActiveSettings.LineStyle = ByLevelLineStyle;
            ActiveSettings.Color = ByLevelColor;
            ActiveSettings.LineWeight = ByLevelLineWeight;
            view = new View(this);
            CommandState.LastView = view;
            Visible = true;
        }

        public bool Visible { get; private set; }
        public int TopPosition { get; set; }
        public DesignFile ActiveDesignFile { get; private set; }
        public ModelReference ActiveModelReference { get; private set; }
        public Settings ActiveSettings { get; } = new Settings();
        public CommandState CommandState { get; } = new CommandState();
        public CadInputQueue CadInputQueue { get; } = new CadInputQueue();
        public int ByLevelColor { get { return 256; } }
        public int ByLevelLineWeight { get { return 32; } }
        public LineStyle ByLevelLineStyle { get; } = new LineStyle("ByLevel");
        internal string Command = "", Prompt = "";

        public void ShowCommand(string Command) { this.Command = Command; }
        public void ShowPrompt(string Prompt) { this.Prompt = Prompt; }

        public void Quit()
        {
            quitting = true;
            if (view != null) view.Close();
        }

        internal void ViewClosed()
        {
            if (!quitting && Unload != null) Unload(ActiveDesignFile.FullName);
        }

        public Matrix3d Matrix3dIdentity() { return Matrix3d.Rotation(0); }

        public TextElement CreateTextElement1(Element Template, string Text, Point3d Origin, Matrix3d Rotation)
        {
            var t = new TextElement(this) { Text = Text, Origin = Origin, Rotation = Rotation };
            t.CopyFrom(Template);
            return t;
        }

        public LineElement CreateLineElement1(Element Template, Point3d[] Vertices)
        {
            var l = new LineElement(this);
            l.CopyFrom(Template);
            l.Points.AddRange(Vertices);
            return l;
        }

        /// <summary>
        /// Rotation, DimensionType and View are ignored, so the result is an empty note dimension
        /// with only the template's or active symbology; MicroStation uses them to build the
        /// dimension.
        /// </summary>
        public DimensionElement CreateDimensionElement1(Element Template, Matrix3d Rotation, MsdDimType DimensionType, View View = null)
        {
            var d = new DimensionElement(this);
            d.CopyFrom(Template);
            return d;
        }

        internal Level FindLevel(string name) { return ActiveDesignFile.Levels[name]; }
        internal LineStyle FindLineStyle(string name) { return name == ByLevelLineStyle.Name ? ByLevelLineStyle : ActiveDesignFile.LineStyles[name]; }

        internal TextStyle ReadStyle(XElement e)
        {
            return new TextStyle
            {
                Name = (string)e.Attribute("name") ?? (string)e.Attribute("style"),
                Font = ActiveDesignFile.Fonts[(string)e.Attribute("font")],
                Height = (double)e.Attribute("height"),
                Width = (double)e.Attribute("width"),
                CharacterSpacing = (double)e.Attribute("spacing"),
                Justification = (MsdTextJustification)(int)e.Attribute("justification"),
            };
        }

        internal static void WriteStyle(XElement e, TextStyle s)
        {
            e.SetAttributeValue("style", s.Name);
            e.SetAttributeValue("font", s.Font.Name);
            e.SetAttributeValue("height", s.Height);
            e.SetAttributeValue("width", s.Width);
            e.SetAttributeValue("spacing", s.CharacterSpacing);
            e.SetAttributeValue("justification", (int)s.Justification);
        }

        /// <summary>Writes the model back to the design file and repaints the view.</summary>
        internal void Changed()
        {
            XElement model = document.Root.Element("model");
            model.RemoveNodes();
            foreach (Element e in ActiveModelReference.Elements) model.Add(e.Write());
            document.Save(ActiveDesignFile.FullName);
            view.Redraw();
        }

        internal bool InModel(Element e) { return ActiveModelReference.Elements.Contains(e); }
        internal void DrawTemporary(Element e) { view.Temporary.Add(e); view.Redraw(); }
    }
}
