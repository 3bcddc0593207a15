/*
 * Builds a prism mesh by extruding a 3- or 4-point profile in pnt by length along the X, Y or Z
 * axis selected by hk. Initial seeds a unit square in the XY plane extruded by 1 along Z. The
 * MakeFace override turns the current fields into a triangle list in face_p, three consecutive
 * points per triangle, and one unit normal per triangle in face_v. Callers set pnt, npnt, length
 * and hk and then call MakeFace, which clears and rebuilds both lists on every call. MakeFace_OLD2
 * and MakeFace_OLD1 produce the same kind of output by other routes: the first always builds a
 * quad and writes into pnt, and the second goes through a local axis frame.
 */
using System;
using System.Collections.Generic;
using OpenTK;

namespace IfcConverter
{
    public class CSwept34 : ElementInfo
    {
        /// <summary>
        /// Profile corners; MakeFace reads only the first npnt entries, while MakeFace_OLD2 also
        /// writes its extruded copies into slots 4 to 7.
        /// </summary>
        public Vector3d[] pnt;
        /// <summary>
        /// Profile point count; MakeFace and MakeFace_OLD1 always read index 2, so it must be at
        /// least 3, and only the value 4 adds a second cap triangle.
        /// </summary>
        public int npnt;
        /// <summary>
        /// Extrusion distance; together with hk, its sign chooses the triangle winding in MakeFace.
        /// </summary>
        public double length;
        public Houkou hk;

        public CSwept34()
        {
            Initial();
        }

        /// <summary>
        /// Restores the default unit square at z = 0 with length 1 along Z, white and opaque on
        /// layer 0, and gives face_p and face_v new empty lists for MakeFace to fill.
        /// </summary>
        public void Initial()
        {
            pnt = new Vector3d[8];
            pnt[0].X = 0.0; pnt[0].Y = 0.0; pnt[0].Z = 0.0;
            pnt[1].X = 1.0; pnt[1].Y = 0.0; pnt[1].Z = 0.0;
            pnt[2].X = 1.0; pnt[2].Y = 1.0; pnt[2].Z = 0.0;
            pnt[3].X = 0.0; pnt[3].Y = 1.0; pnt[3].Z = 0.0;
            npnt = 4;
            length = 1.0;
            hk = Houkou.xy_z;
            layerNo = 0;
            cR = 255;
            cG = 255;
            cB = 255;
            cA = 1.0;
            face_p = new List<Vector3d>();
            face_v = new List<Vector3d>();
            face_p.Clear();
            face_v.Clear();
        }

