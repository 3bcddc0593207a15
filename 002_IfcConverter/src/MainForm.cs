/*
 * Loads a plant-part model from a fixed CSV file next to the executable into the shared PltParts
 * object, and makes a rewritten copy of an existing .ifc file. readAS3DM empties PltParts, then
 * reads the file line by line. The first field of each line picks a branch, and each branch builds
 * one item and appends it, sometimes pulling extra lines for long point lists. MakeFace runs only
 * once the whole file has been read. The form also declares the Win32 FlashWindowEx call with its
 * struct and flag constants, plus public fields for progress counters and IFCsvr objects.
 */
using System;
using System.IO;
using System.Text;
using System.Windows.Forms;
using System.Collections.Generic;

using System.Runtime.InteropServices;
using OpenTK;

namespace IfcConverter
{
    public partial class MainForm : Form
    {
        #region 変数定義
        /// <summary>
        /// Model shared with the rest of the form; readAS3DM uses it without a null check, so it
        /// must be assigned before that call, and each call replaces its block, layer and Item
        /// contents.
        /// </summary>
        public AsPltParts PltParts;             // Asmardの部品

        public IFCsvr.R300 objIFCsvr;           // IFCファイル
        public IFCsvr.Design objDesign;         // IFCファイル_全体
        public IFCsvr.Entities objEntities;     // IFCファイル_部品群
        public IFCsvr.Entity objEntity;         // IFCファイル_部品

        public string strEntityName;            // IFCエンティティ


        public int dispFlag = 0;
        public int total = 0;
        public int itemPercentage = 0, itemTotal = 10, itemCount = 0;       // プログレスバーのタブ情報
        #endregion

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.ProgressBar progressBar1;
        private System.ComponentModel.BackgroundWorker backgroundWorker1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.ProgressBar progressBar2;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label5;

        #region ウィンドウ点滅
        /// <summary>
        /// Flashes a window's caption and/or taskbar button; the struct goes by reference to native
        /// code, so its field order and sizes must match the Win32 definition.
        /// </summary>
        [DllImport("user32.dll")] static extern int FlashWindowEx(ref FLASHWINFO pwfi);

        /// <summary>
        /// Sequential layout keeps the fields in declaration order, which is what the native side
        /// reads.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct FLASHWINFO
        {
            /// <summary>
            /// Must hold the byte size of this struct (for example from Marshal.SizeOf) before the
            /// call.
            /// </summary>
            public UInt32 cbSize;
            public IntPtr hwnd;
            public UInt32 dwFlags;
            /// <summary>
            /// Number of flashes; dwTimeout is the gap between flashes in milliseconds, with 0
            /// giving the system's cursor blink rate.
            /// </summary>
            public UInt32 uCount;
            public UInt32 dwTimeout;
        }

