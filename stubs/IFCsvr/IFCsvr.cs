// Stand-in for IFCsvr, the COM IFC toolkit (R300, Design, Entities, Entity) that the converter
// calls; it can't be had here and Mono has no COM. It holds only the members the converter uses:
// it creates the entities asked for and writes them as an ISO 10303-21 IFC2X3 text file.
// Values: null = $ (() for a list), string, double (REAL), int (INTEGER), bool (.T./.F.),
// IfcEnum (.X.), Derived (*), Entity (#n), and any list of these (Entities, Entity[], double[]).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;

namespace IFCsvr
{
    public class R300
    {
        const string Chars = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz_$";

        public Design NewDesign(string fileName, string schema)
        {
            if (schema != "IFC2X3") throw new ArgumentException("schema " + schema);
            return new Design(fileName);
        }

        /// <summary>IFC GlobalId: 128 bits as 22 characters of IFC base 64.</summary>
        public string CreateGuid()
        {
            byte[] b = Guid.NewGuid().ToByteArray();
            string s = "";
            for (int i = 0; i < 22; i++)
            {
                int v = 0;
                for (int k = (i == 0 ? 4 : 0); k < 6; k++)
                {
                    int bit = i * 6 + k - 4;
                    v = v * 2 + ((b[bit / 8] >> (7 - bit % 8)) & 1);
                }
                s += Chars[v];
            }
            return s;
        }
    }

    public class IfcEnum
    {
        public string Value;
        public IfcEnum(string value) { Value = value; }
    }

    public class Derived { }

    public class Design
    {
        // IFC2X3 attributes in order; a name ending in [] is a list.
        static readonly Dictionary<string, string[]> Schema = new Dictionary<string, string[]>
        {
            { "IFCPERSON", new[] { "Id", "FamilyName", "GivenName", "MiddleNames[]", "PrefixTitles[]", "SuffixTitles[]", "Roles[]", "Addresses[]" } },
            { "IFCORGANIZATION", new[] { "Id", "Name", "Description", "Roles[]", "Addresses[]" } },
            { "IFCPERSONANDORGANIZATION", new[] { "ThePerson", "TheOrganization", "Roles[]" } },
            { "IFCAPPLICATION", new[] { "ApplicationDeveloper", "Version", "ApplicationFullName", "ApplicationIdentifier" } },
            { "IFCOWNERHISTORY", new[] { "OwningUser", "OwningApplication", "State", "ChangeAction", "LastModifiedDate", "LastModifyingUser", "LastModifyingApplication", "CreationDate" } },
            { "IFCSIUNIT", new[] { "Dimensions", "UnitType", "Prefix", "Name" } },
            { "IFCUNITASSIGNMENT", new[] { "Units[]" } },
            { "IFCCARTESIANPOINT", new[] { "Coordinates[]" } },
            { "IFCAXIS2PLACEMENT3D", new[] { "Location", "Axis", "RefDirection" } },
            { "IFCGEOMETRICREPRESENTATIONCONTEXT", new[] { "ContextIdentifier", "ContextType", "CoordinateSpaceDimension", "Precision", "WorldCoordinateSystem", "TrueNorth" } },
            { "IFCPROJECT", new[] { "GlobalId", "OwnerHistory", "Name", "Description", "ObjectType", "LongName", "Phase", "RepresentationContexts[]", "UnitsInContext" } },
            { "IFCSITE", new[] { "GlobalId", "OwnerHistory", "Name", "Description", "ObjectType", "ObjectPlacement", "Representation", "LongName", "CompositionType", "RefLatitude[]", "RefLongitude[]", "RefElevation", "LandTitleNumber", "SiteAddress" } },
            { "IFCBUILDING", new[] { "GlobalId", "OwnerHistory", "Name", "Description", "ObjectType", "ObjectPlacement", "Representation", "LongName", "CompositionType", "ElevationOfRefHeight", "ElevationOfTerrain", "BuildingAddress" } },
            { "IFCBUILDINGSTOREY", new[] { "GlobalId", "OwnerHistory", "Name", "Description", "ObjectType", "ObjectPlacement", "Representation", "LongName", "CompositionType", "Elevation" } },
            { "IFCLOCALPLACEMENT", new[] { "PlacementRelTo", "RelativePlacement" } },
            { "IFCRELAGGREGATES", new[] { "GlobalId", "OwnerHistory", "Name", "Description", "RelatingObject", "RelatedObjects[]" } },
            { "IFCRELCONTAINEDINSPATIALSTRUCTURE", new[] { "GlobalId", "OwnerHistory", "Name", "Description", "RelatedElements[]", "RelatingStructure" } },
            { "IFCPOLYLOOP", new[] { "Polygon[]" } },
            { "IFCFACEOUTERBOUND", new[] { "Bound", "Orientation" } },
            { "IFCFACE", new[] { "Bounds[]" } },
            { "IFCCLOSEDSHELL", new[] { "CfsFaces[]" } },
            { "IFCFACETEDBREP", new[] { "Outer" } },
            { "IFCSHAPEREPRESENTATION", new[] { "ContextOfItems", "RepresentationIdentifier", "RepresentationType", "Items[]" } },
            { "IFCPRODUCTDEFINITIONSHAPE", new[] { "Name", "Description", "Representations[]" } },
            { "IFCBUILDINGELEMENTPROXY", new[] { "GlobalId", "OwnerHistory", "Name", "Description", "ObjectType", "ObjectPlacement", "Representation", "Tag", "CompositionType" } },
            { "IFCCOLOURRGB", new[] { "Name", "Red", "Green", "Blue" } },
            { "IFCSURFACESTYLERENDERING", new[] { "SurfaceColour", "Transparency", "DiffuseColour", "TransmissionColour", "DiffuseTransmissionColour", "ReflectionColour", "SpecularColour", "SpecularHighlight", "ReflectanceMethod" } },
            { "IFCSURFACESTYLE", new[] { "Name", "Side", "Styles[]" } },
            { "IFCPRESENTATIONSTYLEASSIGNMENT", new[] { "Styles[]" } },
            { "IFCSTYLEDITEM", new[] { "Item", "Styles[]", "Name" } },
            { "IFCPRESENTATIONLAYERASSIGNMENT", new[] { "Name", "Description", "AssignedItems[]", "Identifier" } },
        };

