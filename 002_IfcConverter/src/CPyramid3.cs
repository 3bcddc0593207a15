using System;
using System.Collections.Generic;
using System.Linq;

namespace IfcConverter
{
    /// <summary>
    /// Four-cornered solid from pnt[0..3]; the default is the unit corner tetrahedron at the
    /// origin.
    /// </summary>
    public class CPyramid3 : ElementInfo
    {
        public OpenTK.Vector3d[] pnt;      
        public int npnt;

        public CPyramid3()
		{
            Initial();
		}
        public void Initial()
        {
            // The array has room for 8 points but only the first four are read by MakeFace.
            pnt = new OpenTK.Vector3d[8];
            pnt[0].X = 0.0; pnt[0].Y = 0.0; pnt[0].Z = 0.0;
            pnt[1].X = 0.0; pnt[1].Y = 1.0; pnt[1].Z = 0.0;
            pnt[2].X = 1.0; pnt[2].Y = 0.0; pnt[2].Z = 0.0;
            pnt[3].X = 0.0; pnt[3].Y = 0.0; pnt[3].Z = 1.0;
            npnt = 4;
            layerNo = 0;
			cR = 255;  cG = 255;  cB = 255;  cA = 1.0; 
			face_p = new List<OpenTK.Vector3d>();
			face_v = new List<OpenTK.Vector3d>();
			face_p.Clear();
			face_v.Clear();
        }

        public override void MakeFace()
        {
            // Four triangles, one per face, each ordered so its cross-product normal points away
            // from the opposite corner for the default point layout.
            face_p.Clear();
            face_p.Add(new OpenTK.Vector3d(pnt[0]));
            face_p.Add(new OpenTK.Vector3d(pnt[1]));
            face_p.Add(new OpenTK.Vector3d(pnt[2]));
            face_p.Add(new OpenTK.Vector3d(pnt[0]));
            face_p.Add(new OpenTK.Vector3d(pnt[2]));
            face_p.Add(new OpenTK.Vector3d(pnt[3]));
            face_p.Add(new OpenTK.Vector3d(pnt[1]));
            face_p.Add(new OpenTK.Vector3d(pnt[0]));
            face_p.Add(new OpenTK.Vector3d(pnt[3]));
            face_p.Add(new OpenTK.Vector3d(pnt[2]));
            face_p.Add(new OpenTK.Vector3d(pnt[1]));
            face_p.Add(new OpenTK.Vector3d(pnt[3]));
            //各面の法線ベクトル
            face_v.Clear();
            OpenTK.Vector3d cl, cl1, nom;
            for (int i = 0; i < face_p.Count / 3; i++)
            {
                cl = face_p[i * 3 + 1] - face_p[i * 3];
                cl1 = face_p[i * 3 + 2] - face_p[i * 3 + 1];
                nom = OpenTK.Vector3d.Cross(cl, cl1);
                nom.Normalize();
                face_v.Add(new OpenTK.Vector3d(nom));
            }
        }

    }
}
