/*
 * Builds a triangle mesh for a round tube or rod from ps to pe with outer diameter D and inner
 * diameter Di, where 0 means a solid rod. The tube has cirnum segments over an arc from anglest to
 * angleed degrees. MakeFace computes four rings of cirnum + 1 points (outer and inner at each end)
 * and, when cutsw is 1, replaces the start rings using CalTool.Cal_Cut. It then fills face_p with
 * walls, end caps and, for a partial arc, two closing faces, and fills face_v with one unit normal
 * per triangle.
 */
using System;
using System.Collections.Generic;
using OpenTK;


namespace IfcConverter
{
    public class CSweptC: ElementInfo
    {
        public Vector3d ps;
        public Vector3d pe;
        public double D;
        public double Di;

        /// <summary>
        /// Segments along the arc; the default 24 over 0 to 360 degrees gives 15-degree steps.
        /// </summary>
        public int cirnum;
        public int cutsw;
        public double anglest;
        public double angleed;

        public CSweptC()
        {
            Initial();
        }

        public void Initial()
        {
            ps.X = 0.0;
            ps.Y = 0.0;
            ps.Z = 0.0;

            pe.X = 0.0;
            pe.Y = 0.0;
            pe.Z = 1.0;

            D = 1.0;
            Di = 0.0;

            cirnum = 24;
            cutsw = 0;
            anglest = 0.0;
            angleed = 360.0;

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

        public override void MakeFace()
        {
            // kijun2 is a unit vector perpendicular to the axis kijun1: either (1,0,0) when the
            // axis has almost no X part, or (-Y, X, 0), whose dot product with the axis is zero.
            // kijun3 = kijun1 × kijun2 completes the frame, so each ring point is centre +
            // radius·(cos·kijun2 + sin·kijun3).
            Vector3d kijun1 = Vector3d.Subtract(pe, ps);
            kijun1.Normalize();

            Vector3d kijun2;
            if ((Math.Abs(kijun1.X) < 0.00001) && (Math.Abs(kijun1.X) < 0.00001))
            {
                kijun2.X = 1.0;
                kijun2.Y = 0.0;
                kijun2.Z = 0.0;
            }
            else
            {
                kijun2.X = -kijun1.Y;
                kijun2.Y = kijun1.X;
                kijun2.Z = 0.0;
            }
            kijun2.Normalize();

            Vector3d kijun3 = Vector3d.Cross(kijun1, kijun2);

            double ang;

            Vector3d[] cs = new Vector3d[cirnum + 1];
            Vector3d[] ds = new Vector3d[cirnum + 1];
            Vector3d[] ce = new Vector3d[cirnum + 1];
            Vector3d[] de = new Vector3d[cirnum + 1];
            // Lets an arc cross 0 degrees: anglest 300 with angleed 60 becomes 300 to 420, a
            // 120-degree sweep. The adjusted value is written back to the field.
            if (angleed < anglest)
            { angleed = angleed + 360.0; }

            // i runs up to cirnum inclusive so both arc ends get points; for a full circle the
            // first and last points coincide.
            for (int i = 0; i <= cirnum; i++)
            {
                ang = anglest + ((angleed - anglest) / cirnum) * i;
                ang = ang * Math.PI / 180.0;

                cs[i].X = ps.X + D * 0.5 * (kijun2.X * Math.Cos(ang) + kijun3.X * Math.Sin(ang));
                cs[i].Y = ps.Y + D * 0.5 * (kijun2.Y * Math.Cos(ang) + kijun3.Y * Math.Sin(ang));
                cs[i].Z = ps.Z + D * 0.5 * (kijun2.Z * Math.Cos(ang) + kijun3.Z * Math.Sin(ang));

                ds[i].X = ps.X + Di * 0.5 * (kijun2.X * Math.Cos(ang) + kijun3.X * Math.Sin(ang));
                ds[i].Y = ps.Y + Di * 0.5 * (kijun2.Y * Math.Cos(ang) + kijun3.Y * Math.Sin(ang));
                ds[i].Z = ps.Z + Di * 0.5 * (kijun2.Z * Math.Cos(ang) + kijun3.Z * Math.Sin(ang));

                ce[i].X = pe.X + D * 0.5 * (kijun2.X * Math.Cos(ang) + kijun3.X * Math.Sin(ang));
                ce[i].Y = pe.Y + D * 0.5 * (kijun2.Y * Math.Cos(ang) + kijun3.Y * Math.Sin(ang));
                ce[i].Z = pe.Z + D * 0.5 * (kijun2.Z * Math.Cos(ang) + kijun3.Z * Math.Sin(ang));

                de[i].X = pe.X + Di * 0.5 * (kijun2.X * Math.Cos(ang) + kijun3.X * Math.Sin(ang));
                de[i].Y = pe.Y + Di * 0.5 * (kijun2.Y * Math.Cos(ang) + kijun3.Y * Math.Sin(ang));
                de[i].Z = pe.Z + Di * 0.5 * (kijun2.Z * Math.Cos(ang) + kijun3.Z * Math.Sin(ang));
            }

            // Only the start rings change: each start point is passed with its end partner, normal
            // (0,0,1) and ps.Z to CalTool.Cal_Cut, and its nP result overwrites that start point.
            if (cutsw == 1)
            {
                Vector3d planeNor;
                planeNor.X = 0.0;
                planeNor.Y = 0.0;
                planeNor.Z = 1.0;
                double planeOrg = ps.Z;

                Vector3d nP;
                nP = new Vector3d();
                for (int i = 0; i <= cirnum; i++)
                {
                    CalTool.Cal_Cut(ce[i], cs[i], planeNor, planeOrg, ref nP);
                    cs[i].X = nP.X;
                    cs[i].Y = nP.Y;
                    cs[i].Z = nP.Z;

                    CalTool.Cal_Cut(de[i], ds[i], planeNor, planeOrg, ref nP);
                    ds[i].X = nP.X;
                    ds[i].Y = nP.Y;
                    ds[i].Z = nP.Z;
                }
            }

            // Outer wall, two triangles per segment. Defaults (axis +Z, kijun2 (1,0,0), kijun3
            // (0,1,0)): the first triangle (0.5,0,0),(0.483,0.129,1),(0.5,0,1) gets a normal near
            // (0.99,0.13,0), pointing away from the axis.
            face_p.Clear();
            for (int i = 0; i < cirnum; i++)
            {
                face_p.Add(new Vector3d(cs[i]));
                face_p.Add(new Vector3d(ce[i + 1]));
                face_p.Add(new Vector3d(ce[i]));
                face_p.Add(new Vector3d(cs[i]));
                face_p.Add(new Vector3d(cs[i + 1]));
                face_p.Add(new Vector3d(ce[i + 1]));
            }

            // A solid rod (Di of zero) has no inner wall.
            for (int i = 0; i < cirnum && Di > 0.00001; i++)
            {
                face_p.Add(new Vector3d(ds[i]));
                face_p.Add(new Vector3d(de[i]));
                face_p.Add(new Vector3d(de[i + 1]));
                face_p.Add(new Vector3d(ds[i]));
                face_p.Add(new Vector3d(de[i + 1]));
                face_p.Add(new Vector3d(ds[i + 1]));
            }

            // Start cap: quads between the outer and inner circles. For a solid rod every ds point
            // is the same centre, so the first triangle of each pair would be degenerate and is
            // skipped, which leaves a fan. With defaults, (0.5,0,0),(0,0,0),(0.483,0.129,0) gets
            // normal (0,0,-1).
            for (int i = 0; i < cirnum; i++)
            {
                if (Di > 0.00001)
                {
                    face_p.Add(new Vector3d(cs[i]));
                    face_p.Add(new Vector3d(ds[i]));
                    face_p.Add(new Vector3d(ds[i + 1]));
                }
                face_p.Add(new Vector3d(cs[i]));
                face_p.Add(new Vector3d(ds[i + 1]));
                face_p.Add(new Vector3d(cs[i + 1]));
            }

            // End cap, with the same layout as the start cap but the winding reversed so it faces
            // the opposite way.
            for (int i = 0; i < cirnum; i++)
            {
                if (Di > 0.00001)
                {
                    face_p.Add(new Vector3d(ce[i]));
                    face_p.Add(new Vector3d(de[i + 1]));
                    face_p.Add(new Vector3d(de[i]));
                }
                face_p.Add(new Vector3d(ce[i]));
                face_p.Add(new Vector3d(ce[i + 1]));
                face_p.Add(new Vector3d(de[i + 1]));
            }

            // A sweep other than exactly 360 leaves the wall open at both arc ends, and these four
            // triangles close it. The comparison is exact, so a sweep of 359.9999 still adds them.
            if (angleed - anglest != 360.0)
            {
                face_p.Add(new Vector3d(cs[0]));
                face_p.Add(new Vector3d(ce[0]));
                face_p.Add(new Vector3d(ds[0]));

                face_p.Add(new Vector3d(ds[0]));
                face_p.Add(new Vector3d(ce[0]));
                face_p.Add(new Vector3d(de[0]));

                face_p.Add(new Vector3d(cs[cirnum]));
                face_p.Add(new Vector3d(ds[cirnum]));
                face_p.Add(new Vector3d(ce[cirnum]));

                face_p.Add(new Vector3d(ce[cirnum]));
                face_p.Add(new Vector3d(ds[cirnum]));
                face_p.Add(new Vector3d(de[cirnum]));
            }

            // Normals come from (b − a) × (c − b), normalized; the defaults with Di 0 give 48 wall
            // triangles plus 24 per cap, 96 in total.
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
