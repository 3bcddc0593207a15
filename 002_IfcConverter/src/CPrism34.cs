/*
 * Models a prism with a three- or four-point base and generates its surface in two forms. pnt
 * holds the first ring in slots 0..mpnt-1 and the second ring in slots mpnt..2*mpnt-1, paired so
 * that slot i joins slot i+mpnt. Initial loads a unit cube with ring one at Z=1. MakeFace rebuilds
 * face_p as triangles, with one normal each in face_v, and face_p34 as whole polygons (triangle or
 * quad caps, quad sides), with use_p34 holding each polygon's size once per vertex. mpnt is
 * expected to be 3 or 4, since pnt has only eight slots.
 */
using System;
using System.Collections.Generic;
using OpenTK;

namespace IfcConverter
{
    /// <summary>
    /// Prism(プリズム,底面3角又は4角)要素
    /// </summary>
    public class CPrism34 : ElementInfo
    {
        /// <summary>
        /// 頂点座標の配列
        /// </summary>
        public Vector3d[] pnt;

        /// <summary>
        /// 頂点の数
        /// </summary>
        public int npnt;

        /// <summary>
        /// 底面頂点数
        /// </summary>
        public int mpnt;

        /// <summary>
        /// 三角形又は矩形板をブレップに分解する時の座標
        /// 数は下面３点(矩形は４点)+上面３点(矩形は4点)
        /// </summary>
        public List<Vector3d> face_p34;

        /// <summary>
        /// 三角形又は矩形板をブレップに分解する時の面インデックス
        /// プラス側は頂点数(=面を構成する頂点の数),マイナス側は具体的な値(face_p34)の場所
        /// +3,-x,-y,-z という具合
        /// -で埋まっている場合, 面は使わない
        /// </summary>
        public List<int> use_p34;

        /// <summary>
        /// プリズム要素のコンストラクタ
        /// </summary>
        public CPrism34()
        {
            Initial();

        }

        /// <summary>
        /// 初期化処理
        /// </summary>
        public void Initial()
        {
            // Default cube: slots 0-3 are the unit square at Z=1 and slots 4-7 are the same square
            // at Z=0.
            pnt = new Vector3d[8];
            pnt[0].X = 0.0;
            pnt[0].Y = 0.0;
            pnt[0].Z = 1.0;
            pnt[1].X = 1.0;
            pnt[1].Y = 0.0;
            pnt[1].Z = 1.0;
            pnt[2].X = 1.0;
            pnt[2].Y = 1.0;
            pnt[2].Z = 1.0;
            pnt[3].X = 0.0;
            pnt[3].Y = 1.0;
            pnt[3].Z = 1.0;
            pnt[4].X = 0.0;
            pnt[4].Y = 0.0;
            pnt[4].Z = 0.0;
            pnt[5].X = 1.0;
            pnt[5].Y = 0.0;
            pnt[5].Z = 0.0;
            pnt[6].X = 1.0;
            pnt[6].Y = 1.0;
            pnt[6].Z = 0.0;
            pnt[7].X = 0.0;
            pnt[7].Y = 1.0;
            pnt[7].Z = 0.0;

            npnt = 8;
            mpnt = 4;
            layerNo = 0;
            cR = 255;
            cG = 255;
            cB = 255;
            cA = 1.0;
            face_p = new List<Vector3d>();
            face_v = new List<Vector3d>();
            
            face_p34 = new List<Vector3d>();
            use_p34 = new List<int>();

            face_p.Clear();
            face_v.Clear();
            face_p34.Clear();
            use_p34.Clear();

        }