        /// <summary>
        /// Flags are bit values and combine with OR: CAPTION (1) | TRAY (2) gives ALL (3), and ALL
        /// | TIMER gives 7.
        /// </summary>
        public const UInt32 FLASHW_STOP = 0;
        public const UInt32 FLASHW_CAPTION = 1;
        public const UInt32 FLASHW_TRAY = 2;
        public const UInt32 FLASHW_ALL = 3;
        public const UInt32 FLASHW_TIMER = 4;
        /// <summary>
        /// 12 (0x0C) is FLASHW_TIMER (4) together with 8, and it keeps flashing until the window
        /// comes to the foreground.
        /// </summary>
        public const UInt32 FLASHW_TIMERNOFG = 12;
        #endregion
        /// <summary>
        /// 3次元モデル読み込みメソッド
        /// </summary>
        /// <param name="app">読み込むモデル</param>
        public void readAS3DM(ref AsPltParts app)
        {
            // Holds the current CSV line; branches that read continuation lines overwrite it, and
            // the outer loop then resumes after those lines.
            string line;
            string[] items;

            // Clearing first means a second load replaces the model instead of appending to the
            // previous one.
            PltParts.block.Clear();
            PltParts.layer.Clear();
            PltParts.Item.Clear();

            // Default unit: a file with no LENGTHUNIT line keeps its numbers as written, since
            // every coordinate is divided by 1.0.
            PltParts.LengthUnitSw = 0;
            PltParts.LengthUnit = 1.0;
            // StreamReader の新しいインスタンスを生成する
            using (StreamReader sr = new StreamReader(Application.StartupPath +
                    "\\" + "AS-3DModel.csv", Encoding.GetEncoding("shift_jis")))
            {
                // 終端まで全て読み込む
                while (sr.EndOfStream == false)
                {
                    // CSVファイルの一行を読み込む
                    line = sr.ReadLine();
                    // 一行をカンマ区切りで配列に格納する
                    items = line.Split(',');

                    //単位系
                    if (items[0].ToUpper() == "LENGTHUNIT")
                    {
                        // 0 keeps the divisor at 1.0; any other value sets 1000.0, so 2500 read
                        // later becomes 2.5. The divisor is applied while each line is parsed, so
                        // it only affects lines after this one.
                        PltParts.LengthUnitSw = Convert.ToInt32(items[1]);
                        if (PltParts.LengthUnitSw == 0)     PltParts.LengthUnit = 1.0;
                        else                                PltParts.LengthUnit = 1000.0;
                    }

                    //BLOCK
                    else if (items[0].ToUpper() == "BLOCK")
                    {
                        // Line layout is BLOCK,No,name; extra fields are ignored.
                        CBlock block = new CBlock();

                        block.No = Convert.ToInt32(items[1]);
                        block.name = items[2];
                        PltParts.block.Add(block);
                    }

                    //レイヤー
                    else if (items[0].ToUpper() == "LAYER")
                    {
                        // Layout is LAYER,No,name,BlockNo,R,G,B,A; alpha is read as a double and
                        // the colour channels as integers.
                        CLayer layer = new CLayer();

                        layer.No = Convert.ToInt32(items[1]);
                        layer.name = items[2];
                        layer.BlockNo = Convert.ToInt32(items[3]);
                        layer.cR = Convert.ToInt32(items[4]);
                        layer.cG = Convert.ToInt32(items[5]);
                        layer.cB = Convert.ToInt32(items[6]);
                        layer.cA = Convert.ToDouble(items[7]);
                        PltParts.layer.Add(layer);
                    }

                    //SWEPT4,3
                    else if ((items[0].ToUpper() == "SWEPT4") || (items[0].ToUpper() == "SWEPT3"))
                    {
                        // SWEPT4 carries 4 points and SWEPT3 carries 3, written in place into
                        // swept.pnt, which must already hold that many elements.
                        CSwept34 swept = new CSwept34();
                        if (items[0].ToUpper() == "SWEPT4")     swept.npnt = 4;
                        else                                    swept.npnt = 3;

                        // ln walks the fields in order. SWEPT4 uses fields 1 to 12 for points, 13
                        // for length, 14 for direction, 15 for layer and 16 to 19 for colour. For
                        // SWEPT3 each of these moves down by 3.
                        int ln = 1;
                        for (int j = 0; j < swept.npnt; j++)
                        {
                            swept.pnt[j].X = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                            swept.pnt[j].Y = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                            swept.pnt[j].Z = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                        }
                        swept.length = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                        // Casting an int to an enum does no range check, so any integer is
                        // accepted.
                        swept.hk = (Houkou)Convert.ToInt32(items[ln++]);
                        swept.layerNo = Convert.ToInt32(items[ln++]);
                        swept.cR = Convert.ToInt32(items[ln++]);
                        swept.cG = Convert.ToInt32(items[ln++]);
                        swept.cB = Convert.ToInt32(items[ln++]);
                        swept.cA = Convert.ToDouble(items[ln++]);
                        PltParts.Item.Add(swept);
                    }

                    //SWEPTC
                    else if (items[0].ToUpper() == "SWEPTC")
                    {
                        // Fixed layout: start point 1 to 3, end point 4 to 6, D and Di 7 and 8,
                        // then counts, angles, layer and colour. Lengths are divided by the unit;
                        // angles and counts are not.
                        CSweptC sweptc = new CSweptC();

                        sweptc.ps.X = Convert.ToDouble(items[1]) / PltParts.LengthUnit;
                        sweptc.ps.Y = Convert.ToDouble(items[2]) / PltParts.LengthUnit;
                        sweptc.ps.Z = Convert.ToDouble(items[3]) / PltParts.LengthUnit;

                        sweptc.pe.X = Convert.ToDouble(items[4]) / PltParts.LengthUnit;
                        sweptc.pe.Y = Convert.ToDouble(items[5]) / PltParts.LengthUnit;
                        sweptc.pe.Z = Convert.ToDouble(items[6]) / PltParts.LengthUnit;

                        sweptc.D = Convert.ToDouble(items[7]) / PltParts.LengthUnit;
                        sweptc.Di = Convert.ToDouble(items[8]) / PltParts.LengthUnit;
                        sweptc.cirnum = Convert.ToInt32(items[9]);
                        sweptc.cutsw = Convert.ToInt32(items[10]);
                        sweptc.anglest = Convert.ToDouble(items[11]);
                        sweptc.angleed = Convert.ToDouble(items[12]);

                        sweptc.layerNo = Convert.ToInt32(items[13]);
                        sweptc.cR = Convert.ToInt32(items[14]);
                        sweptc.cG = Convert.ToInt32(items[15]);
                        sweptc.cB = Convert.ToInt32(items[16]);
                        sweptc.cA = Convert.ToDouble(items[17]);

                        PltParts.Item.Add(sweptc);
                    }

                    //SWEPTD
                    else if (items[0].ToUpper() == "SWEPTD")
                    {
                        // npnt counts every point. The first six sit on this line in fixed slots,
                        // and each point past six comes on its own following line.
                        CSweptD swept = new CSweptD();
                        swept.npnt = Convert.ToInt32(items[1]);
                        swept.pnt.Clear();

                        // The six slots always take fields 2 to 19; unused slots are skipped with
                        // ln += 3, so Tekfai is always field 20. With npnt = 4, points use fields
                        // 2 to 13, two slots are skipped, and ln reaches 20.
                        int ln = 2;
                        for (int j = 0; j < 6; j++)
                        {
                            if (j < swept.npnt)
                            {
                                swept.pnt.Add(new Vector3d(Convert.ToDouble(items[ln++]) / PltParts.LengthUnit,
                                    Convert.ToDouble(items[ln++]) / PltParts.LengthUnit,
                                    Convert.ToDouble(items[ln++]) / PltParts.LengthUnit));

                            }
                            else
                                ln += 3;
                        }
                        swept.Tekfai = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                        swept.TekR = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                        swept.SegNum = Convert.ToInt32(items[ln++]);
                        swept.CirNum = Convert.ToInt32(items[ln++]);

                        swept.layerNo = Convert.ToInt32(items[ln++]);
                        swept.cR = Convert.ToInt32(items[ln++]);
                        swept.cG = Convert.ToInt32(items[ln++]);
                        swept.cB = Convert.ToInt32(items[ln++]);
                        swept.cA = Convert.ToDouble(items[ln++]);

                        // With npnt of 6 or less the bound is zero or negative and no extra lines
                        // are read. With npnt = 8, two more x,y,z lines follow. A file shorter
                        // than the count makes ReadLine return null and Split throw.
                        for (int j = 0; j < (swept.npnt - 6); j++)
                        {
                            line = sr.ReadLine();
                            items = line.Split(',');

                            swept.pnt.Add(new Vector3d(Convert.ToDouble(items[0]) / PltParts.LengthUnit,
                            Convert.ToDouble(items[1]) / PltParts.LengthUnit,
                            Convert.ToDouble(items[2]) / PltParts.LengthUnit));
                        }
                        PltParts.Item.Add(swept);
                    }

                    //SWEPTN
                    else if (items[0].ToUpper() == "SWEPTN")
                    {
                        // Header fields: count, location 2 to 4, length 5, direction 6, layer 7,
                        // colour 8 to 11. It is followed by npnt lines, each holding one x,y
                        // profile point.
                        CSweptN swept = new CSweptN();
                        swept.npnt = Convert.ToInt32(items[1]);

                        swept.Location.X = Convert.ToDouble(items[2]) / PltParts.LengthUnit;
                        swept.Location.Y = Convert.ToDouble(items[3]) / PltParts.LengthUnit;
                        swept.Location.Z = Convert.ToDouble(items[4]) / PltParts.LengthUnit;

                        swept.length = Convert.ToDouble(items[5]) / PltParts.LengthUnit;
                        swept.hk = (Houkou)Convert.ToInt32(items[6]);
                        swept.layerNo = Convert.ToInt32(items[7]);
                        swept.cR = Convert.ToInt32(items[8]);
                        swept.cG = Convert.ToInt32(items[9]);
                        swept.cB = Convert.ToInt32(items[10]);
                        swept.cA = Convert.ToDouble(items[11]);
                        swept.pnt.Clear();

                        for (int j = 0; j < swept.npnt; j++)
                        {
                            line = sr.ReadLine();
                            items = line.Split(',');

                            // Profile points come in as 2D, so Z is fixed at 0.
                            swept.pnt.Add(new Vector3d(Convert.ToDouble(items[0]) / PltParts.LengthUnit,
                                Convert.ToDouble(items[1]) / PltParts.LengthUnit,
                                0.0));
                        }
                        PltParts.Item.Add(swept);
                    }

                    //PRISM3,4
                    else if ((items[0].ToUpper() == "PRISM3") || (items[0].ToUpper() == "PRISM4"))
                    {
                        // npnt is the total vertex count and mpnt is vertices per end face: 6 and
                        // 3 for PRISM3, 8 and 4 for PRISM4. This gives 18 or 24 coordinate fields
                        // before the layer.
                        CPrism34 prism = new CPrism34();
                        if (items[0].ToUpper() == "PRISM3")
                        {
                            prism.npnt = 6;
                            prism.mpnt = 3;
                        }
                        else
                        {
                            prism.npnt = 8;
                            prism.mpnt = 4;
                        }

                        // As with SWEPT, points are written in place into a pre-sized pnt.
                        int ln = 1;
                        for (int j = 0; j < prism.npnt; j++)
                        {
                            prism.pnt[j].X = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                            prism.pnt[j].Y = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                            prism.pnt[j].Z = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                        }
                        prism.layerNo = Convert.ToInt32(items[ln++]);
                        prism.cR = Convert.ToInt32(items[ln++]);
                        prism.cG = Convert.ToInt32(items[ln++]);
                        prism.cB = Convert.ToInt32(items[ln++]);
                        prism.cA = Convert.ToDouble(items[ln++]);
                        PltParts.Item.Add(prism);
                    }

                    //PYRAMID3
                    else if (items[0].ToUpper() == "PYRAMID3")
                    {
                        // PYRAMID3 has 4 points (12 fields) and PYRAMID4 below has 5 (15 fields).
                        // Layer and colour follow directly after the last coordinate.
                        CPyramid3 pyramid = new CPyramid3();

                        int ln = 1;
                        for (int j = 0; j < 4; j++)
                        {
                            pyramid.pnt[j].X = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                            pyramid.pnt[j].Y = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                            pyramid.pnt[j].Z = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                        }
                        pyramid.layerNo = Convert.ToInt32(items[ln++]);
                        pyramid.cR = Convert.ToInt32(items[ln++]);
                        pyramid.cG = Convert.ToInt32(items[ln++]);
                        pyramid.cB = Convert.ToInt32(items[ln++]);
                        pyramid.cA = Convert.ToDouble(items[ln++]);
                        PltParts.Item.Add(pyramid);
                    }

                    //PYRAMID4
                    else if (items[0].ToUpper() == "PYRAMID4")
                    {
                        CPyramid4 pyramid = new CPyramid4();

                        int ln = 1;
                        for (int j = 0; j < 5; j++)
                        {
                            pyramid.pnt[j].X = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                            pyramid.pnt[j].Y = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                            pyramid.pnt[j].Z = Convert.ToDouble(items[ln++]) / PltParts.LengthUnit;
                        }
                        pyramid.layerNo = Convert.ToInt32(items[ln++]);
                        pyramid.cR = Convert.ToInt32(items[ln++]);
                        pyramid.cG = Convert.ToInt32(items[ln++]);
                        pyramid.cB = Convert.ToInt32(items[ln++]);
                        pyramid.cA = Convert.ToDouble(items[ln++]);
                        PltParts.Item.Add(pyramid);
                    }

                    //SWEPTNR
                    else if (items[0].ToUpper() == "SWEPTNR")
                    {
                        // Header: element count, start point 2 to 4, end point 5 to 7, axisX 8 to
                        // 10, pfg 11 to 13, cutsw 14, layer 15 and colour 16 to 19. All three
                        // vectors and both points are divided by the unit.
                        CSweptNR swept = new CSweptNR();
                        swept.nele = Convert.ToInt32(items[1]);

                        swept.ps.X = Convert.ToDouble(items[2]) / PltParts.LengthUnit;
                        swept.ps.Y = Convert.ToDouble(items[3]) / PltParts.LengthUnit;
                        swept.ps.Z = Convert.ToDouble(items[4]) / PltParts.LengthUnit;

                        swept.pe.X = Convert.ToDouble(items[5]) / PltParts.LengthUnit;
                        swept.pe.Y = Convert.ToDouble(items[6]) / PltParts.LengthUnit;
                        swept.pe.Z = Convert.ToDouble(items[7]) / PltParts.LengthUnit;

                        swept.axisX.X = Convert.ToDouble(items[8]) / PltParts.LengthUnit;
                        swept.axisX.Y = Convert.ToDouble(items[9]) / PltParts.LengthUnit;
                        swept.axisX.Z = Convert.ToDouble(items[10]) / PltParts.LengthUnit;

                        swept.pfg.X = Convert.ToDouble(items[11]) / PltParts.LengthUnit;
                        swept.pfg.Y = Convert.ToDouble(items[12]) / PltParts.LengthUnit;
                        swept.pfg.Z = Convert.ToDouble(items[13]) / PltParts.LengthUnit;

                        swept.cutsw = Convert.ToInt32(items[14]);
                        swept.layerNo = Convert.ToInt32(items[15]);
                        swept.cR = Convert.ToInt32(items[16]);
                        swept.cG = Convert.ToInt32(items[17]);
                        swept.cB = Convert.ToInt32(items[18]);
                        swept.cA = Convert.ToDouble(items[19]);

                        swept.ele.Clear();
                        // Each element takes one line, and a type 0 element also brings its own
                        // point lines. For nele = 2, with a type 0 holding 3 points and then a
                        // type 1, five lines follow the header.
                        for (int j = 0; j < swept.nele; j++)
                        {
                            line = sr.ReadLine();
                            items = line.Split(',');

                            CSweptNR.CeleLR myele = new CSweptNR.CeleLR();

                            myele.type = Convert.ToInt32(items[0]);
                            if (myele.type == 0)
                            {
                                // For type 0, field 1 is the point count nd; the next nd lines
                                // each give x,y, with Z set to 0.
                                int nd = Convert.ToInt32(items[1]);
                                for (int i = 0; i < nd; i++)
                                {
                                    line = sr.ReadLine();
                                    items = line.Split(',');

                                    myele.pnt.Add(new Vector3d(Convert.ToDouble(items[0]) / PltParts.LengthUnit,
                                        Convert.ToDouble(items[1]) / PltParts.LengthUnit,
                                        0.0));
                                }
                            }
                            else
                            {
                                // Any non-zero type is a one-line arc: centre x,y, fai divided by
                                // the unit, start and end angles left as read, then rhk and
                                // cirnum.
                                myele.gp.X = Convert.ToDouble(items[1]) / PltParts.LengthUnit;
                                myele.gp.Y = Convert.ToDouble(items[2]) / PltParts.LengthUnit;
                                myele.fai = Convert.ToDouble(items[3]) / PltParts.LengthUnit;
                                myele.anglest = Convert.ToDouble(items[4]);
                                myele.angleed = Convert.ToDouble(items[5]);
                                myele.rhk = Convert.ToInt32(items[6]);
                                myele.cirnum = Convert.ToInt32(items[7]);
                            }
                            swept.ele.Add(myele);
                        }
                        PltParts.Item.Add(swept);
                    }

                    //BREP
                    else if (items[0].ToUpper() == "BREP")
                    {
                        // The BREP line gives the face count, layer and colour; each face then
                        // comes on its own line as a vertex count followed by x,y,z triples.
                        CBrep brep = new CBrep();

                        int np = 0;
                        np = Convert.ToInt32(items[1]);
                        brep.layerNo = Convert.ToInt32(items[2]);
                        brep.cR = Convert.ToInt32(items[3]);
                        brep.cG = Convert.ToInt32(items[4]);
                        brep.cB = Convert.ToInt32(items[5]);
                        brep.cA = Convert.ToDouble(items[6]);
                        for (int i = 0; i < np; i++)
                        {
                            // The face list is added before its vertices, so brep.face[i] names
                            // the list just created; this relies on brep.face being empty when the
                            // object is made.
                            brep.face.Add(new List<Vector3d>());
                            line = sr.ReadLine();
                            items = line.Split(',');
                            int nj = Convert.ToInt32(items[0]);
                            // BREP coordinates are divided by LengthUnit like every other item.
                            // The bound nj*3-1 still reads every vertex: with nj = 4, j runs 1, 4,
                            // 7, 10 and the last vertex uses fields 10 to 12.
                            for (int j = 1; j < (nj * 3 - 1); j += 3)
                            {
                                brep.face[i].Add(new Vector3d(Convert.ToDouble(items[j]) / PltParts.LengthUnit,
                                    Convert.ToDouble(items[j + 1]) / PltParts.LengthUnit,
                                    Convert.ToDouble(items[j + 2]) / PltParts.LengthUnit));
                            }
                        }
                        PltParts.Item.Add(brep);
                    }
                }
            }
            // Runs once, after every line has been read. A parse exception earlier (bad number,
            // short line, missing continuation line) propagates from here uncaught and leaves
            // PltParts partly filled.
            PltParts.MakeFace();
        }
        /// <summary>
        /// fn is the path without extension: fn.ifc is the source and fn_Civil3D.ifc the result.
        /// The source file itself is never written.
        /// </summary>
        public void CreateAnotherFormat(string fn)
        {
            string strFrom;
            string strTo;
            string strSrc;

            // Every "()" in the text becomes "$". In IFC's STEP text, "$" marks an omitted
            // attribute and "()" an empty list. The replacement works on raw text, so it also
            // changes "()" inside quoted strings.
            strFrom = "()";
            strTo = "$";

            //一時ファイル作成
            System.IO.File.Copy(fn + ".ifc", fn + "_Civil3D.ifc", true);

            //モデル書き換え
            // StreamReader の新しいインスタンスを生成する
            using (StreamReader sr = new StreamReader(fn + "_Civil3D.ifc", Encoding.GetEncoding("Shift_JIS")))
            {
                // 終端まで文字列を読み込む
                strSrc = sr.ReadToEnd();
                // Closing the reader here releases the file before the writer below opens the same
                // path for overwrite.
                sr.Close();

                // String.Replace changes every occurrence in one pass and returns the new string;
                // the original text is left unchanged.
                strSrc = strSrc.Replace(strFrom, strTo);

                //モデル書き出し
                // StreamWriter の新しいインスタンスを生成する
                using (StreamWriter sw = new StreamWriter(fn + "_Civil3D.ifc", false, Encoding.GetEncoding("Shift_JIS")))
                {
                    // 一気に書き込む
                    sw.Write(strSrc);
                    // append is false, so the copy is truncated and fully replaced by the edited
                    // text, encoded as Shift_JIS like the read.
                    sw.Close();
                }
            }
        }
    }
}
