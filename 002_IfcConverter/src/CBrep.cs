/*
 * Holds a boundary-represented solid as a list of polygons and turns it into triangles for
 * drawing. Initial sets an empty polygon list, layer 0, white opaque color and empty output lists.
 * MakeFace then splits every polygon into face_p triples and adds one unit normal per triangle to
 * face_v, so face must be filled before MakeFace is called.
 */
using System;
using System.Collections.Generic;

using OpenTK;

namespace IfcConverter
{
    /// <summary>
    /// BREP(Brep境界線表現構造体) 要素
    /// </summary>
    public class CBrep : ElementInfo
    {

        /// <summary>
        /// 面座標座標リスト
        /// </summary>
        public List<List<Vector3d>> face;

        /// <summary>
        /// Brep境界線表現構造体) 要素のコンストラクタ
        /// </summary>
        public CBrep()
        {
            Initial();

        }

        /// <summary>
        /// 初期化処理
        /// </summary>
        public void Initial()
        {
            face = new List<List<Vector3d>>();
            face.Clear();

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
            face_p.Clear();
            for (int i = 0; i < face.Count; i++)
            {
                // Fan split from the polygon's first vertex: n vertices give n-2 triangles, so
                // [A,B,C,D] yields (A,B,C) and (A,C,D); polygons with fewer than three vertices
                // add nothing.
                for (int j = 0; j < face[i].Count - 2; j++)
                {
                    face_p.Add(face[i][0]);
                    face_p.Add(face[i][j + 1]);
                    face_p.Add(face[i][j + 2]);
                }
            }

            face_v.Clear();

            for (int i = 0; i < face_p.Count / 3; i++)
            {
                Vector3d a = face_p[i * 3 + 1] - face_p[i * 3 + 0];
                Vector3d b = face_p[i * 3 + 2] - face_p[i * 3 + 1];
                Vector3d s = Vector3d.Cross(a, b);
                s.Normalize();
                face_v.Add(new Vector3d(s));

            }

        }



    }
}
