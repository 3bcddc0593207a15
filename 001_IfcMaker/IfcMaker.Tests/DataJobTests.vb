Imports System.IO
Imports System.Reflection

''' <summary>
''' The data jobs: save/open, import, New, recent files, change detection and Exit, and the rules
''' they rest on, run on a started form through its own handlers.
''' </summary>
Public Class DataJobTests
    Implements IDisposable
    ''' <summary>
    ''' Each test gets its own temp folder, kept apart from other runs by a GUID in its name, and
    ''' Dispose deletes it with everything the test wrote.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ifcmaker-data-" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' The save and open tests leave a recent-files section in the settings. It is removed only
    ''' when RecentFile1 exists, because deleting a section that is absent raises an error.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If GetSetting("IfcMaker_RC", "Recent Files", "RecentFile1") <> "" Then DeleteSetting("IfcMaker_RC", "Recent Files")
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Selecting the child node whose key is section takes the same path as a user's click. The
    ''' form therefore switches to that section before any of its grids is read or written.
    ''' </summary>
    Private Shared Sub Show(f As RCForm, section As String)
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(section)
    End Sub

    ''' <summary>
    ''' Values are set in four sections, saved through the private Save handler to a preset
    ''' fileName, and then opened in a second, fresh form. Because the second form is new, the
    ''' values can only have come from the file. An empty result from Open means no box was shown.
    ''' </summary>
    <Fact>
    Public Sub SavedFileReopensWithTheSameValuesInEverySection()
        Using f = TestUtil.Start()
            f.TxtAllL.Text = "31.500" : f.TxtTnbKB.Text = "0.23"
            ' Grid indexers take the column first, then the row.
            Show(f, "法線平行方向梁") : f.HariLGrid(1, 1).Value = "6.250"
            Show(f, "拡幅部") : f.KkfGrid(0, 0).Value = "TypeB" : f.RBtnKkfB.Checked = True
            Show(f, "杭諸元") : f.KuiAGrid(4, 2).Value = "SM490Y相当"
            f.fileName = Path.Combine(dir, "pier.ifm")
            ' The handler is private, so it is invoked through reflection with the form as the
            ' sender.
            TestUtil.CallPrivate(f, "FSaveMenuItem_Click", f, EventArgs.Empty)
        End Using
        Using h = TestUtil.Start()
            Assert.Equal("", TestUtil.Open(h, Path.Combine(dir, "pier.ifm")))
            Assert.Equal("31.500", h.TxtAllL.Text) : Assert.Equal("0.23", h.TxtTnbKB.Text)
            Show(h, "法線平行方向梁") : Assert.Equal("6.250", h.HariLGrid(1, 1).Value)
            Show(h, "拡幅部") : Assert.Equal("TypeB", h.KkfGrid(0, 0).Value) : Assert.True(h.RBtnKkfB.Checked)
            Show(h, "杭諸元") : Assert.Equal("SM490Y相当", h.KuiAGrid(4, 2).Value)
        End Using
    End Sub

    ''' <summary>
    ''' The .ifmd is not an .ifm, so Open falls back to the AS system import. The file holds one
    ''' beam and one pile in each direction. The import turns 上部工-延長 25 into "25.000", 上部工勾配 1.5
    ''' into "1.50", and 杭径 800 into "800.0" in column 5 of the only pile row.
    ''' </summary>
    <Fact>
    Public Sub ImportedIfmdFillsTheSections()
        Dim file = Path.Combine(dir, "as.ifmd")
        System.IO.File.WriteAllText(file, "<AS_Root><基本設定-RC横桟橋><上部工-延長>25</上部工-延長><上部工-幅>15</上部工-幅>" &
            "<法線平行方向の梁の列数>1</法線平行方向の梁の列数><法線直角方向の梁の列数>1</法線直角方向の梁の列数><上部工勾配>1.5</上部工勾配>" &
            "<法線平行方向の杭の列数>1</法線平行方向の杭の列数><法線直角方向の杭の列数>1</法線直角方向の杭の列数>" &
            "<法線平行方向の杭間隔><杭間隔>4</杭間隔></法線平行方向の杭間隔><法線直角方向の杭間隔><杭間隔>5</杭間隔></法線直角方向の杭間隔></基本設定-RC横桟橋>" &
            "<補足情報-RC横桟橋><上部工天端高>3.5</上部工天端高></補足情報-RC横桟橋>" &
            "<梁設定><法線平行方向><寸法指定><梁幅><幅>0.8</幅></梁幅></寸法指定></法線平行方向><法線直角方向><寸法指定><梁幅><幅>0.9</幅></梁幅></寸法指定></法線直角方向></梁設定>" &
            "<床版設定 /><杭設定><杭配置><法線平行方向><法線直角方向><杭径>800</杭径><杭長>30</杭長></法線直角方向></法線平行方向></杭配置></杭設定></AS_Root>")
        Using f = TestUtil.Start()
            ' The import is expected to show a notice that contains this phrase; Open returns the
            ' texts of the boxes it showed.
            Assert.Contains("杭諸元では上部工下端から", TestUtil.Open(f, file))
            Assert.Equal("25.000", f.TxtAllL.Text) : Assert.Equal("1.50", f.TxtTnbKB.Text)
            Show(f, "杭諸元") : Assert.Equal(1, f.KuiAGrid.RowCount) : Assert.Equal("800.0", f.KuiAGrid(5, 0).Value)
        End Using
    End Sub

    ''' <summary>
    ''' Pressing いいえ answers the save question without writing anything. Afterwards the defaults are
    ''' back: a length of 20.000, 2 beam rows, and a pile count grid with 2 columns holding 1. The
    ''' final empty check shows that the reset data counts as unchanged.
    ''' </summary>
    <Fact>
    Public Sub NewAsksAboutTheEditsThenResetsToTheDefaults()
        Using f = TestUtil.Start()
            f.TxtAllL.Text = "31.500" : f.TxtcntHariB.Text = "3"
            Assert.Contains("保存しますか", TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "FNewMenuItem_Click", f, EventArgs.Empty), "いいえ"))
            Assert.Equal("20.000", f.TxtAllL.Text) : Assert.Equal("2", f.TxtcntHariB.Text)
            Show(f, "杭本数") : Assert.Equal(2, f.KuiNGrid.ColumnCount) : Assert.Equal("1", f.KuiNGrid(1, 1).Value)
            ' An empty result means DataUpdateCheck found no difference, so it showed no box.
            Assert.Equal("", TestUtil.CloseDialogsDuring(Sub() f.DataUpdateCheck()))
        End Using
    End Sub

    <Fact>
    Public Sub RecentListKeepsTheFiveLastSavedAndReopensOne()
        ' The six paths r1 to r6 are saved in this order. Only the last five are kept, newest
        ' first: r6, r5, r4, r3, r2.
        Dim files = Enumerable.Range(1, 6).Select(Function(i) Path.Combine(dir, "r" & i & ".ifm")).ToList()
        Using f = TestUtil.Start()
            For Each p In files
                f.fileName = p
                TestUtil.CallPrivate(f, "FSaveMenuItem_Click", f, EventArgs.Empty)
            Next
            ' r6, r5, r4, r3, r2: the fourth is r3, which moves to the top when opened.
            TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "FRecentMenuItem_Click", f.FRecentMenuItem4, EventArgs.Empty))
            ' files is zero-based, so files(2) is r3.
            Assert.Equal(files(2), f.fileName)
        End Using
        Using h = TestUtil.Start()
            ' A new form loads the list from the settings. r3 now leads, and the others keep their
            ' order without it, which gives indexes 2, 5, 4, 3, 1.
            Assert.Equal({files(2), files(5), files(4), files(3), files(1)}, {h.FRecentMenuItem1.Text, h.FRecentMenuItem2.Text, h.FRecentMenuItem3.Text, h.FRecentMenuItem4.Text, h.FRecentMenuItem5.Text})
        End Using
    End Sub

    ''' <summary>
    ''' A model build rewrites only the joint 形状 that chk_data ignores, so the check stays silent.
    ''' Only a real edit makes Exit ask. キャンセル keeps the form open, and はい saves to the preset file
    ''' and closes the form.
    ''' </summary>
    <Fact>
    Public Sub ExitAsksOnlyAfterAnEditAndSavesWhenTold()
        Using f = TestUtil.Start()
            ' A model build sets 形状 of the basic joints; that is no edit.
            TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "BtnModelView_Click", f, EventArgs.Empty))
            Show(f, "杭諸元")
            Assert.Equal("", TestUtil.CloseDialogsDuring(Sub() f.DataUpdateCheck()))
            ' Column 7 of the first pile row is kpe(0).kl, as the read-back below confirms.
            f.KuiAGrid(7, 0).Value = "12.000"
            Assert.Contains("保存しますか", TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "FExitMenuItem_Click", f, EventArgs.Empty), "キャンセル"))
            Assert.False(f.IsDisposed)
            f.fileName = Path.Combine(dir, "exit.ifm")
            TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "FExitMenuItem_Click", f, EventArgs.Empty), "はい")
            Assert.True(f.IsDisposed)
            Dim saved As Root = Nothing
            ' readXML returns False and leaves saved as Nothing when the file cannot be read.
            Assert.True(FileIO.readXML(f.fileName, saved))
            Assert.Equal(12, saved.ki.kp.kpe(0).kl)
        End Using
    End Sub

    ''' <summary>
    ''' Each section's controls carry back exactly what they showed, for values that switch their
    ''' optional parts on.
    ''' </summary>
    <Fact>
    Public Sub EverySectionCarriesBackWhatItShows()
        ' The values are chosen to switch optional parts on. They are written straight to a file
        ' and opened, and then every section is visited so its controls load them and are left
        ' again. The check must then find no change beyond chk_data's 1e-6 tolerance.
        Using f = TestUtil.Start()
            With f.RCData
                .rck.jl = 31.5 : .rck.js = 0.23 : .rck.hos = 9.99 : .sb.sSW = 1 : .sb.edgePR = 0.45
                .hr.hra.hras.hrah(1) = 1.25 : .hr.hra.hras.hral(0) = 12 : .hr.hra.hariRASW = 1 : .hr.hp.hps.hpw(1) = 0.7 : .hr.hp.hariPSW = 1
                .hr.hra.hras.hrarkw = 0.55 : .hr.hh.jhh.hhaSW = 1 : .hr.hh.jhh.hha.jhra(1).jhe(0).jk = 1 : .hr.hh.jo.hhb.jkk.jra = 0.3
                .hr.hk.hkSW = 1 : .hr.hk.hkra(0).hkp(1).kk = 2 : .hr.hk.hkra(1).hkp(1).kl = 0.35 : .hr.hh.hh.chk = 1 : .hr.hh.hh.hhi.hg = 0
                .ki.kc.kcp(1).kcpra(0).kcc = 3 : .ki.kp.kpe(1).kps = 1 : .ki.kp.kpe(1).kk1 = 2 : .ki.kp.kpe(2).kk2 = 3 : .ki.kp.kpe(3).kd = 812.5
                .os.hk.hno = 2 : .os.hk.kw = 0.15
            End With
            ' writeXML bypasses the form, so the file holds exactly the values set above.
            FileIO.writeXML(Path.Combine(dir, "edge.ifm"), f.RCData)
            TestUtil.Open(f, Path.Combine(dir, "edge.ifm"))
            For Each n As TreeNode In f.TreeView1.Nodes(0).Nodes
                f.TreeView1.SelectedNode = n
            Next
            ' Any value lost or altered by a section's controls would make a box appear here.
            Assert.Equal("", TestUtil.CloseDialogsDuring(Sub() f.DataUpdateCheck()))
            Show(f, "拡幅部") : f.KkfGrid(0, 0).Value = "TypeA"
            ' After TypeA is set in row 0, the B button is pressed and はい answers its question.
            ' Column 3 of the last row must then carry the grid's not-editable colour.
            TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "BtnKkf_Click", f.BtnKkfB, EventArgs.Empty), "はい")
            Assert.Equal(f.KkfGrid.AEC_CellBackColorNotEdit, f.KkfGrid(3, f.KkfGrid.RowCount - 1).Style.BackColor)
        End Using
    End Sub

    ''' <summary>
    ''' A root element other than Root fails to deserialize. The form must then keep the very same
    ''' data objects, which Assert.Same checks by identity, and must not take the file name.
    ''' </summary>
    <Fact>
    Public Sub FailedReadLeavesTheDataAlone()
        System.IO.File.WriteAllText(Path.Combine(dir, "other.ifm"), "<Other />")
        Using f = TestUtil.Start()
            Dim data = f.RCData, odata = f.OData
            Assert.Contains("読み込むことができませんでした", TestUtil.Open(f, Path.Combine(dir, "other.ifm")))
            Assert.Same(data, f.RCData) : Assert.Same(odata, f.OData) : Assert.Equal("", f.fileName)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsksForANewNameInsteadOfWritingOverAnIfmd()
        ' The dot in the folder name puts a second dot in the path before the file's own
        ' extension.
        Dim ifmd = Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "as.v1")).FullName, "pier.ifmd")
        File.WriteAllText(ifmd, "<AS_Root />")
        Using f = TestUtil.Start()
            f.fileName = ifmd
            ' No answer is given, so any box that Save opens is closed without a choice, and the
            ' .ifmd must stay byte for byte as it was.
            TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "FSaveMenuItem_Click", f, EventArgs.Empty))
            Assert.Equal("<AS_Root />", File.ReadAllText(ifmd))
            f.TxtAllL.Text = "31.500"
            ' Answering はい to the save question from New must not write to the .ifmd either.
            TestUtil.CloseDialogsDuring(Sub() TestUtil.CallPrivate(f, "FNewMenuItem_Click", f, EventArgs.Empty), "はい")
            Assert.Equal("<AS_Root />", File.ReadAllText(ifmd))
        End Using
    End Sub

    ''' <summary>
    ''' A new row of beams gets one joint, widening and pile count a column, and a changed pile
    ''' count adds or drops piles at its own position only, keeping the others' data.
    ''' </summary>
    <Fact>
    Public Sub CountsResizeTheTablesAndTheirOwnPilesOnly()
        ' Three beam rows make the third entry of each of Stg, Kkf and KuiN hold 2 items. The pile
        ' count grid has beam rows as columns (A, B, C) and 2 rows. Its headers read column
        ' letter, then row number, so (2,1) is C-2 and (0,0) is A-1.
        Using f = TestUtil.Start()
            f.TxtcntHariB.Text = "3"
            Show(f, "杭諸元")
            For Each table In {"Stg", "Kkf", "KuiN"}
                ' These are private fields; each is a list that holds one list per beam row.
                Dim rows As IList = GetType(RCForm).GetField(table, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                Assert.Equal(2, CType(rows(2), IList).Count)
            Next
            ' With one pile at each of the six positions, the rows run A-1 to C-2, so row 5 is
            ' C-2.
            f.KuiAGrid(5, 5).Value = "900.0"
            Show(f, "杭本数") : f.KuiNGrid(2, 1).Value = "3" : f.KuiNGrid(0, 0).Value = "0"
            Show(f, "杭諸元")
            ' A-1 is dropped and C-2 grows to three piles, so there are 7 rows.
            Assert.Equal({"A-2", "B-1", "B-2", "C-1", "C-2", "C-2", "C-2"}, f.KuiAGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.HeaderCell.Value))
            ' The first C-2 moves up to row 4 and keeps 900.0, because the added piles come after
            ' it.
            Assert.Equal("900.0", f.KuiAGrid(5, 4).Value)
            Show(f, "杭本数") : f.KuiNGrid(2, 1).Value = "0"
            ' Taking the three C-2 piles away from 7 rows leaves 4.
            Show(f, "杭諸元") : Assert.Equal(4, f.KuiAGrid.RowCount)
            Show(f, "杭本数") : f.KuiNGrid(2, 1).Value = "1"
            ' A C-2 pile is added back after C-1, at row 4.
            Show(f, "杭諸元") : Assert.Equal("C-2", f.KuiAGrid.Rows(4).HeaderCell.Value)
        End Using
    End Sub

    <Fact>
    Public Sub LayerColoursComeFromTheFileOrTheDefaults()
        Dim colours = Path.Combine(Application.StartupPath, "LayerColor.xml")
        For Each present In {True, False}
            ' Either the file is written with the red value 204 replaced by 10, or it is deleted
            ' so the defaults apply.
            If present Then File.WriteAllText(colours, File.ReadAllText(Path.Combine(TestUtil.Bin, "LayerColor.xml")).Replace("<R>204</R>", "<R>10</R>")) Else File.Delete(colours)
            Using f = TestUtil.Start()
                f.createLayer()
                ' Both the file and the defaults must yield the 12 entries that readColorXML
                ' requires.
                Assert.Equal(12, f.LColor.lc.rgb.Count)
                ' layerK's red value comes from the file (10) or from the defaults (204).
                Assert.Equal(If(present, 10, 204), f.layerK.cR)
            End Using
        Next
    End Sub
End Class
