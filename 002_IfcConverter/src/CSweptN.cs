/*
 * Turns a closed polygon (pnt, npnt points) into a triangle mesh of a prism swept along one world
 * axis by length: a bottom cap, a top cap and one wall quad per polygon edge. CalTool.jrtrng
 * splits the 2D polygon into index triples (ip, ib, ic), and the mesh is rebuilt in each call from
 * those triples. Each method writes vertices into the inherited face_p list three per triangle,
 * then fills face_v with one unit normal per triangle. The hk direction and the sign of length
 * decide the axis, the mapping from the polygon plane and the vertex winding. Initial must run, as
 * the constructor does, before either MakeFace variant, so face_p and face_v exist.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;//追加

namespace IfcConverter
{
    /// <summary>
    /// A swept solid whose cross-section is the point list pnt. MakeFace replaces face_p and face_v
    /// in place, so callers read the geometry from those inherited lists after calling it.
    /// </summary>
    public class CSweptN : ElementInfo
    {
        /// <summary>
        /// Polygon vertices in local coordinates. MakeFace triangulates on their X and Y and treats
        /// Z as the offset along the sweep axis.
        /// </summary>
        public List<OpenTK.Vector3d> pnt;
        /// <summary>
        /// Number of vertices actually used. pnt must hold at least this many entries, or the
        /// indexers throw ArgumentOutOfRangeException; extra entries are ignored.
        /// </summary>
        public int npnt;
        /// <summary>
        /// World offset added to every vertex in MakeFace only; MakeFace_OLD ignores it.
        /// </summary>
        public OpenTK.Vector3d Location;
        /// <summary>
        /// Sweep distance. Values at or below 0.0001, including zero, negatives and tiny positives,
        /// select the reversed winding in both MakeFace variants.
        /// </summary>
        public double length;
        /// <summary>
        /// Selects the sweep axis and the plane mapping; Initial defaults it to xy_z, which sweeps
        /// along +Z.
        /// </summary>
        public Houkou hk;

        /// <summary>
        /// Runs Initial so the lists exist before any MakeFace call.
        /// </summary>
        public CSweptN()
		{
            Initial();
		}
        
        /// <summary>
        /// Resets the element to an empty polygon with unit length. It replaces pnt, face_p and
        /// face_v with new lists, so lists obtained earlier keep their old contents.
        /// </summary>
        public void Initial()
        {
            pnt = new List<OpenTK.Vector3d>();
            npnt = 0;
            Location = new OpenTK.Vector3d(0.0, 0.0, 0.0);
            length = 1.0;
            hk = Houkou.xy_z;

            // Inherited display state: layer 0 and opaque white (255,255,255, alpha 1.0).
            layerNo = 0;
			cR = 255;  cG = 255;  cB = 255;  cA = 1.0; 
			face_p = new List<OpenTK.Vector3d>();
			face_v = new List<OpenTK.Vector3d>();
			face_p.Clear();
			face_v.Clear();
        }

        /// <summary>
        /// Older mesh builder that projects the points onto a world-aligned plane instead of using
        /// a basis. It writes caps at pnt[0]'s coordinate on the sweep axis and the cap at that
        /// plus length, while the walls use each point's own coordinate, so the solid closes only
        /// when the polygon is planar.
        /// </summary>
        private void MakeFace_OLD()
        {
            double[] x = new double[npnt];
            double[] y = new double[npnt];
            // For yz_x the 2D x is -Y, which mirrors the polygon handed to jrtrng. The cap code
            // below negates it again, so the written Y equals the original.
            if (hk == Houkou.yz_x){
                for (int i = 0; i < npnt; i++)
                {
                    x[i] = -pnt[i].Y;
                }
            }
            else{
                for (int i = 0; i < npnt; i++)
                {
                    x[i] = pnt[i].X;
                }
            }
            // Only xy_z keeps Y as the second 2D axis; yz_x, xz_y and any other value use Z.
            if (hk == Houkou.xy_z) {
                for (int i = 0; i < npnt; i++){
                    y[i] = pnt[i].Y;
                }
            }
            else{
                for (int i = 0; i < npnt; i++){
                    y[i] = pnt[i].Z;
                }
            }
            // Output triangle index arrays, sized npnt though only the first n entries are read.
            int[] ip = new int[npnt];
            int[] ib = new int[npnt];
            int[] ic = new int[npnt];
            int n, err;
            // A simple polygon of npnt vertices splits into npnt-2 triangles; for example, a
            // 5-point outline gives n = 3.
            n = npnt - 2;
            err = CalTool.jrtrng(x, y, npnt, ip, ib, ic, n);
            // On a triangulation error face_p and face_v keep whatever the previous call left in
            // them.
            if (err != 0)
            {
                return;
            }
            face_p.Clear();
            // Bottom cap in the plane Z = pnt[0].Z.
            if (hk == Houkou.xy_z)  //xy平面ポリゴンの面、床、天井
            {                
                // The winding flips with the sign of length, so the cap normal still points away
                // from the solid when the sweep runs backwards.
                if (length > 0.0001){
                    for (int i = 0; i < n; i++)
                    {
                        OpenTK.Vector3d pv;
                        pv.X = x[ip[i]];  pv.Y = y[ip[i]];  pv.Z = pnt[0].Z;
                        face_p.Add(pv);
                        pv.X = x[ic[i]];  pv.Y = y[ic[i]];  pv.Z = pnt[0].Z;
                        face_p.Add(pv);
                        pv.X = x[ib[i]];  pv.Y = y[ib[i]];  pv.Z = pnt[0].Z;
                        face_p.Add(pv);
                    }
                }
                else{
                    for (int i = 0; i < n; i++)
                    {
                        OpenTK.Vector3d pv;
                        pv.X = x[ip[i]];  pv.Y = y[ip[i]];  pv.Z = pnt[0].Z;
                        face_p.Add(pv);
                        pv.X = x[ib[i]];  pv.Y = y[ib[i]];  pv.Z = pnt[0].Z;
                        face_p.Add(pv);
                        pv.X = x[ic[i]];  pv.Y = y[ic[i]];  pv.Z = pnt[0].Z;
                        face_p.Add(pv);
                    }
                }
            } 
            else if (hk == Houkou.yz_x)
            {
                // Bottom cap at X = pnt[0].X. The order is ip, ib, ic for positive length, the
                // reverse of the xy_z case, because the 2D polygon was mirrored.
                if (length > 0.0001){
                    for (int i = 0; i < n; i++)
                    {
                        OpenTK.Vector3d pv;
                        pv.X = pnt[0].X;  pv.Y = -x[ip[i]];  pv.Z = y[ip[i]];
                        face_p.Add(pv);
                        pv.X = pnt[0].X;  pv.Y = -x[ib[i]];  pv.Z = y[ib[i]];
                        face_p.Add(pv);
                        pv.X = pnt[0].X;  pv.Y = -x[ic[i]];  pv.Z = y[ic[i]];
                        face_p.Add(pv);
                    }
                }
                else{
                    for (int i = 0; i < n; i++){
                        OpenTK.Vector3d pv;
                        {
                            pv.X = pnt[0].X;  pv.Y = -x[ip[i]];  pv.Z = y[ip[i]];
                            face_p.Add(pv);
                            pv.X = pnt[0].X;  pv.Y = -x[ic[i]];  pv.Z = y[ic[i]];
                            face_p.Add(pv);
                            pv.X = pnt[0].X;  pv.Y = -x[ib[i]];  pv.Z = y[ib[i]];
                            face_p.Add(pv);
                        }
                    }
                }
            } 
            else
            {
                // xz_y and every other value fall through here and are capped at Y = pnt[0].Y.
                if (length > 0.0001){
                    for (int i = 0; i < n; i++)
                    {
                        OpenTK.Vector3d pv;
                        {
                            pv.X = x[ip[i]];  pv.Y = pnt[0].Y;  pv.Z = y[ip[i]];
                            face_p.Add(pv);
                            pv.X = x[ib[i]];  pv.Y = pnt[0].Y;  pv.Z = y[ib[i]];
                            face_p.Add(pv);
                            pv.X = x[ic[i]];  pv.Y = pnt[0].Y;  pv.Z = y[ic[i]];
                            face_p.Add(pv);
                        }
                    }
                }
                else{
                    for (int i = 0; i < n; i++){
                        OpenTK.Vector3d pv;
                        {
                            pv.X = x[ip[i]];  pv.Y = pnt[0].Y;  pv.Z = y[ip[i]];
                            face_p.Add(pv);
                            pv.X = x[ic[i]];  pv.Y = pnt[0].Y;  pv.Z = y[ic[i]];
                            face_p.Add(pv);
                            pv.X = x[ib[i]];  pv.Y = pnt[0].Y;  pv.Z = y[ib[i]];
                            face_p.Add(pv);
                        }
                    }
                }
            }
            //高さの面
            if (hk == Houkou.xy_z)  //xy平面ポリゴンの面、床、天井
            {
                // Top caps at the swept position use the opposite order to the matching bottom
                // cap, so the two caps face opposite ways.
                if (length > 0.0001){
                    for (int i = 0; i < n; i++)
                    {
                        OpenTK.Vector3d pv;
                        {
                            pv.X = x[ip[i]];  pv.Y = y[ip[i]];  pv.Z = pnt[0].Z + length;
                            face_p.Add(pv);
                            pv.X = x[ib[i]];  pv.Y = y[ib[i]];  pv.Z = pnt[0].Z + length;
                            face_p.Add(pv);
                            pv.X = x[ic[i]];  pv.Y = y[ic[i]];  pv.Z = pnt[0].Z + length;
                            face_p.Add(pv);
                        }
                    }
                }
                else{
                    for (int i = 0; i < n; i++)
                    {
                        OpenTK.Vector3d pv;
                        {
                            pv.X = x[ip[i]];  pv.Y = y[ip[i]];  pv.Z = pnt[0].Z + length;
                            face_p.Add(pv);
                            pv.X = x[ic[i]];  pv.Y = y[ic[i]];  pv.Z = pnt[0].Z + length;
                            face_p.Add(pv);
                            pv.X = x[ib[i]];  pv.Y = y[ib[i]];  pv.Z = pnt[0].Z + length;
                            face_p.Add(pv);
                        }
                    }
                }
            } 
            else if (hk == Houkou.yz_x)
            {
                if (length > 0.0001){
                    for (int i = 0; i < n; i++)
                    {
                        OpenTK.Vector3d pv;
                        {
                            pv.X = pnt[0].X + length;  pv.Y = -x[ip[i]];  pv.Z = y[ip[i]];
                            face_p.Add(pv);
                            pv.X = pnt[0].X + length;  pv.Y = -x[ic[i]];  pv.Z = y[ic[i]];
                            face_p.Add(pv);
                            pv.X = pnt[0].X + length;  pv.Y = -x[ib[i]];  pv.Z = y[ib[i]];
                            face_p.Add(pv);
                        }
                    }
                }
                else{
                    for (int i = 0; i < n; i++)
                    {
                        OpenTK.Vector3d pv;
                        {
                            pv.X = pnt[0].X + length;  pv.Y = -x[ip[i]];  pv.Z = y[ip[i]];
                            face_p.Add(pv);
                            pv.X = pnt[0].X + length;  pv.Y = -x[ib[i]];  pv.Z = y[ib[i]];
                            face_p.Add(pv);
                            pv.X = pnt[0].X + length;  pv.Y = -x[ic[i]];  pv.Z = y[ic[i]];
                            face_p.Add(pv);
                        }
                    }
                }
            } 
            else
            {
                if (length > 0.0001){
                    for (int i = 0; i < n; i++){
                        OpenTK.Vector3d pv;
                        {
                            pv.X = x[ip[i]];  pv.Y = pnt[0].Y + length;  pv.Z = y[ip[i]];
                            face_p.Add(pv);
                            pv.X = x[ic[i]];  pv.Y = pnt[0].Y + length;  pv.Z = y[ic[i]];
                            face_p.Add(pv);
                            pv.X = x[ib[i]];  pv.Y = pnt[0].Y + length;  pv.Z = y[ib[i]];
                            face_p.Add(pv);
                        }
                    }
                }
                else{
                    for (int i = 0; i < n; i++){
                        OpenTK.Vector3d pv;
                        {
                            pv.X = x[ip[i]];  pv.Y = pnt[0].Y + length;  pv.Z = y[ip[i]];
                            face_p.Add(pv);
                            pv.X = x[ib[i]];  pv.Y = pnt[0].Y + length;  pv.Z = y[ib[i]];
                            face_p.Add(pv);
                            pv.X = x[ic[i]];  pv.Y = pnt[0].Y + length;  pv.Z = y[ic[i]];
                            face_p.Add(pv);
                        }
                    }
                }
            }
            // Walls: each edge from point i to the next point ii becomes two triangles joining the
            // original edge to its swept copy.
            if (hk == Houkou.xy_z){
                if (length > 0.0001){
                    for (int i = 0; i < npnt; i++){
                        int ii;
                        ii = i + 1;
                        // Wraps the last point back to the first, so a 4-point polygon gets edges
                        // 0-1, 1-2, 2-3 and 3-0 and 8 wall triangles.
                        if (ii >= npnt){ ii = 0; }
                        OpenTK.Vector3d pv;
                        pv.X = pnt[i].X;   pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z + length;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;  pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z + length;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z + length;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;  pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                    }
                }
                else{
                    for (int i = 0; i < npnt; i++){
                        int ii;
                        ii = i + 1;
                        if (ii >= npnt){ ii = 0; }
                        OpenTK.Vector3d pv;
                        pv.X = pnt[i].X;   pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;   pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z + length;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z + length;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z + length;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;  pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                    }
                }
            }
            else if (hk == Houkou.yz_x)
            {
                if (length > 0.0001) {
                    for (int i = 0; i < npnt; i++) {
                        int ii;
                        ii = i + 1;
                        if (ii >= npnt) { ii = 0; }
                        OpenTK.Vector3d pv;
                        pv.X = pnt[i].X;   pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X + length;   pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X + length;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X + length;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;  pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                    }
                }
                else{
                    for (int i = 0; i < npnt; i++){
                        int ii;
                        ii = i + 1;
                        if (ii >= npnt){ ii = 0; }
                        OpenTK.Vector3d pv;
                        pv.X = pnt[i].X;   pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X + length;   pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X + length;  pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X + length;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;  pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                    }
                }
            }
            else{
                if (length > 0.0001) {
                    for (int i = 0; i < npnt; i++) {
                        int ii;
                        ii = i + 1;
                        if (ii >= npnt) { ii = 0; }
                        OpenTK.Vector3d pv;
                        pv.X = pnt[i].X;   pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;   pv.Y = pnt[i].Y + length;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y + length;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y + length;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;  pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                    }
                }
                else{
                    for (int i = 0; i < npnt; i++){
                        int ii;
                        ii = i + 1;
                        if (ii >= npnt){ ii = 0; }
                        OpenTK.Vector3d pv;
                        pv.X = pnt[i].X;   pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;   pv.Y = pnt[ii].Y + length;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;  pv.Y = pnt[i].Y + length;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y + length;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                        pv.X = pnt[i].X;  pv.Y = pnt[i].Y;  pv.Z = pnt[i].Z;
                        face_p.Add(pv);
                        pv.X = pnt[ii].X;  pv.Y = pnt[ii].Y;  pv.Z = pnt[ii].Z;
                        face_p.Add(pv);
                    }
                }
            }
            //各面の法線ベクトル更新
            face_v.Clear();
            // Normal of triangle i is the normalized cross product of (v1 - v0) and (v2 - v1), so
            // face_v[i] follows face_p[3i..3i+2] and its direction depends on the winding chosen
            // above.
            for (int i = 0; i < face_p.Count / 3; i++)
            {
                OpenTK.Vector3d cl, cl1, nom;
                cl = face_p[i * 3 + 1] - face_p[i * 3];
                cl1 = face_p[i * 3 + 2] - face_p[i * 3 + 1];
                nom = OpenTK.Vector3d.Cross(cl, cl1);
                nom.Normalize();
                face_v.Add(new OpenTK.Vector3d(nom));
            }
        }

        /// <summary>
        /// Builds the prism through an explicit basis. The polygon is triangulated in its own local
        /// X/Y, mapped to world coordinates, and copied along the sweep direction to form the cap.
        /// For a 4-point outline this gives n = 2, 2*2 cap triangles plus 2*4 wall triangles, 12
        /// triangles in all, so 36 entries in face_p and 12 in face_v.
        /// </summary>
        public override void MakeFace()
        {
            int i, k;
            OpenTK.Vector3d X, Y, Z, Z2;
            OpenTK.Vector3d pnt3;
            OpenTK.Vector3d[] w_pnt;
            // X is the world image of local z, Y the image of local x, and Z (derived below) the
            // image of local y. Z2 is the sweep direction written in local (x, y, z) terms.
            if (hk == Houkou.xy_z)
            {
                X = new OpenTK.Vector3d(0.0, 0.0, 1.0);
                Y = new OpenTK.Vector3d(1.0, 0.0, 0.0);
                Z2 = new OpenTK.Vector3d(0.0, 0.0, 1.0);
            }
            else if (hk == Houkou.xz_y)
            {
                X = new OpenTK.Vector3d(0.0, -1.0, 0.0);
                Y = new OpenTK.Vector3d(1.0, 0.0, 0.0);
                Z2 = new OpenTK.Vector3d(0.0, 0.0, -1.0);
            }
            else
            {
                X = new OpenTK.Vector3d(1.0, 0.0, 0.0);
                Y = new OpenTK.Vector3d(0.0, 1.0, 0.0);
                Z2 = new OpenTK.Vector3d(0.0, 0.0, 1.0);
            }
            // Cross products: xy_z gives Z = (0,1,0), so a point maps to (x, y, z); xz_y gives Z =
            // (0,0,1) and maps to (x, -z, y); the default gives Z = (0,0,1) and maps to (z, x, y).
            Z = OpenTK.Vector3d.Cross(X, Y);

            double[] x = new double[npnt];
            double[] y = new double[npnt];
            double[] z = new double[npnt];
            for (i = 0; i < npnt; i++)
            {
                x[i] = pnt[i].X;
                y[i] = pnt[i].Y;
                z[i] = pnt[i].Z;
            }
            int[] ip = new int[npnt];
            int[] ib = new int[npnt];
            int[] ic = new int[npnt];
            int n, err;
            n = npnt - 2;
            // The triangulation always uses local X and Y, whatever hk is, so the 2D outline must
            // lie in pnt's X/Y for every direction.
            err = CalTool.jrtrng(x, y, npnt, ip, ib, ic, n);
            if (err != 0)
            {
                return;
            }
            // Applies the basis and adds Location to get the bottom ring of world vertices.
            w_pnt = new OpenTK.Vector3d[npnt];
            for (i = 0; i < npnt; i++)
            {
                w_pnt[i].X = x[i] * Y.X + y[i] * Z.X + z[i] * X.X + Location.X;
                w_pnt[i].Y = x[i] * Y.Y + y[i] * Z.Y + z[i] * X.Y + Location.Y;
                w_pnt[i].Z = x[i] * Y.Z + y[i] * Z.Z + z[i] * X.Z + Location.Z;
            }
            OpenTK.Vector3d[] w_pnt2 = new OpenTK.Vector3d[npnt];
            // Maps Z2 into world space to get the sweep direction: +Z for xy_z, +Y for xz_y (Z2 =
            // -local z, which maps to -(0,-1,0)), and +X for the default.
            pnt3.X = Z2.X * Y.X + Z2.Y * Z.X + Z2.Z * X.X;
            pnt3.Y = Z2.X * Y.Y + Z2.Y * Z.Y + Z2.Z * X.Y;
            pnt3.Z = Z2.X * Y.Z + Z2.Y * Z.Z + Z2.Z * X.Z;
            // Top ring: each bottom vertex moved length along that direction. A negative length
            // moves it the other way.
            for (i = 0; i < npnt; i++)
            {
                w_pnt2[i].X = w_pnt[i].X + pnt3.X * length;
                w_pnt2[i].Y = w_pnt[i].Y + pnt3.Y * length;
                w_pnt2[i].Z = w_pnt[i].Z + pnt3.Z * length;
            }
            // Cleared only after triangulation succeeds, so an error return keeps the previous
            // mesh.
            face_p.Clear();
            // k picks the winding. For xz_y the polygon plane's normal, world x cross world z =
            // (0,-1,0), points against the +Y sweep, while for the other directions it points
            // along the sweep. So xz_y needs the opposite choice, and a length at or below 0.0001
            // flips it again.
            if (hk == Houkou.xz_y)
            {
                if (length > 0.0001){
                    k = 0;
                }
                else{
                    k = 1;
                }
            }
            else if (length > 0.0001){
                k = 1;
            }
            else{
                k = 0;
            }
            // Bottom cap in ip, ib, ic order and top cap in reversed order, so the two normals
            // point opposite ways.
            if (k == 0)
            {
                for (i = 0; i < n; i++)
                {
                    face_p.Add(new OpenTK.Vector3d(w_pnt[ip[i]]));
                    face_p.Add(new OpenTK.Vector3d(w_pnt[ib[i]]));
                    face_p.Add(new OpenTK.Vector3d(w_pnt[ic[i]]));
                }
                for (i = 0; i < n; i++)
                {
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[ip[i]]));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[ic[i]]));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[ib[i]]));
                }
                // Wall triangles (bottom i, top i, top k) and (top k, bottom k, bottom i) cover
                // the quad between edge i to k and its swept copy.
                for (i = 0; i < npnt; i++)
                {
                    // k is reused as the next-vertex index. The branch was already chosen, so
                    // overwriting it is harmless; 3 with npnt = 4 wraps back to 0.
                    k = i + 1;
                    if (k >= npnt){k = 0;}
                    face_p.Add(new OpenTK.Vector3d(w_pnt[i].X, w_pnt[i].Y, w_pnt[i].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[i].X, w_pnt2[i].Y, w_pnt2[i].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[k].X, w_pnt2[k].Y, w_pnt2[k].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[k].X, w_pnt2[k].Y, w_pnt2[k].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt[k].X, w_pnt[k].Y, w_pnt[k].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt[i].X, w_pnt[i].Y, w_pnt[i].Z));
                }
            }
            else
            {
                // Mirror of the k == 0 branch: each cap and wall triangle uses the opposite vertex
                // order, which flips every normal.
                for (i = 0; i < n; i++)
                {
                    face_p.Add(new OpenTK.Vector3d(w_pnt[ip[i]]));
                    face_p.Add(new OpenTK.Vector3d(w_pnt[ic[i]]));
                    face_p.Add(new OpenTK.Vector3d(w_pnt[ib[i]]));
                }
                for (i = 0; i < n; i++)
                {
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[ip[i]]));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[ib[i]]));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[ic[i]]));
                }
                // Wall triangles (bottom i, top k, top i) and (top k, bottom i, bottom k),
                // reversed from the k == 0 walls.
                for (i = 0; i < npnt; i++)
                {
                    k = i + 1;
                    if (k >= npnt){k = 0;}
                    face_p.Add(new OpenTK.Vector3d(w_pnt[i].X, w_pnt[i].Y, w_pnt[i].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[k].X, w_pnt2[k].Y, w_pnt2[k].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[i].X, w_pnt2[i].Y, w_pnt2[i].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt2[k].X, w_pnt2[k].Y, w_pnt2[k].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt[i].X, w_pnt[i].Y, w_pnt[i].Z));
                    face_p.Add(new OpenTK.Vector3d(w_pnt[k].X, w_pnt[k].Y, w_pnt[k].Z));
                }
            }
            //各面の法線ベクトル
            face_v.Clear();
            // One normal per triangle, computed like MakeFace_OLD: (v1 - v0) cross (v2 - v1),
            // normalized, so face_v.Count equals face_p.Count / 3.
            for (i = 0; i < face_p.Count / 3; i++)
            {
                OpenTK.Vector3d cl, cl1, nom;
                cl = face_p[i * 3 + 1] - face_p[i * 3];
                cl1 = face_p[i * 3 + 2] - face_p[i * 3 + 1];
                nom = OpenTK.Vector3d.Cross(cl, cl1);
                nom.Normalize();
                face_v.Add(new OpenTK.Vector3d(nom));
            }
        }
    }
}
