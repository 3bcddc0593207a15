Imports System.Runtime.Serialization
Imports OpenTK

Public Class ExportTests
    ' FileIO is a Friend module of the program.
    Private Shared Sub Run(name As String, ParamArray args() As Object)
        GetType(RCForm).Assembly.GetType("IfcMaker.FileIO").GetMethod(name).Invoke(Nothing, args)
    End Sub

    <Fact>
    Sub Export_WritesModelAndVolumeCsv()
        Dim f = ModelTests.Build(0)
        Dim pp = ModelTests.Parts(f)
        Run("writeAS3DM", pp)
        pp.SetLayerColor() : pp.MakeFace() : pp.CalVolume()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "model_volume.csv")
        Run("writeVolume", pp, path)
        Dim sj = Text.Encoding.GetEncoding("shift_jis")
        Dim csv = IO.File.ReadAllLines(Application.StartupPath & "\AS-3DModel.csv", sj)
        Assert.Equal(1 + pp.Layer.Count + pp.Item.Count, csv.Length)
        Dim vol = IO.File.ReadAllLines(path, sj)
        Assert.Equal(pp.Layer.Count + 2, vol.Length)
        Assert.Equal("合計," & pp.Item.Sum(Function(it) it.volume).ToString(Globalization.CultureInfo.InvariantCulture), vol.Last)
    End Sub

    <Fact>
    Sub WriteAS3DM_OneRecordPerClassReadBackByConverter()
        Dim pp As New AsPltParts
        pp.layer.Add(New CLayer With {.No = 1, .name = "ハンチ"})
        Dim sw As New CSwept34 With {.npnt = 3, .length = 2.5, .hk = Houkou.xz_y, .layerNo = 1, .cR = -1, .cG = -1, .cB = -1}
        Dim pr As New CPrism34 With {.layerNo = 1}
        Dim sc As New CSweptC With {.ps = New Vector3d(1, 2, 3), .pe = New Vector3d(1, 2, -7), .D = 0.8, .Di = 0.76, .cirnum = 24, .angleed = 360, .layerNo = 1}
        Dim py As New CPyramid4 With {.layerNo = 1}
        pp.Item.AddRange({sw, pr, sc, py})
        Run("writeAS3DM", pp)
        Dim mf As IfcConverter.MainForm = FormatterServices.GetUninitializedObject(GetType(IfcConverter.MainForm))
        mf.PltParts = New AsPltParts
        mf.readAS3DM(mf.PltParts)
        Dim rd = mf.PltParts
        Assert.Equal({"CSwept34", "CPrism34", "CSweptC", "CPyramid4"}, rd.Item.Select(Function(it) it.GetType.Name))
        Assert.Equal("ハンチ", rd.layer(0).name)
        Dim s As CSwept34 = rd.Item(0)
        Assert.Equal({3, -1, 1}, {s.npnt, s.cR, CInt(s.hk)})
        Assert.Equal(2.5, s.length)
        Dim c As CSweptC = rd.Item(2)
        Assert.Equal({0.76, 360}, {c.Di, c.angleed})
        pp.MakeFace() : rd.MakeFace()
        For i = 0 To 3
            Assert.Equal(pp.Item(i).face_p, rd.Item(i).face_p)
        Next
    End Sub
End Class
