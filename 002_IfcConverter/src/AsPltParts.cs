/*
 * Holds a model's parts, layers and blocks and the hits of the latest pick, and runs passes over
 * all parts. SetLayerColor fills in colours from layers and refreshes float colours. MakeFace has
 * each part build its triangle list face_p, which CalVolume and the pick methods read three
 * vertices at a time. PickParts and PickPoint test a segment from la to lb against every triangle
 * of parts on displayed layers, keep all hits in PickedItem and use the one nearest la. The
 * constructor runs Initial, which resets the unit fields and replaces every list with a new empty
 * one.
 */
using System.Collections.Generic;

using OpenTK;

namespace IfcConverter
{
    public class AsPltParts
    {
        public int LengthUnitSw;//0=mm,1=m
        public double LengthUnit;

        public List<CBlock> block;
        /// <summary>
        /// SetLayerColor finds a part's layer by matching No, but the pick methods index this list
        /// directly with layerNo - 1, so they rely on layer numbers running from 1 in list order.
        /// </summary>
        public List<CLayer> layer;
        public List<ElementInfo> Item;

        //PickedList
        public List<CPickedItem> PickedItem;

        public AsPltParts()
        {
            Initial();
        }

        /// <summary>
        /// Swaps in new lists rather than emptying the old ones, so a reference to an old list held
        /// elsewhere keeps its old contents.
        /// </summary>
        public void Initial()
        {
            LengthUnitSw = 0;
            LengthUnit = 1;

            Item = new List<ElementInfo>();
            Item.Clear();

            block = new List<CBlock>();
            block.Clear();

            layer = new List<CLayer>();
            layer.Clear();

            PickedItem = new List<CPickedItem>();
            PickedItem.Clear();
        }

        /// <summary>
        /// Gives every part whose red channel is -1 the colour of the first layer whose No equals
        /// its layerNo, or opaque grey 192 when no layer matches; parts with any other red value
        /// keep their colour.
        /// </summary>
        public void SetLayerColor()
        {
            for (int i = 0; i < Item.Count; i++)
            {
                if (Item[i].cR == (-1))
                {
                    int layeridx = (-1);
                    for (int j = 0; j < layer.Count; j++)
                    {
                        if (Item[i].layerNo == layer[j].No)
                        {
                            layeridx = j;
                            break;
                        }
                    }

                    if (layeridx < 0)
                    {
                        Item[i].cR = 192;
                        Item[i].cG = 192;
                        Item[i].cB = 192;
                        Item[i].cA = 1.0;
                    }
                    else
                    {
                        Item[i].cR = layer[layeridx].cR;
                        Item[i].cG = layer[layeridx].cG;
                        Item[i].cB = layer[layeridx].cB;
                        Item[i].cA = layer[layeridx].cA;
                    }
                }

                // Runs for every part, whether coloured here or not, so after this pass the float
                // channels match the ints: 255 gives 1.0f and 192 about 0.753f. Alpha has no float
                // copy.
                Item[i].cRf = (float)Item[i].cR / 255f;
                Item[i].cGf = (float)Item[i].cG / 255f;
                Item[i].cBf = (float)Item[i].cB / 255f;
            }
        }

        public void MakeFace()
        {
            for (int i = 0; i < Item.Count; i++)
            {
                Item[i].MakeFace();
            }
        }

        /// <summary>
        /// Volume of every part from its closed, outward-wound triangles in face_p:
        /// the signed tetrahedra each triangle makes with the origin. Run after MakeFace.
        /// </summary>
        public void CalVolume()
        {
            for (int i = 0; i < Item.Count; i++)
            {
                List<Vector3d> f = Item[i].face_p;
                double v = 0.0;
                // The j + 2 < Count bound drops one or two trailing vertices that do not make a
                // whole triangle.
                for (int j = 0; j + 2 < f.Count; j += 3)
                {
                    // Each term is the scalar triple product over 6; e.g. the triangle (1,0,0),
                    // (0,1,0), (0,0,1) adds 1/6. Reversing the winding of every triangle flips the
                    // sign of the total.
                    v += Vector3d.Dot(f[j], Vector3d.Cross(f[j + 1], f[j + 2])) / 6.0;
                }
                Item[i].volume = v;
            }
        }

