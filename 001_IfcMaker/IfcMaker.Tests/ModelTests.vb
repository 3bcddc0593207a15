Imports System.Reflection
Imports OpenTK

Public Class ModelTests
    Private Shared Sub SetField(f As RCForm, name As String, v As Object)
        GetType(RCForm).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase).SetValue(f, v)
    End Sub

    Private Shared Function Beam(x0 As Double, x1 As Double, y0 As Double, y1 As Double, alongY As Boolean) As HariLine3D
        ' alongY: faces at x0 (sea, tl) and x1 (land); else faces at y0 (left, tl) and y1 (right). Top 2.0, bottom 0.8.
        Dim b As New HariLine3D
        If alongY Then
            b.tlsl.Add(New Line3D(x0, y0, 2, x0, y1, 2)) : b.trgl.Add(New Line3D(x1, y0, 2, x1, y1, 2))
            b.blsl.Add(New Line3D(x0, y0, 0.8, x0, y1, 0.8)) : b.brgl.Add(New Line3D(x1, y0, 0.8, x1, y1, 0.8))
        Else
            b.tlsl.Add(New Line3D(x0, y0, 2, x1, y0, 2)) : b.trgl.Add(New Line3D(x0, y1, 2, x1, y1, 2))
            b.blsl.Add(New Line3D(x0, y0, 0.8, x1, y0, 0.8)) : b.brgl.Add(New Line3D(x0, y1, 0.8, x1, y1, 0.8))
        End If
        Return b
    End Function

    ''' <summary>A 20 m x 20 m deck, three 0.8 m beams each way at 5, 10, 15, 0.4 m edge beams, joints 0.3 (△ and □), haunch 0.3 x 0.3.</summary>
    Friend Shared Function Build(chk As Integer, Optional flag As Integer = 1) As RCForm
        ' New RCForm() needs the form's resources, which the build does not have yet.
        Dim f As RCForm = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(RCForm))
        f.LColor = New Color_Root
        SetField(f, "EPS", 0.000001)
        SetField(f, "PltParts", New AsPltParts())
        f.RCData = New Root With {.rck = New RCKihon With {.hrac = 3, .hpc = 3}, .hr = New Hari()}
        Dim hh = f.RCData.hr.hh
        f.hral3D = New List(Of HariLine3D) : f.hpl3D = New List(Of HariLine3D)
        For i = 0 To 2
            f.hral3D.Add(Beam(4.6 + 5 * i, 5.4 + 5 * i, 0, 20, True))
            f.hpl3D.Add(Beam(0, 20, 15.4 - 5 * i, 14.6 - 5 * i, False))
            hh.jhh.hha.jhra.Add(New HariHJHAdvRA)
            hh.jhh.hha.jhra(i).jhe.Add(New HariHJE2 With {.js = 0.3, .jg = 0.3, .jl = 0.3, .jr = 0.3, .jk = i Mod 2})
            f.RCData.hr.hk.hkra.Add(New HariHKRA)
            f.RCData.hr.hk.hkra(i).hkp.Add(New HariHKRAP With {.ks = 1.4, .kg = 1.4, .kl = 0.3, .kr = 0.3, .kh = 0.5, .kk = i Mod 2})
        Next
        f.khral3D = New List(Of HariLine3D) From {Beam(0, 0.4, 0, 20, True), Beam(19.6, 20, 0, 20, True)}
        f.khpl3D = New List(Of HariLine3D) From {Beam(0, 20, 20, 19.6, False), Beam(0, 20, 0.4, 0, False)}
        For Each e In {hh.jo.hhb.jhpk, hh.jo.hhb.jhrak, hh.jo.hhb.jkk}
            e.jp = 0.3 : e.jra = 0.3
        Next
        hh.hh.hhb.hp.hw = 0.3 : hh.hh.hhb.hp.hh = 0.3 : hh.hh.chk = chk
        hh.hh.hhi = New HariHHI With {.hi = flag, .hs = flag, .hg = flag, .hl = flag, .hr = flag, .h4 = flag}
        f.createLayer() : f.copyHantiWH() : f.createJHZahyou() : f.createWHZahyou()
        f.checkHanti() : f.createHanti() : f.createKakuhuku()
        Return f
    End Function

    Friend Shared Function Parts(f As RCForm) As AsPltParts
        Return GetType(RCForm).GetField("PltParts", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
    End Function

    <Fact>
    Sub ModelBuild_FillsJointHaunchAndWideningLayers()
        Dim f = Build(0)
        Dim pp = Parts(f)
        ' 16 panels x 4 corners, each with a joint part and a haunch corner, and 4 haunches along the faces.
        Assert.Equal(64, pp.Item.Where(Function(it) it.layerNo = f.layerSETU.No).Count)
        Assert.Equal(64 + 64, pp.Item.Where(Function(it) it.layerNo = f.layerHAN.No).Count)
        Assert.True(pp.Item.Where(Function(it) it.layerNo = f.layerKAKU.No).Count > 0)
        ' Every solid faces outward (back faces are culled): positive volume.
        pp.MakeFace() : pp.CalVolume()
        Assert.All(pp.Item, Sub(it) Assert.True(it.volume > 0))
        ' Joint (0, 0) corner 0 (sea-left): p on the sea face 0.3 to the left, ra 0.3 seaward on the left face.
        Dim w = f.whz(0)(0)(0)
        Assert.Equal({4.6, 15.7, 0.8, 4.3, 15.4, 0.8}, {w.px, w.py, w.pz, w.rax, w.ray, w.raz}.Select(Function(d) Math.Round(d, 6)))
    End Sub

    <Theory>
    <InlineData(0, 1, 64, 32)>
    <InlineData(1, 1, 0, 96)>
    <InlineData(0, 0, 0, 0)>
    Sub Haunch_FlagsAndCornerShape(chk As Integer, flag As Integer, pyramids As Integer, prisms As Integer)
        Dim f = Build(chk, flag)
        Dim han = Parts(f).Item.Where(Function(it) it.layerNo = f.layerHAN.No)
        Assert.Equal(pyramids, han.OfType(Of CPyramid4).Count)
        Assert.Equal(prisms, han.OfType(Of CPrism34).Count)
    End Sub

    <Fact>
    Sub CalVolume_BeamBoxAndHaunchCorner()
        Dim pp As New AsPltParts
        Dim sw As New CSwept34 With {.npnt = 4, .length = 5, .hk = Houkou.xz_y}
        sw.pnt(0) = New Vector3d(1, 2, 0) : sw.pnt(1) = New Vector3d(1.8, 2, 0) : sw.pnt(2) = New Vector3d(1.8, 2, 1.2) : sw.pnt(3) = New Vector3d(1, 2, 1.2)
        pp.Item.Add(sw)
        Dim f = Build(0)
        pp.Item.Add(Parts(f).Item.OfType(Of CPyramid4).First)
        pp.MakeFace() : pp.CalVolume()
        Assert.Equal(0.8 * 1.2 * 5, pp.Item(0).volume, 9)
        Assert.True((pp.Item(0).centroid - New Vector3d(1.4, 4.5, 0.6)).Length < 0.000000001)
        ' Base 0.3*sqrt2 x 0.3, height 0.3/sqrt2 from the joint face to Q: 0.009.
        Assert.Equal(0.009, pp.Item(1).volume, 9)
    End Sub
End Class
