/*
 * Runs the conversion behind a small progress dialog. The constructor centers the form on the
 * given point, and showing the form starts a BackgroundWorker whose DoWork calls MakeIfc. The
 * completion handler then shows MakeIfc's result text, flashes the window and enables the close
 * button. MakeIfc reports one overall step before each stage, after readAS3DM(ref PltParts) and
 * SetLayerColor. writeIFC builds an IFC2X3 model through IFCsvr: owner history, units, one
 * context, a project-site-building-storey chain, then one proxy element per part, whose triangles
 * become a faceted B-rep with a colour style and a layer. Both progress bars are fed through
 * ReportProgress: a string state drives the stage bar and an int the part bar.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using OpenTK;

namespace IfcConverter
{
    public partial class MainForm
    {
        /// <summary>
        /// The constructor calls int.Parse on the two center values, which throws on non-numbers,
        /// so Program.Main checks them before the form is built.
        /// </summary>
        private string[] args;                  // 構造物名, 出力パス(拡張子なし), 中心X, 中心Y

        public MainForm(string[] args)
        {
            InitializeComponent();
            PltParts = new AsPltParts();
            this.args = args;
            label4.Text = "構造物名: " + args[0];
            label5.Text = "出力先: " + args[1] + ".ifc";
            label1.Text = "IFCファイルを作成しています。";
            // Width and Height are the outer size after InitializeComponent, so the form's middle
            // lands on the point (e.g. width 500 and center X 800 give a left edge of 550);
            // StartPosition is Manual, so this Location is kept.
            Location = new Point(int.Parse(args[2]) - Width / 2, int.Parse(args[3]) - Height / 2);
        }

        private void MainForm_Shown(object sender, EventArgs e)
        {
            // Starting here rather than in the constructor lets the dialog appear before the work
            // begins.
            backgroundWorker1.RunWorkerAsync();
        }

        private void backgroundWorker1_DoWork(object sender, DoWorkEventArgs e)
        {
            // MakeIfc catches every exception itself, so the completion handler always gets a
            // string in e.Result.
            e.Result = MakeIfc();
        }

        /// <summary>
        /// 変換の本体: 読み込み → レイヤー色 → IFC出力 → Civil3D用出力。結果の文言を返す。
        /// </summary>
        public string MakeIfc()
        {
            try
            {
                // itemTotal counts stages, not step calls: the four calls report 0, 33, 66 and 100
                // percent (0*100/3, 100/3, 200/3, 300/3).
                itemTotal = 3;
                itemCount = 0;
                step("AS-3DModel.csv 読み込み中");
                readAS3DM(ref PltParts);
                PltParts.SetLayerColor();
                step("IFCファイル出力中");
                writeIFC(args[1]);
                step("Civil3D用ファイル出力中");
                CreateAnotherFormat(args[1]);
                step("完了");
                return "IFCファイルを出力しました。";
            }
            catch (Exception ex)
            {
                // Any failing stage ends the run here and the later stages are skipped; the
                // message goes to the dialog instead of escaping the worker.
                return "エラー: AS-3DModel.csv を変換できませんでした。\n" + ex.Message;
            }
        }

        private void step(string text)
        {
            // The percentage is taken before the increment, so each report shows the stages
            // already finished.
            itemPercentage = itemCount * 100 / itemTotal;
            itemCount++;
            backgroundWorker1.ReportProgress(itemPercentage, text);
        }

        private void backgroundWorker1_ProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            // step sends a string state and writeIFC sends a boxed part number, so the type of
            // UserState decides which bar moves.
            if (e.UserState is string)
            {
                progressBar1.Value = e.ProgressPercentage;
                label3.Text = (string)e.UserState;
            }
            else
            {
                progressBar2.Value = e.ProgressPercentage;
                // total is set in writeIFC before its first part report.
                label2.Text = "部品 " + e.UserState + " / " + total;
            }
        }

        private void backgroundWorker1_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            label1.Text = (string)e.Result;
            try
            {
                FLASHWINFO fw = new FLASHWINFO();
                // FlashWindowEx needs cbSize set to the structure's size.
                fw.cbSize = (UInt32)System.Runtime.InteropServices.Marshal.SizeOf(fw);
                fw.hwnd = Handle;
                fw.dwFlags = FLASHW_ALL | FLASHW_TIMERNOFG;
                FlashWindowEx(ref fw);
            }
            catch (Exception)
            {
                // user32.dll の無い環境(Mono)では点滅しない
            }
            // The designer turns ControlBox off, so this button is the only way to close, and it
            // works only after the worker has finished.
            button1.Enabled = true;
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// IFC2X3 ファイル fn.ifc を書き出す。部品ごとに face_p の三角形から IfcFacetedBrep を作る。
        /// </summary>
        public void writeIFC(string fn)
        {
            // add writes into objDesign, so it must be set before the first add call.
            objIFCsvr = new IFCsvr.R300();
            objDesign = objIFCsvr.NewDesign(fn + ".ifc", "IFC2X3");
            objDesign.OriginatingSystem = "IfcConverter";

            // 所有者履歴
            IFCsvr.Entity person = add("IfcPerson", "FamilyName", "IfcMaker");
            IFCsvr.Entity org = add("IfcOrganization", "Name", "IfcMaker");
            IFCsvr.Entity po = add("IfcPersonAndOrganization", "ThePerson", person, "TheOrganization", org);
            IFCsvr.Entity app = add("IfcApplication", "ApplicationDeveloper", org, "Version", "1.0",
                "ApplicationFullName", "IfcConverter", "ApplicationIdentifier", "IfcConverter");
            // CreationDate is the current time in Unix seconds, cast to int.
            IFCsvr.Entity oh = add("IfcOwnerHistory", "OwningUser", po, "OwningApplication", app,
                "ChangeAction", new IFCsvr.IfcEnum("ADDED"), "CreationDate", (int)DateTimeOffset.Now.ToUnixTimeSeconds());

            // 単位(m, rad)
            IFCsvr.Entity units = add("IfcUnitAssignment", "Units", new[] {
                add("IfcSIUnit", "Dimensions", new IFCsvr.Derived(), "UnitType", new IFCsvr.IfcEnum("LENGTHUNIT"), "Name", new IFCsvr.IfcEnum("METRE")),
                add("IfcSIUnit", "Dimensions", new IFCsvr.Derived(), "UnitType", new IFCsvr.IfcEnum("PLANEANGLEUNIT"), "Name", new IFCsvr.IfcEnum("RADIAN")) });

            // 表現コンテキスト
            IFCsvr.Entity ax = add("IfcAxis2Placement3D", "Location", add("IfcCartesianPoint", "Coordinates", new[] { 0.0, 0.0, 0.0 }));
            // ax sits at the origin with no axis or direction, and serves both as the world system
            // and, through lp, as every placement.
            IFCsvr.Entity ctx = add("IfcGeometricRepresentationContext", "ContextType", "Model",
                "CoordinateSpaceDimension", 3, "Precision", 1.0E-05, "WorldCoordinateSystem", ax);

            // 空間構造: プロジェクト → 敷地 → 建物 → 階
            IFCsvr.Entity project = add("IfcProject", "GlobalId", objIFCsvr.CreateGuid(), "OwnerHistory", oh, "Name", args[0],
                "RepresentationContexts", new[] { ctx }, "UnitsInContext", units);
            // One shared placement with no PlacementRelTo means site, storey and all parts use the
            // world coordinates of face_p.
            IFCsvr.Entity lp = add("IfcLocalPlacement", "RelativePlacement", ax);
            IFCsvr.Entity site = add("IfcSite", "GlobalId", objIFCsvr.CreateGuid(), "OwnerHistory", oh, "Name", "Site",
                "ObjectPlacement", lp, "CompositionType", new IFCsvr.IfcEnum("ELEMENT"));
            IFCsvr.Entity building = add("IfcBuilding", "GlobalId", objIFCsvr.CreateGuid(), "OwnerHistory", oh, "Name", "Building",
                "ObjectPlacement", lp, "CompositionType", new IFCsvr.IfcEnum("ELEMENT"));
            IFCsvr.Entity storey = add("IfcBuildingStorey", "GlobalId", objIFCsvr.CreateGuid(), "OwnerHistory", oh, "Name", "Storey",
                "ObjectPlacement", lp, "CompositionType", new IFCsvr.IfcEnum("ELEMENT"), "Elevation", 0.0);
            IFCsvr.Entity[] parents = { project, site, building, storey };
            // i = 0, 1, 2 links project to site, site to building and building to storey.
            for (int i = 0; i < 3; i++)
                add("IfcRelAggregates", "GlobalId", objIFCsvr.CreateGuid(), "OwnerHistory", oh,
                    "RelatingObject", parents[i], "RelatedObjects", new[] { parents[i + 1] });

            // 部品
            objEntities = new IFCsvr.Entities();
            Dictionary<string, IFCsvr.Entity> styles = new Dictionary<string, IFCsvr.Entity>();
            Dictionary<string, List<IFCsvr.Entity>> layers = new Dictionary<string, List<IFCsvr.Entity>>();
            // total is read by ProgressChanged for the part label.
            total = PltParts.Item.Count;
            for (int i = 0; i < total; i++)
            {
                // For example, with 50 parts, i = 9 reports 18 percent and part 10 of 50.
                backgroundWorker1.ReportProgress(i * 100 / total, i + 1);
                ElementInfo item = PltParts.Item[i];

                // 頂点を溶接し、潰れた三角形を除く
                List<Vector3d> pts = new List<Vector3d>();
                List<int[]> tris = new List<int[]>();
                double vol = 0.0;
                // face_p is read in threes; one or two leftover points are ignored (8 points give
                // t = 0 and 3 only).
                for (int t = 0; t + 2 < item.face_p.Count; t += 3)
                {
                    int[] k = new int[3];
                    for (int j = 0; j < 3; j++)
                    {
                        // Welds by linear search: a corner reuses the first stored point within
                        // 1e-9, otherwise it is appended.
                        k[j] = pts.FindIndex(p => (p - item.face_p[t + j]).Length < 1e-9);
                        if (k[j] < 0) { k[j] = pts.Count; pts.Add(item.face_p[t + j]); }
                    }
                    Vector3d c = Vector3d.Cross(pts[k[1]] - pts[k[0]], pts[k[2]] - pts[k[0]]);
                    // Drops triangles with a repeated corner or a cross product of length at most
                    // 1e-12; the negated test also drops a NaN length.
                    if (k[0] == k[1] || k[1] == k[2] || k[2] == k[0] || !(c.Length > 1e-12)) continue;
                    // Sums the scalar triple products, six times the signed volume of a closed
                    // mesh; its sign shows whether the winding faces inward overall.
                    vol += Vector3d.Dot(pts[k[0]], Vector3d.Cross(pts[k[1]], pts[k[2]]));
                    tris.Add(k);
                }
                // A part with no usable triangle gives no element, but the Tag still uses i + 1,
                // so tags can skip numbers.
                if (tris.Count == 0) continue;

                // cp holds one IfcCartesianPoint per welded vertex, created at first use, so
                // vertices used by no kept triangle are never written.
                IFCsvr.Entity[] cp = new IFCsvr.Entity[pts.Count];
                List<IFCsvr.Entity> faces = new List<IFCsvr.Entity>();
                foreach (int[] k in tris)
                {
                    // With negative volume every triangle is reversed in place to turn the shell
                    // outward; this is why Orientation below can stay true.
                    if (vol < 0) Array.Reverse(k);
                    IFCsvr.Entity[] loop = new IFCsvr.Entity[3];
                    for (int j = 0; j < 3; j++)
                        loop[j] = cp[k[j]] ?? (cp[k[j]] = add("IfcCartesianPoint", "Coordinates", new[] { pts[k[j]].X, pts[k[j]].Y, pts[k[j]].Z }));
                    IFCsvr.Entity bound = add("IfcFaceOuterBound", "Bound", add("IfcPolyLoop", "Polygon", loop), "Orientation", true);
                    faces.Add(add("IfcFace", "Bounds", new[] { bound }));
                }
                IFCsvr.Entity brep = add("IfcFacetedBrep", "Outer", add("IfcClosedShell", "CfsFaces", faces));
                IFCsvr.Entity rep = add("IfcShapeRepresentation", "ContextOfItems", ctx, "RepresentationIdentifier", "Body",
                    "RepresentationType", "Brep", "Items", new[] { brep });

                CLayer layer = PltParts.layer.Find(l => l.No == item.layerNo);
                // A layer number with no CLayer falls back to "Layer" plus the number, e.g.
                // Layer7.
                string layerName = layer != null ? layer.name : "Layer" + item.layerNo;
                // ObjectType is the runtime type name without its first letter, upper-cased (a
                // type named CPlate gives PLATE); Tag is the 1-based part index.
                objEntities.Add(add("IfcBuildingElementProxy", "GlobalId", objIFCsvr.CreateGuid(), "OwnerHistory", oh, "Name", layerName,
                    "ObjectType", item.GetType().Name.Substring(1).ToUpper(), "ObjectPlacement", lp,
                    "Representation", add("IfcProductDefinitionShape", "Representations", new[] { rep }), "Tag", (i + 1).ToString()));

                // 色(RGBAごとに1組)
                string key = item.cR + "," + item.cG + "," + item.cB + "," + item.cA;
                // Parts with the same RGBA key share one style assignment; Transparency is 1 - cA,
                // so cA 0.25 gives 0.75.
                if (!styles.ContainsKey(key))
                {
                    IFCsvr.Entity colour = add("IfcColourRgb", "Red", (double)item.cRf, "Green", (double)item.cGf, "Blue", (double)item.cBf);
                    IFCsvr.Entity rendering = add("IfcSurfaceStyleRendering", "SurfaceColour", colour, "Transparency", 1.0 - item.cA,
                        "ReflectanceMethod", new IFCsvr.IfcEnum("NOTDEFINED"));
                    styles[key] = add("IfcPresentationStyleAssignment", "Styles", new[] {
                        add("IfcSurfaceStyle", "Name", key, "Side", new IFCsvr.IfcEnum("BOTH"), "Styles", new[] { rendering }) });
                }
                // Each B-rep gets its own IfcStyledItem pointing at the shared assignment.
                add("IfcStyledItem", "Item", brep, "Styles", new[] { styles[key] });

                if (!layers.ContainsKey(layerName)) layers[layerName] = new List<IFCsvr.Entity>();
                // Representations are grouped by layer name and written as one
                // IfcPresentationLayerAssignment per name after the loop.
                layers[layerName].Add(rep);
            }
            backgroundWorker1.ReportProgress(100, total);

            foreach (KeyValuePair<string, List<IFCsvr.Entity>> l in layers)
                add("IfcPresentationLayerAssignment", "Name", l.Key, "AssignedItems", l.Value);
            // IFC needs at least one RelatedElements entry, so the relation is left out when every
            // part was dropped.
            if (objEntities.Count > 0)
                add("IfcRelContainedInSpatialStructure", "GlobalId", objIFCsvr.CreateGuid(), "OwnerHistory", oh,
                    "RelatedElements", objEntities, "RelatingStructure", storey);
            objDesign.Save();
        }

        /// <summary>
        /// エンティティを作り、属性名と値の組を設定する。
        /// </summary>
        private IFCsvr.Entity add(string name, params object[] values)
        {
            strEntityName = name;
            objEntity = objDesign.Add(strEntityName);
            // values alternate attribute name and value; an odd count makes values[i + 1] throw.
            for (int i = 0; i < values.Length; i += 2)
                objEntity[(string)values[i]] = values[i + 1];
            // objEntity is overwritten by every call, so only the returned reference names this
            // entity.
            return objEntity;
        }
    }
}
