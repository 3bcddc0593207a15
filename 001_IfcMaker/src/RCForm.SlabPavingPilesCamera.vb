' Builds the 3D solids of a reinforced-concrete model and sets up the OpenGL camera that views
' them. Slab layers, pavement and the side strip are added as four-point xz profiles swept along y
' (CSwept34), and piles as hollow tubes (CSweptC), all appended to PltParts.Item in
' PltParts.LengthUnit units. These builders read dimensions from RCData, and createKui reads the
' kx, ky, kz values that createKZahyou writes into RCData.ki.kp.kpe. setSyobanS and setSyobanE
' must bracket the work that should see the base thickness, because setSyobanE restores from the
' list setSyobanS fills. DataCheck fills the bounding box that cameraPos_init uses, and the
' projection and model-view setters build the GL matrices from cameraPos, targetPos and FarLength.
Imports OpenTK
Imports OpenTK.Graphics.OpenGL
Imports System.Math

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds up to five slab prisms whose plan areas together tile the rectangle 0..jw by 0..jl:
    ''' full-length strips 0..sX and gX..jw, and a middle band sX..gX split in y into 0..rY, rY..lY
    ''' and lY..jl. A piece is skipped when its thickness field is 0 or less. Each profile has its
    ''' top at jt - pvm, directly under the pavement, and its bottom lower by that piece's
    ''' thickness, plus the cross-slope offset at each x.
    ''' </summary>
    Public Sub createSyoban()


        ' The inner piece covers x sX..gX and y rY..lY.
        If RCData.sb.inside > 0 Then

            Dim grad1, grad2 As Double

            ' cal_grad returns in its last argument the height offset from x = 0 to the given x at
            ' slope js. That offset is added to both the top and bottom z at that x, so the
            ' profile follows the cross slope.
            CalTool.cal_grad(0, sX, RCData.rck.js, grad1)
            CalTool.cal_grad(0, gX, RCData.rck.js, grad2)

            Dim csc As New CSwept34
            csc.nPnt = 4
            csc.Pnt(0).X = sX / PltParts.LengthUnit
            csc.Pnt(0).Y = rY / PltParts.LengthUnit
            ' Example: jt=5000, pvm=100, inside=300, grad1=20 gives a bottom z of 5000-400+20=4620
            ' and a top z of 4920 at point 3, before division by LengthUnit.
            csc.Pnt(0).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.inside) + grad1) / PltParts.LengthUnit

            csc.Pnt(1).X = gX / PltParts.LengthUnit
            csc.Pnt(1).Y = rY / PltParts.LengthUnit
            csc.Pnt(1).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.inside) + grad2) / PltParts.LengthUnit

            csc.Pnt(2).X = gX / PltParts.LengthUnit
            csc.Pnt(2).Y = rY / PltParts.LengthUnit
            csc.Pnt(2).Z = (RCData.rch.jt - RCData.rck.pvm + grad2) / PltParts.LengthUnit

            csc.Pnt(3).X = sX / PltParts.LengthUnit
            csc.Pnt(3).Y = rY / PltParts.LengthUnit
            csc.Pnt(3).Z = (RCData.rch.jt - RCData.rck.pvm + grad1) / PltParts.LengthUnit

            ' The profile lies in the plane y = rY, so the sweep length lY - rY carries it to y =
            ' lY.
            csc.length = (lY - rY) / PltParts.LengthUnit
            csc.hk = Houkou.xz_y
            csc.LayerNo = layerS.No

            ' All builders store -1 in the colour fields with alpha 1. Only the lower pile tube in
            ' createKui sets explicit RGB values.
            csc.cR = -1
            csc.cG = -1
            csc.cB = -1
            csc.cA = 1

            PltParts.Item.Add(csc)

        End If


        ' Left edge strip, x 0..sX, full length 0..jl.
        If RCData.sb.edgeRAS > 0 Then

            Dim grad1 As Double

            CalTool.cal_grad(0, sX, RCData.rck.js, grad1)

            Dim csc As New CSwept34
            csc.nPnt = 4
            csc.Pnt(0).X = 0
            csc.Pnt(0).Y = 0
            ' At x = 0 no gradient term is added, so the slope offset is measured from this edge.
            csc.Pnt(0).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.edgeRAS)) / PltParts.LengthUnit


            csc.Pnt(1).X = sX / PltParts.LengthUnit
            csc.Pnt(1).Y = 0
            csc.Pnt(1).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.edgeRAS) + grad1) / PltParts.LengthUnit

            csc.Pnt(2).X = sX / PltParts.LengthUnit
            csc.Pnt(2).Y = 0
            csc.Pnt(2).Z = (RCData.rch.jt - RCData.rck.pvm + grad1) / PltParts.LengthUnit

            csc.Pnt(3).X = 0
            csc.Pnt(3).Y = 0
            csc.Pnt(3).Z = (RCData.rch.jt - RCData.rck.pvm) / PltParts.LengthUnit

            csc.length = RCData.rck.jl / PltParts.LengthUnit
            csc.hk = Houkou.xz_y
            csc.LayerNo = layerS.No

            csc.cR = -1
            csc.cG = -1
            csc.cB = -1
            csc.cA = 1
            PltParts.Item.Add(csc)

        End If

        ' Right edge strip, x gX..jw, full length 0..jl.
        If RCData.sb.edgeRAG > 0 Then

            Dim grad1, grad2 As Double

            CalTool.cal_grad(0, gX, RCData.rck.js, grad1)
            ' grad2 is the slope offset at the full width jw, which is the far corner of this
            ' strip.
            CalTool.cal_grad(0, RCData.rck.jw, RCData.rck.js, grad2)

            Dim csc As New CSwept34
            csc.nPnt = 4
            csc.Pnt(0).X = gX / PltParts.LengthUnit
            csc.Pnt(0).Y = 0
            csc.Pnt(0).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.edgeRAG) + grad1) / PltParts.LengthUnit


            csc.Pnt(1).X = RCData.rck.jw / PltParts.LengthUnit
            csc.Pnt(1).Y = 0
            csc.Pnt(1).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.edgeRAG) + grad2) / PltParts.LengthUnit

            csc.Pnt(2).X = RCData.rck.jw / PltParts.LengthUnit
            csc.Pnt(2).Y = 0
            csc.Pnt(2).Z = (RCData.rch.jt - RCData.rck.pvm + grad2) / PltParts.LengthUnit

            csc.Pnt(3).X = gX / PltParts.LengthUnit
            csc.Pnt(3).Y = 0
            csc.Pnt(3).Z = (RCData.rch.jt - RCData.rck.pvm + grad1) / PltParts.LengthUnit

            csc.length = RCData.rck.jl / PltParts.LengthUnit
            csc.hk = Houkou.xz_y
            csc.LayerNo = layerS.No

            csc.cR = -1
            csc.cG = -1
            csc.cB = -1
            csc.cA = 1
            PltParts.Item.Add(csc)

        End If

        ' Middle band beyond the inner piece, y lY..jl.
        If RCData.sb.edgePL > 0 Then

            Dim grad1, grad2 As Double

            CalTool.cal_grad(0, sX, RCData.rck.js, grad1)
            CalTool.cal_grad(0, gX, RCData.rck.js, grad2)

            Dim csc As New CSwept34
            csc.nPnt = 4
            csc.Pnt(0).X = sX / PltParts.LengthUnit
            csc.Pnt(0).Y = lY / PltParts.LengthUnit
            csc.Pnt(0).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.edgePL) + grad1) / PltParts.LengthUnit


            csc.Pnt(1).X = gX / PltParts.LengthUnit
            csc.Pnt(1).Y = lY / PltParts.LengthUnit
            csc.Pnt(1).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.edgePL) + grad2) / PltParts.LengthUnit

            csc.Pnt(2).X = gX / PltParts.LengthUnit
            csc.Pnt(2).Y = lY / PltParts.LengthUnit
            csc.Pnt(2).Z = (RCData.rch.jt - RCData.rck.pvm + grad2) / PltParts.LengthUnit

            csc.Pnt(3).X = sX / PltParts.LengthUnit
            csc.Pnt(3).Y = lY / PltParts.LengthUnit
            csc.Pnt(3).Z = (RCData.rch.jt - RCData.rck.pvm + grad1) / PltParts.LengthUnit

            ' Starts at y = lY and runs to the end jl, so its length is jl - lY.
            csc.length = (RCData.rck.jl - lY) / PltParts.LengthUnit
            csc.hk = Houkou.xz_y
            csc.LayerNo = layerS.No
            csc.cR = -1
            csc.cG = -1
            csc.cB = -1
            csc.cA = 1
            PltParts.Item.Add(csc)

        End If


        ' Middle band before the inner piece, y 0..rY. Its sweep length is rY, starting from y =
        ' 0.
        If RCData.sb.edgePR > 0 Then

            Dim grad1, grad2 As Double

            CalTool.cal_grad(0, sX, RCData.rck.js, grad1)
            CalTool.cal_grad(0, gX, RCData.rck.js, grad2)

            Dim csc As New CSwept34
            csc.nPnt = 4
            csc.Pnt(0).X = sX / PltParts.LengthUnit
            csc.Pnt(0).Y = 0
            csc.Pnt(0).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.edgePR) + grad1) / PltParts.LengthUnit


            csc.Pnt(1).X = gX / PltParts.LengthUnit
            csc.Pnt(1).Y = 0
            csc.Pnt(1).Z = (RCData.rch.jt - (RCData.rck.pvm + RCData.sb.edgePR) + grad2) / PltParts.LengthUnit

            csc.Pnt(2).X = gX / PltParts.LengthUnit
            csc.Pnt(2).Y = 0
            csc.Pnt(2).Z = (RCData.rch.jt - RCData.rck.pvm + grad2) / PltParts.LengthUnit

            csc.Pnt(3).X = sX / PltParts.LengthUnit
            csc.Pnt(3).Y = 0
            csc.Pnt(3).Z = (RCData.rch.jt - RCData.rck.pvm + grad1) / PltParts.LengthUnit

            csc.length = rY / PltParts.LengthUnit
            csc.hk = Houkou.xz_y
            csc.LayerNo = layerS.No
            csc.cR = -1
            csc.cG = -1
            csc.cB = -1
            csc.cA = 1
            PltParts.Item.Add(csc)

        End If


    End Sub

    ''' <summary>
    ''' Saves the five piece thicknesses into syl in a fixed order, indexes 0..4, so setSyobanE can
    ''' restore them. When sSW is 0, every piece is then overwritten with sb.base.
    ''' </summary>
    Public Sub setSyobanS()

        ' A new list is made on each call, so a second call without setSyobanE in between saves
        ' the overwritten values.
        syl = New List(Of Double)
        syl.Add(RCData.sb.inside)
        syl.Add(RCData.sb.edgeRAS)
        syl.Add(RCData.sb.edgeRAG)
        syl.Add(RCData.sb.edgePL)
        syl.Add(RCData.sb.edgePR)

        If RCData.sb.sSW = 0 Then '書面図と同じ
            RCData.sb.inside = RCData.sb.base
            RCData.sb.edgeRAS = RCData.sb.base
            RCData.sb.edgeRAG = RCData.sb.base
            RCData.sb.edgePL = RCData.sb.base
            RCData.sb.edgePR = RCData.sb.base
        End If

    End Sub

    ''' <summary>
    ''' Restores the saved thicknesses using the same index order. It requires a prior setSyobanS,
    ''' since syl is only filled there.
    ''' </summary>
    Public Sub setSyobanE()

        If RCData.sb.sSW = 0 Then '書面図と同じ
            RCData.sb.inside = syl(0)
            RCData.sb.edgeRAS = syl(1)
            RCData.sb.edgeRAG = syl(2)
            RCData.sb.edgePL = syl(3)
            RCData.sb.edgePR = syl(4)
        End If

    End Sub

    ''' <summary>
    ''' Pavement layer across the full width 0..jw and length jl, from jt - pvm up to jt. The right
    ''' side is raised by the slope offset at jw. It is skipped when pvm is 0 or less.
    ''' </summary>
    Public Sub createPV()

        If RCData.rck.pvm <= 0 Then
            Exit Sub
        End If

        Dim grad1 As Double
        CalTool.cal_grad(0, RCData.rck.jw, RCData.rck.js, grad1)

        Dim csc As New CSwept34
        csc.nPnt = 4
        csc.Pnt(0).X = 0
        csc.Pnt(0).Y = 0
        csc.Pnt(0).Z = (RCData.rch.jt - RCData.rck.pvm) / PltParts.LengthUnit

        csc.Pnt(1).X = RCData.rck.jw / PltParts.LengthUnit
        csc.Pnt(1).Y = 0
        csc.Pnt(1).Z = (RCData.rch.jt - RCData.rck.pvm + grad1) / PltParts.LengthUnit

        csc.Pnt(2).X = RCData.rck.jw / PltParts.LengthUnit
        csc.Pnt(2).Y = 0
        ' Top edge at x = jw: jt plus grad1.
        csc.Pnt(2).Z = (RCData.rch.jt + grad1) / PltParts.LengthUnit

        csc.Pnt(3).X = 0
        csc.Pnt(3).Y = 0
        csc.Pnt(3).Z = (RCData.rch.jt) / PltParts.LengthUnit

        csc.length = RCData.rck.jl / PltParts.LengthUnit
        csc.hk = Houkou.xz_y
        csc.LayerNo = layerPV.No
        csc.cR = -1
        csc.cG = -1
        csc.cB = -1
        csc.cA = 1
        PltParts.Item.Add(csc)

    End Sub

    '===========================================================================================

    Public Sub createHO()

        ' Side strip beyond the main width, x jw..jw+how, of thickness ho under a pavement of
        ' thickness pvmho. It is skipped when either ho or how is 0 or less.
        If RCData.rck.ho <= 0 Or RCData.rck.how <= 0 Then
            Exit Sub
        End If

        Dim grad1, grad2 As Double

        CalTool.cal_grad(0, RCData.rck.jw, RCData.rck.js, grad1)
        ' The strip has its own slope hos measured from x = jw. Its outer z therefore carries
        ' grad1 (the main slope up to jw) plus grad2 (its own slope over the width how).
        CalTool.cal_grad(RCData.rck.jw, RCData.rck.jw + RCData.rck.how, RCData.rck.hos, grad2)

        Dim csc As New CSwept34
        csc.nPnt = 4
        csc.Pnt(0).X = RCData.rck.jw / PltParts.LengthUnit
        csc.Pnt(0).Y = 0
        csc.Pnt(0).Z = (RCData.rch.jt - (RCData.rck.ho + RCData.rck.pvmho) + grad1) / PltParts.LengthUnit

        csc.Pnt(1).X = (RCData.rck.how + RCData.rck.jw) / PltParts.LengthUnit
        csc.Pnt(1).Y = 0
        ' Example: jt=5000, ho=200, pvmho=50, grad1=20, grad2=10 gives an outer bottom z of
        ' 5000-250+30=4780.
        csc.Pnt(1).Z = (RCData.rch.jt - (RCData.rck.ho + RCData.rck.pvmho) + grad1 + grad2) / PltParts.LengthUnit

        csc.Pnt(2).X = (RCData.rck.how + RCData.rck.jw) / PltParts.LengthUnit
        csc.Pnt(2).Y = 0
        csc.Pnt(2).Z = (RCData.rch.jt - RCData.rck.pvmho + grad1 + grad2) / PltParts.LengthUnit

        csc.Pnt(3).X = RCData.rck.jw / PltParts.LengthUnit
        csc.Pnt(3).Y = 0
        csc.Pnt(3).Z = (RCData.rch.jt - RCData.rck.pvmho + grad1) / PltParts.LengthUnit

        csc.length = RCData.rck.jl / PltParts.LengthUnit
        csc.hk = Houkou.xz_y
        csc.LayerNo = layerHO.No
        csc.cR = -1
        csc.cG = -1
        csc.cB = -1
        csc.cA = 1
        PltParts.Item.Add(csc)

    End Sub

    '===========================================================================================

    Public Sub createPVHO()

        ' Pavement on the side strip, from jt - pvmho up to jt. It uses the same two-part slope as
        ' createHO, so it sits directly on that strip.
        If RCData.rck.pvmho <= 0 Or RCData.rck.how <= 0 Then
            Exit Sub
        End If

        Dim grad1, grad2 As Double

        CalTool.cal_grad(0, RCData.rck.jw, RCData.rck.js, grad1)
        CalTool.cal_grad(RCData.rck.jw, RCData.rck.jw + RCData.rck.how, RCData.rck.hos, grad2)

        Dim csc As New CSwept34
        csc.nPnt = 4
        csc.Pnt(0).X = RCData.rck.jw / PltParts.LengthUnit
        csc.Pnt(0).Y = 0
        csc.Pnt(0).Z = (RCData.rch.jt - RCData.rck.pvmho + grad1) / PltParts.LengthUnit

        csc.Pnt(1).X = (RCData.rck.how + RCData.rck.jw) / PltParts.LengthUnit
        csc.Pnt(1).Y = 0
        csc.Pnt(1).Z = (RCData.rch.jt - RCData.rck.pvmho + grad1 + grad2) / PltParts.LengthUnit

        csc.Pnt(2).X = (RCData.rck.how + RCData.rck.jw) / PltParts.LengthUnit
        csc.Pnt(2).Y = 0 / PltParts.LengthUnit
        ' The top reaches jt itself plus both slope offsets.
        csc.Pnt(2).Z = (RCData.rch.jt + grad1 + grad2) / PltParts.LengthUnit

        csc.Pnt(3).X = RCData.rck.jw / PltParts.LengthUnit
        csc.Pnt(3).Y = 0 / PltParts.LengthUnit
        csc.Pnt(3).Z = (RCData.rch.jt + grad1) / PltParts.LengthUnit

        csc.length = RCData.rck.jl / PltParts.LengthUnit
        csc.hk = Houkou.xz_y
        csc.LayerNo = layerPVHO.No
        csc.cR = -1
        csc.cG = -1
        csc.cB = -1
        csc.cA = 1

        PltParts.Item.Add(csc)

    End Sub


    ''' <summary>
    ''' For each y pitch line and each x pitch line it builds two segments and passes them to
    ''' jcal_ktn, which returns an intersection point in xc, yc.
    ''' </summary>
    Public Sub createKXYZahyou()
        'kpc方向
        Dim srny As Double = 0
        ' kip holds kpc y pitches, accumulated so each line lies at the running total measured
        ' back from jl. Example: jl=10000, kip={2000,3000} gives lines at y=8000 and y=5000.
        For knasc As Integer = 0 To RCData.rck.kpc - 1
            srny += RCData.rck.kip(knasc)
            Dim srny2 As Double = RCData.rck.jl - srny
            Dim csL As New Line(0, srny2, RCData.rck.jw, srny2)
            'krac方向
            Dim srnx As Double = 0
            ' kira holds krac x pitches, accumulated from x = 0. Each line spans the full length
            ' 0..jl.
            For kracs As Integer = 0 To RCData.rck.krac - 1
                srnx += RCData.rck.kira(kracs)
                Dim csL2 As New Line(srnx, 0, srnx, RCData.rck.jl)

                Dim xc As Double = 0
                Dim yc As Double = 0
                CalTool.jcal_ktn(csL.x1, csL.y1, csL.x2, csL.y2, csL2.x1, csL2.y1, csL2.x2, csL2.y2, xc, yc)

            Next kracs
        Next knasc

    End Sub

    Public Sub createKZZahyou()

    End Sub

    ''' <summary>
    ''' Sets each pile's head coordinates in both RCData.ki.kp.kpe(i) and KuiA(i). x comes from the
    ''' HariL entry selected by Bno, and y from the HariB entry selected by Lno.
    ''' </summary>
    Public Sub createKZahyou()

        Dim zahyou As Double = 0
        Dim zsa As Double = 0

        For i As Integer = 0 To cntAllKui - 1
            ' The head z is the crown height minus the slab base thickness, pavement thickness and
            ' that HariL entry's H, then raised by the slope offset at the pile's x. It uses
            ' sb.base, not the per-piece thicknesses. Example: jt=5000, base=300, pvm=100, H=1200,
            ' offset 20 gives 3420.
            zahyou = RCData.rch.jt - RCData.sb.base - RCData.rck.pvm - HariL(KuiA(i).Bno).H
            CalTool.cal_grad_simple(0, HariL(KuiA(i).Bno).x, RCData.rck.js, zsa)
            zahyou += zsa

            ' Each value goes through CalMarume.marume with 3, so kpe and KuiA receive the same
            ' rounded numbers.
            RCData.ki.kp.kpe(i).kx = CalMarume.marume(HariL(KuiA(i).Bno).x, 3)
            RCData.ki.kp.kpe(i).ky = CalMarume.marume(HariB(KuiA(i).Lno).y, 3)
            RCData.ki.kp.kpe(i).kz = CalMarume.marume(zahyou, 3)

            KuiA(i).x = CalMarume.marume(HariL(KuiA(i).Bno).x, 3)
            KuiA(i).y = CalMarume.marume(HariB(KuiA(i).Lno).y, 3)
            KuiA(i).z = CalMarume.marume(zahyou, 3)

        Next
    End Sub

    '===========================================================================================
    'kui
    '===========================================================================================

    Public Sub createKui()

        '================================================================================
        Dim csc As CSweptC
        ' Each kpe entry becomes one tube, or two tubes when kjl > 0. Tube ends are computed in
        ' model units, then divided by LengthUnit.
        For ia As Integer = 0 To RCData.ki.kp.kpe.Count - 1
            Dim a_p1x, a_p1y, a_p1z As Double
            Dim a_p2x, a_p2y, a_p2z As Double

            ' When kps is 0 the tube starts at the head (kx,ky,kz). Otherwise p2 is a point kbl
            ' above the head, rotated about the head by kia in the xz plane and then by kiad in
            ' the xy plane.
            If RCData.ki.kp.kpe(ia).kps = 0 Then
                a_p1x = RCData.ki.kp.kpe(ia).kx
                a_p1y = RCData.ki.kp.kpe(ia).ky
                a_p1z = RCData.ki.kp.kpe(ia).kz

                a_p2x = 0
                a_p2y = 0
                a_p2z = 0
            Else
                a_p1x = RCData.ki.kp.kpe(ia).kx
                a_p1y = RCData.ki.kp.kpe(ia).ky
                a_p1z = RCData.ki.kp.kpe(ia).kz

                a_p2x = RCData.ki.kp.kpe(ia).kx
                a_p2y = RCData.ki.kp.kpe(ia).ky
                a_p2z = RCData.ki.kp.kpe(ia).kz + RCData.ki.kp.kpe(ia).kbl
                CalTool.XZRotate(a_p1x, a_p1z, a_p2x, a_p2z, RCData.ki.kp.kpe(ia).kia)
                CalTool.XYRotate(a_p1x, a_p1y, a_p2x, a_p2y, RCData.ki.kp.kpe(ia).kiad)
            End If

            '---------------------------------------------------------------------------------
            If RCData.ki.kp.kpe(ia).kjl > 0 Then
                Dim a_p3x, a_p3y, a_p3z As Double

                ' The joint point p3 lies kjl below the start level. The start level is kz when
                ' kps is 0, and kz + kbl otherwise.
                If RCData.ki.kp.kpe(ia).kps = 0 Then
                    a_p3x = RCData.ki.kp.kpe(ia).kx
                    a_p3y = RCData.ki.kp.kpe(ia).ky
                    a_p3z = RCData.ki.kp.kpe(ia).kz - RCData.ki.kp.kpe(ia).kjl
                Else
                    a_p3x = RCData.ki.kp.kpe(ia).kx
                    a_p3y = RCData.ki.kp.kpe(ia).ky
                    ' Example: kz=3000, kbl=500, kjl=4000 gives p3z=-500 before rotation. The same
                    ' data with kps=0 gives -1000.
                    a_p3z = RCData.ki.kp.kpe(ia).kz + RCData.ki.kp.kpe(ia).kbl - RCData.ki.kp.kpe(ia).kjl
                End If
                ' p3, p4 and p5 are rotated about the head p1 whatever kps is, so the inclination
                ' applies in both cases.
                CalTool.XZRotate(a_p1x, a_p1z, a_p3x, a_p3z, RCData.ki.kp.kpe(ia).kia)
                CalTool.XYRotate(a_p1x, a_p1y, a_p3x, a_p3y, RCData.ki.kp.kpe(ia).kiad)


                Dim a_p4x, a_p4y, a_p4z As Double

                If RCData.ki.kp.kpe(ia).kps = 0 Then
                    a_p4x = RCData.ki.kp.kpe(ia).kx
                    a_p4y = RCData.ki.kp.kpe(ia).ky
                    ' p4 is the tip, kl below the start level, so kl is the whole pile length and
                    ' kl - kjl is the lower part.
                    a_p4z = RCData.ki.kp.kpe(ia).kz - RCData.ki.kp.kpe(ia).kl
                Else
                    a_p4x = RCData.ki.kp.kpe(ia).kx
                    a_p4y = RCData.ki.kp.kpe(ia).ky
                    a_p4z = RCData.ki.kp.kpe(ia).kz + RCData.ki.kp.kpe(ia).kbl - RCData.ki.kp.kpe(ia).kl
                End If
                CalTool.XZRotate(a_p1x, a_p1z, a_p4x, a_p4z, RCData.ki.kp.kpe(ia).kia)
                CalTool.XYRotate(a_p1x, a_p1y, a_p4x, a_p4y, RCData.ki.kp.kpe(ia).kiad)

                ' p1 is replaced only after all rotations used it as the pivot. Only kps = 1 moves
                ' the start to p2. Other nonzero values add kbl to the depths but keep the head as
                ' start.
                If RCData.ki.kp.kpe(ia).kps = 1 Then
                    a_p1x = a_p2x
                    a_p1y = a_p2y
                    a_p1z = a_p2z
                End If

                csc = New CSweptC
                csc.Ps.X = a_p1x / PltParts.LengthUnit
                csc.Ps.Y = a_p1y / PltParts.LengthUnit
                csc.Ps.Z = a_p1z / PltParts.LengthUnit
                csc.Pe.X = a_p3x / PltParts.LengthUnit
                csc.Pe.Y = a_p3y / PltParts.LengthUnit
                csc.Pe.Z = a_p3z / PltParts.LengthUnit
                ' The diameter kd and the wall thicknesses are divided by an extra 1000 beyond
                ' LengthUnit, unlike the coordinates. The inner diameter Di is kd minus the wall
                ' value.
                csc.D = RCData.ki.kp.kpe(ia).kd / 1000 / PltParts.LengthUnit
                ' The upper tube uses wall kt1, and the lower tube uses kt2.
                csc.Di = (RCData.ki.kp.kpe(ia).kd - RCData.ki.kp.kpe(ia).kt1) / 1000 / PltParts.LengthUnit
                ' Each tube is a full 0..360 sweep drawn with 24 segments around.
                csc.CirNum = 24
                csc.CutSw = 0
                csc.AngleSt = 0
                csc.AngleEd = 360
                csc.LayerNo = layerK.No
                csc.cR = -1
                csc.cG = -1
                csc.cB = -1
                csc.cA = 1
                PltParts.Item.Add(csc)

                csc = New CSweptC
                csc.Ps.X = a_p3x / PltParts.LengthUnit
                csc.Ps.Y = a_p3y / PltParts.LengthUnit
                csc.Ps.Z = a_p3z / PltParts.LengthUnit
                csc.Pe.X = a_p4x / PltParts.LengthUnit
                csc.Pe.Y = a_p4y / PltParts.LengthUnit
                csc.Pe.Z = a_p4z / PltParts.LengthUnit
                csc.D = RCData.ki.kp.kpe(ia).kd / 1000 / PltParts.LengthUnit
                csc.Di = (RCData.ki.kp.kpe(ia).kd - RCData.ki.kp.kpe(ia).kt2) / 1000 / PltParts.LengthUnit
                csc.CirNum = 24
                csc.CutSw = 0
                csc.AngleSt = 0
                csc.AngleEd = 360
                csc.LayerNo = layerK.No
                ' Only the lower tube gets an explicit colour, taken from entry 11 of
                ' LColor.lc.rgb, which sets it apart from the upper tube.
                csc.cR = LColor.lc.rgb(11).R
                csc.cG = LColor.lc.rgb(11).G
                csc.cB = LColor.lc.rgb(11).B
                csc.cA = 1
                PltParts.Item.Add(csc)

            Else

                ' Without a joint (kjl 0 or less), one tube runs from the start to the tip kl
                ' below the start level, using wall kt1.
                Dim a_p5x As Double
                Dim a_p5y As Double
                Dim a_p5z As Double

                If RCData.ki.kp.kpe(ia).kps = 0 Then
                    a_p5x = RCData.ki.kp.kpe(ia).kx
                    a_p5y = RCData.ki.kp.kpe(ia).ky
                    a_p5z = RCData.ki.kp.kpe(ia).kz - RCData.ki.kp.kpe(ia).kl

                Else
                    a_p5x = RCData.ki.kp.kpe(ia).kx
                    a_p5y = RCData.ki.kp.kpe(ia).ky
                    a_p5z = RCData.ki.kp.kpe(ia).kz + RCData.ki.kp.kpe(ia).kbl - RCData.ki.kp.kpe(ia).kl
                End If

                CalTool.XZRotate(a_p1x, a_p1z, a_p5x, a_p5z, RCData.ki.kp.kpe(ia).kia)
                CalTool.XYRotate(a_p1x, a_p1y, a_p5x, a_p5y, RCData.ki.kp.kpe(ia).kiad)

                If RCData.ki.kp.kpe(ia).kps = 1 Then
                    a_p1x = a_p2x
                    a_p1y = a_p2y
                    a_p1z = a_p2z
                End If

                csc = New CSweptC
                csc.Ps.X = a_p1x / PltParts.LengthUnit
                csc.Ps.Y = a_p1y / PltParts.LengthUnit
                csc.Ps.Z = a_p1z / PltParts.LengthUnit
                csc.Pe.X = a_p5x / PltParts.LengthUnit
                csc.Pe.Y = a_p5y / PltParts.LengthUnit
                csc.Pe.Z = a_p5z / PltParts.LengthUnit
                csc.D = RCData.ki.kp.kpe(ia).kd / 1000 / PltParts.LengthUnit
                csc.Di = (RCData.ki.kp.kpe(ia).kd - RCData.ki.kp.kpe(ia).kt1) / 1000 / PltParts.LengthUnit
                csc.CirNum = 24
                csc.CutSw = 0
                csc.AngleSt = 0
                csc.AngleEd = 360
                csc.LayerNo = layerK.No
                csc.cR = -1
                csc.cG = -1
                csc.cB = -1
                csc.cA = 1
                PltParts.Item.Add(csc)

            End If


        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the layer list from PltParts.Layer in index order, with every layer checked, so
    ''' list index i matches layer i.
    ''' </summary>
    Private Sub LayerCheckedListBox_Set()

        ' CheckListBoxSw is True only while items are being cleared and added.
        CheckListBoxSw = True

        CheckedListBox1.Items.Clear()
        For i As Integer = 0 To PltParts.Layer.Count - 1
            Me.CheckedListBox1.Items.Add(PltParts.Layer(i).Name, True)
        Next

        CheckListBoxSw = False

    End Sub

    ''' <summary>
    ''' Computes the axis-aligned bounding box of every face point of every item in PltParts.Item
    ''' into xmin..zmax. It must run before cameraPos_init.
    ''' </summary>
    Private Sub DataCheck()

        ' These start values are beaten by any real point. With no items or no face points, each
        ' min stays above its max.
        xmax = -99999999
        xmin = 99999999
        ymax = -99999999
        ymin = 99999999
        zmax = -99999999
        zmin = 99999999

        For ia As Integer = 0 To PltParts.Item.Count - 1
            For a As Integer = 0 To PltParts.Item(ia).face_p.Count - 1
                If PltParts.Item(ia).face_p(a).X < xmin Then xmin = PltParts.Item(ia).face_p(a).X
                If PltParts.Item(ia).face_p(a).X > xmax Then xmax = PltParts.Item(ia).face_p(a).X
                If PltParts.Item(ia).face_p(a).Y < ymin Then ymin = PltParts.Item(ia).face_p(a).Y
                If PltParts.Item(ia).face_p(a).Y > ymax Then ymax = PltParts.Item(ia).face_p(a).Y
                If PltParts.Item(ia).face_p(a).Z < zmin Then zmin = PltParts.Item(ia).face_p(a).Z
                If PltParts.Item(ia).face_p(a).Z > zmax Then zmax = PltParts.Item(ia).face_p(a).Z
            Next
        Next

    End Sub

    ''' <summary>
    ''' Places the camera looking at the centre of the bounding box from a polar angle of 75 degrees
    ''' and an azimuth of 225 degrees. It also sets FarLength, which the projection uses for its
    ''' depth range.
    ''' </summary>
    Private Sub cameraPos_init()
        Dim cl, cl2, cl3 As Double
        cl = xmax - xmin
        cl2 = ymax - ymin
        cl3 = zmax - zmin
        Dim cl9 As Double = cl
        If cl2 > cl9 Then cl9 = cl2
        If cl3 > cl9 Then cl9 = cl3

        ' A perspective view replaces the largest extent with a distance based on the z extent and
        ' half the vertical field of view Fovy. A flat model (zmax = zmin) therefore gives
        ' distance 0.
        If cameraType = glCameraType.Perspective Then 'パース
            cl9 = (zmax - zmin) / Tan(Fovy / 2 * PI / 180)  ' 真上から見た時に物体の高さに対する大きさです
            cl9 = cl9 * 1
        Else                   '平行
            ' The orthographic distance is 1.5 times the largest extent. This distance also
            ' becomes the view height in SetProjectionTransform.
            cl9 = cl9 * 1.5
        End If

        Dim R_sita, R_azi As Double
        R_sita = 75
        R_azi = 225
        R_sita = R_sita * PI / 180
        R_azi = R_azi * PI / 180

        ' Spherical placement around the centre. Example: orthographic with extents 20, 10, 5
        ' gives cl9=30, so the offset is about (-20.49, -20.49, 7.76).
        cameraPos.X = (xmax + xmin) / 2 + cl9 * Math.Sin(R_sita) * Math.Cos(R_azi)
        cameraPos.Y = (ymax + ymin) / 2 + cl9 * Math.Sin(R_sita) * Math.Sin(R_azi)
        cameraPos.Z = (zmax + zmin) / 2 + cl9 * Math.Cos(R_sita)

        targetPos.X = (xmax + xmin) / 2
        targetPos.Y = (ymax + ymin) / 2
        targetPos.Z = (zmax + zmin) / 2

        ' FarLength is the distance from the centre to the max corner, which is half the box
        ' diagonal.
        FarLength = Math.Sqrt((xmax - targetPos.X) ^ 2 + (ymax - targetPos.Y) ^ 2 + (zmax - targetPos.Z) ^ 2)

    End Sub

    ''' <summary>
    ''' Moves the camera to one of the preset directions chosen by wkno, starting at 1, keeping its
    ''' distance to the target. Each group of 8 numbers shares a polar angle, and within a group the
    ''' azimuth steps by 45 degrees.
    ''' </summary>
    Private Sub CameraPos_Change(ByVal wkno As Integer)
        Dim p1, p2 As Integer
        Dim R_sita, R_azi As Double

        ' Int of a floating division floors it. Example: wkno=11 gives p1=1 (45 degrees polar) and
        ' p2=2 (90 degrees azimuth), and wkno=1 gives p1=0 and p2=0.
        p1 = Int((wkno - 1) / 8)
        p2 = (wkno - 1) Mod 8

        ' The polar angle is kept just above 0, because at exactly 0 sin is 0 and every azimuth
        ' would give the same position.
        If p1 = 0 Then R_sita = 0.001 Else R_sita = 45.0 * p1
        R_azi = p2 * 45.0

        R_sita = R_sita * PI / 180
        R_azi = R_azi * PI / 180

        Dim v0 As Vector3d = Vector3d.Subtract(cameraPos, targetPos)
        Dim vlen As Double = v0.Length

        cameraPos.X = targetPos.X + vlen * Math.Sin(R_sita) * Math.Cos(R_azi)
        cameraPos.Y = targetPos.Y + vlen * Math.Sin(R_sita) * Math.Sin(R_azi)
        cameraPos.Z = targetPos.Z + vlen * Math.Cos(R_sita)

    End Sub

    ''' <summary>
    ''' Builds the projection from the current camera distance. Only selectsw = 0 switches to the
    ''' projection stack and resets it; other values multiply onto whatever matrix is current, so a
    ''' caller can load one first.
    ''' </summary>
    Private Sub SetProjectionTransform(ByVal selectsw As Integer)
        GlControl1.MakeCurrent()

        If selectsw = 0 Then
            GL.MatrixMode(MatrixMode.Projection)
            GL.LoadIdentity()
        End If

        If cameraType = glCameraType.Perspective Then
            Dim v As Vector3d = Vector3d.Subtract(cameraPos, targetPos)
            ' The near plane is 1, and the far plane reaches 10 half-diagonals past the target, so
            ' the whole model stays inside for any preset direction.
            Dim m As Matrix4d = Matrix4d.CreatePerspectiveFieldOfView(Fovy * PI / 180, GlControl1.Width / GlControl1.Height, 1, v.Length + FarLength * 10)
            GL.MultMatrix(m)
        Else

            Dim v As Vector3d = Vector3d.Subtract(cameraPos, targetPos)
            Dim h As Double = v.Length
            ' The orthographic view height equals the camera distance, and its width scales with
            ' the control's aspect ratio. The depth range spans from -FarLength to two
            ' half-diagonals beyond the target.
            Dim m As Matrix4d = Matrix4d.CreateOrthographic(h * GlControl1.AspectRatio, h, -FarLength, v.Length + FarLength * 2)
            GL.MultMatrix(m)
        End If

    End Sub

    ''' <summary>
    ''' Loads a look-at matrix built from cameraPos, targetPos and cameraUpVec as the model-view
    ''' matrix.
    ''' </summary>
    Private Sub SetModelViewTransform()
        GlControl1.MakeCurrent()

        Dim mat As Matrix4d = Matrix4d.LookAt(cameraPos, targetPos, cameraUpVec)

        GL.MatrixMode(MatrixMode.Modelview)
        GL.LoadIdentity()
        ' LoadMatrix replaces the identity just loaded, so the result is the look-at matrix alone.
        GL.LoadMatrix(mat)

        ' Called after the view matrix is loaded, because OpenGL transforms a light position by
        ' the model-view matrix current when it is set.
        OpenTK_updateLightPosition()
    End Sub

    ''' <summary>
    ''' Draws a square marker centred on (dpx, dpy) in the current 2D coordinates, as two outlines
    ''' one unit apart.
    ''' </summary>
    Private Sub DrawPickPointScreen(ByVal dpx As Double, ByVal dpy As Double, ByVal sz As Double)
        '描画の設定
        Dim lw As Double = sz  'ルビーバンド幅

        ' Example: sz=5 draws the outer square from -5 to +5 around the point, and the second loop
        ' draws -4 to +4.
        GL.Begin(BeginMode.LineLoop) 'ラインループ開始
        GL.Vertex2(dpx - lw, dpy - lw)            '頂点指定
        GL.Vertex2(dpx + lw, dpy - lw)
        GL.Vertex2(dpx + lw, dpy + lw)
        GL.Vertex2(dpx - lw, dpy + lw)
        GL.End()

        ' The inner loop, one unit smaller, doubles the outline's thickness.
        lw = sz - 1 'ルビーバンド幅
        GL.Begin(BeginMode.LineLoop) 'ラインループ開始
        GL.Vertex2(dpx - lw, dpy - lw)            '頂点指定
        GL.Vertex2(dpx + lw, dpy - lw)
        GL.Vertex2(dpx + lw, dpy + lw)
        GL.Vertex2(dpx - lw, dpy + lw)
        GL.End()
    End Sub

End Class
End Namespace
