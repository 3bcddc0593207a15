' Copies values between the form's working fields and the RCData model in both directions, and
' handles the menu items and button that use those copies. After a file is read,
' ModelDataToInputData fills the fields from RCData. InputDataToModelData rebuilds RCData's lists
' from the fields; it runs before a model view and after a new file is started. The model-view
' button and the IFC menu item both clear PltParts and rebuild it with the same fixed sequence of
' create calls, once the error and warning checks pass; the IFC item then runs IfcConverter.exe
' and waits for it to exit. Each open and new handler ends by writing RCData to an .ORG file under
' appPath.
Option Strict Off
Option Explicit On
Imports OpenTK

Namespace IfcMaker
Partial Public Class RCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form fields from RCData. The counts come from rck.hrac and rck.hpc, not from list
    ''' lengths, so every per-row list read here (hraw, hrah, hral, kira, hpw, hph, hpl, kip, jhra,
    ''' hkra, kcp) must hold at least that many entries, or the indexing throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub ModelDataToInputData()
        TnbGL = RCData.rch.jt
        ' Divided by 100 here and multiplied by 100 in InputDataToModelData, so the two calls
        ' round-trip the value; js = 150 gives TnbKb = 1.5. TobanKb and hos below follow the same
        ' rule.
        TnbKb = RCData.rck.js / 100

        HosouT = RCData.rck.pvm
        AllB = RCData.rck.jw
        AllL = RCData.rck.jl
        cntHariB = RCData.rck.hrac
        cntHariL = RCData.rck.hpc

        ShobanT = RCData.sb.base
        ShobanT2(0) = RCData.sb.inside
        ShobanT2(1) = RCData.sb.edgeRAS
        ShobanT2(2) = RCData.sb.edgeRAG
        ShobanT2(3) = RCData.sb.edgePL
        ShobanT2(4) = RCData.sb.edgePR
        ShobanSw = RCData.sb.sSW

        TobanT = RCData.rck.ho
        TobanB = RCData.rck.how
        TobanKb = RCData.rck.hos / 100
        TobanTH = RCData.rck.pvmho
        ' These two fields are always reset to zero on load and are not written back by
        ' InputDataToModelData.
        TobanKkB = 0
        TobanKkH = 0

        ' One scratch HariInfo is reused across both loops. Each list entry is a new instance
        ' constructed from it, not the scratch object itself.
        Dim hariInf As New HariInfo()
        HariLLengthSw = RCData.hr.hra.hariRASW
        HariL = New List(Of HariInfo)()
        HariL.Clear()
        For i As Integer = 0 To cntHariB - 1
            hariInf.B = RCData.hr.hra.hras.hraw(i)
            hariInf.H = RCData.hr.hra.hras.hrah(i)
            hariInf.L = RCData.hr.hra.hras.hral(i)
            hariInf.Pitch = RCData.rck.kira(i)
            ' L counts as absent when its magnitude is below 0.0001. For example, L = 0.00005
            ' gives Lsw 0 and L = 0.5 gives Lsw 1.
            If (Math.Abs(hariInf.L) < 0.0001) Then
                hariInf.Lsw = 0
            Else
                hariInf.Lsw = 1
            End If
            ' x is the running sum of pitches, read back from the entry just added. Pitches 2.0,
            ' 3.5, 3.5 give x = 2.0, 5.5, 9.0.
            If i = 0 Then
                hariInf.x = hariInf.Pitch
            Else
                hariInf.x = HariL(i - 1).x + hariInf.Pitch
            End If
            HariL.Add(New HariInfo(hariInf))
        Next

        ' The flag becomes 1 if any entry's H differs from the first entry's H. It stays 0 for
        ' zero or one entry, because the loop starts at 1. The comparison is exact, with no
        ' tolerance like the one used for Lsw.
        HariLHeightSw = 0
        For i As Integer = 1 To cntHariB - 1
            If (Math.Abs(HariL(i).H - HariL(0).H) > 0) Then
                HariLHeightSw = 1
            End If
        Next

        ' hariInf still holds x and any other fields left from the previous loop. Only B, H, L,
        ' Pitch, Lsw and y are set for these entries.
        HariBLengthSw = RCData.hr.hp.hariPSW
        HariB = New List(Of HariInfo)()
        HariB.Clear()
        For i As Integer = 0 To cntHariL - 1
            hariInf.B = RCData.hr.hp.hps.hpw(i)
            hariInf.H = RCData.hr.hp.hps.hph(i)
            hariInf.L = RCData.hr.hp.hps.hpl(i)
            hariInf.Pitch = RCData.rck.kip(i)
            If (Math.Abs(hariInf.L) < 0.0001) Then
                hariInf.Lsw = 0
            Else
                hariInf.Lsw = 1
            End If
            ' y counts down from AllL. With AllL = 20 and pitches 3, 4, the entries get y = 17 and
            ' 13.
            If i = 0 Then
                hariInf.y = AllL - hariInf.Pitch
            Else
                hariInf.y = HariB(i - 1).y - hariInf.Pitch
            End If
            HariB.Add(New HariInfo(hariInf))
        Next

        HariBHeightSw = 0
        For i As Integer = 1 To cntHariL - 1
            If (Math.Abs(HariB(i).H - HariB(0).H) > 0) Then
                HariBHeightSw = 1
            End If
        Next

        ' Only B and H are set on these four members; their other fields keep whatever the
        ' parameterless constructor gives them.
        HarisUmi = New HariInfo()
        HarisUmi.B = RCData.hr.hra.hras.hralkw
        HarisUmi.H = RCData.hr.hra.hras.hralkh

        HarisRiku = New HariInfo()
        HarisRiku.B = RCData.hr.hra.hras.hrarkw
        HarisRiku.H = RCData.hr.hra.hras.hrarkh

        HarisLeft = New HariInfo()
        HarisLeft.B = RCData.hr.hp.hps.hplkw
        HarisLeft.H = RCData.hr.hp.hps.hplkh

        HarisRight = New HariInfo()
        HarisRight.B = RCData.hr.hp.hps.hprkw
        HarisRight.H = RCData.hr.hp.hps.hprkh

        StgSetSw = RCData.hr.hh.jhh.hhaSW
        ' Builds a grid of cntHariB rows by cntHariL columns, indexed as Stg(i)(j), with i running
        ' over HariL entries and j over HariB entries. The same shape is used for Kkf and KuiN
        ' below.
        Stg = New List(Of List(Of SetsugoInfo))
        Stg.Clear()
        For i As Integer = 0 To cntHariB - 1
            Stg.Add(New List(Of SetsugoInfo))
            Stg(i) = New List(Of SetsugoInfo)
            For j As Integer = 0 To cntHariL - 1
                Stg(i).Add(New SetsugoInfo())
                Stg(i)(j).Umi = RCData.hr.hh.jhh.hha.jhra(i).jhe(j).js
                Stg(i)(j).Riku = RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jg
                Stg(i)(j).Left = RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jl
                Stg(i)(j).Right = RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jr
                Stg(i)(j).Tp = RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jk
            Next
        Next

        ' Umi and Riku both take the same jp source, and Left and Right both take jra. So after a
        ' load, each pair holds equal values.
        StgHsA = New SetsugoInfo()
        StgHsA.Umi = RCData.hr.hh.jo.hhb.jhpk.jp
        StgHsA.Riku = RCData.hr.hh.jo.hhb.jhpk.jp
        StgHsA.Left = RCData.hr.hh.jo.hhb.jhpk.jra
        StgHsA.Right = RCData.hr.hh.jo.hhb.jhpk.jra

        StgHsB = New SetsugoInfo()
        StgHsB.Umi = RCData.hr.hh.jo.hhb.jhrak.jp
        StgHsB.Riku = RCData.hr.hh.jo.hhb.jhrak.jp
        StgHsB.Left = RCData.hr.hh.jo.hhb.jhrak.jra
        StgHsB.Right = RCData.hr.hh.jo.hhb.jhrak.jra

        StgHsC = New SetsugoInfo()
        StgHsC.Umi = RCData.hr.hh.jo.hhb.jkk.jp
        StgHsC.Riku = RCData.hr.hh.jo.hhb.jkk.jp
        StgHsC.Left = RCData.hr.hh.jo.hhb.jkk.jra
        StgHsC.Right = RCData.hr.hh.jo.hhb.jkk.jra

        '―――――――――――――――――――――――――――――――
        KkfSetSw = RCData.hr.hk.hkSW
        Kkf = New List(Of List(Of KakufukuInfo))
        Kkf.Clear()
        For i As Integer = 0 To cntHariB - 1
            Kkf.Add(New List(Of KakufukuInfo))
            Kkf(i) = New List(Of KakufukuInfo)
            For j As Integer = 0 To cntHariL - 1
                Kkf(i).Add(New KakufukuInfo())
                Kkf(i)(j).Ba = RCData.hr.hk.hkra(i).hkp(j).ks
                Kkf(i)(j).Bb = RCData.hr.hk.hkra(i).hkp(j).kg
                Kkf(i)(j).Bc = RCData.hr.hk.hkra(i).hkp(j).kl
                Kkf(i)(j).Bd = RCData.hr.hk.hkra(i).hkp(j).kr
                Kkf(i)(j).Ha = RCData.hr.hk.hkra(i).hkp(j).kh
                ' Hb is always zero on load, and InputDataToModelData does not store it.
                Kkf(i)(j).Hb = 0
                Kkf(i)(j).Tp = RCData.hr.hk.hkra(i).hkp(j).kk
            Next
        Next

        '―――――――――――――――――――――――――――――――
        'HanteiInfo from Version 3.00
        'ネット数量調書出力用パラメータ
        'Input from Version 2.10
        HnSs = RCData.hr.hh.hh.hhb.hp.hw		'判定幅 [mm]
        HnHs = RCData.hr.hh.hh.hhb.hp.hh		'判定幅 [mm]
        HnType = RCData.hr.hh.hh.chk		'判定方法 0:現行基準, 1:新基準
        HnSetSw(0) = RCData.hr.hh.hh.hhi.hi		'昭菅への取合 下小口
        HnSetSw(1) = RCData.hr.hh.hh.hhi.hs		'昭菅への取合 下側面
        HnSetSw(2) = RCData.hr.hh.hh.hhi.hg		'昭菅への取合 下横
        HnSetSw(3) = RCData.hr.hh.hh.hhi.hr		'昭菅への取合 下隅角部
        HnSetSw(4) = RCData.hr.hh.hh.hhi.hl		'昭梁間小口ふかし筋
        HnSetSw(5) = RCData.hr.hh.hh.hhi.h4		'隅角部補強筋
        '―――――――――――――――――――――――――――――――
        HariKkfNo = RCData.os.hk.hno
        HariKkfB = RCData.os.hk.kw
        '----------------------------------
        KuiN = New List(Of List(Of Integer))
        For i As Integer = 0 To cntHariB - 1
            KuiN.Add(New List(Of Integer))
            KuiN(i) = New List(Of Integer)
            For j As Integer = 0 To cntHariL - 1
                KuiN(i).Add(RCData.ki.kc.kcp(i).kcpra(j).kcc)
            Next
        Next

        KuiA = New List(Of KuiInfo)
        ' Unlike the member counts, the pile count comes from the actual length of kpe, so this
        ' loop cannot index past the list.
        cntAllKui = RCData.ki.kp.kpe.Count '全杭数の設定
        For i As Integer = 0 To RCData.ki.kp.kpe.Count - 1
            KuiA.Add(New KuiInfo())
            KuiA(i).Bno = RCData.ki.kp.kpe(i).kbno
            KuiA(i).Lno = RCData.ki.kp.kpe(i).klno
            KuiA(i).x = RCData.ki.kp.kpe(i).kx
            KuiA(i).y = RCData.ki.kp.kpe(i).ky
            KuiA(i).z = RCData.ki.kp.kpe(i).kz
            KuiA(i).psw = RCData.ki.kp.kpe(i).kps
            KuiA(i).Lu = RCData.ki.kp.kpe(i).kbl
            KuiA(i).Tp1 = RCData.ki.kp.kpe(i).kk1
            KuiA(i).La = RCData.ki.kp.kpe(i).kl
            KuiA(i).tht = RCData.ki.kp.kpe(i).kia
            KuiA(i).thtB = RCData.ki.kp.kpe(i).kiad
            KuiA(i).fai = RCData.ki.kp.kpe(i).kd
            KuiA(i).T1 = RCData.ki.kp.kpe(i).kt1
            KuiA(i).L1 = RCData.ki.kp.kpe(i).kjl
            KuiA(i).Tp2 = RCData.ki.kp.kpe(i).kk2
            KuiA(i).T2 = RCData.ki.kp.kpe(i).kt2
        Next

    End Sub

    ''' <summary>
    ''' Writes the fields back into RCData, replacing each list with a new one sized by cntHariB and
    ''' cntHariL. HariL, HariB, Stg, Kkf and KuiN must therefore hold at least that many entries.
    ''' Any RCData entries beyond those counts are dropped.
    ''' </summary>
    Private Sub InputDataToModelData()
        RCData.rch.jt = TnbGL
        RCData.rck.js = TnbKb * 100

        RCData.rck.pvm = HosouT
        RCData.rck.jw = AllB
        RCData.rck.jl = AllL
        RCData.rck.hrac = cntHariB
        RCData.rck.hpc = cntHariL

        RCData.sb.base = ShobanT
        RCData.sb.inside = ShobanT2(0)
        RCData.sb.edgeRAS = ShobanT2(1)
        RCData.sb.edgeRAG = ShobanT2(2)
        RCData.sb.edgePL = ShobanT2(3)
        RCData.sb.edgePR = ShobanT2(4)
        RCData.sb.sSW = ShobanSw

        RCData.rck.ho = TobanT
        RCData.rck.how = TobanB
        RCData.rck.hos = TobanKb * 100
        RCData.rck.pvmho = TobanTH

        ' A new list is assigned, so every entry stored earlier is discarded and only the first
        ' cntHariB field entries are kept.
        RCData.hr.hra.hras.hraw = New List(Of Double)
        RCData.hr.hra.hras.hraw.Clear()
        RCData.hr.hra.hras.hral = New List(Of Double)
        RCData.hr.hra.hras.hral.Clear()
        RCData.hr.hra.hras.hrah = New List(Of Double)
        RCData.hr.hra.hras.hrah.Clear()
        RCData.rck.kira = New List(Of Double)
        RCData.rck.kira.Clear()
        ' The flag is stored, but the Lsw values of the entries are not; ModelDataToInputData
        ' recomputes them from L.
        RCData.hr.hra.hariRASW = HariLLengthSw
        For i As Integer = 0 To cntHariB - 1
            RCData.hr.hra.hras.hraw.Add(HariL(i).B)
            RCData.hr.hra.hras.hral.Add(HariL(i).L)
            RCData.hr.hra.hras.hrah.Add(HariL(i).H)
            RCData.rck.kira.Add(HariL(i).Pitch)
        Next

        RCData.hr.hp.hps.hpw = New List(Of Double)
        RCData.hr.hp.hps.hpw.Clear()
        RCData.hr.hp.hps.hpl = New List(Of Double)
        RCData.hr.hp.hps.hpl.Clear()
        RCData.hr.hp.hps.hph = New List(Of Double)
        RCData.hr.hp.hps.hph.Clear()
        RCData.rck.kip = New List(Of Double)
        RCData.rck.kip.Clear()
        RCData.hr.hp.hariPSW = HariBLengthSw
        For i As Integer = 0 To cntHariL - 1
            RCData.hr.hp.hps.hpw.Add(HariB(i).B)
            RCData.hr.hp.hps.hpl.Add(HariB(i).L)
            RCData.hr.hp.hps.hph.Add(HariB(i).H)
            RCData.rck.kip.Add(HariB(i).Pitch)
        Next

        RCData.hr.hra.hras.hralkw = HarisUmi.B
        RCData.hr.hra.hras.hralkh = HarisUmi.H

        RCData.hr.hra.hras.hrarkw = HarisRiku.B
        RCData.hr.hra.hras.hrarkh = HarisRiku.H

        RCData.hr.hp.hps.hplkw = HarisLeft.B
        RCData.hr.hp.hps.hplkh = HarisLeft.H

        RCData.hr.hp.hps.hprkw = HarisRight.B
        RCData.hr.hp.hps.hprkh = HarisRight.H

        RCData.hr.hh.jhh.hhaSW = StgSetSw
        ' The whole jhra structure is rebuilt, with cntHariB rows of cntHariL new HariHJE2
        ' elements each, filled cell by cell from Stg.
        RCData.hr.hh.jhh.hha.jhra = New List(Of HariHJHAdvRA)
        For i As Integer = 0 To cntHariB - 1
            RCData.hr.hh.jhh.hha.jhra.Add(New HariHJHAdvRA())
            RCData.hr.hh.jhh.hha.jhra(i).jhe = New List(Of HariHJE2)
            For j As Integer = 0 To cntHariL - 1
                RCData.hr.hh.jhh.hha.jhra(i).jhe.Add(New HariHJE2)
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).js = Stg(i)(j).Umi
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jg = Stg(i)(j).Riku
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jl = Stg(i)(j).Left
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jr = Stg(i)(j).Right
                RCData.hr.hh.jhh.hha.jhra(i).jhe(j).jk = Stg(i)(j).Tp
            Next
        Next

        ' Each pair writes the same target field twice, so the stored values are Riku and Right;
        ' Umi and Left are overwritten. The same holds for StgHsB and StgHsC below.
        RCData.hr.hh.jo.hhb.jhpk.jp = StgHsA.Umi
        RCData.hr.hh.jo.hhb.jhpk.jp = StgHsA.Riku
        RCData.hr.hh.jo.hhb.jhpk.jra = StgHsA.Left
        RCData.hr.hh.jo.hhb.jhpk.jra = StgHsA.Right

        RCData.hr.hh.jo.hhb.jhrak.jp = StgHsB.Umi
        RCData.hr.hh.jo.hhb.jhrak.jp = StgHsB.Riku
        RCData.hr.hh.jo.hhb.jhrak.jra = StgHsB.Left
        RCData.hr.hh.jo.hhb.jhrak.jra = StgHsB.Right

        RCData.hr.hh.jo.hhb.jkk.jp = StgHsC.Umi
        RCData.hr.hh.jo.hhb.jkk.jp = StgHsC.Riku
        RCData.hr.hh.jo.hhb.jkk.jra = StgHsC.Left
        RCData.hr.hh.jo.hhb.jkk.jra = StgHsC.Right

        '―――――――――――――――――――――――――――――――
        RCData.hr.hk.hkSW = KkfSetSw
        RCData.hr.hk.hkra = New List(Of HariHKRA)
        For i As Integer = 0 To cntHariB - 1
            RCData.hr.hk.hkra.Add(New HariHKRA())
            RCData.hr.hk.hkra(i).hkp = New List(Of HariHKRAP)
            For j As Integer = 0 To cntHariL - 1
                RCData.hr.hk.hkra(i).hkp.Add(New HariHKRAP)
                RCData.hr.hk.hkra(i).hkp(j).ks = Kkf(i)(j).Ba
                RCData.hr.hk.hkra(i).hkp(j).kg = Kkf(i)(j).Bb
                RCData.hr.hk.hkra(i).hkp(j).kl = Kkf(i)(j).Bc
                RCData.hr.hk.hkra(i).hkp(j).kr = Kkf(i)(j).Bd
                RCData.hr.hk.hkra(i).hkp(j).kh = Kkf(i)(j).Ha
                RCData.hr.hk.hkra(i).hkp(j).kk = Kkf(i)(j).Tp
            Next
        Next

        '―――――――――――――――――――――――――――――――
        'HanteiInfo from Version 3.00
        'ネット数量調書出力用パラメータ
        'Input from Version 2.10
        RCData.hr.hh.hh.hhb.hp.hw = HnSs
        RCData.hr.hh.hh.hhb.hp.hh = HnHs

        ' HnSs and HnHs are stored under both hhb.hp and hhb.hra. ModelDataToInputData reads only
        ' the hhb.hp copy.
        RCData.hr.hh.hh.hhb.hra.hw = HnSs
        RCData.hr.hh.hh.hhb.hra.hh = HnHs

        RCData.hr.hh.hh.chk = HnType
        RCData.hr.hh.hh.hhi.hi = HnSetSw(0)
        RCData.hr.hh.hh.hhi.hs = HnSetSw(1)
        RCData.hr.hh.hh.hhi.hg = HnSetSw(2)
        RCData.hr.hh.hh.hhi.hr = HnSetSw(3)
        RCData.hr.hh.hh.hhi.hl = HnSetSw(4)
        RCData.hr.hh.hh.hhi.h4 = HnSetSw(5)


        '―――――――――――――――――――――――――――――――
        RCData.os.hk.hno = HariKkfNo
        RCData.os.hk.kw = HariKkfB

        ' This grid is rebuilt in the same shape as the jhra and hkra grids above, so KuiN must be
        ' cntHariB rows of at least cntHariL values.
        RCData.ki.kc.kcp = New List(Of KuiCP)
        For i As Integer = 0 To cntHariB - 1
            RCData.ki.kc.kcp.Add(New KuiCP())
            RCData.ki.kc.kcp(i).kcpra = New List(Of KuiCPRA)
            For j As Integer = 0 To cntHariL - 1
                RCData.ki.kc.kcp(i).kcpra.Add(New KuiCPRA)
                RCData.ki.kc.kcp(i).kcpra(j).kcc = KuiN(i)(j)
            Next
        Next

        ' The pile list is sized by KuiA.Count, not by cntAllKui, so piles added to or removed
        ' from KuiA are reflected directly.
        RCData.ki.kp.kpe = New List(Of KuiPE)
        For i As Integer = 0 To KuiA.Count - 1
            RCData.ki.kp.kpe.Add(New KuiPE())
            RCData.ki.kp.kpe(i).kbno = KuiA(i).Bno
            RCData.ki.kp.kpe(i).klno = KuiA(i).Lno
            RCData.ki.kp.kpe(i).kx = KuiA(i).x
            RCData.ki.kp.kpe(i).ky = KuiA(i).y
            RCData.ki.kp.kpe(i).kz = KuiA(i).z
            RCData.ki.kp.kpe(i).kps = KuiA(i).psw
            RCData.ki.kp.kpe(i).kbl = KuiA(i).Lu
            RCData.ki.kp.kpe(i).kk1 = KuiA(i).Tp1
            RCData.ki.kp.kpe(i).kl = KuiA(i).La
            RCData.ki.kp.kpe(i).kia = KuiA(i).tht
            RCData.ki.kp.kpe(i).kiad = KuiA(i).thtB
            RCData.ki.kp.kpe(i).kd = KuiA(i).fai
            RCData.ki.kp.kpe(i).kt1 = KuiA(i).T1
            RCData.ki.kp.kpe(i).kjl = KuiA(i).L1
            RCData.ki.kp.kpe(i).kk2 = KuiA(i).Tp2
            RCData.ki.kp.kpe(i).kt2 = KuiA(i).T2
        Next

    End Sub

    ''' <summary>
    ''' First moves the control values into the fields (ControlToData_Sub), then the fields into
    ''' RCData, and only then runs the checks. If either check returns 1, the handler exits before
    ''' PltParts is cleared, so the previously built model stays in place.
    ''' </summary>
    Private Sub BtnModelView_Click(sender As Object, e As EventArgs) Handles BtnModelView.Click
        ControlToData_Sub()

        InputDataToModelData()

        If (ErrorMessageView() = 1) Then
            Exit Sub
        End If
        If (WarningMessageView() = 1) Then
            Exit Sub
        End If
        PltParts.Layer.Clear()
        PltParts.Item.Clear()
        ' Selection indexes are reset to -1 together with the cleared part lists, so no selection
        ' points into the emptied collections.
        SelPartsIdx = -1
        SelPntIdx = -1
        PltParts.LengthUnitSw = 0
        PltParts.LengthUnit = 1.0
        ' The create and set calls run in a fixed order, which this handler shares with
        ' IFCdataMenuItem_Click. Keep the two sequences identical when adding a step.
        createLayer()
        setSyobanS()
        copyHantiWH()
        createHInterval()
        createZahyou()
        createHLine()
        createHLine3D()
        createHEZahyou()
        createJHZahyou()
        createWHZahyou()
        createHari3D()
        checkHanti()
        createHanti()
        createKakuhuku()
        createSyoban()
        createPV()
        createHO()
        createPVHO()
        createKXYZahyou()
        createKZZahyou()
        createKui()
        setSyobanE()

        '--------------------------
        '表面積、体積の計算
        PltParts.SetLayerColor()
        PltParts.MakeFace()
        PltParts.CalVolume()

        ' 0 + 10 selects the tab at index 10.
        TabControl2.SelectTab(0 + 10)

        '-----------------------------------------------
        'データ確認の作成
        '-----------------------------------------------
        DataCheck()
        LayerCheckedListBox_Set()

        cameraPos_init()
        SetProjectionTransform(0)
        GlControl1.Refresh()

        ' The flag is set only when the build reaches this point, not on an early exit.
        modelViewFlag = 1

    End Sub

    ''' <summary>
    ''' Unlike the model-view button, this handler does not call ControlToData_Sub or
    ''' InputDataToModelData. It stops when DataUpdateCheck returns False, or when the error or
    ''' warning check returns 1.
    ''' </summary>
    Private Sub IFCdataMenuItem_Click(sender As Object, e As EventArgs) Handles IFCdataMenuItem.Click
        sppckmnu.Chk_Protect_Attest()
        If (DataUpdateCheck() = False) Then
            Exit Sub
        End If

        If (ErrorMessageView() = 1) Then
            Exit Sub
        End If
        If (WarningMessageView() = 1) Then
            Exit Sub
        End If

        PltParts.Layer.Clear()
        PltParts.Item.Clear()
        SelPartsIdx = -1
        SelPntIdx = -1
        PltParts.LengthUnitSw = 0
        PltParts.LengthUnit = 1.0
        createLayer()
        setSyobanS()
        copyHantiWH()
        createHInterval()
        createZahyou()
        createHLine()
        createHLine3D()
        createHEZahyou()
        createJHZahyou()
        createWHZahyou()

        createHari3D()
        checkHanti()
        createHanti()
        createKakuhuku()
        createSyoban()
        createPV()
        createHO()
        createPVHO()
        createKXYZahyou()
        createKZZahyou()
        createKui()
        setSyobanE()
        '--------------------------------------------------
        writeAS3DM(PltParts)
        PltParts.SetLayerColor()
        PltParts.MakeFace()
        PltParts.CalVolume()

        Dim p As New System.Diagnostics.ProcessStartInfo()
        p.FileName = IO.Path.Combine(Application.StartupPath, "IfcConverter.exe")

        Dim OutPathBuf() As String

        Dim startX As Integer
        Dim startY As Integer
        ' Option Strict Off lets the Double result of Size.Width / 2 be assigned to an Integer,
        ' which rounds half to even. With X = 100 and Width = 801, 500.5 becomes 500.
        startX = Location.X + Size.Width / 2
        startY = Location.Y + Size.Height / 2

        Dim tdialog As MessageBoxYNC
        Dim msgbuf As String
        ' The converter gets four quoted arguments: a fixed label, the output path without
        ' extension, and startX and startY. With no file name, the path is the startup folder plus
        ' 無題.
        If (fileName = "") Then
            p.Arguments = """RC横桟橋"" " & """" & Application.StartupPath & "\" & "無題" & """ " & """" & startX.ToString & """ " & """" & startY.ToString & """"
            msgbuf = "IFCデータを「" & Application.StartupPath & "\" & "無題.ifc」に出力します。" & vbCrLf & "保存先を変更せずに出力しますか。"
        Else
            ' The output path is the data file's path without its extension. For example
            ' "C:\data\pier.ifm" gives "C:\data\pier" and the table "C:\data\pier_volume.csv".
            OutPathBuf = {IO.Path.ChangeExtension(fileName, Nothing)}
            p.Arguments = """RC横桟橋"" " & """" & OutPathBuf(0) & """ " & """" & startX.ToString & """ " & """" & startY.ToString & """"
            msgbuf = "IFCデータを「" & OutPathBuf(0) & ".ifc」に出力します。" & vbCrLf & "保存先を変更せずに出力しますか。"
        End If
        ' Result 0 keeps the path shown in the message, result 1 lets the user choose a path, and
        ' any other result cancels without writing anything.
        tdialog = New MessageBoxYNC("保存確認", msgbuf, 0)
        tdialog.ShowDialog()
        tdialog.Dispose()
        If (tdialog.result = 0) Then
            'IFCファイル出力
            If (fileName = "") Then
                ' The volume CSV is written before the converter starts, next to the output base
                ' path with _volume.csv appended.
                writeVolume(PltParts, Application.StartupPath & "\" & "無題" & "_volume.csv")
            Else
                OutPathBuf = {IO.Path.ChangeExtension(fileName, Nothing)}
                writeVolume(PltParts, OutPathBuf(0) & "_volume.csv")
            End If
        ElseIf (tdialog.result = 1) Then
            Dim FileNames As String()
            If (fileName = "") Then
                SaveFileDialog1.FileName = "無題.ifc"
                SaveFileDialog1.InitialDirectory = Application.StartupPath
            Else
                ' Only the last backslash-separated segment is kept, with its extension removed,
                ' so "C:\data\pier.ifm" suggests "pier.ifc" in dataPath.
                FileNames = fileName.Split("\")
                OutPathBuf = {IO.Path.ChangeExtension(FileNames(FileNames.Length - 1), Nothing)}
                SaveFileDialog1.FileName = OutPathBuf(0) & ".ifc"
                SaveFileDialog1.InitialDirectory = dataPath
            End If

            '[ファイルの種類]に表示される選択肢を指定
            SaveFileDialog1.Filter = "IFCデータファイル(*.ifc)|*.ifc"
            SaveFileDialog1.Title = "保存するファイルを選択してください"

            'ダイアログを表示
            If (SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' The chosen path loses its extension before being passed on, so "C:\out\a.ifc"
                ' becomes "C:\out\a". The arguments are rebuilt with that base path.
                OutPathBuf = {IO.Path.ChangeExtension(SaveFileDialog1.FileName, Nothing)}
                p.Arguments = """RC横桟橋"" " & """" & OutPathBuf(0) & """ " & """" & startX.ToString & """ " & """" & startY.ToString & """"
                'IFCファイル出力(体積出力も同様)
                writeVolume(PltParts, OutPathBuf(0) & "_volume.csv")
            Else
                'キャンセルの場合は何もしない
                Exit Sub
            End If
        Else
            'IFC出力キャンセル
            Exit Sub
        End If
        ' WaitForExit blocks this handler, and so the form's UI thread, until the converter
        ' process ends.
        Dim ps As System.Diagnostics.Process = System.Diagnostics.Process.Start(p)
        '終了を待ち合わせる
        ps.WaitForExit()
        ps.Dispose()
    End Sub

    ''' <summary>
    ''' Starts a new data set. DataUpdateCheck returning False aborts before anything is reset. An
    ''' open error window is closed, then Data_Init is called, PltParts is replaced and fileName is
    ''' emptied.
    ''' </summary>
    Private Sub FNewMenuItem_Click(sender As Object, e As EventArgs) Handles FNewMenuItem.Click
        If (DataUpdateCheck() = False) Then
            Exit Sub
        End If

        If (Not (errorMB Is Nothing)) Then
            errorMB.Close()
        End If
        Data_Init()
        PltParts = New AsPltParts
        CheckListBoxSw = False
        cameraUpVec = New Vector3d(0.0, 0.0, 1.0)
        fileName = ""
        ' All five recent-file items are hidden before GetRecentFiles runs.
        FRecentMenuItem1.Visible = False
        FRecentMenuItem2.Visible = False
        FRecentMenuItem3.Visible = False
        FRecentMenuItem4.Visible = False
        FRecentMenuItem5.Visible = False
        GetRecentFiles()

        ' The fields are pushed into RCData before the .ORG file is written, so that file holds
        ' the new data set.
        InputDataToModelData()
        ' Tab_No is set to -1 before the tree selection changes, first to the root node and then
        ' to its first child.
        Tab_No = -1
        TreeView1.SelectedNode = TreeView1.Nodes(0)
        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)
        TreeView1.Focus()
        writeXML(appPath & "\" & "IFCMAKER" & ".ORG", RCData)
        Me.Text = "IfcMaker - RC横桟橋"
    End Sub

    ''' <summary>
    ''' Opens an .ifm file into RCData through readXML. A cancelled dialog falls into the empty Then
    ''' branch and does nothing.
    ''' </summary>
    Private Sub FOpenMenuItem_Click(sender As Object, e As EventArgs) Handles FOpenMenuItem.Click
        Dim checkOK As Boolean
        If (DataUpdateCheck() = False) Then
            Exit Sub
        End If

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = dataPath

        '[ファイルの種類]に表示される選択肢を指定
        OpenFileDialog1.Filter =
            "IfcMakerデータファイル(*.ifm)|*.ifm"
        OpenFileDialog1.Title = "開くファイルを選択してください"
        OpenFileDialog1.RestoreDirectory = True

        'ダイアログを表示
        If (OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
        Else
            Dim file As String = OpenFileDialog1.FileName
            Dim Names() As String
            checkOK = readXML(file, RCData)

            ' fileName and the fields are changed only when readXML reports success. On failure, a
            ' message is shown and the handler exits with the previous fileName and fields left as
            ' they were.
            If (checkOK = True) Then
                fileName = OpenFileDialog1.FileName
                ModelDataToInputData()
                UpdateFileMenu(file)
                Tab_No = -1
                TreeView1.SelectedNode = TreeView1.Nodes(0)
                TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)
                TreeView1.Focus()
            Else
                Dim mbex As MessageBoxEX
                mbex = New MessageBoxEX("ファイルエラー",
                                      "ファイルを読み込むことができませんでした。")
                mbex.ShowDialog()
                mbex.Dispose()
                Exit Sub
            End If

            If (Not (errorMB Is Nothing)) Then
                errorMB.Close()
            End If
            ' The window title uses the last backslash-separated segment of the path, that is, the
            ' bare file name.
            Names = fileName.Split("\")
            Me.Text = "IfcMaker - RC横桟橋" & " - " & Names(Names.Count - 1)
            ' The .ORG file is rewritten from the RCData just loaded.
            writeXML(appPath & "\" & "IFCMAKER" & ".ORG", RCData)
        End If
    End Sub

    ''' <summary>
    ''' Opens an .ifmd file into OData through readXMLO, instead of into RCData.
    ''' </summary>
    Private Sub FOpenASMenuItem_Click(sender As Object, e As EventArgs) Handles FOpenASMenuItem.Click
        Dim checkOK As Boolean
        If (DataUpdateCheck() = False) Then
            Exit Sub
        End If

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = dataPath

        '[ファイルの種類]に表示される選択肢を指定
        OpenFileDialog1.Filter =
            "ASシステム出力ファイル(*.ifmd)|*.ifmd"
        OpenFileDialog1.Title = "開くファイルを選択してください"
        OpenFileDialog1.RestoreDirectory = True

        'ダイアログを表示
        If (OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
        Else
            Dim file As String = OpenFileDialog1.FileName
            Dim Names() As String
            checkOK = readXMLO(file, OData)
            If (checkOK = True) Then
                ' fileName becomes the .ifmd path, so a later IFC export derives its output base
                ' path from this file.
                fileName = OpenFileDialog1.FileName
                ' SystemDataToModelData is called before ModelDataToInputData, so the fields are
                ' filled from RCData after that call; createKZahyou follows once the fields are
                ' set.
                SystemDataToModelData()
                ModelDataToInputData()
                createKZahyou()
                UpdateFileMenu(file)

                Dim mbex As MessageBoxEX
                mbex = New MessageBoxEX("注意事項",
                                        "杭諸元では上部工下端から杭先端部の寸法を読み込んでいます。" & vbCrLf &
                                        "杭頭部を上部工に埋め込む場合は、「杭長」,「上杭長」,「埋込長」の調整してください。" & vbCrLf &
                                        "また、横桟橋関連のシステムからの形状情報では不足している情報があるため、" & vbCrLf &
                                        "各項目の見直しを推奨します。")
                mbex.ShowDialog()
                mbex.Dispose()

                Tab_No = -1
                TreeView1.SelectedNode = TreeView1.Nodes(0)
                TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)
                TreeView1.Focus()
            Else
                Dim mbex As MessageBoxEX
                mbex = New MessageBoxEX("ファイルエラー",
                                      "ファイルを読み込むことができませんでした。")
                mbex.ShowDialog()
                mbex.Dispose()
                Exit Sub
            End If

            ' On success, any open error window is closed, the title is set and the .ORG file is
            ' rewritten, just as in FOpenMenuItem_Click.
            If (Not (errorMB Is Nothing)) Then
                errorMB.Close()
            End If
            Names = fileName.Split("\")
            Me.Text = "IfcMaker - RC横桟橋" & " - " & Names(Names.Count - 1)
            writeXML(appPath & "\" & "IFCMAKER" & ".ORG", RCData)
        End If
    End Sub


End Class
End Namespace
