/*
 * Stateless double-precision geometry helpers on OpenTK vectors. Cal_hrz and Cal_Cut place a point
 * on a line and return a nonzero code with the output untouched on failure. CreateCornerR and
 * CreateCornerRInfo round a corner with an arc found through Cal_hrz, the first sampling it with
 * CreateOrbitPoints and sweeping rings along it. jrtrng triangulates a 2D polygon by clipping
 * ears, using jcal_vec2 for turn direction, jrnewtrg to step over live points and jrkaku for
 * angles. The segment–triangle tests chain a plane-straddle check, the plane crossing and a
 * point-in-triangle check, and serve the pick methods of AsPltParts.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OpenTK;

class CalTool
{
    /// <summary>
    /// Point on the line from pa through pb, at distance rl beyond pb.
    /// </summary>
    /// <param name="pa">start position</param>
    /// <param name="pb">end position</param>
    /// <param name="rl">distance from end position</param>
    /// <param name="pk">result position</param>
    public static int Cal_hrz(Vector3d pa, Vector3d pb, double rl, ref Vector3d pk)
    {
        int iret;
        double dlt;

        iret = 0;

        // dlt is the length of pa→pb; below 1e-10 no direction exists, so -1 is returned with pk
        // untouched.
        dlt = (pa - pb).Length;
        if (Math.Abs(dlt) < 1e-10)
        {
            return -1;
        }

        // rr puts pk at distance dlt + rl from pa on the pa→pb line, pk = pa + rr(pb − pa); e.g.
        // pa (0,0,0), pb (10,0,0), rl −3 give rr 0.7 and pk (7,0,0). A negative rl steps back from
        // pb, which is how the corner methods use it.
        double rr = (dlt + rl) / dlt;
        pk.X = pa.X * (1 - rr) + rr * pb.X;
        pk.Y = pa.Y * (1 - rr) + rr * pb.Y;
        pk.Z = pa.Z * (1 - rr) + rr * pb.Z;

        return iret;
    }

    /// <summary>
    /// Intersects the unbounded line through stPnt toward edPnt with the plane nVec·x = cutV and
    /// writes the point to xp, returning 0; the point may lie before stPnt or past edPnt. Returns 1
    /// with xp untouched when the line is parallel to the plane within tolerance.
    /// </summary>
    public static int Cal_Cut(Vector3d stPnt, Vector3d edPnt, Vector3d nVec, double cutV, ref Vector3d xp)
    {
        int iret = 0;
        Vector3d zp;

        zp = Vector3d.Subtract(edPnt, stPnt);
        zp = Vector3d.Normalize(zp);

        double a = nVec.X * zp.X + nVec.Y * zp.Y + nVec.Z * zp.Z;

        // a is nVec dotted with the unit direction; near zero the line runs along the plane and
        // has no single crossing.
        if (Math.Abs(a) < 0.00001)
        {
            iret = 1;
            return iret;
        }
        double b = nVec.X * stPnt.X + nVec.Y * stPnt.Y + nVec.Z * stPnt.Z;
        // Because zp is a unit vector, c is the signed distance from stPnt to the crossing; e.g.
        // stPnt (0,0,0), edPnt (0,0,10), nVec (0,0,1), cutV 4 give a 1, b 0, c 4 and xp (0,0,4).
        double c = (cutV - b) / a;

        xp.X = stPnt.X + c * zp.X;
        xp.Y = stPnt.Y + c * zp.Y;
        xp.Z = stPnt.Z + c * zp.Z;

        return iret;
    }

    /// <summary>
    /// Returns segmentNum + 1 points on the arc about centerPos from startPos to endPos: startPos
    /// turned in equal angle steps, then endPos itself.
    /// </summary>
    private static List<Vector3d> CreateOrbitPoints(Vector3d startPos, Vector3d centerPos, Vector3d endPos, int segmentNum)
    {
        List<Vector3d> resultOrbitPositionList = new List<Vector3d>();
        resultOrbitPositionList.Clear();

        Vector3d st = startPos;
        Vector3d end = endPos;

        Vector3d axis = new Vector3d();
        // A positive angle about this axis turns startPos toward endPos, and theta never exceeds
        // π, so the arc takes the shorter way round.
        axis = Vector3d.Cross(st - centerPos, end - centerPos);
        axis = Vector3d.Normalize(axis);

        double theta = Vector3d.CalculateAngle(st - centerPos, end - centerPos);
        for (int i = 0; i < segmentNum; i++)
        {
            // Step i turns by i·theta/segmentNum, so theta 90 degrees with segmentNum 3 gives 0,
            // 30 and 60 degrees; each point keeps the radius |startPos − centerPos|.
            Quaterniond orbit = Quaterniond.FromAxisAngle(axis, ((theta / segmentNum) * i));
            Vector3d newpos = Vector3d.Transform((st - centerPos), orbit);
            newpos = Vector3d.Add(newpos, centerPos);
            resultOrbitPositionList.Add(newpos);
        }

        // endPos is added as given rather than as a turned copy, so the last point equals it
        // exactly.
        resultOrbitPositionList.Add(end);

        return resultOrbitPositionList;
    }

    /// <summary>
    /// Rounds the corner at cnPnt between the legs toward stPnt and edPnt with an arc of radius
    /// TekR sampled at CorSegN + 1 points into CornerPos, and appends one ring per arc point to
    /// CirclePos: a circle of diameter TekF across the arc when StCirSw is 0, otherwise copies of
    /// StCir carried along the arc. CirclePos is indexed from 0 while it fills, so it is expected
    /// empty on entry.
    /// </summary>
    public static void CreateCornerR(Vector3d stPnt, Vector3d cnPnt, Vector3d edPnt,
        int CorSegN,
        int CirSegN,
        double TekR,
        double TekF,
        int StCirSw, List<Vector3d> StCir, Vector3d StCirCenter,
        ref List<Vector3d> CornerPos, ref List<List<Vector3d>> CirclePos
        )
    {
        // theta is the angle between the two legs at the corner, in radians.
        double theta = Vector3d.CalculateAngle(stPnt - cnPnt, edPnt - cnPnt);
        // tekn = TekR / tan(theta/2) is the distance from the corner to each tangent point; a 90
        // degree corner with TekR 1 gives tekn 1.
        double tekn = TekR / Math.Tan(theta / 2);
        Vector3d vc1 = new Vector3d();
        Vector3d vc2 = new Vector3d();
        Vector3d vbs = new Vector3d();
        Vector3d vdr = new Vector3d();

        // Stepping back tekn from cnPnt along each leg gives the tangent points vc1 and vc2; with
        // the corner at the origin and legs along x and y they are (1,0,0) and (0,1,0).
        Cal_hrz(stPnt, cnPnt, -tekn, ref vc1);
        Cal_hrz(edPnt, cnPnt, -tekn, ref vc2);

        // clen = TekR·sin(theta/2) is the gap from the tangent points' midpoint to the arc centre:
        // the corner lies TekR/sin(theta/2) from the centre and tekn·cos(theta/2) from that
        // midpoint.
        double clen = TekR * Math.Sin(theta / 2);

        vdr = (vc1 + vc2) / 2;

        // vbs, the arc centre, lies clen beyond the midpoint on the ray from the corner; in the 90
        // degree example the midpoint (0.5,0.5,0) and clen about 0.707 give (1,1,0).
        Cal_hrz(cnPnt, vdr, clen, ref vbs);

        vdr = Vector3d.Subtract(cnPnt, vbs);
        vdr = Vector3d.Normalize(vdr);

        // The arc runs from vc1 to vc2 about vbs, so CornerPos[0] is the tangent point on the
        // stPnt leg and the last point is vc2.
        CornerPos = CreateOrbitPoints(vc1, vbs, vc2, CorSegN);

        if (StCirSw == 0)
        {
            // This axis is the reverse of the arc's turning axis, which fixes the orientation of
            // the local frame built below.
            Vector3d axis = Vector3d.Cross(vc2 - vbs, vc1 - vbs);
            axis = Vector3d.Normalize(axis);

            for (int i = 0; i < CornerPos.Count; i++)
            {
                // cp1 is the arc tangent at the point, dl the unit vector toward the centre, and
                // cp2 is normal to both, so each ring lies in the plane across the arc.
                Vector3d cp1 = Vector3d.Normalize(Vector3d.Cross(CornerPos[i] - vbs, axis));
                Vector3d dl = vbs - CornerPos[i];
                dl = Vector3d.Normalize(dl);
                Vector3d cp2 = Vector3d.Cross(cp1, dl);
                cp2 = Vector3d.Normalize(cp2);

                CirclePos.Add(new List<Vector3d>());
                // j runs to CirSegN inclusive, so each ring has CirSegN + 1 points and its last
                // point, at phi 2π, repeats its first.
                for (int j = 0; j <= CirSegN; j++)
                {
                    double phi = (2.0 * Math.PI / CirSegN * j);
                    Vector3d c = new Vector3d();
                    // TekF·0.5 is the ring radius; phi 0 puts a ring's first point on the side
                    // facing the arc centre.
                    c.X = CornerPos[i].X + TekF * 0.5 * (dl.X * Math.Cos(phi) + cp2.X * Math.Sin(phi));
                    c.Y = CornerPos[i].Y + TekF * 0.5 * (dl.Y * Math.Cos(phi) + cp2.Y * Math.Sin(phi));
                    c.Z = CornerPos[i].Z + TekF * 0.5 * (dl.Z * Math.Cos(phi) + cp2.Z * Math.Sin(phi));
                   
                    CirclePos[i].Add(c);
                }
            }
        }
        else
        {
            CirclePos.Add(new List<Vector3d>());
            // vdif moves the given ring from StCirCenter onto the first arc point; the caller's
            // StCir list is itself shifted in place.
            Vector3d vdif = Vector3d.Subtract(CornerPos[0], StCirCenter);
            for (int i = 0; i < StCir.Count; i++)
            {
                StCir[i] = Vector3d.Add(StCir[i], vdif);
                CirclePos[0].Add(StCir[i]);
            }
            // Here the axis has the arc's own turning sense, so a positive angle carries ring 0
            // along the arc.
            Vector3d axis = Vector3d.Cross(vc1 - vbs, vc2 - vbs);
            axis = Vector3d.Normalize(axis);

            for (int i = 1; i < CornerPos.Count; i++)
            {
                // Each later ring is ring 0 turned about vbs by the angle from CornerPos[0] to
                // CornerPos[i], so every ring keeps the shape and size of StCir.
                double dtheta = Vector3d.CalculateAngle(CornerPos[0] - vbs, CornerPos[i] - vbs);
                Quaterniond qt = Quaterniond.FromAxisAngle(axis, dtheta);
                CirclePos.Add(new List<Vector3d>());
                for (int j = 0; j < StCir.Count; j++)
                {
                    Vector3d tp = Vector3d.Transform((StCir[j] - vbs), qt);
                    tp = Vector3d.Add(tp, vbs);
                    CirclePos[i].Add(tp);
                }
            }
        }
    }

    /// <summary>
    /// Computes the same rounding as CreateCornerR without sampling it: the corner angle, the two
    /// tangent points, the arc centre in cnVertex, the unit direction from that centre toward the
    /// corner, and a unit axis with the sense used by CreateCornerR's circle branch.
    /// </summary>
    public static void CreateCornerRInfo(Vector3d stPnt, Vector3d cnPnt, Vector3d edPnt, double TekR,
        out double InterAngle, ref Vector3d stVertex, ref Vector3d cnVertex, ref Vector3d edVertex, ref Vector3d refDirec, ref Vector3d axis)
    {
        InterAngle = Vector3d.CalculateAngle(stPnt - cnPnt, edPnt - cnPnt);
        double tekn = TekR / Math.Tan(InterAngle / 2);
        Vector3d sdr = new Vector3d();

        Cal_hrz(stPnt, cnPnt, -tekn, ref stVertex);
        Cal_hrz(edPnt, cnPnt, -tekn, ref edVertex);

        double clen = TekR * Math.Sin(InterAngle / 2);

        sdr = (stVertex + edVertex) / 2;

        Cal_hrz(cnPnt, sdr, clen, ref cnVertex);

        // refDirec points from the arc centre to cnPnt, passing through the middle of the arc.
        refDirec = Vector3d.Subtract(cnPnt, cnVertex);
        refDirec = Vector3d.Normalize(refDirec);

        axis = Vector3d.Cross(edVertex - cnVertex, stVertex - cnVertex);
        axis = Vector3d.Normalize(axis);
    }

    /// <summary>
    /// Triangulates a polygon of np points given by x and y into ns triangles, written as point
    /// indexes into s1, s2 and s3; returns 0 on success and 1 when jrnewtrg runs out of live
    /// points. Each pass picks the best ear among the live points, stores it and clips its middle
    /// point.
    /// </summary>
    public static int jrtrng(double[] x, double[] y, int np, int[] s1, int[] s2, int[] s3, int ns)
    {
        int i, j;
        int i1 = 0, i2 = 1, i3 = 2;
        int[] lp;
        int jgetpn;
        int ito = 0, jto = 1, nto = 2;
        double pn, pnx, ang;
        double pnmax3;
        // lp marks live points with 1 and clipped points with -1; jrnewtrg steps only over live
        // ones.
        lp = new int[np];

        for (i = 0; i < np; i++)
        {
            lp[i] = 1;
        }
        for (i = 0; i < ns; i++)
        {
            // Each triangle starts with the angle window [pnx, pn] at [0, π]; pnmax3 tracks the
            // current triple's worst deviation from 60 degrees.
            pnmax3 = 0.0;
            pn = Math.PI * 1.0;
            pnx = 0.0;
            // The last triangle skips the search and uses the triple left in ito, jto and nto by
            // the previous pass, initially points 0, 1 and 2.
            if (i != ns - 1)
            {
                // Tries np − i consecutive live triples, one per live point, sliding the window
                // forward after each. A triple is rejected when i1→i2→i3 turns clockwise,
                // jcal_vec2 below 0, so ears are sought on a counterclockwise outline.
                for (j = 0; j < np - i; j++)
                {
                    //inside/outside check
                    if (jcal_vec2(x[i1], y[i1], x[i2], y[i2], x[i1], y[i1], x[i3], y[i3]) < 0)
                    {
                        pnmax3 = 0.0;
                        //reset i1,i2
                        i1 = jrnewtrg(i1, np, lp);
                        if (i1 < 0)
                            return 1;
                        i2 = jrnewtrg(i1, np, lp);
                        if (i2 < 0)
                            return 1;
                        i3 = jrnewtrg(i2, np, lp);
                        if (i3 < 0)
                            return 1;
                    }
                    else
                    {
                        //1
                        jrkaku(i1, i3, i2, x, y, out ang);
                        // A corner angle outside the window rejects the triple; jrkaku(i1, i3, i2)
                        // is the inside angle at i1 of a counterclockwise triple.
                        if (ang > pn || ang < pnx)
                        {
                            pnmax3 = 0.0;
                            //reset i1,i2
                            i1 = jrnewtrg(i1, np, lp);
                            if (i1 < 0)
                                return 1;
                            i2 = jrnewtrg(i1, np, lp);
                            if (i2 < 0)
                                return 1;
                            i3 = jrnewtrg(i2, np, lp);
                            if (i3 < 0)
                                return 1;
                        }
                        else
                        {
                            // The deviation from π/3 is kept when it is the largest so far; angles
                            // of 80, 60 and 40 degrees leave pnmax3 at 20 degrees.
                            double pnmax1 = Math.Abs(ang - Math.PI / 3.0);
                            if (pnmax1 > pnmax3)
                                pnmax3 = pnmax1;
                            //2
                            jrkaku(i2, i1, i3, x, y, out ang);
                            if (ang > pn || ang < pnx)
                            {
                                pnmax3 = 0.0;
                                //reset i1,i2
                                i1 = jrnewtrg(i1, np, lp);
                                if (i1 < 0)
                                    return 1;
                                i2 = jrnewtrg(i1, np, lp);
                                if (i2 < 0)
                                    return 1;
                                i3 = jrnewtrg(i2, np, lp);
                                if (i3 < 0)
                                    return 1;
                            }
                            else
                            {
                                pnmax1 = Math.Abs(ang - Math.PI / 3.0);
                                if (pnmax1 > pnmax3)
                                    pnmax3 = pnmax1;
                                //3
                                jrkaku(i3, i2, i1, x, y, out ang);
                                if (ang > pn || ang < pnx)
                                {
                                    pnmax3 = 0.0;
                                    //reset i1,i2
                                    i1 = jrnewtrg(i1, np, lp);
                                    if (i1 < 0)
                                        return 1;
                                    i2 = jrnewtrg(i1, np, lp);
                                    if (i2 < 0)
                                        return 1;
                                    i3 = jrnewtrg(i2, np, lp);
                                    if (i3 < 0)
                                        return 1;
                                }
                                else
                                {
                                    //4
                                    pnmax1 = Math.Abs(ang - Math.PI / 3.0);
                                    if (pnmax1 > pnmax3)
                                        pnmax3 = pnmax1;
                                    //choice
                                    int jscs = 0;
                                    // Rejects the triple when any other point lies strictly inside
                                    // it: each edge test is negative only for points inside the
                                    // clockwise loop i1→i3→i2, so points on an edge pass.
                                    for (jgetpn = 0; jgetpn < np; jgetpn++)
                                    {
                                        if (jgetpn != i1 && jgetpn != i2 && jgetpn != i3)
                                        {
                                            double a, b, c;
                                            a = x[jgetpn];
                                            b = y[jgetpn];
                                            double x1, y1, x2, y2, x3, y3;
                                            x1 = x[i1]; y1 = y[i1];
                                            x2 = x[i2]; y2 = y[i2];
                                            x3 = x[i3]; y3 = y[i3];
                                            c = jcal_vec2(x1, y1, x3, y3, x1, y1, a, b);
                                            if (c >= 0)
                                                continue;
                                            c = jcal_vec2(x3, y3, x2, y2, x3, y3, a, b);
                                            if (c >= 0)
                                                continue;
                                            c = jcal_vec2(x2, y2, x1, y1, x2, y2, a, b);
                                            if (c >= 0)
                                                continue;
                                            pnmax3 = 0.0;
                                            //reset i1,i2
                                            i1 = jrnewtrg(i1, np, lp);
                                            if (i1 < 0)
                                                return 1;
                                            i2 = jrnewtrg(i1, np, lp);
                                            if (i2 < 0)
                                                return 1;
                                            i3 = jrnewtrg(i2, np, lp);
                                            if (i3 < 0)
                                                return 1;
                                            jscs = 1;
                                            break;
                                        }
                                    }
                                    if (jscs == 1)
                                        continue;
                                    jscs = 0;
                                    // Points on the far side of the diagonal i1–i3 from i2 come
                                    // next: the angle each sees across the diagonal must not
                                    // exceed pn, and its excess over π/3 can raise pnmax3.
                                    for (jgetpn = 0; jgetpn < np; jgetpn++)
                                    {
                                        if (jgetpn != i1 && jgetpn != i2 && jgetpn != i3)
                                        {
                                            double c = jcal_vec2(x[i1], y[i1], x[i3], y[i3], x[i1], y[i1], x[jgetpn], y[jgetpn]);
                                            if (c < 0)
                                                continue;
                                            jrkaku(jgetpn, i3, i1, x, y, out ang);
                                            if (ang > 3.141592653689793)
                                                continue;
                                            if (ang > pn)
                                            {
                                                pnmax3 = 0.0;
                                                //reset i1,i2
                                                i1 = jrnewtrg(i1, np, lp);
                                                if (i1 < 0)
                                                    return 1;
                                                i2 = jrnewtrg(i1, np, lp);
                                                if (i2 < 0)
                                                    return 1;
                                                i3 = jrnewtrg(i2, np, lp);
                                                if (i3 < 0)
                                                    return 1;
                                                jscs = 1;
                                                break;
                                            }
                                            pnmax1 = ang - Math.PI / 3.0;
                                            if (pnmax1 > pnmax3)
                                                pnmax3 = pnmax1;
                                        }
                                    }
                                    if (jscs == 1)
                                        continue;
                                    // An accepted triple narrows the window to π/3 ± pnmax3, so a
                                    // later triple replaces it only if its worst deviation is no
                                    // larger; pnmax3 of 20 degrees leaves a window of 40 to 80
                                    // degrees.
                                    if (Math.PI / 3.0 + pnmax3 < pn)
                                        pn = Math.PI / 3.0 + pnmax3;
                                    if (Math.PI / 3.0 - pnmax3 > pnx)
                                        pnx = Math.PI / 3.0 - pnmax3;
                                    // The best triple so far is kept in ito, jto and nto while the
                                    // search goes on.
                                    ito = i1;
                                    jto = i2;
                                    nto = i3;
                                    pnmax3 = 0.0;
                                    //reset i1,i2
                                    i1 = jrnewtrg(i1, np, lp);
                                    if (i1 < 0)
                                        return 1;
                                    i2 = jrnewtrg(i1, np, lp);
                                    if (i2 < 0)
                                        return 1;
                                    i3 = jrnewtrg(i2, np, lp);
                                    if (i3 < 0)
                                        return 1;
                                }
                            }
                        }
                    }
                }
            }
            // store EruneTrangle
            i1 = ito;
            i2 = jto;
            i3 = nto;
            s1[i] = i1;
            s2[i] = i2;
            s3[i] = i3;
            // Clipping the middle point keeps it out of every later triple.
            lp[i2] = (-1);
            //reset i1,i2,i3
            if (i != ns - 1)
            {
                // The next window starts at the live point after the stored triangle's first
                // point, and this triple becomes the next pass's fallback.
                i1 = jrnewtrg(i1, np, lp);
                if (i1 < 0)
                    return 1;
                i2 = jrnewtrg(i1, np, lp);
                if (i2 < 0)
                    return 1;
                i3 = jrnewtrg(i2, np, lp);
                if (i3 < 0)
                    return 1;
                ito = i1;
                jto = i2;
                nto = i3;
            }
        }
        return 0;
    }

    /// <summary>
    /// Two-dimensional cross product of b−a and d−c: positive when d−c turns counterclockwise from
    /// b−a, zero when parallel; a (0,0), b (1,0), c (0,0), d (0,1) give 1.
    /// </summary>
    public static double jcal_vec2(double xa, double ya, double xb, double yb, double xc, double yc, double xd, double yd)
    {
        return (xb - xa) * (yd - yc) - (yb - ya) * (xd - xc);
    }

    /// <summary>
    /// Returns the next index after j, wrapping from n−1 to 0, whose flag in t is non-negative, or
    /// -1 when none is found before coming back to j; e.g. n 5, j 3 and t[4] = -1 give 0 if point 0
    /// is live.
    /// </summary>
    private static int jrnewtrg(int j, int n, int[] t)
    {
        int k1 = (j + 1);
        do
        {
            if (k1 == n)
                k1 = 0;
            if (t[k1] >= 0)
                return k1;
            k1 = k1 + 1;
        }
        while (k1 != j);
        return (-1);
    }

    /// <summary>
    /// Writes to kgdx the counterclockwise angle at point kstk1 from the direction to kstk3 to the
    /// direction to kstk2, in [0, 2π); returns 1 with angle 0 when kstk1 coincides with either
    /// other point.
    /// </summary>
    private static int jrkaku(int kstk1, int kstk2, int kstk3, double[] kx, double[] ky, out double kgdx)
    {
        double ddx, ddy, ddx1, ddy1, ddx2, ddy2;
        ddx = kx[kstk1];
        ddy = ky[kstk1];
        ddx1 = kx[kstk2];
        ddy1 = ky[kstk2];
        ddx2 = kx[kstk3];
        ddy2 = ky[kstk3];
        if ((ddx == ddx1 && ddy == ddy1) || (ddx == ddx2 && ddy == ddy2))
        {
            kgdx = 0.0;
            return 1;
        }
        // E.g. kstk1 (0,0), kstk2 (0,1), kstk3 (1,0) give π/2 − 0 = π/2; with kstk2 and kstk3
        // swapped the raw −π/2 becomes 3π/2 below.
        kgdx = Math.Atan2(ddy1 - ddy, ddx1 - ddx) - Math.Atan2(ddy2 - ddy, ddx2 - ddx);

        if (kgdx < 0.0)
        {
            kgdx = kgdx + 2 * Math.PI;
        }
        return 0;
    }

    /// <summary>
    /// Tests segment a→b against triangle v0, v1, v2; on a hit writes the crossing point to xp and
    /// returns true. parat is written whenever the segment reaches the plane, even when the
    /// crossing falls outside the triangle.
    /// </summary>
    public static bool detectIsIntersectedLineSegmentAndPolygon(Vector3d a, Vector3d b, Vector3d v0, Vector3d v1, Vector3d v2, ref Vector3d xp, ref double parat)
    {
        if (detectCollisionLineSegmentAndPlane(a, b, v0, v1, v2))
        {
            Vector3d p = calcIntersectionLineSegmentAndPlane(a, b, v0, v1, v2, ref parat);
            if (detectPointIsEnclosedByPolygon(p, v0, v1, v2)) {
                xp = p;
                return true;
            }
            else
            {
                return false;
            }
        }
        else
        {
            return false;
        }
    }

    /// <summary>
    /// Point-in-triangle test for a point on or near the triangle's plane: each edge's normal with
    /// the point must match the triangle's normal, which holds only on the inner side of all three
    /// edges, for either winding.
    /// </summary>
    public static bool detectPointIsEnclosedByPolygon(Vector3d p, Vector3d v0, Vector3d v1, Vector3d v2)
    {
        Vector3d triangleNormalVec = Vector3d.Normalize(Vector3d.Cross(v1 - v0, v2 - v1));
        Vector3d criterion01 = Vector3d.Normalize(Vector3d.Cross(v1 - v0, p - v1));
        Vector3d criterion12 = Vector3d.Normalize(Vector3d.Cross(v2 - v1, p - v2));
        Vector3d criterion20 = Vector3d.Normalize(Vector3d.Cross(v0 - v2, p - v0));

        // A dot product above 0.9999 counts as a match; a point outside an edge gives about −1 and
        // fails.
        if (1.0f - Vector3d.Dot(triangleNormalVec, criterion01) > 0.0001)
        {
            return false;
        }
        if (1.0f - Vector3d.Dot(triangleNormalVec, criterion12) > 0.0001)
        {
            return false;
        }
        if (1.0f - Vector3d.Dot(triangleNormalVec, criterion20) > 0.0001)
        {
            return false;
        }
        return true;
    }

    /// <summary>
    /// Returns where segment a→b meets the triangle's plane and writes its parameter to parat. With
    /// a and b on opposite sides the unsigned distances split the segment in proportion: a 2 above
    /// and b 6 below give t 0.25.
    /// </summary>
    public static Vector3d calcIntersectionLineSegmentAndPlane(Vector3d a, Vector3d b, Vector3d v0, Vector3d v1, Vector3d v2, ref double parat)
    {
        double distanceAP = calcDistancePointAndPlane(a, v0, v1, v2);
        double distanceBP = calcDistancePointAndPlane(b, v0, v1, v2);
        double t = distanceAP / (distanceAP + distanceBP);
        parat = t;
        return (b - a) * t + a;
    }

    /// <summary>
    /// Unsigned distance from p to the triangle's plane, using the unit normal and the centroid as
    /// a point on the plane.
    /// </summary>
    public static double calcDistancePointAndPlane(Vector3d p, Vector3d v0, Vector3d v1, Vector3d v2)
    {
        Vector3d triangleNormalVec = Vector3d.Normalize(Vector3d.Cross(v1 - v0, v2 - v1));
        Vector3d centerPosOfTriangle = (v0 + v1 + v2) / 3.0d;
        return Math.Abs(Vector3d.Dot(triangleNormalVec, (p - centerPosOfTriangle)));
    }


    /// <summary>
    /// True when a and b lie on opposite sides of the triangle's plane or on it; the product of
    /// signed distances may reach 1e-5, so points just off the plane on the same side also pass.
    /// </summary>
    public static bool detectCollisionLineSegmentAndPlane(Vector3d a, Vector3d b, Vector3d v0, Vector3d v1, Vector3d v2)
    {
        Vector3d triangleNormalVec = Vector3d.Normalize(Vector3d.Cross(v1 - v0, v2 - v1));
        Vector3d centerPosOfTriangle = (v0 + v1 + v2) / 3.0d;
        if (((Vector3d.Dot(a - centerPosOfTriangle, triangleNormalVec)) *
            (Vector3d.Dot(b - centerPosOfTriangle, triangleNormalVec))) <= 0.00001)
        {
            return true;
        }
        else
        {
            return false;
        }
    }


}