        /// <summary>
        /// Ignores npnt and always treats pnt[0..3] as a quad: it copies them into pnt[4..7],
        /// shifts the copies by length and emits 12 triangles (bottom, top, four sides). Its
        /// winding does not depend on the sign of length, and the shifted points stay in pnt
        /// afterwards.
        /// </summary>
        public void MakeFace_OLD2()
        {
            int i;

            for (i = 0; i < 4; i++)
            { pnt[i + 4] = pnt[i]; }

            if (hk == Houkou.xy_z)
            {
                for (i = 4; i < 8; i++)
                { pnt[i].Z = pnt[i].Z + length; }
            }
            else if (hk == Houkou.xz_y)
            {
                for (i = 4; i < 8; i++)
                { pnt[i].Y = pnt[i].Y + length; }
            }
            else
            {
                for (i = 4; i < 8; i++)
                { pnt[i].X = pnt[i].X + length; }
            }
            // The bottom cap is the fan (0,1,2),(0,2,3); the top cap below lists its corners in
            // the opposite order, so its normal points the other way.
            face_p.Clear();
            face_p.Add(new Vector3d(pnt[0]));
            face_p.Add(new Vector3d(pnt[1]));
            face_p.Add(new Vector3d(pnt[2]));
            face_p.Add(new Vector3d(pnt[0]));
            face_p.Add(new Vector3d(pnt[2]));
            face_p.Add(new Vector3d(pnt[3]));

            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[7]));
            face_p.Add(new Vector3d(pnt[6]));
            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[6]));
            face_p.Add(new Vector3d(pnt[5]));

            // Side quads join bottom edge i to i+1 with the matching top edge; the last one wraps
            // from corner 3 back to corner 0.
            face_p.Add(new Vector3d(pnt[0]));
            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[5]));
            face_p.Add(new Vector3d(pnt[0]));
            face_p.Add(new Vector3d(pnt[5]));
            face_p.Add(new Vector3d(pnt[1]));

            face_p.Add(new Vector3d(pnt[1]));
            face_p.Add(new Vector3d(pnt[5]));
            face_p.Add(new Vector3d(pnt[6]));
            face_p.Add(new Vector3d(pnt[1]));
            face_p.Add(new Vector3d(pnt[6]));
            face_p.Add(new Vector3d(pnt[2]));

            face_p.Add(new Vector3d(pnt[2]));
            face_p.Add(new Vector3d(pnt[6]));
            face_p.Add(new Vector3d(pnt[7]));
            face_p.Add(new Vector3d(pnt[2]));
            face_p.Add(new Vector3d(pnt[7]));
            face_p.Add(new Vector3d(pnt[3]));

            face_p.Add(new Vector3d(pnt[3]));
            face_p.Add(new Vector3d(pnt[7]));
            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[3]));
            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[0]));

            // Each normal is the normalized cross product of edge a→b and edge b→c, so it follows
            // the winding by the right-hand rule; face_v ends with face_p.Count / 3 entries.
            face_v.Clear();
            for (i = 0; i < (face_p.Count / 3); i++)
            {
                Vector3d vec1 = face_p[i*3+1] - face_p[i*3];
                Vector3d vec2 = face_p[i*3+2] - face_p[i*3+1];

                Vector3d nor = Vector3d.Cross(vec1, vec2);
                nor.Normalize();
                face_v.Add(new Vector3d(nor));
            }
        }

        /// <summary>
        /// Works on local copies, pnt0 as the base ring and pnt1 as the shifted ring, so pnt is
        /// left unchanged and repeated calls give the same mesh. Four points give 12 triangles (2
        /// per cap, 8 on the sides), and three points give 8 triangles.
        /// </summary>
        public override void MakeFace()
        {
            int i;

            Vector3d[] pnt0 = new Vector3d[npnt];
            Vector3d[] pnt1 = new Vector3d[npnt];
            for (i = 0; i < npnt; i++)
            { pnt0[i] = pnt[i]; }

            for (i = 0; i < npnt; i++)
            { pnt1[i] = pnt[i]; }

            if (hk == Houkou.xy_z)
            {
                for (i = 0; i < npnt; i++)
                { pnt1[i].Z = pnt1[i].Z + length; }
            }
            else if (hk == Houkou.xz_y)
            {
                for (i = 0; i < npnt; i++)
                { pnt1[i].Y = pnt1[i].Y + length; }
            }
            else
            {
                for (i = 0; i < npnt; i++)
                { pnt1[i].X = pnt1[i].X + length; }
            }

            // For xy_z, lenflg is 1 when length is at least 0.0001 and 0 for zero or negative
            // lengths; the other axes invert this. Worked case: the default square with length 1
            // gives lenflg 1, and its base triangle (0,0,0),(1,1,0),(1,0,0) has edges (1,1,0) and
            // (0,-1,0), whose cross product (0,0,-1) points away from the top at z = 1.
            int lenflg;
            if (hk == Houkou.xy_z)
            {
                if (length < 0.0001)
                { lenflg = 0; }
                else
                { lenflg = 1; }
            }
            else
            {
                if (length < 0.0001)
                { lenflg = 1; }
                else
                { lenflg = 0; }
            }

            // Both caps fan from point 0, and the base and top always use opposite orders, so
            // their normals oppose each other.
            face_p.Clear();
            if (lenflg == 1)
            {
                face_p.Add(new Vector3d(pnt0[0]));
                face_p.Add(new Vector3d(pnt0[2]));
                face_p.Add(new Vector3d(pnt0[1]));
                if (npnt == 4)
                {
                    face_p.Add(new Vector3d(pnt0[0]));
                    face_p.Add(new Vector3d(pnt0[3]));
                    face_p.Add(new Vector3d(pnt0[2]));
                }
            }
            else
            {
                face_p.Add(new Vector3d(pnt0[0]));
                face_p.Add(new Vector3d(pnt0[1]));
                face_p.Add(new Vector3d(pnt0[2]));
                if (npnt == 4)
                {
                    face_p.Add(new Vector3d(pnt0[0]));
                    face_p.Add(new Vector3d(pnt0[2]));
                    face_p.Add(new Vector3d(pnt0[3]));
                }
            }

            if (lenflg == 1)
            {
                face_p.Add(new Vector3d(pnt1[0]));
                face_p.Add(new Vector3d(pnt1[1]));
                face_p.Add(new Vector3d(pnt1[2]));
                if (npnt == 4)
                {
                    face_p.Add(new Vector3d(pnt1[0]));
                    face_p.Add(new Vector3d(pnt1[2]));
                    face_p.Add(new Vector3d(pnt1[3]));
                }
            }
            else
            {
                face_p.Add(new Vector3d(pnt1[0]));
                face_p.Add(new Vector3d(pnt1[2]));
                face_p.Add(new Vector3d(pnt1[1]));
                if (npnt == 4)
                {
                    face_p.Add(new Vector3d(pnt1[0]));
                    face_p.Add(new Vector3d(pnt1[3]));
                    face_p.Add(new Vector3d(pnt1[2]));
                }
            }

            // One quad per profile edge, split into two triangles; k wraps to 0 on the last edge
            // to close the wall.
            for (i = 0; i < npnt; i++)
            {
                int k = i + 1;
                if (i == npnt - 1)
                { k = 0; }

                // Default square check: the first side triangle (0,0,0),(1,0,0),(0,0,1) gets
                // normal (0,-1,0), facing away from the square on its y = 0 side.
                if (lenflg == 1)
                {
                    face_p.Add(new Vector3d(pnt0[i]));
                    face_p.Add(new Vector3d(pnt0[k]));
                    face_p.Add(new Vector3d(pnt1[i]));
                    face_p.Add(new Vector3d(pnt0[k]));
                    face_p.Add(new Vector3d(pnt1[k]));
                    face_p.Add(new Vector3d(pnt1[i]));
                }
                else
                {
                    face_p.Add(new Vector3d(pnt0[i]));
                    face_p.Add(new Vector3d(pnt1[i]));
                    face_p.Add(new Vector3d(pnt0[k]));
                    face_p.Add(new Vector3d(pnt0[k]));
                    face_p.Add(new Vector3d(pnt1[i]));
                    face_p.Add(new Vector3d(pnt1[k]));
                }
            }

            face_v.Clear();
            for (i = 0; i < (face_p.Count / 3); i++)
            {
                Vector3d vec1 = face_p[i * 3 + 1] - face_p[i * 3 + 0];
                Vector3d vec2 = face_p[i * 3 + 2] - face_p[i * 3 + 1];

                Vector3d nor = Vector3d.Cross(vec1, vec2);
                nor.Normalize();
                face_v.Add(new Vector3d(nor));
            }
        }

        /// <summary>
        /// Builds the same prism through a frame in which v is the extrusion axis, vx the first
        /// in-plane axis and vz = v × vx the second. Each point is reduced to offsets from pnt[0]
        /// and mapped back into pQ, and then pR = pQ + vw·length forms the far ring.
        /// </summary>
        public void MakeFace_OLD1()
        {
            Vector3d v, vx, vy, vz;
            if (hk == Houkou.xy_z)
            {
                v = new Vector3d(0.0, 0.0, 1.0);
                vx = new Vector3d(1.0, 0.0, 0.0);
                vy = new Vector3d(0.0, 0.0, 1.0);
            }
            else if (hk == Houkou.xz_y)
            {
                v = new Vector3d(0.0, -1.0, 0.0);
                vx = new Vector3d(1.0, 0.0, 0.0);
                vy = new Vector3d(0.0, 0.0, -1.0);
            }
            else
            {
                v = new Vector3d(1.0, 0.0, 0.0);
                vx = new Vector3d(0.0, 1.0, 0.0);
                vy = new Vector3d(0.0, 0.0, 1.0);
            }

            // For xy_z, (0,0,1) × (1,0,0) = (0,1,0); for xz_y, (0,-1,0) × (1,0,0) = (0,0,1);
            // otherwise, (1,0,0) × (0,1,0) = (0,0,1).
            vz = Vector3d.Cross(v, vx);

            Vector3d p0 = new Vector3d(pnt[0]);
            double[] seki_x = new double[npnt];
            double[] seki_y = new double[npnt];
            double[] seki_z = new double[npnt];

            // The first offset is taken from Y for yz_x and from X otherwise; the second is taken
            // from Y for xy_z and from Z otherwise; the third is always 0.
            for (int j = 0; j < npnt; j++)
            {
                if (hk == Houkou.yz_x)
                {
                    seki_x[j] = pnt[j].Y - pnt[0].Y;
                }
                else
                {
                    seki_x[j] = pnt[j].X - pnt[0].X;
                }

                if (hk == Houkou.xy_z)
                {
                    seki_y[j] = pnt[j].Y - pnt[0].Y;
                }
                else
                {
                    seki_y[j] = pnt[j].Z - pnt[0].Z;
                }

                seki_z[j] = 0.0;
            }

            // With these frames each pQ[j] lands back on pnt[j]; for example, under xz_y an offset
            // (dx, dz) maps to p0 + dx·(1,0,0) + dz·(0,0,1).
            Vector3d[] pQ = new Vector3d[npnt];
            for (int j = 0; j < npnt; j++)
            {
                pQ[j].X = seki_x[j] * vx.X + seki_y[j] * vz.X + seki_z[j] * v.X + p0.X;
                pQ[j].Y = seki_x[j] * vx.Y + seki_y[j] * vz.Y + seki_z[j] * v.Y + p0.Y;
                pQ[j].Z = seki_x[j] * vx.Z + seki_y[j] * vz.Z + seki_z[j] * v.Z + p0.Z;
            }

            // vw works out to (0,0,1) for xy_z, (0,1,0) for xz_y and (1,0,0) otherwise, so pR is
            // pQ moved by length along the positive axis, as in MakeFace.
            Vector3d[] pR = new Vector3d[npnt];
            Vector3d vw;
            vw.X = vy.X * vx.X + vy.Y * vz.X + vy.Z * v.X;
            vw.Y = vy.X * vx.Y + vy.Y * vz.Y + vy.Z * v.Y;
            vw.Z = vy.X * vx.Z + vy.Y * vz.Z + vy.Z * v.Z;

            for (int j = 0; j < npnt; j++)
            {
                pR[j].X = pQ[j].X + vw.X * length;
                pR[j].Y = pQ[j].Y + vw.Y * length;
                pR[j].Z = pQ[j].Z + vw.Z * length;
            }

            int n;
            int[] n_a, n_b, n_c;
            // The cap triangles are a fan (0,1,2),(0,2,3) for four points and just (0,1,2) for any
            // other count.
            if (npnt == 4)
            {
                n = 2;
                n_a = new int[2];
                n_b = new int[2];
                n_c = new int[2];
                n_a[0] = 0;
                n_b[0] = 1;
                n_c[0] = 2;

                n_a[1] = 0;
                n_b[1] = 2;
                n_c[1] = 3;
            }
            else
            {
                n = 1;
                n_a = new int[1];
                n_b = new int[1];
                n_c = new int[1];
                n_a[0] = 0;
                n_b[0] = 1;
                n_c[0] = 2;
            }

            face_p.Clear();
            // houkou gives the same winding choice as lenflg in MakeFace, except at a length of
            // exactly 0.0001, where this test uses > instead of <.
            int houkou;
            if (hk == Houkou.xy_z)
            {
                if (length > 0.0001)
                { houkou = 1; }
                else
                { houkou = 0; }
            }
            else
            {
                if (length > 0.0001)
                { houkou = 0; }
                else
                { houkou = 1; }
            }

            // Each branch emits n triangles per cap plus two per side edge, 12 in all for a quad;
            // the else branch lists each triangle with the opposite winding.
            if (houkou == 0)
            {
                for (int j = 0; j < n; j++)
                {
                    face_p.Add(new Vector3d(pQ[n_a[j]]));
                    face_p.Add(new Vector3d(pQ[n_b[j]]));
                    face_p.Add(new Vector3d(pQ[n_c[j]]));
                }

                for (int j = 0; j < n; j++)
                {
                    face_p.Add(new Vector3d(pR[n_a[j]]));
                    face_p.Add(new Vector3d(pR[n_c[j]]));
                    face_p.Add(new Vector3d(pR[n_b[j]]));
                }

                for (int j = 0; j < npnt; j++)
                {
                    int k = j + 1;
                    if (k >= npnt)
                    { k = 0; }

                    face_p.Add(new Vector3d(pQ[j].X, pQ[j].Y, pQ[j].Z));
                    face_p.Add(new Vector3d(pR[j].X, pR[j].Y, pR[j].Z));
                    face_p.Add(new Vector3d(pR[k].X, pR[k].Y, pR[k].Z));

                    face_p.Add(new Vector3d(pR[k].X, pR[k].Y, pR[k].Z));
                    face_p.Add(new Vector3d(pQ[k].X, pQ[k].Y, pQ[k].Z));
                    face_p.Add(new Vector3d(pQ[j].X, pQ[j].Y, pQ[j].Z));
                }
            }
            else
            {
                for (int j = 0; j < n; j++)
                {
                    face_p.Add(new Vector3d(pQ[n_a[j]]));
                    face_p.Add(new Vector3d(pQ[n_c[j]]));
                    face_p.Add(new Vector3d(pQ[n_b[j]]));
                }

                for (int j = 0; j < n; j++)
                {
                    face_p.Add(new Vector3d(pR[n_a[j]]));
                    face_p.Add(new Vector3d(pR[n_b[j]]));
                    face_p.Add(new Vector3d(pR[n_c[j]]));
                }

                for (int j = 0; j < npnt; j++)
                {
                    int k = j + 1;
                    if (k >= npnt)
                    { k = 0; }

                    face_p.Add(new Vector3d(pQ[j].X, pQ[j].Y, pQ[j].Z));
                    face_p.Add(new Vector3d(pR[k].X, pR[k].Y, pR[k].Z));
                    face_p.Add(new Vector3d(pR[j].X, pR[j].Y, pR[j].Z));

                    face_p.Add(new Vector3d(pR[k].X, pR[k].Y, pR[k].Z));
                    face_p.Add(new Vector3d(pQ[j].X, pQ[j].Y, pQ[j].Z));
                    face_p.Add(new Vector3d(pQ[k].X, pQ[k].Y, pQ[k].Z));
                }
            }

            face_v.Clear();
            for (int i = 0; i < (face_p.Count / 3); i++)
            {
                Vector3d vec1 = face_p[i * 3 + 1] - face_p[i * 3 + 0];
                Vector3d vec2 = face_p[i * 3 + 2] - face_p[i * 3 + 1];

                Vector3d nor = Vector3d.Cross(vec1, vec2);
                nor.Normalize();
                face_v.Add(new Vector3d(nor));
            }
        }
    }
}
