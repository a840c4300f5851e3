// Stand-in for the CAD program (MicroStationDGN object model), not the CAD program itself.
// Built into the 001 interop library, whose Pattern interface names this type.
namespace MicroStationDGN
{
    public class LineStyle
    {
        public LineStyle(string name) { Name = name; }
        public string Name { get; private set; }
    }
}
