Namespace IfcMaker
Partial Public Class RCForm
    Inherits Form

    ''' <summary>
    ''' Each group is flagged RequiredInput when either checked value is zero, otherwise reset to
    ''' None, so rerunning this clears flags set by an earlier call.
    ''' </summary>
    Public Sub checkHanti()
        If RCData.hr.hh.jo.hhb.jhpk.jp = 0 Or RCData.hr.hh.jo.hhb.jhpk.jra = 0 Then
            RCData.hr.hh.jo.hhb.jhpk.jk = ErrorType.RequiredInput
        Else
            RCData.hr.hh.jo.hhb.jhpk.jk = ErrorType.None
        End If

        If RCData.hr.hh.jo.hhb.jhrak.jp = 0 Or RCData.hr.hh.jo.hhb.jhrak.jra = 0 Then
            RCData.hr.hh.jo.hhb.jhrak.jk = ErrorType.RequiredInput
        Else
            RCData.hr.hh.jo.hhb.jhrak.jk = ErrorType.None
        End If

        If RCData.hr.hh.jo.hhb.jkk.jp = 0 Or RCData.hr.hh.jo.hhb.jkk.jra = 0 Then
            RCData.hr.hh.jo.hhb.jkk.jk = ErrorType.RequiredInput
        Else
            RCData.hr.hh.jo.hhb.jkk.jk = ErrorType.None
        End If
    End Sub
    ''' <summary>
    ''' Joints (a, b) run over the beams in X order (sea edge, hra beams, land edge) and in Y order (left
    ''' edge, hp beams, right edge). Corner k (0 ls, 1 rs, 2 lg, 3 rg) of a joint is c where the faces
    ''' meet, p on the X-side beam face (jl/jr from c) and ra on the Y-side beam face (js/jg from c).
    ''' whz gets the interior joints, jhz the four corners of each slab panel, and each panel corner
    ''' gets its joint part (接合部) and, where the panel's flag is set, the haunches under the slab.
    ''' </summary>
    Public Sub createHanti()
        Dim rck As RCKihon = RCData.rck, hh As HariH = RCData.hr.hh, LU As Double = PltParts.LengthUnit
        Dim XB As New List(Of HariLine3D), YB As New List(Of HariLine3D)
        XB.Add(khral3D(0)) : XB.AddRange(hral3D) : XB.Add(khral3D(1))
        YB.Add(khpl3D(0)) : YB.AddRange(hpl3D) : YB.Add(khpl3D(1))
        Dim na As Integer = rck.hrac + 1, nb As Integer = rck.hpc + 1
        ' WZ: p, ra, the bottoms of the X-side (pz) and Y-side (raz) beams, jk. CZ: c and the slab bottom.
        Dim WZ(na, nb, 3) As WHZElement, CZ(na, nb, 3) As XYZElement
        Dim hz As New HZahyou, h(3) As Double, g(3) As Double
        For a = 0 To na
            For b = 0 To nb
                CalTool.han_ktn(YB(b), XB(a), hz)
                Dim e As New HariHJE2
                If a > 0 And a < na And b > 0 And b < nb Then
                    e = hh.jhh.hha.jhra(a - 1).jhe(If(hh.jhh.hhaSW = 0, 0, b - 1))
                Else
                    ' Joints with the edge beams take the basic sizes; their jk is checkHanti's flag (2: none).
                    Dim e1 As HariHJE1 = If(a > 0 And a < na, hh.jo.hhb.jhrak, If(b > 0 And b < nb, hh.jo.hhb.jhpk, hh.jo.hhb.jkk))
                    e.js = e1.jp : e.jg = e1.jp : e.jl = e1.jra : e.jr = e1.jra : e.jk = e1.jk
                End If
                For k = 0 To 3
                    Dim cx As Double = {hz.lsx, hz.rsx, hz.lgx, hz.rgx}(k), cy As Double = {hz.lsy, hz.rsy, hz.lgy, hz.rgy}(k)
                    CalTool.han_ktn3(XB(a), New Line(cy, -99999, cy, 99999), 1, h)
                    CalTool.han_ktn3(YB(b), New Line(cx, -99999, cx, 99999), 0, g)
                    CZ(a, b, k) = New XYZElement(cx, cy, h(2 * (k \ 2)))
                    WZ(a, b, k) = New WHZElement(cx, cy + If(k Mod 2 = 0, e.jl, -e.jr), h(2 * (k \ 2) + 1), cx + If(k < 2, -e.js, e.jg), cy, g(2 * (k Mod 2) + 1), e.jk)
                Next
            Next
        Next
        For i = 0 To rck.hrac - 1
            For j = 0 To rck.hpc - 1
                For k = 0 To 3
                    whz(i)(j)(k) = WZ(i + 1, j + 1, k)
                Next
            Next
        Next

        Dim v = Function(x As Double, y As Double, z As Double)
                    Dim gr As Double
                    CalTool.cal_grad(0, x, rck.js, gr)
                    Return New OpenTK.Vector3d(x / LU, y / LU, (z + gr) / LU)
                End Function
        Dim add = Sub(el As ElementInfo, ly As CLayer)
                      el.layerNo = ly.No : el.cR = -1 : el.cG = -1 : el.cB = -1 : el.cA = 1
                      PltParts.Item.Add(el)
                  End Sub
        ' The first ring's face must point away from the second ring, as back faces are culled.
        Dim prism = Sub(r0 As List(Of OpenTK.Vector3d), r1 As List(Of OpenTK.Vector3d), ly As CLayer)
                        If OpenTK.Vector3d.Dot(OpenTK.Vector3d.Cross(r0(1) - r0(0), r0(2) - r0(1)), r1(0) - r0(0)) > 0 Then r0.Reverse() : r1.Reverse()
                        Dim sl As New CPrism34
                        sl.nPnt = r0.Count * 2 : sl.mPnt = r0.Count
                        For q = 0 To r0.Count - 1 : sl.Pnt(q) = r0(q) : sl.Pnt(q + r0.Count) = r1(q) : Next
                        add(sl, ly)
                    End Sub
        Dim hasX = Function(a As Integer) Math.Abs(XB(a).tlsl(0).x1 - XB(a).trgl(0).x1) > EPS
        Dim hasY = Function(b As Integer) Math.Abs(YB(b).tlsl(0).y1 - YB(b).trgl(0).y1) > EPS
        Dim hra As HariHHE2 = hh.hh.hhb.hra, hp As HariHHE2 = hh.hh.hhb.hp, hi As HariHHI = hh.hh.hhi

        For a = 0 To rck.hrac
            For b = 0 To rck.hpc
                ' Panel corner k is corner 3 - k of joint (a + k \ 2, b + k Mod 2).
                Dim w(3) As WHZElement, c(3) As XYZElement
                For k = 0 To 3
                    w(k) = WZ(a + k \ 2, b + k Mod 2, 3 - k)
                    c(k) = CZ(a + k \ 2, b + k Mod 2, 3 - k)
                    jhz(a)(b)(k) = New JHZElement(w(k).px, w(k).py, w(k).rax, w(k).ray, w(k).jk)
                Next
                If c(2).X - c(0).X < EPS Or c(0).Y - c(1).Y < EPS Then Continue For
                Dim edgeA As Boolean = (a = 0 Or a = rck.hrac), edgeB As Boolean = (b = 0 Or b = rck.hpc)
                Dim flag As Integer = If(edgeA And edgeB, hi.h4, If(a = 0, hi.hs, If(a = rck.hrac, hi.hg, If(b = 0, hi.hl, If(b = rck.hpc, hi.hr, hi.hi)))))
                Dim han As Boolean = flag = 1 And hra.hw > EPS And hra.hh > EPS And hp.hw > EPS And hp.hh > EPS
                For k = 0 To 3
                    If Not (hasX(a + k \ 2) And hasY(b + k Mod 2) And w(k).jk < 2 And Math.Abs(w(k).py - c(k).Y) > EPS And Math.Abs(w(k).rax - c(k).X) > EPS) Then Continue For
                    ' 接合部: triangle c, p, ra (△) or the rectangle through Q = (rax, py), from the higher beam bottom to the slab.
                    Dim pl As New List(Of XYZElement) From {c(k), New XYZElement(w(k).px, w(k).py, 0)}
                    If w(k).jk = 1 Then pl.Add(New XYZElement(w(k).rax, w(k).py, 0))
                    pl.Add(New XYZElement(w(k).rax, w(k).ray, 0))
                    prism(pl.Select(Function(q) v(q.X, q.Y, c(k).Z)).ToList(), pl.Select(Function(q) v(q.X, q.Y, Math.Max(w(k).pz, w(k).raz))).ToList(), layerSETU)
                    If Not han Then Continue For
                    ' Corner of the haunches: the joint face p-ra slopes up to Q (四角すい) or a triangle p, Q, ra hh deep (三角柱).
                    Dim zt As Double = c(k).Z, zl As Double = c(k).Z - hp.hh
                    If hh.hh.chk = 0 Then
                        Dim pm As New CPyramid4
                        Dim bs As New List(Of OpenTK.Vector3d) From {v(w(k).px, w(k).py, zt), v(w(k).rax, w(k).ray, zt), v(w(k).rax, w(k).ray, zl), v(w(k).px, w(k).py, zl)}
                        pm.pnt(4) = v(w(k).rax, w(k).py, zt)
                        If OpenTK.Vector3d.Dot(OpenTK.Vector3d.Cross(bs(1) - bs(0), bs(2) - bs(1)), pm.pnt(4) - bs(0)) > 0 Then bs.Reverse()
                        For q = 0 To 3 : pm.pnt(q) = bs(q) : Next
                        add(pm, layerHAN)
                    Else
                        Dim tri As New List(Of XYZElement) From {New XYZElement(w(k).px, w(k).py, 0), New XYZElement(w(k).rax, w(k).py, 0), New XYZElement(w(k).rax, w(k).ray, 0)}
                        prism(tri.Select(Function(q) v(q.X, q.Y, zt)).ToList(), tri.Select(Function(q) v(q.X, q.Y, zl)).ToList(), layerHAN)
                    End If
                Next
                If Not han Then Continue For
                ' Haunches along the sea and land faces (swept along Y) between the p points of the panel corners.
                For s = 0 To 1
                    If Not hasX(a + s) Or w(2 * s).py - w(2 * s + 1).py < EPS Then Continue For
                    Dim xf As Double = c(2 * s).X, zt As Double = c(2 * s).Z, sg As Integer = 1 - 2 * s
                    Dim sw As New CSwept34
                    sw.nPnt = 3
                    sw.Pnt(0) = v(xf, w(2 * s + 1).py, zt - hra.hh)
                    sw.Pnt(1 + s) = v(xf + sg * hra.hw, w(2 * s + 1).py, zt)
                    sw.Pnt(2 - s) = v(xf, w(2 * s + 1).py, zt)
                    sw.length = (w(2 * s).py - w(2 * s + 1).py) / LU
                    sw.hk = Houkou.xz_y
                    add(sw, layerHAN)
                Next
                ' Haunches along the left and right faces (prisms, following the slope) between the ra points.
                For s = 0 To 1
                    If Not hasY(b + s) Or w(2 + s).rax - w(s).rax < EPS Then Continue For
                    Dim yf As Double = c(s).Y, zt As Double = c(s).Z, sg As Integer = 2 * s - 1
                    Dim r0 As New List(Of OpenTK.Vector3d), r1 As New List(Of OpenTK.Vector3d)
                    For Each x In {w(s).rax, w(2 + s).rax}
                        Dim r = If(x = w(s).rax, r0, r1)
                        r.Add(v(x, yf, zt - hp.hh)) : r.Add(v(x, yf + sg * hp.hw, zt)) : r.Add(v(x, yf, zt))
                    Next
                    prism(r0, r1, layerHAN)
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' RCData.Hr.hantiData.HantiWH => Hr.HantiRect.Myセット
    ''' </summary>
    Public Sub copyHantiWH()
        ' Overwrites whatever width and height hra held before with the values from hp.
        RCData.hr.hh.hh.hhb.hra.hw = RCData.hr.hh.hh.hhb.hp.hw
        RCData.hr.hh.hh.hhb.hra.hh = RCData.hr.hh.hh.hhb.hp.hh
    End Sub
End Class
End Namespace
