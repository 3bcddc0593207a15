/*
 * Per-part record: a type code, layer number, colour as 0–255 integers with matching 0–1 floats
 * and an alpha, the vertex lists face_p and face_v, and the volume AsPltParts computes. MakeFace
 * does nothing here; AsPltParts.MakeFace calls it for every part, and face_p is read in threes as
 * triangles.
 */
using System.Collections.Generic;

using OpenTK;

namespace IfcConverter
{
	public class ElementInfo
    {
        public int type;

        public int layerNo;

        /// <summary>
        /// A red value of -1 makes AsPltParts.SetLayerColor take all four channels from the part's
        /// layer.
        /// </summary>
        public int cR;
        public int cG;
        public int cB;

        public float cRf;
        public float cGf;
        public float cBf;

        public double cA;

        public List<Vector3d> face_p;
        public List<Vector3d> face_v;

        // Volume from the closed faces, set by AsPltParts.CalVolume.
        public double volume;

        public ElementInfo()
        {
            cR = 192;
            cG = 192;
            cB = 192;

            cRf = 192f / 255f;
            cGf = 192f / 255f;
            cBf = 192f / 255f;

            cA = 1.0;

            face_p = new List<Vector3d>();
            face_v = new List<Vector3d>();

            face_p.Clear();
            face_v.Clear();
        }

        //ポリゴン生成
        public virtual void MakeFace()
        {

        }

    }
}