        /// <summary>
        /// 面情報を作成する
        /// </summary>
        public override void MakeFace()
        {
            face_p.Clear();
            face_p.Add(new Vector3d(pnt[0]));
            face_p.Add(new Vector3d(pnt[1]));
            face_p.Add(new Vector3d(pnt[2]));

            // A quad cap is split along the 0-2 diagonal into (0,1,2) and (0,2,3).
            if (mpnt == 4)
            {
                face_p.Add(new Vector3d(pnt[0]));
                face_p.Add(new Vector3d(pnt[2]));
                face_p.Add(new Vector3d(pnt[3]));
            }
            int i1, i2, i3;
            Vector3d a, b, s;

            // Each side is the quad base i, top i, top next, base next, split into two triangles;
            // the last side wraps back to slots 0 and mpnt. For mpnt=3 and i=2, this gives i1=5,
            // i2=0 and i3=3.
            for (int i = 0; i < mpnt; i++)
            {
                i1 = i + mpnt;
                if (i < mpnt - 1)
                {
                    i2 = i + 1;
                    i3 = i1 + 1;
                }
                else
                {
                    i2 = 0;
                    i3 = mpnt;
                }
                face_p.Add(new Vector3d(pnt[i]));
                face_p.Add(new Vector3d(pnt[i1]));
                face_p.Add(new Vector3d(pnt[i3]));
                
                face_p.Add(new Vector3d(pnt[i]));
                face_p.Add(new Vector3d(pnt[i3]));
                face_p.Add(new Vector3d(pnt[i2]));
            }
            // The second cap lists its points as mpnt, mpnt+2, mpnt+1, which is the reverse
            // winding of the first cap. In total face_p holds 8 triangles for mpnt=3 and 12 for
            // mpnt=4.
            face_p.Add(new Vector3d(pnt[mpnt]));
            face_p.Add(new Vector3d(pnt[mpnt + 2]));
            face_p.Add(new Vector3d(pnt[mpnt + 1]));

            if (mpnt == 4)
            {
                // Second half of the quad cap, slots 4, 7, 6, which are mpnt, mpnt+3, mpnt+2 when
                // mpnt is 4.
                face_p.Add(new Vector3d(pnt[4]));
                face_p.Add(new Vector3d(pnt[7]));
                face_p.Add(new Vector3d(pnt[6]));
            }


            face_p34.Clear();
            use_p34.Clear();
            // use_p34 gets one entry per vertex, equal to the vertex count of the polygon that
            // vertex belongs to, which keeps it the same length as face_p34 when mpnt is 3 or 4.
            if (mpnt == 3)
            {
                face_p34.Add(new Vector3d(pnt[0]));
                face_p34.Add(new Vector3d(pnt[1]));
                face_p34.Add(new Vector3d(pnt[2]));
                for (int i = 0; i < mpnt; i++)
                {
                    use_p34.Add(mpnt);
                }
            }
            else
            {
                // The square cap is listed in the order 0,1,2,3, the same way round as the
                // triangle split above.
                face_p34.Add(new Vector3d(pnt[0]));
                face_p34.Add(new Vector3d(pnt[1]));
                face_p34.Add(new Vector3d(pnt[2]));
                face_p34.Add(new Vector3d(pnt[3]));
                for (int i = 0; i < mpnt; i++)
                {
                    use_p34.Add(mpnt);
                }
            }

            i1 = 0;
            i2 = 0;
            i3 = 0;
            // Side quads are stored whole, in the same vertex order the triangle split used: base
            // i, top i, top next, base next.
            for (int i = 0; i < mpnt; i++)
            {
                i1 = i + mpnt;
                if (i < mpnt - 1)
                {
                    i2 = i + 1;
                    i3 = i1 + 1;
                }
                else
                {
                    i2 = 0;
                    i3 = mpnt;
                }

                face_p34.Add(new Vector3d(pnt[i]));
                face_p34.Add(new Vector3d(pnt[i1]));
                face_p34.Add(new Vector3d(pnt[i3]));
                face_p34.Add(new Vector3d(pnt[i2]));
                for (int j = 0; j < 4; j++)
                {
                    use_p34.Add(4);
                }

            }

            // Closing cap, reversed like the triangle version. Totals are 18 entries for mpnt=3
            // (3+12+3) and 24 for mpnt=4 (4+16+4).
            if (mpnt == 3)
            {
                face_p34.Add(new Vector3d(pnt[mpnt]));
                face_p34.Add(new Vector3d(pnt[mpnt + 2]));
                face_p34.Add(new Vector3d(pnt[mpnt + 1]));
                for (int i = 0; i < mpnt; i++)
                {
                    use_p34.Add(mpnt);
                }
            }
            else
            {
                face_p34.Add(new Vector3d(pnt[mpnt]));
                face_p34.Add(new Vector3d(pnt[mpnt + 3]));
                face_p34.Add(new Vector3d(pnt[mpnt + 2]));
                face_p34.Add(new Vector3d(pnt[mpnt + 1]));
                for (int i = 0; i < mpnt; i++)
                {
                    use_p34.Add(mpnt);
                }
            }

            face_v.Clear();

            // Normal k is cross(p1-p0, p2-p1) normalized and is taken from face_p only, so face_v
            // has one vector per triangle and none for the face_p34 polygons.
            for (int i = 0; i < face_p.Count / 3; i++)
            {
                a = face_p[i * 3 + 1] - face_p[i * 3 + 0];
                b = face_p[i * 3 + 2] - face_p[i * 3 + 1];
                s = Vector3d.Cross(a, b);
                s.Normalize();
                face_v.Add(new Vector3d(s));
            }

        }



    }
}
