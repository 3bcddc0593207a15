Imports System.IO
Imports System.Runtime.Serialization
Imports OpenTK

''' <summary>
''' Runs a full export against the real converter, and then a write/read round trip of the model
''' file that the converter reads.
''' </summary>
Public Class ExportTests
    ''' <summary>
    ''' The export is answered はい and the converter is ended from a side task. The results are then
    ''' checked against the built parts: the volume CSV total, one IFC proxy per part, and a second
    ''' IFC file.
    ''' </summary>
    <Fact>
    Sub IfcExport_WritesTheVolumeTableAndBothIfcFilesThroughTheConverter()
        ' The export runs IfcConverter.exe from the exe's folder, here the test host's.
        ' The copies are removed again, so that the next run loads its own build of the converter.
        Dim copies = {"IfcConverter.exe", "IFCsvr.dll", "OpenTK.dll", "OpenTK.dll.config"}.Select(Function(n) Path.Combine(Application.StartupPath, n)).ToList()
        For Each c In copies
            ' Overwriting lets a copy left behind by an aborted run stay harmless.
            File.Copy(Path.Combine(TestUtil.Bin, Path.GetFileName(c)), c, True)
        Next
        Try
            ' A dot in the folder name stays in the output path.
            Dim id = Guid.NewGuid().ToString("N")
            Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ifcmaker-export-" & id & ".v1")).FullName
            Dim base = Path.Combine(dir, "pier")
            File.Copy(Path.Combine(TestUtil.Bin, "pier.ifm"), base & ".ifm")
            ' The converter stays open until its close button: end it once its last file is written.
            Dim closer = Threading.Tasks.Task.Run(Sub()
                                                      Dim until = Now.AddSeconds(60)
                                                      Do Until File.Exists(base & "_Civil3D.ifc") OrElse Now > until : Threading.Thread.Sleep(100) : Loop
                                                      Threading.Thread.Sleep(1000)
                                                      For Each p In Diagnostics.Process.GetProcesses()
                                                          Try
                                                              Dim cmd = File.ReadAllText("/proc/" & p.Id & "/cmdline")
                                                              ' Matching this run's id as well leaves converters
                                                              ' from other runs alone.
                                                              If cmd.Contains("IfcConverter.exe") AndAlso cmd.Contains(id) Then p.Kill()
                                                          Catch ex As IOException
                                                          End Try
                                                      Next
                                                  End Sub)
            Using f = TestUtil.Start()
                TestUtil.Open(f, base & ".ifm")
                Dim texts = TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "IFCdataMenuItem_Click", f, EventArgs.Empty), "はい")
                ' Waiting here makes sure the converter has finished and been ended before its
                ' files are read.
                closer.Wait()
                ' The opened file is unchanged, so no box should warn about updated data.
                Assert.Contains("評価版モード", texts) : Assert.Contains("IFCデータを", texts) : Assert.DoesNotContain("データが更新されています", texts)
                Dim pp = ModelTests.Parts(f)
                ' Invariant formatting matches what writeVolume writes, so the strings compare
                ' exactly.
                Dim total = pp.Item.Sum(Function(it) it.volume).ToString(Globalization.CultureInfo.InvariantCulture)
                Assert.Equal("合計," & total, File.ReadLines(base & "_volume.csv", Text.Encoding.GetEncoding("shift_jis")).Last())
                ' Each part should become exactly one IFCBUILDINGELEMENTPROXY line.
                Assert.Equal(pp.Item.Count, File.ReadLines(base & ".ifc").Count(Function(l) l.Contains("=IFCBUILDINGELEMENTPROXY(")))
                Assert.True(File.Exists(base & "_Civil3D.ifc"))
            End Using
            ' The folder is removed only when every assertion passes; the copies are removed in
            ' every case.
            Directory.Delete(dir, True)
        Finally
            copies.ForEach(AddressOf File.Delete)
        End Try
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
        FileIO.writeAS3DM(pp)
        Dim mf As IfcConverter.MainForm = FormatterServices.GetUninitializedObject(GetType(IfcConverter.MainForm))
        mf.PltParts = New AsPltParts
        mf.readAS3DM(mf.PltParts)
        Dim rd = mf.PltParts
        Assert.Equal({"CSwept34", "CPrism34", "CSweptC", "CPyramid4"}, rd.Item.Select(Function(it) it.GetType.Name))
        Assert.Equal("ハンチ", rd.layer(0).name)
        Dim s As CSwept34 = rd.Item(0)
        ' A colour of -1 and direction xz_y, whose value is 1, must come back unchanged.
        Assert.Equal({3, -1, 1}, {s.npnt, s.cR, CInt(s.hk)})
        Assert.Equal(2.5, s.length)
        Dim c As CSweptC = rd.Item(2)
        Assert.Equal({0.76, 360}, {c.Di, c.angleed})
        ' Faces are generated on both sides, so geometry is compared rather than raw fields.
        pp.MakeFace() : rd.MakeFace()
        For i = 0 To 3
            Assert.Equal(pp.Item(i).face_p, rd.Item(i).face_p)
        Next
    End Sub
End Class
