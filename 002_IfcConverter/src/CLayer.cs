/*
 * Layer record holding a number, name, block number, 0–255 colour with alpha, and a display flag
 * that the pick methods check; Initial, run by the constructor, makes it visible opaque grey 192.
 */
using System;

namespace IfcConverter
{
    public class CLayer
    {
        public int No;
        public string name;
        public int BlockNo;

        public int cR;
        public int cG;
        public int cB;
        public double cA;

        public Boolean Dispflag;

        public CLayer()
        {
            Initial();
        }

        public void Initial()
        {
            No = 0;
            name = "";
            BlockNo = 0;
            cR = 192;
            cG = 192;
            cB = 192;
            cA = 1.0;
            Dispflag = true;
        }
    }
}