        string fileName;
        public string OriginatingSystem = "";
        public Entities Entities { get; } = new Entities();

        public Design(string fileName) { this.fileName = fileName; }

        /// <summary>Creates an entity of the named type with every attribute unset.</summary>
        public Entity Add(string entityName)
        {
            string name = entityName.ToUpper();
            if (!Schema.ContainsKey(name)) throw new ArgumentException("unknown entity " + entityName);
            Entity e = new Entity(name, Entities.Count + 1, Schema[name]);
            Entities.Add(e);
            return e;
        }

        public void Save()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("ISO-10303-21;\nHEADER;\nFILE_DESCRIPTION(('ViewDefinition [CoordinationView]'),'2;1');\n");
            sb.Append("FILE_NAME(" + Entity.Format(Path.GetFileName(fileName)) + "," + Entity.Format(DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss")) +
                ",(''),(''),'IFCsvr'," + Entity.Format(OriginatingSystem) + ",'');\n");
            sb.Append("FILE_SCHEMA(('IFC2X3'));\nENDSEC;\nDATA;\n");
            foreach (Entity e in Entities) sb.Append(e.ToString()).Append('\n');
            sb.Append("ENDSEC;\nEND-ISO-10303-21;\n");
            File.WriteAllText(fileName, sb.ToString(), Encoding.ASCII);
        }
    }

    public class Entities : IEnumerable<Entity>
    {
        List<Entity> list = new List<Entity>();
        public int Count { get { return list.Count; } }
        public Entity this[int index] { get { return list[index]; } }
        public void Add(Entity e) { list.Add(e); }
        public IEnumerator<Entity> GetEnumerator() { return list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return list.GetEnumerator(); }
    }

    public class Entity
    {
        public string Name;
        public int Id;
        string[] attrs;
        object[] values;

        public Entity(string name, int id, string[] attrs)
        {
            Name = name; Id = id; this.attrs = attrs; values = new object[attrs.Length];
        }

        public object this[string attribute]
        {
            get { return values[Index(attribute)]; }
            set { values[Index(attribute)] = value; }
        }

        int Index(string attribute)
        {
            int i = Array.FindIndex(attrs, a => a.TrimEnd('[', ']') == attribute);
            if (i < 0) throw new ArgumentException(Name + " has no attribute " + attribute);
            return i;
        }

        public override string ToString()
        {
            string[] s = new string[values.Length];
            for (int i = 0; i < values.Length; i++)
                s[i] = (values[i] == null && attrs[i].EndsWith("[]")) ? "()" : Format(values[i]);
            return "#" + Id + "=" + Name + "(" + string.Join(",", s) + ");";
        }

        public static string Format(object v)
        {
            if (v == null) return "$";
            if (v is Entity) return "#" + ((Entity)v).Id;
            if (v is IfcEnum) return "." + ((IfcEnum)v).Value + ".";
            if (v is Derived) return "*";
            if (v is bool) return (bool)v ? ".T." : ".F.";
            if (v is int) return ((int)v).ToString(CultureInfo.InvariantCulture);
            if (v is double)
            {
                string r = ((double)v).ToString("R", CultureInfo.InvariantCulture);
                if (r.Contains(".")) return r;
                int e = r.IndexOf('E');
                return e < 0 ? r + "." : r.Insert(e, ".");
            }
            if (v is string)
            {
                StringBuilder sb = new StringBuilder("'");
                foreach (char c in (string)v)
                {
                    if (c == '\'' || c == '\\') sb.Append(c).Append(c);
                    else if (c < 32 || c > 126) sb.Append("\\X2\\" + ((int)c).ToString("X4") + "\\X0\\");
                    else sb.Append(c);
                }
                return sb.Append("'").ToString();
            }
            List<string> items = new List<string>();
            foreach (object o in (IEnumerable)v) items.Add(Format(o));
            return "(" + string.Join(",", items) + ")";
        }
    }
}
