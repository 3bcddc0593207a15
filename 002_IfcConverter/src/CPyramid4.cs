/*
 * Models a four-sided pyramid and turns it into triangles with per-triangle normals. pnt slots 0-3
 * form the base loop and slot 4 is the apex; npnt is set to 5 even though the array has eight
 * slots. Initial loads default points and a white opaque color. MakeFace rebuilds face_p and
 * face_v from pnt each time it runs.
 */
using System;
using System.Collections.Generic;
using OpenTK;

namespace IfcConverter
{
    /// <summary>
    /// Pyramid(角錐,底面4頂点)要素
    /// </summary>
    public class CPyramid4 : ElementInfo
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
        /// 角錐(底面4頂点)要素のコンストラクタ
        /// </summary>
        public CPyramid4()
        {
            Initial();
            
        }

        /// <summary>
        /// 初期化処理
        /// </summary>
        public void Initial()
        {
            // Default base is the rectangle (1,0,0), (0,1,0), (0,1,1), (1,0,1) in the plane x+y=1,
            // with the apex (1,1,0) off that plane.
            pnt = new Vector3d[8];
            pnt[0].X = 1.0;
            pnt[0].Y = 0.0;
            pnt[0].Z = 0.0;
            pnt[1].X = 0.0;
            pnt[1].Y = 1.0;
            pnt[1].Z = 0.0;
            pnt[2].X = 0.0;
            pnt[2].Y = 1.0;
            pnt[2].Z = 1.0;
            pnt[3].X = 1.0;
            pnt[3].Y = 0.0;
            pnt[3].Z = 1.0;
            pnt[4].X = 1.0;
            pnt[4].Y = 1.0;
            pnt[4].Z = 0.0;

            npnt = 5;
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

            // The base quad is split along the 0-2 diagonal into two triangles.
            face_p.Clear();
            face_p.Add(new Vector3d(pnt[0]));
            face_p.Add(new Vector3d(pnt[1]));
            face_p.Add(new Vector3d(pnt[2]));

            face_p.Add(new Vector3d(pnt[0]));
            face_p.Add(new Vector3d(pnt[2]));
            face_p.Add(new Vector3d(pnt[3]));

            // Four side triangles (k, apex, k+1), the last one wrapping from 3 back to 0. Each
            // base edge is walked in the opposite direction to the base triangles, so all six
            // windings agree.
            face_p.Add(new Vector3d(pnt[0]));
            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[1]));

            face_p.Add(new Vector3d(pnt[1]));
            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[2]));

            face_p.Add(new Vector3d(pnt[2]));
            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[3]));

            face_p.Add(new Vector3d(pnt[3]));
            face_p.Add(new Vector3d(pnt[4]));
            face_p.Add(new Vector3d(pnt[0]));

            face_v.Clear();

            {
                Vector3d a, b, s;
                int i;

                // The 18 points give 6 triangles, and each normal is cross(p1-p0, p2-p1)
                // normalized.
                for (i = 0; i < face_p.Count / 3; i++)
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
}