        /// <summary>
        /// Returns the index in Item of the part whose hit lies nearest la, or -1 when the segment
        /// hits nothing.
        /// </summary>
        public int PickParts(Vector3d la, Vector3d lb)
        {
            PickedItem.Clear();

            for (int i = 0; i < Item.Count; i++)
            {
                // Parts on layers with Dispflag false are skipped; the layer is found by position
                // layerNo - 1, not by No.
                if (layer[Item[i].layerNo - 1].Dispflag == true)
                {//visibility
                    Vector3d xp = new Vector3d(0.0, 0.0, 0.0);
                    double parat = 0.0;
                    for (int j = 0; j < Item[i].face_p.Count / 3; j++)
                    {
                        if (CalTool.detectIsIntersectedLineSegmentAndPolygon(la, lb, Item[i].face_p[j * 3], Item[i].face_p[j * 3 + 1], Item[i].face_p[j * 3 + 2], ref xp, ref parat))
                        {
                            // Depth holds the segment parameter, 0 at la and 1 at lb, so a smaller
                            // Depth is nearer la; the vertex slot is -1.
                            PickedItem.Add(new CPickedItem(i, j, -1, parat, xp));
                        }
                    }
                }
            }

            if (PickedItem.Count == 0)
            {//Picked Nothing
                return -1;
            }

            //以降、要素が見つかった時の処理
            // Find nearest

            int near_itmi;
            double near_d;

            near_itmi = -1;
            // Starts above any parameter the intersection test yields; the strict < keeps the
            // first of equal depths. E.g. hits at 0.4 on part 2 and 0.1 on part 5 return 5.
            near_d = 9.9999999e6;

            for (int i = 0; i < PickedItem.Count; i++)
            {
                if (PickedItem[i].Depth < near_d)
                {
                    near_d = PickedItem[i].Depth;
                    near_itmi = PickedItem[i].ItemIdx;
                }
            }

            return near_itmi;
        }

        /// <summary>
        /// Picks like PickParts, then snaps to a corner of the nearest hit triangle: returns 1 with
        /// ItemIdx set to the part and PntIdx to the corner's index in face_p, or -1 when no corner
        /// lies within gosa of the crossing point. When nothing is hit, ItemIdx and PntIdx are left
        /// unchanged.
        /// </summary>
        public int PickPoint(Vector3d la, Vector3d lb, double gosa, ref int ItemIdx, ref int PntIdx)
        {
            int r_val;

            int near_itmi, near_pli;
            double near_d, that_d;
            int near_pti;

            PickedItem.Clear();

            for (int i = 0; i < Item.Count; i++)
            {
                if (layer[Item[i].layerNo - 1].Dispflag == true)
                {//visibility
                    Vector3d xp = new Vector3d(0.0, 0.0, 0.0);
                    double parat = 0.0;
                    for (int j = 0; j < Item[i].face_p.Count / 3; j++)
                    {
                        if (CalTool.detectIsIntersectedLineSegmentAndPolygon(la, lb, Item[i].face_p[j * 3], Item[i].face_p[j * 3 + 1], Item[i].face_p[j * 3 + 2], ref xp, ref parat))
                        {
                            PickedItem.Add(new CPickedItem(i, j, -1, parat, xp));
                        }
                    }
                }

            }

            if (PickedItem.Count == 0)
            {//Picked Nothing
                return -1;
            }
            //以降、要素が見つかった時の処理
            // Find nearest

            near_itmi = -1;
            near_pli = -1;
            near_pti = 0;

            near_d = 9.9999999e6;

            for (int i = 0; i < PickedItem.Count; i++)
            {
                if (PickedItem[i].Depth < near_d)
                {
                    near_d = PickedItem[i].Depth;
                    near_itmi = PickedItem[i].ItemIdx;
                    // near_pti holds the triangle index within the part and near_pli the index of
                    // that hit in PickedItem.
                    near_pti = PickedItem[i].PolygonIdx;
                    near_pli = i;
                }
            }

            r_val = -1;
            ItemIdx = -1;
            PntIdx = -1;

            that_d = 99999.9;
            for (int i = 0; i < 3; i++)
            {
                // Only the three corners of the nearest triangle are tried; e.g. a hit on triangle
                // 4 whose corner 1 lies 0.02 from the crossing point, with gosa 0.05, gives PntIdx
                // 13.
                double dist = (Item[near_itmi].face_p[near_pti * 3 + i] - PickedItem[near_pli].CrossPoint).Length;
                if (dist < gosa)
                {
                    if (dist < that_d)
                    {
                        ItemIdx = near_itmi;
                        PntIdx = near_pti * 3 + i;
                        that_d = dist;
                        r_val = 1;
                    }
                }
            }

            return r_val;
        }
    }
}
