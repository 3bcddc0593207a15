// Stand-in for the COM IFC toolkit IFCsvr (not available here; Mono has no COM).
namespace IFCsvr
{
    public class R300 { }
    public class Design { }
    public class Entities { }
    public class Entity { }
}
