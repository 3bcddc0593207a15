' Builds the numbered drawing layers and turns the beam line data into swept solid items in
' PltParts.Item. createLayer registers eleven layers, taking colours from a colour file or from
' built-in defaults. createHari3D then makes four passes over the beam line lists (hral3D,
' khral3D, hpl3D and khpl3D). Each pass trims segment ends against crossing beams and optional
' length settings, adds the gradient from cal_grad to each corner height, and appends a four-point
' profile swept along Y. createHari3D reads the layer numbers that createLayer sets, so
' createLayer must run first.
Namespace IfcMaker
Partial Public Class RCForm
  Inherits Form

  '***********************************************************************
  '* createLayer()
  '*
  '*      機能            : レイヤーを作成する
  '*      返り値          : なし
  '*      機能説明        : レイヤーを作成する
  '*      備考            : なし
  '***********************************************************************
  Sub createLayer()
    Dim No As Integer

    ' No numbers the layers from 1 in the order they are added and also indexes the colour list as
    ' No - 1. Reordering the lines below changes both the layer numbers and the colours they pick
    ' up.
    No = 1

    ' When no colour file is read, twelve default entries are built. Every layer below reads
    ' rgb(No - 1) and the lower pile reads rgb(11), so a loaded file must give twelve entries.
    If FileIO.readColorXML(LColor) = False Then
      ' The defaults go into a new LayerColor that replaces LColor.lc only after all twelve
      ' entries are filled; when the read succeeds, LColor.lc is used as readColorXML left it.
      Dim lc = New LayerColor
      For ii As Integer = 0 To 11
        lc.rgb.Add(New RGB())
      Next
      lc.rgb(0).name = "舗装" : lc.rgb(0).R = 192 : lc.rgb(0).G = 192 : lc.rgb(0).B = 192
      lc.rgb(1).name = "床版" : lc.rgb(1).R = 128 : lc.rgb(1).G = 128 : lc.rgb(1).B = 128
      lc.rgb(2).name = "渡版" : lc.rgb(2).R = 192 : lc.rgb(2).G = 192 : lc.rgb(2).B = 192
      lc.rgb(3).name = "渡版舗装" : lc.rgb(3).R = 128 : lc.rgb(3).G = 128 : lc.rgb(3).B = 128
      lc.rgb(4).name = "法線平行方向梁" : lc.rgb(4).R = 192 : lc.rgb(4).G = 192 : lc.rgb(4).B = 192
      lc.rgb(5).name = "法線直角方向梁" : lc.rgb(5).R = 192 : lc.rgb(5).G = 192 : lc.rgb(5).B = 192
      lc.rgb(6).name = "小梁" : lc.rgb(6).R = 192 : lc.rgb(6).G = 192 : lc.rgb(6).B = 192
      lc.rgb(7).name = "接合部" : lc.rgb(7).R = 128 : lc.rgb(7).G = 128 : lc.rgb(7).B = 128
      lc.rgb(8).name = "拡幅部" : lc.rgb(8).R = 128 : lc.rgb(8).G = 128 : lc.rgb(8).B = 128
      lc.rgb(9).name = "ハンチ" : lc.rgb(9).R = 128 : lc.rgb(9).G = 128 : lc.rgb(9).B = 128
      lc.rgb(10).name = "杭" : lc.rgb(10).R = 204 : lc.rgb(10).G = 0 : lc.rgb(10).B = 0
      lc.rgb(11).name = "下杭" : lc.rgb(11).R = 153 : lc.rgb(11).G = 0 : lc.rgb(11).B = 0
      LColor.lc = lc
    End If
    ' Each line creates a layer, stamps it with the current No, copies R, G and B from entry No -
    ' 1, increments No and appends the layer to PltParts.Layer. Name is a fixed literal, not the
    ' name held in the colour entry.
    layerPV = New CLayer() : layerPV.No = No : layerPV.Name = "舗装" : layerPV.cR = LColor.lc.rgb(No - 1).R : layerPV.cG = LColor.lc.rgb(No - 1).G : layerPV.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerPV)
    layerS = New CLayer() : layerS.No = No : layerS.Name = "床版" : layerS.cR = LColor.lc.rgb(No - 1).R : layerS.cG = LColor.lc.rgb(No - 1).G : layerS.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerS)
    layerHO = New CLayer() : layerHO.No = No : layerHO.Name = "渡版" : layerHO.cR = LColor.lc.rgb(No - 1).R : layerHO.cG = LColor.lc.rgb(No - 1).G : layerHO.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerHO)
    layerPVHO = New CLayer() : layerPVHO.No = No : layerPVHO.Name = "渡版舗装" : layerPVHO.cR = LColor.lc.rgb(No - 1).R : layerPVHO.cG = LColor.lc.rgb(No - 1).G : layerPVHO.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerPVHO)
    layerHL = New CLayer() : layerHL.No = No : layerHL.Name = "法線平行方向梁" : layerHL.cR = LColor.lc.rgb(No - 1).R : layerHL.cG = LColor.lc.rgb(No - 1).G : layerHL.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerHL)
    layerHB = New CLayer() : layerHB.No = No : layerHB.Name = "法線直角方向梁" : layerHB.cR = LColor.lc.rgb(No - 1).R : layerHB.cG = LColor.lc.rgb(No - 1).G : layerHB.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerHB)
    layerSH = New CLayer() : layerSH.No = No : layerSH.Name = "小梁" : layerSH.cR = LColor.lc.rgb(No - 1).R : layerSH.cG = LColor.lc.rgb(No - 1).G : layerSH.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerSH)
    layerSETU = New CLayer() : layerSETU.No = No : layerSETU.Name = "接合部" : layerSETU.cR = LColor.lc.rgb(No - 1).R : layerSETU.cG = LColor.lc.rgb(No - 1).G : layerSETU.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerSETU)
    layerKAKU = New CLayer() : layerKAKU.No = No : layerKAKU.Name = "拡幅部" : layerKAKU.cR = LColor.lc.rgb(No - 1).R : layerKAKU.cG = LColor.lc.rgb(No - 1).G : layerKAKU.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerKAKU)
    layerHAN = New CLayer() : layerHAN.No = No : layerHAN.Name = "ハンチ" : layerHAN.cR = LColor.lc.rgb(No - 1).R : layerHAN.cG = LColor.lc.rgb(No - 1).G : layerHAN.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerHAN)
    ' After this line eleven layers exist with numbers 1 to 11, and No is left at 12.
    layerK = New CLayer() : layerK.No = No : layerK.Name = "杭" : layerK.cR = LColor.lc.rgb(No - 1).R : layerK.cG = LColor.lc.rgb(No - 1).G : layerK.cB = LColor.lc.rgb(No - 1).B : No = No + 1 : PltParts.Layer.Add(layerK)
  End Sub

  Sub createHari()
  End Sub
  '***********************************************************************
  '* createHari3D()
  '*
  '*      機能            : ３次元情報作成
  '*      返り値          : なし
  '*      機能説明        : ３次元情報作成
  '*      備考            : なし
  '***********************************************************************
  Sub createHari3D()
    ' The passes below index khpl3D(0), khpl3D(1), khral3D(0) and khral3D(1), so both lists need
    ' at least two entries. helrz needs an entry for each hral3D item, and hesgz needs one for
    ' each hpl3D item.
    Dim ii As Integer
    Dim jj As Integer

    'hra作成
    For ii = 0 To hral3D.Count - 1
      Dim sy As Double
      Dim ey As Double
      ' Sentinel start values let the first kept segment set the extent; if every segment of a
      ' beam is skipped, helrz keeps 99999 and -99999.
      sy = 99999
      ey = -99999

      For jj = 0 To hral3D(ii).tlsl.Count - 1
        Dim sgx As Double
        Dim egx As Double
        Dim hz As HZahyou
        hz = New HZahyou()
        sgx = hral3D(ii).tlsl(jj).y1
        ' A start Y of zero marks a segment that reaches the edge, so its start moves to the lsy
        ' that han_ktn returns for the crossing with khpl3D(1). An end equal to rck.jl likewise
        ' moves to rsy from the crossing with khpl3D(0).
        If Math.Abs(sgx - 0) < EPS Then
          CalTool.han_ktn(khpl3D(1), hral3D(ii), hz)
          sgx = hz.lsy
        End If
        egx = hral3D(ii).tlsl(jj).y2
        If Math.Abs(egx - RCData.rck.jl) < EPS Then
          CalTool.han_ktn(khpl3D(0), hral3D(ii), hz)
          egx = hz.rsy
        End If
        ' With hariRASW set to 1 and the set length hral(ii) not above rck.jl, the beam is cut
        ' back equally at both ends so it is centred on the span.
        If RCData.hr.hra.hariRASW = 1 Then
          If RCData.hr.hra.hras.hral(ii) < RCData.rck.jl + EPS Then
            Dim nagesa As Double
            ' For example, with jl = 10000 and hral(ii) = 8000, nagesa is 1000, so a segment
            ' running from 0 to 10000 is clipped to 1000 to 9000.
            nagesa = (RCData.rck.jl - RCData.hr.hra.hras.hral(ii)) / 2
            If sgx < nagesa + EPS Then
              sgx = nagesa
              If egx < nagesa + EPS Then
                ' A segment that lies wholly inside a cut-off end zone produces no item.
                Continue For
              End If
            End If
            If egx > RCData.rck.jl - nagesa + EPS Then
              egx = RCData.rck.jl - nagesa
              If sgx > RCData.rck.jl - nagesa + EPS Then
                Continue For
              End If
            End If
          End If
        End If

        ' The extent covers every kept segment after clipping and is stored in helrz once the
        ' segment loop ends.
        sy = Math.Min(sy, sgx)
        ey = Math.Max(ey, egx)
        Dim sgradb As Double
        Dim egradb As Double
        Dim egradt As Double
        Dim sgradt As Double
        ' cal_grad is called with each corner's X and rck.js, and the result is added to that
        ' corner's Z. A sloped profile therefore keeps its corners on the gradient.
        CalTool.cal_grad(0, hral3D(ii).blsl(jj).x1, RCData.rck.js, sgradb)
        CalTool.cal_grad(0, hral3D(ii).brgl(jj).x1, RCData.rck.js, egradb)
        CalTool.cal_grad(0, hral3D(ii).trgl(jj).x1, RCData.rck.js, egradt)
        CalTool.cal_grad(0, hral3D(ii).tlsl(jj).x1, RCData.rck.js, sgradt)

        Dim swept34 As CSwept34

        ' The profile lies in the XZ plane at Y = sgx, running bottom-left, bottom-right,
        ' top-right, top-left. It is swept along Y (xz_y) for egx - sgx. All coordinates are
        ' divided by PltParts.LengthUnit.
        swept34 = New CSwept34
        swept34.nPnt = 4
        swept34.Pnt(0).X = hral3D(ii).blsl(jj).x1 / PltParts.LengthUnit
        swept34.Pnt(0).Y = sgx / PltParts.LengthUnit
        swept34.Pnt(0).Z = (hral3D(ii).blsl(jj).z1 + sgradb) / PltParts.LengthUnit
        swept34.Pnt(1).X = hral3D(ii).brgl(jj).x1 / PltParts.LengthUnit
        swept34.Pnt(1).Y = sgx / PltParts.LengthUnit
        swept34.Pnt(1).Z = (hral3D(ii).brgl(jj).z1 + egradb) / PltParts.LengthUnit
        swept34.Pnt(2).X = hral3D(ii).trgl(jj).x1 / PltParts.LengthUnit
        swept34.Pnt(2).Y = sgx / PltParts.LengthUnit
        swept34.Pnt(2).Z = (hral3D(ii).trgl(jj).z1 + egradt) / PltParts.LengthUnit
        swept34.Pnt(3).X = hral3D(ii).tlsl(jj).x1 / PltParts.LengthUnit
        swept34.Pnt(3).Y = sgx / PltParts.LengthUnit
        swept34.Pnt(3).Z = (hral3D(ii).tlsl(jj).z1 + sgradt) / PltParts.LengthUnit
        swept34.length = (egx - sgx) / PltParts.LengthUnit
        swept34.hk = Houkou.xz_y
        swept34.LayerNo = layerHL.No
        swept34.cR = -1
        swept34.cG = -1
        swept34.cB = -1
        swept34.cA = 1
        PltParts.Item.Add(swept34)
      Next
      ' These extents hold the clipped Y range of beam ii.
      helrz(ii).sxy = sy
      helrz(ii).exy = ey
    Next

    'kphr作成
    For ii = 0 To khral3D.Count - 1
      For jj = 0 To khral3D(ii).tlsl.Count - 1
        ' A segment whose top-left and top-right X coincide has no width, so it is skipped.
        If Math.Abs(khral3D(ii).tlsl(jj).x1 - khral3D(ii).trgl(jj).x1) < EPS Then
        Else
          Dim sgradb As Double
          Dim egradb As Double
          Dim egradt As Double
          Dim sgradt As Double
          CalTool.cal_grad(0, khral3D(ii).blsl(jj).x1, RCData.rck.js, sgradb)
          CalTool.cal_grad(0, khral3D(ii).brgl(jj).x1, RCData.rck.js, egradb)
          CalTool.cal_grad(0, khral3D(ii).trgl(jj).x1, RCData.rck.js, egradt)
          CalTool.cal_grad(0, khral3D(ii).tlsl(jj).x1, RCData.rck.js, sgradt)

          Dim swept34 As CSwept34

          swept34 = New CSwept34
          swept34.nPnt = 4
          ' These segments use their own Y values unclipped, with no crossing or length trim.
          swept34.Pnt(0).X = khral3D(ii).blsl(jj).x1 / PltParts.LengthUnit
          swept34.Pnt(0).Y = khral3D(ii).blsl(jj).y1 / PltParts.LengthUnit
          swept34.Pnt(0).Z = (khral3D(ii).blsl(jj).z1 + sgradb) / PltParts.LengthUnit
          swept34.Pnt(1).X = khral3D(ii).brgl(jj).x1 / PltParts.LengthUnit
          swept34.Pnt(1).Y = khral3D(ii).brgl(jj).y1 / PltParts.LengthUnit
          swept34.Pnt(1).Z = (khral3D(ii).brgl(jj).z1 + egradb) / PltParts.LengthUnit
          swept34.Pnt(2).X = khral3D(ii).trgl(jj).x1 / PltParts.LengthUnit
          swept34.Pnt(2).Y = khral3D(ii).trgl(jj).y1 / PltParts.LengthUnit
          swept34.Pnt(2).Z = (khral3D(ii).trgl(jj).z1 + egradt) / PltParts.LengthUnit
          swept34.Pnt(3).X = khral3D(ii).tlsl(jj).x1 / PltParts.LengthUnit
          swept34.Pnt(3).Y = khral3D(ii).tlsl(jj).y1 / PltParts.LengthUnit
          swept34.Pnt(3).Z = (khral3D(ii).tlsl(jj).z1 + sgradt) / PltParts.LengthUnit
          swept34.length = (khral3D(ii).tlsl(jj).y2 - khral3D(ii).tlsl(jj).y1) / PltParts.LengthUnit
          swept34.hk = Houkou.xz_y
          swept34.LayerNo = layerSH.No
          swept34.cR = -1
          swept34.cG = -1
          swept34.cB = -1
          swept34.cA = 1
          PltParts.Item.Add(swept34)
        End If
      Next
    Next

    'hp作成
    Dim haribot3D As List(Of HariLine3D)
    haribot3D = New List(Of HariLine3D)
    ' tenbun collects X breakpoints along beam ii. It starts with the far side of khral3D(0), adds
    ' the near and far sides of each hral3D crossing, and ends with the near side of khral3D(1).
    ' With one hral3D beam it holds four values, and the pairs (0,1) and (2,3) are the clear spans
    ' on either side of that beam.
    For ii = 0 To hpl3D.Count - 1
      haribot3D.Add(New HariLine3D)
      Dim tenbun As List(Of Double)
      Dim hz As HZahyou
      hz = New HZahyou()
      tenbun = New List(Of Double)
      '始端計算 khral3D(0)
      CalTool.han_ktn(hpl3D(ii), khral3D(0), hz)
      tenbun.Add(hz.lgx)
      '途中
      For jj = 0 To hral3D.Count - 1
        CalTool.han_ktn(hpl3D(ii), hral3D(jj), hz)
        '左始点
        tenbun.Add(hz.lsx)
        '左終点
        tenbun.Add(hz.lgx)
      Next
      '終端計算
      CalTool.han_ktn(hpl3D(ii), khral3D(1), hz)
      tenbun.Add(hz.lsx)

      Dim sy As Double
      Dim ey As Double
      sy = 99999
      ey = -99999

      ' Together with the increments inside the loop, jj advances two at a time. Each pass
      ' therefore handles one span, tenbun(jj) to tenbun(jj + 1), and because the count is even,
      ' jj + 1 stays in range.
      For jj = 0 To tenbun.Count - 1
        ' A span of zero length, where two crossings touch, yields no piece.
        If Math.Abs(tenbun(jj + 1) - tenbun(jj)) < EPS Then
          jj = jj + 1
          Continue For
        End If

        ' The span is assigned to a segment of hpl3D(ii) whose X range covers it, within EPS at
        ' both ends.
        For kk As Integer = 0 To hpl3D(ii).tlsl.Count - 1
          If hpl3D(ii).tlsl(kk).x1 < tenbun(jj) + EPS And tenbun(jj + 1) - EPS < hpl3D(ii).tlsl(kk).x2 Then
            Dim sgx As Double
            Dim egx As Double
            sgx = tenbun(jj)
            egx = tenbun(jj + 1)

            ' This uses the same centred cut as the hra pass, applied along X against rck.jw using
            ' hpl(ii). It applies only when hpl(ii) is shorter than rck.jw by more than EPS.
            If RCData.hr.hp.hariPSW = 1 Then
              If RCData.hr.hp.hps.hpl(ii) < RCData.rck.jw - EPS Then
                Dim nagesa As Double
                nagesa = (RCData.rck.jw - RCData.hr.hp.hps.hpl(ii)) / 2
                If sgx < nagesa + EPS Then
                  sgx = nagesa
                  If egx < nagesa + EPS Then
                    Continue For
                  End If
                End If
                If egx > RCData.rck.jw - nagesa + EPS Then
                  egx = RCData.rck.jw - nagesa
                  If sgx > RCData.rck.jw - nagesa + EPS Then
                    Continue For
                  End If
                End If
              End If
            End If

            sy = Math.Min(sy, sgx)
            ey = Math.Max(ey, egx)
            ' Each piece copies the segment's Y and Z values but takes the clipped span ends as
            ' its X values. haribot3D(ii) therefore holds one four-line set per span.
            haribot3D(ii).tlsl.Add(New Line3D(sgx, hpl3D(ii).tlsl(kk).y1, hpl3D(ii).tlsl(kk).z1, egx, hpl3D(ii).tlsl(kk).y2, hpl3D(ii).tlsl(kk).z2))
            haribot3D(ii).trgl.Add(New Line3D(sgx, hpl3D(ii).trgl(kk).y1, hpl3D(ii).trgl(kk).z1, egx, hpl3D(ii).trgl(kk).y2, hpl3D(ii).trgl(kk).z2))
            haribot3D(ii).blsl.Add(New Line3D(sgx, hpl3D(ii).blsl(kk).y1, hpl3D(ii).blsl(kk).z1, egx, hpl3D(ii).blsl(kk).y2, hpl3D(ii).blsl(kk).z2))
            haribot3D(ii).brgl.Add(New Line3D(sgx, hpl3D(ii).brgl(kk).y1, hpl3D(ii).brgl(kk).z1, egx, hpl3D(ii).brgl(kk).y2, hpl3D(ii).brgl(kk).z2))

            ' Only the first matching segment is used for a span.
            Exit For
          End If
        Next
        jj = jj + 1
      Next
      hesgz(ii).sxy = sy
      hesgz(ii).exy = ey

    Next

    ' Each stored span becomes one item on layerHB.
    For ii = 0 To haribot3D.Count - 1
      For jj = 0 To haribot3D(ii).tlsl.Count - 1
        Dim sgradb As Double
        Dim egradb As Double
        Dim egradt As Double
        Dim sgradt As Double
        ' Gradients are taken at the start and end X of the bottom-right and top-right lines,
        ' because this profile spans the piece along X.
        CalTool.cal_grad(0, haribot3D(ii).brgl(jj).x1, RCData.rck.js, sgradb)
        CalTool.cal_grad(0, haribot3D(ii).brgl(jj).x2, RCData.rck.js, egradb)
        CalTool.cal_grad(0, haribot3D(ii).trgl(jj).x2, RCData.rck.js, egradt)
        CalTool.cal_grad(0, haribot3D(ii).trgl(jj).x1, RCData.rck.js, sgradt)

        Dim swept34 As CSwept34

        swept34 = New CSwept34
        swept34.nPnt = 4
        ' The profile is the right-side face, with corners at both span ends from bottom to top.
        ' It is swept along Y across the beam's width.
        swept34.Pnt(0).X = haribot3D(ii).brgl(jj).x1 / PltParts.LengthUnit
        swept34.Pnt(0).Y = haribot3D(ii).brgl(jj).y1 / PltParts.LengthUnit
        swept34.Pnt(0).Z = (haribot3D(ii).brgl(jj).z1 + sgradb) / PltParts.LengthUnit
        swept34.Pnt(1).X = haribot3D(ii).brgl(jj).x2 / PltParts.LengthUnit
        swept34.Pnt(1).Y = haribot3D(ii).brgl(jj).y2 / PltParts.LengthUnit
        swept34.Pnt(1).Z = (haribot3D(ii).brgl(jj).z2 + egradb) / PltParts.LengthUnit
        swept34.Pnt(2).X = haribot3D(ii).trgl(jj).x2 / PltParts.LengthUnit
        swept34.Pnt(2).Y = haribot3D(ii).trgl(jj).y2 / PltParts.LengthUnit
        swept34.Pnt(2).Z = (haribot3D(ii).trgl(jj).z2 + egradt) / PltParts.LengthUnit
        swept34.Pnt(3).X = haribot3D(ii).trgl(jj).x1 / PltParts.LengthUnit
        swept34.Pnt(3).Y = haribot3D(ii).trgl(jj).y1 / PltParts.LengthUnit
        swept34.Pnt(3).Z = (haribot3D(ii).trgl(jj).z1 + sgradt) / PltParts.LengthUnit
        ' The width is the Y distance from the top-left line to the top-right line at the start.
        swept34.length = (haribot3D(ii).tlsl(jj).y1 - haribot3D(ii).trgl(jj).y1) / PltParts.LengthUnit
        swept34.hk = Houkou.xz_y
        swept34.LayerNo = layerHB.No
        swept34.cR = -1
        swept34.cG = -1
        swept34.cB = -1
        swept34.cA = 1
        PltParts.Item.Add(swept34)
      Next
    Next

    'kphp作成
    For ii = 0 To khpl3D.Count - 1
      For jj = 0 To khpl3D(ii).tlsl.Count - 1
        Dim hz As HZahyou
        hz = New HZahyou()
        Dim sgx As Double
        Dim egx As Double
        ' An end at 0 or at rck.jw marks a beam running to the edge. That end moves to the far
        ' side of khral3D(0) or the near side of khral3D(1), as in the tenbun breakpoints.
        sgx = khpl3D(ii).tlsl(jj).x1
        If Math.Abs(sgx - 0) < EPS Then
          CalTool.han_ktn(khpl3D(ii), khral3D(0), hz)
          sgx = hz.lgx
        End If
        egx = khpl3D(ii).tlsl(jj).x2
        If Math.Abs(egx - RCData.rck.jw) < EPS Then
          CalTool.han_ktn(khpl3D(ii), khral3D(1), hz)
          egx = hz.lsx
        End If
        ' A segment whose top-left and top-right Y coincide has no width, so no item is made.
        If Math.Abs(khpl3D(ii).tlsl(jj).y1 - khpl3D(ii).trgl(jj).y1) < EPS Then
        Else
          Dim sgradb As Double
          Dim egradb As Double
          ' Only two gradients are needed here, because the bottom and top corners at each end
          ' share the same X (sgx or egx).
          CalTool.cal_grad(0, sgx, RCData.rck.js, sgradb)
          CalTool.cal_grad(0, egx, RCData.rck.js, egradb)
          Dim swept34 As CSwept34
          swept34 = New CSwept34
          swept34.nPnt = 4
          swept34.Pnt(0).X = sgx / PltParts.LengthUnit
          swept34.Pnt(0).Y = khpl3D(ii).brgl(jj).y1 / PltParts.LengthUnit
          swept34.Pnt(0).Z = (khpl3D(ii).brgl(jj).z1 + sgradb) / PltParts.LengthUnit
          swept34.Pnt(1).X = egx / PltParts.LengthUnit
          swept34.Pnt(1).Y = khpl3D(ii).brgl(jj).y2 / PltParts.LengthUnit
          swept34.Pnt(1).Z = (khpl3D(ii).brgl(jj).z2 + egradb) / PltParts.LengthUnit
          swept34.Pnt(2).X = egx / PltParts.LengthUnit
          swept34.Pnt(2).Y = khpl3D(ii).trgl(jj).y2 / PltParts.LengthUnit
          swept34.Pnt(2).Z = (khpl3D(ii).trgl(jj).z2 + egradb) / PltParts.LengthUnit
          swept34.Pnt(3).X = sgx / PltParts.LengthUnit
          swept34.Pnt(3).Y = khpl3D(ii).trgl(jj).y1 / PltParts.LengthUnit
          swept34.Pnt(3).Z = (khpl3D(ii).trgl(jj).z1 + sgradb) / PltParts.LengthUnit
          ' The profile is swept along Y by the distance between the top-left and top-right lines,
          ' as in the hp items. It is placed on layerSH like the kphr items.
          swept34.length = (khpl3D(ii).tlsl(jj).y1 - khpl3D(ii).trgl(jj).y1) / PltParts.LengthUnit
          swept34.hk = Houkou.xz_y
          swept34.LayerNo = layerSH.No
          swept34.cR = -1
          swept34.cG = -1
          swept34.cB = -1
          swept34.cA = 1
          PltParts.Item.Add(swept34)
        End If
      Next
    Next
  End Sub

End Class
End Namespace
