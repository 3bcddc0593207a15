/*
 * Builds a solid by extruding a 2D profile along the segment from ps to pe. MakeFace collects the
 * profile from the first nele entries of ele, copying line points and sampling arc points. It then
 * maps the profile into world space through an axis frame built from pe-ps and axisX, offset by
 * pfg and ps. A copy shifted by the segment length forms the far section, and cutsw can replace
 * either section with points from CalTool.Cal_Cut. CalTool.jrtrng supplies index triples for the
 * two end caps, and side walls join consecutive profile points to produce face_p triangles and
 * face_v normals.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using OpenTK;

namespace IfcConverter
{
    /// <summary>
    /// Swept_Surface_1(掃引体,Swept_Surface面,円弧と線分の組合せによるワイヤフレーム）要素
    /// </summary>
    public class CSweptNR : ElementInfo
    {

        /// <summary>
        /// 掃引面補助情報
        /// </summary>
        public class CeleLR
        {
            /// <summary>
            /// Defaults describe a full counterclockwise circle (0 to 360 degrees) of diameter 0.5
            /// centred at the origin. With cirnum 9, it yields 8 sampled points.
            /// </summary>
            public CeleLR()
            {
                type = 0;
                pnt = new List<Vector3d>();
                pnt.Clear();
                gp.X = 0.0;
                gp.Y = 0.0;
                gp.Z = 0.0;
                fai = 0.5;
                anglest = 0.0;
                angleed = 360.0;
                rhk = 0;
                cirnum = 9;
            }

            /// <summary>
            /// type = 0 : 線分, type = 1 : 円弧
            /// </summary>
            public int type;
            /// <summary>
            /// type == 0 のとき, 点数 >= 2
            /// </summary>
            public List<Vector3d> pnt;
            /// <summary>
            /// type == 1 のとき : 円弧の中心ｘｙ座標
            /// </summary>
            public Vector3d gp;
            /// <summary>
            /// type == 1 のとき : 円弧の直径
            /// </summary>
            public double fai;
            /// <summary>
            /// type == 1 のとき : 円弧の角度ｓｔ
            /// </summary>
            public double anglest;
            /// <summary>
            /// type == 1 のとき : 円弧の角度ｅｄ
            /// </summary>
            public double angleed;
            /// <summary>
            /// type == 1 のとき :  0 : CCW, 1 : CW
            /// </summary>
            public int rhk;
            /// <summary>
            /// type == 1 のとき :  円弧要素の分割数
            /// </summary>
            public int cirnum;

        }

        /// <summary>
        /// Elementの数
        /// </summary>
        public int nele;
        /// <summary>
        /// 始点
        /// </summary>
        public Vector3d ps;
        /// <summary>
        /// 終点
        /// </summary>
        public Vector3d pe;
        /// <summary>
        /// 断面のX軸方向ベクトル
        /// </summary>
        public Vector3d axisX;
        /// <summary>
        /// 断面のY軸方向ベクトル
        /// </summary>
        public Vector3d axisY;
        /// <summary>
        /// 押し出し方向ベクトル
        /// </summary>
        public Vector3d axisZ;
        /// <summary>
        /// 押し出し位置アトリビュート
        /// </summary>
        public Vector3d pfg;
        /// <summary>
        /// element情報.
        /// </summary>
        public List<CeleLR> ele;
        /// <summary>
        /// 押し出し面のカット. 0 : カットしない. 1 : 始点位置にてカット, 2 : 終点位置にてカット
        /// </summary>
        public int cutsw;

        /// <summary>
        /// 掃引体(Swept_Surface)要素のコンストラクタ
        /// </summary>
        public CSweptNR()
        {
            Initial();

        }

        /// <summary>
        /// 初期化処理
        /// </summary>
        public void Initial()
        {
            ele = new List<CeleLR>();
            ele.Clear();
            nele = 0;

            ps = new Vector3d(0.0, 0.0, 0.0);
            pe = new Vector3d(0.0, 0.0, 1.0);
            axisZ = new Vector3d(0.0, 0.0, 1.0);
            axisX = new Vector3d(1.0, 0.0, 0.0);
            axisY = new Vector3d(0.0, 1.0, 0.0);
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
        /// 面情報を作成する
        /// </summary>
        public override void MakeFace()
        {
            double x, y, z, a;
            List<Vector3d> pl = new List<Vector3d>();
            pl.Clear();

            // Only the first nele entries of ele are read, so nele must not exceed ele.Count.
            // Pieces are appended in order, and the profile is treated as closed later.
            for (int mm = 0; mm < nele; mm++)
            {

                if (ele[mm].type == 0)
                {
                    for (int nn = 0; nn < ele[mm].pnt.Count; nn++)
                    {
                        pl.Add(ele[mm].pnt[nn]);
                    }
                }
                else
                {
                    // Arc pieces contribute cirnum-1 points at steps nn=1..cirnum-1, leaving out
                    // both end angles. With rhk=1 the step index runs as cirnum-nn, so the points
                    // go from the end angle back toward the start.
                    for (int nn = 1; nn < ele[mm].cirnum; nn++)
                    {
                        int rhk;
                        if (ele[mm].rhk == 0)
                        {
                            rhk = nn;
                        }
                        else
                        {
                            rhk = ele[mm].cirnum - nn;
                        }

                        // An end angle below the start gets 360 added, and the change is written
                        // back into the element. For example, 350 to 10 becomes 350 to 370, and
                        // cirnum 4 then gives 355, 360 and 365 degrees.
                        if (ele[mm].angleed < ele[mm].anglest)
                        {
                            ele[mm].angleed = ele[mm].angleed + 360.0;
                        }
                        a = ele[mm].anglest + (ele[mm].angleed - ele[mm].anglest) / ((double)ele[mm].cirnum) * ((double)rhk);
                        a = a * Math.PI / 180.0;
                        // fai is a diameter, hence the 0.5 factor; only the X and Y of gp are
                        // used, and arc points get Z=0.
                        x = ele[mm].gp.X + ele[mm].fai * 0.5 * Math.Cos(a);
                        y = ele[mm].gp.Y + ele[mm].fai * 0.5 * Math.Sin(a);
                        pl.Add(new Vector3d(x, y, 0.0));
                    }

                }


            }

            // The frame is rebuilt on each call: axisZ is the unit direction from ps to pe, axisX
            // is only normalized, and axisY is Z cross X.
            axisZ = Vector3d.Subtract(pe, ps);
            axisZ.Normalize();
            axisX.Normalize();
            axisY = Vector3d.Cross(axisZ, axisX);
            axisY.Normalize();

            List<Vector3d> w3 = new List<Vector3d>();
            w3.Clear();

            for (int nn = 0; nn < pl.Count; nn++)
            {

                // Each profile point is taken relative to pfg and placed at ps through the axes,
                // as world = ps + X*(px-pfg.X) + Y*(py-pfg.Y) + Z*(pz-pfg.Z), so pfg lands exactly
                // on ps.
                x = axisX.X * (pl[nn].X - this.pfg.X) + axisY.X * (pl[nn].Y - this.pfg.Y) + axisZ.X * (pl[nn].Z - this.pfg.Z) + ps.X;
                y = axisX.Y * (pl[nn].X - this.pfg.X) + axisY.Y * (pl[nn].Y - this.pfg.Y) + axisZ.Y * (pl[nn].Z - this.pfg.Z) + ps.Y;
                z = axisX.Z * (pl[nn].X - this.pfg.X) + axisY.Z * (pl[nn].Y - this.pfg.Y) + axisZ.Z * (pl[nn].Z - this.pfg.Z) + ps.Z;

                w3.Add(new Vector3d(x, y, z));

            }

            List<Vector3d> w4 = new List<Vector3d>();
            w4.Clear();

            {
                // The far section is the near one moved by |pe-ps| along axisZ, which points along
                // pe-ps, so a profile point at pfg ends up on pe.
                double lenv = (ps - pe).Length;

                for (int nn = 0; nn < w3.Count; nn++)
                {

                    x = w3[nn].X + axisZ.X * lenv;
                    y = w3[nn].Y + axisZ.Y * lenv;
                    z = w3[nn].Z + axisZ.Z * lenv;
                    w4.Add(new Vector3d(x, y, z));

                }
                
            }

            // With cutsw 1, each near point is replaced by the result Cal_Cut returns for the side
            // line from the far point to the near point and the plane data (0,0,1), ps.Z.
            if(cutsw == 1)
            {
                Vector3d axz, pp;
                axz.X = 0.0;
                axz.Y = 0.0;
                axz.Z = 1.0;
                double az = ps.Z;
                pp = new Vector3d();
                for(int i=0;i<w3.Count;i++)
                {
                    CalTool.Cal_Cut(w4[i], w3[i], axz, az, ref pp);
                    w3[i] = pp;
                }
                
            }

            // cutsw 2 does the same for the far points, passing the line from the near point to
            // the far point and pe.Z.
            if (cutsw == 2)
            {
                Vector3d axz, pp;
                axz.X = 0.0;
                axz.Y = 0.0;
                axz.Z = 1.0;
                double az = pe.Z;
                pp = new Vector3d();
                for (int i = 0; i < w3.Count; i++)
                {
                    CalTool.Cal_Cut(w3[i], w4[i], axz, az, ref pp);
                    w4[i] = pp;
                }

            }

                // Only the X and Y of the untransformed profile go to jrtrng. The returned indices
                // refer to pl, and therefore also to w3 and w4, which keep its order.
                double[] xx = new double[pl.Count];
            double[] yy = new double[pl.Count];
            double[] zz = new double[pl.Count];
            for (int i = 0; i < pl.Count; i++)
            {
                xx[i] = pl[i].X;
                yy[i] = pl[i].Y;
                zz[i] = pl[i].Z;
            }
            int[] list = new int[pl.Count];
            int[] lptr = new int[pl.Count];
            int[] lend = new int[pl.Count];

            int nptx=pl.Count;

            // lnew = n-2 is the number of cap triangles read back; for example, 5 profile points
            // give 3 triangles per cap.
            int lnew=nptx-2;

            int ib;
            ib=CalTool.jrtrng(xx, yy, nptx, list, lptr, lend, lnew);
            // A nonzero result stops MakeFace before face_p and face_v are cleared, so they keep
            // whatever an earlier call left.
            if(ib!=0)
            {

                return;

            }

            face_p.Clear();
            // Side walls: each profile edge from i to j, with j wrapping to 0 to close the loop,
            // becomes the quad w3[i], w3[j], w4[j], w4[i] split into two triangles.
            for (int i = 0; i < w3.Count; i++)
            {
                int j = i + 1;
                if(j>=w3.Count)
                {
                    j = 0;
                }
                face_p.Add(new Vector3d(w3[i]));
                face_p.Add(new Vector3d(w4[j]));
                face_p.Add(new Vector3d(w4[i]));

                face_p.Add(new Vector3d(w3[i]));
                face_p.Add(new Vector3d(w3[j]));
                face_p.Add(new Vector3d(w4[j]));


            }

            for (int i = 0; i < lnew; i++)
            {

                face_p.Add(new Vector3d(w3[list[i]]));
                face_p.Add(new Vector3d(w3[lend[i]]));
                face_p.Add(new Vector3d(w3[lptr[i]]));

            }
            // The far cap uses the same triples with the last two swapped, so its winding is
            // opposite to the near cap. n points give 2n side triangles plus 2(n-2) cap triangles,
            // for example 12 when n=4.
            for (int i = 0; i < lnew; i++)
            {

                face_p.Add(new Vector3d(w4[list[i]]));
                face_p.Add(new Vector3d(w4[lptr[i]]));
                face_p.Add(new Vector3d(w4[lend[i]]));

            }


            face_v.Clear();

            for (int i = 0; i < face_p.Count / 3; i++)
            {
                Vector3d va = face_p[i * 3 + 1] - face_p[i * 3 + 0];
                Vector3d vb = face_p[i * 3 + 2] - face_p[i * 3 + 1];
                Vector3d s = Vector3d.Cross(va, vb);
                s.Normalize();
                face_v.Add(new Vector3d(s));
            }


        }



    }
}
