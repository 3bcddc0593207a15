Imports System.Reflection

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
        ' A bare form: the rules need only these fields, no window.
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
    Sub ModelView_BuildsEveryLayerOfTheOpenedPier()
        Using f = TestUtil.Start()
            TestUtil.Open(f, IO.Path.Combine(TestUtil.Bin, "pier.ifm"))
            Assert.Equal("", TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "BtnModelView_Click", f, EventArgs.Empty)))
            Dim pp = Parts(f)
            Assert.Equal(11, pp.Layer.Count)
            Assert.All(pp.Layer, Sub(ly) Assert.Contains(pp.Item, Function(it) it.layerNo = ly.No))
            ' Every solid faces outward (back faces are culled): positive volume.
            Assert.All(pp.Item, Sub(it) Assert.True(it.volume > 0))
            ' The first beam of layer 法線平行方向梁: 0.8 wide, 1.2 high, across the 20 m deck between its 0.4 edge beams.
            Assert.Equal(0.8 * 1.2 * (20 - 0.4 - 0.4), pp.Item.First(Function(it) it.layerNo = f.layerHL.No).volume, 9)
            ' A haunch corner: base 0.3*sqrt2 x 0.3, height 0.3/sqrt2 from the joint face to its tip.
            Assert.Equal(0.009, pp.Item.OfType(Of CPyramid4).First().volume, 9)
            ' Joint (0, 0) corner 0 (sea-left): p on the sea face 0.3 to the left, ra 0.3 seaward on the left face.
            Dim w = f.whz(0)(0)(0)
            Assert.Equal({4.6, 15.7, 4.3, 15.4}, {w.px, w.py, w.rax, w.ray}.Select(Function(d) Math.Round(d, 6)))
        End Using
    End Sub

    ''' <summary>A click maps back through the inverse matrices with the division by w, also on the plane z = 0.</summary>
    <Fact>
    Sub Unproject_DividesByW()
        Dim f As RCForm = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(RCForm))
        Dim scale() As Double = {2, 0, 0, 0, 0, 2, 0, 0, 0, 0, 2, 0, 0, 0, 0, 1}
        Dim args() As Object = {800.0, 300.0, 0.5, scale, scale, New Integer() {0, 0, 800, 600}, 0.0, 0.0, 0.0}
        Assert.Equal(1, TestUtil.CallPrivate(f, "OpenTK_GluUnProject", args))
        Assert.Equal({0.25, 0.0, 0.0}, {args(6), args(7), args(8)})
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
End Class
