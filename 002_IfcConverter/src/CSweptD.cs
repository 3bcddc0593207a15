using System;
using System.Collections.Generic;
using System.Linq;

namespace IfcConverter
{
    /// <summary>
    /// Round pipe of diameter Tekfai swept along pnt, with bends of radius TekR split into SegNum
    /// pieces and each ring cut into CirNum sides; the ends are closed with flat fans.
    /// </summary>
    public class CSweptD : ElementInfo
    {
        public List<OpenTK.Vector3d> pnt;
        public int npnt;
        public double TekR;
        public int SegNum;
        public int CirNum;
        public double Tekfai;

        public CSweptD()
		{
            Initial();
		}
        public void Initial()
        {
            pnt = new List<OpenTK.Vector3d>();
            npnt = 0;
            // Defaults give a 16-unit-thousandth diameter with a bend radius three times that
            // size.
            TekR = 0.048;
            SegNum = 9;
            CirNum = 24;
            Tekfai = 0.016;

            layerNo = 0;
			cR = 255;  cG = 255;  cB = 255;  cA = 1.0; 
			face_p = new List<OpenTK.Vector3d>();
			face_v = new List<OpenTK.Vector3d>();
			face_p.Clear();
			face_v.Clear();
        }

        public override void MakeFace()
        {
            List<OpenTK.Vector3d> pnt_v = new List<OpenTK.Vector3d>();
            List<List<OpenTK.Vector3d>> pnt_ring = new List<List<OpenTK.Vector3d>>();
            List<OpenTK.Vector3d> CypPnt = new List<OpenTK.Vector3d>();
            List<List<OpenTK.Vector3d>> CypRPnt = new List<List<OpenTK.Vector3d>>();
            pnt_v.Clear();
            pnt_ring.Clear();
            // A two-point path needs no bends, so two rings are built straight at both ends.
            if (npnt == 2)
            {
                OpenTK.Vector3d P0P1 = OpenTK.Vector3d.Subtract(pnt[1], pnt[0]);
                P0P1.Normalize();

                OpenTK.Vector3d x;
                // When the direction has almost no X part it falls back to the X axis for the
                // ring's first side vector, and otherwise uses a horizontal perpendicular to the
                // path.
                if ((System.Math.Abs(P0P1.X) < 0.00001) && (System.Math.Abs(P0P1.X) < 0.00001))
                {
                    x.X = 1.0; x.Y = 0.0; x.Z = 0.0;
                }
                else
                {
                    x.X = -P0P1.Y; x.Y = P0P1.X; x.Z = 0.0;
                }
                x = OpenTK.Vector3d.Normalize(x);
                // x and y are both perpendicular to the path, so the ring lies in the plane across
                // the pipe.
                OpenTK.Vector3d y = OpenTK.Vector3d.Cross(x, P0P1);

                List<OpenTK.Vector3d> pnt_r1 = new List<OpenTK.Vector3d>();
                List<OpenTK.Vector3d> pnt_r2 = new List<OpenTK.Vector3d>();
                // The loop runs to k = CirNum inclusive, so each ring holds CirNum + 1 points with
                // the last one repeating the first; the face loops below depend on that duplicate
                // to close the seam.
                for (int k = 0; k <= CirNum; k++)
                {
                    OpenTK.Vector3d w_pnt;
                    double fai = ((2.0 * System.Math.PI) / CirNum) * k;
                    w_pnt.X = pnt[0].X + Tekfai * 0.5 * (x.X * System.Math.Cos(fai) + y.X * System.Math.Sin(fai));
                    w_pnt.Y = pnt[0].Y + Tekfai * 0.5 * (x.Y * System.Math.Cos(fai) + y.Y * System.Math.Sin(fai));
                    w_pnt.Z = pnt[0].Z + Tekfai * 0.5 * (x.Z * System.Math.Cos(fai) + y.Z * System.Math.Sin(fai));
                    pnt_r1.Add(new OpenTK.Vector3d(w_pnt));
                    w_pnt.X = pnt[1].X + Tekfai * 0.5 * (x.X * System.Math.Cos(fai) + y.X * System.Math.Sin(fai));
                    w_pnt.Y = pnt[1].Y + Tekfai * 0.5 * (x.Y * System.Math.Cos(fai) + y.Y * System.Math.Sin(fai));
                    w_pnt.Z = pnt[1].Z + Tekfai * 0.5 * (x.Z * System.Math.Cos(fai) + y.Z * System.Math.Sin(fai));
                    pnt_r2.Add(new OpenTK.Vector3d(w_pnt));
                }
                pnt_v.Add(pnt[0]);
                pnt_v.Add(pnt[1]);
                pnt_ring.Add(pnt_r1);
                pnt_ring.Add(pnt_r2);
            }
            else
            {
                List<OpenTK.Vector3d> pcrs = new List<OpenTK.Vector3d>();
                OpenTK.Vector3d pv, pv2;
                pv.X = 0.0; pv.Y = 0.0; pv.Z = 0.0;
                pcrs.Clear();
                int iflg = 0;
                // Each inner point becomes a rounded bend from its two neighbours; iflg, pcrs and
                // pv pass the last ring and centre of the previous bend on so consecutive bends
                // join up.
                for (int i = 1; i < npnt - 1; i++)
                {
                    CypPnt.Clear(); CypRPnt.Clear();
                    CalTool.CreateCornerR(
                    pnt[i - 1], pnt[i], pnt[i + 1],
                    SegNum, CirNum, TekR, Tekfai,
                    iflg, pcrs, pv,
                    ref CypPnt, ref CypRPnt);
                    pnt_v.AddRange(CypPnt);  //pcとpcrを格納
                    pnt_ring.AddRange(CypRPnt);
                    pcrs = pnt_ring[pnt_ring.Count() - 1];
                    pv = pnt_v[pnt_v.Count() - 1];
                    iflg = 1;
                }
                List<OpenTK.Vector3d> CypRPnt2 = new List<OpenTK.Vector3d>();
                // The first bend ring is copied along the offset from its centre to pnt[0], making
                // a start ring at the path's first point; the same is done at the end with the
                // last point.
                pv2 = OpenTK.Vector3d.Subtract(pnt[0], pnt_v[0]);
                CypRPnt2.Clear();
                for (int i = 0; i < pnt_ring[0].Count; i++)
                {
                    CypRPnt2.Add(OpenTK.Vector3d.Add(pnt_ring[0][i], pv2));
                }
                pnt_ring.Insert(0, CypRPnt2);
                pnt_v.Insert(0, pnt[0]);
                List<OpenTK.Vector3d> CypRPnt3 = new List<OpenTK.Vector3d>();
                pv2 = OpenTK.Vector3d.Subtract(pnt[npnt - 1], pnt_v[pnt_v.Count - 1]);
                CypRPnt3.Clear();
                for (int i = 0; i < pnt_ring[pnt_ring.Count - 1].Count; i++)
                {
                    CypRPnt3.Add(OpenTK.Vector3d.Add(pnt_ring[pnt_ring.Count - 1][i], pv2));
                }
                pnt_ring.Add(CypRPnt3);
                pnt_v.Add(pnt[npnt - 1]);
            }
            face_p.Clear();
            // Neighbouring rings are joined by two triangles per side, which relies on every ring
            // holding the same number of points.
            for (int i = 0; i < pnt_v.Count - 1; i++)
            {
                for (int j = 0; j < pnt_ring[i].Count - 1; j++)
                {
                    face_p.Add(pnt_ring[i][j]);
                    face_p.Add(pnt_ring[i + 1][j + 1]);
                    face_p.Add(pnt_ring[i + 1][j]);
                    face_p.Add(pnt_ring[i][j]);
                    face_p.Add(pnt_ring[i][j + 1]);
                    face_p.Add(pnt_ring[i + 1][j + 1]);
                }
            }
            // Start cap as a fan from the centre pnt_v[0], wound the opposite way from the end cap
            // so both face outward.
            for (int i = 0; i < pnt_ring[0].Count - 1; i++)
            {
                face_p.Add(pnt_v[0]);
                face_p.Add(pnt_ring[0][i + 1]);
                face_p.Add(pnt_ring[0][i]);
            }
            for (int i = 0; i < pnt_ring[pnt_ring.Count - 1].Count - 1; i++)
            {
                // pnt_v and pnt_ring hold the same count here, so pnt_ring.Count - 1 also indexes
                // the last centre point.
                face_p.Add(pnt_v[pnt_ring.Count - 1]);
                face_p.Add(pnt_ring[pnt_ring.Count - 1][i]);
                face_p.Add(pnt_ring[pnt_ring.Count - 1][i + 1]);
            }
            //法線ベクトル
            face_v.Clear();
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
    }
}
