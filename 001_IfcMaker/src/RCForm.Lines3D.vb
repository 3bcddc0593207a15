' Builds 3D line sets from RCData and the fields sX, gX, rY and lY, so those must hold their
' values before createHLine3D runs. createHLine3D fills hpl3D with one HariLine3D per count in
' RCData.rck.hpc, and hral3D with one per count in RCData.rck.hrac. It also gives khpl3D and
' khral3D exactly two entries each. hpl3D lines run along X at two Y positions, and hral3D lines
' run along Y at two X positions; each element holds four line lists, tlsl and trgl at an upper Z
' and blsl and brgl at a lower Z. The other three methods only allocate empty element containers
' sized from the same two counts, and every method replaces its lists, so repeated calls never
' accumulate results.
Namespace IfcMaker
Partial Public Class RCForm
    Inherits Form

#Region "Component Form"

    '部材群 

    Public Sub createHLine3D()


        ' All four lists start empty on each call. This matters because the loops index hpl3D(hs1)
        ' and hral3D(hs1) right after Add, which is correct only while the list count equals the
        ' loop index.
        hpl3D = New List(Of HariLine3D)
        ' khpl3D receives the two edge elements built after the loop, at index 0 for the Y = jl
        ' side and index 1 for the Y = 0 side.
        khpl3D = New List(Of HariLine3D)

        ' hral3D and khral3D hold elements whose lines run along Y at two fixed X positions,
        ' mirroring the hpl3D pair.
        hral3D = New List(Of HariLine3D)
        khral3D = New List(Of HariLine3D)

        ' hs is the running sum of hip values during the first loop. It is reset to 0 later and
        ' reused as the running sum of hira values.
        Dim hs As Double = 0
        ' hg widens only the 0..sX segment of the element whose index equals RCData.os.hk.hno - 1.
        ' There, ttlx moves up by kw and ttrx moves down by kw, so the gap grows by 2*kw. Every
        ' branch reassigns hg, so no value carries over between elements.
        Dim hg As Double = 0

        ' lslx and lsrx are the X start and end of the current segment. Every hpl3D element is cut
        ' into three segments: 0..sX, sX..gX and gX..jw.
        Dim lslx As Double, lsrx As Double


        ' If hpc is 0 the body never runs and hpl3D stays empty, while khpl3D below still gets
        ' both entries. If hpc is 1, index 0 takes only the first branch, so hprkk and edgePR are
        ' never consulted for it.
        For hs1 = 0 To RCData.rck.hpc - 1
            hpl3D.Add(New HariLine3D)
            ' hs becomes hip(0)+...+hip(hs1), and centred elements sit at Y = jl - hs. Example: jl
            ' 10000 and hip(0) 500 give a centre of 9500; with hpw(0) 400, ttlx is 9700 and ttrx
            ' is 9300.
            hs += hip(hs1)

            If hs1 = 0 Then
                ' With hplkk = 1, the first element sits flush against Y = jl, spanning jl -
                ' hpw(0) to jl. Its depth comes from hplkh instead of hph(0), and khpl3D(0) later
                ' becomes a placeholder.
                If RCData.hr.hp.hps.hplkk = 1 Then

                    If hs1 = RCData.os.hk.hno - 1 Then
                        hg = RCData.os.hk.kw
                    Else
                        hg = 0
                    End If

                    Dim ttlx As Double = RCData.rck.jl
                    Dim ttrx As Double = RCData.rck.jl - RCData.hr.hp.hps.hpw(hs1)

                    ' ttzhs is the reference top, jt - pvm. Each segment's top lines subtract a
                    ' different cover from it: edgeRAS on 0..sX, edgePL on sX..gX and edgeRAG on
                    ' gX..jw.
                    Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                    ' The bottom sits hplkh + base below the reference. Example: jt 2000, pvm 100,
                    ' hplkh 600 and base 50 give 1250. All three segments share this bottom; only
                    ' their tops differ.
                    Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hp.hps.hplkh + RCData.sb.base)

                    lslx = 0
                    lsrx = sX
                    ' Only this first segment applies hg. tlsl and blsl share Y = ttlx, while trgl
                    ' and brgl share Y = ttrx.
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx + hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttlx + hg, ttzhs - RCData.sb.edgeRAS))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx - hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttrx - hg, ttzhs - RCData.sb.edgeRAS))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx + hg, ttzh, lsrx, ttlx + hg, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx - hg, ttzh, lsrx, ttrx - hg, ttzh))

                    lslx = sX
                    lsrx = gX
                    ' The middle segment's cover depends on position: edgePL for the first
                    ' element, edgePR for the last and inside for interior ones.
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgePL, lsrx, ttlx, ttzhs - RCData.sb.edgePL))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgePL, lsrx, ttrx, ttzhs - RCData.sb.edgePL))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                    lslx = gX
                    lsrx = RCData.rck.jw
                    ' The gX..jw segment uses edgeRAG for every element in the loop, whatever its
                    ' position.
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAG, lsrx, ttlx, ttzhs - RCData.sb.edgeRAG))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAG, lsrx, ttrx, ttzhs - RCData.sb.edgeRAG))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                Else
                    If hs1 = RCData.os.hk.hno - 1 Then
                        hg = RCData.os.hk.kw
                    Else
                        hg = 0
                    End If

                    ' Centred placement puts half of hpw on each side of jl - hs, so ttlx is
                    ' always the larger Y.
                    Dim ttlx As Double = RCData.rck.jl - hs + RCData.hr.hp.hps.hpw(hs1) / 2
                    Dim ttrx As Double = RCData.rck.jl - hs - RCData.hr.hp.hps.hpw(hs1) / 2

                    Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                    ' Non-flush elements take their depth from hph(hs1), not from hplkh.
                    Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hp.hps.hph(hs1) + RCData.sb.base)

                    lslx = 0
                    lsrx = sX
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx + hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttlx + hg, ttzhs - RCData.sb.edgeRAS))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx - hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttrx - hg, ttzhs - RCData.sb.edgeRAS))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx + hg, ttzh, lsrx, ttlx + hg, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx - hg, ttzh, lsrx, ttrx - hg, ttzh))

                    lslx = sX
                    lsrx = gX
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgePL, lsrx, ttlx, ttzhs - RCData.sb.edgePL))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgePL, lsrx, ttrx, ttzhs - RCData.sb.edgePL))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                    lslx = gX
                    lsrx = RCData.rck.jw
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAG, lsrx, ttlx, ttzhs - RCData.sb.edgeRAG))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAG, lsrx, ttrx, ttzhs - RCData.sb.edgeRAG))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                End If

            ElseIf hs1 = RCData.rck.hpc - 1 Then

                ' With hprkk = 1, the last element sits flush against Y = 0, spanning 0 to
                ' hpw(hs1), with depth hprkh. ttlx is still the larger Y, as in the other
                ' branches.
                If RCData.hr.hp.hps.hprkk = 1 Then

                    If hs1 = RCData.os.hk.hno - 1 Then
                        hg = RCData.os.hk.kw
                    Else
                        hg = 0
                    End If

                    Dim ttlx As Double = RCData.hr.hp.hps.hpw(hs1)
                    Dim ttrx As Double = 0

                    Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                    Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hp.hps.hprkh + RCData.sb.base)

                    lslx = 0
                    lsrx = sX
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx + hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttlx + hg, ttzhs - RCData.sb.edgeRAS))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx - hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttrx - hg, ttzhs - RCData.sb.edgeRAS))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx + hg, ttzh, lsrx, ttlx + hg, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx - hg, ttzh, lsrx, ttrx - hg, ttzh))

                    lslx = sX
                    lsrx = gX
                    ' The last element's middle segment uses edgePR where the first element uses
                    ' edgePL.
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgePR, lsrx, ttlx, ttzhs - RCData.sb.edgePR))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgePR, lsrx, ttrx, ttzhs - RCData.sb.edgePR))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                    lslx = gX
                    lsrx = RCData.rck.jw
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAG, lsrx, ttlx, ttzhs - RCData.sb.edgeRAG))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAG, lsrx, ttrx, ttzhs - RCData.sb.edgeRAG))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                Else
                    If hs1 = RCData.os.hk.hno - 1 Then
                        hg = RCData.os.hk.kw
                    Else
                        hg = 0
                    End If

                    Dim ttlx As Double = RCData.rck.jl - hs + RCData.hr.hp.hps.hpw(hs1) / 2
                    Dim ttrx As Double = RCData.rck.jl - hs - RCData.hr.hp.hps.hpw(hs1) / 2

                    Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                    Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hp.hps.hph(hs1) + RCData.sb.base)

                    lslx = 0
                    lsrx = sX
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx + hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttlx + hg, ttzhs - RCData.sb.edgeRAS))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx - hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttrx - hg, ttzhs - RCData.sb.edgeRAS))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx + hg, ttzh, lsrx, ttlx + hg, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx - hg, ttzh, lsrx, ttrx - hg, ttzh))

                    lslx = sX
                    lsrx = gX
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgePR, lsrx, ttlx, ttzhs - RCData.sb.edgePR))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgePR, lsrx, ttrx, ttzhs - RCData.sb.edgePR))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                    lslx = gX
                    lsrx = RCData.rck.jw
                    hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAG, lsrx, ttlx, ttzhs - RCData.sb.edgeRAG))
                    hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAG, lsrx, ttrx, ttzhs - RCData.sb.edgeRAG))
                    hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                    hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                End If
            Else
                ' Interior elements are always centred and use hph(hs1); hg still applies if hno -
                ' 1 points at one of them.
                If hs1 = RCData.os.hk.hno - 1 Then
                    hg = RCData.os.hk.kw
                Else
                    hg = 0
                End If

                Dim ttlx As Double = RCData.rck.jl - hs + RCData.hr.hp.hps.hpw(hs1) / 2
                Dim ttrx As Double = RCData.rck.jl - hs - RCData.hr.hp.hps.hpw(hs1) / 2

                Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hp.hps.hph(hs1) + RCData.sb.base)

                lslx = 0
                lsrx = sX
                hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx + hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttlx + hg, ttzhs - RCData.sb.edgeRAS))
                hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx - hg, ttzhs - RCData.sb.edgeRAS, lsrx, ttrx - hg, ttzhs - RCData.sb.edgeRAS))
                hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx + hg, ttzh, lsrx, ttlx + hg, ttzh))
                hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx - hg, ttzh, lsrx, ttrx - hg, ttzh))

                lslx = sX
                lsrx = gX
                ' Interior elements use inside as the middle-segment cover instead of an edge
                ' value.
                hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.inside, lsrx, ttlx, ttzhs - RCData.sb.inside))
                hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.inside, lsrx, ttrx, ttzhs - RCData.sb.inside))
                hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

                lslx = gX
                lsrx = RCData.rck.jw
                hpl3D(hs1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAG, lsrx, ttlx, ttzhs - RCData.sb.edgeRAG))
                hpl3D(hs1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAG, lsrx, ttrx, ttzhs - RCData.sb.edgeRAG))
                hpl3D(hs1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
                hpl3D(hs1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))
            End If
        Next

        ' khpl3D always ends with exactly two entries, whatever hplkk and hprkk are, so khpl3D(0)
        ' and khpl3D(1) are always valid.
        khpl3D.Add(New HariLine3D)

        ' With hplkk = 0, the Y = jl edge element is built here instead of in the loop. It spans Y
        ' from jl - hplkw to jl with depth hplkh, uses no hg widening, and has the same three
        ' segments and covers as the loop's first element.
        If RCData.hr.hp.hps.hplkk = 0 Then

            Dim ttlx As Double = RCData.rck.jl
            Dim ttrx As Double = RCData.rck.jl - RCData.hr.hp.hps.hplkw

            Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
            Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hp.hps.hplkh + RCData.sb.base)

            lslx = 0
            lsrx = sX
            khpl3D(0).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAS, lsrx, ttlx, ttzhs - RCData.sb.edgeRAS))
            khpl3D(0).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAS, lsrx, ttrx, ttzhs - RCData.sb.edgeRAS))
            khpl3D(0).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
            khpl3D(0).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

            lslx = sX
            lsrx = gX
            khpl3D(0).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgePL, lsrx, ttlx, ttzhs - RCData.sb.edgePL))
            khpl3D(0).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgePL, lsrx, ttrx, ttzhs - RCData.sb.edgePL))
            khpl3D(0).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
            khpl3D(0).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

            lslx = gX
            lsrx = RCData.rck.jw
            khpl3D(0).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAG, lsrx, ttlx, ttzhs - RCData.sb.edgeRAG))
            khpl3D(0).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAG, lsrx, ttrx, ttzhs - RCData.sb.edgeRAG))
            khpl3D(0).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
            khpl3D(0).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

        Else

            ' Otherwise, all four lists get the same zero-depth line along X at Y = jl and Z = 0,
            ' spanning 0 to jw, so index 0 still holds one line per list.
            khpl3D(0).tlsl.Add(New Line3D(0, RCData.rck.jl, 0, RCData.rck.jw, RCData.rck.jl, 0))
            khpl3D(0).trgl.Add(New Line3D(0, RCData.rck.jl, 0, RCData.rck.jw, RCData.rck.jl, 0))
            khpl3D(0).blsl.Add(New Line3D(0, RCData.rck.jl, 0, RCData.rck.jw, RCData.rck.jl, 0))
            khpl3D(0).brgl.Add(New Line3D(0, RCData.rck.jl, 0, RCData.rck.jw, RCData.rck.jl, 0))

        End If


        khpl3D.Add(New HariLine3D)

        ' This mirrors the block above for the Y = 0 side: it spans Y from 0 to hprkw with depth
        ' hprkh and uses edgePR on the middle segment.
        If RCData.hr.hp.hps.hprkk = 0 Then

            Dim ttlx As Double = RCData.hr.hp.hps.hprkw
            Dim ttrx As Double = 0

            Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
            Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hp.hps.hprkh + RCData.sb.base)

            lslx = 0
            lsrx = sX
            khpl3D(1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAS, lsrx, ttlx, ttzhs - RCData.sb.edgeRAS))
            khpl3D(1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAS, lsrx, ttrx, ttzhs - RCData.sb.edgeRAS))
            khpl3D(1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
            khpl3D(1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

            lslx = sX
            lsrx = gX
            khpl3D(1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgePR, lsrx, ttlx, ttzhs - RCData.sb.edgePR))
            khpl3D(1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgePR, lsrx, ttrx, ttzhs - RCData.sb.edgePR))
            khpl3D(1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
            khpl3D(1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

            lslx = gX
            lsrx = RCData.rck.jw
            khpl3D(1).tlsl.Add(New Line3D(lslx, ttlx, ttzhs - RCData.sb.edgeRAG, lsrx, ttlx, ttzhs - RCData.sb.edgeRAG))
            khpl3D(1).trgl.Add(New Line3D(lslx, ttrx, ttzhs - RCData.sb.edgeRAG, lsrx, ttrx, ttzhs - RCData.sb.edgeRAG))
            khpl3D(1).blsl.Add(New Line3D(lslx, ttlx, ttzh, lsrx, ttlx, ttzh))
            khpl3D(1).brgl.Add(New Line3D(lslx, ttrx, ttzh, lsrx, ttrx, ttzh))

        Else

            ' This placeholder lies at Y = 0 and Z = 0 and runs from X 0 to jw.
            khpl3D(1).tlsl.Add(New Line3D(0, 0, 0, RCData.rck.jw, 0, 0))
            khpl3D(1).trgl.Add(New Line3D(0, 0, 0, RCData.rck.jw, 0, 0))
            khpl3D(1).blsl.Add(New Line3D(0, 0, 0, RCData.rck.jw, 0, 0))
            khpl3D(1).brgl.Add(New Line3D(0, 0, 0, RCData.rck.jw, 0, 0))

        End If


        ' hs restarts at 0 so that hral3D centres are measured from X = 0 rather than continuing
        ' the hip total.
        hs = 0

        ' lrtx and lrbx are the two X positions of the current hral3D element. Its lines run along
        ' Y between them.
        Dim lrtx As Double, lrbx As Double

        ' This loop applies the same first, last and interior rules as the hpl3D loop. With hrac =
        ' 1, only the first branch runs, and with hrac = 0, hral3D stays empty.
        For hs1 = 0 To RCData.rck.hrac - 1
            hral3D.Add(New HariLine3D)
            ' The centre X is hira(0)+...+hira(hs1). Example: hira(0) 300 and hira(1) 2000 centre
            ' element 1 at 2300; with hraw(1) 400, lrtx is 2100 and lrbx is 2500.
            hs += hira(hs1)

            If hs1 = 0 Then
                ' With hralkk = 1, the first element sits flush at X = 0 with width hraw(0) and
                ' depth hralkh.
                If RCData.hr.hra.hras.hralkk = 1 Then
                    lrtx = 0
                    lrbx = RCData.hr.hra.hras.hraw(hs1)

                    Dim ttlx As Double = 0
                    Dim ttrx As Double = RCData.rck.jl

                    Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                    Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hra.hras.hralkh + RCData.sb.base)

                    ' First and last elements are single segments over the full Y range 0 to jl.
                    ' The first uses cover edgeRAS and the last uses edgeRAG; only interior
                    ' elements are split.
                    hral3D(hs1).tlsl.Add(New Line3D(lrtx, ttlx, ttzhs - RCData.sb.edgeRAS, lrtx, ttrx, ttzhs - RCData.sb.edgeRAS))
                    hral3D(hs1).trgl.Add(New Line3D(lrbx, ttlx, ttzhs - RCData.sb.edgeRAS, lrbx, ttrx, ttzhs - RCData.sb.edgeRAS))

                    hral3D(hs1).blsl.Add(New Line3D(lrtx, ttlx, ttzh, lrtx, ttrx, ttzh))
                    hral3D(hs1).brgl.Add(New Line3D(lrbx, ttlx, ttzh, lrbx, ttrx, ttzh))
                Else
                    ' Centred placement puts half of hraw on each side of hs. Unlike the hpl3D
                    ' loop, this loop never applies hg widening.
                    lrtx = hs - RCData.hr.hra.hras.hraw(hs1) / 2
                    lrbx = hs + RCData.hr.hra.hras.hraw(hs1) / 2

                    Dim ttlx As Double = 0
                    Dim ttrx As Double = RCData.rck.jl

                    Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                    Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hra.hras.hrah(hs1) + RCData.sb.base)

                    hral3D(hs1).tlsl.Add(New Line3D(lrtx, ttlx, ttzhs - RCData.sb.edgeRAS, lrtx, ttrx, ttzhs - RCData.sb.edgeRAS))
                    hral3D(hs1).trgl.Add(New Line3D(lrbx, ttlx, ttzhs - RCData.sb.edgeRAS, lrbx, ttrx, ttzhs - RCData.sb.edgeRAS))

                    hral3D(hs1).blsl.Add(New Line3D(lrtx, ttlx, ttzh, lrtx, ttrx, ttzh))
                    hral3D(hs1).brgl.Add(New Line3D(lrbx, ttlx, ttzh, lrbx, ttrx, ttzh))
                End If
            ElseIf hs1 = RCData.rck.hrac - 1 Then
                If RCData.hr.hra.hras.hrarkk = 1 Then
                    ' With hrarkk = 1, the last element sits flush against X = jw, spanning jw -
                    ' hraw(hs1) to jw.
                    lrtx = RCData.rck.jw - RCData.hr.hra.hras.hraw(hs1)
                    lrbx = RCData.rck.jw

                    Dim ttlx As Double = 0
                    Dim ttrx As Double = RCData.rck.jl

                    Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                    Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hra.hras.hrarkh + RCData.sb.base)

                    hral3D(hs1).tlsl.Add(New Line3D(lrtx, ttlx, ttzhs - RCData.sb.edgeRAG, lrtx, ttrx, ttzhs - RCData.sb.edgeRAG))
                    hral3D(hs1).trgl.Add(New Line3D(lrbx, ttlx, ttzhs - RCData.sb.edgeRAG, lrbx, ttrx, ttzhs - RCData.sb.edgeRAG))

                    hral3D(hs1).blsl.Add(New Line3D(lrtx, ttlx, ttzh, lrtx, ttrx, ttzh))
                    hral3D(hs1).brgl.Add(New Line3D(lrbx, ttlx, ttzh, lrbx, ttrx, ttzh))
                Else
                    lrtx = hs - RCData.hr.hra.hras.hraw(hs1) / 2
                    lrbx = hs + RCData.hr.hra.hras.hraw(hs1) / 2

                    Dim ttlx As Double = 0
                    Dim ttrx As Double = RCData.rck.jl

                    Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                    Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hra.hras.hrah(hs1) + RCData.sb.base)

                    hral3D(hs1).tlsl.Add(New Line3D(lrtx, ttlx, ttzhs - RCData.sb.edgeRAG, lrtx, ttrx, ttzhs - RCData.sb.edgeRAG))
                    hral3D(hs1).trgl.Add(New Line3D(lrbx, ttlx, ttzhs - RCData.sb.edgeRAG, lrbx, ttrx, ttzhs - RCData.sb.edgeRAG))

                    hral3D(hs1).blsl.Add(New Line3D(lrtx, ttlx, ttzh, lrtx, ttrx, ttzh))
                    hral3D(hs1).brgl.Add(New Line3D(lrbx, ttlx, ttzh, lrbx, ttrx, ttzh))
                End If
            Else
                ' Interior elements are split along Y at rY and lY. Segment 0..rY uses edgePR,
                ' rY..lY uses inside and lY..jl uses edgePL, and all three share one bottom Z.
                lrtx = hs - RCData.hr.hra.hras.hraw(hs1) / 2
                lrbx = hs + RCData.hr.hra.hras.hraw(hs1) / 2

                Dim ttlx As Double = 0

                Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
                Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hra.hras.hrah(hs1) + RCData.sb.base)

                ' The segments join end to end only when 0 <= rY <= lY <= jl; otherwise they
                ' overlap or leave gaps.
                hral3D(hs1).tlsl.Add(New Line3D(lrtx, ttlx, ttzhs - RCData.sb.edgePR, lrtx, rY, ttzhs - RCData.sb.edgePR))
                hral3D(hs1).trgl.Add(New Line3D(lrbx, ttlx, ttzhs - RCData.sb.edgePR, lrbx, rY, ttzhs - RCData.sb.edgePR))

                hral3D(hs1).blsl.Add(New Line3D(lrtx, ttlx, ttzh, lrtx, rY, ttzh))
                hral3D(hs1).brgl.Add(New Line3D(lrbx, ttlx, ttzh, lrbx, rY, ttzh))

                hral3D(hs1).tlsl.Add(New Line3D(lrtx, rY, ttzhs - RCData.sb.inside, lrtx, lY, ttzhs - RCData.sb.inside))
                hral3D(hs1).trgl.Add(New Line3D(lrbx, rY, ttzhs - RCData.sb.inside, lrbx, lY, ttzhs - RCData.sb.inside))

                hral3D(hs1).blsl.Add(New Line3D(lrtx, rY, ttzh, lrtx, lY, ttzh))
                hral3D(hs1).brgl.Add(New Line3D(lrbx, rY, ttzh, lrbx, lY, ttzh))

                hral3D(hs1).tlsl.Add(New Line3D(lrtx, lY, ttzhs - RCData.sb.edgePL, lrtx, RCData.rck.jl, ttzhs - RCData.sb.edgePL))
                hral3D(hs1).trgl.Add(New Line3D(lrbx, lY, ttzhs - RCData.sb.edgePL, lrbx, RCData.rck.jl, ttzhs - RCData.sb.edgePL))

                hral3D(hs1).blsl.Add(New Line3D(lrtx, lY, ttzh, lrtx, RCData.rck.jl, ttzh))
                hral3D(hs1).brgl.Add(New Line3D(lrbx, lY, ttzh, lrbx, RCData.rck.jl, ttzh))
            End If

        Next

        ' Like khpl3D, khral3D always ends with two entries: index 0 for the X = 0 side and index
        ' 1 for the X = jw side.
        khral3D.Add(New HariLine3D)

        ' With hralkk = 0, this builds a single-segment element from X 0 to hralkw over the full Y
        ' range, with depth hralkh and cover edgeRAS.
        If RCData.hr.hra.hras.hralkk = 0 Then

            Dim ttlx As Double = 0
            Dim ttrx As Double = RCData.hr.hra.hras.hralkw

            Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
            Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hra.hras.hralkh + RCData.sb.base)

            lrtx = ttlx
            lrbx = ttrx

            khral3D(0).tlsl.Add(New Line3D(lrtx, 0, ttzhs - RCData.sb.edgeRAS, lrtx, RCData.rck.jl, ttzhs - RCData.sb.edgeRAS))
            khral3D(0).trgl.Add(New Line3D(lrbx, 0, ttzhs - RCData.sb.edgeRAS, lrbx, RCData.rck.jl, ttzhs - RCData.sb.edgeRAS))

            khral3D(0).blsl.Add(New Line3D(lrtx, 0, ttzh, lrtx, RCData.rck.jl, ttzh))
            khral3D(0).brgl.Add(New Line3D(lrbx, 0, ttzh, lrbx, RCData.rck.jl, ttzh))

        Else

            ' This placeholder is a zero-depth line along Y at X = 0 and Z = 0.
            khral3D(0).tlsl.Add(New Line3D(0, 0, 0, 0, RCData.rck.jl, 0))
            khral3D(0).trgl.Add(New Line3D(0, 0, 0, 0, RCData.rck.jl, 0))
            khral3D(0).blsl.Add(New Line3D(0, 0, 0, 0, RCData.rck.jl, 0))
            khral3D(0).brgl.Add(New Line3D(0, 0, 0, 0, RCData.rck.jl, 0))

        End If

        khral3D.Add(New HariLine3D)

        ' With hrarkk = 0, this builds an element from X jw - hrarkw to jw with depth hrarkh and
        ' cover edgeRAG, matching the loop's last element.
        If RCData.hr.hra.hras.hrarkk = 0 Then

            Dim ttlx As Double = RCData.rck.jw - RCData.hr.hra.hras.hrarkw
            Dim ttrx As Double = RCData.rck.jw

            Dim ttzhs As Double = RCData.rch.jt - RCData.rck.pvm
            Dim ttzh As Double = RCData.rch.jt - (RCData.rck.pvm + RCData.hr.hra.hras.hrarkh + RCData.sb.base)

            lrtx = ttlx
            lrbx = ttrx

            khral3D(1).tlsl.Add(New Line3D(lrtx, 0, ttzhs - RCData.sb.edgeRAG, lrtx, RCData.rck.jl, ttzhs - RCData.sb.edgeRAG))
            khral3D(1).trgl.Add(New Line3D(lrbx, 0, ttzhs - RCData.sb.edgeRAG, lrbx, RCData.rck.jl, ttzhs - RCData.sb.edgeRAG))

            khral3D(1).blsl.Add(New Line3D(lrtx, 0, ttzh, lrtx, RCData.rck.jl, ttzh))
            khral3D(1).brgl.Add(New Line3D(lrbx, 0, ttzh, lrbx, RCData.rck.jl, ttzh))

        Else

            ' This placeholder lies along Y at X = jw and Z = 0.
            khral3D(1).tlsl.Add(New Line3D(RCData.rck.jw, 0, 0, RCData.rck.jw, RCData.rck.jl, 0))
            khral3D(1).trgl.Add(New Line3D(RCData.rck.jw, 0, 0, RCData.rck.jw, RCData.rck.jl, 0))
            khral3D(1).blsl.Add(New Line3D(RCData.rck.jw, 0, 0, RCData.rck.jw, RCData.rck.jl, 0))
            khral3D(1).brgl.Add(New Line3D(RCData.rck.jw, 0, 0, RCData.rck.jw, RCData.rck.jl, 0))

        End If

    End Sub


    ''' <summary>
    ''' Allocates blank HEElement entries: hpc of them in hesgz and hrac of them in helrz. Nothing
    ''' is filled here.
    ''' </summary>
    Sub createHEZahyou()
        hesgz = New List(Of HEElement)
        For hn = 0 To RCData.rck.hpc - 1
            hesgz.Add(New HEElement())
        Next
        helrz = New List(Of HEElement)
        For hn = 0 To RCData.rck.hrac - 1
            helrz.Add(New HEElement())
        Next

    End Sub

    ''' <summary>
    ''' Builds a (hrac + 1) by (hpc + 1) grid with four JHZElement per cell, because both outer
    ''' loops include the count itself. Example: hrac 3 and hpc 2 give 4 x 3 cells and 48 elements,
    ''' indexed jhz(0..hrac)(0..hpc)(0..3).
    ''' </summary>
    Sub createJHZahyou()
        jhz = New List(Of List(Of List(Of JHZElement)))
        For n0 = 0 To RCData.rck.hrac
            jhz.Add(New List(Of List(Of JHZElement)))
            For n1 = 0 To RCData.rck.hpc
                jhz(n0).Add(New List(Of JHZElement))
                ' Each cell holds a fixed four entries, independent of any data value.
                For n2 = 0 To 3
                    jhz(n0)(n1).Add(New JHZElement)
                Next
            Next

        Next
    End Sub


    ''' <summary>
    ''' Unlike jhz, whz stops at count - 1 in both outer dimensions. With hrac 3 and hpc 2 it gets 3
    ''' x 2 cells and 24 elements, so whz(hrac) is out of range while jhz(hrac) is not.
    ''' </summary>
    Sub createWHZahyou()
        whz = New List(Of List(Of List(Of WHZElement)))
        For n0 = 0 To RCData.rck.hrac - 1
            whz.Add(New List(Of List(Of WHZElement)))
            For n1 = 0 To RCData.rck.hpc - 1
                whz(n0).Add(New List(Of WHZElement))
                ' As in jhz, each cell holds a fixed four entries.
                For n2 = 0 To 3
                    whz(n0)(n1).Add(New WHZElement)
                Next
            Next


        Next
    End Sub


#End Region ' Component Form

End Class
End Namespace ' IfcMaker
