Imports System.IO
Imports System.Reflection

''' <summary>
''' The data jobs: save/open, import, New, recent files, change detection, and the rules they rest
''' on. The form is set up as its Load would (it has none yet) and driven through its own members.
''' </summary>
Public Class DataJobTests
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ifcmaker-data-" & Guid.NewGuid().ToString("N"))).FullName

    Private Shared Function Run(f As RCForm, name As String, ParamArray args() As Object) As Object
        Return GetType(RCForm).GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(f, args)
    End Function

    ' A control or menu item of the form (the designer declares them Friend).
    Private Shared Function C(f As RCForm, name As String) As Object
        Return GetType(RCForm).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Grd(f As RCForm, name As String) As DataGridView
        Return C(f, name)
    End Function

    ''' <summary>
    ''' A form with the defaults in its fields and RCData, as after start-up.
    ''' </summary>
    Private Function NewForm() As RCForm
        Dim f As New RCForm()
        f.RCData = New Root With {.rck = New RCKihon, .rch = New RCHosoku, .hr = New Hari, .sb = New Syouban, .ki = New Kui, .os = New Other}
        f.OData = New AS_Root : f.LColor = New Color_Root : f.appPath = dir : f.fileName = ""
        GetType(RCForm).GetField("Tab_No", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, -1)
        GetType(RCForm).GetField("PltParts", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, New AsPltParts)
        Run(f, "Data_Init")
        Run(f, "InputDataToModelData")
        Return f
    End Function

    Private Shared Sub Show(f As RCForm, section As String)
        Run(f, "SwitchTabs", CType(C(f, "TreeView1"), TreeView).Nodes(0).Nodes(section))
    End Sub

    Private Function Snapshot(f As RCForm, name As String) As String
        Run(f, "InputDataToModelData")
        FileIO.writeXML(Path.Combine(dir, name), f.RCData)
        Return Path.Combine(dir, name)
    End Function

    <Fact>
    Public Sub SavedFileReopensWithTheSameValuesInEverySection()
        Dim f = NewForm()
        Show(f, "基本条件") : C(f, "TxtAllL").Text = "31.500" : C(f, "TxtTnbKB").Text = "0.23"
        Show(f, "法線平行方向梁") : Grd(f, "HariLGrid")(1, 1).Value = "6.250"
        Show(f, "拡幅部") : Grd(f, "KkfGrid")(0, 0).Value = "TypeB" : C(f, "RBtnKkfB").Checked = True
        Show(f, "杭諸元") : Grd(f, "KuiAGrid")(4, 2).Value = "SM490Y相当"
        Show(f, "基本条件")
        ' What FSaveASMenuItem_Click does before its dialog; then what File > Open does after its.
        Dim saved = Snapshot(f, "pier.ifm")

        Dim h = NewForm()
        Assert.True(FileIO.readXML(saved, h.RCData))
        Run(h, "ModelDataToInputData")
        Show(h, "基本条件")
        Assert.Equal("31.500", C(h, "TxtAllL").Text) : Assert.Equal("0.23", C(h, "TxtTnbKB").Text)
        Show(h, "法線平行方向梁") : Assert.Equal("6.250", Grd(h, "HariLGrid")(1, 1).Value)
        Show(h, "拡幅部") : Assert.Equal("TypeB", Grd(h, "KkfGrid")(0, 0).Value) : Assert.True(C(h, "RBtnKkfB").Checked)
        Show(h, "杭諸元") : Assert.Equal("SM490Y相当", Grd(h, "KuiAGrid")(4, 2).Value)
        Assert.False(FileIO.chk_data(Snapshot(h, "g.EDT"), saved))
    End Sub

    <Fact>
    Public Sub ImportedIfmdFillsTheSections()
        Dim file = Path.Combine(dir, "as.ifmd")
        System.IO.File.WriteAllText(file, "<AS_Root><基本設定-RC横桟橋><上部工-延長>20</上部工-延長><上部工-幅>15</上部工-幅>" &
            "<法線平行方向の梁の列数>1</法線平行方向の梁の列数><法線直角方向の梁の列数>1</法線直角方向の梁の列数><上部工勾配>1.5</上部工勾配>" &
            "<法線平行方向の杭の列数>1</法線平行方向の杭の列数><法線直角方向の杭の列数>1</法線直角方向の杭の列数>" &
            "<法線平行方向の杭間隔><杭間隔>4</杭間隔></法線平行方向の杭間隔><法線直角方向の杭間隔><杭間隔>5</杭間隔></法線直角方向の杭間隔></基本設定-RC横桟橋>" &
            "<補足情報-RC横桟橋><上部工天端高>3.5</上部工天端高></補足情報-RC横桟橋>" &
            "<梁設定><法線平行方向><寸法指定><梁幅><幅>0.8</幅></梁幅></寸法指定></法線平行方向><法線直角方向><寸法指定><梁幅><幅>0.9</幅></梁幅></寸法指定></法線直角方向></梁設定>" &
            "<床版設定 /><杭設定><杭配置><法線平行方向><法線直角方向><杭径>800</杭径><杭長>30</杭長></法線直角方向></法線平行方向></杭配置></杭設定></AS_Root>")
        Dim f = NewForm()
        ' The steps of FOpenASMenuItem_Click after its dialog, before its notice.
        Assert.True(FileIO.readXMLO(file, f.OData))
        Run(f, "SystemDataToModelData") : Run(f, "ModelDataToInputData") : Run(f, "createKZahyou")
        Show(f, "基本条件") : Assert.Equal("20.000", C(f, "TxtAllL").Text) : Assert.Equal("1.50", C(f, "TxtTnbKB").Text)
        Show(f, "杭諸元") : Assert.Equal(1, Grd(f, "KuiAGrid").RowCount) : Assert.Equal("800.0", Grd(f, "KuiAGrid")(5, 0).Value)
    End Sub

    <Fact>
    Public Sub NewResetsToTheDefaults()
        Dim f = NewForm()
        Show(f, "基本条件") : C(f, "TxtAllL").Text = "31.500" : C(f, "TxtcntHariB").Text = "3"
        Show(f, "小梁")
        ' The edited data as the baseline, as after a save, so New asks nothing.
        FileIO.writeXML(Path.Combine(dir, "IFCMAKER.ORG"), f.RCData)
        Snapshot(f, "IFCMAKER.ORG")
        Run(f, "FNewMenuItem_Click", Nothing, EventArgs.Empty)
        Show(f, "基本条件")
        Assert.Equal("20.000", C(f, "TxtAllL").Text) : Assert.Equal("2", C(f, "TxtcntHariB").Text)
        Show(f, "杭本数") : Assert.Equal(2, Grd(f, "KuiNGrid").ColumnCount) : Assert.Equal("1", Grd(f, "KuiNGrid")(1, 1).Value)
        Assert.False(FileIO.chk_data(Snapshot(f, "IFCMAKER.EDT"), Path.Combine(dir, "IFCMAKER.ORG")))
    End Sub

    <Fact>
    Public Sub RecentListKeepsFiveMostRecentAndReopens()
        Dim f = NewForm()
        Dim files = Enumerable.Range(1, 6).Select(Function(i) Path.Combine(dir, "r" & i & ".ifm")).ToList()
        For Each p In files
            FileIO.writeXML(p, f.RCData)
            f.UpdateFileMenu(p)
        Next
        f.UpdateFileMenu(files(2))
        Assert.Equal({files(2), files(5), files(4), files(3), files(1)}, {C(f, "FRecentMenuItem1").Text, C(f, "FRecentMenuItem2").Text, C(f, "FRecentMenuItem3").Text, C(f, "FRecentMenuItem4").Text, C(f, "FRecentMenuItem5").Text})
        Assert.Equal(files(2), GetSetting("IfcMaker_RC", "Recent Files", "RecentFile1", ""))
        Snapshot(f, "IFCMAKER.ORG")
        Run(f, "FRecentMenuItem_Click", C(f, "FRecentMenuItem3"), EventArgs.Empty)
        Assert.Equal(files(4), f.fileName)
        DeleteSetting("IfcMaker_RC", "Recent Files")
    End Sub

    <Fact>
    Public Sub OnlyAnEditCountsAsAChange()
        Dim f = NewForm()
        Show(f, "基本条件") : C(f, "TxtTnbKB").Text = "0.23" : C(f, "TxtTobanKB").Text = "9.99"
        Show(f, "小梁")
        Dim org = Snapshot(f, "IFCMAKER.ORG")
        Show(f, "基本条件") : Show(f, "杭諸元")
        ' A model build sets 形状 of the basic joints; that is no edit.
        f.checkHanti()
        Assert.False(FileIO.chk_data(Snapshot(f, "IFCMAKER.EDT"), org))
        Grd(f, "KuiAGrid")(7, 0).Value = "12.000" : Show(f, "小梁")
        Assert.True(FileIO.chk_data(Snapshot(f, "IFCMAKER.EDT"), org))
        Assert.True(FileIO.chk_data(Snapshot(f, "IFCMAKER.EDT"), Path.Combine(dir, "none.ORG")))
    End Sub

    <Fact>
    Public Sub FailedReadLeavesTheDataAlone()
        Dim f = NewForm()
        Dim ifm = Snapshot(f, "a.ifm")
        Dim data = f.RCData, odata = f.OData
        Assert.False(FileIO.readXMLO(ifm, odata))
        System.IO.File.WriteAllText(Path.Combine(dir, "b.ifmd"), "<AS_Root />")
        Assert.False(FileIO.readXML(Path.Combine(dir, "b.ifmd"), data))
        Assert.False(FileIO.readXML(Path.Combine(dir, "missing.ifm"), data))
        Assert.Same(f.RCData, data) : Assert.Same(f.OData, odata)
    End Sub

    <Fact>
    Public Sub LayerColoursComeFromTheFileOrTheDefaults()
        Dim colours = Path.Combine(Application.StartupPath, "LayerColor.xml")
        Dim lc As New Color_Root With {.lc = New LayerColor}
        For i = 0 To 11
            lc.lc.rgb.Add(New RGB With {.R = i, .G = 0, .B = 0})
        Next
        For Each present In {True, False}
            If present Then
                Using fs = System.IO.File.Create(colours)
                    Call New Xml.Serialization.XmlSerializer(GetType(Color_Root)).Serialize(fs, lc)
                End Using
            Else
                System.IO.File.Delete(colours)
            End If
            Dim f = NewForm()
            f.createLayer()
            Assert.Equal(12, f.LColor.lc.rgb.Count)
            Assert.Equal(If(present, 10, 204), f.layerK.cR)
        Next
    End Sub

    ''' <summary>
    ''' Each section's controls carry back exactly what DataToControl_* showed.
    ''' </summary>
    <Theory>
    <InlineData("Khn")> <InlineData("HariL")> <InlineData("HariB")> <InlineData("HariS")> <InlineData("Setsugo")>
    <InlineData("Kakufuku")> <InlineData("Hanti")> <InlineData("KuiN")> <InlineData("KuiA")> <InlineData("HariKkf")>
    Public Sub SectionRoundTrip(section As String)
        Dim f = NewForm()
        With f.RCData
            .rck.jl = 31.5 : .rck.js = 0.23 : .rck.hos = 9.99 : .sb.sSW = 1 : .sb.edgePR = 0.45
            .hr.hra.hras.hrah(1) = 1.25 : .hr.hra.hras.hral(0) = 12 : .hr.hra.hariRASW = 1 : .hr.hp.hps.hpw(1) = 0.7 : .hr.hp.hariPSW = 1
            .hr.hra.hras.hrarkw = 0.55 : .hr.hh.jhh.hhaSW = 1 : .hr.hh.jhh.hha.jhra(1).jhe(0).jk = 1 : .hr.hh.jo.hhb.jkk.jra = 0.3
            .hr.hk.hkSW = 1 : .hr.hk.hkra(0).hkp(1).kk = 2 : .hr.hk.hkra(1).hkp(1).kl = 0.35 : .hr.hh.hh.chk = 1 : .hr.hh.hh.hhi.hg = 0
            .ki.kc.kcp(1).kcpra(0).kcc = 3 : .ki.kp.kpe(1).kps = 1 : .ki.kp.kpe(1).kk1 = 2 : .ki.kp.kpe(2).kk2 = 3 : .ki.kp.kpe(3).kd = 812.5
            .os.hk.hno = 2 : .os.hk.kw = 0.15
        End With
        Run(f, "ModelDataToInputData")
        Dim before = Snapshot(f, "before.xml")
        Run(f, "DataToControl_" & section)
        Run(f, "ControlToData_" & section)
        Assert.False(FileIO.chk_data(Snapshot(f, "after.xml"), before))
    End Sub

End Class
