/*
 * One segment–triangle hit from the pick methods of AsPltParts: part index, triangle index within
 * that part's face_p, a vertex index they set to -1, the crossing point, and Depth, the hit's
 * segment parameter. The default constructor marks every index and Depth -1.
 */
using OpenTK;

namespace IfcConverter
{
    public class CPickedItem
    {
        public int ItemIdx;
        public int PolygonIdx;
        public int PointIdx;
        public Vector3d CrossPoint;
        public double Depth;

        public CPickedItem()
        {
            ItemIdx = -1;
            PolygonIdx = -1;
            PointIdx = -1;
            Depth = -1.0;
            CrossPoint = new Vector3d(0.0, 0.0, 0.0);
        }

        public CPickedItem(int itmidx, int plyidx, int pntidx, double dep, Vector3d cspnt)
        {
            ItemIdx = itmidx;
            PolygonIdx = plyidx;
            PointIdx = pntidx;
            Depth = dep;
            CrossPoint = new Vector3d(cspnt);
        }
    }

}
